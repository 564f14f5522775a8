''' <summary>
''' Tracks laps: GetNowLapTime measures the time since its previous call and restarts the lap there,
''' AddLap records each span as a CLapViewItem and adds it to a running total, and GetStkLapTimespan
''' and GetAvgLapTimespan read that total back. Date.MinValue in pLapStartTime means no lap has
''' started, and ClrLap restores it together with an empty list and a zero total.
''' </summary>
Public Class C_LAPManage
    Private pLapTimeSpan As TimeSpan
    Private pLapStartTime As Date
    Private pLapLogList As List(Of CLapViewItem)
    ''' <summary>
    ''' Updated only by AddLap, ClrLap and its own setter; replacing LapLogList leaves it unchanged,
    ''' so the total and the list can disagree.
    ''' </summary>
    Private _LapSumTimeSpan As TimeSpan

    Public Sub New()
        Try
            pLapTimeSpan = New TimeSpan
            pLapStartTime = Date.MinValue
            pLapLogList = New List(Of CLapViewItem)
            _LapSumTimeSpan = New TimeSpan(0)
        Catch ex As Exception

        End Try
    End Sub

    Public Property LapTimeSpan() As TimeSpan
        Get
            Return pLapTimeSpan
        End Get
        Set(ByVal value As TimeSpan)
            pLapTimeSpan = value
        End Set
    End Property

    Public Property LapStartTime() As Date
        Get
            Return pLapStartTime
        End Get
        Set(ByVal value As Date)
            pLapStartTime = value
        End Set
    End Property

    Public Property LapLogList() As List(Of CLapViewItem)
        Get
            Return pLapLogList
        End Get
        Set(ByVal value As List(Of CLapViewItem))
            pLapLogList = value
        End Set
    End Property

    Public Property LapSumTimeSpan() As TimeSpan
        Get
            Return _LapSumTimeSpan
        End Get
        Set(ByVal value As TimeSpan)
            _LapSumTimeSpan = value
        End Set
    End Property

    Public Function GetLapCount() As Integer
        Dim cnt As Integer

        Try
            ' A Nothing list, possible through the LapLogList setter, counts as zero laps.
            If pLapLogList Is Nothing Then
                cnt = 0
            Else
                cnt = pLapLogList.Count()
            End If
        Catch ex As Exception
            cnt = 0
        End Try

        Return cnt
    End Function

    Public Function GetNowLapTime() As TimeSpan
        Dim ret As TimeSpan
        Dim nt As Date

        Try
            nt = Now
            ' The first call after construction or ClrLap starts the clock and returns a zero
            ' span.
            If pLapStartTime = Date.MinValue Then
                pLapStartTime = nt
            End If
            ' Example: with the clock started at t = 0, calls at t = 5 s and t = 12 s return 5 s
            ' and then 7 s, because the start moves to each call time.
            ret = nt.Subtract(pLapStartTime)

            pLapStartTime = nt
        Catch ex As Exception

        End Try

        Return ret
    End Function

    ''' <summary>
    ''' Uses the caller's nt instead of Now, so an nt earlier than the previous one gives a negative
    ''' span.
    ''' </summary>
    Public Function GetNowLapTime(nt As Date) As TimeSpan
        Dim ret As TimeSpan

        Try
            If pLapStartTime = Date.MinValue Then
                pLapStartTime = nt
            End If
            ret = nt.Subtract(pLapStartTime)

            pLapStartTime = nt
        Catch ex As Exception

        End Try

        Return ret
    End Function

    Public Sub AddLap(time As TimeSpan, ttl As String)
        Dim add As CLapViewItem

        Try
            add = New CLapViewItem
            add.LapTimeSpan = time
            add.Title = ttl
            pLapLogList.Add(add)
            _LapSumTimeSpan = _LapSumTimeSpan.Add(time)

        Catch ex As Exception

        End Try
    End Sub


    Public Sub AddLap(time As TimeSpan, stamp As Long, ttl As String)
        Dim add As CLapViewItem

        Try
            add = New CLapViewItem
            add.LapTimeSpan = time
            ' Must follow the LapTimeSpan assignment, whose setter overwrites TimeStamp with
            ' Now.Ticks.
            add.TimeStamp = stamp
            add.Title = ttl
            pLapLogList.Add(add)
            _LapSumTimeSpan = _LapSumTimeSpan.Add(time)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub ClrLap()
        Try
            ' Clear throws if LapLogList was set to Nothing, and the empty Catch then skips
            ' resetting the start time and the total.
            pLapLogList.Clear()
            pLapStartTime = Date.MinValue
            _LapSumTimeSpan = New TimeSpan(0)

        Catch ex As Exception

        End Try
    End Sub


    Public Function GetStkLapTimespan() As TimeSpan
        Dim nt As TimeSpan

        Try
            ' An empty list gives zero even when LapSumTimeSpan holds a value.
            If pLapLogList IsNot Nothing AndAlso pLapLogList.Count > 0 Then
                nt = New TimeSpan(_LapSumTimeSpan.Ticks)
            Else
                nt = New TimeSpan
            End If
        Catch ex As Exception
            nt = New TimeSpan
        End Try

        GetStkLapTimespan = nt
    End Function

    Public Function GetAvgLapTimespan() As TimeSpan
        Dim nt As TimeSpan

        Try
            If pLapLogList IsNot Nothing AndAlso pLapLogList.Count > 0 Then
                ' Ticks are divided as a Double and rounded back by CLng: laps of 5 s and 7 s give
                ' 120000000 / 2 = 60000000 ticks, which is 6 s.
                nt = New TimeSpan(CLng(_LapSumTimeSpan.Ticks / pLapLogList.Count))
            Else
                nt = New TimeSpan
            End If
        Catch ex As Exception
            nt = New TimeSpan
        End Try

        GetAvgLapTimespan = nt
    End Function

End Class
