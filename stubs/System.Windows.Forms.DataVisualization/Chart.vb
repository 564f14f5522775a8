' Stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization.Charting): data binding and a plain renderer.
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Palette is stored but ignored by this stub, which always colours series from its own ten
    ''' Colors; the library colours series from the chosen palette.
    ''' </summary>
    Public Enum SeriesChartType
        Column
        Bar
        Line
        StackedBar
        StackedBar100
        StackedColumn
        StackedColumn100
        StackedArea100
        Doughnut
        Radar
    End Enum
    Public Enum ChartDashStyle
        NotSet
        Dash
        Solid
    End Enum
    Public Enum ChartValueType
        Auto
        DateTime
    End Enum
    Public Enum MarkerStyle
        None
        Circle
        Diamond
        Star10
    End Enum
    Public Enum ChartColorPalette
        None
        Light
    End Enum

    Public Class ChartElement
        Public Property Name As String = ""
    End Class

    ''' <summary>Named elements: an unnamed one gets TypeN, a repeated name throws, and Item(name) finds one.</summary>
    Public Class ChartElementCollection(Of T As {ChartElement, New})
        Inherits Collection(Of T)
        Private ReadOnly _owner As Control
        Friend Sub New(owner As Control)
            _owner = owner
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Dim e = Me.FirstOrDefault(Function(x) x.Name = name)
                If e Is Nothing Then Throw New ArgumentException("No chart element named '" & name & "'.")
                Return e
            End Get
        End Property
        Public Overloads Function Add(name As String) As T
            Dim e As New T With {.Name = name}
            Add(e)
            Return e
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If item.Name = "" Then
                Dim n = 1
                While Me.Any(Function(x) x.Name = GetType(T).Name & n) : n += 1 : End While
                item.Name = GetType(T).Name & n
            ElseIf Me.Any(Function(x) x.Name = item.Name) Then
                Throw New ArgumentException("A chart element named '" & item.Name & "' already exists.")
            End If
            MyBase.InsertItem(index, item)
            _owner.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.Invalidate()
        End Sub
    End Class

    Public Class DataPointStyle
        Inherits ChartElement
        Public Property Color As Color
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle
        Public Property Label As String = ""
        Public Property LabelFormat As String = ""
        Public Property IsValueShownAsLabel As Boolean
        Public Property MarkerStyle As MarkerStyle
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property CustomProperties As String = ""
    End Class

    Public Class DataPoint
        Inherits DataPointStyle
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property AxisLabel As String = ""
        Public Property IsEmpty As Boolean
        Public Sub New()
            YValues = {0.0}
        End Sub
        Public Sub New(x As Double, y As Double)
            XValue = x
            YValues = {y}
        End Sub
    End Class

    Public Class Series
        Inherits DataPointStyle
        Public Property ChartType As SeriesChartType
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property XValueMember As String = ""
        Public Property YValueMembers As String = ""
        Public Property YValueType As ChartValueType
        Public Property EmptyPointStyle As New DataPointStyle
        Public ReadOnly Property Points As New List(Of DataPoint)
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class
    Public Class Axis
        Public Property Title As String = ""
        Public Property LabelStyle As New LabelStyle
    End Class
    Public Class ChartArea
        Inherits ChartElement
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
    End Class
    Public Class Legend
        Inherits ChartElement
    End Class
    Public Class Title
        Inherits ChartElement
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private _dataSource As Object
        Private Shared ReadOnly Colors As Color() = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.Crimson, Color.MediumPurple, Color.Sienna, Color.HotPink, Color.Gray, Color.Olive, Color.Teal}
        Public ReadOnly Property Series As ChartElementCollection(Of Series)
        Public ReadOnly Property ChartAreas As ChartElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As ChartElementCollection(Of Legend)
        Public ReadOnly Property Titles As ChartElementCollection(Of Title)
        Public Property Palette As ChartColorPalette
        Public Property BorderlineColor As Color
        Public Property BorderlineDashStyle As ChartDashStyle

        Public Sub New()
            Series = New ChartElementCollection(Of Series)(Me)
            ChartAreas = New ChartElementCollection(Of ChartArea)(Me)
            Legends = New ChartElementCollection(Of Legend)(Me)
            Titles = New ChartElementCollection(Of Title)(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Refills the points of every series that names YValueMembers from the rows of DataSource.</summary>
        Public Sub DataBind()
            ' Only a DataTable is bound in this stub, and any other DataSource leaves the points
            ' as they are; the library also binds data views, data sets and other enumerable
            ' sources.
            Dim tb = TryCast(_dataSource, DataTable)
            If tb Is Nothing Then Return
            For Each s In Series.Where(Function(x) x.YValueMembers <> "")
                s.Points.Clear()
                For Each rw As DataRow In tb.Rows
                    Dim ys = s.YValueMembers.Split(","c).Select(Function(m) rw(m.Trim())).ToArray()
                    Dim p As New DataPoint With {.YValues = ys.Select(AddressOf ToValue).ToArray(), .IsEmpty = ys.Any(Function(v) IsDBNull(v))}
                    If s.XValueMember <> "" Then
                        Dim x = rw(s.XValueMember)
                        If TypeOf x Is String Then p.AxisLabel = CStr(x) Else p.XValue = ToValue(x)
                    End If
                    s.Points.Add(p)
                Next
            Next
        End Sub

        Private Shared Function ToValue(v As Object) As Double
            If IsDBNull(v) Then Return 0
            If TypeOf v Is DateTime Then Return CDate(v).ToOADate()
            Return Convert.ToDouble(v)
        End Function

        ' A line takes its BorderColor, else the series Color, else the next of Colors.
        Private Function ColorOf(s As Series, k As Integer) As Color
            Return If(Not s.BorderColor.IsEmpty AndAlso s.ChartType = SeriesChartType.Line, s.BorderColor, If(s.Color.IsEmpty, Colors(k Mod Colors.Length), s.Color))
        End Function

        ' Plain rendering: a line or bars per series in its colour, stacked types stacked, and the legend on the right.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            DataBind()
            Dim g = e.Graphics
            ' A series whose CustomProperties reads PointWidth=0 is left out of both the drawing
            ' and the legend in this stub; the library keeps such a series in its legend and only
            ' narrows its bars.
            Dim shown = Series.Where(Function(s) s.Points.Count > 0 AndAlso s.CustomProperties.Replace(" ", "") <> "PointWidth=0").ToList()
            Dim plot As New RectangleF(10, 10, Math.Max(1, Width - 150), Math.Max(1, Height - 20))
            Dim n = If(shown.Count = 0, 1, shown.Max(Function(s) s.Points.Count))
            Dim stacked = shown.Any(Function(s) s.ChartType.ToString().StartsWith("Stacked"))
            Dim full = shown.Any(Function(s) s.ChartType.ToString().EndsWith("100"))
            Dim val = Function(s As Series, i As Integer) If(i < s.Points.Count AndAlso Not s.Points(i).IsEmpty, s.Points(i).YValues(0), 0.0)
            Dim sums = Enumerable.Range(0, n).Select(Function(i) shown.Sum(Function(s) val(s, i))).ToArray()
            Dim top = If(full, 1.0, If(stacked, sums.DefaultIfEmpty(0).Max(), shown.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)).DefaultIfEmpty(0).Max()))
            If top <= 0 Then top = 1
            Dim w = plot.Width / n
            Dim baseY = New Double(n - 1) {}
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            For k = 0 To shown.Count - 1
                Dim s = shown(k)
                Dim c = ColorOf(s, k)
                Dim yOf = Function(v As Double) CSng(plot.Bottom - plot.Height * v / top)
                ' This stub draws every other type as bars, Doughnut and Radar included, unlike
                ' the library, which draws a ring for Doughnut and a web for Radar.
                If s.ChartType = SeriesChartType.Line Then
                    Dim pts = Enumerable.Range(0, s.Points.Count).Where(Function(i) Not s.Points(i).IsEmpty).Select(Function(i) New PointF(plot.Left + w * (i + 0.5F), yOf(s.Points(i).YValues(0)))).ToArray()
                    Using pen As New Pen(c, Math.Max(1, s.BorderWidth))
                        If pts.Length > 1 Then g.DrawLines(pen, pts)
                    End Using
                    ' This stub puts a fixed 6-pixel circle on every line point whatever
                    ' MarkerStyle and MarkerSize say, while the library draws no markers as long
                    ' as MarkerStyle is None.
                    Using b As New SolidBrush(If(s.MarkerColor.IsEmpty, c, s.MarkerColor))
                        For Each p In pts
                            g.FillEllipse(b, p.X - 3, p.Y - 3, 6, 6)
                        Next
                    End Using
                Else
                    Using b As New SolidBrush(c)
                        For i = 0 To n - 1
                            Dim v = val(s, i) / If(full AndAlso sums(i) <> 0, sums(i), 1)
                            If stacked Then
                                g.FillRectangle(b, plot.Left + w * (i + 0.1F), yOf(baseY(i) + v), w * 0.8F, yOf(baseY(i)) - yOf(baseY(i) + v))
                                baseY(i) += v
                            Else
                                Dim bw = w * 0.8F / shown.Count
                                g.FillRectangle(b, plot.Left + w * (i + 0.1F) + bw * k, yOf(v), bw, plot.Bottom - yOf(v))
                            End If
                        Next
                    End Using
                End If
            Next
            Dim ly = 10
            For k = 0 To shown.Count - 1
                Dim s = shown(k)
                If Not s.IsVisibleInLegend Then Continue For
                Using b As New SolidBrush(ColorOf(s, k))
                    g.FillRectangle(b, Width - 135, ly + 3, 10, 10)
                End Using
                g.DrawString(If(s.LegendText = "", s.Name, s.LegendText), Font, Brushes.Black, Width - 120, ly)
                ly += 18
            Next
            If Not BorderlineColor.IsEmpty Then
                ' With BorderlineDashStyle left at NotSet this stub still draws a solid border,
                ' whereas the library draws no border line until a dash style is set.
                Using pen As New Pen(BorderlineColor) With {.DashStyle = If(BorderlineDashStyle = ChartDashStyle.Dash, Drawing2D.DashStyle.Dash, Drawing2D.DashStyle.Solid)}
                    g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub
    End Class

End Namespace
