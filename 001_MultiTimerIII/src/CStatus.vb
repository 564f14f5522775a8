''' <summary>
''' Runs the timer's state machine from status rows that C_DBMan loads into _StatusArray. The
''' constructor builds two lookup tables between database Ids and the StatusValue enum, then
''' MakeStatusMap fills _StatusMap with the next database Id for each state and action. Each Push
''' method, TimeOut and EventRejume looks up the current state and its action in _StatusMap,
''' converts the result back to StatusValue and stores it in pStatus. Rows are taken by position, so
''' rows 0 to 5 stand for IDLE, RUN, LAP, WAIT, SUSPEND and TMOUT in that order.
''' </summary>
Public Class CStatus
    Private pdbm As C_DBMan
    Private pStatus As StatusValue
    ''' <summary>
    ''' Rows are the current StatusValue and columns the ActionId; each cell holds a database Id
    ''' rather than an enum value, so every lookup goes through _DBsts2InnerSts.
    ''' </summary>
    Private _StatusMap(5, 5) As Integer
    ''' <summary>
    ''' Indexed by database Id, so the Ids in the status rows must lie between 0 and 6; a larger Id
    ''' makes the constructor throw.
    ''' </summary>
    Private _DBsts2InnerSts(6) As StatusValue
    ''' <summary>
    ''' Indexed by StatusValue; entry n holds the Id of status row n.
    ''' </summary>
    Private _InnerSts2DBsts(5) As Integer


    ''' <summary>
    ''' Column index of _StatusMap; the five values 0 to 4 fit its second dimension.
    ''' </summary>
    Private Enum ActionId
        SRT_STP = 0
        LAP
        PAUSE
        REJUME
        TMOUT
    End Enum

    Public Enum StatusValue
        IDLE = 0
        RUN
        LAP
        WAIT
        SUSPEND
        TMOUT
    End Enum
    Private _StatusArray As ArrayList

    Public Sub New(ByVal dbm As C_DBMan)
        Try
            pdbm = dbm
            _StatusArray = New ArrayList
            ' Fills the list in place; with fewer than six rows a later index throws, and the
            ' empty Catch then leaves the tables partly built.
            pdbm.GetStatus(_StatusArray)
            ' _DBsts2InnerSts is not filled yet at this point, so every entry is still IDLE and
            ' the starting state is IDLE for any Id from 0 to 6.
            pStatus = _DBsts2InnerSts(CType(_StatusArray(0), CStatusComponent).Id)

            _DBsts2InnerSts(CType(_StatusArray(0), CStatusComponent).Id) = StatusValue.IDLE
            _DBsts2InnerSts(CType(_StatusArray(1), CStatusComponent).Id) = StatusValue.RUN
            _DBsts2InnerSts(CType(_StatusArray(2), CStatusComponent).Id) = StatusValue.LAP
            _DBsts2InnerSts(CType(_StatusArray(3), CStatusComponent).Id) = StatusValue.WAIT
            _DBsts2InnerSts(CType(_StatusArray(4), CStatusComponent).Id) = StatusValue.SUSPEND
            _DBsts2InnerSts(CType(_StatusArray(5), CStatusComponent).Id) = StatusValue.TMOUT

            _InnerSts2DBsts(0) = CType(_StatusArray(0), CStatusComponent).Id
            _InnerSts2DBsts(1) = CType(_StatusArray(1), CStatusComponent).Id
            _InnerSts2DBsts(2) = CType(_StatusArray(2), CStatusComponent).Id
            _InnerSts2DBsts(3) = CType(_StatusArray(3), CStatusComponent).Id
            _InnerSts2DBsts(4) = CType(_StatusArray(4), CStatusComponent).Id
            _InnerSts2DBsts(5) = CType(_StatusArray(5), CStatusComponent).Id
            MakeStatusMap()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Assigning this bypasses _StatusMap, so any StatusValue can be set directly.
    ''' </summary>
    Public Property RunningStatus() As StatusValue
        Get
            Return pStatus
        End Get
        Set(ByVal value As StatusValue)
            pStatus = value

        End Set
    End Property


    Public Function PushStartStop() As StatusValue
        Try
            ' Example: from IDLE, start/stop yields the Id of row 1, which _DBsts2InnerSts turns
            ' into RUN; pressing again from RUN yields row 0, back to IDLE.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.SRT_STP))
            Return pStatus
        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function
    Public Function PushLap() As StatusValue
        Try
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.LAP))
            Return pStatus
        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function
    Public Function PushPause() As StatusValue
        Try
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.PAUSE))
            Return pStatus
        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function
    Public Function TimeOut() As StatusValue
        Try
            ' Only RUN moves to TMOUT here; from IDLE, LAP and WAIT a time-out lands in IDLE.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.TMOUT))
            Return pStatus
        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function
    Public Function EventRejume() As StatusValue
        Try
            ' In each row MakeStatusMap fills, this action maps a state to itself, so pStatus does
            ' not change.
            pStatus = _DBsts2InnerSts(_StatusMap(pStatus, ActionId.REJUME))
            Return pStatus
        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function

    ''' <summary>
    ''' Cells name the target by status row position: 0 IDLE, 1 RUN, 2 LAP, 3 WAIT, 5 TMOUT. From
    ''' RUN, pause goes to WAIT; from WAIT, lap or pause returns to RUN; from LAP, start/stop ends
    ''' in IDLE while lap, pause and resume stay in LAP.
    ''' </summary>
    Private Sub MakeStatusMap()
        Try
            _StatusMap(StatusValue.IDLE, ActionId.SRT_STP) = CType(_StatusArray(1), CStatusComponent).Id
            _StatusMap(StatusValue.IDLE, ActionId.LAP) = CType(_StatusArray(0), CStatusComponent).Id
            _StatusMap(StatusValue.IDLE, ActionId.PAUSE) = CType(_StatusArray(0), CStatusComponent).Id
            _StatusMap(StatusValue.IDLE, ActionId.REJUME) = CType(_StatusArray(0), CStatusComponent).Id
            _StatusMap(StatusValue.IDLE, ActionId.TMOUT) = CType(_StatusArray(0), CStatusComponent).Id


            _StatusMap(StatusValue.RUN, ActionId.SRT_STP) = CType(_StatusArray(0), CStatusComponent).Id
            _StatusMap(StatusValue.RUN, ActionId.LAP) = CType(_StatusArray(2), CStatusComponent).Id
            _StatusMap(StatusValue.RUN, ActionId.PAUSE) = CType(_StatusArray(3), CStatusComponent).Id
            _StatusMap(StatusValue.RUN, ActionId.REJUME) = CType(_StatusArray(1), CStatusComponent).Id
            _StatusMap(StatusValue.RUN, ActionId.TMOUT) = CType(_StatusArray(5), CStatusComponent).Id

            _StatusMap(StatusValue.LAP, ActionId.SRT_STP) = CType(_StatusArray(0), CStatusComponent).Id
            _StatusMap(StatusValue.LAP, ActionId.LAP) = CType(_StatusArray(2), CStatusComponent).Id
            _StatusMap(StatusValue.LAP, ActionId.PAUSE) = CType(_StatusArray(2), CStatusComponent).Id
            _StatusMap(StatusValue.LAP, ActionId.REJUME) = CType(_StatusArray(2), CStatusComponent).Id
            _StatusMap(StatusValue.LAP, ActionId.TMOUT) = CType(_StatusArray(0), CStatusComponent).Id


            _StatusMap(StatusValue.WAIT, ActionId.SRT_STP) = CType(_StatusArray(0), CStatusComponent).Id
            _StatusMap(StatusValue.WAIT, ActionId.LAP) = CType(_StatusArray(1), CStatusComponent).Id
            _StatusMap(StatusValue.WAIT, ActionId.PAUSE) = CType(_StatusArray(1), CStatusComponent).Id
            _StatusMap(StatusValue.WAIT, ActionId.REJUME) = CType(_StatusArray(3), CStatusComponent).Id
            _StatusMap(StatusValue.WAIT, ActionId.TMOUT) = CType(_StatusArray(0), CStatusComponent).Id

            _StatusMap(StatusValue.TMOUT, ActionId.SRT_STP) = CType(_StatusArray(0), CStatusComponent).Id
            ' Once in TMOUT, only start/stop leaves, back to IDLE; every other action keeps TMOUT.
            _StatusMap(StatusValue.TMOUT, ActionId.LAP) = CType(_StatusArray(5), CStatusComponent).Id
            _StatusMap(StatusValue.TMOUT, ActionId.PAUSE) = CType(_StatusArray(5), CStatusComponent).Id
            _StatusMap(StatusValue.TMOUT, ActionId.REJUME) = CType(_StatusArray(5), CStatusComponent).Id
            _StatusMap(StatusValue.TMOUT, ActionId.TMOUT) = CType(_StatusArray(5), CStatusComponent).Id


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns -1 when sts lies outside 0 to 5.
    ''' </summary>
    Public Function GetInnerStatus2DB(ByVal sts As StatusValue) As Integer
        Try
            Return _InnerSts2DBsts(sts)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' An Id outside 0 to 6 falls back to IDLE, which the caller cannot tell apart from a real IDLE
    ''' row.
    ''' </summary>
    Public Function GetDbsts2InnerSts(ByVal sts As Integer) As StatusValue
        Try
            Return _DBsts2InnerSts(sts)
        Catch ex As Exception
            Return StatusValue.IDLE
        End Try
    End Function

End Class
