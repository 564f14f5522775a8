Public Class DBManTests

    <Fact>
    Public Sub ResumeReadsTheLapsOfTheLastGroup()
        Dim dbm = FreshDb()
        Dim t As New C_Timer(dbm, New Point(), 60)
        Dim lap As New C_LAPManage
        lap.AddLap(TimeSpan.FromSeconds(1), "first")
        Assert.True(dbm.InsertLapHistory(t.Id, lap))
        lap.ClrLap()
        lap.AddLap(TimeSpan.FromSeconds(2), 5, "second")
        Assert.True(dbm.InsertLapHistory(t.Id, lap))
        Assert.True(dbm.SelectLapHistory(t.Id))
        Dim r = dbm.Tcd.WorkDataSet.Tables(0).Rows
        Assert.Equal(1, r.Count)
        Assert.Equal(2L, r(0)(2))
        Assert.Equal(TimeSpan.FromSeconds(2).Ticks, r(0)(4))
        Assert.Equal("second", r(0)(6))
        Assert.Equal(2, New C_Timer(dbm, t.Id, New Point()).TimerTypeId)
    End Sub

End Class
