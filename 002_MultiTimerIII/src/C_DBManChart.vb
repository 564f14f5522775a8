' Runs SQL queries against the T_LapHistory table through a TcDbClass and turns the rows left in
' WorkDataSet.Tables(0) into DataTables shaped for charts and grids. Each public Select method
' builds one query, runs it, and then calls one or more private ConvertTick2Date functions. Those
' functions read that same WorkDataSet and rebuild a private table field from scratch, turning
' stored tick counts into DateTime values or "HH:mm:ss.fff" strings. Because every query
' overwrites WorkDataSet, each converter must run right after the query whose columns it expects
' and before the next query. The comparison path chains these steps: SelectComparLaps fills one
' table per checked lap group plus optional average tables, collects them in pCompareTableList,
' and ConvertTick2DateCompare lays them side by side by lap number. Each Select and Convert
' function wraps its work in Try and reports any exception only as a False result.
Option Explicit On
Imports System.Windows.Forms.DataVisualization.Charting

Public Class C_DBManChart
    '************************
    '* MEMBERS
    '************************
    Enum SELECT_TYP
        THISTIMER
        COMTIMER
        OTHERTIMER
        ALL
    End Enum
    ''' <summary>
    ''' Source of every query. The converters read pTcd.WorkDataSet.Tables(0), so the last query run
    ''' on this object decides what they see.
    ''' </summary>
    Private pTcd As TcDbClass               'TCDatabaseClass
    Dim pChartTable As DataTable            'Data table for chart (custum defined table)
    Dim pGrpTable As DataTable              'Data table for Timer Group ChartTable
    Dim pAvgTable As DataTable              'Data table for TimeAvg ChartTable
    Dim pAvgAllTable As DataTable           'Data table for Timer Avg of all lap no ChartTable
    Dim pCompTable As DataTable             'Data table for Lap Comparison ChartTable
    Dim pCompPivotTable As DataTable        'Data table for StackBar and Pivot ChartTable
    Dim pLapInGrpTable As DataTable         'Data table for a lap group
    ''' <summary>
    ''' Holds one table per checked lap group, indexed by the group's position in the
    ''' CheckedItemCollection. SelectComparLaps resizes it to the collection's count before filling
    ''' it.
    ''' </summary>
    Dim pLApInGrpTableAry() As DataTable    'Data table array for lap groups
    Dim pLapInGrpTableGrid As DataTable     'Data table for a lap group for data grid
    ''' <summary>
    ''' Order matters here. ConvertTick2DateCompare writes the n-th table into column n, so group
    ''' tables must come first, then the per-timer average, then the all-timer average, matching the
    ''' column order it creates.
    ''' </summary>
    Dim pCompareTableList As ArrayList      'DataTable list for multi lap group

    '************************
    '* Constructor
    '************************
    Public Sub New()
        Try
            pTcd = New TcDbClass("data source=Data\PmtIII_001.sl3;Password=YOUR_DB_PASSWORD;Page Size=4096", TcDbClass.FILETYPE.SL3, "")
            pCompareTableList = New ArrayList
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Takes a TcDbClass supplied by the caller instead of opening one. pCompareTableList starts
    ''' empty either way.
    ''' </summary>
    Public Sub New(tcd As TcDbClass)
        Try
            pTcd = tcd
            pCompareTableList = New ArrayList
        Catch ex As Exception

        End Try
    End Sub

    '************************
    '* PROPERTIES
    '************************
    Public Property Tcd As TcDbClass
        Get
            Return pTcd
        End Get

        Set(ByVal value As TcDbClass)
            pTcd = value
        End Set
    End Property
    ''' <summary>
    ''' The converters assign a New DataTable to these fields on each run. A table obtained from a
    ''' property before the next Select call keeps its old rows and is no longer the one this class
    ''' holds.
    ''' </summary>
    Public Property ChartTable As DataTable
        Get
            Return pChartTable
        End Get
        Set(value As DataTable)
            pChartTable = value
        End Set
    End Property
    Public Property GrpTable As DataTable
        Get
            Return pGrpTable
        End Get
        Set(value As DataTable)
            pGrpTable = value
        End Set
    End Property
    Public Property AvgTable As DataTable
        Get
            Return pAvgTable
        End Get
        Set(value As DataTable)
            pAvgTable = value
        End Set
    End Property
    Public Property AvgAllTable As DataTable
        Get
            Return pAvgAllTable
        End Get
        Set(value As DataTable)
            pAvgAllTable = value
        End Set
    End Property
    Public Property CompareTable As DataTable
        Get
            Return pCompTable
        End Get
        Set(value As DataTable)
            pCompTable = value
        End Set
    End Property
    Public Property ComparePivotTable As DataTable
        Get
            Return pCompPivotTable
        End Get
        Set(value As DataTable)
            pCompPivotTable = value
        End Set
    End Property
    Public Property LapInGrpTable As DataTable
        Get
            Return pLapInGrpTable
        End Get
        Set(value As DataTable)
            pLapInGrpTable = value
        End Set
    End Property
    Public Property LapInGrpTableGrid As DataTable
        Get
            Return pLapInGrpTableGrid
        End Get
        Set(value As DataTable)
            pLapInGrpTableGrid = value
        End Set
    End Property
    Public Property CompareTableList As ArrayList
        Get
            Return pCompareTableList
        End Get
        Set(value As ArrayList)
            pCompareTableList = value
        End Set
    End Property

#Region "CONVERT TICKS TO DATE"
    '************************************************************
    '* Convert ticks to date
    '************************************************************
    Private Function ConvertTick2Date() As Boolean
        Try
            'ChartTable
            pChartTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("Id", Type.GetType("System.Int32"))
            pChartTable.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pChartTable.Columns.Add(col1)
            col1 = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pChartTable.Columns.Add(col1)
            col1 = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pChartTable.Columns.Add(col1)
            col1 = New DataColumn("Lap", Type.GetType("System.DateTime"))
            pChartTable.Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pChartTable.Columns.Add(col1)
            col1 = New DataColumn("Title", Type.GetType("System.String"))
            pChartTable.Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pChartTable.NewRow
                drow("Id") = rw(0)
                drow("TimerId") = rw(1)
                drow("LapGrpId") = rw(2)
                drow("LapNo") = rw(3)
                ' New DateTime(ticks) counts 100-nanosecond ticks from 0001-01-01, so a lap of
                ' 12,345,000,000 ticks becomes 0001-01-01 00:20:34.500. A null value makes CLng
                ' throw, and the function then returns False with the rows added so far left in
                ' the table.
                drow("Lap") = New DateTime(CLng(rw(4)))
                drow("TimeStamp") = New DateTime(CLng(rw(5)))
                drow("Title") = rw(6)
                pChartTable.Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same column mapping as ConvertTick2Date but fills pLapInGrpTable, the single-group
    ''' table used by SelectLapInGrpOne, SelectLapInGrp and SelectComparLap.
    ''' </summary>
    Private Function ConvertTick2DateOne() As Boolean
        Try
            'ChartTable
            pLapInGrpTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("Id", Type.GetType("System.Int32"))
            pLapInGrpTable.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pLapInGrpTable.Columns.Add(col1)
            col1 = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pLapInGrpTable.Columns.Add(col1)
            col1 = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pLapInGrpTable.Columns.Add(col1)
            col1 = New DataColumn("Lap", Type.GetType("System.DateTime"))
            pLapInGrpTable.Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pLapInGrpTable.Columns.Add(col1)
            col1 = New DataColumn("Title", Type.GetType("System.String"))
            pLapInGrpTable.Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pLapInGrpTable.NewRow
                drow("Id") = rw(0)
                drow("TimerId") = rw(1)
                drow("LapGrpId") = rw(2)
                drow("LapNo") = rw(3)
                drow("Lap") = New DateTime(CLng(rw(4)))
                drow("TimeStamp") = New DateTime(CLng(rw(5)))
                drow("Title") = rw(6)
                pLapInGrpTable.Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same mapping again, into slot idx of pLApInGrpTableAry. The array must already hold
    ''' at least idx+1 slots, which SelectComparLaps arranges with ReDim Preserve.
    ''' </summary>
    Private Function ConvertTick2DateAry(idx As Integer) As Boolean
        Try
            'ChartTable
            pLApInGrpTableAry(idx) = New DataTable
            Dim col1 As DataColumn = New DataColumn("Id", Type.GetType("System.Int32"))
            pLApInGrpTableAry(idx).Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pLApInGrpTableAry(idx).Columns.Add(col1)
            col1 = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pLApInGrpTableAry(idx).Columns.Add(col1)
            col1 = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pLApInGrpTableAry(idx).Columns.Add(col1)
            col1 = New DataColumn("Lap", Type.GetType("System.DateTime"))
            pLApInGrpTableAry(idx).Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pLApInGrpTableAry(idx).Columns.Add(col1)
            col1 = New DataColumn("Title", Type.GetType("System.String"))
            pLApInGrpTableAry(idx).Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pLApInGrpTableAry(idx).NewRow
                drow("Id") = rw(0)
                drow("TimerId") = rw(1)
                drow("LapGrpId") = rw(2)
                drow("LapNo") = rw(3)
                drow("Lap") = New DateTime(CLng(rw(4)))
                drow("TimeStamp") = New DateTime(CLng(rw(5)))
                drow("Title") = rw(6)
                pLApInGrpTableAry(idx).Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the pivot rows built by SelectStackComparLap. Column 0 is LapGrpId, columns 1..colcnt
    ''' are Time1..TimeN, and the last three are Title, Total and TimerId, which is why those three
    ''' are read by position from the end.
    ''' </summary>
    Private Function ConvertTick2DatePivot(colcnt As Integer, typ As DataVisualization.Charting.SeriesChartType) As Boolean
        Try
            'ChartTable
            pCompPivotTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pCompPivotTable.Columns.Add(col1)
            Dim drow As DataRow
            ' Only the stacked, 100%, doughnut and radar chart types get Lap1..LapN columns. For
            ' any other type the table holds just LapGrpId, Title, Total and TimerId.
            Select Case typ
                Case SeriesChartType.StackedBar, SeriesChartType.StackedBar100, SeriesChartType.StackedColumn, SeriesChartType.StackedColumn100, SeriesChartType.StackedArea100, SeriesChartType.Doughnut, SeriesChartType.Radar
                    For i = 1 To colcnt
                        col1 = New DataColumn("Lap" & i.ToString, Type.GetType("System.DateTime"))
                        pCompPivotTable.Columns.Add(col1)
                    Next
            End Select
            col1 = New DataColumn("Title", Type.GetType("System.String"))
            pCompPivotTable.Columns.Add(col1)
            col1 = New DataColumn("Total", Type.GetType("System.DateTime"))
            pCompPivotTable.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pCompPivotTable.Columns.Add(col1)

            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pCompPivotTable.NewRow
                drow("LapGrpId") = rw(0)
                Select Case typ
                    Case SeriesChartType.StackedBar, SeriesChartType.StackedBar100, SeriesChartType.StackedColumn, SeriesChartType.StackedColumn100, SeriesChartType.StackedArea100, SeriesChartType.Doughnut, SeriesChartType.Radar
                        For i = 1 To colcnt
                            ' Lap i of the row comes from query column i. A group with fewer laps
                            ' than colcnt gets 0 from the CASE expression, and a null becomes 0
                            ' through Null2Lng0, so short groups show DateTime(0) rather than
                            ' failing.
                            drow("Lap" & i.ToString) = New DateTime(C_ValueConverter.Null2Lng0(rw(i)))
                        Next
                End Select
                ' With colcnt 3 the row has 7 items, so Length - 3 = 4 is Title, 5 is Total and 6
                ' is TimerId.
                drow("Title") = C_StringConverter.Null2Space(rw(rw.ItemArray.Length - 3))
                drow("Total") = New DateTime(C_ValueConverter.Null2Lng0(rw(rw.ItemArray.Length - 2)))
                drow("TimerId") = rw(rw.ItemArray.Length - 1)
                pCompPivotTable.Rows.Add(drow)
            Next


            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works like ConvertTick2DateOne except that Lap is stored as text formatted "HH:mm:ss.fff",
    ''' so a grid shows 12,345,000,000 ticks as "00:20:34.500". HH is the hour of the day, so whole
    ''' days in the value are not shown.
    ''' </summary>
    Private Function ConvertTick2DateGrid() As Boolean
        Try
            'ChartTable
            pLapInGrpTableGrid = New DataTable
            Dim col1 As DataColumn = New DataColumn("Id", Type.GetType("System.Int32"))
            pLapInGrpTableGrid.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pLapInGrpTableGrid.Columns.Add(col1)
            col1 = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pLapInGrpTableGrid.Columns.Add(col1)
            col1 = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pLapInGrpTableGrid.Columns.Add(col1)
            col1 = New DataColumn("Lap", Type.GetType("System.String"))
            pLapInGrpTableGrid.Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pLapInGrpTableGrid.Columns.Add(col1)
            col1 = New DataColumn("Title", Type.GetType("System.String"))
            pLapInGrpTableGrid.Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pLapInGrpTableGrid.NewRow
                drow("Id") = rw(0)
                drow("TimerId") = rw(1)
                drow("LapGrpId") = rw(2)
                drow("LapNo") = rw(3)
                drow("Lap") = (New DateTime(CLng(rw(4)))).ToString("HH:mm:ss.fff")
                drow("TimeStamp") = New DateTime(CLng(rw(5)))
                drow("Title") = rw(6)
                pLapInGrpTableGrid.Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds the side-by-side comparison table. It has one LapNo column, one GroupN column per
    ''' checked group, then AvgLap and AvgAll when requested, plus maxlap rows whose LapNo runs
    ''' 1..maxlap.
    ''' </summary>
    Private Function ConvertTick2DateCompare(isavg As Boolean, isavgall As Boolean, grpcnt As Integer, maxlap As Integer) As Boolean
        Try
            'ChartTable
            pCompTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pCompTable.Columns.Add(col1)
            For i = 1 To grpcnt
                col1 = New DataColumn("Group" & i.ToString, Type.GetType("System.DateTime"))
                pCompTable.Columns.Add(col1)
            Next
            If isavg = True Then
                col1 = New DataColumn("AvgLap", Type.GetType("System.DateTime"))
                pCompTable.Columns.Add(col1)
            End If
            If isavgall = True Then
                col1 = New DataColumn("AvgAll", Type.GetType("System.DateTime"))
                pCompTable.Columns.Add(col1)
            End If

            Dim drow As DataRow
            'Set lap Nos
            For ft = 0 To maxlap - 1
                drow = pCompTable.NewRow
                drow(0) = ft + 1
                pCompTable.Rows.Add(drow)
            Next
            ' clmidx starts at 1 to skip the LapNo column, and rowidx restarts at 0 for each
            ' source table.
            Dim rowidx As Integer = 0, clmidx As Integer = 1

            'Set Time to the appropriate table
            For Each tab As DataTable In pCompareTableList
                For Each rw As DataRow In tab.Rows
                    pCompTable.Rows(rowidx)(clmidx) = rw(4)
                    rowidx += 1
                Next
                rowidx = 0
                clmidx += 1
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Maps the per-LapNo average query from SelectLapAvgOfTimer, and has no Title column. Item 4
    ''' is AVG(Time), which SQLite returns as a real; CLng rounds it to whole ticks with halves
    ''' going to even, so 15000000.5 becomes 15000000.
    ''' </summary>
    Private Function ConvertTick2DateAvg() As Boolean
        Try
            'Average table
            pAvgTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("Id", Type.GetType("System.Int32"))
            pAvgTable.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pAvgTable.Columns.Add(col1)
            col1 = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pAvgTable.Columns.Add(col1)
            col1 = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pAvgTable.Columns.Add(col1)
            col1 = New DataColumn("Lap", Type.GetType("System.DateTime"))
            pAvgTable.Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pAvgTable.Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pAvgTable.NewRow
                drow("Id") = rw(0)
                drow("TimerId") = rw(1)
                drow("LapGrpId") = rw(2)
                drow("LapNo") = rw(3)
                drow("Lap") = New DateTime(CLng(rw(4)))
                drow("TimeStamp") = New DateTime(CLng(rw(5)))
                pAvgTable.Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The all-timer average query returns only LapNo and the average. Id, TimerId and LapGrpId are
    ''' filled with 8888 and TimeStamp with DateTime(0), which gives the same six-column layout as
    ''' pAvgTable and keeps Lap at item 4 for ConvertTick2DateCompare.
    ''' </summary>
    Private Function ConvertTick2DateAvgAll() As Boolean
        Try
            'Average table
            pAvgAllTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("Id", Type.GetType("System.Int32"))
            pAvgAllTable.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pAvgAllTable.Columns.Add(col1)
            col1 = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pAvgAllTable.Columns.Add(col1)
            col1 = New DataColumn("LapNo", Type.GetType("System.Int32"))
            pAvgAllTable.Columns.Add(col1)
            col1 = New DataColumn("Lap", Type.GetType("System.DateTime"))
            pAvgAllTable.Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pAvgAllTable.Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pAvgAllTable.NewRow
                drow("Id") = 8888
                drow("TimerId") = 8888
                drow("LapGrpId") = 8888
                drow("LapNo") = rw(0)
                drow("Lap") = New DateTime(CLng(rw(1)))
                drow("TimeStamp") = New DateTime(0)
                pAvgAllTable.Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Maps SelectLapGrp's summary rows by position: group id, lap count, summed ticks shown as
    ''' "HH:mm:ss.fff", earliest timestamp, Title and TimerId. For example, three laps of
    ''' 600,000,000 ticks (60 s each) sum to 1,800,000,000 and show as "00:03:00.000".
    ''' </summary>
    Private Function ConvertTick2DateGrp() As Boolean
        Try
            'Group Table
            pGrpTable = New DataTable
            Dim col1 As DataColumn = New DataColumn("LapGrpId", Type.GetType("System.Int32"))
            pGrpTable.Columns.Add(col1)
            col1 = New DataColumn("Cont", Type.GetType("System.Int32"))
            pGrpTable.Columns.Add(col1)
            col1 = New DataColumn("Total", Type.GetType("System.String"))
            pGrpTable.Columns.Add(col1)
            col1 = New DataColumn("TimeStamp", Type.GetType("System.DateTime"))
            pGrpTable.Columns.Add(col1)
            col1 = New DataColumn("Title", Type.GetType("System.String"))
            pGrpTable.Columns.Add(col1)
            col1 = New DataColumn("TimerId", Type.GetType("System.Int32"))
            pGrpTable.Columns.Add(col1)

            Dim drow As DataRow
            For Each rw As DataRow In pTcd.WorkDataSet.Tables(0).Rows
                drow = pGrpTable.NewRow
                drow("LapGrpId") = rw(0)
                drow("Cont") = rw(1)
                drow("Total") = (New DateTime(CLng(rw(2)))).ToString("HH:mm:ss.fff")
                drow("TimeStamp") = New DateTime(CLng(rw(3)))
                ' CType throws on a DBNull Title, which ends the conversion with False.
                drow("Title") = CType(rw(4), String)
                drow("TimerId") = rw(5)
                pGrpTable.Rows.Add(drow)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
#Region "SELECT DATA"
    '************************************************************
    '* Select Data
    '************************************************************
    Public Function SelectLap(tm As C_Timer) As Boolean
        Try
            '------ SELECT LAP GROUP ID -----
            Dim sql As String = "SELECT LapGrpId,MAX(TimeStamp) FROM T_LapHistory WHERE TimerId=" & tm.Id.ToString
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet Is Nothing Then Return False
            ' A timer with no history gives a null, which is read as 0. The second query is then
            ' skipped, ConvertTick2Date runs on the two-column result of the first query, and its
            ' Boolean result is not checked here.
            Dim i As Integer = C_ValueConverter.Null2Int0(pTcd.WorkDataSet.Tables(0).Rows(0).Item(0))
            '------ SELECT LAPS ON THE TIMER HISTORY -----
            If i > 0 Then
                sql = "SELECT * FROM T_LapHistory WHERE TimerId=" & tm.Id.ToString & " AND LapGrpId=" & i.ToString
                pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
                If pTcd.WorkDataSet Is Nothing Then Return False
            End If
            '------ CONVERT TICKS TO LAPTIME -----
            ConvertTick2Date()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads the single T_LapHistory row whose Id is hid into pLapInGrpTable.
    ''' </summary>
    Public Function SelectLapInGrpOne(hid As Integer) As Boolean
        Try
            '------ SELECT LAP GROUP ID -----
            Dim sql As String = "SELECT * FROM T_LapHistory WHERE Id=" & hid.ToString
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet Is Nothing Then Return False

            '------ CONVERT TICKS TO LAPTIME -----
            ConvertTick2DateOne()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With isOnlyGet True the rows stay only in WorkDataSet. Otherwise the one query result is
    ''' converted three times, into pChartTable, pLapInGrpTable and the text-formatted
    ''' pLapInGrpTableGrid, so these three calls must not be separated by another query.
    ''' </summary>
    Public Function SelectLapInGrp(tm As C_Timer, gid As Integer, Optional isOnlyGet As Boolean = False) As Boolean
        Try
            '------ SELECT LAP GROUP ID -----
            Dim sql As String = "SELECT * FROM T_LapHistory WHERE TimerId=" & tm.Id.ToString & " AND LapGrpId=" & gid.ToString
            pTcd.DoSelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet Is Nothing Then Return False

            '------ CONVERT TICKS TO LAPTIME -----
            If isOnlyGet = False Then
                ConvertTick2Date()
                ConvertTick2DateOne()
                ConvertTick2DateGrid()
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Every variant returns one summary row per lap group: lap count, summed Time ticks, earliest
    ''' TimeStamp, and the Title and TimerId that SQLite takes from one row of the group. Only
    ''' THISTIMER groups by LapGrpId alone, since all of its rows share one TimerId.
    ''' </summary>
    Public Function SelectLapGrp(tm As C_Timer, Optional typ As SELECT_TYP = SELECT_TYP.THISTIMER) As Boolean
        Try
            '------ SELECT LAP GROUP ON THE TIMER HISTORY -----
            Dim sql As String
            Select Case typ
                Case SELECT_TYP.THISTIMER
                    sql = "SELECT DISTINCT LapGrpId, COUNT(LapGrpId) as Cont, SUM(Time) AS Total, MIN(TimeStamp), Title,TimerId FROM T_LapHistory WHERE TimerId IN(" & tm.Id.ToString & ") GROUP BY LapGrpId"
                Case SELECT_TYP.COMTIMER
                    sql = "SELECT DISTINCT LapGrpId, COUNT(LapGrpId) as Cont, SUM(Time) AS Total, MIN(TimeStamp), Title,TimerId FROM T_LapHistory WHERE TimerId IN(" & tm.Id.ToString & "," & (9999).ToString & ") GROUP BY TimerId, LapGrpId"
                Case SELECT_TYP.OTHERTIMER
                    sql = "SELECT DISTINCT LapGrpId, COUNT(LapGrpId) as Cont, SUM(Time) AS Total, MIN(TimeStamp), Title,TimerId FROM T_LapHistory WHERE TimerId NOT IN(" & (9999).ToString & ") GROUP BY TimerId, LapGrpId"
                Case Else
                    sql = "SELECT DISTINCT LapGrpId, COUNT(LapGrpId) as Cont, SUM(Time) AS Total, MIN(TimeStamp), Title,TimerId FROM T_LapHistory GROUP BY TimerId, LapGrpId"
            End Select

            pTcd.DoSelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet Is Nothing Then Return False

            '------ CONVERT TICKS TO LAPTIME -----
            ConvertTick2DateGrp()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Averages Time for each LapNo across all of tm's groups. Id, LapGrpId and TimeStamp are bare
    ''' columns that SQLite takes from one row of each LapNo group, so only LapNo and the average
    ''' are true per-lap values.
    ''' </summary>
    Public Function SelectLapAvgOfTimer(tm As C_Timer) As Boolean
        Try
            '------ Average of THIS TIMER -----
            Dim sql As String = "SELECT Id,TimerId,LapGrpId,LapNo, AVG(Time) AS TimeA,TimeStamp FROM T_LapHistory WHERE TimerId=" & tm.Id.ToString & " GROUP BY LapNo"
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet Is Nothing Then Return False

            '------ CONVERT TICKS TO LAPTIME -----
            ConvertTick2DateAvg()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Computes the same per-LapNo average over every timer except TimerId 9999, into pAvgAllTable.
    ''' </summary>
    Public Function SelectLapAvgAll() As Boolean
        Try
            '------ Average of ALL TIMERS -----
            Dim sql As String = "SELECT LapNo, AVG(Time) AS TimeA FROM T_LapHistory WHERE NOT TimerId=" & (9999).ToString & " GROUP BY LapNo"
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet Is Nothing Then Return False

            '------ CONVERT TICKS TO LAPTIME -----
            ConvertTick2DateAvgAll()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads one group into pLapInGrpTable, then clears WorkDataSet's rows. pLapInGrpTable keeps
    ''' its own copy.
    ''' </summary>
    Public Function SelectComparLap(tmid As Integer, gid As Integer) As Boolean
        Try
            '------ SELECT LAP GROUP ON THE TIMER HISTORY -----
            Dim sql As String = "SELECT * FROM T_LapHistory WHERE TimerId=" & tmid.ToString & " AND LapGrpId=" & gid.ToString
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet IsNot Nothing Then
                '------ CONVERT TICKS TO LAPTIME -----
                ConvertTick2DateOne()
            End If

            pTcd.WorkDataSet.Clear()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works like SelectComparLap but writes into slot idx of pLApInGrpTableAry. SelectComparLaps
    ''' calls it once per checked group.
    ''' </summary>
    Public Function SelectComparLapAry(tmid As Integer, gid As Integer, idx As Integer) As Boolean
        Try
            '------ SELECT LAP GROUP ON THE TIMER HISTORY -----
            Dim sql As String = "SELECT * FROM T_LapHistory WHERE TimerId=" & tmid.ToString & " AND LapGrpId=" & gid.ToString
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            If pTcd.WorkDataSet IsNot Nothing Then
                '------ CONVERT TICKS TO LAPTIME -----
                ConvertTick2DateAry(idx)
            End If
            pTcd.WorkDataSet.Clear()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds one SQL statement that pivots each checked lap group into a single row. Each row has
    ''' one TimeN column per lap number up to the largest LapCount among the items, so groups of
    ''' different lengths line up for stacked charts.
    ''' </summary>
    Public Function SelectStackComparLap(clx As CheckedListBox.CheckedItemCollection, typ As DataVisualization.Charting.SeriesChartType) As Boolean
        Try
            Dim sql As String = ""
            Dim sqlhead As String = "SELECT LapGrpId, "
            Dim sqlhead_ As String = ""
            Dim sqlgrp As String = ""
            ' maxlap comes from the items' LapCount values, not from the data. For laps of 2, 3
            ' and 2 it is 3, so each SELECT gets Time1..Time3.
            Dim maxlap As Integer = 0
            ' clx(0) throws when nothing is checked, so an empty selection returns False.
            Dim tmid As String = CType(clx(0), CLapGrpList).TimerId.ToString
            Dim idx As Integer = 0

            For Each itm As CLapGrpList In clx
                If itm.LapCount > maxlap Then maxlap = itm.LapCount
            Next
            'SET MAXIMUM LAP ANS APPEND SQL STR FOR TIME
            For Each itm As CLapGrpList In clx
                'SELECT TIMER AND MAKE UNION SELECT
                If tmid <> CType(clx(idx), CLapGrpList).TimerId.ToString Then
                    If sql <> "" Then sql &= " UNION "
                    sqlhead_ = sqlhead
                    For i = 1 To maxlap
                        ' MAX over the CASE expression picks the Time of lap i within each group,
                        ' or 0 when the group has no such lap.
                        sqlhead_ &= "MAX(CASE WHEN LapNo = " & i.ToString & " THEN Time ELSE 0 END) AS Time" & i.ToString & ", "
                    Next
                    sql &= sqlhead_ & "Title, SUM(Time) AS Total,TimerId" & " FROM T_LapHistory WHERE TimerId=" & tmid.ToString & " AND LapGrpId IN(" & sqlgrp & ")" & " GROUP BY TimerId, LapGrpId"
                    tmid = CType(clx(idx), CLapGrpList).TimerId.ToString
                    sqlgrp = ""
                End If
                'SET SQL GROUP
                If sqlgrp <> "" Then sqlgrp &= ","
                sqlgrp &= CType(clx(idx), CLapGrpList).GrpId.ToString
                idx += 1
            Next
            ' The last timer's SELECT is always added here, after the loop. Only this SELECT
            ' carries ORDER BY, which in a UNION sorts the whole result by TimerId and LapGrpId.
            If sql <> "" Then sql &= " UNION "
            sqlhead_ = sqlhead
            For i = 1 To maxlap
                sqlhead_ &= "MAX(CASE WHEN LapNo = " & i.ToString & " THEN Time ELSE 0 END) AS Time" & i.ToString & ", "
            Next
            tmid = CType(clx(clx.Count - 1), CLapGrpList).TimerId.ToString
            sql &= sqlhead_ & "Title, SUM(Time) AS Total,TimerId" & " FROM T_LapHistory WHERE TimerId=" & tmid.ToString & " AND LapGrpId IN(" & sqlgrp & ")" & " GROUP BY TimerId, LapGrpId ORDER BY TimerId, LapGrpId"

            '------ SELECT LAP GROUP ON THE TIMER HISTORY -----
            pTcd.SelectData(sql, TcDbClass.FILETYPE.SL3, TcDbClass.TRN_TYPE.NORMAL)
            ' The result's column order (LapGrpId, Time1..TimeN, Title, Total, TimerId) is what
            ' ConvertTick2DatePivot reads by position.
            If pTcd.WorkDataSet IsNot Nothing Then
                '------ CONVERT to the PIVOT TABLE -----
                ConvertTick2DatePivot(maxlap, typ)
            End If
            pTcd.WorkDataSet.Clear()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads each checked group's laps into its own array slot and appends that table to
    ''' pCompareTableList, tracking the longest lap count. It then adds the optional average tables
    ''' in the order ConvertTick2DateCompare expects and builds pCompTable. For example, groups of 5
    ''' and 7 laps with an average of 6 rows give maxcnt 7.
    ''' </summary>
    Public Function SelectComparLaps(tm As C_Timer, clx As CheckedListBox.CheckedItemCollection, isAvg As Boolean, isAvgAll As Boolean) As Boolean
        Try
            Dim maxcnt As Integer = 0, idx As Integer = 0
            ' ReDim Preserve keeps the existing slots, and the loop replaces each one with a new
            ' table.
            ReDim Preserve pLApInGrpTableAry(clx.Count - 1)
            For Each itm As CLapGrpList In clx
                SelectComparLapAry(itm.TimerId, itm.GrpId, idx)
                pCompareTableList.Add(pLApInGrpTableAry(idx))
                If pLApInGrpTableAry(idx).Rows.Count > maxcnt Then maxcnt = pLApInGrpTableAry(idx).Rows.Count
                idx += 1
            Next
            If isAvg = True Then
                SelectLapAvgOfTimer(tm)
                pCompareTableList.Add(pAvgTable)
                If pAvgTable.Rows.Count > maxcnt Then maxcnt = pAvgTable.Rows.Count
            End If
            If isAvgAll = True Then
                SelectLapAvgAll()
                pCompareTableList.Add(pAvgAllTable)
                If pAvgAllTable.Rows.Count > maxcnt Then maxcnt = pAvgAllTable.Rows.Count
            End If

            ' This checks the WorkDataSet left by the last query run here, which is the average
            ' query when isAvg or isAvgAll is set. After SelectComparLapAry alone, it is the
            ' cleared data set rather than Nothing.
            If pTcd.WorkDataSet IsNot Nothing Then
                If Not ConvertTick2DateCompare(isAvg, isAvgAll, clx.Count, maxcnt) Then Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' tm is not read; the result is SelectStackComparLap's.
    ''' </summary>
    Public Function SelectPivot(tm As C_Timer, clx As CheckedListBox.CheckedItemCollection, typ As DataVisualization.Charting.SeriesChartType) As Boolean
        Try
            ' Any exception inside SelectStackComparLap is already caught there, so this Try only
            ' guards the call itself.
            Return SelectStackComparLap(clx, typ)
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region
End Class
