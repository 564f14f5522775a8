Public Class LapManageTests

    <Fact>
    Public Sub StackedAndAverageLapsComeFromTheLapLog()
        Dim lap As New C_LAPManage
        lap.AddLap(TimeSpan.FromSeconds(4), "")
        lap.AddLap(TimeSpan.FromSeconds(6), "")
        Assert.Equal(TimeSpan.FromSeconds(10), lap.GetStkLapTimespan())
        Assert.Equal(TimeSpan.FromSeconds(5), lap.GetAvgLapTimespan())
        lap.ClrLap()
        Assert.Equal(TimeSpan.Zero, lap.GetAvgLapTimespan())
    End Sub

End Class
