''' <summary>
''' One lap entry: the lap length, its display text, a tick timestamp and a title.
''' </summary>
Public Class CLapViewItem

    ''' <summary>
    ''' 経過時間 (TimeSpan)
    ''' </summary>
    Private pTimeSpan As TimeSpan

    ''' <summary>
    ''' 表示用経過時間 (String)
    ''' </summary>
    Private pDisplayTime As String

    ''' <summary>
    ''' タイムスタンプ
    ''' </summary>
    Private pTimeStamp As Long

    ''' <summary>
    ''' タイトル
    ''' </summary>
    Private pTitle As String

    ''' <summary>
    ''' 経過時間 プロパティ
    ''' </summary>
    ''' <returns></returns>
    Public Property LapTimeSpan As TimeSpan
        Get
            Return pTimeSpan
        End Get
        Set(value As TimeSpan)
            ' Assigning a lap length also stamps the current local time, so set TimeStamp after
            ' this property or the stamp is overwritten.
            pTimeStamp = Now.Ticks
            pTimeSpan = value
            ' The display text is built only here, so LapString stays Nothing until a lap length
            ' is assigned.
            pDisplayTime = TimeSpan2StringAll(pTimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' 表示用経過時間 プロパティ
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property LapString As String
        Get
            Return pDisplayTime
        End Get
    End Property

    ''' <summary>
    ''' タイムスタンプ表示
    ''' </summary>
    ''' <returns></returns>
    Public Property TimeStamp As Long
        Get
            Return pTimeStamp
        End Get
        Set(value As Long)
            pTimeStamp = value
        End Set
    End Property

    ''' <summary>
    ''' タイトル名
    ''' </summary>
    ''' <returns></returns>
    Public Property Title As String
        Get
            Return pTitle
        End Get
        Set(value As String)
            pTitle = value
        End Set
    End Property

End Class
