' Runs the countdown side of the main form: switching between stopwatch and countdown, editing the
' input seconds, and driving a running countdown through two background workers. bwtCD_DoWork
' polls every 10 ms and posts progress codes, and bwtCD_ProgressChanged handles them on the UI
' thread: it recomputes _CDSpan from _Timer.EndTime, redraws the labels and handles timeout. The
' worker's timeout check reads _CDSpan, so it depends on those code-10 reports being processed.
' bwt543 counts down the last seconds with its own sound controller. The remaining handlers play
' timeout and interval announcements, start a chained timer or linked application, persist changes
' through _dbm and resize the window.
Imports System.Threading

Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles TimerTypeId between 1 (paired with TimerType.SW) and 2 (paired with TimerType.CD),
    ''' but only while neither bwtCD nor bwtSW is running. It then resets the related controls and
    ''' stores the new type through _dbm.UpdateTimerType.
    ''' </summary>
    Private Sub lblDisplay_DoubleClick(sender As Object, e As EventArgs)
        Try
            If Not (bwtSW.IsBusy Or bwtCD.IsBusy) Then
                If (_Timer.TimerTypeId = 1) Then
                    _Timer.TimerTypeId = 2
                    ChangeTimerType(TimerType.CD)
                    ' Math.Round with no mode uses banker's rounding. For example, 90.6 s becomes
                    ' 91, but 90.5 s becomes 90.
                    nudInputTime.Value = Math.Round(_wts.TotalSeconds, 0)
                    rdoPause.Checked = True
                    pnlPauseMode.Enabled = False
                    ' The announcement depends on the checkbox still being checked, so it must
                    ' come before the checkbox is cleared on the next lines.
                    If _Timer.IsVoiceCommand AndAlso cbxHiPrecision.Checked Then
                        _soundCtrl.PlayVoice("ハイプレモード　Forced release")
                    End If
                    cbxHiPrecision.Checked = False
                Else
                    _Timer.TimerTypeId = 1
                    ChangeTimerType(TimerType.SW)
                    pnlEzCalc.Visible = False
                    rdoLap.Checked = True
                    pnlPauseMode.Enabled = True
                End If
                _dbm.UpdateTimerType(_Timer)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares the current type with the requested tt. When they differ, it clicks btnSCchange to
    ''' switch types before announcing, so the spoken text matches the new mode.
    ''' </summary>
    Private Sub LblDisplay_dblclk_Delegate(tt As TimerType)
        Try
            If (_Timer.TimerTypeId = 1) Then
                If tt = TimerType.CD Then
                    btnSCchange.PerformClick()
                    ' A zero span has nothing to read out. Otherwise the parts are joined, so 1
                    ' day 2 h 3 min 4 s gives "1にちと、2じかん、3ふん、4秒".
                    If _CDSpan.Ticks = 0 Then
                        _soundCtrl.PlayVoice("countdown ready")
                    Else
                        Dim wsldr = _CDSpan.Days.ToString & "にちと、" &
                                    _CDSpan.Hours.ToString & "じかん、" &
                                    _CDSpan.Minutes.ToString & "ふん、" &
                                     _CDSpan.Seconds.ToString & "秒"

                        _soundCtrl.PlayVoice("countdown " & wsldr & " ready")
                    End If

                Else
                    _soundCtrl.PlayVoice("stopwatch ready")
                End If
            Else
                If tt = TimerType.SW Then
                    btnSCchange.PerformClick()
                    _soundCtrl.PlayVoice("stopwatch ready")
                Else
                    ' Already in countdown, the span is read as total seconds with a thousands
                    ' separator. For example, 3725 s is spoken as "3,725".
                    _soundCtrl.PlayVoice("countdown " & _CDSpan.TotalSeconds.ToString("#,##0") & " 秒 ready")
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clicks btnConfigSetting before and after btnShortcut, so the config button's click action
    ''' runs on both sides of the shortcut dialog.
    ''' </summary>
    Private Sub MakeShortcut_Delegate()

        Try
            btnConfigSetting.PerformClick()
            btnShortcut.PerformClick()
            btnConfigSetting.PerformClick()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' マウスオーバより配色チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub lblDisplayTime_MouseHover(sender As Object, e As EventArgs) Handles lblDisplayTime.MouseHover
        Try
            ' In countdown (type 2) the tooltip shows the planned end from _Timer.EndTime.
            ' Otherwise it lists the voice-command hints.
            If _Timer.TimerTypeId = 2 Then
                Dim wstn As String = _Timer.EndTime.ToString("yyyy/MM/dd HH:mm:ss")
                ttpMain.SetToolTip(lblDisplayTime, "タイムアウトの予定は、" & wstn & "頃です")
            Else
                ttpMain.SetToolTip(lblDisplayTime, "VC：on your marks  --> command OK" & vbCrLf &
                                                   "VC：set --> 0 reset" & vbCrLf &
                                                   "ボイス受信の確認表示")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' シング￥テイムアウトの時刻
    ''' </summary>
    Private Sub nudInputTime_MouseHover() Handles nudInputTime.MouseHover
        Try
            ' The end time is worked out fresh on every hover from the current clock. At 14:00:00
            ' with an input of 300, it shows 14:05:00.
            Dim nt = Now()
            Dim wsldr As String = nt.AddSeconds(nudInputTime.Value).ToString("yyyy/MM/dd HH:mm:ss")
            ttpMain.SetToolTip(nudInputTime, "タイムアウトの予定は、" & wsldr & "頃です")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 時刻変換
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnTimeConvert_Click(sender As Object, e As EventArgs) Handles btnTimeConvert.Click
        Try
            ' Seeds the conversion dialog from the current state. A point countdown passes its
            ' real start and end times; otherwise the plain input seconds are passed.
            Dim dtc As New D_TimeConverter
            If _Timer.IsPointCountDown Then
                dtc.StartTime = Now()
                dtc.EndTime = _Timer.EndTime
                ' If the point end time has already passed, the dialog opens as a non-point timer
                ' with zero seconds left.
                If _Timer.EndTime.Ticks < Now.Ticks Then
                    dtc.IsPoint = False
                    dtc.TimerValue = 0
                Else
                    dtc.IsPoint = _Timer.IsPointCountDown
                    ' Remaining seconds as a Double. With an end of 10:05:30 and a current time of
                    ' 10:00:00, this gives 330.
                    dtc.TimerValue = _Timer.EndTime.Subtract(Now()).TotalSeconds
                End If
            Else
                dtc.IsPoint = False
                dtc.TimerValue = nudInputTime.Value
            End If

            dtc.ShowDialog(Me)
            If dtc.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Only an OK result changes anything. The dialog's seconds go back into the input
                ' box in both modes.
                nudInputTime.Value = dtc.TimerValue
                _Timer.IsPointCountDown = dtc.IsPoint
                ' A point countdown locks the input box and the lap/pause button, because its
                ' length comes from the fixed end time. A non-point result unlocks both.
                If dtc.IsPoint Then
                    _Timer.IsPointCountDown = True
                    _Timer.StartTime = dtc.StartTime
                    _Timer.EndTime = dtc.EndTime

                    nudInputTime.Enabled = False
                    btnLapPause.Enabled = False
                Else
                    _Timer.IsPointCountDown = False
                    nudInputTime.Enabled = True
                    btnLapPause.Enabled = True
                End If
                ' When the dialog asks to count immediately, the start/stop button is clicked so
                ' the normal start path runs.
                If dtc.IsCountimmediately Then
                    btnStartStop.PerformClick()
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnHour_Click(sender As Object, e As EventArgs) Handles btnHour.Click
        Try
            ' Shift subtracts and a plain click adds one hour. A step that would leave the range 0
            ' to MAXINPUTTIMESEC is skipped rather than clamped, so 3000 with Shift stays 3000.
            If My.Computer.Keyboard.ShiftKeyDown Then
                If nudInputTime.Value - 3600 >= 0 Then
                    nudInputTime.Value -= 3600
                End If
            Else
                If nudInputTime.Value + 3600 <= MAXINPUTTIMESEC Then
                    nudInputTime.Value += 3600
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnMin_Click(sender As Object, e As EventArgs) Handles btnMin.Click
        Try
            ' Shift chooses the direction and Ctrl chooses a 600 s step instead of 60 s. As with
            ' the hour button, an out-of-range step is skipped entirely.
            If My.Computer.Keyboard.ShiftKeyDown Then
                If My.Computer.Keyboard.CtrlKeyDown Then
                    If nudInputTime.Value - 600 >= 0 Then
                        nudInputTime.Value -= 600
                    End If
                Else
                    If nudInputTime.Value - 60 >= 0 Then
                        nudInputTime.Value -= 60
                    End If
                End If
            Else
                If My.Computer.Keyboard.CtrlKeyDown Then
                    If nudInputTime.Value + 600 <= MAXINPUTTIMESEC Then
                        nudInputTime.Value += 600
                    End If
                Else
                    If nudInputTime.Value + 60 <= MAXINPUTTIMESEC Then
                        nudInputTime.Value += 60
                    End If
                End If

            End If

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Aboutボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Try

            ' Show(Me) opens the About box modelessly with this form as its owner, so the timer
            ' keeps running behind it.
            Dim dlg As New F_About
            dlg.Show(Me)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' ショートカット
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnShortcut_Click(sender As Object, e As EventArgs) Handles btnShortcut.Click
        Try
            Dim dlg As New D_MakeShortcut
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.ShowDialog(Me)
            If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Runs only on OK. It passes the executable path, the chosen folder, the timer Id
                ' as text and the comment text after invalid file-name characters are replaced.
                C_FileUtil.MakeShortCut(Application.ExecutablePath, dlg.SelectedPath, _Timer.Id.ToString, C_StringConverter.ReplaceInvalidFileChar(txtComment.Text))
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' カウントダウン用
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub bwtCD_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwtCD.DoWork

        Try
            ' ic counts down from 100 once per 10 ms pass. A multiple of 10 reports code 10, about
            ' every 100 ms. At 0 it reports code 90 and resets to 100, so code 90 comes roughly
            ' once per second.
            Dim ic As Integer = 100 'initial value
            Do While (True)
                ' While paused, a non-point countdown keeps pushing EndTime to now plus the frozen
                ' _CDSpan, so the remaining time does not shrink. A point countdown keeps its
                ' fixed end.
                If _IsLapPausePush Then
                    If bwtCD.CancellationPending Then Exit Do
                    If Not _Timer.IsPointCountDown Then
                        _Timer.EndTime = Now().AddTicks(_CDSpan.Ticks)
                    End If

                    Thread.Sleep(10) ' ms単位
                Else
                    If bwtCD.CancellationPending Then Exit Do

                    If ic Mod 10 = 0 Then
                        bwtCD.ReportProgress(10)
                    End If

                    ' _CDSpan is only updated on the UI thread in case 10. Once EndTime passes,
                    ' that update makes the span zero or negative, and this check then reports
                    ' code 100 and ends the loop.
                    If Math.Round(_CDSpan.TotalMilliseconds, 3) <= 0 Then
                        bwtCD.ReportProgress(100)
                        Exit Do
                    Else
                        If ic <= 0 Then
                            bwtCD.ReportProgress(90)
                            ic = 100
                        End If
                    End If
                    Thread.Sleep(10) ' ms単位
                    ic -= 1
                End If

            Loop
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' レポート　Ver3.5 AutoRepeat 対応20211001
    '''   Progressbarは廃止
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub bwtCD_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bwtCD.ProgressChanged
        Try
            Dim nowTick As DateTime = DateTime.MinValue
            ' bwtCD_DoWork here reports only codes 10, 90 and 100; 50 and 60 are matched and
            ' ignored.
            Select Case e.ProgressPercentage
                Case 10
                    ' Remaining time is always recomputed from EndTime rather than decremented, so
                    ' late or skipped reports do not build up drift. The span goes negative once
                    ' the end has passed.
                    _CDSpan = _Timer.EndTime.Subtract(Now())
                    lblDisplayTime.Text = TimeSpan2StringHMS(_CDSpan)
                    If _IsMsecUpdate Then
                        lblDisplayMsec.Text = TimeSpan2StringF(_CDSpan)
                    End If
                    ' The bar fill is the fraction elapsed, 1 minus remaining over input seconds.
                    ' With 30 s left of 120, it is 0.75.
                    ProgressColor2(lblDisplayTime.Image, _gt, 1 - CSng(_CDSpan.TotalSeconds / Convert.ToDouble(nudInputTime.Value)))
                    lblDisplayTime.Invalidate()
                    ProgressColor2(lblDisplayMsec.Image, _g, 1 - CSng(_CDSpan.TotalSeconds / Convert.ToDouble(nudInputTime.Value)))
                    lblDisplayMsec.Invalidate()
                Case 80 ' resume
                    If Not _Timer.IsPointCountDown Then
                        nowTick = Now()
                        ' On resume, a non-point countdown rebuilds _CDSpan as the whole input
                        ' seconds minus the time since StartTime. An input of 300 started 120.5 s
                        ' ago gives 179.5 s; anything at or past the input gives zero.
                        Dim cdtime As Double = Convert.ToDouble(Math.Floor(nudInputTime.Value))
                        If cdtime <= nowTick.Subtract(_Timer.StartTime).TotalSeconds Then
                            _CDSpan = New TimeSpan(0)
                        Else
                            _CDSpan = New TimeSpan(0, 0, Convert.ToInt32(Math.Floor(nudInputTime.Value))).Subtract(New TimeSpan(nowTick.Subtract(_Timer.StartTime).Ticks))
                        End If

                    End If
                    _IsResume = False

                Case 90
                    ' Called about once per second from the worker's code-90 report.
                    WithSound(False)

                Case 100 'time out
                    ' Marks the status as timed out and fills both bars completely. It then shows
                    ' "TIME OUT" before WithSound(True) is called.
                    _Status.TimeOut()
                    lblDisplayTime.BackColor = TMOUT_BGCOLOR
                    lblDisplayMsec.BackColor = TMOUT_BGCOLOR
                    If _IsMsecUpdate Then
                        lblDisplayMsec.Text = ".000"
                    End If
                    ProgressColor2(lblDisplayTime.Image, _gt, 1)
                    lblDisplayTime.Invalidate()
                    ProgressColor2(lblDisplayMsec.Image, _g, 1)
                    lblDisplayMsec.Invalidate()

                    lblDisplayTime.Text = "TIME OUT"
                    btnStartStop.BackgroundImage = My.Resources.stopR
                    WithSound(True)

                Case 50

                Case 60

            End Select

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' 最後の5秒SE起動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub bwt543_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwt543.DoWork
        Try
            ' Builds a separate C_SoundCtrl that copies the main controller's AudioPath and takes
            ' the timer's voice name. This lets the last-seconds sounds play without changing
            ' _soundCtrl's play style.
            _soundCtrl543 = New C_SoundCtrl
            _soundCtrl543.AudioPath = _soundCtrl.AudioPath
            _soundCtrl543.LoadAudio()
            _soundCtrl543.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
            _soundCtrl543.VoiceName = _Timer.VoiceName

            ' ic starts at 0, so the first step happens on the first pass rather than after a
            ' one-second wait.
            Dim ic As Integer = 0
            ' The argument is the number of seconds left. s5 drops by one every 100 passes of the
            ' 10 ms sleep, and it is reported only once it is 5 or less. For example, an argument
            ' of 7 stays silent for two steps, then reports 5, 4, 3, 2, 1 and ends at 0.
            Dim s5 As Double = CDbl(e.Argument)
            Do While (True)
                If s5 <= 0 Then
                    Exit Do
                End If
                ' While paused, the loop only sleeps; neither ic nor s5 changes, so counting picks
                ' up where it stopped. Cancellation is checked in both branches.
                If _IsLapPausePush Then
                    If bwt543.CancellationPending Then Exit Do
                    Thread.Sleep(10) ' ms単位
                Else
                    If bwt543.CancellationPending Then Exit Do
                    If ic <= 0 Then
                        ic = 100
                        If s5 <= 5 Then
                            bwt543.ReportProgress(10, s5)
                        End If
                        s5 -= 1
                    End If
                    Thread.Sleep(10) ' ms単位
                    ic -= 1
                End If
            Loop

        Catch ex As Exception

        End Try
    End Sub
    Private Sub bwt543_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bwt543.ProgressChanged

        Try
            ' count down 5 再生確認
            Select Case e.ProgressPercentage
                Case 10
                    If _Timer.IsVoice Then
                        ' UserState is the Double s5, so CStr(3.0) gives "3" to speak. Without
                        ' voice, the loaded audio plays with an empty name.
                        _soundCtrl543.PlayVoice(CStr(e.UserState))
                    Else
                        _soundCtrl543.PlayAudio("")
                    End If

            End Select
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Starts bwt543 only when it is idle, so a call made while it is already counting is ignored.
    ''' Progress and cancellation support are switched on before RunWorkerAsync.
    ''' </summary>
    Private Sub Last5Sound(ival As Double)

        Try
            If Not bwt543.IsBusy Then
                bwt543.WorkerSupportsCancellation = True
                bwt543.WorkerReportsProgress = True
                bwt543.RunWorkerAsync(ival)
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnCalc_MouseHover(sender As Object, e As EventArgs) Handles btnHour.MouseHover, btnMin.MouseHover, btnClearInput.MouseHover
        Try
            ' _IsNowInputValue stays True only while the pointer is over the hour, minute or clear
            ' button; the matching MouseLeave handler resets it.
            _IsNowInputValue = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCalc_MouseLeave(sender As Object, e As EventArgs) Handles btnHour.MouseLeave, btnMin.MouseLeave, btnClearInput.MouseLeave
        Try
            _IsNowInputValue = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClearInput_Click(sender As Object, e As EventArgs) Handles btnClearInput.Click
        Try
            ' Clearing also leaves point-countdown mode and unlocks the input box, so a fresh
            ' number of seconds can be typed.
            nudInputTime.Value = 0
            _Timer.IsPointCountDown = False
            nudInputTime.Enabled = True

        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblDisplayMsec_Click(sender As Object, e As EventArgs) Handles lblDisplayMsec.Click
        Try
            ' The millisecond toggle works only during a running countdown. When it is turned off
            ' the label is fixed at ".000", and case 10 stops overwriting it.
            If _Timer.TimerTypeId = 2 Then
                If bwtCD.IsBusy Then
                    _IsMsecUpdate = Not _IsMsecUpdate
                    If Not _IsMsecUpdate Then
                        lblDisplayMsec.Text = ".000"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub F_Main_TimeOut(sender As Object, e As EventArgs) Handles Me.TimeOut

        ' The inner Try keeps a sound failure from stopping the window restore, status save and
        ' chained starts that follow.
        Try
            Try
                If _Timer.IsVoice Then
                    _soundCtrl.PlayVoice(txtComment.Text, _Timer.IsAlarmAutoRepeat)
                Else
                    If _Timer.IsAlarmAutoRepeat Then
                        _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMLOOP
                    Else
                        _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
                    End If
                    _soundCtrl.PlayAudio("")

                End If
            Catch ex As Exception

            End Try

            ' Restores the window and sets TopMost on and then off. This brings the form to the
            ' front without leaving it always on top.
            Me.WindowState = FormWindowState.Normal
            Me.TopMost = True
            Me.TopMost = False

            ' Saves the current running status to the database before any follow-on timer or
            ' application starts.
            _Timer.StatusId = _Status.GetInnerStatus2DB(_Status.RunningStatus)
            _dbm.UpdateTimerStatus(_Timer)
            ' A TimerIdNext other than -1 starts that timer, placed just to the right of this
            ' window at the same top edge.
            If (_Timer.TimerIdNext <> -1) Then
                C_ProcMessage.WakeAndStart(New C_Timer(_dbm, _Timer.TimerIdNext, New Point(Me.Location.X + Me.Width, Me.Location.Y)))
            End If

            ' A LinkAplId other than -1 is looked up. When the lookup succeeds, the program path
            ' is read from the third column of the first row of the work table.
            If _Timer.LinkAplId <> -1 Then
                If _dbm.GetLinkApl(_Timer.LinkAplId) Then
                    ' 連動アプリケーションの起動
                    C_ProcMessage.StartProc(CStr(_dbm.Tcd.WorkDataSet.Tables(0).Rows(0)(2)))
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub F_Main_IntervalSW(sender As Object, e As EventArgs) Handles Me.IntervalSW
        Try
            ' Each stopwatch interval plays the audio once, setting the play style first so an
            ' earlier loop setting does not carry over.
            _soundCtrl.PlayStyle = C_AudioTool.PLAY_STYLE.BGMatONCE
            _soundCtrl.PlayAudio("")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub F_Main_IntervalCDA(sender As Object, e As CEventArgs.IntervalCDAudioEventArgs) Handles Me.IntervalCDA
        Try
            ' The event supplies the play style, so each countdown interval can choose once or
            ' loop.
            _soundCtrl.PlayStyle = e.PlayStyle
            _soundCtrl.PlayAudio("")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub F_Main_IntervalCDV(sender As Object, e As CEventArgs.IntervalCDVoiceEventArgs) Handles Me.IntervalCDV
        Try
            ' TimerValue is in seconds and a tick is 100 ns, so seconds are multiplied by
            ' 10,000,000. For example, 90.5 s becomes 905,000,000 ticks (1 min 30.5 s), and
            ' .Seconds then reads 30, dropping the half second.
            _TSInterval = New TimeSpan(CType(e.TimerValue * 10000000, Long))
            Dim wsng As Double = e.TimerValue
            ' The size of the value picks the spoken units, and zero parts are left out. For
            ' example, 150 reads minutes then seconds (2分30秒), while 120 reads only 2分.
            Select Case wsng
                Case < 60
                    _soundCtrl.PlayVoice("残り、" & _TSInterval.Seconds & "秒")

                Case < 3600
                    _soundCtrl.PlayVoice("残り、" & _TSInterval.Minutes & "分" &
                                          IIf(_TSInterval.Seconds = 0, "", _TSInterval.Seconds & "秒"))

                Case < 24 * 3600
                    _soundCtrl.PlayVoice("残り、" & _TSInterval.Hours & "時間" &
                                                  IIf(_TSInterval.Minutes = 0, "", _TSInterval.Minutes & "分") &
                                                  IIf(_TSInterval.Seconds = 0, "", _TSInterval.Seconds & "秒"))
                Case Else
                    ' From one day upward, days lead and the smaller units follow. This branch
                    ' alone passes an extra third argument to PlayVoice.
                    _soundCtrl.PlayVoice("残り、" & _TSInterval.Days & "にちと" &
                                         IIf(_TSInterval.Hours = 0, "", _TSInterval.Hours & "時間") &
                                         IIf(_TSInterval.Minutes = 0, "", _TSInterval.Minutes & "分") &
                                         IIf(_TSInterval.Seconds = 0, "", _TSInterval.Seconds & "秒"), , True)
            End Select

        Catch ex As Exception

        End Try

    End Sub
    Private Sub F_Main_IntervalSWV(sender As Object, e As CEventArgs.IntervalSWVoiceEventArgs) Handles Me.IntervalSWV
        Try
            ' Uses the same seconds-to-ticks conversion and unit selection as the countdown
            ' version, but with no 残り prefix. The day branch puts spaces between units.
            _TSInterval = New TimeSpan(CType(e.TimerValue * 10000000, Long))

            Dim wsng As Double = e.TimerValue
            Select Case wsng

                Case < 60
                    _soundCtrl.PlayVoice(_TSInterval.Seconds & "秒")

                Case < 3600
                    _soundCtrl.PlayVoice(_TSInterval.Minutes & "分" &
                                          IIf(_TSInterval.Seconds = 0, "", _TSInterval.Seconds & "秒"))

                Case < 24 * 3600
                    _soundCtrl.PlayVoice(_TSInterval.Hours & "時間" &
                                                  IIf(_TSInterval.Minutes = 0, "", _TSInterval.Minutes & "分") &
                                                  IIf(_TSInterval.Seconds = 0, "", _TSInterval.Seconds & "秒"))
                Case Else
                    _soundCtrl.PlayVoice(_TSInterval.Days & "にちと " &
                                         IIf(_TSInterval.Hours = 0, "", _TSInterval.Hours & "時間 ") &
                                         IIf(_TSInterval.Minutes = 0, "", _TSInterval.Minutes & "分 ") &
                                         IIf(_TSInterval.Seconds = 0, "", _TSInterval.Seconds & "秒"))
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtComment_TextChanged(sender As Object, e As EventArgs) Handles txtComment.TextChanged
        Try
            ' _Timer can be Nothing while the form is still starting, so the guard skips saving
            ' then. After that, the trimmed text is stored on every change.
            If Not _Timer Is Nothing Then
                _Timer.DisplayText = txtComment.Text.Trim
                _dbm.UpdateTimerComment(_Timer)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub gbxMain_DoubleClik(sender As Object, e As EventArgs) Handles gbxMain.DoubleClick
        ' A width below the default grows the window to the default size; any other width switches
        ' it to the display size. Repeated double-clicks therefore alternate between the two
        ' sizes.
        If Me.Width < DEFWINDOWSIZE_X Then
            Me.Width = DEFWINDOWSIZE_X
            Me.Height = DEFWINDOWSIZE_Y
        Else
            Width = DISPLAYWINDOWSIZE_X
            Me.Height = DISPLAYWINDOWSIZE_Y
        End If

    End Sub

    Private Sub btnCloseAlarm_Click(sender As Object, e As EventArgs) Handles btnCloseAlarm.Click
        Try
            ' Stops playback before shrinking the window to the config size.
            btnStopPlay.PerformClick()

            Me.Width = ExCFGWINDOWSIZE_X
            Me.Height = ExCFGWINDOWSIZE_Y

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnCloseConfig_Click(sender As Object, e As EventArgs) Handles btnCloseConfig.Click
        Me.Width = DEFWINDOWSIZE_X
        Me.Height = DEFWINDOWSIZE_Y
    End Sub

    Private Sub btnHelpF1_Click(sender As Object, e As EventArgs) Handles btnHelpF1.Click
        Try
            ' The relative paths are resolved against the process's working directory. If
            ' Help.html is missing, ReadMe.txt is opened instead.
            If System.IO.File.Exists("Docs\Help.html") Then
                C_ProcMessage.StartProc("Docs\Help.html")
            Else
                C_ProcMessage.StartProc("Docs\ReadMe.txt")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cbx543_CheckedChanged(sender As Object, e As EventArgs) Handles cbx543.CheckedChanged
        Try
            ' The audio stays loaded only when voice is off and cbx543 is checked; every other
            ' combination releases it.
            If Not Me.cbxUseVoice.Checked Then
                If Me.cbx543.Checked Then
                    _soundCtrl.LoadAudio()
                Else
                    _soundCtrl.ReleaseAudio()
                End If

            Else
                _soundCtrl.ReleaseAudio()
            End If

        Catch ex As Exception

        End Try
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
