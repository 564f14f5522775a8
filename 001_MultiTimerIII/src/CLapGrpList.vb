''' <summary>
''' Holds one group of recorded laps: an id, lap count, timer id, capture time and a display title.
''' The constructor sets every field in one pass and derives both the formatted time stamp and the
''' title from the capture time, while the setters later change fields one at a time without
''' re-deriving anything.
''' </summary>
Public Class CLapGrpList
    Private pGrpId As Integer
    Private pTimeStamp As DateTime
    Private pTSFormated As String
    Private pTitle As String
    Private pTimerId As Integer
    Private pLapCount As Integer

    Public Sub New(id As Integer, lc As Integer, tm As DateTime, ttl As String, tid As Integer)
        Try
            pGrpId = id
            pLapCount = lc
            pTimeStamp = tm
            ' The custom format gives a four-digit year and zero-padded 24-hour time; each "/" is
            ' replaced by the current culture's date separator.
            pTSFormated = tm.ToString("yyyy/MM/dd HH:mm:ss")
            pTitle = ttl + " " + pTSFormated     'とりあえずタイトルにラップ取得時間を連結して引数が共通としておく
            pTimerId = tid
        Catch ex As Exception

        End Try

    End Sub
    Public Property GrpId As Integer
        Get
            Return pGrpId
        End Get
        Set(value As Integer)
            pGrpId = value
        End Set
    End Property
    ''' <summary>
    ''' Only the raw time is stored, so a later set leaves TimeStampFormated and DispTitle showing
    ''' the constructor's time.
    ''' </summary>
    Public WriteOnly Property TimeStamp As DateTime
        Set(value As DateTime)
            pTimeStamp = value
        End Set
    End Property
    Public Property TimeStampFormated As String
        Get
            Return pTSFormated
        End Get
        Set(value As String)
            pTSFormated = value
        End Set
    End Property
    ''' <summary>
    ''' The constructor's value already ends with the formatted time stamp, so callers should not
    ''' append it again.
    ''' </summary>
    Public Property DispTitle As String
        Get
            Return pTitle
        End Get
        Set(value As String)
            pTitle = value
        End Set
    End Property
    Public Property TimerId As Integer
        Get
            Return pTimerId
        End Get
        Set(value As Integer)
            pTimerId = value
        End Set
    End Property

	Public Property LapCount() As Integer
		Get
			Return pLapCount
		End Get
		Set
			pLapCount = value
		End Set
	End Property
End Class
