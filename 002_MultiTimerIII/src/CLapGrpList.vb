''' <summary>
''' Holds one lap group record (ids, a lap count, a title and a time stamp). The stamp is also
''' stored as "yyyy/MM/dd HH:mm:ss" text, and the display title appends that text to the title.
''' </summary>
Public Class CLapGrpList
    Dim pGrpId As Integer
    Dim pTimeStamp As DateTime
    Dim pTSFormated As String
    Dim pTitle As String
    Dim pTimerId As Integer
    Dim pLapCount As Integer
    Public Sub New(ByVal id As Integer, ByVal lc As Integer, ByVal tm As DateTime, ByVal ttl As String, ByVal tid As Integer)
        Try
            pGrpId = id
            pLapCount = lc
            pTimeStamp = tm
            pTitle = ttl
            pTimerId = tid
            ' The formatted text is set only here and through TimeStampFormated. Writing TimeStamp
            ' later does not refresh it, so DispTitle keeps showing the stamp captured at
            ' construction.
            pTSFormated = tm.ToString("yyyy/MM/dd HH:mm:ss")
        Catch ex As Exception
        End Try
    End Sub
    Public Property GrpId() As Integer
        Get
            Return pGrpId
        End Get
        Set(ByVal value As Integer)
            pGrpId = value
        End Set
    End Property


    Public WriteOnly Property TimeStamp As DateTime
        Set(ByVal value As DateTime)
            pTimeStamp = value
        End Set
    End Property


    Public Property TimeStampFormated As String
        Get
            Return pTSFormated
        End Get
        Set(ByVal value As String)
            pTSFormated = value
        End Set
    End Property

    Public Property DispTitle() As String
        Get
            ' For example, title "Run" gives "Run " followed by the formatted stamp, while the
            ' setter stores only the title part.
            Return pTitle + " " + pTSFormated
        End Get
        Set(ByVal value As String)
            pTitle = value
        End Set
    End Property

    Public Property TimerId() As Integer
        Get
            Return pTimerId
        End Get
        Set(ByVal value As Integer)
            pTimerId = value
        End Set
    End Property

    Public Property LapCount() As Integer
        Get
            Return pLapCount
        End Get
        Set(ByVal value As Integer)
            pLapCount = value
        End Set
    End Property

End Class
