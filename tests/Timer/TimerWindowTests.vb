Imports System.Runtime.InteropServices

''' <summary>The timer window: chain on time-out, delete, title, window, the manager's commands, about.</summary>
Public Class TimerWindowTests

    <Fact>
    Public Sub TimeOutStartsTheNextTimerAndTheLinkedApplication()
        Using f = OpenTimer()
            Dim dbm As New C_DBMan
            Dim nxt As New C_Timer(dbm, New Point(300, 10), 60)
            ' The script only creates the file "started", which gives the test proof that the
            ' linked application ran; chmod makes it executable on a Unix-like host.
            File.WriteAllText("notify.sh", "#!/bin/sh" & vbLf & "touch started" & vbLf)
            Process.Start("chmod", "+x notify.sh").WaitForExit()
            ' The linked application gets id 7, the value given to LinkAplId below.
            dbm.Tcd.UpdateData("INSERT INTO T_LinkApl(Id,Name,Path) VALUES(@p0,@p1,@p2)", TcDbClass.FILETYPE.SL3, {7, "notify", Path.GetFullPath("notify.sh")})
            ' The next timer runs in its own process, started with its id, and the test waits up
            ' to 20 s until that process reports it has started.
            Dim p = StartProgram("MT_III.exe", nxt.Id.ToString)
            Try
                Assert.True(WaitFor(Function() C_ProcMessage.IsStarted(nxt.ProcId), 20000))
                CallPrivate(f, "btnSCchange_Click")
                ' Switching to countdown with an input of 1 makes the time-out come quickly.
                Ctl(f, "nudInputTime").Value = 1
                Tmr(f).TimerIdNext = nxt.Id
                Tmr(f).LinkAplId = 7
                CallPrivate(f, "btnStartStop_Click")
                ' Both the script's file and the next timer's stored status are polled for up to
                ' 10 s, since they change in other processes.
                Assert.True(WaitFor(Function() File.Exists("started") AndAlso New C_Timer(dbm, nxt.Id, New Point).StatusId = 2, 10000))
                Assert.Equal(CStatus.StatusValue.TMOUT, GetPrivate(f, "_Status").RunningStatus)
            Finally
                ' The helper process is killed even when an assertion fails.
                p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DeleteFromTheManagerAsksAndRemovesTheTimer()
        Using f = OpenTimer()
            Dim id = Tmr(f).Id
            ' Registered before sending, since the delete confirmation is modal.
            Answer("MessageBoxForm", Sub(d) d.DialogResult = DialogResult.OK)
            Send(f, "DELETE")
            Assert.False(New C_DBMan().GetTimer(id))
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub TitleIsWrittenAsTyped()
        Using f = OpenTimer()
            Assert.Equal("タイマ" & Tmr(f).Id, Stored(f).DisplayText)
            Ctl(f, "txtComment").Text = "Run A"
            ' The title reaches the database as soon as the text changes, with no save click.
            Assert.Equal("Run A", Stored(f).DisplayText)
        End Using
    End Sub

    <Fact>
    Public Sub WindowDragsCompactsAndSavesSizeAndLocation()
        Using f = OpenTimer()
            Dim at = f.Location
            ' A drag from (10,10) to (30,25) moves the form by (20,15).
            CallPrivate(f, "ctrl_MouseDown", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
            CallPrivate(f, "ctrl_MouseMove", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 30, 25, 0))
            Assert.Equal(New Point(at.X + 20, at.Y + 15), f.Location)
            CallPrivate(f, "gbxMain_DoubleClik")
            ' A double click compacts the window to 191 × 88 and stores the new width.
            Assert.Equal(New Size(191, 88), f.Size)
            Assert.Equal(191, Stored(f).Width)
            CallPrivate(f, "btnClose_Click")
            Assert.True(f.IsDisposed)
            ' The dragged location is saved when the window closes.
            Assert.Equal(New Point(at.X + 20, at.Y + 15), Stored(f).TimerPoint)
        End Using
    End Sub

    <Fact>
    Public Sub ManagerCommandsReachTheWindow()
        Using f = OpenTimer()
            Send(f, "LOCATION_40_50")
            Assert.Equal(New Point(40, 50), Stored(f).TimerPoint)
            ' CVIEW switches between the compact and the full view, so the second CVIEW restores
            ' the full one before the stopwatch commands.
            Send(f, "CVIEW")
            Assert.Equal(New Size(191, 88), f.Size)
            Send(f, "CVIEW")
            Send(f, "STSP")
            Assert.Equal(CStatus.StatusValue.RUN, GetPrivate(f, "_Status").RunningStatus)
            CallPrivate(f, "btnLapPause_Click")
            ' Stopping after one lap adds the final lap, making two.
            Send(f, "STSP")
            Assert.Equal(2, Ctl(f, "lbxLapList").Items.Count)
            Send(f, "RST")
            Assert.Equal(0, Ctl(f, "lbxLapList").Items.Count)
            Ctl(f, "cbxVoiceCom").Checked = True
            CallPrivate(f, "btnSave_Click")
            ' FRVC drops the recogniser and clears the stored voice-command setting.
            Send(f, "FRVC")
            Assert.Null(GetPrivate(f, "_VoiceRec"))
            Assert.False(Stored(f).IsVoiceCommand)
            ' REGKEY reloads the key from the database: with none stored, the licence stays off
            Send(f, "REGKEY")
            Assert.Equal("", GetPrivate(f, "_License").RegKey)
            Send(f, "CLOSE")
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub AboutOpensOverTheTimer()
        Using f = OpenTimer()
            CallPrivate(f, "btnHelp_Click")
            ' Single also checks that exactly one About form is open.
            Dim a = Application.OpenForms.OfType(Of F_About).Single()
            Assert.Same(f, a.Owner)
            Assert.Equal("MT_III", Ctl(a, "lblName").Text)
            a.Close()
        End Using
    End Sub

    ''' <summary>Sends a WM_COPYDATA command to the window as the manager does.</summary>
    Private Shared Sub Send(f As F_Main, cmd As String)
        ' cbData counts one more than the command's length, leaving room for a terminator.
        Dim cds As New C_ProcMessage.COPYDATASTRUCT With {.lpData = cmd, .cbData = cmd.Length + 1}
        Dim p = Marshal.AllocHGlobal(Marshal.SizeOf(cds))
        Marshal.StructureToPtr(cds, p, False)
        ' WndProc is called directly and handles the message before returning, so the memory can
        ' be freed right after.
        CallPrivate(f, "WndProc", Message.Create(f.Handle, C_ProcMessage.WM_COPYDATA, IntPtr.Zero, p))
        Marshal.FreeHGlobal(p)
    End Sub

End Class
