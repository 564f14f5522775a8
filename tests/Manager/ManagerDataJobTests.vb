''' <summary>
''' The manager's backup, restore, licence key, lap groups, lap CSV template and About, from F_Main
''' shown as at start. Message boxes are answered from a timer (they block under Mono).
''' </summary>
Public Class ManagerDataJobTests

    ''' <summary>Creates and shows the manager in a fresh folder, as My.Application does.</summary>
    Friend Shared Function StartManager(Optional setup As Action(Of C_DBMan) = Nothing) As F_Main
        Dim dbm = FreshDb()
        If setup IsNot Nothing Then setup(dbm)
        Dim f As New F_Main
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' From a timer: answers each message box in turn, and hands every other form that opens to act
    ''' (posted, so the timer keeps answering the boxes act opens).
    ''' </summary>
    Friend Shared Function Drive(act As Action(Of Form), ParamArray answers() As DialogResult) As Timer
        Dim q As New Queue(Of DialogResult)(answers), seen As New List(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each fm In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If seen.Contains(fm) OrElse Not fm.Visible Then Continue For
                                   seen.Add(fm)
                                   If fm.GetType().Name = "MessageBoxForm" Then
                                       fm.DialogResult = If(q.Count > 0, q.Dequeue(), DialogResult.Cancel)
                                   ElseIf act IsNot Nothing Then
                                       fm.BeginInvoke(Sub() act(fm))
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Selects the tab page that holds the control, as the user does before clicking it.</summary>
    Friend Shared Sub ShowTabOf(f As F_Main, controlName As String)
        Dim p As Control = GetPrivate(f, controlName)
        Do Until TypeOf p Is TabPage
            p = p.Parent
        Loop
        GetPrivate(f, "tabMenu").SelectedTab = p
    End Sub

    <Fact>
    Public Sub BackUpToTheChosenFolderAndRestore()
        Dim f = StartManager(Sub(d)
                                 Dim first As New C_Timer(d, New Point())
                             End Sub)
        Dim dbm As C_DBMan = GetPrivate(f, "_dbm")
        Dim bk = Path.Combine(Directory.GetCurrentDirectory(), "bk")
        Directory.CreateDirectory(bk)
        GetPrivate(f, "txtBackUpFolder").Text = bk   ' what the folder dialog leaves
        ShowTabOf(f, "btnDBBackUp")
        Dim t = Drive(Nothing, DialogResult.OK)
        CallPrivate(f, "btnDBBackUp_Click")
        Assert.Single(Directory.GetFiles(bk, "BK*_PmtIII_001.sl3"))
        Assert.Equal(1, GetPrivate(f, "lbxRestoreList").Items.Count)

        Dim added As New C_Timer(dbm, New Point())
        GetPrivate(f, "lbxRestoreList").SelectedIndex = 0
        t.Stop() : t = Drive(Nothing, DialogResult.Yes, DialogResult.OK, DialogResult.OK)
        ' Application.Restart, the last step, is not supported inside the test host and lands in the Catch
        CallPrivate(f, "btnDBRestore_Click")
        t.Stop()
        Assert.Equal(2, Directory.GetFiles(bk, "BK*_PmtIII_001.sl3").Length)
        Assert.True(dbm.GetTimer(1))
        Assert.False(dbm.GetTimer(added.Id))
        f.Close()
    End Sub

    <Fact>
    Public Sub WrongKeyIsRefusedAndRemovingTheKeyClearsTheLinks()
        Dim a As C_Timer = Nothing, b As C_Timer = Nothing
        Dim f = StartManager(Sub(d)
                                 a = New C_Timer(d, New Point()) : b = New C_Timer(d, New Point())
                                 a.TimerIdNext = b.Id : b.TimerIdPrev = a.Id
                                 d.UpdateTimer(a) : d.UpdateTimer(b)
                             End Sub)
        Dim dbm As C_DBMan = GetPrivate(f, "_dbm")
        Dim t = Drive(Nothing, DialogResult.OK, DialogResult.Yes)
        GetPrivate(f, "txtRegKey").Text = "WRONG-KEY"
        CallPrivate(f, "btnUpdateRegKey_Click")
        Assert.Equal("", dbm.GetRegKey())
        Assert.Equal(b.Id, New C_Timer(dbm, a.Id, New Point()).TimerIdNext)
        GetPrivate(f, "txtRegKey").Text = ""
        CallPrivate(f, "btnUpdateRegKey_Click")
        t.Stop()
        Assert.Equal("", dbm.GetRegKey())
        Assert.Equal(-1, New C_Timer(dbm, a.Id, New Point()).TimerIdNext)
        Assert.Equal(-1, New C_Timer(dbm, b.Id, New Point()).TimerIdPrev)
        Assert.False(GetPrivate(f, "pnlLinkTAB").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub LapGroupsAreListedAndDeletedAndTheCsvTemplateIsWritten()
        Dim f = StartManager(Sub(d)
                                 Dim tm As New C_Timer(d, New Point())
                                 For g = 1 To 2
                                     Dim lap As New C_LAPManage
                                     lap.ClrLap()
                                     lap.AddLap(TimeSpan.FromSeconds(g), "g" & g)
                                     d.InsertLapHistory(tm.Id, lap)
                                 Next
                             End Sub)
        Dim grid As DataGridView = GetPrivate(f, "dgvGrpList")
        Assert.Equal(2, grid.Rows.Count)
        grid.Rows(0).Selected = True
        Dim t = Drive(Nothing, DialogResult.Yes)
        CallPrivate(f, "btnDelGrp_Click")
        t.Stop()
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal(2, CInt(grid.Rows(0).Cells(1).Value))

        Dim csv = Path.Combine(Directory.GetCurrentDirectory(), "LapDataTEMP.csv")
        GetPrivate(f, "txtTempCSVOutFolder").Text = csv   ' what the folder dialog leaves
        CallPrivate(f, "btnTempCSVOut_Click")
        Dim lines = File.ReadAllLines(csv, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.StartsWith("順番,", lines(0))
        Assert.Equal(13, lines(1).Split(","c).Length)   ' the 13 columns InCsv reads
        f.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndCloses()
        Dim f = StartManager()
        Dim name As String = Nothing
        Dim t = Drive(Sub(fm)
                          If TypeOf fm Is F_About Then name = GetPrivate(fm, "lblName").Text : CallPrivate(fm, "OK_Button_Click")
                      End Sub)
        CallPrivate(f, "btnAboutMe_Click")
        t.Stop()
        Assert.Equal("MultiTimerIII", name)
        f.Close()
    End Sub

End Class
