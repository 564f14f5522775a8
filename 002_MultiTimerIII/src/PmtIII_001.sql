-- PmtIII_001.sl3: tables and first rows. Times are ticks, flags 1/0, -1 means no link.
CREATE TABLE IF NOT EXISTS T_Timer(
  Id INTEGER PRIMARY KEY, ProcId INTEGER NOT NULL DEFAULT -1, DisplayText TEXT NOT NULL DEFAULT '',
  TimerTypeId INTEGER NOT NULL DEFAULT 1, StartTime INTEGER NOT NULL DEFAULT 0, EndTime INTEGER NOT NULL DEFAULT 0,
  CountValue NUMERIC NOT NULL DEFAULT 0, StatusId INTEGER NOT NULL DEFAULT 1, IsAutoRestart INTEGER NOT NULL DEFAULT 0,
  IsAlarm INTEGER NOT NULL DEFAULT 0, IsAlarmAutoRepeat INTEGER NOT NULL DEFAULT 0, AlarmPath TEXT NOT NULL DEFAULT '',
  IsQuickStart INTEGER NOT NULL DEFAULT 0, TimerIdPrev INTEGER NOT NULL DEFAULT -1, TimerIdNext INTEGER NOT NULL DEFAULT -1,
  IsVoice INTEGER NOT NULL DEFAULT 0, LocationX INTEGER NOT NULL DEFAULT 0, LocationY INTEGER NOT NULL DEFAULT 0,
  Width INTEGER NOT NULL DEFAULT 234, Height INTEGER NOT NULL DEFAULT 139, VoiceName TEXT NOT NULL DEFAULT '',
  AlarmInterval INTEGER NOT NULL DEFAULT 0, IsPause INTEGER NOT NULL DEFAULT 0, IsVoiceCommand INTEGER NOT NULL DEFAULT 0,
  IsPointCountDown INTEGER NOT NULL DEFAULT 0, LinkAplId INTEGER NOT NULL DEFAULT -1, Is543 INTEGER NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS T_ProcId(ProcId INTEGER PRIMARY KEY);
CREATE TABLE IF NOT EXISTS T_LapHistory(
  Id INTEGER PRIMARY KEY, TimerId INTEGER NOT NULL, LapGrpId INTEGER NOT NULL, LapNo INTEGER NOT NULL,
  Time INTEGER NOT NULL DEFAULT 0, TimeStamp INTEGER NOT NULL DEFAULT 0, Title TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS T_Config(
  Id INTEGER PRIMARY KEY, RegKey TEXT NOT NULL DEFAULT '', LocationX INTEGER NOT NULL DEFAULT 0, LocationY INTEGER NOT NULL DEFAULT 0,
  IsSetStartUp INTEGER NOT NULL DEFAULT 0, IsWithMainWindow INTEGER NOT NULL DEFAULT 0, ShortcutPath TEXT NOT NULL DEFAULT '',
  BackUpFolderPath TEXT NOT NULL DEFAULT '', IsLinkWakeUp INTEGER NOT NULL DEFAULT 0, VectorURL TEXT NOT NULL DEFAULT '',
  IsVoiceManagerMode INTEGER NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS T_Status(Id INTEGER PRIMARY KEY, Name TEXT NOT NULL);
CREATE TABLE IF NOT EXISTS T_LinkApl(Id INTEGER PRIMARY KEY, Name TEXT NOT NULL DEFAULT '', Path TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS T_VoiceCommand(
  StatusId INTEGER NOT NULL, ComId TEXT NOT NULL, Command TEXT NOT NULL, Comment TEXT NOT NULL DEFAULT '',
  IsUserDefinable INTEGER NOT NULL DEFAULT 1, PRIMARY KEY(StatusId, ComId));
CREATE TABLE IF NOT EXISTS T_UserVoiceCommand(Id INTEGER PRIMARY KEY, StatusId INTEGER NOT NULL, ComId TEXT NOT NULL, Command TEXT NOT NULL);

INSERT OR IGNORE INTO T_Config(Id) VALUES(1);
INSERT OR IGNORE INTO T_Status(Id, Name) VALUES(1,'IDLE'),(2,'RUN'),(3,'LAP'),(4,'WAIT'),(5,'SUSPEND'),(6,'TMOUT');
INSERT OR IGNORE INTO T_VoiceCommand(StatusId, ComId, Command, Comment) VALUES
  (2,'0201','音声','音声操作（オフで解除）'),
  (2,'0202','管理画面','マネージャ画面（オンで最小化、オフで元に戻す）'),
  (2,'0203','作成','タイマー作成モード'),
  (2,'0204','起動','タイマー起動モード'),
  (2,'0205','操作','タイマー操作モード'),
  (2,'0206','一覧','一覧のカーソル移動（上へ・下へ・右へ・左へ）'),
  (2,'0207','表示','タイマー表示（オンで小さく、オフで大きく）'),
  (2,'0208','大きさ','タイマーサイズ変更'),
  (2,'0209','指定','タイマー指定モード'),
  (3,'0301','同時開始','起動と同時にスタート（オン・オフ）'),
  (3,'0302','数値','カウントダウン値の入力'),
  (3,'0303','カウントダウン','カウントダウンタイマーを選択'),
  (3,'0304','ストップウォッチ','ストップウォッチを選択'),
  (3,'0305','実行','タイマーを作成'),
  (3,'0306','取り消し','作成を取り消してタイマー操作モードへ'),
  (3,'0307','日時','日時指定の入力'),
  (4,'0401','一字削除','最後の一桁を削除'),
  (4,'0402','クリア','入力をクリア'),
  (4,'0403','確定','入力を確定'),
  (4,'0404','月','直前の数を月に'),
  (4,'0405','日','直前の数を日に'),
  (4,'0406','時','直前の数を時に'),
  (4,'0407','分','直前の数を分に'),
  (6,'0501','全部','全タイマー起動を選択'),
  (6,'0502','呼び出し','タイマーを起動'),
  (6,'0503','継続中','継続中タイマー起動を選択'),
  (7,'0601','全タイマー','全タイマーを選択（オフで稼働中以外）'),
  (7,'0602','スタート','タイマーをスタート'),
  (7,'0603','閉じる','タイマーを閉じる'),
  (7,'0604','削除','タイマーを削除'),
  (7,'0605','個別','タイマー指定モードへ'),
  (7,'0606','リセット','タイマーをリセット'),
  (7,'0607','稼働中以外','稼働中以外を選択'),
  (8,'0701','立ち上げ','指定タイマーを起動'),
  (8,'0702','消す','指定タイマーを削除'),
  (8,'0703','複写','指定タイマーをコピー'),
  (8,'0704','チェック','指定タイマーのチェック切替'),
  (8,'0705','全解除','チェックをすべて解除'),
  (8,'0706','クイック','クイックスタート（オン・オフ）'),
  (8,'0707','コピー起動','コピーアンドウェイク（オン・オフ）'),
  (8,'0708','やり直し','指定した番号を取り消し'),
  (8,'0709','終了','指定タイマーを閉じる'),
  (8,'0710','操作へ','タイマー操作モードへ'),
  (8,'0711','一斉スタート','全タイマーをスタート'),
  (9999,'9999001','オン','はい・オン・全部・小さく'),
  (9999,'9999002','オフ','いいえ・オフ・戻る・大きく'),
  (9999,'9999003','上へ','上へ移動'),
  (9999,'9999004','下へ','下へ移動'),
  (9999,'9999005','右へ','右へ移動'),
  (9999,'9999006','左へ','左へ移動'),
  (9999,'9999007','終わり','中止して待機へ戻る');
