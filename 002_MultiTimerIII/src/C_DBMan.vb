''' <summary>
''' Database manager of PmtIII_001.sl3, shared by the manager and the timer. Every Get/Select member
''' leaves its result in Tcd.WorkDataSet.Tables(0), and callers read it by column index.
''' Members only the manager calls are in C_DBMan.Manager.vb.
''' </summary>
Partial Public Class C_DBMan
    ''' <summary>
    ''' Every Sel overwrites this object's WorkDataSet.Tables(0), so a caller must read one result
    ''' before the next Get or Select call on the same instance.
    ''' </summary>
    Private pTcd As TcDbClass

    ''' <summary>
    ''' T_Timer columns 1 to 26 (all but Id), in the order callers read them.
    ''' </summary>
    Private Shared ReadOnly TimerCols() As String = Split("ProcId,DisplayText,TimerTypeId,StartTime,EndTime,CountValue,StatusId,IsAutoRestart,IsAlarm,IsAlarmAutoRepeat,AlarmPath,IsQuickStart,TimerIdPrev,TimerIdNext,IsVoice,LocationX,LocationY,Width,Height,VoiceName,AlarmInterval,IsPause,IsVoiceCommand,IsPointCountDown,LinkAplId,Is543", ",")

    ''' <summary>
    ''' Opens Data\PmtIII_001.sl3 (the file is made on the first open) and runs PmtIII_001.sql from
    ''' the program folder when the tables are missing.
    ''' </summary>
    Public Sub New()
        Try
            pTcd = New TcDbClass(CONSTRING, TcDbClass.FILETYPE.SL3, "")
            ' The program's tables are created only when this probe of T_Config fails; the whole
            ' script file is then run through UpdateData in one call.
            If Not pTcd.DoSelectData("SELECT Id FROM T_Config", TcDbClass.FILETYPE.SL3) Then
                pTcd.UpdateData(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PmtIII_001.sql")), TcDbClass.FILETYPE.SL3)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Wraps a TcDbClass the caller already holds, so both share one WorkDataSet and one pending
    ''' SL3 transaction.
    ''' </summary>
    Public Sub New(tcd As TcDbClass)
        pTcd = tcd
    End Sub

    Public ReadOnly Property Tcd() As TcDbClass
        Get
            Return pTcd
        End Get
    End Property

    '************************
    '* helpers
    '************************
    ''' <summary>
    ''' True when the select ran and returned rows.
    ''' </summary>
    Private Function Sel(sql As String, ParamArray prms() As Object) As Boolean
        ' AndAlso checks the row count only after the select succeeded, so a query that runs but
        ' returns no rows also gives False. The aggregate queries used by GetNewLapGrpId and
        ' GetProcId always return one row, so they pass this check.
        Return pTcd.DoSelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL, prms) AndAlso pTcd.GetDataCount > 0
    End Function
    ''' <summary>
    ''' Rows changed, -1 on failure.
    ''' </summary>
    Private Function Upd(sql As String, ParamArray prms() As Object) As Integer
        ' Callers read the count in three ways: >= 0 accepts zero changed rows, > 0 needs at least
        ' one, and = 1 needs exactly one.
        Return pTcd.UpdateData(sql, TcDbClass.FILETYPE.SL3, prms)
    End Function
    ''' <summary>
    ''' Runs inside the pending BeginTransactionSL3 transaction.
    ''' </summary>
    Private Function Trn(sql As String, ParamArray prms() As Object) As Boolean
        ' Unlike Upd, this does not commit by itself; its changes stand or fall with the
        ' transaction opened by BeginTransactionSL3.
        Return pTcd.UpdateDataSL3(sql, prms) >= 0
    End Function
    Private Function Cell0() As Object
        ' Valid only after a Sel on this instance returned True; otherwise Rows(0) may not exist.
        Return pTcd.WorkDataSet.Tables(0).Rows(0)(0)
    End Function
    Private Shared Function TimerValues(t As C_Timer) As Object()
        ' The position of each value must match its name's index in TimerCols, because callers
        ' bind them as @p0 to @p25. TimerPoint.X and .Y fill LocationX and LocationY, and booleans
        ' pass through Bool2String.
        Return New Object() {t.ProcId, t.DisplayText, t.TimerTypeId, t.StartTimeTick, t.EndTimeTick, t.CountValue, t.StatusId,
            Bool2String(t.IsAutoRestart), Bool2String(t.IsAlarm), Bool2String(t.IsAlarmAutoRepeat), t.AlarmPath, Bool2String(t.IsQuickStart),
            t.TimerIdPrev, t.TimerIdNext, Bool2String(t.IsVoice), t.TimerPoint.X, t.TimerPoint.Y, t.Width, t.Height, t.VoiceName,
            t.AlarmInterval, Bool2String(t.IsPause), Bool2String(t.IsVoiceCommand), Bool2String(t.IsPointCountDown), t.LinkAplId, Bool2String(t.Is543)}
    End Function

    '************************
    '* Timer
    '************************
    ''' <summary>
    ''' All 27 columns of one timer.
    ''' </summary>
    Public Function GetTimer(id As Integer) As Boolean
        ' Gives Id in column 0, followed by the 26 TimerCols.
        Return Sel("SELECT Id," & Join(TimerCols, ",") & " FROM T_Timer WHERE Id=@p0", id)
    End Function
    ''' <summary>
    ''' Stores tmr under the next Id (never COMTIMERID) and returns that Id, or -1.
    ''' </summary>
    Public Function AddTimer(tmr As C_Timer) As Integer
        Try
            ' The new Id is MAX(Id)+1, or MAX(Id)+2 when MAX(Id)+1 equals COMTIMERID, which is
            ' bound as @p26 because TimerCols.Length is 26. An aggregate SELECT with no GROUP BY
            ' yields one row even on an empty table, so the first timer gets Id 1, or 2 when
            ' COMTIMERID is 1.
            Dim sql As String = "INSERT INTO T_Timer(Id," & Join(TimerCols, ",") & ") SELECT CASE WHEN IFNULL(MAX(Id),0)+1=@p" & TimerCols.Length.ToString & " THEN IFNULL(MAX(Id),0)+2 ELSE IFNULL(MAX(Id),0)+1 END," &
                String.Join(",", TimerCols.Select(Function(c, i) "@p" & i.ToString)) & " FROM T_Timer"
            Dim prms As New List(Of Object)(TimerValues(tmr))
            ' COMTIMERID goes last so that it lands at index 26, the slot the CASE expression
            ' names.
            prms.Add(COMTIMERID)
            ' Reading MAX(Id) for this ProcId finds the new row, because its Id exceeds every Id
            ' that existed before the insert.
            If Upd(sql, prms.ToArray) <> 1 OrElse Not Sel("SELECT MAX(Id) FROM T_Timer WHERE ProcId=@p0", tmr.ProcId) Then Return -1
            Return CInt(Cell0())
        Catch ex As Exception
            Return -1
        End Try
    End Function
    Public Function UpdateTimer(tmr As C_Timer) As Boolean
        Dim prms As New List(Of Object)(TimerValues(tmr))
        ' tmr.Id becomes @p26, which the WHERE clause uses; the 26 SET values keep @p0 to @p25.
        prms.Add(tmr.Id)
        Return Upd("UPDATE T_Timer SET " & String.Join(",", TimerCols.Select(Function(c, i) c & "=@p" & i.ToString)) & " WHERE Id=@p" & TimerCols.Length.ToString, prms.ToArray) >= 0
    End Function
    Public Function UpdateTimerStart(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET StartTime=@p1,StatusId=@p2 WHERE Id=@p0", tmr.Id, tmr.StartTimeTick, tmr.StatusId) >= 0
    End Function
    Public Function UpdateTimerEnd(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET EndTime=@p1,CountValue=@p2,StatusId=@p3 WHERE Id=@p0", tmr.Id, tmr.EndTimeTick, tmr.CountValue, tmr.StatusId) >= 0
    End Function
    Public Function UpdateTimerCountDown(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET StartTime=@p1,EndTime=@p2,CountValue=@p3,IsPointCountDown=@p4 WHERE Id=@p0", tmr.Id, tmr.StartTimeTick, tmr.EndTimeTick, tmr.CountValue, Bool2String(tmr.IsPointCountDown)) >= 0
    End Function
    Public Function UpdateTimerStatus(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET StatusId=@p1 WHERE Id=@p0", tmr.Id, tmr.StatusId) >= 0
    End Function
    Public Function UpdateTimerType(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET TimerTypeId=@p1 WHERE Id=@p0", tmr.Id, tmr.TimerTypeId) >= 0
    End Function
    Public Function UpdateTimerComment(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET DisplayText=@p1 WHERE Id=@p0", tmr.Id, tmr.DisplayText) >= 0
    End Function
    Public Function UpdateTimerSize(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET Width=@p1,Height=@p2 WHERE Id=@p0", tmr.Id, tmr.Width, tmr.Height) >= 0
    End Function
    ''' <summary>
    ''' False when no row changed.
    ''' </summary>
    Public Function UpdateLocation(tmr As C_Timer) As Boolean
        ' The > 0 test makes an unknown Id return False, while most other updates here accept zero
        ' changed rows.
        Return Upd("UPDATE T_Timer SET LocationX=@p1,LocationY=@p2 WHERE Id=@p0", tmr.Id, tmr.TimerPoint.X, tmr.TimerPoint.Y) > 0
    End Function
    Public Function UpdateTimerConfig(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET IsQuickStart=@p1,IsVoiceCommand=@p2 WHERE Id=@p0", tmr.Id, Bool2String(tmr.IsQuickStart), Bool2String(tmr.IsVoiceCommand)) >= 0
    End Function
    Public Function UpdateTimerAlarm(tmr As C_Timer) As Boolean
        Return Upd("UPDATE T_Timer SET IsAlarm=@p1,IsAlarmAutoRepeat=@p2,IsVoice=@p3,AlarmPath=@p4,VoiceName=@p5,AlarmInterval=@p6,Is543=@p7 WHERE Id=@p0",
                   tmr.Id, Bool2String(tmr.IsAlarm), Bool2String(tmr.IsAlarmAutoRepeat), Bool2String(tmr.IsVoice), tmr.AlarmPath, tmr.VoiceName, tmr.AlarmInterval, Bool2String(tmr.Is543)) >= 0
    End Function
    ''' <summary>
    ''' Inside C_Timer.DeleteTimer's transaction it joins it; alone it runs by itself.
    ''' </summary>
    Public Function DeleteTimer(id As Integer) As Boolean
        ' Whether a transaction is pending decides the path. With one pending, the delete waits
        ' for its end; without one, it runs and commits at once.
        If pTcd.IsTransactionSL3 Then Return Trn("DELETE FROM T_Timer WHERE Id=@p0", id)
        Return Upd("DELETE FROM T_Timer WHERE Id=@p0", id) >= 0
    End Function
    ''' <summary>
    ''' Joins the neighbours of the deleted tmr to each other (in the transaction).
    ''' </summary>
    Public Function ReChainTimer(tmr As C_Timer) As Boolean
        ' For chain 3→7→9 with tmr.Id 7, row 3 gets TimerIdNext 9 and row 9 gets TimerIdPrev 3.
        ' AndAlso skips the Prev update when the Next update fails.
        Return Trn("UPDATE T_Timer SET TimerIdNext=@p1 WHERE TimerIdNext=@p0", tmr.Id, tmr.TimerIdNext) AndAlso
               Trn("UPDATE T_Timer SET TimerIdPrev=@p1 WHERE TimerIdPrev=@p0", tmr.Id, tmr.TimerIdPrev)
    End Function

    '************************
    '* ProcId
    '************************
    ''' <summary>
    ''' Reserves the lowest free ProcId from 1 (never COMTIMERID); -1 on failure.
    ''' </summary>
    Public Function GetProcId() As Integer
        Try
            ' Candidates are 1, COMTIMERID+1 and each used ProcId+1; COMTIMERID and used values
            ' are removed, and the smallest remains. With 1, 2 and 4 in use, the candidates are 1,
            ' 2, 3 and 5, so the result is 3, unless 3 equals COMTIMERID. Adding COMTIMERID to the
            ' union keeps the number after it available when COMTIMERID fills a gap.
            If Not Sel("SELECT MIN(n) FROM (SELECT ProcId+1 AS n FROM (SELECT 0 AS ProcId UNION SELECT @p0 UNION SELECT ProcId FROM T_ProcId)) WHERE n<>@p0 AND n NOT IN(SELECT ProcId FROM T_ProcId)", COMTIMERID) Then Return -1
            Dim n As Integer = CInt(Cell0())
            ' Inserting the number reserves it. Only a successful single-row insert returns it to
            ' the caller.
            If Upd("INSERT INTO T_ProcId(ProcId) VALUES(@p0)", n) <> 1 Then Return -1
            Return n
        Catch ex As Exception
            Return -1
        End Try
    End Function
    Public Function RelProcId(id As Integer) As Boolean
        Return Upd("DELETE FROM T_ProcId WHERE ProcId=@p0", id) >= 0
    End Function
    ''' <summary>
    ''' Transaction form of RelProcId; it takes effect only when the pending transaction ends.
    ''' </summary>
    Public Function RelProcIdTRN(id As Integer) As Boolean
        Return Trn("DELETE FROM T_ProcId WHERE ProcId=@p0", id)
    End Function

    '************************
    '* Lap history
    '************************
    Private Const LAPCOLS As String = "SELECT Id,TimerId,LapGrpId,LapNo,Time,TimeStamp,Title FROM T_LapHistory "
    ''' <summary>
    ''' Saves the laps of lapman as one new group, LapNo from 1.
    ''' </summary>
    Public Function InsertLapHistory(timerId As Integer, lapman As C_LAPManage) As Boolean
        Try
            ' The group number comes from a Sel before the transaction starts; -1 there aborts
            ' before anything is written.
            Dim grp As Integer = GetNewLapGrpId(timerId)
            Dim no As Integer = 0
            If grp < 0 OrElse Not pTcd.BeginTransactionSL3() Then Return False
            For Each lap As CLapViewItem In lapman.LapLogList
                no += 1
                ' LapNo counts 1, 2, 3… in LapLogList order, and Time holds the lap span in ticks.
                If Not Trn("INSERT INTO T_LapHistory(TimerId,LapGrpId,LapNo,Time,TimeStamp,Title) VALUES(@p0,@p1,@p2,@p3,@p4,@p5)",
                           timerId, grp, no, lap.LapTimeSpan.Ticks, lap.TimeStamp, lap.Title) Then Return False
            Next
            ' All inserted laps take effect together here, and its result becomes the method's
            ' result.
            Return pTcd.EndTransactionSL3(True)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function InsertLapUnit(timerId As Integer, grpId As Integer, lapNo As Integer, time As String, timeStamp As String, title As String) As Boolean
        ' time and timeStamp arrive as text; CLng throws on non-numeric text, and nothing in this
        ' method catches it.
        Return Upd("INSERT INTO T_LapHistory(TimerId,LapGrpId,LapNo,Time,TimeStamp,Title) VALUES(@p0,@p1,@p2,@p3,@p4,@p5)", timerId, grpId, lapNo, CLng(time), CLng(timeStamp), title) = 1
    End Function
    Public Function GetNewLapGrpId(timerId As Integer) As Integer
        ' IFNULL makes a timer with no laps start at group 1.
        If Not Sel("SELECT IFNULL(MAX(LapGrpId),0)+1 FROM T_LapHistory WHERE TimerId=@p0", timerId) Then Return -1
        Return CInt(Cell0())
    End Function
    Public Function GetNewLapNo(timerId As Integer, grpId As Integer) As Integer
        ' Gives 1 for a group that has no laps yet, so the next lap number starts there.
        If Not Sel("SELECT IFNULL(MAX(LapNo),0)+1 FROM T_LapHistory WHERE TimerId=@p0 AND LapGrpId=@p1", timerId, grpId) Then Return -1
        Return CInt(Cell0())
    End Function
    ''' <summary>
    ''' The laps of the timer's last group.
    ''' </summary>
    Public Function SelectLapHistory(timerId As Integer) As Boolean
        ' The subquery chooses the highest LapGrpId of this timer; a timer without laps returns no
        ' rows and False.
        Return Sel(LAPCOLS & "WHERE TimerId=@p0 AND LapGrpId=(SELECT MAX(LapGrpId) FROM T_LapHistory WHERE TimerId=@p0) ORDER BY LapNo", timerId)
    End Function
    ''' <summary>
    ''' All laps of the timer (in the transaction).
    ''' </summary>
    Public Function DeleteLapHistory(timerId As Integer) As Boolean
        ' Uses Trn, so it needs a pending transaction and is applied only when that transaction
        ' ends.
        Return Trn("DELETE FROM T_LapHistory WHERE TimerId=@p0", timerId)
    End Function
    Public Function DeleteLapHistoryGroup(timerId As Integer, grpId As Integer) As Boolean
        Return Upd("DELETE FROM T_LapHistory WHERE TimerId=@p0 AND LapGrpId=@p1", timerId, grpId) >= 0
    End Function
    Public Function DeleteLapHistoryNo(timerId As Integer, grpId As Integer, lapNo As Integer) As Boolean
        Return Upd("DELETE FROM T_LapHistory WHERE TimerId=@p0 AND LapGrpId=@p1 AND LapNo=@p2", timerId, grpId, lapNo) >= 0
    End Function

    '************************
    '* Status, config, linked applications
    '************************
    ''' <summary>
    ''' Appends one CStatusComponent per status row, in Id order.
    ''' </summary>
    Public Function GetStatus(lst As ArrayList) As Boolean
        ' On False the list is left untouched. On success rows are appended without clearing lst,
        ' so items already in it stay.
        If Not Sel("SELECT Id,Name FROM T_Status ORDER BY Id") Then Return False
        For Each r As DataRow In pTcd.WorkDataSet.Tables(0).Rows
            Dim c As New CStatusComponent
            c.Id = CInt(r(0))
            c.Name = CStr(r(1))
            lst.Add(c)
        Next
        Return True
    End Function
    Public Function GetRegKey() As String
        ' Reads the first T_Config row by Id and gives "" when the table has no rows.
        If Not Sel("SELECT RegKey FROM T_Config ORDER BY Id") Then Return ""
        Return CStr(Cell0())
    End Function
    Public Function UpdateRegKey(key As String) As Boolean
        ' The > 0 test makes an empty T_Config return False; every config row receives the same
        ' key.
        Return Upd("UPDATE T_Config SET RegKey=@p0", key) > 0
    End Function
    Public Function GetLinkApl(id As Integer) As Boolean
        Return Sel("SELECT Id,Name,Path FROM T_LinkApl WHERE Id=@p0", id)
    End Function
    Public Function GetAplName(id As Integer) As String
        ' Column 1 is Name, as laid out by GetLinkApl; an unknown id gives "".
        If Not GetLinkApl(id) Then Return ""
        Return CStr(pTcd.WorkDataSet.Tables(0).Rows(0)(1))
    End Function
End Class
