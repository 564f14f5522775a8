Imports System.Threading
''' <summary>
''' Runs the timer window in this process, through its private handlers and F5 and F6 key presses,
''' and runs the timer program as separate processes. Results are checked by re-reading the timer's
''' row from the database. In that row, column 3 is the type, 4 and 5 are start and end ticks, 6 is
''' the count and 7 is the status.
''' </summary>
Public Class TimerJobTests

    ''' <summary>A timer window as My.Application opens it (a new stopwatch), in a fresh folder.</summary>
    Private Function Open() As F_Main
        ' The fresh folder becomes the current directory, so each window works on its own new
        ' database.
        FreshFolder()
        Dim f As New F_Main
        f.Show()
        Return f
    End Function

    Private Function Row(id As Integer) As DataRow
        ' A new C_DBMan is used for each call, so the row is read from the file as last written.
        ' Nothing is returned when no timer has that Id.
        Dim dbm As New C_DBMan
        Return If(dbm.GetTimer(id), dbm.Tcd.WorkDataSet.Tables(0).Rows(0), Nothing)
    End Function

    Private Function Id(f As F_Main) As Integer
        Return GetPrivate(f, "_Timer").Id
    End Function

    Private Sub Key(f As F_Main, k As Keys)
        ' The key goes straight to the KeyDown handler. In these tests F5 starts or stops the
        ' timer, and F6 adds a lap, or pauses and resumes when pausing is chosen or in countdown.
        CallPrivate(f, "F_Main_KeyDown", f, New KeyEventArgs(k))
    End Sub

    Private Function Shown(f As F_Main) As String
        Return GetPrivate(f, "lblDisplayTime").Text
    End Function

    ''' <summary>Starts the timer as a process and waits until its window stands (or the process ends).</summary>
    Private Function Start(ps As List(Of Process), args As String, procId As Integer) As Process
        Dim p = StartProgram("MT_III.exe", args)
        ps.Add(p)
        ' The wait ends when the timer with procId reports that it has started, when the process
        ' exits, or after 15 s. The result is ignored, and callers check the outcome themselves.
        WaitFor(Function() p.HasExited OrElse C_ProcMessage.IsStarted(procId), 15000)
        Return p
    End Function

    <Fact>
    Public Sub StartArgumentsMakeTheirTimersAndRefuseADuplicate()
        Dim dbm = FreshDb()
        Dim ps As New List(Of Process)
        Try
            Dim saved As New C_Timer(dbm, New Point(), 60)                                ' id 1, ProcId 1, not open
            Dim running As New C_Timer(dbm, New Point(), 12) With {.StartTime = Now.AddSeconds(-10), .EndTime = Now.AddSeconds(2), .StatusId = 2}
            dbm.UpdateTimer(running)                                                     ' id 2: a countdown closed while running
            ' The new timers get Ids 3 to 7 in this order: a plain stopwatch, a started stopwatch,
            ' a 90 s countdown, a countdown to 23:59, and a started 3 s countdown. "2" reopens
            ' saved timer 2.
            Start(ps, "", 3) : Start(ps, "ST", 4) : Start(ps, "CD 90", 5) : Start(ps, "CDP 2359", 6) : Start(ps, "ST CD 3", 7) : Start(ps, "2", 2)
            ' Range(3, 5) yields Ids 3 to 7.
            Dim rows = Enumerable.Range(3, 5).Select(Function(i) Row(i)).ToList
            Assert.Equal({1L, 1L, 2L, 2L, 2L}, rows.Select(Function(r) r(3)))            ' TimerTypeId
            Assert.Equal({1L, 2L, 1L, 1L}, rows.Take(4).Select(Function(r) r(7)))        ' StatusId: ST starts
            Assert.Equal(90D, CDec(rows(2)(6)))
            Assert.Equal("1", rows(3)(24))                                               ' point countdown
            ' Column 5 holds the end time as ticks, which is read back as 23:59.
            Assert.Equal("23:59", New Date(CLng(rows(3)(5))).ToString("HH:mm"))
            ' With RS, saved timer 1 is opened and started, which the next line confirms as status
            ' 2.
            Dim rs = Start(ps, "1 RS", 1)
            Assert.True(WaitFor(Function() Row(1)(7) = 2))
            ' Timer 1 is already open, so this second start ends by itself while the first process
            ' keeps running.
            Assert.True(Start(ps, "1", 1).WaitForExit(15000))                          ' duplicate refused
            Assert.False(rs.HasExited)
            ' Status 6 is time out. Timer 7 counts 3 s, and timer 2's end time was set 2 s after
            ' setup, so both should reach it within 10 s.
            Assert.True(WaitFor(Function() Row(7)(7) = 6 AndAlso Row(2)(7) = 6, 10000)) ' ST CD 3 and the resumed one time out
            ' The first argument is not ST, so the start fails: the titled error window appears
            ' and no eighth timer is stored.
            ps.Add(StartProgram("MT_III.exe", "XX CD 90"))                              ' four arguments without ST
            Assert.True(WaitFor(Function() C_ProcMessage.FindWindow(Nothing, "障害") <> IntPtr.Zero, 15000))
            Assert.Null(Row(8))
            ' The current minute has already begun, so the target is that time tomorrow. For
            ' example, at 10:15:30 the target is 10:15 tomorrow, which is 86370 s away.
            Dim passed As New C_Timer(dbm, New Point(), Now.ToString("HHmm"))            ' a time already passed today: tomorrow
            Assert.InRange(passed.CountValue, 86000D, 86400D)
            Assert.ThrowsAny(Of ArgumentException)(Function() New C_Timer(dbm, New Point(), "2599")) ' no hour 25: the start fails
        Finally
            ps.ForEach(Sub(p) If Not p.HasExited Then p.Kill())
        End Try
    End Sub

    <Fact>
    Public Sub ResumeContinuesARunningAndAPausedStopwatchAndResetsOneWithoutLaps()
        For Each st In {2, 4, 3}                                                         ' RUN, WAIT with laps, LAP without
            Using f = Open()
                Dim dbm As C_DBMan = GetPrivate(f, "_dbm")
                ' StartTime is 70 s in the past, and IsPause is set only for the waiting status,
                ' 4.
                Dim t As New C_Timer(dbm, New Point()) With {.StartTime = Now.AddSeconds(-70), .StatusId = st, .IsPause = st = 4}
                dbm.UpdateTimer(t)
                Dim laps As New C_LAPManage
                laps.AddLap(TimeSpan.FromSeconds(10), "") : laps.AddLap(TimeSpan.FromSeconds(20), "")
                ' Laps of 10 s and 20 s are stored for statuses 2 and 4 only, so the status 3 case
                ' has none.
                If st <> 3 Then dbm.InsertLapHistory(t.Id, laps)
                ' what the start does with "id": the saved timer and its status, then Rejume
                t = New C_Timer(dbm, t.Id, New Point())
                SetPrivate(f, "_Timer", t)
                ' The database status is mapped to the form's running state before SetControlData
                ' and the resume run, because both act on that state.
                GetPrivate(f, "_Status").RunningStatus = GetPrivate(f, "_Status").GetDbsts2InnerSts(t.StatusId)
                CallPrivate(f, "SetControlData")
                CallPrivate(f, "F_Main_Rejume")
                If st = 2 Then
                    ' A run started 70 s ago shows one minute and ten-odd seconds.
                    Assert.True(WaitFor(Function() Shown(f).StartsWith("00.00:01:1")))
                ElseIf st = 3 Then
                    ' A lap status with no stored laps is reset to idle, status 1, and F5 then
                    ' starts it.
                    Assert.Equal(1L, Row(t.Id)(7))
                    Key(f, Keys.F5)
                    Assert.Equal(2L, Row(t.Id)(7))
                Else
                    Thread.Sleep(300)
                    ' The paused stopwatch resumes showing the 30 s sum of its two laps, not the
                    ' 70 s since its start. F6 then resumes it from there.
                    Assert.Equal("00.00:00:30", Shown(f))
                    Assert.Equal(2, GetPrivate(f, "_lapman").LapLogList.Count)
                    Key(f, Keys.F6)
                    Assert.True(WaitFor(Function() Shown(f) = "00.00:00:31", 3000))
                End If
                f.Close()
            End Using
        Next
    End Sub

    <Fact>
    Public Sub StopwatchStartStopWritesStartAndEnd()
        Using f = Open()
            Key(f, Keys.F5)
            Assert.Equal(2L, Row(Id(f))(7))
            ' After F5, the timer runs for about a second before the button stops it.
            Assert.True(WaitFor(Function() Shown(f) = "00.00:00:01", 3000))
            CallPrivate(f, "btnStartStop_Click")
            Dim r = Row(Id(f))
            Assert.Equal(1L, r(7))
            ' The start and end ticks differ by the time it ran, which is between 1 s and 2 s.
            Assert.InRange(New TimeSpan(CLng(r(5)) - CLng(r(4))).TotalSeconds, 1, 2)
            Assert.InRange(CDec(r(6)), 1D, 2D)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LapsAndPauseLeaveThePauseOut()
        Using f = Open()
            Dim lap As C_LAPManage = GetPrivate(f, "_lapman")
            ' Start, lap, lap, stop.
            Key(f, Keys.F5) : Thread.Sleep(200) : Key(f, Keys.F6) : Thread.Sleep(200) : Key(f, Keys.F6) : Key(f, Keys.F5)
            Assert.Equal(3, lap.LapLogList.Count)                                        ' two laps and the last at stop
            CallPrivate(f, "btnReset_Click")
            ' With the pause option, F6 pauses and resumes instead of adding a lap, and a paused
            ' timer is stored as status 4.
            GetPrivate(f, "rdoPause").Checked = True
            Key(f, Keys.F5) : Thread.Sleep(300)
            Key(f, Keys.F6)
            Assert.Equal(4L, Row(Id(f))(7))                                              ' WAIT
            Thread.Sleep(600)
            Key(f, Keys.F6) : Thread.Sleep(300) : Key(f, Keys.F5)
            ' The timer ran about 300 ms before the pause and 300 ms after it. The 600 ms pause is
            ' not in the count, which keeps it near 0.6 s.
            Assert.InRange(CDec(Row(Id(f))(6)), 0.55D, 1.1D)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HighPrecisionLapsAddUpToTheRun()
        Using f = Open()
            GetPrivate(f, "cbxHiPrecision").Checked = True
            ' F6 records the first lap after about 300 ms, and the F5 stop records the second
            ' after about another 300 ms.
            Key(f, Keys.F5) : Thread.Sleep(300) : Key(f, Keys.F6) : Thread.Sleep(300) : Key(f, Keys.F5)
            Dim laps = DirectCast(GetPrivate(f, "_lapman"), C_LAPManage).LapLogList.Select(Function(l) l.LapTimeSpan.TotalSeconds).ToList
            Assert.Equal(2, laps.Count)
            Assert.All(laps, Sub(s) Assert.InRange(s, 0.29, 1))
            ' The stored count equals the sum of the high-precision laps to three decimal places.
            Assert.Equal(CDbl(Row(Id(f))(6)), laps.Sum, 3)
            ' closed while running: stored idle, so it reopens at zero
            Key(f, Keys.F5) : f.Close()
            ' Row is read after Close, so the status shown is the one written on closing.
            Assert.Equal(1L, Row(Id(f))(7))
        End Using
    End Sub

    <Fact>
    Public Sub CountdownPausesAndTimesOut()
        Using f = Open()
            ' The switch makes this a countdown, set here to 2 s.
            CallPrivate(f, "btnSCchange_Click")
            GetPrivate(f, "nudInputTime").Value = 2
            Dim sw = Stopwatch.StartNew()
            Key(f, Keys.F5)
            Dim r = Row(Id(f))
            Assert.Equal(2L, r(7))
            ' When the countdown starts, the end is written exactly 2 s after the start.
            Assert.Equal(2.0, New TimeSpan(CLng(r(5)) - CLng(r(4))).TotalSeconds)
            Thread.Sleep(300) : Key(f, Keys.F6)
            Assert.Equal(4L, Row(Id(f))(7))
            ' The condition is never true, so this waits the full second while still pumping
            ' messages, which lets the form keep running.
            WaitFor(Function() False, 1000)
            Key(f, Keys.F6)
            Assert.True(WaitFor(Function() Shown(f) = "TIME OUT", 5000))
            ' The run is about 2 s plus the 1 s pause, because the end is pushed back by the time
            ' spent paused.
            Assert.InRange(sw.Elapsed.TotalSeconds, 2.9, 4.5)                              ' the pause is not counted
            Assert.Equal(6L, Row(Id(f))(7))                                              ' TMOUT
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InputHelpersSetTheCountAndShowMilliseconds()
        Using f = Open()
            CallPrivate(f, "btnSCchange_Click")
            CallPrivate(f, "btnHour_Click") : CallPrivate(f, "btnMin_Click")
            ' The hour button adds 3600 s and the minute button adds 60 s, for 3660 s.
            Assert.Equal(3660D, CDec(Row(Id(f))(6)))
            CallPrivate(f, "btnClearInput_Click")
            Assert.Equal(0D, CDec(Row(Id(f))(6)))
            GetPrivate(f, "nudInputTime").Value = 30
            Key(f, Keys.F5)
            Dim ms = GetPrivate(f, "lblDisplayMsec")
            ' The first click turns on the live millisecond display while the 30 s countdown runs.
            ' The second click turns it off again.
            CallPrivate(f, "lblDisplayMsec_Click")
            Assert.True(WaitFor(Function() ms.Text <> ".000"))
            CallPrivate(f, "lblDisplayMsec_Click")
            Assert.Equal(".000", ms.Text)
            f.Close()
        End Using
    End Sub

    ''' <summary>Answers the converter once it is open: sets its controls, then OK.</summary>
    Private Sub Answer(setup As Action(Of Object))
        ' The converter is modal, so btnTimeConvert_Click blocks. This UI-thread timer still ticks
        ' inside the dialog's message loop, polling every 100 ms until the dialog is found.
        Dim tm As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim d = Application.OpenForms.OfType(Of D_TimeConverter).FirstOrDefault
                                If d Is Nothing Then Return
                                ' The timer is disposed before the dialog is answered so that it
                                ' cannot tick again during setup or OK.
                                tm.Dispose()
                                setup(d)
                                GetPrivate(d, "OK_Button").PerformClick()
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub TimeConverterValuesGoIntoTheTimer()
        Using f = Open()
            CallPrivate(f, "btnSCchange_Click")
            Dim t As C_Timer = GetPrivate(f, "_Timer")
            ' The end time is the whole hour two hours from now. For example, 14:37 gives 16:00.
            ' Dropping the minutes lets the stored end time compare equal.
            Dim endAt = Now.AddHours(2).Date.AddHours(Now.AddHours(2).Hour)
            Answer(Sub(d)
                       GetPrivate(d, "rdoPoint").Checked = True
                       GetPrivate(d, "dtpEndTime").Value = endAt
                   End Sub)
            CallPrivate(f, "btnTimeConvert_Click")
            Assert.True(t.IsPointCountDown)
            Assert.Equal(endAt, t.EndTime)
            ' A countdown to a point in time disables the count input.
            Assert.False(GetPrivate(f, "nudInputTime").Enabled)
            Answer(Sub(d)
                       GetPrivate(d, "rdoCount").Checked = True
                       GetPrivate(d, "nudInputTime").Value = 150
                       GetPrivate(d, "cbxCountimmediately").Checked = True
                   End Sub)
            CallPrivate(f, "btnTimeConvert_Click")
            Assert.False(t.IsPointCountDown)
            Assert.Equal(150D, GetPrivate(f, "nudInputTime").Value)
            Dim r = Row(t.Id)
            Assert.Equal(2L, r(7))                                                       ' counting at once
            ' Counting at once writes an end time exactly 150 s after the start.
            Assert.Equal(150.0, New TimeSpan(CLng(r(5)) - CLng(r(4))).TotalSeconds)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SwitchChangesTheTypeOnlyWhileStopped()
        Using f = Open()
            CallPrivate(f, "btnSCchange_Click")
            Assert.Equal(2L, Row(Id(f))(3))
            Assert.True(GetPrivate(f, "pnlCDInput").Visible)
            GetPrivate(f, "nudInputTime").Value = 60
            ' F5 starts a 60 s countdown, and pressing the switch while it runs leaves the type
            ' unchanged.
            Key(f, Keys.F5) : CallPrivate(f, "btnSCchange_Click")
            Assert.Equal(2L, Row(Id(f))(3))
            ' The type changes only once the countdown's background worker has finished after the
            ' stop.
            Key(f, Keys.F5) : WaitFor(Function() Not GetPrivate(f, "bwtCD").IsBusy)
            CallPrivate(f, "btnSCchange_Click")
            Assert.Equal(1L, Row(Id(f))(3))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ResetClearsAStoppedTimerOnly()
        Using f = Open()
            Dim lap As C_LAPManage = GetPrivate(f, "_lapman")
            ' F6 here adds a lap while the timer keeps running, so the reset that follows is
            ' refused and the lap remains.
            Key(f, Keys.F5) : Thread.Sleep(1100) : Key(f, Keys.F6)
            CallPrivate(f, "btnReset_Click")
            Assert.Equal(1, lap.LapLogList.Count)
            ' Once stopped, the reset clears the laps, the display, the start ticks and the count.
            Key(f, Keys.F5) : CallPrivate(f, "btnReset_Click")
            Assert.Empty(lap.LapLogList)
            Assert.Equal("00.00:00:00", Shown(f))
            Dim r = Row(Id(f))
            Assert.Equal({1L, 0L}, {r(7), r(4)})
            Assert.Equal(0D, CDec(r(6)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AlarmWavPlaysAtIntervalLastSecondsAndTimeOutUntilStopped()
        ' 1 s of float wave: the sound API takes PCM only, so the media player (stand-in) plays it
        Dim d(44 + 32000 - 1) As Byte
        Using w As New BinaryWriter(New MemoryStream(d))
            ' The header is 44 bytes for one channel of 32-bit IEEE float (format 3) at 8000 Hz.
            ' That makes 4 bytes per frame and 32000 bytes per second, so the zeroed data lasts
            ' one second. The RIFF size is the whole length minus 8.
            w.Write("RIFF".ToCharArray) : w.Write(d.Length - 8) : w.Write("WAVEfmt ".ToCharArray) : w.Write(16)
            w.Write(CShort(3)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(32000) : w.Write(CShort(4)) : w.Write(CShort(32))
            w.Write("data".ToCharArray) : w.Write(32000)
        End Using
        Using f = Open()
            File.WriteAllBytes("alarm.wav", d)
            CallPrivate(f, "btnSCchange_Click")
            Dim t As C_Timer = GetPrivate(f, "_Timer")
            t.IsAlarm = True : t.IsAlarmAutoRepeat = True : t.AlarmInterval = 2 : t.Is543 = True : t.AlarmPath = Path.GetFullPath("alarm.wav")
            Dim s As C_SoundCtrl = GetPrivate(f, "_soundCtrl")
            ' The sound control is given the path directly, because the timer's settings are
            ' changed on the object rather than through the pane.
            s.AudioPath = t.AlarmPath
            GetPrivate(f, "nudInputTime").Value = 4
            Dim counted As New List(Of Double), sw = Stopwatch.StartNew()
            ' bwt543 reports progress once for each last second it counts, and the time of each
            ' report is recorded.
            AddHandler DirectCast(GetPrivate(f, "bwt543"), ComponentModel.BackgroundWorker).ProgressChanged, Sub() counted.Add(sw.Elapsed.TotalSeconds)
            Key(f, Keys.F5)
            ' With a 4 s countdown and a 2 s interval, the alarm first sounds with 2 s left,
            ' before the time out.
            Assert.True(WaitFor(Function() s.IsPlaying(), 3000))                        ' interval at 2 s left
            Assert.NotEqual("TIME OUT", Shown(f))
            Assert.True(WaitFor(Function() GetPrivate(f, "_soundCtrl543") IsNot Nothing AndAlso GetPrivate(f, "_soundCtrl543").IsPlaying()))
            Assert.True(WaitFor(Function() Shown(f) = "TIME OUT", 5000))
            ' the last seconds are counted a second apart (a sleep only makes them later)
            Assert.True(counted.Count >= 2)
            ' Each gap between one counted second and the next must be at least 0.9 s.
            Assert.All(counted.Skip(1).Zip(counted, Function(a, b) a - b), Sub(gap) Assert.True(gap >= 0.9, gap.ToString))
            WaitFor(Function() False, 2500)
            ' 2.5 s after the time out, the 1 s sound is still playing because it repeats
            ' automatically.
            Assert.True(s.IsPlaying())                                                   ' repeats past its length
            Key(f, Keys.F5)
            Assert.True(WaitFor(Function() Not s.IsPlaying(), 3000))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AlarmVoiceChosenInThePaneSpeaksIntervalLastSecondsAndTimeOut()
        Dim culture = Thread.CurrentThread.CurrentCulture
        ' The culture is changed only while the form is built, and it is restored straight after.
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")    ' the pane lists the culture's voices
        Dim f = Open()
        Thread.CurrentThread.CurrentCulture = culture
        Using f
            Directory.CreateDirectory("Media")                                           ' the system sounds the pane lists
            CallPrivate(f, "btnAlarmConfig_Click")
            GetPrivate(f, "cbxUseAlarm").Checked = True : GetPrivate(f, "cbxUseVoice").Checked = True : GetPrivate(f, "cbx543").Checked = True
            GetPrivate(f, "nudInterval").Value = 2
            Dim cmb = GetPrivate(f, "cmbVoiceName")
            cmb.SelectedIndex = cmb.Items.IndexOf("Japanese")
            ' Saving applies the pane's choices, so the countdown started below uses the alarm,
            ' the voice and the last-second count.
            CallPrivate(f, "btnSaveSound_Click")
            CallPrivate(f, "btnSCchange_Click")
            GetPrivate(f, "nudInputTime").Value = 4
            Key(f, Keys.F5)
            ' each prompt is one espeak-ng process of the speech stand-in, in the voice chosen
            Dim synOf = Function(ctrl As Object) GetPrivate(GetPrivate(ctrl, "_Voice"), "_SpeachSyn")
            Dim syn = synOf(GetPrivate(f, "_soundCtrl"))
            Assert.Equal("Japanese", GetPrivate(syn, "_voice"))
            Assert.True(WaitFor(Function() GetPrivate(f, "_soundCtrl543") IsNot Nothing))
            Assert.True(WaitFor(Function() "Japanese".Equals(GetPrivate(synOf(GetPrivate(f, "_soundCtrl543")), "_voice"))))
            Dim said As New List(Of Process)
            ' heard(n) polls the synthesizer's current process and records each new one. It
            ' returns True once n distinct processes have been seen, or False after 5 s.
            Dim heard = Function(n As Integer) WaitFor(Function()
                                                           Dim p As Process = GetPrivate(syn, "_proc")
                                                           If p IsNot Nothing AndAlso Not said.Contains(p) Then said.Add(p)
                                                           Return said.Count >= n
                                                       End Function, 5000)
            Assert.True(heard(1))                                                        ' interval at 2 s left
            Assert.NotEqual("TIME OUT", Shown(f))
            ' The second prompt comes by the time out, so the display shows TIME OUT once it has
            ' been seen.
            Assert.True(heard(2))
            Assert.Equal("TIME OUT", Shown(f))
            ' Every recorded speech process must end within 3 s with exit code 0.
            Assert.All(said, Sub(p) Assert.True(p.WaitForExit(3000) AndAlso p.ExitCode = 0))
            f.Close()
        End Using
    End Sub
End Class
