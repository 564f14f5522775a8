''' <summary>
''' Holds one timer's settings and run state in memory and ties it to a database row through a
''' C_DBMan. The two-argument constructor registers a new timer: it first obtains a ProcId and then
''' asks the database to add a row, keeping the returned id. The three-argument constructor instead
''' loads an existing row by id from the work data set, column by column. Copy and AllCopy build a
''' new registered timer, transfer fields onto it and write them back with UpdateTimer, while
''' DeleteTimer removes the row and its related data inside one transaction. Every constructor
''' starts from Initialize, so ids that are never assigned read -1.
''' </summary>
Public Class C_Timer

    ''' <summary>
    ''' Database manager used for registration, loading, copying and deletion; the parameterless
    ''' constructor leaves it unset, so DBManager must be assigned first or Copy and DeleteTimer end
    ''' in their catch blocks and return Nothing or False.
    ''' </summary>
    Private pDbm As C_DBMan

    ''' <summary>
    ''' Row id from AddTimer or from the loaded row; -1 means no row was obtained.
    ''' </summary>
    Private pId As Integer
    ''' <summary>
    ''' ProcId from GetProcId at creation; it is handed back with RelProcId when AddTimer fails and
    ''' with RelProcIdTRN when the timer is deleted.
    ''' </summary>
    Private pProcId As Integer
    Private pDisplayText As String
    Private pTimerTypeId As Integer
    ''' <summary>
    ''' Start and end times are stored as Long tick counts (see the Tick properties and the loading
    ''' constructor), so persistence keeps full tick precision.
    ''' </summary>
    Private pStartTime As DateTime
    Private pEndTime As DateTime
    Private pCountValue As Decimal
    Private pStatusId As Integer
    Private pIsAutoRestart As Boolean
    Private pIsAlarm As Boolean
    Private pIsAlarmAutoRepeat As Boolean
    Private pAlarmPath As String
    Private pIsQuickStart As Boolean
    ''' <summary>
    ''' Neighbour timer ids in a chain; -1 from Initialize means no neighbour. DeleteTimer passes
    ''' this object to ReChainTimer while these still hold the old links.
    ''' </summary>
    Private pTimerIdPrev As Integer
    Private pTimerIdNext As Integer
    Private pIsVoice As Boolean
    ''' <summary>
    ''' Screen position; both copy functions pass it to the new timer's constructor.
    ''' </summary>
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
    ''' Only sets defaults: no ProcId or row is requested and nothing is stored in the database.
    ''' </summary>
    Public Sub New()


        Try

            Initialize()

        Catch ex As Exception

        End Try

    End Sub
    Public Sub New(ByVal dbm As C_DBMan, ByVal pt As Point)

        ' Exceptions from the database calls are caught and discarded, so callers can only tell a
        ' failed registration by Id still being -1.
        Try

            ' Defaults come first so every field AddTimer reads below already has a value,
            ' including the caller's position.
            Initialize(pt)

            pDbm = dbm

            '新規タイマの場合はDBにタイマレコード登録
            'タイマ生成と同時にDB上のProcIdを取得して、以後はそのProcIdにタイマレコードを結びつける
            pProcId = pDbm.GetProcId()
            ' A negative ProcId means none was obtained; the timer remains usable in memory with
            ' Id -1 and AddTimer is never called.
            If pProcId < 0 Then
                System.Windows.Forms.MessageBox.Show( _
                    "ProcIDが取得できません" + vbCrLf + _
                    "単体使用はできますが、データ保存はできません", _
                    "DB障害", _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Error _
                )
                Exit Sub
            End If

            'DBに新規タイマを登録して、採番したIDを標準
            pId = pDbm.AddTimer(Me)
            ' AddTimer receives Me, so pProcId had to be set before it; on failure the freshly
            ' obtained ProcId is handed back with RelProcId.
            If pId < 0 Then
                '登録失敗の場合は採番してProcIdを開放
                pDbm.RelProcId(pProcId)

                System.Windows.Forms.MessageBox.Show( _
                    "IDが取得できません" + vbCrLf + _
                    "単体使用はできますが、データ保存はできません", _
                    "DB障害", _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Error _
                )
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub
    Public Sub New(ByVal dbm As C_DBMan, ByVal id As Integer, ByVal pt As Point)

        Try

            ' Defaults first, so the 9999 branch keeps every field except id, ProcId and display
            ' text at its Initialize value.
            Initialize(pt)

            pDbm = dbm

            ' On success GetTimer leaves the record in Tcd.WorkDataSet; only row 0 of table 0 is
            ' read below, by fixed column position 1 to 26, so the query's column order must match
            ' these indices.
            If pDbm.GetTimer(id) = True Then

                pId = id
                pProcId = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(1)
                pDisplayText = MCommon.Null2String(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(2))
                pTimerTypeId = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(3)
                ' Ticks are rebuilt with New Date(ticks), which gives an unspecified DateTimeKind.
                pStartTime = New Date(CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(4), Long))
                pEndTime = New Date(CType(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(5), Long))
                ' CInt rounds the stored count to a whole number, halves going to the even
                ' neighbour (2.5 gives 2, 3.5 gives 4), before it is widened back to Decimal.
                pCountValue = CInt(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(6))
                pStatusId = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(7)
                pIsAutoRestart = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(8))
                pIsAlarm = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(9))
                pIsAlarmAutoRepeat = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(10))
                pAlarmPath = C_StringConverter.Null2Space(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(11))
                pIsQuickStart = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(12))
                pTimerIdPrev = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(13)
                pTimerIdNext = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(14)
                pIsVoice = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(15))
                ' Position comes from columns 16 (X) and 17 (Y) and replaces the pt passed in.
                pPoint = New Point(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(16), pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(17))
                pWidth = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(18)
                pHeight = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(19)
                pVoiceName = C_StringConverter.Null2Space(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(20))
                ' Only the alarm interval goes through Null2Int0; the other integer columns, such
                ' as 13, 14 and 25, are assigned directly and rely on implicit conversion.
                pAlarmInterval = C_ValueConverter.Null2Int0(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(21))
                pIsPause = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(22))
                pIsVoiceCommand = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(23))
                pIsPointCountDown = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(24))
                pLinkAplId = pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(25)
                pIs543 = MCommon.String2Bool(pDbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(26))

            Else
                ' Id 9999 is accepted without a row and gets id and ProcId 9999 plus a fixed
                ' display text; any other missing id raises an exception whose message carries the
                ' id.
                If id = 9999 Then
                    pId = 9999
                    pProcId = 9999
                    pDisplayText = "共通データ"
                Else
                    Throw New Exception("指定タイマのデータなし" + vbCrLf + "=>[" + id.ToString + "]")
                End If
            End If

        Catch ex As Exception

            ' Unlike the other constructors, failures here reach the caller, so a missing timer
            ' surfaces as an exception rather than as an object with Id -1.
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Used by the parameterless constructor; position stays at (0,0).
    ''' </summary>
    Private Sub Initialize()

        ' ID、ProcId系の初期化
        pId = -1
        pProcId = -1

        ' DB登録されない要素の初期化

        pTimerTypeId = 1    '  1=アラーム（2=カウンタ）
        pStartTime = New DateTime()
        pEndTime = New DateTime()
        pCountValue = New Decimal()

        ' Status starts at 1; Copy leaves this value on its new timer because it does not transfer
        ' StatusId.
        pStatusId = 1

        pTimerIdPrev = -1
        pTimerIdNext = -1
        pPoint = New Point()

        ' DB登録される要素の初期化
        pDisplayText = ""
        pIsAutoRestart = False
        pIsAlarm = False
        pIsAlarmAutoRepeat = False
        pAlarmPath = ""
        pIsQuickStart = False
        pIsVoice = False
        ' Copy also leaves the 234 by 139 size on its new timer, since it does not transfer width
        ' or height.
        pWidth = 234
        pHeight = 139
        pVoiceName = "Microsoft Haruka Desktop - Japanese"
        pAlarmInterval = 0
        pIsPause = False
        pIsVoiceCommand = False
        pIsPointCountDown = False

        pLinkAplId = -1
        pIs543 = False


    End Sub
    ''' <summary>
    ''' Same defaults as Initialize() except that the position comes from pt; the two routines must
    ''' be kept in step when a field is added.
    ''' </summary>
    Private Sub Initialize(ByVal pt As Point)

        ' ID、ProcId系の初期化
        pId = -1
        pProcId = -1

        ' DB登録されない要素の初期化

        pTimerTypeId = 1    '  1=アラーム（2=カウンタ）
        pStartTime = New DateTime()
        pEndTime = New DateTime()
        pCountValue = New Decimal()

        pStatusId = 1

        pTimerIdPrev = -1
        pTimerIdNext = -1
        pPoint = pt

        ' DB登録される要素の初期化
        pDisplayText = ""
        pIsAutoRestart = False
        pIsAlarm = False
        pIsAlarmAutoRepeat = False
        pAlarmPath = ""
        pIsQuickStart = False
        pIsVoice = False
        pWidth = 234
        pHeight = 139
        pVoiceName = "Microsoft Haruka Desktop - Japanese"
        pAlarmInterval = 0
        pIsPause = False
        pIsVoiceCommand = False
        pIsPointCountDown = False

        pLinkAplId = -1
        pIs543 = False


    End Sub

    ''' <summary>
    ''' Write-only, letting a timer built with the parameterless constructor be attached to a
    ''' database manager later.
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

    Public Property StartTime() As DateTime
        Get
            Return pStartTime
        End Get
        Set(ByVal value As DateTime)
            pStartTime = value
        End Set
    End Property
    ''' <summary>
    ''' Formats to milliseconds; the setter uses DateTime.Parse with the current culture, so
    ''' round-tripping the getter's text keeps milliseconds but drops finer ticks.
    ''' </summary>
    Public Property StartTimeString() As String
        Get
            Return pStartTime.ToString("yyyy/MM/dd HH:mm:ss.fff")
        End Get
        Set(ByVal value As String)
            pStartTime = DateTime.Parse(value)
        End Set
    End Property
    ''' <summary>
    ''' Tick form of the start time; the loading constructor reads the same Long value back.
    ''' </summary>
    Public Property StartTimeTick() As Long
        Get
            Return pStartTime.Ticks
        End Get
        Set(ByVal value As Long)
            pStartTime = New DateTime(value)
        End Set
    End Property

    Public Property EndTime() As DateTime
        Get
            Return pEndTime
        End Get
        Set(ByVal value As DateTime)
            pEndTime = value
        End Set
    End Property
    ''' <summary>
    ''' Same format and parsing rules as StartTimeString.
    ''' </summary>
    Public Property EndTimeString() As String
        Get
            Return pEndTime.ToString("yyyy/MM/dd HH:mm:ss.fff")
        End Get
        Set(ByVal value As String)
            pEndTime = DateTime.Parse(value)
        End Set
    End Property
    Public Property EndTimeTick() As Long
        Get
            Return pEndTime.Ticks
        End Get
        Set(ByVal value As Long)
            pEndTime = New DateTime(value)
        End Set
    End Property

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
    ''' Registers a second timer through the two-argument constructor, which gets a fresh ProcId and
    ''' row id, then transfers most settings and saves them. The display text gains a suffix, while
    ''' StatusId, Width and Height stay at their defaults.
    ''' </summary>
    Public Function Copy() As C_Timer
        Try
            ' The constructor already calls AddTimer with default values, which is why UpdateTimer
            ' is needed once the fields are set.
            Dim c As New C_Timer(pDbm, New Point(pPoint.X, pPoint.Y))
            c.DisplayText = pDisplayText + "コピー"
            c.pTimerTypeId = pTimerTypeId
            c.pStartTime = pStartTime
            c.pEndTime = pEndTime
            c.pCountValue = pCountValue
            c.pIsAutoRestart = pIsAutoRestart
            c.pIsAlarm = pIsAlarm
            c.pIsAlarmAutoRepeat = pIsAlarmAutoRepeat
            c.pAlarmPath = pAlarmPath
            c.pIsQuickStart = pIsQuickStart
            c.pTimerIdPrev = pTimerIdPrev
            c.pTimerIdNext = pTimerIdNext
            c.pIsVoice = pIsVoice
            c.pVoiceName = pVoiceName
            ' These three go through their properties, which assign the same fields directly.
            c.AlarmInterval = pAlarmInterval
            c.IsPause = pIsPause
            c.IsVoiceCommand = pIsVoiceCommand
            c.pIsPointCountDown = pIsPointCountDown
            c.pLinkAplId = pLinkAplId
            c.pIs543 = pIs543

            ' Overwrites the row the constructor inserted with defaults; if registration failed, c
            ' reaches this call with Id -1.
            pDbm.UpdateTimer(c)

            Return c

        Catch ex As Exception
            ' Any exception, including an unset pDbm, yields Nothing rather than a partial copy.
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Like Copy but registers the new timer with toDbm, keeps the display text as is and also
    ''' transfers status, size and position, so the result differs from this timer only in id and
    ''' ProcId.
    ''' </summary>
    Public Function AllCopy(ByVal toDbm As C_DBMan) As C_Timer
        Try
            Dim c As New C_Timer(toDbm, New Point(pPoint.X, pPoint.Y))
            c.DisplayText = pDisplayText
            c.pTimerTypeId = pTimerTypeId
            c.pStartTime = pStartTime
            c.pEndTime = pEndTime
            c.pCountValue = pCountValue
            c.pStatusId = pStatusId
            c.pIsAutoRestart = pIsAutoRestart
            c.pIsAlarm = pIsAlarm
            c.pIsAlarmAutoRepeat = pIsAlarmAutoRepeat
            c.pAlarmPath = pAlarmPath
            c.pIsQuickStart = pIsQuickStart
            c.pTimerIdPrev = pTimerIdPrev
            c.pTimerIdNext = pTimerIdNext
            c.pIsVoice = pIsVoice
            c.pPoint.X = pPoint.X
            c.pPoint.Y = pPoint.Y
            c.pWidth = pWidth
            c.pHeight = pHeight
            c.pVoiceName = pVoiceName
            c.AlarmInterval = pAlarmInterval
            c.IsPause = pIsPause
            c.IsVoiceCommand = pIsVoiceCommand
            c.pIsPointCountDown = pIsPointCountDown
            c.pLinkAplId = pLinkAplId
            c.pIs543 = pIs543

            ' Saved through toDbm, not pDbm, so the source manager receives no update here.
            toDbm.UpdateTimer(c)

            Return c

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    '自身をDBから削除して、ProcIdはTRNから削除して保留テーブルへ
    Public Function DeleteTimer() As Boolean

        ' All four deletions share one transaction on Tcd; any step that returns False ends it
        ' with EndTransactionSL3(False) and returns False, so the steps are committed together or
        ' rolled back together.
        Try

            pDbm.Tcd.BeginTransactionSL3()

            ' ラップヒストリー削除

            If pDbm.DeleteLapHistory(pId) = False Then

                pDbm.Tcd.EndTransactionSL3(False)

                Return False

            End If

            ' タイマレコード削除

            If pDbm.DeleteTimer(pId) = False Then

                pDbm.Tcd.EndTransactionSL3(False)

                Return False

            End If

            ' 使っていたProcIDの削除

            If pDbm.RelProcIdTRN(pProcId) = False Then

                pDbm.Tcd.EndTransactionSL3(False)

                Return False
                
            End If

            ' チェインを再構成

            If pDbm.ReChainTimer(Me) = False Then

                pDbm.Tcd.EndTransactionSL3(False)

                Return False

            End If

            ' Commits only after ReChainTimer has run on this object with its TimerIdPrev and
            ' TimerIdNext still set.
            pDbm.Tcd.EndTransactionSL3(True)

            Return True

        Catch ex As Exception
            ' The rollback in the catch is itself guarded, so a failure while ending the
            ' transaction is ignored and the method still returns False.
            Try
                pDbm.Tcd.EndTransactionSL3(False)
            Catch
            End Try
            Return False

        End Try


    End Function

End Class
