''' <summary>
''' The manager's jobs from its start: F_Main created and shown, its handlers called as its controls
''' call them, results read back from the database, the grid or the timer windows it opens.
''' </summary>
Public Class ManagerJobTests

    ''' <summary>A fresh working folder holding the programs, as out/ does: the manager starts MT_III.exe from it.</summary>
    Private Shared Sub WithPrograms()
        Dim dir = FreshFolder()
        ' Copies every file of the test's own output directory, the timer program among them, so
        ' that the manager can start MT_III.exe from the new folder.
        For Each f In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
        Next
    End Sub

    ''' <summary>Kills the timer processes this test process started.</summary>
    Private Shared Sub KillTimers()
        ' Only direct children of this test process are killed, which leaves timer processes of
        ' any other run alone.
        Dim self = Process.GetCurrentProcess().Id.ToString()
        For Each d In Directory.GetDirectories("/proc")
            Try
                ' Reading /proc fails for entries that are not processes, and for processes that
                ' end during the scan; the empty Catch skips those entries.
                Dim st = File.ReadAllText(d & "/stat")
                ' The name in the stat line sits in parentheses and may itself hold spaces or a
                ' ")", so the text after the last ")" is split instead. For example "4321 (mono) S
                ' 1200 …" leaves "S 1200 …", and field 1 gives the parent id 1200.
                If st.Substring(st.LastIndexOf(")"c) + 2).Split(" "c)(1) = self AndAlso File.ReadAllText(d & "/cmdline").Contains("MT_III.exe") Then
                    Process.GetProcessById(CInt(Path.GetFileName(d))).Kill()
                End If
            Catch
            End Try
        Next
    End Sub

    Private Shared Function Manager() As F_Main
        Dim f As New F_Main
        f.Show()
        Return f
    End Function

    Private Shared Function Tmr(dbm As C_DBMan, id As Integer) As C_Timer
        Return New C_Timer(dbm, id, New Point())
    End Function

    Private Shared Function Open(procId As Integer) As Boolean
        ' Polls until the timer with this process id reports itself active, and gives up after 20
        ' s; starting a timer process can take seconds.
        Return WaitFor(Function() C_ProcMessage.IsActiveTimer(C_ProcMessage.MakeName(procId)), 20000)
    End Function

    ''' <summary>Clicks a button cell of the timer list, as the grid's CellContentClick does.</summary>
    Private Shared Sub ClickCell(f As F_Main, row As Integer, col As String)
        Dim g = GetPrivate(f, "dgvList")
        ' The current cell is moved to the row first, as a real click would do, before the handler
        ' gets the index of the named column and the row.
        g.CurrentCell = g.Rows(row).Cells(0)
        CallPrivate(f, "dgvList_CellContentClick", g, New DataGridViewCellEventArgs(g.Columns(col).Index, row))
    End Sub

    Private Shared Sub Mark(f As F_Main, row As Integer)
        ' Column 29 holds the row's mark check box, which MarksAreSetAndCleared reads back. The
        ' event is a single left click.
        CallPrivate(f, "dgvList_CellMouseClick", Nothing, New DataGridViewCellMouseEventArgs(29, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    <Fact>
    Public Sub StartLoadsConfigListsAndVoiceCommandsAndTheAuditRefreshes()
        Dim dbm = FreshDb()
        ' A countdown timer, type 2, is saved before the manager starts, so its first list must
        ' already show it.
        Dim cd As New C_Timer(dbm, New Point()) With {.TimerTypeId = 2}
        dbm.UpdateTimer(cd)
        dbm.UpdateConfigMainForm(New C_Config(dbm) With {.IsWithMainWindow = True})
        dbm.UpdateEasyConfig(New C_Config(dbm) With {.IsSetStartUp = True})
        Dim f = Manager()
        Assert.Equal(1, GetPrivate(f, "dgvList").Rows.Count)
        Assert.Equal(1, GetPrivate(f, "dgvBase").Rows.Count)
        Assert.True(GetPrivate(f, "dgvDefinableVCList").Rows.Count > 0)
        Assert.True(GetPrivate(f, "cbxLinkSmall").Checked)
        Assert.False(GetPrivate(f, "cbxSetStartup").Checked)   ' SelfRepaire: startup without a shortcut is switched off
        Assert.False(GetPrivate(f, "pnlLinkTAB").Enabled)      ' no key
        ' The second timer is added while the manager is already open. It has to appear within 8 s
        ' with no reload asked for by the test, which is the audit refresh.
        Dim t As New C_Timer(dbm, New Point())
        Assert.True(WaitFor(Function() GetPrivate(f, "dgvList").Rows.Count = 2, 8000))
        f.Close()
    End Sub

    <Fact>
    Public Sub NewTimerStartsTheTimerWithItsArguments()
        WithPrograms()
        Dim dbm As New C_DBMan
        Dim f = Manager()
        Try
            ' With no options checked, the new timer opens with type 1 and status 1, as the later
            ' assertions check.
            CallPrivate(f, "btnNewTimer_Click")
            Assert.True(Open(1))
            GetPrivate(f, "cbxWithStart").Checked = True
            ' With start checked, the timer opens and must reach status 2, running.
            CallPrivate(f, "btnNewTimer_Click")
            Assert.True(Open(2))
            GetPrivate(f, "cbxWithStart").Checked = False
            GetPrivate(f, "cbxNewCD").Checked = True
            GetPrivate(f, "nudQTValue").Value = 90
            CallPrivate(f, "btnNewTimer_Click")
            Assert.True(Open(3))
            ' The countdown box is still checked, so an end time typed as HHmm, 0930, gives a
            ' countdown to a point in time ending at 09:30.
            GetPrivate(f, "txtEndDateTime").Text = "0930"
            CallPrivate(f, "btnNewTimer_Click")
            Assert.True(Open(4))
            Assert.Equal({1, 1}, {Tmr(dbm, 1).TimerTypeId, Tmr(dbm, 1).StatusId})
            Assert.True(WaitFor(Function() Tmr(dbm, 2).StatusId = 2))
            Assert.Equal(1, Tmr(dbm, 2).TimerTypeId)
            ' CDec puts the type id into the same decimal array as CountValue, so one assertion
            ' checks both.
            Assert.Equal({2D, 90D}, {CDec(Tmr(dbm, 3).TimerTypeId), Tmr(dbm, 3).CountValue})
            Assert.True(Tmr(dbm, 4).IsPointCountDown)
            Assert.Equal(New TimeSpan(9, 30, 0), Tmr(dbm, 4).EndTime.TimeOfDay)
        Finally
            KillTimers()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WakeStartsTheTimersThatAreNotOpen()
        WithPrograms()
        Dim dbm As New C_DBMan
        ' Only this timer is saved as running, status 2, which is why it alone wakes when the
        ' manager starts.
        Dim run As New C_Timer(dbm, New Point()) With {.StatusId = 2}
        dbm.UpdateTimer(run)
        Dim t2 As New C_Timer(dbm, New Point()), t3 As New C_Timer(dbm, New Point())
        dbm.UpdateEasyConfig(New C_Config(dbm) With {.IsLinkWakeUp = True})
        Dim f = Manager()
        Try
            ' at start only the running timer wakes
            Assert.True(Open(1))
            Assert.False(C_ProcMessage.IsActiveTimer("MT-III_002"))
            ' the grid's wake under quick start: "2 RS" starts it
            GetPrivate(f, "cbxQuickStart").Checked = True
            ClickCell(f, 1, "wake")
            Assert.True(Open(2))
            Assert.True(WaitFor(Function() Tmr(dbm, 2).StatusId = 2))
            ' The button wakes whatever is still closed, which by now is only timer 3.
            CallPrivate(f, "btnWakeup_Click")
            Assert.True(Open(3))
        Finally
            KillTimers()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StartStopResetAndCloseReachTheOpenTimersChosen()
        FreshFolder()
        Dim dbm As New C_DBMan
        Dim t1 As New C_Timer(dbm, New Point()), t2 As New C_Timer(dbm, New Point())
        ' Both timers are started directly, before the manager, so the manager finds them already
        ' open.
        Dim p1 = StartProgram("MT_III.exe", "1"), p2 = StartProgram("MT_III.exe", "2")
        Dim f = Manager()
        Try
            Assert.True(Open(1) AndAlso Open(2))
            ' With no row marked, start reaches every open timer.
            CallPrivate(f, "btnStartTimer_Click")
            Assert.True(WaitFor(Function() Tmr(dbm, 1).StatusId = 2 AndAlso Tmr(dbm, 2).StatusId = 2))
            ' a marked row alone is stopped
            Mark(f, 0)
            CallPrivate(f, "btnStartTimer_Click")
            Assert.True(WaitFor(Function() Tmr(dbm, 1).StatusId = 1))
            ' The mark is cleared before the reset. Timer 1 is the one read back with
            ' StartTimeTick 0.
            CallPrivate(f, "btnCheckReset_Click")
            CallPrivate(f, "btnReset_Click")
            Assert.True(WaitFor(Function() Tmr(dbm, 1).StartTimeTick = 0))
            ' not running: the running timer 2 stays open
            GetPrivate(f, "rdoNotRun").Checked = True
            ' The filter is switched and the list is reloaded before the close button acts, so
            ' timer 2, still running, stays open.
            CallPrivate(f, "LoadList")
            CallPrivate(f, "btnCloseTimer_Click")
            Assert.True(WaitFor(Function() Not C_ProcMessage.IsActiveTimer("MT-III_001")))
            Assert.True(C_ProcMessage.IsActiveTimer("MT-III_002"))
            Assert.Equal(2, Tmr(dbm, 2).StatusId)
        Finally
            KillTimers()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteTakesLapsAndRechainsOrKeepsRunningTimers()
        Dim dbm = FreshDb()
        ' Timers 1, 2 and 3 are chained through their Next and Prev ids, and timer 3 is saved as
        ' running.
        Dim t1 As New C_Timer(dbm, New Point()), t2 As New C_Timer(dbm, New Point()), t3 As New C_Timer(dbm, New Point()) With {.StatusId = 2}
        t1.TimerIdNext = 2 : t2.TimerIdPrev = 1 : t2.TimerIdNext = 3 : t3.TimerIdPrev = 2
        dbm.UpdateTimer(t1) : dbm.UpdateTimer(t2) : dbm.UpdateTimer(t3)
        Dim lap As New C_LAPManage
        lap.ClrLap()
        lap.AddLap(TimeSpan.FromSeconds(3), "a")
        dbm.InsertLapHistory(2, lap)
        Dim f = Manager()
        ClickCell(f, 1, "del")
        Assert.False(dbm.GetTimer(2))
        Assert.False(dbm.SelectAllLapHistory(2))
        ' Deleting timer 2, the middle of the chain 1→2→3, joins its neighbours: 1 now points on
        ' to 3, and 3 points back to 1.
        Assert.Equal({3, 1}, {Tmr(dbm, 1).TimerIdNext, Tmr(dbm, 3).TimerIdPrev})
        ' not running: the running timer 3 stays
        CallPrivate(f, "LoadList")
        GetPrivate(f, "rdoNotRun").Checked = True
        CallPrivate(f, "btnDeleteTimer_Click")
        ' Under not running, timer 1 is deleted and the running timer 3 is kept.
        Assert.Equal({False, True}, {dbm.GetTimer(1), dbm.GetTimer(3)})
        ' a marked row: kept and still marked under not running, deleted under all
        CallPrivate(f, "LoadList")
        Mark(f, 0)
        CallPrivate(f, "btnDeleteTimer_Click")
        ' The marked running row survives the delete under not running, and its mark is still
        ' counted.
        Assert.Equal(1, f.ListCheckcnt)
        GetPrivate(f, "rdoSTSPAll").Checked = True
        CallPrivate(f, "btnDeleteTimer_Click")
        Assert.False(dbm.GetTimer(3))
        f.Close()
    End Sub

    <Fact>
    Public Sub CopyMakesATimerAndCopyAndStartStartsIt()
        WithPrograms()
        Dim dbm As New C_DBMan
        Dim t As New C_Timer(dbm, New Point()) With {.DisplayText = "計測", .CountValue = 60}
        dbm.UpdateTimer(t)
        Dim f = Manager()
        Try
            ClickCell(f, 0, "copy")
            ' The copy takes the display text with コピー added and the same count value, and it is
            ' not opened.
            Assert.Equal({"計測コピー", "60"}, {Tmr(dbm, 2).DisplayText, Tmr(dbm, 2).CountValue.ToString})
            Assert.False(C_ProcMessage.IsActiveTimer("MT-III_002"))
            GetPrivate(f, "cbxCopyStartNow").Checked = True
            GetPrivate(f, "cbxQuickStart").Checked = True
            ' With copy-and-start and quick start checked, the copy, timer 3, is opened and must
            ' reach running.
            ClickCell(f, 0, "copy")
            Assert.True(Open(3))
            Assert.True(WaitFor(Function() Tmr(dbm, 3).StatusId = 2))
        Finally
            KillTimers()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MarksAreSetAndCleared()
        Dim dbm = FreshDb()
        Dim t1 As New C_Timer(dbm, New Point()), t2 As New C_Timer(dbm, New Point())
        Dim f = Manager()
        Dim g = GetPrivate(f, "dgvList")
        Mark(f, 1)
        ' Only row 1 is marked after the click on it. Column 29 is the mark column that Mark
        ' clicks.
        Assert.Equal({False, True}, {CBool(g.Rows(0).Cells(29).Value), CBool(g.Rows(1).Cells(29).Value)})
        Assert.Equal(1, f.ListCheckcnt)
        CallPrivate(f, "btnCheckReset_Click")
        Assert.False(CBool(g.Rows(1).Cells(29).Value))
        Assert.Equal(0, f.ListCheckcnt)
        f.Close()
    End Sub

    <Fact>
    Public Sub ArrowsAndSizeMoveAndResizeTheOpenTimers()
        FreshFolder()
        Dim dbm As New C_DBMan
        Dim t As New C_Timer(dbm, New Point(300, 300))
        Dim p = StartProgram("MT_III.exe", "1")
        Dim f = Manager()
        Dim d = XOpenDisplay(IntPtr.Zero)
        Try
            Assert.True(Open(1))
            CallPrivate(f, "btnRightKey_Click")
            Dim wa = Screen.PrimaryScreen.WorkingArea
            ' The right arrow puts the timer at the top of the working area, 234 pixels in from
            ' its right edge; on a working area 1920 wide that is x 1686, y 0.
            Assert.True(WaitFor(Function() Tmr(dbm, 1).TimerPoint = New Point(wa.Width - 234, 0)))
            ' Alt+Shift+Left, with the keys held on the X display
            XTestFakeKeyEvent(d, XKeysymToKeycode(d, &HFFE9), True, 0) : XTestFakeKeyEvent(d, XKeysymToKeycode(d, &HFFE1), True, 0) : XFlush(d)
            ' The wait's result is not asserted; it only gives the display up to 2 s to report
            ' both keys before Left is sent.
            WaitFor(Function() Control.ModifierKeys = (Keys.Alt Or Keys.Shift), 2000)
            CallPrivate(f, "F_Main_KeyDown", f, New KeyEventArgs(Keys.Left))
            Assert.True(WaitFor(Function() Tmr(dbm, 1).TimerPoint = New Point(0, 0)))
            CallPrivate(f, "btnChangeTimerSize_Click")
            ' The size button has to change the open timer's width to 191.
            Assert.True(WaitFor(Function() Tmr(dbm, 1).Width = 191))
        Finally
            ' The keys are released in Finally, so a failed assertion cannot leave Alt and Shift
            ' held on the display for later tests.
            XTestFakeKeyEvent(d, XKeysymToKeycode(d, &HFFE9), False, 0) : XTestFakeKeyEvent(d, XKeysymToKeycode(d, &HFFE1), False, 0) : XFlush(d)
            KillTimers()
            f.Close()
        End Try
    End Sub

    ''' <summary>A window titled as an open timer that keeps the commands it is sent.</summary>
    Private Class TimerWindow
        Inherits Form
        ''' <summary>
        ''' The lpData string of each WM_COPYDATA the window receives, in order of arrival.
        ''' </summary>
        Public Got As New List(Of String)
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = C_ProcMessage.WM_COPYDATA Then Got.Add(CType(m.GetLParam(GetType(C_ProcMessage.COPYDATASTRUCT)), C_ProcMessage.COPYDATASTRUCT).lpData)
            MyBase.WndProc(m)
        End Sub
    End Class

    <Fact>
    Public Sub TrayMenuHidesShowsAndClosesTheManagerAndTheTimers()
        Dim dbm = FreshDb()
        ' The window is titled with the name made from the new timer's process id, so the manager
        ' treats it as an open timer and sends it commands.
        Dim w As New TimerWindow With {.Text = C_ProcMessage.MakeName(New C_Timer(dbm, New Point()).ProcId)}
        w.Show()
        Dim f = Manager()
        ' Hide all hides the manager and sends the timer SMALL.
        GetPrivate(f, "ttmUVAll").PerformClick()
        Assert.False(f.Visible)
        Assert.True(WaitFor(Function() w.Got.Contains("SMALL")))
        ' the timers alone, while the manager is hidden
        GetPrivate(f, "ttmVTimer").PerformClick()
        Assert.True(WaitFor(Function() w.Got.Contains("BIG")))
        Assert.False(f.Visible)
        GetPrivate(f, "ttmVAll").PerformClick()
        Assert.True(f.Visible)
        ' Show all shows the manager again and sends a third command to the timer.
        Assert.True(WaitFor(Function() w.Got.Count = 3))
        GetPrivate(f, "ttmCMExit").PerformClick()
        ' Exit from the tray menu disposes the manager.
        Assert.True(f.IsDisposed)
        w.Close()
    End Sub

    <Fact>
    Public Sub CloseSavesTheSettings()
        Dim dbm = FreshDb()
        Dim f = Manager()
        f.Location = New Point(40, 50)
        GetPrivate(f, "cbxLinkWakeUp").Checked = True
        CallPrivate(f, "btnClose_Click")
        Dim c As New C_Config(dbm)
        ' The close button writes the form's position and the wake-up box to the configuration
        ' before the form is disposed.
        Assert.Equal({40, 50}, {c.LocationX, c.LocationY})
        Assert.True(c.IsLinkWakeUp)
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub SettingsAreSaved()
        Dim dbm = FreshDb()
        Dim f = Manager()
        GetPrivate(f, "txtBackUpFolder").Text = "/tmp"
        GetPrivate(f, "cbxLinkWakeUp").Checked = True
        CallPrivate(f, "btnSaveConfig_Click")
        ' This box is checked only after the save button, yet it reads back as saved, so it stores
        ' its own change.
        GetPrivate(f, "cbxLinkSmall").Checked = True
        Dim c As New C_Config(dbm)
        Assert.Equal("/tmp", c.BackUpFolderPath)
        Assert.True(c.IsLinkWakeUp AndAlso c.IsWithMainWindow)
        f.Close()
    End Sub

    ''' <summary>
    ''' These native X11 and XTest calls press and release real keys on the display for
    ''' ArrowsAndSizeMoveAndResizeTheOpenTimers; XTestFakeKeyEvent is called with a delay of 0.
    ''' </summary>
    Declare Function XOpenDisplay Lib "libX11.so.6" (n As IntPtr) As IntPtr
    Declare Function XKeysymToKeycode Lib "libX11.so.6" (d As IntPtr, k As IntPtr) As Integer
    Declare Function XFlush Lib "libX11.so.6" (d As IntPtr) As Integer
    Declare Function XTestFakeKeyEvent Lib "libXtst.so.6" (d As IntPtr, k As Integer, p As Boolean, t As IntPtr) As Integer

End Class
