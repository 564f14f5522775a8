''' <summary>
''' Holds one timer's settings and window layout, and ties them to a database row through C_DBMan.
''' Each constructor first fills every field with defaults through one of the initialize routines,
''' then asks the manager for a process id, and only if that works adds a row and keeps the returned
''' id. The id constructor instead reads an existing row column by column from the manager's work
''' dataset. When the process id or row id can't be had, the object still works in memory with Id
''' left at -1. DeleteTimer removes the row, its lap history and process id in one transaction and
''' relinks the neighbouring timers.
''' </summary>
Public Class C_Timer
    ''' <summary>
    ''' Stays Nothing after the parameterless constructor until DBManager is set, so DeleteTimer
    ''' needs one of the other constructors or that property first.
    ''' </summary>
    Private pDbm As C_DBMan

    Private pId As Integer
    Private pProcId As Integer
    Private pDisplayText As String
    Private pTimerTypeId As Integer
    Private pStartTime As Date
    Private pEndTime As Date
    Private pCountValue As Decimal
    Private pStatusId As Integer
    Private pIsAutoRestart As Boolean
    Private pIsAlarm As Boolean
    Private pIsAlarmAutoRepeat As Boolean
    Private pAlarmPath As String
    Private pIsQuickStart As Boolean
    ''' <summary>
    ''' The initializers set both links to -1. DeleteTimer passes the whole object to ReChainTimer,
    ''' so these must still hold the neighbours when it is called.
    ''' </summary>
    Private pTimerIdPrev As Integer
    Private pTimerIdNext As Integer
    Private pIsVoice As Boolean
    Private pPoint As Point
    Private pWidth As Integer
    Private pHeight As Integer
    Private pVoiceName As String
    Private pAlarmInterval As Integer
    Private pIsPause As Boolean
    Private pIsVoiceCommand As Boolean
    Private pIsPointCountDown As Boolean
    Private pLinkAplId As Integer
    Private pIs543 As Boolean

    ''' <summary>
    ''' Builds an in-memory timer at point (0,0) with no manager, so it gets no process id or row.
    ''' Any exception is swallowed, leaving whatever defaults were set.
    ''' </summary>
    Sub New()
        Try
            initialize()

        Catch ex As Exception

        End Try

    End Sub

    Sub New(ByVal dbm As C_DBMan, ByVal pt As Point)
        Try

            initialize(pt)
            pDbm = dbm
            ' A negative process id counts as failure: the row is not added and Id stays at the -1
            ' set by initialize.
            pProcId = pDbm.GetProcId()

            If pProcId < 0 Then
                MessageBox.Show("ProcIDが取得できません" & vbCrLf &
                                "単体使用はできますが、データ保存はできません", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            ' AddTimer receives this object only after the defaults, position and process id are
            ' in place.
            pId = pDbm.AddTimer(Me)

            If pId < 0 Then
                ' The process id taken above is handed back through RelProcId, but pProcId keeps
                ' its value.
                pDbm.RelProcId(pProcId)
                MessageBox.Show("IDが取得できません" & vbCrLf &
                                "単体使用はできますが、データ保存はできません", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the count-up constructor, but initializeCD sets timer type 2 and stores val
    ''' unchanged as the count value.
    ''' </summary>
    Sub New(ByVal dbm As C_DBMan, ByVal pt As Point, ByVal val As Integer)
        Try
            initializeCD(pt, val)
            pDbm = dbm
            pProcId = pDbm.GetProcId()

            If pProcId < 0 Then
                MessageBox.Show("ProcIDが取得できません" & vbCrLf &
                                "単体使用はできますが、データ保存はできません", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            pId = pDbm.AddTimer(Me)

            If pId < 0 Then
                pDbm.RelProcId(pProcId)
                MessageBox.Show("IDが取得できません" & vbCrLf &
                                "単体使用はできますが、データ保存はできません", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates a timer that counts down to a date and time given as digits. The parsing rules are
    ''' in initializeCDP; digits it can't read are passed on to the caller.
    ''' </summary>
    Sub New(ByVal dbm As C_DBMan, ByVal pt As Point, ByVal val As String)
        Try
            ' Runs before any database call, so a bad digit string throws before a process id is
            ' taken. That exception reaches the caller through the rethrow below.
            initializeCDP(pt, val)
            pDbm = dbm
            pProcId = pDbm.GetProcId()

            If pProcId < 0 Then
                MessageBox.Show("ProcIDが取得できません" & vbCrLf &
                                "単体使用はできますが、データ保存はできません", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            pId = pDbm.AddTimer(Me)

            If pId < 0 Then
                pDbm.RelProcId(pProcId)
                MessageBox.Show("IDが取得できません" & vbCrLf &
                                "単体使用はできますが、データ保存はできません", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Loads an existing timer by id. Unlike the count-up and count-down constructors, a missing
    ''' row or a conversion error is passed on to the caller.
    ''' </summary>
    Sub New(ByVal dbm As C_DBMan, ByVal id As Integer, ByVal pt As Point)
        Try
            initialize(pt)
            pDbm = dbm
            ' GetTimer must leave the timer's row as row 0 of table 0 in Tcd.WorkDataSet, and
            ' every read below depends on that. No other use of the work dataset may come between.
            If pDbm.GetTimer(id) Then
                pId = id
                ' Column 0 is not read; the id comes from the argument. Columns are read by
                ' position, so this order must match the row GetTimer returns.
                pProcId = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(1), Integer)
                pDisplayText = Null2String(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(2))
                pTimerTypeId = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(3), Integer)
                ' Start and end times are stored as tick counts, so New Date rebuilds them
                ' exactly, as StartTimeTick does.
                pStartTime = New Date(CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(4), Long))
                pEndTime = New Date(CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(5), Long))
                pCountValue = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(6), Integer)
                pStatusId = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(7), Integer)
                pIsAutoRestart = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(8))
                pIsAlarm = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(9))
                pIsAlarmAutoRepeat = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(10))
                pAlarmPath = C_StringConverter.Null2Space(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(11))
                pIsQuickStart = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(12))
                ' CType on a DBNull value throws InvalidCastException. Only columns 18, 19 and 21
                ' go through Null2Int0, and the text columns go through Null2String or Null2Space.
                pTimerIdPrev = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(13), Integer)
                pTimerIdNext = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(14), Integer)
                pIsVoice = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(15))
                pPoint = New Point(CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(16), Integer), CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(17), Integer))
                pWidth = C_ValueConverter.Null2Int0(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(18))
                pHeight = C_ValueConverter.Null2Int0(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(19))
                pVoiceName = C_StringConverter.Null2Space(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(20))
                pAlarmInterval = C_ValueConverter.Null2Int0(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(21))
                pIsPause = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(22))
                pIsVoiceCommand = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(23))
                pIsPointCountDown = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(24))
                pLinkAplId = CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(25), Integer)
                pIs543 = String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(26))
            Else
                Throw New Exception("指定タイマのデータなし" & vbCrLf & "=>[" & id.ToString & "]")
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Defaults for a count-up timer: type 1, status 1, no links, default window size and voice.
    ''' Assigning Nothing to the Date fields gives Date.MinValue, and assigning it to the Decimal
    ''' gives 0.
    ''' </summary>
    Private Sub initialize()
        pId = -1
        pProcId = -1
        pTimerTypeId = 1
        pStartTime = Nothing
        pEndTime = Nothing
        pCountValue = Nothing
        pStatusId = 1
        pTimerIdPrev = -1
        pTimerIdNext = -1
        pPoint = New Point(0, 0)
        pDisplayText = ""
        pIsAutoRestart = False
        pIsAlarm = False
        pIsAlarmAutoRepeat = False
        pAlarmPath = ""
        pIsQuickStart = False
        pIsVoice = False
        pWidth = DEFWINDOWSIZE_X
        pHeight = DEFWINDOWSIZE_Y
        pVoiceName = DEFVOICENAME
        pAlarmInterval = 0
        pIsPause = False
        pIsVoiceCommand = False
        pIsPointCountDown = False
        pLinkAplId = -1
        pIs543 = False
    End Sub

    ''' <summary>
    ''' Same defaults as initialize(pt) except type 2 and a count value taken from the argument.
    ''' </summary>
    Private Sub initializeCD(ByVal pt As Point, ByVal timevalue As Integer)
        pId = -1
        pProcId = -1
        pTimerTypeId = 2
        pStartTime = Nothing
        pEndTime = Nothing
        pCountValue = timevalue
        pStatusId = 1
        pTimerIdPrev = -1
        pTimerIdNext = -1
        pPoint = pt
        pDisplayText = ""
        pIsAutoRestart = False
        pIsAlarm = False
        pIsAlarmAutoRepeat = False
        pAlarmPath = ""
        pIsQuickStart = False
        pIsVoice = False
        pWidth = DEFWINDOWSIZE_X
        pHeight = DEFWINDOWSIZE_Y
        pVoiceName = DEFVOICENAME
        pAlarmInterval = 0
        pIsPause = False
        pIsVoiceCommand = False
        pIsPointCountDown = False
        pLinkAplId = -1
        pIs543 = False
    End Sub

    ''' <summary>
    ''' Builds a count-down timer aimed at a wall-clock time read from 2, 4, 6 or 8 digits. The
    ''' digits are read as HH, HHmm, MMddHH or MMddHHmm. The first two use today's date and the last
    ''' two use this year. Seconds are always 0. IsPointCountDown is set to True, unlike in the
    ''' other initializers.
    ''' </summary>
    Private Sub initializeCDP(ByVal pt As Point, ByVal timevalue As String)
        pId = -1
        pProcId = -1
        pTimerTypeId = 2
        pStartTime = Nothing
        Dim cv As Date = Nothing
        ' Now is read once here, so the date parts and the check below use the same instant.
        Dim td1 As Date = Now
        Select Case timevalue.Length
            Case 2
                ' CInt and the Date constructor throw on non-digits or out-of-range parts. The
                ' calling constructor passes that exception on.
                cv = New Date(td1.Year, td1.Month, td1.Day, CInt(timevalue), 0, 0)
            Case 4
                cv = New Date(td1.Year, td1.Month, td1.Day, CInt(timevalue.Substring(0, 2)), CInt(timevalue.Substring(2, 2)), 0)
            Case 6
                ' For 6 digits the string is month, day, hour. For example "031508" gives 08:00 on
                ' the 15th of March of the current year.
                cv = New Date(td1.Year, CInt(timevalue.Substring(0, 2)), CInt(timevalue.Substring(2, 2)), CInt(timevalue.Substring(4, 2)), 0, 0)
            Case 8
                cv = New Date(td1.Year, CInt(timevalue.Substring(0, 2)), CInt(timevalue.Substring(2, 2)), CInt(timevalue.Substring(4, 2)), CInt(timevalue.Substring(6, 2)), 0)
            Case Else
                Throw New ArgumentException("日時の桁数が不正です", "timevalue")
        End Select
        ' A target at or before now moves to the next day for 2 or 4 digits, and to the same
        ' month, day and time next year for 6 or 8 digits. For example, "09" entered at 10:00
        ' gives 09:00 tomorrow.
        If cv.Ticks <= td1.Ticks Then
            ' AddYears keeps month, day and time. A 29 February target becomes 28 February when
            ' the next year has no such day.
            If timevalue.Length <= 4 Then
                cv = cv.AddDays(1)
            Else
                cv = cv.AddYears(1)
            End If
        End If
        pEndTime = cv
        ' The seconds left are measured against a fresh Now, a moment after td1. For "09" entered
        ' at 10:00 this gives about 82,800 seconds, which is 23 hours, with a fraction.
        pCountValue = CDec(EndTime.Subtract(Now).TotalSeconds)
        pStatusId = 1
        pTimerIdPrev = -1
        pTimerIdNext = -1
        pPoint = pt
        pDisplayText = ""
        pIsAutoRestart = False
        pIsAlarm = False
        pIsAlarmAutoRepeat = False
        pAlarmPath = ""
        pIsQuickStart = False
        pIsVoice = False
        pWidth = DEFWINDOWSIZE_X
        pHeight = DEFWINDOWSIZE_Y
        pVoiceName = DEFVOICENAME
        pAlarmInterval = 0
        pIsPause = False
        pIsVoiceCommand = False
        pIsPointCountDown = True
        pLinkAplId = -1
        pIs543 = False
    End Sub

    ''' <summary>
    ''' Same defaults as initialize() but with the window placed at the given point; used by both
    ''' the count-up and the load-by-id constructors.
    ''' </summary>
    Private Sub initialize(ByVal pt As Point)
        pId = -1
        pProcId = -1
        pTimerTypeId = 1
        pStartTime = Nothing
        pEndTime = Nothing
        pCountValue = Nothing
        pStatusId = 1
        pTimerIdPrev = -1
        pTimerIdNext = -1
        pPoint = pt
        pDisplayText = ""
        pIsAutoRestart = False
        pIsAlarm = False
        pIsAlarmAutoRepeat = False
        pAlarmPath = ""
        pIsQuickStart = False
        pIsVoice = False
        pWidth = DEFWINDOWSIZE_X
        pHeight = DEFWINDOWSIZE_Y
        pVoiceName = DEFVOICENAME
        pAlarmInterval = 0
        pIsPause = False
        pIsVoiceCommand = False
        pIsPointCountDown = False
        pLinkAplId = -1
        pIs543 = False
    End Sub

    ''' <summary>
    ''' Write-only, so other code can attach a manager to an object built without one, for example
    ''' by the parameterless constructor.
    ''' </summary>
    Public WriteOnly Property DBManager() As C_DBMan
        Set(ByVal value As C_DBMan)
            pDbm = value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return pId
        End Get
        Set(ByVal value As Integer)
            pId = value
        End Set
    End Property

    Public Property ProcId() As Integer
        Get
            Return pProcId
        End Get
        Set(ByVal value As Integer)
            pProcId = value
        End Set
    End Property

    Public Property DisplayText() As String
        Get
            Return pDisplayText
        End Get
        Set(ByVal value As String)
            pDisplayText = value
        End Set
    End Property

    Public Property TimerTypeId() As Integer
        Get
            Return pTimerTypeId
        End Get
        Set(ByVal value As Integer)
            pTimerTypeId = value
        End Set
    End Property

    Public Property StartTime() As Date
        Get
            Return pStartTime
        End Get
        Set(ByVal value As Date)
            pStartTime = value
        End Set
    End Property
    ''' <summary>
    ''' The format keeps milliseconds but drops finer ticks, so a round trip through this property
    ''' can change the value, unlike StartTimeTick. The setter uses Date.Parse, so it reads the text
    ''' with the current culture's rules.
    ''' </summary>
    Public Property StartTimeString() As String
        Get
            Return pStartTime.ToString("yyyy/MM/dd HH:mm:ss.fff")
        End Get
        Set(ByVal value As String)
            pStartTime = Date.Parse(value)
        End Set
    End Property
    ''' <summary>
    ''' Exact round trip with the tick count stored in the database, as the load-by-id constructor
    ''' reads it.
    ''' </summary>
    Public Property StartTimeTick() As Long
        Get
            Return pStartTime.Ticks
        End Get
        Set(ByVal value As Long)
            pStartTime = New Date(value)
        End Set
    End Property
    Public Property EndTime() As Date
        Get
            Return pEndTime
        End Get
        Set(ByVal value As Date)
            pEndTime = value
        End Set
    End Property
    ''' <summary>
    ''' Same format and parsing rules as StartTimeString, applied to the end time.
    ''' </summary>
    Public Property EndTimeString() As String
        Get
            Return pEndTime.ToString("yyyy/MM/dd HH:mm:ss.fff")
        End Get
        Set(ByVal value As String)
            pEndTime = Date.Parse(value)
        End Set
    End Property
    Public Property EndTimeTick() As Long
        Get
            Return pEndTime.Ticks
        End Get
        Set(ByVal value As Long)
            pEndTime = New Date(value)
        End Set
    End Property

    ''' <summary>
    ''' Decimal, so initializeCDP can keep fractional seconds. The load-by-id constructor reads it
    ''' back through an Integer conversion.
    ''' </summary>
    Public Property CountValue() As Decimal
        Get
            Return pCountValue
        End Get
        Set(ByVal value As Decimal)
            pCountValue = value
        End Set
    End Property

    Public Property StatusId() As Integer
        Get
            Return pStatusId
        End Get
        Set(ByVal value As Integer)
            pStatusId = value
        End Set
    End Property

    Public Property IsAutoRestart() As Boolean
        Get
            Return pIsAutoRestart
        End Get
        Set(ByVal value As Boolean)
            pIsAutoRestart = value
        End Set
    End Property

    Public Property IsAlarm() As Boolean
        Get
            Return pIsAlarm
        End Get
        Set(ByVal value As Boolean)
            pIsAlarm = value
        End Set
    End Property

    Public Property IsAlarmAutoRepeat() As Boolean
        Get
            Return pIsAlarmAutoRepeat
        End Get
        Set(ByVal value As Boolean)
            pIsAlarmAutoRepeat = value
        End Set
    End Property

    Public Property AlarmPath() As String
        Get
            Return pAlarmPath
        End Get
        Set(ByVal value As String)
            pAlarmPath = value
        End Set
    End Property

    Public Property IsQuickStart() As Boolean
        Get
            Return pIsQuickStart
        End Get
        Set(ByVal value As Boolean)
            pIsQuickStart = value
        End Set
    End Property

    Public Property TimerIdPrev() As Integer
        Get
            Return pTimerIdPrev
        End Get
        Set(ByVal value As Integer)
            pTimerIdPrev = value
        End Set
    End Property

    Public Property TimerIdNext() As Integer
        Get
            Return pTimerIdNext
        End Get
        Set(ByVal value As Integer)
            pTimerIdNext = value
        End Set
    End Property

    Public Property IsVoice() As Boolean
        Get
            Return pIsVoice
        End Get
        Set(ByVal value As Boolean)
            pIsVoice = value
        End Set
    End Property

    Public Property TimerPoint() As Point
        Get
            Return pPoint
        End Get
        Set(ByVal value As Point)
            pPoint = value
        End Set
    End Property
    ''' <summary>
    ''' Width and Height start at DEFWINDOWSIZE_X and DEFWINDOWSIZE_Y and are loaded from columns 18
    ''' and 19, where a null becomes 0.
    ''' </summary>
    Public Property Width() As Integer
        Get
            Return pWidth
        End Get
        Set(ByVal value As Integer)
            pWidth = value
        End Set
    End Property
    Public Property Height() As Integer
        Get
            Return pHeight
        End Get
        Set(ByVal value As Integer)
            pHeight = value
        End Set
    End Property

    Public Property VoiceName() As String
        Get
            Return pVoiceName
        End Get
        Set(ByVal value As String)
            pVoiceName = value
        End Set
    End Property

    Public Property AlarmInterval() As Integer
        Get
            Return pAlarmInterval
        End Get
        Set(ByVal value As Integer)
            pAlarmInterval = value
        End Set
    End Property

    Public Property IsPause() As Boolean
        Get
            Return pIsPause
        End Get
        Set(ByVal value As Boolean)
            pIsPause = value
        End Set
    End Property

    Public Property IsVoiceCommand() As Boolean
        Get
            Return pIsVoiceCommand
        End Get
        Set(ByVal value As Boolean)
            pIsVoiceCommand = value
        End Set
    End Property

    Public Property IsPointCountDown() As Boolean
        Get
            Return pIsPointCountDown
        End Get
        Set(ByVal value As Boolean)
            pIsPointCountDown = value
        End Set
    End Property

    Public Property LinkAplId() As Integer
        Get
            Return pLinkAplId
        End Get
        Set(ByVal value As Integer)
            pLinkAplId = value
        End Set
    End Property

    Public Property Is543() As Boolean
        Get
            Return pIs543
        End Get
        Set(ByVal value As Boolean)
            pIs543 = value
        End Set
    End Property

    ''' <summary>
    ''' Deletes the lap history, then the timer row, then releases the process id with the
    ''' transaction variant, then relinks the neighbours. All four run inside one SL3 transaction.
    ''' The transaction ends with True only when all four succeed in that order. The first step that
    ''' returns False stops the chain, ends the transaction with False, and the function returns
    ''' False.
    ''' </summary>
    Public Function DeleteTimer() As Boolean
        Try
            pDbm.Tcd.BeginTransactionSL3()

            If pDbm.DeleteLapHistory(pId) Then
                If pDbm.DeleteTimer(pId) Then
                    If pDbm.RelProcIdTRN(pProcId) Then
                        ' Gets this object, whose TimerIdPrev and TimerIdNext still name its
                        ' neighbours, after its own row is gone.
                        If pDbm.ReChainTimer(Me) Then
                            pDbm.Tcd.EndTransactionSL3(True)
                            Return True
                        Else
                            pDbm.Tcd.EndTransactionSL3(False)
                            Return False
                        End If
                    Else
                        pDbm.Tcd.EndTransactionSL3(False)
                        Return False
                    End If
                Else
                    pDbm.Tcd.EndTransactionSL3(False)
                    Return False
                End If
            Else
                pDbm.Tcd.EndTransactionSL3(False)
                Return False
            End If

        Catch ex As Exception
            ' Ending the transaction may itself throw, for example when pDbm is Nothing. That
            ' second error is swallowed, so the caller only ever gets False and never an
            ' exception.
            Try
                pDbm.Tcd.EndTransactionSL3(False)
            Catch
            End Try
            Return False
        End Try

    End Function

End Class
