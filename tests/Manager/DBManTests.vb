''' <summary>
''' Drives the database layer and the status logic directly on a fresh database. A timer is saved,
''' read back field by field, given a lap and deleted, and its lap history must go with it. CStatus
''' is walked through its transitions and its mapping to stored status numbers, and two saved laps
''' are read back as one lap group.
''' </summary>
Public Class DBManTests

    <Fact>
    Public Sub TimerIsAddedReadUpdatedAndDeletedWithItsLaps()
        Dim dbm = FreshDb()
        Dim t As New C_Timer(dbm, New Point(10, 20))
        Assert.Equal(1, t.Id)
        Assert.Equal(1, t.ProcId)
        t.DisplayText = "計測"
        t.IsAlarm = True
        t.CountValue = 90
        Assert.True(dbm.UpdateTimer(t))
        Dim r As New C_Timer(dbm, t.Id, New Point())
        Assert.Equal("計測", r.DisplayText)
        Assert.True(r.IsAlarm)
        Assert.Equal(90D, r.CountValue)
        Assert.Equal(New Point(10, 20), r.TimerPoint)
        Dim lap As New C_LAPManage
        lap.ClrLap()
        lap.AddLap(TimeSpan.FromSeconds(3), "a")
        Assert.True(dbm.InsertLapHistory(t.Id, lap))
        Assert.True(r.DeleteTimer())
        Assert.False(dbm.GetTimer(t.Id))
        Assert.False(dbm.SelectAllLapHistory(t.Id))
        ' Once its timer is gone, the freed process id 1 is handed out again.
        Assert.Equal(1, dbm.GetProcId())
    End Sub

    <Fact>
    Public Sub SixStatusesDriveCStatus()
        Dim st As New CStatus(FreshDb())
        Assert.Equal(CStatus.StatusValue.RUN, st.PushStartStop())
        Assert.Equal(CStatus.StatusValue.LAP, st.PushLap())
        Assert.Equal(CStatus.StatusValue.IDLE, st.PushStartStop())
        st.RunningStatus = CStatus.StatusValue.RUN
        Assert.Equal(CStatus.StatusValue.TMOUT, st.TimeOut())
        Assert.Equal(6, st.GetInnerStatus2DB(CStatus.StatusValue.TMOUT))
        Assert.Equal(CStatus.StatusValue.SUSPEND, st.GetDbsts2InnerSts(5))
    End Sub

    <Fact>
    Public Sub LapGroupIsSavedAndReadBack()
        Dim dbm = FreshDb()
        Dim t As New C_Timer(dbm, New Point())
        Dim lap As New C_LAPManage
        lap.ClrLap()
        lap.AddLap(TimeSpan.FromSeconds(4), "run")
        lap.AddLap(TimeSpan.FromSeconds(6), "run")
        Assert.True(dbm.InsertLapHistory(t.Id, lap))
        Dim chart As New C_DBManChart(dbm.Tcd)
        Assert.True(chart.SelectLapGrp(t))
        Dim g = chart.GrpTable.Rows(0)
        Assert.Equal(1, g("LapGrpId"))
        Assert.Equal(2, g("Cont"))
        ' Total adds the group's laps, 4 s + 6 s = 10 s, and is kept as text.
        Assert.Equal("00:00:10.000", g("Total"))
        ' One group has been saved, so the next group id is 2.
        Assert.Equal(2, dbm.GetNewLapGrpId(t.Id))
    End Sub

End Class
