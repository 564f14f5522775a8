''' <summary>
''' The manager's licensed jobs, begun at the handlers and classes behind the licence check: the
''' panels stay disabled as the licence (no key) leaves them.
''' </summary>
Public Class ManagerLicensedJobTests

    ''' <summary>
    ''' Builds one lap group and stores it for the timer. The list is cleared first, so it holds
    ''' only the given laps, each labelled "t". For example, Laps(d, tm, 3, 4) stores laps of 3 s
    ''' and 4 s. The result of InsertLapHistory is returned unchanged.
    ''' </summary>
    Private Shared Function Laps(d As C_DBMan, tm As C_Timer, ParamArray seconds() As Integer) As Boolean
        Dim lap As New C_LAPManage
        lap.ClrLap()
        For Each s In seconds
            lap.AddLap(TimeSpan.FromSeconds(s), "t")
        Next
        Return d.InsertLapHistory(tm.Id, lap)
    End Function

    <Fact>
    Public Sub TimersAndTheirLapsAreImportedFromABackup()
        ' src is filled inside the setup callback so that its Id and text can be read after the
        ' manager is open.
        Dim src As C_Timer = Nothing
        Dim f = ManagerDataJobTests.StartManager(Sub(d)
                                                     src = New C_Timer(d, New Point()) With {.DisplayText = "元"}
                                                     d.UpdateTimer(src)
                                                     Laps(d, src, 3, 4)
                                                 End Sub)
        Dim bk = Path.Combine(Directory.GetCurrentDirectory(), "bk")
        Directory.CreateDirectory(bk)
        ' The copy is taken after setup has stored src and its two laps, so the backup holds that
        ' timer for the import dialog to list.
        File.Copy("Data/PmtIII_001.sl3", Path.Combine(bk, "BK1_PmtIII_001.sl3"))
        GetPrivate(f, "txtBackUpFolder").Text = bk
        ' Only the import dialog is acted on: its first timer row is selected, imported, and the
        ' dialog is confirmed with OK.
        Dim t = ManagerDataJobTests.Drive(Sub(fm)
                                              If TypeOf fm IsNot D_InportTimer Then Return
                                              GetPrivate(fm, "dgvTimer").Rows(0).Selected = True
                                              CallPrivate(fm, "btnInport_Click")
                                              CallPrivate(fm, "OK_Button_Click")
                                          End Sub, DialogResult.OK, DialogResult.OK)
        ' The driver answers the dialog while this call is running, so the import is finished when
        ' the call returns and the driver can be stopped.
        CallPrivate(f, "btnOpenInport_Click")
        t.Stop()
        Dim dbm As C_DBMan = GetPrivate(f, "_dbm")
        ' The imported timer is expected to take the next Id after src, and it is read back from
        ' the manager's own database.
        Dim copy As New C_Timer(dbm, src.Id + 1, New Point())
        Assert.Equal("元", copy.DisplayText)
        Assert.True(dbm.SelectAllLapHistory(copy.Id))
        ' SelectAllLapHistory loads the copy's laps into Tcd, and the two rows are the 3 s and 4 s
        ' laps brought over with it.
        Assert.Equal(2, dbm.Tcd.GetDataCount())
        ' The backup is opened directly as its own database to check that the import wrote nothing
        ' into it.
        Dim backup As New C_DBMan(New TcDbClass(C_DBVersion.GetConstrFullPath(Path.Combine(bk, "BK1_PmtIII_001.sl3")), TcDbClass.FILETYPE.SL3, ""))
        Assert.False(backup.GetTimer(copy.Id))   ' the backup file is left as it was
        f.Close()
    End Sub

    <Fact>
    Public Sub TimersAndAnApplicationAreLinkedAndUnlinked()
        Dim a As C_Timer = Nothing, b As C_Timer = Nothing
        Dim f = ManagerDataJobTests.StartManager(Sub(d)
                                                     ' Only a is saved through UpdateTimer. b is later
                                                     ' read back by its Id all the same, so its
                                                     ' constructor already stores it.
                                                     a = New C_Timer(d, New Point()) With {.TimerTypeId = 2}
                                                     d.UpdateTimer(a)
                                                     b = New C_Timer(d, New Point())
                                                 End Sub)
        Dim dbm As C_DBMan = GetPrivate(f, "_dbm")
        ManagerDataJobTests.ShowTabOf(f, "dgvBase")
        GetPrivate(f, "txtAplName").Text = "エディタ"
        GetPrivate(f, "txtAplFile").Text = "/usr/bin/editor"
        ' Adds an application built from the name and path boxes. dgvApl then holds exactly one
        ' row, whose first cell is the Id used for the link.
        CallPrivate(f, "btnAddApl_Click")
        Dim apl As DataGridView = GetPrivate(f, "dgvApl")
        Assert.Equal(1, apl.Rows.Count)
        ' The link is made from three selections: base row 0 as timer a, link row 1 as timer b,
        ' and application row 0. The two check boxes include both the timer part and the
        ' application part of the link.
        GetPrivate(f, "dgvBase").Rows(0).Selected = True
        Dim lnk As DataGridView = GetPrivate(f, "dgvLink")
        lnk.CurrentCell = lnk.Rows(1).Cells(0)   ' as a click on the row
        apl.Rows(0).Selected = True
        GetPrivate(f, "cbxSelectLinkTimer").Checked = True
        GetPrivate(f, "cbxSelectLinkApl").Checked = True
        CallPrivate(f, "btnSetLink_Click")
        ' The timers are re-read from the database so that the asserts see what was stored, not
        ' the objects created in setup.
        Dim ra As New C_Timer(dbm, a.Id, New Point())
        Assert.Equal(b.Id, ra.TimerIdNext)
        Assert.Equal(CInt(apl.Rows(0).Cells(0).Value), ra.LinkAplId)
        Assert.Equal(a.Id, New C_Timer(dbm, b.Id, New Point()).TimerIdPrev)

        GetPrivate(f, "dgvBase").Rows(0).Selected = True
        ' Removing the link from a's base row clears both ends of the chain and the application
        ' link, each back to -1.
        CallPrivate(f, "btnRemoveLink_Click")
        ra = New C_Timer(dbm, a.Id, New Point())
        Assert.Equal({-1, -1}, {ra.TimerIdNext, ra.LinkAplId})
        Assert.Equal(-1, New C_Timer(dbm, b.Id, New Point()).TimerIdPrev)
        apl.Rows(0).Selected = True
        CallPrivate(f, "btnDelApl_Click")
        ' With its only application deleted, GetLinkApl finds no rows and returns False.
        Assert.False(dbm.GetLinkApl())
        f.Close()
    End Sub

    <Fact>
    Public Sub SpokenCommandsCreateWakeOperateAndArrange()
        Dim f = ManagerDataJobTests.StartManager(Sub(d)
                                                     Dim tm As New C_Timer(d, New Point())
                                                 End Sub)
        ' the timer program as a script that notes the command line it is started with
        File.WriteAllText("MT_III.exe", "#!/bin/sh" & vbLf & "echo ""$@"" >> args.txt" & vbLf)
        ' The script must be executable before recognition starts, so the call waits for chmod to
        ' finish.
        Process.Start("chmod", "+x MT_III.exe").WaitForExit()
        ' Voice commands must be switched on before _VoiceRec's engine is read.
        GetPrivate(f, "cbxVoiceCom").Checked = True
        Dim engine = GetPrivate(GetPrivate(f, "_VoiceRec"), "_Engine")
        ' The digits 9 and 0 are given one after the other, which makes the count 90 and gives the
        ' first recorded command line "CD 90". The words after that start the stored timer, which
        ' is recorded as "1".
        For Each w In {"作成", "数値", "9", "0", "確定", "実行", "終わり", "起動", "呼び出し"}
            engine.EmulateRecognize(w)
        Next
        ' WaitFor keeps pumping messages until the script has appended both command lines, or
        ' until 5 s have passed.
        Assert.True(WaitFor(Function() File.Exists("args.txt") AndAlso File.ReadAllLines("args.txt").Length = 2))
        Assert.Equal({"CD 90", "1"}, File.ReadAllLines("args.txt"))
        engine.EmulateRecognize("操作")
        ' This second command moves the list filter to the not-running option.
        engine.EmulateRecognize("稼働中以外")
        Assert.True(GetPrivate(f, "rdoNotRun").Checked)
        For Each w In {"終わり", "一覧", "右へ"}
            engine.EmulateRecognize(w)
        Next
        ' The last three words set the window arrangement mode to RIGHT.
        Assert.Equal(F_Main.PDLM.RIGHT, GetPrivate(f, "_ProcDispLocationMode"))
        GetPrivate(f, "cbxVoiceCom").Checked = False
        f.Close()
    End Sub

    <Fact>
    Public Sub UserVoiceCommandIsAddedUpdatedAndDeleted()
        Dim f = ManagerDataJobTests.StartManager()
        Dim dbm As C_DBMan = GetPrivate(f, "_dbm")
        ManagerDataJobTests.ShowTabOf(f, "dgvDefinableVCList")
        Dim dvc As DataGridView = GetPrivate(f, "dgvDefinableVCList")
        ' Row 2 of the definable list becomes the current row, and the click handler copies it
        ' into the fields that btnAddUVC_Click uses.
        dvc.CurrentCell = dvc.Rows(2).Cells(0)
        ' Nothing is passed for both arguments because CallPrivate would otherwise supply
        ' EventArgs.Empty, and that is not a MouseEventArgs.
        CallPrivate(f, "dgvDefinableVCList_MouseClick", Nothing, Nothing)
        GetPrivate(f, "txtUserVC").Text = "つくる"
        CallPrivate(f, "btnAddUVC_Click")
        Assert.True(dbm.GetUserVoiceCommand())
        ' Skip(1) drops the first column of the stored row. The next two values come from the
        ' chosen definable command and the last is the typed text.
        Assert.Equal({"2", "0203", "つくる"}, dbm.Tcd.WorkDataSet.Tables(0).Rows(0).ItemArray.Skip(1).Select(Function(o) CStr(o)).ToArray())
        GetPrivate(f, "dgvUserVCList").Rows(0).Selected = True
        ' Clicking the selected user row loads it for editing, so btnUpdUVC_Click changes that row
        ' rather than adding a new one.
        CallPrivate(f, "dgvUserVCList_MouseClick", Nothing, Nothing)
        GetPrivate(f, "txtUserVC").Text = "こしらえる"
        CallPrivate(f, "btnUpdUVC_Click")
        Assert.True(dbm.GetUserVoiceCommand())
        Assert.Equal("こしらえる", dbm.Tcd.WorkDataSet.Tables(0).Rows(0)(3))
        GetPrivate(f, "dgvUserVCList").Rows(0).Selected = True
        CallPrivate(f, "btnDelUVC_Click")
        ' After the only user command is deleted, GetUserVoiceCommand finds no rows and returns
        ' False.
        Assert.False(dbm.GetUserVoiceCommand())
        f.Close()
    End Sub

    <Fact>
    Public Sub LapViewerDrawsTheLapsAverageAndComparisonOfTenGroups()
        Dim f = ManagerDataJobTests.StartManager(Sub(d)
                                                     Dim tm As New C_Timer(d, New Point())
                                                     ' Group g holds laps of g and 2g seconds, so group 3
                                                     ' is 3 s and 6 s, and group 10 is 10 s and 20 s.
                                                     For g = 1 To 10
                                                         Laps(d, tm, g, 2 * g)
                                                     Next
                                                 End Sub)
        CallPrivate(f, "btnShowView_Click")
        Dim v As F_ViewLap = GetPrivate(f, "_ViewLapF")
        Assert.True(v.IsShown)
        ' The chart Y values are fractions of a day, so they are multiplied by 86400 and rounded
        ' to get seconds. For example, 2/86400 becomes 2.0.
        Dim secs = Function(s As Object) Enumerable.Range(0, s.Points.Count).Select(Function(i) Math.Round(CDbl(s.Points(i).YValues(0)) * 86400, 1)).ToArray()
        Dim grp As DataGridView = GetPrivate(v, "dgvLapGrp")
        Assert.Equal(10, grp.Rows.Count)
        grp.CurrentCell = grp.Rows(1).Cells(0)
        ' Making row 1 current shows the second group, with laps of 2 s and 4 s. The new-row
        ' placeholder is left out of the count.
        Assert.Equal(2, CType(GetPrivate(v, "dgvLap"), DataGridView).Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Dim sel = GetPrivate(v, "chtSelected")
        ' DataBind fills the series from their data source before their points are read.
        sel.DataBind()
        Assert.Equal({2.0, 4.0}, secs(sel.Series(0)))

        Dim clx As CheckedListBox = GetPrivate(v, "clxLapGrpNo")
        For i = 0 To 9
            clx.SetItemChecked(i, True)
        Next
        GetPrivate(v, "cbxAvg").Checked = True
        CallPrivate(v, "btnChartA_Click")
        Dim cmp = GetPrivate(v, "chtLap")
        cmp.DataBind()
        ' The chart has one series for each of the ten checked groups and a last one for the
        ' average.
        Assert.Equal(11, cmp.Series.Count)
        Assert.Equal({10.0, 20.0}, secs(cmp.Series(9)))
        ' The average of the first laps is 1 through 10 over 10, which is 5.5, and of the second
        ' laps it is 2 through 20 over 10, which is 11.
        Assert.Equal({5.5, 11.0}, secs(cmp.Series(10)))   ' the average of the ten groups

        Dim clx2 As CheckedListBox = GetPrivate(v, "clxLapGrpNo2")
        clx2.SetItemChecked(0, True)
        clx2.SetItemChecked(2, True)
        CallPrivate(v, "btnChartB_Click")
        Dim tot = GetPrivate(v, "chtTotal")
        tot.DataBind()
        ' With groups 1 and 3 checked, series 0 holds each group's first lap (1 s and 3 s) and
        ' series 1 its second lap (2 s and 6 s).
        Assert.Equal({1.0, 3.0}, secs(tot.Series(0)))   ' first laps stacked under
        Assert.Equal({2.0, 6.0}, secs(tot.Series(1)))   ' the second laps
        ' the totals of all timers, where a later timer's second group has more laps
        Dim dbm As C_DBMan = GetPrivate(f, "_dbm"), tm2 As New C_Timer(dbm, New Point())
        ' tm2 gets two groups: a single 1 s lap, then laps of 1 s, 2 s and 3 s.
        Laps(dbm, tm2, 1) : Laps(dbm, tm2, 1, 2, 3)
        GetPrivate(v, "cbxOtherTimerTotal").Checked = True
        ' Items 10 and 11 exist only once tm2's two groups are listed with the ten earlier ones.
        For Each i In {0, 1, 10, 11}
            clx2.SetItemChecked(i, True)
        Next
        CallPrivate(v, "btnChartB_Click")
        Assert.Equal(4, CType(GetPrivate(v, "_dbmc"), C_DBManChart).ComparePivotTable.Rows.Count)
        ' the average and the other timers exclude each other: the box checked last stays
        GetPrivate(v, "cbxOtherTimer").Checked = True
        GetPrivate(v, "cbxInComAvg").Checked = True
        ' Checking the average box after the other-timer box unchecks the other-timer box.
        Assert.Equal({True, False}, {GetPrivate(v, "cbxInComAvg").Checked, GetPrivate(v, "cbxOtherTimer").Checked})
        v.Close()
        f.Close()
    End Sub

End Class
