''' <summary>The timer window's panes: alarm, voice commands, lap list, lap viewer, settings.</summary>
Public Class TimerPaneTests

    <Fact>
    Public Sub AlarmPaneListsMediaTestPlaysStopsAndSaves()
        Using f = OpenTimer()
            ' 5 s of float wave in Media: the sound API takes PCM only, so the media player plays it and shows its state
            Directory.CreateDirectory("Media")
            ' A 5-second mono 32-bit float WAV is built by hand: the RIFF size 160036 is 36 header
            ' bytes after the size field plus the 160000 data bytes, and format code 3 marks IEEE
            ' float with 1 channel.
            Using w As New BinaryWriter(File.Create("Media/bell.wav"))
                w.Write("RIFF".ToCharArray) : w.Write(160036) : w.Write("WAVEfmt ".ToCharArray) : w.Write(16) : w.Write(CShort(3)) : w.Write(CShort(1))
                ' 8000 samples per second times 4 bytes gives the byte rate 32000 and block align
                ' 4, and 8000 × 4 × 5 s gives the 160000 zero bytes of silent data.
                w.Write(8000) : w.Write(32000) : w.Write(CShort(4)) : w.Write(CShort(32)) : w.Write("data".ToCharArray) : w.Write(160000) : w.Write(New Byte(159999) {})
            End Using
            CallPrivate(f, "btnAlarmConfig_Click")
            ' Opening the alarm pane resizes the window, so the height shows that the pane is
            ' showing.
            Assert.Equal(277, f.Height)
            Dim lbx = Ctl(f, "lbxSysAlarm")
            ' The folder starts fresh, so the list holds only the sound just written.
            Assert.Equal(1, lbx.Items.Count)
            Ctl(f, "cbxUseAlarm").Checked = True
            Dim snd = GetPrivate(f, "_soundCtrl")
            ' a missing sound ends its media player thread, so the next sound gets a player
            snd.AudioPath = "Media/gone.wav" : snd.PlayAudio()
            ' The test waits on the player's background thread itself, so the next play is sure to
            ' start a new player.
            Assert.True(WaitFor(Function() Not GetPrivate(GetPrivate(snd, "_AudioUtil"), "_bgThread").IsAlive))
            ' choosing a sound plays it
            lbx.SelectedIndex = -1
            lbx.SelectedIndex = 0
            Assert.EndsWith("bell.wav", Ctl(f, "txtSoundFile").Text)
            Assert.True(WaitFor(Function() snd.IsPlaying()))
            CallPrivate(f, "btnStopPlay_Click")
            Assert.True(WaitFor(Function() Not snd.IsPlaying()))
            CallPrivate(f, "btnSaveSound_Click")
            ' Stored reads the timer back through a new database object, so these checks see what
            ' was saved rather than the window's in-memory copy.
            Dim t = Stored(f)
            Assert.True(t.IsAlarm)
            Assert.EndsWith("bell.wav", t.AlarmPath)
            Assert.Equal(417, f.Width)
        End Using
    End Sub

    <Fact>
    Public Sub VoiceCommandsDriveTheStopwatchAndTheCountdownInput()
        Using f = OpenTimer()
            Ctl(f, "cbxVoiceCom").Checked = True
            CallPrivate(f, "btnSave_Click")
            Assert.True(Stored(f).IsVoiceCommand)
            ' Phrases are fed straight into the recognition engine with EmulateRecognize, so no
            ' microphone or audio is involved.
            Dim eng = GetPrivate(GetPrivate(f, "_VoiceRec"), "_Engine")
            Dim st = GetPrivate(f, "_Status")
            eng.EmulateRecognize("go")
            Assert.Equal(CStatus.StatusValue.RUN, st.RunningStatus)
            eng.EmulateRecognize("lap")
            Assert.Equal(1, Ctl(f, "lbxLapList").Items.Count)
            eng.EmulateRecognize("stop")
            Assert.Equal(CStatus.StatusValue.IDLE, st.RunningStatus)
            ' The stopwatch's background worker must finish before the next commands, or they
            ' could run while it is still stopping.
            Assert.True(WaitFor(Function() Not Ctl(f, "bwtSW").IsBusy))
            ' Digits arrive one phrase each, so "4" then "2" enter 42 once the mode has changed to
            ' countdown and the input has been cleared.
            For Each w In {"Change Countdown", "入力", "クリア", "4", "2", "以上"}
                eng.EmulateRecognize(w)
            Next
            Assert.Equal(2, Tmr(f).TimerTypeId)
            Assert.Equal(42D, Ctl(f, "nudInputTime").Value)
        End Using
    End Sub

    <Fact>
    Public Sub LapListShowsAverageAndStackSavesWithTitleAndAutoSavesOnClose()
        Using f = OpenTimer()
            Dim lap As C_LAPManage = GetPrivate(f, "_lapman")
            CallPrivate(f, "btnStartStop_Click")
            ' The pause gives the lap a measurable length, so the average and total shown are not
            ' zero.
            Threading.Thread.Sleep(300)
            CallPrivate(f, "btnLapPause_Click")
            ' Stopping records a final lap, which together with the one lap makes two entries.
            CallPrivate(f, "btnStartStop_Click")
            Assert.Equal(2, Ctl(f, "lbxLapList").Items.Count)
            Dim views = ""
            ' Each click switches the label between the two figures, so both texts are collected
            ' and the checks do not depend on which is shown first.
            For i = 1 To 2
                CallPrivate(f, "lblAvgStk_Click")
                views &= Ctl(f, "lblLapAvgStk").Text & " "
            Next
            ' In the custom TimeSpan format the backslash makes the dot a literal, giving text
            ' like 00.300.
            Assert.Contains(lap.GetStkLapTimespan().ToString("ss\.fff"), views)
            Assert.Contains(lap.GetAvgLapTimespan().ToString("ss\.fff"), views)
            ' The handler is registered before the save click because the title dialog is modal
            ' and blocks that call until it is answered.
            Answer("D_LapComment", Sub(d)
                                       GetPrivate(d, "txtLapTitle").Text = "heat 1"
                                       GetPrivate(d, "OK_Button").PerformClick()
                                   End Sub)
            CallPrivate(f, "btnSaveLap_Click")
            Assert.Equal(234, f.Width)
            Dim dbm As New C_DBMan
            Assert.True(dbm.SelectLapHistory(Tmr(f).Id))
            Assert.Equal(2, dbm.Tcd.WorkDataSet.Tables(0).Rows.Count)
            ' Column 6 of the first row holds the title typed into the dialog.
            Assert.Equal("heat 1", dbm.Tcd.WorkDataSet.Tables(0).Rows(0)(6))
            ' A running timer with a lap leaves unsaved laps, which closing the window saves under
            ' the timer's title plus the auto-save suffix.
            CallPrivate(f, "btnStartStop_Click")
            CallPrivate(f, "btnLapPause_Click")
            f.Close()
            Assert.True(dbm.SelectLapHistory(Tmr(f).Id))
            Assert.Equal(Tmr(f).DisplayText & "(自動保存)", dbm.Tcd.WorkDataSet.Tables(0).Rows(0)(6))
        End Using
    End Sub

    <Fact>
    Public Sub LapViewerOpensWithThisTimerAndWritesCsv()
        Using f = OpenTimer()
            Dim lap As New C_LAPManage
            lap.AddLap(TimeSpan.FromSeconds(3), "relay")
            ' One lap is written straight to the database under this timer's id, so the viewer has
            ' data to show and export.
            Assert.True(New C_DBMan().InsertLapHistory(Tmr(f).Id, lap))
            Assert.NotNull(Ctl(f, "btnAlarmConfig").BackgroundImage)
            ' The button is passed as the sender, as a real click would pass it.
            CallPrivate(f, "btnLapData_Click", Ctl(f, "btnLapData"), EventArgs.Empty)
            Dim v As F_ViewLap = GetPrivate(f, "_ViewLapF")
            Assert.True(WaitFor(Function() v.IsShown))
            Assert.Equal(Tmr(f).Id.ToString, Ctl(v, "lblTimerId").Text)
            ' The lap data button opens the viewer on a tab other than output, while the output
            ' button below selects the output tab.
            Assert.NotEqual(Ctl(v, "tabOutput"), Ctl(v, "tabCtrl").SelectedTab)
            v.Close()
            CallPrivate(f, "btnOutputLap_Click", Ctl(f, "btnOutputLap"), EventArgs.Empty)
            v = GetPrivate(f, "_ViewLapF")
            Assert.True(WaitFor(Function() v.IsShown))
            Assert.Equal(Ctl(v, "tabOutput"), Ctl(v, "tabCtrl").SelectedTab)
            ' CSV out sits behind the licence check (the tab is disabled without a key)
            Assert.False(Ctl(v, "tabOutput").Enabled)
            ' Handlers are called directly, so the export runs even though the tab is disabled.
            Ctl(v, "clxLapGrpNo3").SetItemChecked(0, True)
            ' The file name holds GID, and with the first group checked the output lands in
            ' laps_1.csv.
            Ctl(v, "txtOutputFile").Text = Path.GetFullPath("laps_GID.csv")
            CallPrivate(v, "btnOutput_Click")
            Assert.Contains("relay", File.ReadAllText("laps_1.csv"))
            v.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsPaneSavesQuickStartAndKeepsLinksBehindTheLicence()
        Using f = OpenTimer()
            CallPrivate(f, "btnConfigSetting_Click")
            Assert.Equal(417, f.Width)
            ' The label joins the timer id and the process id with a dash.
            Assert.Equal(Tmr(f).Id & "-" & Tmr(f).ProcId, Ctl(f, "lblTimerNo").Text)
            ' no key: the names of the linked timers and application stay hidden
            Assert.Equal("No-License", Ctl(f, "txtPrevTimer").Text)
            Assert.Equal("No-License", Ctl(f, "txtLinkAplName").Text)
            Ctl(f, "cbxQuickStart").Checked = True
            CallPrivate(f, "btnSave_Click")
            Assert.True(Stored(f).IsQuickStart)
            Assert.Equal(234, f.Width)
        End Using
    End Sub

End Class

''' <summary>The timer window opened in-process: the runner's arguments fall to the no-argument case (a new stopwatch).</summary>
Friend Module TimerWindow

    Function OpenTimer() As F_Main
        FreshFolder()
        Dim f As New F_Main
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Returning Object lets callers use Checked, Text and the like through late binding, without
    ''' casts.
    ''' </summary>
    Function Ctl(f As Form, name As String) As Object
        Return GetPrivate(f, name)
    End Function

    Function Tmr(f As F_Main) As C_Timer
        Return GetPrivate(f, "_Timer")
    End Function

    Function Stored(f As F_Main) As C_Timer
        ' A new C_Timer is loaded by id from a new C_DBMan, so each call reflects the database at
        ' that moment.
        Return New C_Timer(New C_DBMan, Tmr(f).Id, New Point)
    End Function

    ''' <summary>Answers the next modal form of that type once it is open.</summary>
    Sub Answer(typeName As String, act As Action(Of Form))
        ' A forms timer ticks on the UI thread, so it keeps firing inside the modal dialog's
        ' message loop and checks for the dialog every 100 ms.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = typeName AndAlso x.Visible)
                               If d Is Nothing Then Return
                               ' The timer is disposed before the action runs, so a dialog is
                               ' never answered twice.
                               t.Dispose()
                               act(d)
                           End Sub
        t.Start()
    End Sub

End Module
