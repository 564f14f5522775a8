Imports System.Reflection

''' <summary>
''' A fresh working folder laid out like out/ (Data/ and the link Data\PmtIII_001.sl3), the
''' program's private handlers and fields reached by name, and the programs started as processes.
''' </summary>
Public Module TestSupport

    Public Function FreshFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "Data"))
        Process.Start(New ProcessStartInfo("ln", "-s Data/PmtIII_001.sl3 ""Data\PmtIII_001.sl3""") With {.WorkingDirectory = dir, .UseShellExecute = False}).WaitForExit()
        Directory.SetCurrentDirectory(dir)
        Return dir
    End Function

    Public Function FreshDb() As C_DBMan
        FreshFolder()
        Return New C_DBMan
    End Function

    Private Function Member(o As Object, name As String) As MemberInfo
        Dim t = If(TypeOf o Is Type, DirectCast(o, Type), o.GetType())
        Const all = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        Do
            Dim m = t.GetMember(name, all)
            If m.Length > 0 Then Return m(0)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingMemberException(name)
    End Function

    ''' <summary>Calls a method (a handler with (Nothing, EventArgs.Empty) when no args are given).</summary>
    Public Function CallPrivate(o As Object, name As String, ParamArray args() As Object) As Object
        Dim m = DirectCast(Member(o, name), MethodInfo)
        If args.Length = 0 AndAlso m.GetParameters().Length = 2 Then args = {Nothing, EventArgs.Empty}
        Return m.Invoke(If(TypeOf o Is Type, Nothing, o), args)
    End Function

    Public Function GetPrivate(o As Object, name As String) As Object
        Dim m = Member(o, name)
        If TypeOf m Is FieldInfo Then Return DirectCast(m, FieldInfo).GetValue(o)
        Return DirectCast(m, PropertyInfo).GetValue(o)
    End Function

    Public Sub SetPrivate(o As Object, name As String, value As Object)
        DirectCast(Member(o, name), FieldInfo).SetValue(o, value)
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Public Function WaitFor(cond As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until cond()
            If sw.ElapsedMilliseconds > ms Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Starts one of the programs beside the tests, with the current folder as its working folder.</summary>
    Public Function StartProgram(exe As String, Optional args As String = "") As Process
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, exe) & """ " & args) With {
            .UseShellExecute = False, .WorkingDirectory = Directory.GetCurrentDirectory()}
        Return Process.Start(psi)
    End Function

End Module
