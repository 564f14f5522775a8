Public Class ChartSeriesTests

    <Fact>
    Public Sub TypedGroupSeriesBindsItsColumnByName()
        Dim t As New DataTable
        t.Columns.Add("LapNo", GetType(Integer))
        t.Columns.Add("Group1", GetType(DateTime))
        t.Rows.Add(1, New DateTime(TimeSpan.FromSeconds(4).Ticks))
        t.Rows.Add(2, New DateTime(TimeSpan.FromSeconds(6).Ticks))
        Dim c As New Chart With {.DataSource = t}
        c.Series.Add(New C_ChartSeries().ChartSeriesHotTime("Group1", "A", SeriesChartType.Column))
        c.DataBind()
        Assert.Equal(SeriesChartType.Column, c.Series("Group1").ChartType)
        Assert.Equal(2.0, c.Series("Group1").Points(1).XValue)
        Assert.Equal(6.0, c.Series("Group1").Points(1).YValues(0) * 86400, 6)
    End Sub

End Class
