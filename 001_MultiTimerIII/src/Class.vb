Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting


''' <summary>
''' Acts only as a container: the three nested classes below are event-data types, each inheriting
''' EventArgs, and are referenced as CEventArgs.&lt;Name&gt;.
''' </summary>
Public Class CEventArgs
    ''' <summary>
    ''' Carries a numeric timer value and a text message; with no constructor, they hold 0 and
    ''' Nothing until set.
    ''' </summary>
    Public Class IntervalSWVoiceEventArgs
        Inherits EventArgs

        Private pValue As Double
        Private pMessage As String

        Property TimerValue() As Double
            Set(ByVal value As Double)
                pValue = value
            End Set
            Get
                Return pValue
            End Get
        End Property

        Property Message() As String

            Set(ByVal value As String)
                pMessage = value
            End Set
            Get
                Return pMessage
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as IntervalSWVoiceEventArgs, but the text property is named Messages (plural), so
    ''' callers must use that name.
    ''' </summary>
    Public Class IntervalCDVoiceEventArgs
        Inherits EventArgs

        Private pValue As Double
        Private pMessage As String

        Property TimerValue() As Double
            Set(ByVal value As Double)
                pValue = value
            End Set
            Get
                Return pValue
            End Get
        End Property

        Property Messages() As String

            Set(ByVal value As String)
                pMessage = value
            End Set
            Get
                Return pMessage
            End Get
        End Property
    End Class

    Public Class IntervalCDAudioEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Typed as Object, so any value, including Nothing, can be stored, and callers must cast
        ''' it when reading.
        ''' </summary>
        Private pStyle As Object
        Property PlayStyle() As Object

            Set(ByVal value As Object)
                pStyle = value
            End Set
            Get
                Return pStyle
            End Get
        End Property
    End Class

End Class

''' <summary>
''' Pairs a chart series type with a JPName string; declaring only the two-argument constructor
''' removes the default one, so both values must be given.
''' </summary>
Public Class CChartPattern
    Private pSeriesChartType As DataVisualization.Charting.SeriesChartType
    Private pJPName As String

    Public Property SeriesChartType() As SeriesChartType
        Set(ByVal value As SeriesChartType)
            pSeriesChartType = value
        End Set
        Get
            Return pSeriesChartType
        End Get
    End Property
    Public Property JPName() As String
        Set(ByVal value As String)
            pJPName = value
        End Set
        Get
            Return pJPName
        End Get
    End Property

    ''' <summary>
    ''' Writes the backing fields directly without checks, so an empty or Nothing name is kept as
    ''' given.
    ''' </summary>
    Sub New(ByVal seriesType As SeriesChartType, ByVal jn As String)
        pSeriesChartType = seriesType
        pJPName = jn
    End Sub

End Class
