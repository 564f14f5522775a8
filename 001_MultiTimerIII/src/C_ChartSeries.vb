' Builds preconfigured Series objects for a Windows Forms chart bound to lap data: line series on
' the LapNo column for one target, an average and an overall average, and stacked or total series
' on the Title column. Each parameterised getter builds a brand-new Series through its private Set
' helper, stores it in the matching field and returns it, so two reads give two separate objects.
' PointLabelAvgVisible and PointLabelSumVisible are read only while a series is built, so they
' must be set before the getter that uses them. Most setters store the caller's series, but the
' HotTime setters append to pChartSeriesList instead.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class C_ChartSeries
    ''' <summary>
    ''' Holds the series built by the last read of the default property.
    ''' </summary>
    Private pChartSeriesMain As Series
    ''' <summary>
    ''' Filled only by the HotTime setters; no getter reads it.
    ''' </summary>
    Private pChartSeriesList As List(Of Series)
    Private pChartSeriesAvg As Series
    Private pChartSeriesAvgAll As Series
    ''' <summary>
    ''' Working series for the HotTime getters; each read replaces it.
    ''' </summary>
    Private pChartSeriesWK As Series
    Private pChartSeriesSumAvg As Series
    ''' <summary>
    ''' Shared by ChartSeriesStack and ChartSeriesStackSum, so reading one replaces the series the
    ''' other returned last.
    ''' </summary>
    Private pChartSeriesStack As Series
    Private pPointLabelAvgVisible As Boolean
    Private pPointLabelSumVisible As Boolean

    Public Sub New()
        Try
            pChartSeriesList = New List(Of Series)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Default property, so chartSeries("col") builds a red-marker line for column col whose labels
    ''' are always shown, whatever PointLabelAvgVisible says.
    ''' </summary>
    Default Public Property ChartSeriesMain(nm As String) As Series
        Get
            SetBaseOne(nm)
            Return pChartSeriesMain
        End Get
        Set(ByVal value As Series)
            pChartSeriesMain = value
        End Set
    End Property

    ''' <summary>
    ''' regend only feeds the legend text and nm is the bound Y column; this form does not assign
    ''' the series Name, unlike the three-argument form.
    ''' </summary>
    Public Property ChartSeriesHotTime(nm As String, regend As String) As Series
        Get
            SetBase(nm, regend)
            Return pChartSeriesWK
        End Get
        Set(ByVal value As Series)
            ' Appends rather than replacing pChartSeriesWK, so the next get still builds a fresh
            ' series.
            pChartSeriesList.Add(value)
        End Set
    End Property
    ''' <summary>
    ''' As above, drawn as typ and named nm so that the chart finds it by its column.
    ''' </summary>
    Public Property ChartSeriesHotTime(nm As String, regend As String, typ As SeriesChartType) As Series
        Get
            SetBase(nm, regend)
            pChartSeriesWK.Name = nm
            pChartSeriesWK.ChartType = typ
            Return pChartSeriesWK
        End Get
        Set(ByVal value As Series)
            pChartSeriesList.Add(value)
        End Set
    End Property
    Public Property ChartSeriesAvg(nm As String) As Series
        Get
            SetAvg(nm)
            Return pChartSeriesAvg
        End Get
        Set(ByVal value As Series)
            pChartSeriesAvg = value
        End Set
    End Property
    ''' <summary>
    ''' Same as the one-argument form, then names the series nm and overrides the Line type with
    ''' typ.
    ''' </summary>
    Public Property ChartSeriesAvg(nm As String, typ As SeriesChartType) As Series
        Get
            SetAvg(nm)
            pChartSeriesAvg.Name = nm
            pChartSeriesAvg.ChartType = typ
            Return pChartSeriesAvg
        End Get
        Set(ByVal value As Series)
            pChartSeriesAvg = value
        End Set
    End Property
    Public Property ChartSeriesAvgAll(nm As String) As Series
        Get
            SetAvgAll(nm)
            Return pChartSeriesAvgAll
        End Get
        Set(ByVal value As Series)
            pChartSeriesAvgAll = value
        End Set
    End Property
    Public Property ChartSeriesAvgAll(nm As String, typ As SeriesChartType) As Series
        Get
            SetAvgAll(nm)
            pChartSeriesAvgAll.Name = nm
            pChartSeriesAvgAll.ChartType = typ
            Return pChartSeriesAvgAll
        End Get
        Set(ByVal value As Series)
            pChartSeriesAvgAll = value
        End Set
    End Property

    Public Property ChartSeriesSumAvg(nm As String) As Series
        Get
            SetSumAvg(nm)

            Return pChartSeriesSumAvg
        End Get
        Set(ByVal value As Series)
            pChartSeriesSumAvg = value
        End Set
    End Property

    Public Property PointLabelAvgVisible() As Boolean
        Get
            Return pPointLabelAvgVisible
        End Get
        Set(ByVal value As Boolean)
            pPointLabelAvgVisible = value
        End Set
    End Property

    Public Property PointLabelSumVisible() As Boolean
        Get
            Return pPointLabelSumVisible
        End Get
        Set(ByVal value As Boolean)
            pPointLabelSumVisible = value
        End Set
    End Property

    ''' <summary>
    ''' nm serves as series name, legend text and Y column, while X comes from the Title column.
    ''' </summary>
    Public Property ChartSeriesStack(nm As String, typ As SeriesChartType) As Series
        Get
            ' The field, not SetBaseStack's result, is returned, so if configuration fails midway
            ' the partly configured series is still handed back.
            SetBaseStack(nm, typ)
            Return pChartSeriesStack
        End Get
        Set(ByVal value As Series)
            pChartSeriesStack = value
        End Set
    End Property

    ''' <summary>
    ''' Bound to the Total column and left unnamed; it writes the same field as ChartSeriesStack.
    ''' </summary>
    Public Property ChartSeriesStackSum(typ As SeriesChartType) As Series
        Get
            SetBaseStackSum(typ)
            Return pChartSeriesStack
        End Get
        Set(ByVal value As Series)
            pChartSeriesStack = value
        End Set
    End Property


    ''' <summary>
    ''' Blue circle markers set this line apart from the red one built by SetBaseOne; Y values are
    ''' typed as DateTime so LabelFormat can show them as times.
    ''' </summary>
    Private Sub SetBase(colname As String, regend As String)
        Try
            pChartSeriesWK = New Series
            pChartSeriesWK.ChartType = SeriesChartType.Line
            ' Empty points are drawn in the green dashed style set on this line and the next.
            pChartSeriesWK.EmptyPointStyle.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            pChartSeriesWK.EmptyPointStyle.Color = System.Drawing.Color.Green
            ' Label visibility follows the average flag, not the sum flag.
            pChartSeriesWK.IsValueShownAsLabel = pPointLabelAvgVisible
            pChartSeriesWK.YValueType = ChartValueType.DateTime
            pChartSeriesWK.MarkerStyle = MarkerStyle.Circle
            pChartSeriesWK.MarkerSize = 10
            pChartSeriesWK.MarkerColor = Drawing.Color.Blue
            pChartSeriesWK.XValueMember = "LapNo"
            pChartSeriesWK.YValueMembers = colname
            ' Shows hours, minutes, seconds and milliseconds, matching the other time-valued
            ' series.
            pChartSeriesWK.LabelFormat = "HH:mm:ss.fff"
            pChartSeriesWK.LegendText = "対象" & "(" & regend & ")"
            pChartSeriesWK.BorderWidth = 2

        Catch ex As Exception

        End Try
    End Sub
    Private Function SetBaseStack(colname As String, typ As SeriesChartType) As Series
        Try
            pChartSeriesStack = New Series
            With pChartSeriesStack
                .Name = colname
                .ChartType = typ
                .IsValueShownAsLabel = pPointLabelSumVisible
                .XValueMember = "Title"
                .YValueMembers = colname
                ' Stacked bar and column charts plot the time values and label them as times; any
                ' other type labels each point with its percentage share to one decimal place.
                Select Case typ
                    Case SeriesChartType.StackedBar, SeriesChartType.StackedColumn
                        .YValueType = ChartValueType.DateTime
                        .LabelFormat = "HH:mm:ss.fff"
                    Case Else
                        .Label = "#PERCENT{P1}"
                End Select

                .LegendText = colname
            End With
            SetBaseStack = pChartSeriesStack

        Catch ex As Exception
            SetBaseStack = Nothing

        End Try
    End Function

    Private Function SetBaseStackSum(typ As SeriesChartType) As Series
        Try
            pChartSeriesStack = New Series
            With pChartSeriesStack
                .ChartType = typ
                .IsValueShownAsLabel = pPointLabelSumVisible
                .XValueMember = "Title"
                .YValueMembers = "Total"
                Select Case typ
                    ' Here the time branch matches plain Bar and Column, so a stacked type falls
                    ' to the percent label.
                    Case SeriesChartType.Bar, SeriesChartType.Column
                        .YValueType = ChartValueType.DateTime
                        .LabelFormat = "HH:mm:ss.fff"
                    Case Else
                        .Label = "#PERCENT{P1}"
                End Select

                ' Kept out of the legend, so only the per-column series built by SetBaseStack
                ' appear there.
                .IsVisibleInLegend = False
                ' PointWidth 0 draws this series' bars with no width.
                .CustomProperties = "PointWidth = 0"
            End With
            SetBaseStackSum = pChartSeriesStack
        Catch ex As Exception
            SetBaseStackSum = Nothing

        End Try
    End Function
    ''' <summary>
    ''' Unlike SetBase, the Y value type keeps its default and the legend shows colname itself.
    ''' </summary>
    Private Sub SetBaseOne(colname As String)
        Try
            pChartSeriesMain = New Series
            pChartSeriesMain.ChartType = SeriesChartType.Line
            pChartSeriesMain.EmptyPointStyle.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            pChartSeriesMain.EmptyPointStyle.Color = System.Drawing.Color.Green
            pChartSeriesMain.IsValueShownAsLabel = True
            pChartSeriesMain.LabelFormat = "HH:mm:ss.fff"
            pChartSeriesMain.MarkerStyle = MarkerStyle.Circle
            pChartSeriesMain.MarkerSize = 10
            pChartSeriesMain.MarkerColor = Drawing.Color.Red
            pChartSeriesMain.XValueMember = "LapNo"
            pChartSeriesMain.YValueMembers = colname
            pChartSeriesMain.LegendText = "対象" & "(" & colname & ")"
            pChartSeriesMain.BorderWidth = 2

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gold ten-point star markers and the fixed legend 平均 mark the average line; colnm picks its Y
    ''' column.
    ''' </summary>
    Private Sub SetAvg(colnm As String)
        Try
            pChartSeriesAvg = New Series
            pChartSeriesAvg.ChartType = SeriesChartType.Line
            pChartSeriesAvg.EmptyPointStyle.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            pChartSeriesAvg.EmptyPointStyle.Color = System.Drawing.Color.Green
            pChartSeriesAvg.IsValueShownAsLabel = pPointLabelAvgVisible
            pChartSeriesAvg.YValueType = ChartValueType.DateTime
            pChartSeriesAvg.LabelFormat = "HH:mm:ss.fff"
            pChartSeriesAvg.MarkerStyle = MarkerStyle.Star10
            pChartSeriesAvg.MarkerSize = 10
            pChartSeriesAvg.MarkerColor = Drawing.Color.DarkGoldenrod
            pChartSeriesAvg.XValueMember = "LapNo"
            pChartSeriesAvg.YValueMembers = colnm
            pChartSeriesAvg.LegendText = "平均"
            pChartSeriesAvg.BorderWidth = 2

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Black diamonds and the legend 全体平均 set the overall average apart from the SetAvg line.
    ''' </summary>
    Private Sub SetAvgAll(colnm As String)
        Try
            pChartSeriesAvgAll = New Series
            pChartSeriesAvgAll.ChartType = SeriesChartType.Line
            pChartSeriesAvgAll.EmptyPointStyle.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            pChartSeriesAvgAll.EmptyPointStyle.Color = System.Drawing.Color.Green
            pChartSeriesAvgAll.IsValueShownAsLabel = pPointLabelAvgVisible
            pChartSeriesAvgAll.YValueType = ChartValueType.DateTime
            pChartSeriesAvgAll.LabelFormat = "HH:mm:ss.fff"
            pChartSeriesAvgAll.MarkerStyle = MarkerStyle.Diamond
            pChartSeriesAvgAll.MarkerSize = 10
            pChartSeriesAvgAll.MarkerColor = Drawing.Color.Black
            pChartSeriesAvgAll.XValueMember = "LapNo"
            pChartSeriesAvgAll.YValueMembers = colnm
            pChartSeriesAvgAll.LegendText = "全体平均"
            pChartSeriesAvgAll.BorderWidth = 2

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A stacked bar rather than a line, with labels always shown; the marker settings match the
    ''' line series.
    ''' </summary>
    Private Sub SetSumAvg(colnm As String)
        Try
            pChartSeriesSumAvg = New Series
            pChartSeriesSumAvg.ChartType = SeriesChartType.StackedBar
            pChartSeriesSumAvg.EmptyPointStyle.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            pChartSeriesSumAvg.EmptyPointStyle.Color = System.Drawing.Color.Green
            pChartSeriesSumAvg.IsValueShownAsLabel = True
            pChartSeriesSumAvg.YValueType = ChartValueType.DateTime
            pChartSeriesSumAvg.LabelFormat = "HH:mm:ss.fff"
            pChartSeriesSumAvg.MarkerStyle = MarkerStyle.Star10
            pChartSeriesSumAvg.MarkerSize = 10
            pChartSeriesSumAvg.MarkerColor = Drawing.Color.Black
            pChartSeriesSumAvg.XValueMember = "LapNo"
            pChartSeriesSumAvg.YValueMembers = colnm
            pChartSeriesSumAvg.LegendText = "平均"
            pChartSeriesSumAvg.BorderWidth = 2

        Catch ex As Exception

        End Try
    End Sub
End Class
