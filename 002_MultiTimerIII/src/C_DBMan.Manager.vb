''' <summary>
''' C_DBMan members only the manager calls: timer lists, config, linked applications, lap groups and
''' voice commands.
''' </summary>
Partial Public Class C_DBMan

    '************************
    '* Timer
    '************************
    ''' <summary>
    ''' All timers, columns 0 to 25.
    ''' </summary>
    Public Function GetTimer() As Boolean
        Return Sel("SELECT Id," & String.Join(",", TimerCols.Take(25)) & " FROM T_Timer ORDER BY Id")
    End Function
    ''' <summary>
    ''' The countdown timers, columns 0 to 25.
    ''' </summary>
    Public Function GetTimerCD() As Boolean
        Return Sel("SELECT Id," & String.Join(",", TimerCols.Take(25)) & " FROM T_Timer WHERE TimerTypeId=@p0 ORDER BY Id", 2)
    End Function
    ''' <summary>
    ''' Clears every chain link and linked application of every timer.
    ''' </summary>
    Public Function UpdateTimerLinkClearAll() As Boolean
        Return Upd("UPDATE T_Timer SET TimerIdPrev=@p0,TimerIdNext=@p0,LinkAplId=@p0", -1) >= 0
    End Function
    Public Function ForcedReleaseVoiceControl() As Boolean
        Return Upd("UPDATE T_Timer SET IsVoiceCommand=@p0", Bool2String(False)) >= 0
    End Function

    '************************
    '* Lap history
    '************************
    Public Function SelectAllLapHistory(timerId As Integer) As Boolean
        Return Sel(LAPCOLS & "WHERE TimerId=@p0 ORDER BY LapGrpId,LapNo", timerId)
    End Function
    ''' <summary>
    ''' One column TimerId: the timers that have laps, COMTIMERID left out.
    ''' </summary>
    Public Function GetTimerIdWithLap() As Boolean
        Return Sel("SELECT DISTINCT TimerId FROM T_LapHistory WHERE TimerId<>@p0 ORDER BY TimerId", COMTIMERID)
    End Function
    ''' <summary>
    ''' TimerId, LapGrpId, lap count, Title and first TimeStamp of each group of the timer.
    ''' </summary>
    Public Function GetLapGrpByTimerId(timerId As Integer) As Boolean
        Return Sel("SELECT TimerId,LapGrpId,COUNT(*) AS LapCount,Title,MIN(TimeStamp) AS TimeStamp FROM T_LapHistory WHERE TimerId=@p0 GROUP BY LapGrpId ORDER BY LapGrpId", timerId)
    End Function

    '************************
    '* Config
    '************************
    Public Function GetConfig() As Boolean
        Return Sel("SELECT Id,RegKey,LocationX,LocationY,IsSetStartUp,IsWithMainWindow,ShortcutPath,BackUpFolderPath,IsLinkWakeUp,VectorURL,IsVoiceManagerMode FROM T_Config ORDER BY Id")
    End Function
    ''' <summary>
    ''' Every setting but RegKey.
    ''' </summary>
    Public Function UpdateConfig(cfg As C_Config) As Boolean
        Return Upd("UPDATE T_Config SET LocationX=@p0,LocationY=@p1,IsSetStartUp=@p2,IsWithMainWindow=@p3,ShortcutPath=@p4,BackUpFolderPath=@p5,IsLinkWakeUp=@p6,VectorURL=@p7,IsVoiceManagerMode=@p8",
                   cfg.LocationX, cfg.LocationY, Bool2String(cfg.IsSetStartUp), Bool2String(cfg.IsWithMainWindow), cfg.ShortcutPath, cfg.BackUpFolderPath,
                   Bool2String(cfg.IsLinkWakeUp), cfg.VectorURL, Bool2String(cfg.IsVoiceManagerMode)) >= 0
    End Function
    Public Function UpdateConfigMainForm(cfg As C_Config) As Boolean
        Return Upd("UPDATE T_Config SET IsWithMainWindow=@p0", Bool2String(cfg.IsWithMainWindow)) >= 0
    End Function
    Public Function UpdateEasyConfig(cfg As C_Config) As Boolean
        Return Upd("UPDATE T_Config SET BackUpFolderPath=@p0,IsSetStartUp=@p1,IsLinkWakeUp=@p2,ShortcutPath=@p3",
                   cfg.BackUpFolderPath, Bool2String(cfg.IsSetStartUp), Bool2String(cfg.IsLinkWakeUp), cfg.ShortcutPath) >= 0
    End Function
    Public Function UpdateConfigVoiceManagerMode(cfg As C_Config) As Boolean
        Return Upd("UPDATE T_Config SET IsVoiceManagerMode=@p0", Bool2String(cfg.IsVoiceManagerMode)) >= 0
    End Function

    '************************
    '* Linked applications
    '************************
    Public Function GetLinkApl() As Boolean
        Return Sel("SELECT Id,Name,Path FROM T_LinkApl ORDER BY Id")
    End Function
    ''' <summary>
    ''' False when the path is already registered.
    ''' </summary>
    Public Function InsertLinkApl(name As String, path As String) As Boolean
        Return Upd("INSERT INTO T_LinkApl(Name,Path) SELECT @p0,@p1 WHERE NOT EXISTS(SELECT 1 FROM T_LinkApl WHERE Path=@p1)", name, path) = 1
    End Function
    Public Function DeleteLinkApl(id As Integer) As Boolean
        Return Upd("DELETE FROM T_LinkApl WHERE Id=@p0", id) >= 0
    End Function

    '************************
    '* Voice commands
    '************************
    ''' <summary>
    ''' Column 0: the words of the voice mode statusId, master and user rows together.
    ''' </summary>
    Public Function GetVoiceCommand(statusId As Integer) As Boolean
        Return Sel("SELECT Command FROM T_VoiceCommand WHERE StatusId=@p0 UNION SELECT Command FROM T_UserVoiceCommand WHERE StatusId=@p0", statusId)
    End Function
    ''' <summary>
    ''' Master rows shaped as the user rows: Id, StatusId, ComId, Command.
    ''' </summary>
    Public Function GetVoiceCommand() As Boolean
        Return Sel("SELECT rowid AS Id,StatusId,ComId,Command FROM T_VoiceCommand ORDER BY StatusId,ComId")
    End Function
    Public Function GetUserVoiceCommand() As Boolean
        Return Sel("SELECT Id,StatusId,ComId,Command FROM T_UserVoiceCommand ORDER BY Id")
    End Function
    Public Function GetUserDefinableVoiceCommand() As Boolean
        Return Sel("SELECT StatusId,ComId,Command,Comment FROM T_VoiceCommand WHERE IsUserDefinable=@p0 ORDER BY StatusId,ComId", 1)
    End Function
    Public Function InsertUserVoiceCommand(statusId As Integer, comId As String, command As String) As Boolean
        Return Upd("INSERT INTO T_UserVoiceCommand(StatusId,ComId,Command) VALUES(@p0,@p1,@p2)", statusId, comId, command) = 1
    End Function
    Public Function UpdateUserVoiceCommand(id As Integer, statusId As Integer, comId As String, command As String) As Boolean
        Return Upd("UPDATE T_UserVoiceCommand SET StatusId=@p1,ComId=@p2,Command=@p3 WHERE Id=@p0", id, statusId, comId, command) >= 0
    End Function
    Public Function DeleteUserVoiceCommand(id As Integer) As Boolean
        Return Upd("DELETE FROM T_UserVoiceCommand WHERE Id=@p0", id) >= 0
    End Function
End Class
