''' <summary>
''' Holds one lap record: its span, a cached display string, a tick timestamp and a title. Setting
''' LapTimeSpan also stamps the current local time in ticks and builds the display string with
''' MCommon.TimeSpan2StringAll, so LapString always matches the last span set, while TimeStamp and
''' Title are plain fields.
''' </summary>
Public Class CLapViewItem
    Private pTimeSpan As TimeSpan
    Private pDisplayTime As String
    Private pTimeStamp As Long
    Private pTitle As String

    ''' <summary>
    ''' スパン指定でプロパティが設定される場合、
    ''' 同時に表示文字列と時刻のプロパティも設定する
    ''' </summary>
    Public Property LapTimeSpan() As TimeSpan
        Get
            Return pTimeSpan
        End Get
        Set(ByVal value As TimeSpan)
            ' Any TimeStamp assigned earlier is overwritten here, so callers that need their own
            ' stamp must set it after the span.
            pTimeStamp = Now.Ticks
            pTimeSpan = value
            pDisplayTime = MCommon.TimeSpan2StringAll(pTimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' ラップの表示文字列を返す
    ''' </summary>
    Public ReadOnly Property LapString() As String
        Get
            Return pDisplayTime
        End Get
    End Property
    Public Property TimeStamp() As Long
        Get
            Return pTimeStamp
        End Get
        Set(ByVal value As Long)
            pTimeStamp = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return pTitle
        End Get
        Set(ByVal value As String)
            pTitle = value
        End Set
    End Property
End Class
