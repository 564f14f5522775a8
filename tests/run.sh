#!/usr/bin/env bash
# Builds both programs and both test projects, runs the tests under Mono and Xvfb,
# and prints "N passed, N failed" from the runners' totals.
set -uo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
passed=0; failed=0; rc=0
for t in Manager Timer; do
  dotnet build "tests/$t/$t.Tests.vbproj" -nologo -v q || exit 1
  xml=$(mktemp)
  (cd "tests/$t/bin" && xvfb-run -a mono "$runner" "$t.Tests.dll" -noshadow -parallel none -xml "$xml") || rc=1
  read p f < <(python3 -c "import sys,xml.etree.ElementTree as E;a=E.parse(sys.argv[1]).getroot().findall('assembly');print(sum(int(x.get('passed')) for x in a),sum(int(x.get('failed'))+int(x.get('errors',0)) for x in a))" "$xml" 2>/dev/null || echo "0 1")
  passed=$((passed+p)); failed=$((failed+f))
done
echo "$passed passed, $failed failed"
[ "$failed" = 0 ] && [ "$rc" = 0 ]
