' Runs the start/stop, lap/pause and close buttons of the main window for two kinds of timer: a
' stopwatch (TimerTypeId 1) and a countdown (any other id). On load, the command-line arguments
' select how the C_Timer is built. A second instance of the same ProcId is refused, and the alarm
' sound is prepared. The form then either raises Rejume to rebuild a saved state or clicks start
' by itself. Each button handler asks _Status for the next status (PushStartStop, PushLap,
' PushPause). It then updates controls, starts or cancels the background workers (bwtSW for the
' stopwatch, bwtCD and bwt543 for the countdown) and writes the timer through _dbm. Fields such as
' _StartTime, _wts, _wdt, _CDSpan, _IsLapPausePush and the lap manager carry timing from one
' handler to the next, so each handler relies on the values the previous one left.
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.CompilerServices
Imports WMPLib


Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

#Region "  event delegate  "

    Public Event IntervalCDA As IntervalCDAEventHandler
    Public Event IntervalCDV As IntervalCDVEventHandler
#End Region

#Region "  インスタンス変数  "





#End Region

#Region "  コントロール  "

#End Region

#Region "  イベント  "
    ''' <summary>
    ''' On logoff or shutdown this goes through the Close button's own path, so any open lap view
    ''' form is closed before the main form. Other end reasons are ignored.
    ''' </summary>
    Private Sub SystemEvents_SessionEnding(sender As Object, e As Microsoft.Win32.SessionEndingEventArgs)

        Select Case e.Reason
            Case Microsoft.Win32.SessionEndReasons.Logoff, Microsoft.Win32.SessionEndReasons.SystemShutdown
                btnClose.PerformClick()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' When the machine resumes from sleep in high-precision mode, this clicks start/stop to stop
    ''' the timer and tells the user why. Any exception here is swallowed.
    ''' </summary>
    Private Sub SystemEvents_PowerModeChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs)
        Try
            Select Case e.Mode
                Case Microsoft.Win32.PowerModes.Resume
                    If cbxHiPrecision.Checked = True Then
                        btnStartStop.PerformClick()
                        MessageBox.Show("ハイプレモード中の" & vbCrLf &
                                        "休止再開により停止しました", "停止", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Case Else

            End Select
        Catch ex As Exception

        End Try

    End Sub

    '
    Private Sub F_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception during startup shows the start-failure message and exits the application.
        Try
            Dim param() As String ' id パラメータ
            Dim IsStartTimer As Boolean = False


            ' init_section
            InitialData()

            InitialControl()

            ' GetCommandLineArgs puts the executable path at index 0, so Length 2 means exactly
            ' one user argument. For example, "app.exe 5" gives param(1) = "5".
            param = System.Environment.GetCommandLineArgs()

            ' Argument patterns: "<id>" loads a saved timer and its status; "ST" makes a new timer
            ' and starts it; "<id> x" loads and starts; "CD <n>" makes a countdown from an
            ' integer; "x <s>" passes the second argument as a string to another overload; "ST CD
            ' <n>" and "ST x <s>" do the same as the two before but also start. With no arguments,
            ' a default timer is created.
            Select Case param.Length
                Case 2  'ID                         ST
                    ' IsNumeric is checked first so that CInt does not throw on a name-like
                    ' argument.
                    If IsNumeric(param(1)) = True Then
                        _Timer = New C_Timer(_dbm, CInt(param(1)), Me.Location)
                        ' Only the branches that load a timer by id restore RunningStatus from the
                        ' database. New timers keep whatever _Status already holds.
                        _Status.RunningStatus = _Status.GetDbsts2InnerSts(_Timer.StatusId)
                    ElseIf param(1) = "ST" Then

                        _Timer = New C_Timer(_dbm, Me.Location)
                        IsStartTimer = True
                    End If
                Case 3  '            ID                       CD
                    If IsNumeric(param(1)) = True Then
                        _Timer = New C_Timer(_dbm, CInt(param(1)), Me.Location)
                        _Status.RunningStatus = _Status.GetDbsts2InnerSts(_Timer.StatusId)
                        IsStartTimer = True


                    ElseIf param(1) = "CD" Then
                        ' CInt here has no IsNumeric guard. A non-numeric count throws and ends in
                        ' the start-failure message.
                        _Timer = New C_Timer(_dbm, Me.Location, CInt(param(2)))

                    Else

                        _Timer = New C_Timer(_dbm, Me.Location, param(2))

                    End If
                Case 4  '                    ST       CD
                    ' With four arguments, a first argument other than "ST" leaves _Timer
                    ' unassigned by this Select.
                    If param(1) = "ST" Then
                        If param(2) = "CD" Then
                            _Timer = New C_Timer(_dbm, Me.Location, CInt(param(3)))
                        Else

                            _Timer = New C_Timer(_dbm, Me.Location, param(3))
                        End If

                        IsStartTimer = True
                    End If

                Case Else   ' no param
                    _Timer = New C_Timer(_dbm, Me.Location)
            End Select


            '
            If C_ProcMessage.IsStarted(_Timer.ProcId) = True Then
                ' Another running process with this timer's ProcId ends this instance. The notice
                ' is shown without blocking, and Return stops the rest of Load after
                ' Application.Exit.
                Dim message = New F_AutoCloseMessage
                message.lblMessage.Text = "二重起動です"
                message.Show()
                Application.Exit()
                Return
            End If
            ' reg_section...

            SetControlData()

            'サウンド再生の処理 
            If _Timer.IsAlarmAutoRepeat = True Then
                ' Auto-repeat alarms loop the sound; otherwise the sound plays once.
                _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMLOOP
            Else
                _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
            End If

            _soundCtrl.AudioPath = _Timer.AlarmPath
            _soundCtrl.VoiceName = _Timer.VoiceName
            ' The audio file is preloaded only when the alarm is on, a path is set and voice
            ' output is off.
            If _Timer.IsAlarm = True AndAlso _Timer.AlarmPath <> "" AndAlso _Timer.IsVoice = False Then
                _soundCtrl.LoadAudio()
            End If

            ' 前回ステータス復帰
            If _Status.RunningStatus <> 0 Then
                ' A saved non-zero status takes priority over auto-start. A timer loaded by id
                ' that was running is therefore resumed through Rejume, not restarted, even when
                ' "ST" or the three-argument id form asked for a start.
                RaiseEvent Rejume(Me, New EventArgs())
            ElseIf _Timer.IsQuickStart = True Or IsStartTimer = True Then
                btnStartStop.PerformClick()
            End If

            ' Voice commands are set up last, after the timer, sound and status are all in place.
            SetVoiceCommand()


        Catch ex As Exception
            MessageBox.Show("起動失敗" & vbCrLf & ex.Message, "障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the screen, lap list and background worker from the status saved in the database,
    ''' as chosen by _Status.EventRejume. Exceptions are swallowed.
    ''' </summary>
    Private Sub F_Main_Rejume(sender As Object, e As EventArgs) Handles Me.Rejume

        Try

            ' init_ショートカット復帰
            rdoPause.Checked = _Timer.IsPause
            ' The saved pause flag is copied so that a later Start/Stop or Lap/Pause press knows a
            ' pause was pending.
            _IsLapPausePush = _Timer.IsPause

            If _Timer.TimerTypeId = 1 Then

                Dim wTimes As TimeSpan

                Select Case _Status.EventRejume

                    Case CStatus.StatusValue.RUN


                        If rdoPause.Checked = True Then

                            ' In wall-clock mode, saved laps are reloaded from the database rows.
                            ' Column 4 holds the lap length in ticks, and columns 5 and 6 are
                            ' passed on to AddLap.
                            If cbxHiPrecision.Checked = False AndAlso _dbm.SelectLapHistory(_Timer.Id) = True Then
                                For Each dr As DataRow In _dbm.Tcd.WorkDataSet.Tables(0).Rows
                                    ' Wrapping the tick count in a DateTime and reading Ticks back
                                    ' returns the same count. For example, 10,000,000 becomes a
                                    ' 1-second lap.
                                    wTimes = New TimeSpan(New DateTime(CLng(dr(4))).Ticks)
                                    _lapman.AddLap(wTimes, CLng(dr(5)), CStr(dr(6)))
                                Next

                                _LapBS.ResetBindings(False)
                                lbxLapList.SelectedIndex = -1
                                SetLapValAvgStk()
                            End If
                            Me.Width = ExLAPWINDOWSIZE_X
                            Me.Height = ExLAPWINDOWSIZE_Y
                            gbxLap.Visible = True
                            gbxConfig.Visible = False
                        End If
                        ' The saved start time is reused in wall-clock mode, so the elapsed time
                        ' keeps counting from the original start across restarts.
                        If cbxHiPrecision.Checked = False Then
                            _StartTime = _Timer.StartTime
                            _lapman.LapStartTime = _StartTime
                        End If
                        ' The elapsed value is measured from _wdt, the last recorded moment, back
                        ' to the start time.
                        _wts = _wdt.Subtract(_StartTime)
                        ' The run is live again, so no pause is pending.
                        _IsLapPausePush = False

                    Case CStatus.StatusValue.LAP, CStatus.StatusValue.WAIT

                        If cbxHiPrecision.Checked = False Then

                            ' If no lap history exists for a lap or wait state, the timer is reset
                            ' and no worker is started.
                            If _dbm.SelectLapHistory(_Timer.Id) = True Then
                                For Each dr As DataRow In _dbm.Tcd.WorkDataSet.Tables(0).Rows
                                    wTimes = New TimeSpan(New DateTime(CLng(dr(4))).Ticks)
                                    _lapman.AddLap(wTimes, CLng(dr(5)), CStr(dr(6)))
                                Next

                            Else
                                ResetTimer(True)

                                Return
                            End If
                        End If

                        _LapBS.ResetBindings(False)
                        lbxLapList.SelectedIndex = -1
                        SetLapValAvgStk()
                        ' The display shows the total of all recorded laps, not time since the
                        ' start.
                        lblDisplayTime.Text = TimeSpan2StringHMS(_lapman.GetStkLapTimespan)
                        lblDisplayMsec.Text = TimeSpan2StringF(_lapman.GetStkLapTimespan)

                        Me.Width = ExLAPWINDOWSIZE_X
                        Me.Height = ExLAPWINDOWSIZE_Y
                        gbxLap.Visible = True
                        gbxConfig.Visible = False

                        If cbxHiPrecision.Checked = False Then
                            _StartTime = _Timer.StartTime
                            ' The next lap is measured from the end of the recorded laps. For
                            ' example, a start of 10:00:00 with 90 s of laps gives a lap start of
                            ' 10:01:30.
                            _lapman.LapStartTime = _StartTime.Add(_lapman.GetStkLapTimespan)
                        End If

                End Select

                ' Both flags must be set before RunWorkerAsync; the Stop path depends on
                ' CancelAsync, which needs cancellation support.
                bwtSW.WorkerSupportsCancellation = True
                bwtSW.WorkerReportsProgress = True

                bwtSW.RunWorkerAsync()
            Else    ' cd_Start

                ' The countdown works only in pause mode.
                rdoPause.Checked = True

                Select Case _Status.EventRejume
                    Case CStatus.StatusValue.RUN
                        _StartTime = _Timer.StartTime
                        _lapman.LapStartTime = _StartTime
                        ' When the input box value is greater than the saved CountValue, the
                        ' remaining time comes from EndTime. Otherwise the full input value is
                        ' shown.
                        If nudInputTime.Value > _Timer.CountValue Then
                            _CDSpan = New TimeSpan(_Timer.EndTime.Subtract(Now).Ticks)
                            ' The remaining time is clamped at zero. For example, EndTime 10:05:00
                            ' at 10:03:30 shows 90 s, and a time past EndTime shows 0.
                            If _CDSpan <= New TimeSpan(0) Then _CDSpan = New TimeSpan(0)
                            lblDisplayTime.Text = TimeSpan2StringHMS(_CDSpan)
                            btnStartStop.BackgroundImage = My.Resources.stopR

                            pnlPauseMode.Enabled = False    ' disable pause
                            cbxHiPrecision.Enabled = False

                            pnlCDInput.Visible = False  ' hide CDINPUT
                            pnlEzCalc.Visible = False
                            lblDisplayTime.Visible = True

                        Else

                            lblDisplayTime.Text = TimeSpan2StringHMS(New TimeSpan(0, 0, CInt(nudInputTime.Value)))
                        End If
                        lblDisplayMsec.Text = ".000"

                        'pause_sw
                        If _Timer.IsPointCountDown = True Then
                            btnLapPause.Enabled = False
                            btnLapPause.BackgroundImage = My.Resources.pause_disable
                        Else
                            btnLapPause.Enabled = True
                            btnLapPause.BackgroundImage = My.Resources.pause
                        End If


                    ' A countdown that was paused restarts from now with the remaining span held
                    ' in _CDSpan. EndTime becomes now plus that span.
                    Case CStatus.StatusValue.WAIT   '. one pause

                        _StartTime = Now
                        _Timer.StartTime = _StartTime
                        _Timer.EndTime = _StartTime.Add(_CDSpan)
                        lblDisplayTime.Text = TimeSpan2StringHMS(_CDSpan)
                        pnlCDInput.Visible = False
                        btnStartStop.BackgroundImage = My.Resources.stopR

                        pnlPauseMode.Enabled = False    ' disable pause
                        cbxHiPrecision.Enabled = False
                        btnLapPause.BackgroundImage = My.Resources.pause_on

                    ' A timed-out countdown is shown in time-out colours with full progress and
                    ' "TIME OUT". The method returns before starting bwtCD or reaching the common
                    ' control setup below.
                    Case CStatus.StatusValue.TMOUT '→ 強制 STOP  

                        lblDisplayTime.BackColor = TMOUT_BGCOLOR
                        lblDisplayMsec.BackColor = TMOUT_BGCOLOR
                        If _IsMsecUpdate = True Then lblDisplayMsec.Text = ".000"
                        ProgressColor2(lblDisplayTime.Image, _gt, 1.0F)
                        lblDisplayTime.Invalidate()
                        ProgressColor2(lblDisplayMsec.Image, _g, 1.0F)
                        lblDisplayMsec.Invalidate()

                        lblDisplayTime.Text = "TIME OUT"
                        btnStartStop.BackgroundImage = My.Resources.stopR

                        pnlPauseMode.Enabled = False    ' disable pause
                        cbxHiPrecision.Enabled = False

                        pnlCDInput.Visible = False  ' hide CDINPUT
                        pnlEzCalc.Visible = False
                        lblDisplayTime.Visible = True


                        Return
                End Select
                bwtCD.WorkerReportsProgress = True
                bwtCD.WorkerSupportsCancellation = True

                bwtCD.RunWorkerAsync()

            End If

            ' This is common to the stopwatch and the running countdown: show the stop image and
            ' lock the pause mode and high-precision settings while the timer runs.
            btnStartStop.BackgroundImage = My.Resources.stopR

            pnlPauseMode.Enabled = False    ' disable pause
            cbxHiPrecision.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    '
    Private Sub btnStartStop_Click(sender As Object, e As EventArgs) Handles btnStartStop.Click
        ' The state returned by _Status.PushStartStop decides whether this press starts or stops.
        ' Every branch ends by writing the new StatusId through _dbm. Exceptions are swallowed.
        Try

            If _Timer.TimerTypeId = 1 Then  'stopwatch

                Select Case _Status.PushStartStop

                    Case CStatus.StatusValue.IDLE
                        '  1 stop
                        If cbxHiPrecision.Checked = True Then
                            ' In high-precision mode, EndTime is the start time plus _SW's elapsed
                            ' time rather than the clock time, and _SW is cleared for the next
                            ' run.
                            _SW.Stop()
                            _wts = _SW.Elapsed
                            _Timer.EndTime = New DateTime((_Timer.StartTime.Add(_wts)).Ticks)

                            _SW.Reset()
                        Else
                            _wdt = Now
                            _Timer.EndTime = _wdt
                        End If

                        'Thread SW
                        bwtSW.CancelAsync()
                        '音声停止
                        _soundCtrl.StopAudio()
                        _soundCtrl.CancelAllVoice()

                        ' When laps exist, the unfinished segment from the last lap to now becomes
                        ' the final lap.
                        If _lapman.LapLogList.Count > 0 Then
                            Dim dt As TimeSpan
                            If cbxHiPrecision.Checked = True Then
                                dt = _wts.Subtract(_lapman.LapTimeSpan)

                            ElseIf rdoLap.Checked = True Then
                                dt = _lapman.GetNowLapTime(_wdt)
                            Else
                                _wts = _wdt.Subtract(_lapman.LapStartTime)
                                dt = _lapman.GetNowLapTime(_wdt)
                            End If
                            ' When stopping while paused, the final segment is skipped, because
                            ' the pause press already added that segment as a lap. The lap view is
                            ' closed and the timer reset instead.
                            If _IsLapPausePush = False Then _lapman.AddLap(dt, txtComment.Text.Trim)

                            _LapBS.ResetBindings(False)
                            lbxLapList.SelectedIndex = -1
                            SetLapValAvgStk()  ' disp_stk_val
                            If _IsLapPausePush = True Then
                                btnCloseLap.PerformClick()
                                btnReset.PerformClick()
                            End If
                            _IsLapPausePush = False ' sw値を共通的にする


                            ' set_ ラップ値
                            If rdoPause.Checked = True Then
                                ' CountValue is in seconds: ticks / 10,000,000. For example,
                                ' 12,345,000,000 ticks is 1234.5 s. Pause mode stores the lap sum,
                                ' which leaves out paused time; otherwise the whole elapsed span
                                ' is stored.
                                _Timer.CountValue = New Decimal(_lapman.LapSumTimeSpan.Ticks / 10000000)

                            Else
                                _Timer.CountValue = New Decimal(_wts.Ticks / 10000000)

                            End If

                        Else
                            _Timer.CountValue = New Decimal(_wts.Ticks / 10000000)

                        End If

                        btnStartStop.BackgroundImage = My.Resources.start

                        ' enable_set pause
                        btnLapPause.BackgroundImage = My.Resources.pause
                        pnlPauseMode.Enabled = True
                        cbxHiPrecision.Enabled = True

                        ' Status and end time are stored after CountValue, so the database row
                        ' holds the final count.
                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        _dbm.UpdateTimerEnd(_Timer)

                    Case CStatus.StatusValue.RUN

                        ' In high-precision mode, the lap checkpoint takes _SW's current elapsed
                        ' time before _SW runs. The wall-clock start time is still recorded for
                        ' the database.
                        If cbxHiPrecision.Checked = True Then
                            _lapman.LapTimeSpan = _SW.Elapsed

                            ' base_ラップの時間管理変数_Set / Removec実行中
                            _SW.Start()
                            _Timer.StartTime = Now
                        Else
                            ' base_ラップの時間管理変数_Set / Removec実行中

                            _StartTime = Now
                            _lapman.LapStartTime = _StartTime
                            _Timer.StartTime = _StartTime
                        End If

                        'Set_sts_Thread
                        bwtSW.RunWorkerAsync()
                        btnStartStop.BackgroundImage = My.Resources.stopR

                        pnlPauseMode.Enabled = False    ' disable pause
                        btnLapPause.BackgroundImage = My.Resources.pause
                        cbxHiPrecision.Enabled = False

                        gbxLap.Visible = True
                        gbxConfig.Visible = False

                        gbxLap.Location = New Point(DEFLAPLOCATION_X, DEFLAPLOCATION_Y)
                        Me.Width = DEFWINDOWSIZE_X
                        Me.Height = DEFWINDOWSIZE_Y

                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        ' The start is persisted only after the worker is running and the window
                        ' is set to its default layout.
                        _dbm.UpdateTimerStart(_Timer)

                    Case Else

                End Select
            Else    '       Pause only⇒Stop

                ' The countdown forces pause mode before asking _Status for the next state.
                rdoPause.Checked = True

                pnlPauseMode.Enabled = False

                Select Case _Status.PushStartStop()

                    Case CStatus.StatusValue.IDLE

                        ' Both countdown workers are asked to cancel. The second sound controller
                        ' may not exist, so it is checked before use.
                        bwt543.CancelAsync()

                        bwtCD.CancelAsync()
                        If _soundCtrl543 IsNot Nothing Then
                            _soundCtrl543.StopAudio()
                            _soundCtrl543.CancelAllVoice()

                        End If

                        _soundCtrl.StopAudio()
                        _soundCtrl.CancelAllVoice()

                        pnlCDInput.Visible = True
                        btnStartStop.BackgroundImage = My.Resources.start

                        pnlPauseMode.Enabled = True
                        cbxHiPrecision.Enabled = True


                        lblDisplayTime.BackColor = CD_BGCOLOR
                        lblDisplayMsec.BackColor = CD_BGCOLOR
                        lblDisplayTime.Image = Nothing
                        lblDisplayMsec.Image = Nothing

                        pnlEzCalc.Visible = True

                        btnLapPause.Enabled = True

                        _IsLapPausePush = False
                        btnLapPause.BackgroundImage = My.Resources.pause

                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        ' The stopped countdown keeps the input box value as its count.
                        _Timer.CountValue = nudInputTime.Value
                        _dbm.UpdateTimerEnd(_Timer)

                    Case CStatus.StatusValue.RUN

                        ResetTimer(False)
                        pnlCDInput.Visible = False  ' hide CDINPUT

                        ' Fractional input is dropped, for example 90.7 becomes 90.
                        _Timer.CountValue = Math.Floor(nudInputTime.Value)
                        _StartTime = Now
                        _Timer.StartTime = _StartTime

                        'pause_sw
                        If _Timer.IsPointCountDown = True Then
                            btnLapPause.Enabled = False
                            btnLapPause.BackgroundImage = My.Resources.pause_disable
                            ' For a point countdown, EndTime is already fixed, so the count is the
                            ' seconds from now to it. For example, EndTime 12:00:00 at 11:58:30
                            ' gives 90, which is copied back to the input box.
                            _Timer.CountValue = New Decimal((_Timer.EndTime.Subtract(_StartTime)).TotalSeconds)
                            nudInputTime.Value = _Timer.CountValue
                        Else
                            btnLapPause.Enabled = True
                            btnLapPause.BackgroundImage = My.Resources.pause
                            ' For a normal countdown, EndTime is now plus the whole-second count.
                            _Timer.EndTime = _StartTime.AddSeconds(CDbl(Math.Floor(_Timer.CountValue)))
                        End If


                        lblDisplayTime.Text = TimeSpan2StringHMS(_CDSpan)
                        lblDisplayMsec.Text = ".000"

                        ' The count and end time are written before the worker starts.
                        _dbm.UpdateTimerCountDown(_Timer)

                        bwtCD.WorkerSupportsCancellation = True
                        bwtCD.WorkerReportsProgress = True

                        bwtCD.RunWorkerAsync()
                        btnStartStop.BackgroundImage = My.Resources.stopR

                        pnlPauseMode.Enabled = False    ' disable pause
                        cbxHiPrecision.Enabled = False

                        pnlEzCalc.Visible = False

                        'pause_sw
                        If _Timer.IsPointCountDown = True Then
                            btnLapPause.Enabled = False
                        End If

                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        _dbm.UpdateTimerStatus(_Timer)

                    ' Forced stop after a time-out: both workers are cancelled and the input tools
                    ' come back.
                    Case CStatus.StatusValue.TMOUT     '→ 強制 STOP
                        bwt543.CancelAsync()
                        bwtCD.CancelAsync()

                        btnStartStop.BackgroundImage = My.Resources.start
                        pnlEzCalc.Visible = True

                        btnLapPause.Enabled = True
                        btnLapPause.BackgroundImage = My.Resources.pause

                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        _dbm.UpdateTimerEnd(_Timer)

                    ' Lap and wait states only re-enable the pause button and store the status.
                    Case CStatus.StatusValue.LAP
                        btnLapPause.Enabled = True

                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        _dbm.UpdateTimerEnd(_Timer)

                    Case CStatus.StatusValue.WAIT
                        btnLapPause.Enabled = True
                        btnLapPause.BackgroundImage = My.Resources.pause_on

                        _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
                        _dbm.UpdateTimerEnd(_Timer)

                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub


    '
    Private Sub btnLapPause_Click(sender As Object, e As EventArgs) Handles btnLapPause.Click

        ' The state comes from PushLap in lap mode or from PushPause in pause mode. The result is
        ' handled separately for the stopwatch and the countdown. The status is written to the
        ' database after either branch. Exceptions are swallowed.
        Try
            Dim lstsw As CStatus.StatusValue

            If rdoLap.Checked = True Then
                lstsw = _Status.PushLap ' rdoLap選択
            Else
                lstsw = _Status.PushPause ' rdoPause
            End If

            If _Timer.TimerTypeId = 1 Then


                Dim wTimes As TimeSpan

                Select Case lstsw

                    Case CStatus.StatusValue.IDLE
                        _IsLapPausePush = False

                        btnStartStop.BackgroundImage = My.Resources.start
                        btnLapPause.BackgroundImage = My.Resources.pause

                        ' In the idle state, the press only toggles the window between default and
                        ' lap-list size, and only if laps exist.
                        If lbxLapList.Items.Count > 0 Then
                            If Me.Width = DEFWINDOWSIZE_X Then
                                Me.Width = ExLAPWINDOWSIZE_X
                                Me.Height = ExLAPWINDOWSIZE_Y
                            Else
                                Me.Width = DEFWINDOWSIZE_X
                                Me.Height = DEFWINDOWSIZE_Y
                            End If
                        End If

                    Case CStatus.StatusValue.RUN

                        ' When resuming from a pending pause, timing starts again from now in
                        ' wall-clock mode, so the paused interval is not counted. In
                        ' high-precision mode, _SW is started again.
                        If rdoPause.Checked = True And _IsLapPausePush = True Then
                            If cbxHiPrecision.Checked = True Then   '
                                '元ソースは共通
                                _SW.Start() ' ストップウォッチの起動

                            Else
                                _StartTime = Now
                                _lapman.LapStartTime = _StartTime
                            End If

                        End If
                        _IsLapPausePush = False
                        btnStartStop.BackgroundImage = My.Resources.stopR
                        btnLapPause.BackgroundImage = My.Resources.pause

                    Case CStatus.StatusValue.LAP
                        ' The lap length is the elapsed time minus the last checkpoint, and the
                        ' checkpoint then moves. For example, 75 s elapsed with a 30 s checkpoint
                        ' gives a 45 s lap and a new checkpoint of 75 s.
                        If cbxHiPrecision.Checked = True Then
                            _wts = _SW.Elapsed
                            wTimes = _wts.Subtract(_lapman.LapTimeSpan)
                            _lapman.LapTimeSpan = _wts
                        Else
                            _wts = Now.Subtract(_lapman.LapStartTime)
                            wTimes = _lapman.GetNowLapTime()
                        End If
                        btnStartStop.BackgroundImage = My.Resources.stopR

                        _lapman.AddLap(wTimes, txtComment.Text.Trim)
                        _LapBS.ResetBindings(False)
                        lbxLapList.SelectedIndex = -1

                        SetLapValAvgStk() ' disp_stk_val

                        Me.Width = ExLAPWINDOWSIZE_X
                        Me.Height = ExLAPWINDOWSIZE_Y

                    Case CStatus.StatusValue.WAIT '

                        ' Pausing marks a pause as pending. The segment up to now is recorded as a
                        ' lap, so a later stop does not add it again.
                        _IsLapPausePush = True

                        If cbxHiPrecision.Checked = True Then
                            _SW.Stop()
                            _wts = _SW.Elapsed
                            wTimes = _wts.Subtract(_lapman.LapTimeSpan)
                            _lapman.LapTimeSpan = _wts
                        Else
                            _wdt = Now
                            wTimes = _lapman.GetNowLapTime(_wdt)
                            _wts = _wdt.Subtract(_StartTime)
                            ' The display shows the earlier laps plus the time since _StartTime,
                            ' taken before this lap is added.
                            lblDisplayTime.Text = TimeSpan2StringHMS(_lapman.LapSumTimeSpan.Add(_wts))
                            lblDisplayMsec.Text = TimeSpan2StringF(_lapman.LapSumTimeSpan.Add(_wts))
                        End If

                        btnStartStop.BackgroundImage = My.Resources.stopR
                        btnLapPause.BackgroundImage = My.Resources.pause_on

                        _lapman.AddLap(wTimes, txtComment.Text.Trim)

                        _LapBS.ResetBindings(False)
                        lbxLapList.SelectedIndex = -1
                        'ラップタブグループの表示指令挿入
                        SetLapValAvgStk() ' disp_stk_val 

                        Me.Width = ExLAPWINDOWSIZE_X
                        Me.Height = ExLAPWINDOWSIZE_Y

                    Case Else

                        ' STOP△ displayRun
                        _IsLapPausePush = False
                        btnStartStop.BackgroundImage = My.Resources.start

                End Select
            Else
                Select Case lstsw

                    Case CStatus.StatusValue.IDLE

                        _IsLapPausePush = False

                        btnStartStop.BackgroundImage = My.Resources.start

                    Case CStatus.StatusValue.RUN
                        ' When resuming a paused countdown, the end is moved to now plus the
                        ' seconds left at the pause. For example, 42 s left at 10:00:00 gives
                        ' EndTime 10:00:42.
                        If _IsLapPausePush = True Then
                            _Timer.EndTime = Now.AddSeconds(CDbl(_Timer.CountValue))
                            _dbm.UpdateTimerCountDown(_Timer)
                        End If

                        _IsLapPausePush = False

                        btnLapPause.BackgroundImage = My.Resources.pause
                        btnStartStop.BackgroundImage = My.Resources.stopR

                    Case CStatus.StatusValue.WAIT

                        _IsLapPausePush = True

                        btnLapPause.BackgroundImage = My.Resources.pause_on
                        ' Pausing stores the whole seconds remaining. For example, 42.8 s becomes
                        ' 42, and resuming uses that value.
                        _Timer.CountValue = Math.Floor(New Decimal(_CDSpan.TotalSeconds))

                    Case CStatus.StatusValue.TMOUT

                        _IsLapPausePush = False

                        ' A time-out reached through this button is stopped through the Start/Stop
                        ' path.
                        btnStartStop.PerformClick()

                    Case Else
                        ' status TMOUT From inst
                        _IsLapPausePush = False

                        btnStartStop.BackgroundImage = My.Resources.start

                End Select
            End If
            ' The status is persisted after every branch, including ones that changed only images.
            _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
            _dbm.UpdateTimerStatus(_Timer)
        Catch ex As Exception

        End Try

    End Sub

    ' go dbstatus play or pause  sts
    '
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Any open lap view form is closed first, then the main form. Errors are ignored.
        Try
            If _ViewLapF IsNot Nothing Then _ViewLapF.Close()
            Close()
        Catch ex As Exception

        End Try
    End Sub


#End Region


End Class
