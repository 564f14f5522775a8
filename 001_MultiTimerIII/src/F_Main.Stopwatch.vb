' Drives a timer window's stopwatch and its shared display logic. A BackgroundWorker loop ticks on
' its own thread and sends numeric progress codes, and the ProgressChanged handler turns each code
' into a label update or an alarm check. WithSound works out from the elapsed or remaining seconds
' whether to raise an interval, last-seconds or timeout event, reusing event argument objects that
' InitialData creates once. InitialData and InitialControl build the helpers and neutralise the
' controls, then SetControlData loads the saved timer settings and position onto the form, and
' ResetTimer stops sound and workers, clears laps and writes the cleared timer back through the
' database manager. Fields such as _wts, _wdt, _StartTime and _Is1stInterval are shared between
' these steps, so the worker's codes and the handler's cases must stay in step.
Imports System.ComponentModel
Imports System.Math
Imports System.Threading
Imports MultiTimerIII.CEventArgs
Imports System.Runtime.InteropServices
Imports System.Speech
Imports System.Speech.Synthesis
Imports Microsoft.Win32
Imports System.Text
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker thread and never touches a label itself; it only calls ReportProgress,
    ''' and bwtSW_ProgressChanged handles each code. The loop ends only when cancellation is
    ''' pending, after sending one final code so that the display shows the stop time. Any exception
    ''' ends the loop without a trace.
    ''' </summary>
    Private Sub bwtSW_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwtSW.DoWork
        Try
            Dim loopCount As Integer = 0
            ' Clearing _wts and arming _Is1stInterval makes each run start its interval checks
            ' from zero elapsed time.
            _wts = New TimeSpan(0)

            _Is1stInterval = True
            ' The mode is read once per run, so toggling cbxHiPrecision during a run does not
            ' switch loops.
            If cbxHiPrecision.Checked Then
                ' Starting at 1000 means 1000 Mod 50 = 0, so the display updates on the very
                ' first pass. After that it updates every 50 passes (about 50 ms) and plays
                ' the alarm check once every second of elapsed time.
                loopCount = 1000
                ' pollSW measures time since this run began and is separate from _SW, which feeds
                ' the display. Because of this the alarm check follows real milliseconds rather
                ' than loop passes, and a Sleep(1) pass can take longer than 1 ms.
                Dim pollSW As Stopwatch = Stopwatch.StartNew()
                Dim nextAlarmMs As Long = 1000
                While True
                    ' Code 89 redraws the last _wts captured by code 20, so the stop time shown is
                    ' at most one display interval old.
                    If bwtSW.CancellationPending Then
                        bwtSW.ReportProgress(89)
                        Exit While
                    End If
                    If loopCount Mod 50 = 0 Then
                        bwtSW.ReportProgress(20)
                        ' loopCount reaches 0 on a multiple of 50, so the reset to 1000 comes
                        ' right after a display update and the count never goes negative.
                        If loopCount <= 0 Then
                            loopCount = 1000
                        End If
                    End If
                    ' The threshold rises by exactly 1000 each time, which keeps the checks on
                    ' whole seconds. After a stall, for example ElapsedMilliseconds jumping to
                    ' 2300 while nextAlarmMs is 1000, the next two passes each send code 90 until
                    ' the threshold reaches 3000.
                    If pollSW.ElapsedMilliseconds >= nextAlarmMs Then
                        nextAlarmMs = nextAlarmMs + 1000
                        bwtSW.ReportProgress(90)
                    End If
                    Thread.Sleep(1)
                    loopCount = loopCount - 1
                End While
            Else
                ' Normal mode sleeps 10 ms per pass, sending code 10 or 15 every 10 passes (about
                ' 100 ms) and the alarm check every 100 passes.
                loopCount = 100
                While True
                    ' While _IsLapPausePush is set, the loop only waits and watches for
                    ' cancellation. It sends no display codes, and cancelling here reports
                    ' nothing, so the labels keep whatever they last showed.
                    If _IsLapPausePush Then
                        If bwtSW.CancellationPending Then
                            Exit While
                        Else
                            Thread.Sleep(10)
                        End If
                    Else
                        If bwtSW.CancellationPending Then
                            ' The radio buttons choose the final code: 79 in lap mode stores the
                            ' total as the lap sum, and 75 in pause mode adds the current segment
                            ' to the stored sum.
                            If rdoLap.Checked Then
                                bwtSW.ReportProgress(79)
                            Else
                                bwtSW.ReportProgress(75)
                            End If
                            Exit While
                        End If
                        ' 100 Mod 10 = 0, so the first pass updates the display at once. Since 0
                        ' also passes this test, the update at the end of each 100-pass cycle
                        ' comes before the reset below.
                        If loopCount Mod 10 = 0 Then
                            If rdoPause.Checked Then
                                bwtSW.ReportProgress(15)
                            Else
                                bwtSW.ReportProgress(10)
                            End If
                        End If
                        If loopCount <= 0 Then
                            loopCount = 100
                            ' Code 90 is sent only when the timer has an alarm, unlike the
                            ' high-precision branch, which sends it every second and leaves the
                            ' IsAlarm test to WithSound.
                            If _Timer.IsAlarm Then
                                bwtSW.ReportProgress(90)
                            End If
                        End If
                        Thread.Sleep(10)
                        loopCount = loopCount - 1
                    End If
                End While

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each code from bwtSW_DoWork selects one display or sound step. _wdt, set by codes 10 and 15,
    ''' is the last wall-clock reading, and the stop codes 75 and 79 reuse it.
    ''' </summary>
    Private Sub bwtSW_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bwtSW.ProgressChanged
        Try
            Select Case e.ProgressPercentage
                Case 10
                    _wdt = Now
                    _wts = _wdt.Subtract(_StartTime)
                    lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(_wts)
                    lblDisplayMsec.Text = MCommon.TimeSpan2StringF(_wts)
                ' Pause mode shows the running segment added to LapSumTimeSpan, the total carried
                ' over from earlier segments; for example, 00:01:30 stored plus 00:00:20 since
                ' _StartTime shows 00:01:50.
                Case 15
                    _wdt = Now
                    _wts = _wdt.Subtract(_StartTime)
                    lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(_lapman.LapSumTimeSpan.Add(_wts))
                    lblDisplayMsec.Text = MCommon.TimeSpan2StringF(_lapman.LapSumTimeSpan.Add(_wts))
                ' Needs _SW, which exists only while cbxHiPrecision is checked.
                Case 20
                    _wts = _SW.Elapsed
                    lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(_wts)
                    lblDisplayMsec.Text = MCommon.TimeSpan2StringF(_wts)
                ' Uses the _wdt from the last code 15 update rather than Now, so the final pause
                ' total matches the last value shown. The segment is measured from
                ' _lapman.LapStartTime, not _StartTime.
                Case 75
                    _wts = _wdt.Subtract(_lapman.LapStartTime)
                    lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(_lapman.LapSumTimeSpan.Add(_wts))
                    lblDisplayMsec.Text = MCommon.TimeSpan2StringF(_lapman.LapSumTimeSpan.Add(_wts))
                ' Stores the elapsed time up to the last update as LapSumTimeSpan, which code 15
                ' adds to later segments.
                Case 79
                    lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(_wdt.Subtract(_StartTime))
                    lblDisplayMsec.Text = MCommon.TimeSpan2StringF(_wdt.Subtract(_StartTime))
                    _lapman.LapSumTimeSpan = _wdt.Subtract(_StartTime)
                Case 89
                    lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(_wts)
                    lblDisplayMsec.Text = MCommon.TimeSpan2StringF(_wts)
                ' Called without arguments, so isTO stays False and WithSound never raises TimeOut
                ' from this path.
                Case 90
                    WithSound()
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Chooses among four near-identical branches (voice or audio, stopwatch or countdown), plus a
    ''' timeout-only path for countdowns without an alarm. TimeOut needs isTO True and no whole
    ''' seconds left, and in the alarm branches it is raised only when no interval event fires on
    ''' the same call.
    ''' </summary>
    Private Sub WithSound(Optional isTO As Boolean = False)
        Try
            If _Timer.IsAlarm Then
                If _Timer.IsVoice Then
                    If _Timer.TimerTypeId = F_Main.TimerType.SW Then
                        ' _Is1stInterval lets one call fire and makes the next call only re-arm,
                        ' so the match window of remainder 0 or 1 cannot fire twice in a row. With
                        ' interval 10: 10 s fires, 11 s just re-arms, and 12 s gives 12 Mod 10 =
                        ' 2, so nothing fires.
                        If _Is1stInterval Then
                            _ival = Math.Round(_wts.TotalSeconds)
                            If _ival >= _Timer.AlarmInterval AndAlso _ival Mod _Timer.AlarmInterval <= 1 Then
                                ' Reports the nearest multiple of the interval: 21 s with interval
                                ' 10 gives CInt(2.1) = 2, so TimerValue is 20.
                                _easwv.TimerValue = CInt(_ival / _Timer.AlarmInterval) * _Timer.AlarmInterval
                                RaiseEvent IntervalSWV(Me, _easwv)
                                _Is1stInterval = False
                            End If
                        Else
                            _Is1stInterval = True
                        End If
                    Else
                        ' Remaining time is floored to whole seconds, so 4.9 s left counts as 4.
                        _ival = Math.Floor(_CDSpan.TotalSeconds)
                        ' _Gosa is the remainder past the last multiple of the interval; with less
                        ' than one full interval left it is 0.
                        If _ival < _Timer.AlarmInterval Then
                            _Gosa = 0
                        Else
                            _Gosa = _ival Mod _Timer.AlarmInterval
                        End If
                        ' Last5Sound runs on every call with 5 or fewer seconds left. The ElseIf
                        ' adds a call only at 6 s when the remainder there is 1, which happens
                        ' with a 5 s interval (6 Mod 5 = 1).
                        If _Timer.Is543 Then
                            If _ival <= 5 Then
                                Last5Sound(_ival)
                            ElseIf _Gosa <= 1 AndAlso _ival <= 5 + _Gosa Then
                                Last5Sound(_ival)
                            End If
                        End If
                        ' Fires on a multiple of the interval or one second past it. This branch
                        ' has no re-arm flag, so with interval 30, calls at 61 s and at 60 s each
                        ' raise the event, and both report CInt(61/30) * 30 = 60 and 2 * 30 = 60.
                        If _ival >= _Timer.AlarmInterval AndAlso _Gosa <= 1 Then
                            _eacdv.TimerValue = CInt(_ival / _Timer.AlarmInterval) * _Timer.AlarmInterval
                            RaiseEvent IntervalCDV(Me, _eacdv)
                        ElseIf _ival <= 0 And isTO Then
                            ' Any last-seconds playback on bwt543 is cancelled before TimeOut is
                            ' raised.
                            If bwt543.IsBusy Then
                                bwt543.CancelAsync()
                            End If
                            RaiseEvent TimeOut(Me, New EventArgs)
                        End If
                    End If
                Else
                    If _Timer.TimerTypeId = F_Main.TimerType.SW Then
                        If _Is1stInterval Then
                            _ival = Math.Round(_wts.TotalSeconds)
                            If _ival >= _Timer.AlarmInterval AndAlso _ival Mod _Timer.AlarmInterval <= 1 Then
                                ' TimerValue is set on _easwv, but IntervalSW is raised with a new
                                ' empty EventArgs, so handlers do not receive that value.
                                _easwv.TimerValue = CInt(_ival / _Timer.AlarmInterval) * _Timer.AlarmInterval
                                RaiseEvent IntervalSW(Me, New EventArgs)
                                _Is1stInterval = False
                            End If
                        Else
                            _Is1stInterval = True
                        End If
                    Else
                        _ival = Math.Floor(_CDSpan.TotalSeconds)
                        If _ival < _Timer.AlarmInterval Then
                            _Gosa = 0
                        Else
                            _Gosa = _ival Mod _Timer.AlarmInterval
                        End If
                        If _Timer.Is543 Then
                            If _ival <= 5 Then
                                Last5Sound(_ival)
                            ElseIf _Gosa <= 1 AndAlso _ival <= 5 + _Gosa Then
                                ' Unlike the voice branch, the extra call passes _ival + _Gosa,
                                ' which is 7 for the 6 s case with a 5 s interval.
                                Last5Sound(_ival + _Gosa)
                            End If
                        End If
                        ' Recomputed without the below-interval guard, so _Gosa equals _ival when
                        ' less than one interval remains; the _ival >= AlarmInterval test below
                        ' still keeps the event from firing then.
                        _Gosa = _ival Mod _Timer.AlarmInterval
                        If _ival >= _Timer.AlarmInterval AndAlso _Gosa <= 1 Then
                            ' Each interval event asks for a single playback through BGMatONCE on
                            ' the shared _eacda object.
                            _eacda.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
                            RaiseEvent IntervalCDA(Me, _eacda)
                        ElseIf _ival <= 0 And isTO Then
                            If bwt543.IsBusy Then
                                bwt543.CancelAsync()
                            End If
                            RaiseEvent TimeOut(Me, New EventArgs)
                        End If
                    End If
                End If
            ElseIf _Timer.TimerTypeId = F_Main.TimerType.CD Then
                _ival = Math.Floor(_CDSpan.TotalSeconds)
                If _ival <= 0 And isTO Then
                    If bwt543.IsBusy Then
                        bwt543.CancelAsync()
                    End If
                    RaiseEvent TimeOut(Me, New EventArgs)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Nothing runs here; the final display comes from the code reported just before the worker
    ''' loop exits.
    ''' </summary>
    Private Sub bwtSW_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwtSW.RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' InitialControl reads _Status, _lapman and _LapBS, so those objects must exist before it
    ''' runs.
    ''' </summary>
    Private Sub InitialData()
        Try
            ' SystemEvents is static, so these subscriptions keep this form referenced until they
            ' are removed.
            AddHandler SystemEvents.SessionEnding, New SessionEndingEventHandler(AddressOf SystemEvents_SessionEnding)
            AddHandler SystemEvents.PowerModeChanged, New PowerModeChangedEventHandler(AddressOf SystemEvents_PowerModeChanged)

            TimerTypeChangeCall = New TimerTypeChangeDelegate(AddressOf LblDisplay_dblclk_Delegate)
            MakeShortcutCall = New MakeShortcutDelegate(AddressOf MakeShortcut_Delegate)
            _dbm = New C_DBMan
            ' _Config and _Status are built on _dbm, and _License.RegKey comes from _Config, so
            ' these lines cannot be reordered.
            _Config = New C_Config(_dbm)
            _Status = New CStatus(_dbm)
            _lapman = New C_LAPManage()
            _LapBS = New BindingSource()
            _IsLapPausePush = False
            _sysList = Nothing
            _ViewLapF = Nothing
            _soundCtrl = New C_SoundCtrl
            _License = New C_License(Me)
            _License.RegKey = _Config.RegKey
            ' The off-screen bitmaps take the labels' sizes at this moment, and resizing a label
            ' later does not resize its bitmap. ResetTimer paints on these bitmaps and recreates
            ' _g and _gt.
            _cv = New Bitmap(lblDisplayMsec.Width, lblDisplayMsec.Height)
            lblDisplayMsec.Image = _cv
            _cvt = New Bitmap(lblDisplayTime.Width, lblDisplayTime.Height)
            lblDisplayTime.Image = _cvt
            _gt = Graphics.FromImage(lblDisplayTime.Image)
            _g = Graphics.FromImage(lblDisplayMsec.Image)
            _IsNowInputValue = False
            _IsMsecUpdate = False
            ' Created once and reused by WithSound for every interval event, so handlers receive
            ' the same object each time.
            _easwv = New IntervalSWVoiceEventArgs
            _eacdv = New IntervalCDVoiceEventArgs
            _eacda = New IntervalCDAudioEventArgs
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Puts the controls into a neutral idle look before SetControlData applies the saved settings.
    ''' </summary>
    Private Sub InitialControl()
        Try
            lblDisplayTime.ForeColor = DEF_DIGITCOLOR
            lblDisplayMsec.ForeColor = DEF_DIGITCOLOR
            lblDisplayTime.BackColor = SW_BGCOLOR
            lblDisplayMsec.BackColor = SW_BGCOLOR
            lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(New TimeSpan(0))
            lblDisplayMsec.Text = MCommon.TimeSpan2StringF(New TimeSpan(0))
            lbxLapList.ForeColor = DEF_DIGITCOLOR
            nudInputTime.BackColor = CD_BGCOLOR
            nudInputTime.ForeColor = DEF_DIGITCOLOR
            pnlSW.BackColor = DEF_SHADOWBGCOLOR
            btnLapPause.BackgroundImage = My.Resources.pause
            pnlEzCalc.Visible = False

            ' RUN and WAIT also get the pause-on image, while other non-idle states get only the
            ' stop image.
            Select Case _Status.RunningStatus
                Case CStatus.StatusValue.IDLE
                    btnStartStop.BackgroundImage = My.Resources.start
                Case CStatus.StatusValue.RUN, CStatus.StatusValue.WAIT
                    btnStartStop.BackgroundImage = My.Resources.stopR
                    btnLapPause.BackgroundImage = My.Resources.pause_on
                Case Else
                    btnStartStop.BackgroundImage = My.Resources.stopR
            End Select
            ' Lap mode is the default, which makes a cancelled normal-mode run report code 79.
            rdoLap.Checked = True

            ' The list box shows each entry's LapString and returns its LapTimeSpan as the value;
            ' entries come from _lapman.LapLogList through _LapBS.
            _LapBS.DataSource = _lapman.LapLogList
            lbxLapList.DataSource = _LapBS
            lbxLapList.DisplayMember = "LapString"
            lbxLapList.ValueMember = "LapTimeSpan"
            _lapman.ClrLap()
            cbxUseAlarm.Checked = False
            cbxUseAutoRepeat.Checked = False
            cbxUseVoice.Checked = False
            txtSoundFile.Text = ""
            nudInterval.Value = 0
            cbxQuickStart.Checked = False
            cbxVoiceCom.Checked = False
            gbxConfig.Visible = True
            _wts = New TimeSpan(0)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the saved timer record onto the form and writes back any defaults it had to fill in.
    ''' </summary>
    Private Sub SetControlData()
        Try
            ' The process id is padded to three digits, so 7 becomes MT-III_007.
            Me.Text = "MT-III_" & _Timer.ProcId.ToString("000")
            ' An empty caption is replaced by a default built from the timer id and saved at once,
            ' so later loads take the Else branch.
            If _Timer.DisplayText = "" Then
                txtComment.Text = "タイマ" & _Timer.Id.ToString()
                _Timer.DisplayText = txtComment.Text
                _dbm.UpdateTimerComment(_Timer)
            Else
                txtComment.Text = _Timer.DisplayText
            End If

            Dim wx As Integer
            ' Only the top-left corner is checked against the primary screen's working area. Each
            ' out-of-range coordinate is replaced by 10 on its own, so (-50, 300) becomes (10,
            ' 300), and the result is stored back on _Timer.
            If _Timer.TimerPoint.X < 0 Or _Timer.TimerPoint.X > Screen.PrimaryScreen.WorkingArea.Width Then
                wx = 10
            Else
                wx = _Timer.TimerPoint.X
            End If
            Dim wy As Integer
            If _Timer.TimerPoint.Y < 0 Or _Timer.TimerPoint.Y > Screen.PrimaryScreen.WorkingArea.Height Then
                wy = 10
            Else
                wy = _Timer.TimerPoint.Y
            End If
            Me.Location = New Point(wx, wy)
            _Timer.TimerPoint = Me.Location

            If _Timer.Width <> DEFWINDOWSIZE_X Then
                Me.Width = DEFWINDOWSIZE_X
            Else
                Me.Width = _Timer.Width
            End If

            If _Timer.Height <> DEFWINDOWSIZE_Y Then
                Me.Height = DEFWINDOWSIZE_Y
            Else
                Me.Height = _Timer.Height
            End If

            ChangeTimerType(CType(_Timer.TimerTypeId, F_Main.TimerType))

            nudInputTime.Enabled = Not _Timer.IsPointCountDown        '2022

            ' For type id 2, pnlEzCalc is shown only while the status is IDLE.
            If _Timer.TimerTypeId = 2 Then
                If _Status.RunningStatus = CStatus.StatusValue.IDLE Then
                    pnlEzCalc.Visible = True
                Else
                    pnlEzCalc.Visible = False
                End If
            End If

            cbxQuickStart.Checked = _Timer.IsQuickStart
            cbxVoiceCom.Checked = _Timer.IsVoiceCommand
            cbxUseAlarm.Checked = _Timer.IsAlarm
            cbxUseAutoRepeat.Checked = _Timer.IsAlarmAutoRepeat
            cbxUseVoice.Checked = _Timer.IsVoice
            txtSoundFile.Text = _Timer.AlarmPath
            ' AlarmInterval is floored before it is shown, so 7.8 becomes 7.
            nudInterval.Value = Math.Floor(_Timer.AlarmInterval)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Switches the display between the stopwatch and countdown looks; for a countdown it also
    ''' seeds nudInputTime and _CDSpan.
    ''' </summary>
    Private Sub ChangeTimerType(tt As F_Main.TimerType)
        Try
            If tt = F_Main.TimerType.SW Then
                btnSCchange.BackgroundImage = My.Resources.cd_timer
                pnlCDInput.Visible = False
                lblDisplayTime.BackColor = SW_BGCOLOR
                ' Removing the images lets the stopwatch show plain text on its background colour;
                ' ResetTimer puts the bitmaps back for countdowns.
                lblDisplayTime.Image = Nothing
                lblDisplayMsec.BackColor = SW_BGCOLOR
                lblDisplayMsec.Image = Nothing
                lblDisplayTime.Text = "00.00:00:00"
                lblDisplayMsec.Text = ".000"
            Else
                btnSCchange.BackgroundImage = My.Resources.sw_timer
                pnlCDInput.Visible = True
                lblDisplayTime.BackColor = CD_BGCOLOR
                lblDisplayMsec.BackColor = CD_BGCOLOR

                ' The input is seeded only when it is 0. The saved end minus start, floored to
                ' seconds, is used when it is larger than CountValue: 10:00:00 to 10:05:00 gives
                ' 300, which beats a CountValue of 120.
                If nudInputTime.Value = 0 Then
                    Dim ws As DateTime = _Timer.StartTime
                    Dim we As DateTime = _Timer.EndTime
                    Dim ts As TimeSpan = we.Subtract(ws)
                    If CDec(Math.Floor(ts.TotalSeconds)) > _Timer.CountValue Then     '2022
                        nudInputTime.Value = Math.Floor(ts.TotalSeconds)
                    Else
                        nudInputTime.Value = _Timer.CountValue
                    End If
                    _Timer.StartTime = ws
                    _Timer.EndTime = we
                    If nudInputTime.Value <= 0 Then
                        nudInputTime.Value = _Timer.CountValue
                    End If
                End If
                ' _CDSpan is built from CountValue, not from the value just placed in
                ' nudInputTime, so in the example above it is 120 s.
                _CDSpan = New TimeSpan(0, 0, _Timer.CountValue)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each time voice commands are enabled, the recognizer is rebuilt, and any existing one is
    ''' disposed first so that only one is open. The colour change marks the controls it drives.
    ''' </summary>
    Private Sub SetVoiceCommand()
        Try
            If _Timer.IsVoiceCommand Then
                If _VoiceRec IsNot Nothing Then
                    _VoiceRec.Dispose()
                    _VoiceRec = Nothing
                End If
                ' C_VoiceRec receives the timer and the controls it acts on before Open is called.
                _VoiceRec = New C_VoiceRec()
                _VoiceRec.TimerInfo = _Timer
                _VoiceRec.Owner = Me
                _VoiceRec.ResetButton = btnReset
                _VoiceRec.TimeLabel = lblDisplayTime
                _VoiceRec.TimeMsecLabel = lblDisplayMsec
                _VoiceRec.StartStopButton = btnStartStop
                _VoiceRec.CloseButton = btnClose
                _VoiceRec.LapButton = btnLapPause
                _VoiceRec.HighPreCheckBox = cbxHiPrecision
                _VoiceRec.TimerTypeButton = btnSCchange
                _VoiceRec.MakeShortcutButton = btnShortcut
                _VoiceRec.InputVal = nudInputTime
                _VoiceRec.Open()
                btnStartStop.BackColor = VOICEREC_BGCOLOR
                btnLapPause.BackColor = VOICEREC_BGCOLOR
                pnlSSP.BackColor = VOICEREC_BGCOLOR
                btnReset.BackColor = VOICEREC_BGCOLOR
                btnMinimize.BackColor = VOICEREC_BGCOLOR
                btnClose.BackColor = VOICEREC_BGCOLOR
                btnSCchange.BackColor = VOICEREC_BGCOLOR
                cbxHiPrecision.BackColor = VOICEREC_BGCOLOR
                _soundCtrl.PlayVoice("voice control ready", False, 0)
            Else
                ' The release announcement plays only when a recognizer was actually running.
                If _VoiceRec IsNot Nothing Then
                    _soundCtrl.PlayVoice("voice control Release", False, 0)
                    _VoiceRec.Dispose()
                    _VoiceRec = Nothing
                End If
                btnStartStop.BackColor = DEF_BGCOLOR
                btnLapPause.BackColor = DEF_BGCOLOR
                pnlSSP.BackColor = DEF_BGCOLOR
                btnReset.BackColor = DEF_BGCOLOR
                btnMinimize.BackColor = DEF_BGCOLOR
                btnClose.BackColor = DEF_BGCOLOR
                btnSCchange.BackColor = DEF_BGCOLOR
                cbxHiPrecision.BackColor = DEF_BGCOLOR
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The keys go through PerformClick, so they follow the same handlers and state checks as mouse
    ''' clicks.
    ''' </summary>
    Private Sub F_Main_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F5
                btnStartStop.PerformClick()
            Case Keys.F6
                btnLapPause.PerformClick()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Together with ctrl_MouseMove, this lets the form be dragged by these panels and group boxes.
    ''' The grab point is stored relative to the control under the cursor.
    ''' </summary>
    Private Sub ctrl_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlPauseMode.MouseDown, gbxSound.MouseDown, gbxMain.MouseDown, gbxConfig.MouseDown, gbxCtrl.MouseDown
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            _mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' The form shifts by the cursor's offset from the grab point: grabbed at (40, 10) and now at
    ''' (45, 8), it moves 5 right and 2 up, which brings the control back under the cursor.
    ''' </summary>
    Private Sub ctrl_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlPauseMode.MouseMove, gbxSound.MouseMove, gbxMain.MouseMove, gbxConfig.MouseMove, gbxCtrl.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left = Me.Left + (e.X - _mousePoint.X)
            Me.Top = Me.Top + (e.Y - _mousePoint.Y)
        End If
    End Sub

    ''' <summary>
    ''' Only idle and timed-out timers can be reset from the button; any other status is ignored.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        Try

            Select Case _Status.RunningStatus
                Case CStatus.StatusValue.IDLE, CStatus.StatusValue.TMOUT
                    ResetTimer(True)
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With isUserReset, the buttons are also restored and the status is set to IDLE in both the
    ''' form and the database record. Without it, only the display, the laps and the saved times are
    ''' cleared.
    ''' </summary>
    Private Sub ResetTimer(Optional isUserReset As Boolean = False)
        Try
            ' _soundCtrl543 may not exist, so it is checked; _soundCtrl is created in InitialData.
            If _soundCtrl543 IsNot Nothing Then
                _soundCtrl543.StopAudio()
                _soundCtrl543.CancelAllVoice()
            End If
            _soundCtrl.StopAudio()
            _soundCtrl.CancelAllVoice()

            Me.Width = DEFWINDOWSIZE_X
            Me.Height = DEFWINDOWSIZE_Y

            If _Timer.TimerTypeId = F_Main.TimerType.SW Then
                ' A running worker is cancelled, and the start/stop click handler is also run.
                If bwtSW.IsBusy Then
                    bwtSW.CancelAsync()
                    btnStartStop.PerformClick()
                End If
                If _SW IsNot Nothing Then
                    _SW.Stop()
                    _SW.Reset()
                End If
                lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(New TimeSpan(0))
                lblDisplayMsec.Text = MCommon.TimeSpan2StringF(New TimeSpan(0))
                lblDisplayTime.BackColor = SW_BGCOLOR
                lblDisplayMsec.BackColor = SW_BGCOLOR
                lblDisplayTime.Image = Nothing
                lblDisplayMsec.Image = Nothing
                pnlCDInput.Visible = False
            Else
                ' The countdown display returns to the entered value floored to seconds, so an
                ' input of 90 gives a 90 s TimeSpan.
                lblDisplayTime.Text = MCommon.TimeSpan2StringHMS(New TimeSpan(0, 0, Math.Floor(nudInputTime.Value)))    '2022
                lblDisplayMsec.Text = MCommon.TimeSpan2StringF(New TimeSpan(0))
                lblDisplayTime.BackColor = CD_BGCOLOR
                lblDisplayMsec.BackColor = CD_BGCOLOR
                lblDisplayMsec.Image = _cv
                ' The old Graphics objects are disposed before new ones are made on the bitmaps.
                ' Both bitmaps are then filled with the progress background brush, and Invalidate
                ' makes the labels repaint.
                If _g IsNot Nothing Then _g.Dispose()
                _g = Graphics.FromImage(lblDisplayMsec.Image)
                _g.FillRectangle(CD_PRGBGBRSHCOLER, 0, 0, _cv.Width, _cv.Height)
                lblDisplayMsec.Invalidate()
                lblDisplayTime.Image = _cvt
                If _gt IsNot Nothing Then _gt.Dispose()
                _gt = Graphics.FromImage(lblDisplayTime.Image)
                _gt.FillRectangle(CD_PRGBGBRSHCOLER, 0, 0, _cvt.Width, _cvt.Height)
                lblDisplayTime.Invalidate()
                pnlCDInput.Visible = True
                ' _CDSpan restarts from the input value, so WithSound counts down from it again.
                _CDSpan = New TimeSpan(0, 0, Math.Floor(nudInputTime.Value))   '2022

                If bwtCD.IsBusy Then
                    bwtCD.CancelAsync()
                    btnStartStop.PerformClick()
                End If
                If bwt543.IsBusy Then
                    bwt543.CancelAsync()
                End If
            End If
            ' Lap state is cleared for either timer type: the pause flag, _lapman's log and the
            ' bound list.
            _IsLapPausePush = False
            _lapman.ClrLap()
            _LapBS.Clear()
            btnStartStop.BackgroundImage = My.Resources.start
            gbxConfig.Visible = False
            gbxLap.Visible = True
            If isUserReset Then
                btnStartStop.BackgroundImage = My.Resources.start
                pnlPauseMode.Enabled = True
                If _Timer.TimerTypeId = F_Main.TimerType.SW Then
                    pnlEzCalc.Visible = False
                Else
                    pnlEzCalc.Visible = True
                End If
                btnLapPause.Enabled = True
                btnLapPause.BackgroundImage = My.Resources.pause
                _Status.RunningStatus = CStatus.StatusValue.IDLE
                _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
            End If

            ' StartTime and CountValue are always cleared, while EndTime is kept for point
            ' countdowns. Both database updates then store the cleared record.
            _Timer.StartTime = Nothing
            If Not _Timer.IsPointCountDown Then     '2022
                _Timer.EndTime = Nothing
            End If
            _Timer.CountValue = 0
            _dbm.UpdateTimer(_Timer)
            _dbm.UpdateTimerCountDown(_Timer)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnMinimize_Click(sender As Object, e As EventArgs) Handles btnMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Turning high precision on needs Stopwatch.IsHighResolution. Without it, the user is told by
    ''' voice when voice commands are on, or by a message box otherwise.
    ''' </summary>
    Private Sub cbxHiPrecision_CheckedChanged(sender As Object, e As EventArgs) Handles cbxHiPrecision.CheckedChanged
        Try
            If cbxHiPrecision.Checked AndAlso Stopwatch.IsHighResolution = False Then
                If _Timer.IsVoiceCommand AndAlso _soundCtrl IsNot Nothing Then
                    _soundCtrl.PlayVoice("このシステムでは、ハイプレモードに対応していません", False, 0)
                Else
                    MessageBox.Show("このシステムでは、ハイプレモードに対応していません", "未対応", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' Unchecking raises this handler again with Checked False, which runs the off path
                ' and restores the normal colours; the Return ends this call.
                cbxHiPrecision.Checked = False
                Return
            End If

            ' _SW exists only while the box is checked, and each change resets it, so turning high
            ' precision on always gives a zeroed _SW.
            If cbxHiPrecision.Checked Then
                If _SW Is Nothing Then
                    _SW = New Stopwatch()
                Else
                    _SW.Reset()
                End If
            Else
                If _SW IsNot Nothing Then _SW.Reset()
                _SW = Nothing
            End If

            If cbxHiPrecision.Checked Then
                lblDisplayTime.ForeColor = DEF_HR_DIGITCOLOR
                lblDisplayMsec.ForeColor = DEF_HR_DIGITCOLOR
                lbxLapList.ForeColor = DEF_HR_DIGITCOLOR
                pnlSW.BackColor = HI_SHADOWBGCOLOR
            Else
                lblDisplayTime.ForeColor = DEF_DIGITCOLOR
                lblDisplayMsec.ForeColor = DEF_DIGITCOLOR
                lbxLapList.ForeColor = DEF_DIGITCOLOR
                pnlSW.BackColor = DEF_SHADOWBGCOLOR
            End If

            ' With voice commands on, the button colour shows the active mode: HIGHPRE_BGCOLOR for
            ' high precision and VOICEREC_BGCOLOR otherwise.
            If _Timer.IsVoiceCommand Then
                If cbxHiPrecision.Checked Then
                    btnStartStop.BackColor = HIGHPRE_BGCOLOR
                    btnLapPause.BackColor = HIGHPRE_BGCOLOR
                    pnlSSP.BackColor = HIGHPRE_BGCOLOR
                    btnClose.BackColor = HIGHPRE_BGCOLOR
                    btnReset.BackColor = HIGHPRE_BGCOLOR
                    cbxHiPrecision.BackColor = HIGHPRE_BGCOLOR
                Else
                    btnStartStop.BackColor = VOICEREC_BGCOLOR
                    btnLapPause.BackColor = VOICEREC_BGCOLOR
                    pnlSSP.BackColor = VOICEREC_BGCOLOR
                    btnClose.BackColor = VOICEREC_BGCOLOR
                    btnReset.BackColor = VOICEREC_BGCOLOR
                    btnSCchange.BackColor = VOICEREC_BGCOLOR
                    cbxHiPrecision.BackColor = VOICEREC_BGCOLOR
                End If
            Else
                btnStartStop.BackColor = DEF_BGCOLOR
                btnLapPause.BackColor = DEF_BGCOLOR
                pnlSSP.BackColor = DEF_BGCOLOR
                btnClose.BackColor = DEF_BGCOLOR
                btnReset.BackColor = DEF_BGCOLOR
                btnSCchange.BackColor = DEF_BGCOLOR
                cbxHiPrecision.BackColor = DEF_BGCOLOR
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub F_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Sends a string to another window with WM_COPYDATA. cbData is the byte count in
    ''' Encoding.Default plus one, so "abc" gives 4, and any failure is passed on to the caller.
    ''' </summary>
    Private Sub SendMessage(hWnd As IntPtr, Message As String)
        Try
            Dim anlen As Integer = Encoding.Default.GetBytes(Message).Length

            Dim data As New C_ProcMessage.COPYDATASTRUCT
            data.dwData = 0
            data.lpData = Message
            data.cbData = anlen + 1

            C_ProcMessage.SendMessage(hWnd, C_ProcMessage.WM_COPYDATA, 0, data)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Stops any playing audio and then saves the timer record; failures are rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub CloseTimer()
        Try
            _soundCtrl.StopAudio()

            _dbm.UpdateTimer(_Timer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
