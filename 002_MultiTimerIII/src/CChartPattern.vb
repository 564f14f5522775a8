''' <summary>
''' Holds one chart series type together with a display string kept as JPName, both set by the
''' constructor and replaceable through the properties, which store whatever they receive without
''' checks.
''' </summary>
Public Class CChartPattern
    Private pSeriesChartType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
    Private pJPName As String
    Public Property SeriesChartType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
        Get
            Return pSeriesChartType
        End Get
        Set(value As System.Windows.Forms.DataVisualization.Charting.SeriesChartType)
            pSeriesChartType = value
        End Set
    End Property
    Public Property JPName As String
        Get
            Return pJPName
        End Get
        Set(value As String)
            pJPName = value
        End Set
    End Property
    ''' <summary>
    ''' The name argument is stored as given, so a null or empty string stays that way until JPName
    ''' is set again.
    ''' </summary>
    Public Sub New(seriesChartType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType, jn As String)
        pSeriesChartType = seriesChartType
        pJPName = jn
    End Sub
End Class
