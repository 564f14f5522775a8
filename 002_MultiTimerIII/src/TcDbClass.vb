' Wraps four ADO.NET back ends behind one set of select, update and transaction methods: SQL
' Server through SqlClient, spreadsheet and CSV files through OLE DB, and SQLite. Each back end
' has its own connection, adapter, command builder and transaction field. Nearly every method
' takes a FILETYPE argument, defaulting to MDF, that picks which set it touches; _NowType is only
' recorded. A caller builds the objects with a constructor or NewConnection. It then either runs
' self-contained calls that open, commit and close per call, or begins a transaction, runs
' statements inside it and ends it with the matching end method. Select results are kept in the
' shared _ds DataSet.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Data.SqlClient
Imports MultiTimerIII.TcDbClass
Imports Transaction = System.Data.SQLite.SQLiteTransaction


''' <summary>
''' Holds one connection and at most one stored transaction per back end. Each begin method writes
''' its new transaction into the same field for the type, replacing whatever reference was there.
''' </summary>
Public Class TcDbClass

    '20190320 １年程ほったらかし後に更新
    '20181213 SQLなし
    '20181013 VB to vb.net
    '*******************************************************************************************************************************
    '***** TcDbClass VERSON 1.XX ****** ADO.NET対応 *************************************
    'MS-SQL, EXCEL/CSV OLDDB, Windows SQLITE Acsess Control [140327]
    '*******************************************************************************************************************************
    Public Sub New()
        ' The parameterless form creates no connection and leaves the type UNKNOWN. NewConnection
        ' has to run before Open, a select or an update, because those dereference the connection
        ' field of the chosen type.
        _dataAdapter = Nothing
        _connection = Nothing
        _dataAdapterXls = Nothing
        _connectionXls = Nothing
        _dataAdapterCsv = Nothing
        _connectionCsv = Nothing
        _dataAdapterLite = Nothing
        _connectionLite = Nothing
        _CommandLite = Nothing
        _Trnsaction = Nothing
        _TransactionXls = Nothing
        _TransactionCsv = Nothing
        _TrnsactionLite = Nothing
        ' FileFullPath, IsHeaderFieldUse and IsIMEX feed GetConstr. NewConnection uses GetConstr
        ' for XLS and CSV when given no connection string, so these properties are set after this
        ' constructor and before NewConnection.
        _pFileFillPath = ""
        _pIsHeaderFieldUse = False
        _pIsIMEX = False
        ' UNKNOWN only marks that no back end was chosen. Open, Close and the select and update
        ' methods still default to MDF, not to this value.
        _NowType = FILETYPE.UNKNOWN
    End Sub
    ''' <summary>
    ''' Creates only the connection and adapter of the given type, and the other back ends' fields
    ''' stay Nothing, so passing a different type to a later call ends in a NullReferenceException.
    ''' SDF and UNKNOWN reach Case Else and throw.
    ''' </summary>
    Public Sub New(constr As String, Optional type As FILETYPE = FILETYPE.MDF, Optional tableName As String = "")

        Try
            Select Case type
                Case FILETYPE.MDF 'mdb
                    _connection = New SqlConnection(constr)
                    ' With a table name the adapter gets a SELECT * on that table, and the command
                    ' builder derives the delete, insert and update commands from it. Generating
                    ' them reads the table's schema through that SELECT, so the table must exist,
                    ' and the update and delete commands need a primary key or unique column.
                    If tableName <> "" Then
                        _dataAdapter = New SqlDataAdapter("SELECT * FROM " & tableName, _connection)
                        _comandBuilder = New SqlCommandBuilder(_dataAdapter)
                        _dataAdapter.DeleteCommand = _comandBuilder.GetDeleteCommand
                        _dataAdapter.InsertCommand = _comandBuilder.GetInsertCommand
                        _dataAdapter.UpdateCommand = _comandBuilder.GetUpdateCommand
                    Else
                        ' Without a table name the adapter has no insert, update or delete
                        ' commands. DoSelectData sets its SelectCommand per query, and
                        ' AdapterUpdate stays without write commands until DoBeginTransaction or
                        ' DoBeginTransactionAuto builds them from a table name.
                        _dataAdapter = New SqlDataAdapter()
                    End If

                    _NowType = FILETYPE.MDF
                Case FILETYPE.OLEDB_XLS
                    _connectionXls = New OleDbConnection(constr)
                    If tableName <> "" Then
                        ' For OLE DB the table name is wrapped in brackets, so names containing
                        ' characters such as $ or spaces still parse. The SQL Server and SQLite
                        ' SELECTs use the name bare.
                        _dataAdapterXls = New OleDbDataAdapter("SELECT * FROM [" & tableName & "]", _connectionXls)
                        _comandBuilderXls = New OleDbCommandBuilder(_dataAdapterXls)
                        _dataAdapterXls.DeleteCommand = _comandBuilderXls.GetDeleteCommand
                        _dataAdapterXls.InsertCommand = _comandBuilderXls.GetInsertCommand
                        _dataAdapterXls.UpdateCommand = _comandBuilderXls.GetUpdateCommand
                    Else
                        ' This adapter is built from the connection string, so it carries its own
                        ' connection rather than _connectionXls. DoSelectData later replaces its
                        ' SelectCommand with one that runs on _connectionXls.
                        _dataAdapterXls = New OleDbDataAdapter("", constr)
                    End If
                    _NowType = FILETYPE.OLEDB_XLS
                Case FILETYPE.OLEDB_CSV
                    _connectionCsv = New OleDbConnection(constr)
                    If tableName <> "" Then
                        _dataAdapterCsv = New OleDbDataAdapter("SELECT * FROM [" & tableName & "]", _connectionCsv)
                        _comandBuilderCsv = New OleDbCommandBuilder(_dataAdapterCsv)
                        _dataAdapterCsv.DeleteCommand = _comandBuilderCsv.GetDeleteCommand
                        _dataAdapterCsv.InsertCommand = _comandBuilderCsv.GetInsertCommand
                        _dataAdapterCsv.UpdateCommand = _comandBuilderCsv.GetUpdateCommand
                    Else
                        ' As for XLS, the tableless CSV adapter gets a connection of its own from
                        ' the string until DoSelectData swaps in a command on _connectionCsv.
                        _dataAdapterCsv = New OleDbDataAdapter("", constr)
                    End If
                    _NowType = FILETYPE.OLEDB_CSV
                Case FILETYPE.SL3 'sl3
                    _connectionLite = New SQLiteConnection(constr)
                    If tableName <> "" Then
                        _dataAdapterLite = New SQLiteDataAdapter("SELECT * FROM " & tableName, _connectionLite)
                        _comandBuilderLite = New SQLiteCommandBuilder(_dataAdapterLite)
                        _dataAdapterLite.DeleteCommand = _comandBuilderLite.GetDeleteCommand
                        _dataAdapterLite.InsertCommand = _comandBuilderLite.GetInsertCommand
                        _dataAdapterLite.UpdateCommand = _comandBuilderLite.GetUpdateCommand
                    Else
                        _dataAdapterLite = New SQLiteDataAdapter()
                    End If
                    _NowType = FILETYPE.SL3
                Case Else
                    Throw New Exception("Unknown DB TYPE")
            End Select
            ' Transaction fields start empty. The begin methods fill them and the end methods read
            ' them.
            _Trnsaction = Nothing
            _TransactionXls = Nothing
            _TransactionCsv = Nothing
            _TrnsactionLite = Nothing
            _pFileFillPath = ""
            _pIsHeaderFieldUse = False
            _pIsIMEX = False
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Disposes the SQL Server, CSV and XLS connections and all four adapters, then builds the set
    ''' for the given type, so afterwards only the adapter of that type exists. Disposing a
    ''' connection closes it, which rolls back a transaction still pending on it; the transaction
    ''' fields themselves are not reset. Unlike the constructor, XLS and CSV accept an empty string
    ''' and fall back to GetConstr, while MDF and SL3 require one. SDF and UNKNOWN match no case:
    ''' the teardown still happens, nothing is rebuilt, and _NowType keeps its old value.
    ''' </summary>
    Public Sub NewConnection(type As FILETYPE, Optional constrIn As String = "", Optional tblName As String = "")
        Try
            'Coonection Disposes
            If _connection IsNot Nothing Then
                _connection.Dispose()
                _connection = Nothing
            End If
            If _connectionCsv IsNot Nothing Then
                _connectionCsv.Dispose()
                _connectionCsv = Nothing
            End If
            If _connectionXls IsNot Nothing Then
                _connectionXls.Dispose()
                _connectionXls = Nothing
            End If
            'Adapters Disposes
            If _dataAdapter IsNot Nothing Then
                _dataAdapter.Dispose()
                _dataAdapter = Nothing
            End If
            If _dataAdapterCsv IsNot Nothing Then
                _dataAdapterCsv.Dispose()
                _dataAdapterCsv = Nothing
            End If
            If _dataAdapterXls IsNot Nothing Then
                _dataAdapterXls.Dispose()
                _dataAdapterXls = Nothing
            End If
            If _dataAdapterLite IsNot Nothing Then '2019/03/20 Add
                _dataAdapterLite.Dispose()
                _dataAdapterLite = Nothing
            End If

            ' For MDF and SL3, constr only serves the empty check. Those connections are built
            ' from constrIn, which holds the same text at that point.
            Dim constr As String = ""
            Select Case type
                Case FILETYPE.MDF
                    If constrIn <> "" Then
                        constr = constrIn
                    Else
                        Throw New Exception("DBパス不明")
                    End If

                    _connection = New SqlConnection(constrIn)
                    If tblName <> "" Then
                        _dataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM " & tblName, _connection)
                        _comandBuilder = New SqlCommandBuilder(_dataAdapter)
                        _dataAdapter.DeleteCommand = _comandBuilder.GetDeleteCommand
                        _dataAdapter.InsertCommand = _comandBuilder.GetInsertCommand
                        _dataAdapter.UpdateCommand = _comandBuilder.GetUpdateCommand
                    Else
                        _dataAdapter = New SqlDataAdapter()
                    End If
                    _NowType = FILETYPE.MDF

                Case FILETYPE.OLEDB_XLS
                    '20180521
                    If constrIn <> "" Then
                        constr = constrIn
                    Else
                        ' An empty string falls back to GetConstr, so FileFullPath (and the header
                        ' and IMEX flags) must be set beforehand. With neither a string nor a path
                        ' the call throws.
                        If _pFileFillPath <> "" Then
                            constr = GetConstr(FILETYPE.OLEDB_XLS)
                        Else
                            Throw New Exception("DBパス不明")
                        End If
                    End If
                    _connectionXls = New OleDbConnection(constr)
                    If tblName <> "" Then
                        _dataAdapterXls = New OleDbDataAdapter("SELECT * FROM [" & tblName & "]", _connectionXls)
                        _comandBuilderXls = New OleDbCommandBuilder(_dataAdapterXls)
                        _dataAdapterXls.DeleteCommand = _comandBuilderXls.GetDeleteCommand
                        _dataAdapterXls.InsertCommand = _comandBuilderXls.GetInsertCommand
                        _dataAdapterXls.UpdateCommand = _comandBuilderXls.GetUpdateCommand
                    Else
                        ' Unlike the constructor, the tableless adapter here is tied to
                        ' _connectionXls. Its SelectCommand has empty text until DoSelectData
                        ' replaces it.
                        _dataAdapterXls = New OleDbDataAdapter("", _connectionXls)
                    End If
                    _NowType = FILETYPE.OLEDB_XLS

                Case FILETYPE.OLEDB_CSV
                    '20170220
                    If constrIn <> "" Then
                        constr = constrIn
                    Else
                        If _pFileFillPath <> "" Then
                            constr = GetConstr(FILETYPE.OLEDB_CSV)
                        Else
                            Throw New Exception("DBパス不明")
                        End If
                    End If
                    _connectionCsv = New OleDbConnection(constr)
                    If tblName <> "" Then
                        _dataAdapterCsv = New OleDbDataAdapter("SELECT * FROM [" & tblName & "]", _connectionCsv)
                        _comandBuilderCsv = New OleDbCommandBuilder(_dataAdapterCsv)
                        _dataAdapterCsv.DeleteCommand = _comandBuilderCsv.GetDeleteCommand
                        _dataAdapterCsv.InsertCommand = _comandBuilderCsv.GetInsertCommand
                        _dataAdapterCsv.UpdateCommand = _comandBuilderCsv.GetUpdateCommand
                    Else
                        _dataAdapterCsv = New OleDbDataAdapter("", _connectionCsv)
                    End If
                    _NowType = FILETYPE.OLEDB_CSV

                Case FILETYPE.SL3
                    If constrIn <> "" Then
                        constr = constrIn
                    Else
                        Throw New Exception("DBパス不明")
                    End If
                    _connectionLite = New System.Data.SQLite.SQLiteConnection(constrIn)
                    If tblName <> "" Then
                        _dataAdapterLite = New System.Data.SQLite.SQLiteDataAdapter("SELECT * FROM " & tblName, _connectionLite)
                        _comandBuilderLite = New SQLiteCommandBuilder(_dataAdapterLite)
                        _dataAdapterLite.DeleteCommand = _comandBuilderLite.GetDeleteCommand
                        _dataAdapterLite.InsertCommand = _comandBuilderLite.GetInsertCommand
                        _dataAdapterLite.UpdateCommand = _comandBuilderLite.GetUpdateCommand
                    Else
                        _dataAdapterLite = New System.Data.SQLite.SQLiteDataAdapter()
                    End If
                    _NowType = FILETYPE.SL3
            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' DB Open Function
    ''' </summary>
    ''' <param name="type">DBタイプ Optional</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Open(Optional type As FILETYPE = FILETYPE.MDF) As Boolean

        'MSDN ConnectionClase  Mothod Open
        'Exception E.G Conditions
        'TimeouError could occur if blocking request that. could take long time and it exceeds execution timeout, by default is 30 secs.
        'InvalidOperationException
        'Coo. Closed or Con, Not Open
        'OpertionCanceledException - Canceled using for conn.open async mathod


        Try
            ' Opens only when the connection is not already open, so repeated calls do nothing
            ' more. The result is True on success; on failure the exception is thrown again, so
            ' False is never returned. A type whose connection field is Nothing throws a
            ' NullReferenceException, and SDF or UNKNOWN do nothing and return True.
            Select Case type
                'MDF
                Case FILETYPE.MDF
                    If _connection.State <> ConnectionState.Open Then
                        _connection.Open()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State <> ConnectionState.Open Then
                        _connectionXls.Open()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State <> ConnectionState.Open Then
                        _connectionCsv.Open()
                    End If
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State <> ConnectionState.Open Then
                        _connectionLite.Open()
                    End If
            End Select
            Open = True
        Catch ex As Exception
            'DATA ERR TRAP
            Throw ex
        End Try
    End Function
    Public Function Close(Optional type As FILETYPE = FILETYPE.MDF) As Boolean
        Try
            ' Close on an already closed ADO.NET connection does nothing, so no state check is
            ' made here. Closing a connection with a pending transaction rolls that transaction
            ' back.
            Select Case type
                Case FILETYPE.MDF
                    _connection.Close()
                Case FILETYPE.OLEDB_XLS
                    _connectionXls.Close()
                Case FILETYPE.OLEDB_CSV
                    _connectionCsv.Close()
                Case FILETYPE.SL3 'sl3
                    _connectionLite.Close()
            End Select
            Close = True
        Catch ex As Exception
            'DATA ERR TRAP
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' This is an ordinary method, not an IDisposable implementation, so a Using block never calls
    ''' it. The field keeps pointing at the disposed connection until NewConnection or a constructor
    ''' builds a fresh one for the type.
    ''' </summary>
    Public Function Dispose(Optional type As FILETYPE = FILETYPE.MDF) As Boolean
        Try
            Select Case type
                Case FILETYPE.MDF
                    _connection.Dispose()
                Case FILETYPE.OLEDB_XLS
                    _connectionXls.Dispose()
                Case FILETYPE.OLEDB_CSV
                    _connectionCsv.Dispose()
                Case FILETYPE.SL3 'sl3
                    _connectionLite.Dispose()
            End Select
            Dispose = True
        Catch ex As Exception
            'DATA ERR TRAP
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' DBファイルCreateはSDF,SL3のみ対応 SDF=3.5SQLSERVER SL3=SQLite
    ''' </summary>
    ''' <param name="type">SDF,SL3</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDBFile(type As FILETYPE) As Boolean
        ' Needs FileFullPath; with it empty the method returns False and touches nothing. SL3
        ' calls SQLiteConnection.CreateFile, which writes an empty file at the path and replaces
        ' one already there. SDF only records the type and creates no file, and other types fall
        ' through and still return True. Any exception, such as a missing directory, gives False.
        ' No connection is set up here; GetConstr(FILETYPE.SL3) gives a string for NewConnection.
        Try
            If FileFullPath <> "" Then
                Select Case type
                    Case FILETYPE.SDF
                        'NugetからあるいはSQLServerEXPから持ってくる
                        _NowType = FILETYPE.SDF
                    Case FILETYPE.SL3
                        SQLiteConnection.CreateFile(FileFullPath)
                        _NowType = FILETYPE.SL3
                End Select
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' どんな文字列、どんな引数でも実行できそう
    ''' </summary>
    ''' <param name="query"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoSelectData(query As String,
                               Optional type As FILETYPE = FILETYPE.MDF,
                               Optional trnType As TRN_TYPE = TRN_TYPE.NORMAL,
                               Optional prms() As Object = Nothing) As Boolean

        ' Each call discards the previous result, so a DataSet obtained earlier through
        ' WorkDataSet or SelectData is disposed here. The new result is left in _ds for
        ' GetDataCount and AdapterUpdate, and the Boolean only reports success.
        If _ds IsNot Nothing Then
            _ds.Dispose()
            _ds = Nothing
        End If

        _ds = New DataSet
        Try
            ' prms are bound only in the SL3 branch. The other types ignore them, so their query
            ' text must already hold its values.
            Select Case type
                Case FILETYPE.MDF
                    Dim cmd1 As SqlClient.SqlCommand
                    cmd1 = New SqlClient.SqlCommand(query, _connection)

                    '接続を開く
                    If trnType = TRN_TYPE.NORMAL Then
                        ' NORMAL mode opens the connection itself and expects it closed: Open on
                        ' an already open SqlConnection throws InvalidOperationException, which
                        ' ends in the Catch and a False result. The Finally below closes the
                        ' connection again.
                        _dataAdapter.SelectCommand = cmd1
                        _connection.Open()
                    Else
                        ' In AUTO mode the connection is expected to be open with a transaction
                        ' from DoBeginTransaction or DoBeginTransactionAuto. SQL Server rejects a
                        ' command on that connection unless it carries the pending transaction.
                        ' The pending transaction is taken from _Trnsaction whether or not the
                        ' adapter had a SelectCommand before.
                        cmd1.Transaction = _Trnsaction
                        _dataAdapter.SelectCommand = cmd1
                    End If
                    ' Fill names the first result table "Table". GetDataCount reads Tables(0), and
                    ' AdapterUpdate's Update(DataSet) writes back through that same default table
                    ' name.
                    _dataAdapter.Fill(_ds)

                Case FILETYPE.OLEDB_XLS
                    ' The spreadsheet branch never opens the connection. Fill opens a closed
                    ' connection for the duration of the fill and closes it afterwards, and leaves
                    ' an already open one open.
                    Dim cmd As OleDbCommand = New OleDbCommand(query, _connectionXls)
                    '  DbDataReaderであればOK.
                    _dataAdapterXls.SelectCommand = cmd
                    _dataAdapterXls.Fill(_ds)
                Case FILETYPE.OLEDB_CSV
                    ' Unlike XLS, CSV opens explicitly in both modes. It therefore needs the
                    ' connection closed beforehand, and it yields False if a begin method has left
                    ' that connection open.
                    Dim cmd As OleDbCommand = New OleDbCommand(query, _connectionCsv)
                    '  DbDataReaderであればOK.
                    _connectionCsv.Open()
                    _dataAdapterCsv.SelectCommand = cmd
                    _dataAdapterCsv.Fill(_ds)

                Case FILETYPE.SL3 'sl3
                    ' SL3 opens only when the connection is closed, so it works both on its own
                    ' and inside a transaction begun by BeginTransactionSL3 or
                    ' DoBeginTransactionAuto. When prms are given, the SQL names them @p0, @p1 and
                    ' so on, in prms order.
                    Dim cmd3 As New SQLiteCommand(query, _connectionLite)
                    AddParamsSL3(cmd3, prms)
                    If _connectionLite.State <> ConnectionState.Open Then
                        _connectionLite.Open()
                    End If
                    _dataAdapterLite.SelectCommand = cmd3
                    _dataAdapterLite.Fill(_ds)
            End Select
            DoSelectData = True
        Catch ex As Exception
            'DATAの整理
            'リセットのが無難では
            _ds = Nothing
            ' On failure _ds is Nothing, so WorkDataSet returns Nothing and GetDataCount returns
            ' 0. The exception itself is dropped.
            Return False
        Finally
            ' The connection of the type is closed here in NORMAL mode only. Closing a
            ' connection with a transaction still pending rolls that transaction back.
            Select Case type
                Case FILETYPE.MDF
                    If _connection.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connection.Close()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connectionXls.Close()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connectionCsv.Close()
                    End If
                ' In AUTO mode the SQLite connection stays open even when this call was the one
                ' that opened it.
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connectionLite.Close()
                    End If
            End Select
        End Try

    End Function
    ''' <summary>
    ''' Follows the same flow as DoSelectData but returns the DataSet itself, which is also kept in
    ''' _ds, and binds no SL3 parameters. On failure it returns Nothing rather than False, so
    ''' callers test the result for Nothing. The next DoSelectData or SelectData call disposes the
    ''' returned object and replaces it in _ds.
    ''' </summary>
    Public Function SelectData(query As String,
                               Optional type As FILETYPE = FILETYPE.MDF,
                               Optional trnType As TRN_TYPE = TRN_TYPE.NORMAL) As DataSet

        If _ds IsNot Nothing Then
            _ds.Dispose()
            _ds = Nothing
        End If

        _ds = New DataSet
        Try

            Select Case type
                Case FILETYPE.MDF
                    Dim cmd1 As SqlClient.SqlCommand
                    cmd1 = New SqlClient.SqlCommand(query, _connection)

                    '接続を開く
                    If trnType = TRN_TYPE.NORMAL Then
                        _dataAdapter.SelectCommand = cmd1
                        _connection.Open()
                    Else
                        cmd1.Transaction = _Trnsaction
                        _dataAdapter.SelectCommand = cmd1
                    End If
                    _dataAdapter.Fill(_ds)

                Case FILETYPE.OLEDB_XLS
                    Dim cmd As OleDbCommand = New OleDbCommand(query, _connectionXls)
                    '  DbDataReaderであればOK.
                    _dataAdapterXls.SelectCommand = cmd
                    _dataAdapterXls.Fill(_ds)
                Case FILETYPE.OLEDB_CSV
                    Dim cmd As OleDbCommand = New OleDbCommand(query, _connectionCsv)
                    '  DbDataReaderであればOK.
                    _connectionCsv.Open()
                    _dataAdapterCsv.SelectCommand = cmd
                    _dataAdapterCsv.Fill(_ds)

                Case FILETYPE.SL3 'sl3
                    ' Unlike DoSelectData, this SL3 branch does not open the connection. Fill
                    ' opens a closed one and closes it afterwards, while an open one, as inside a
                    ' transaction, stays open.
                    Dim cmd3 As New SQLiteCommand(query, _connectionLite)
                    _dataAdapterLite.SelectCommand = cmd3
                    _dataAdapterLite.Fill(_ds)
            End Select

        Catch ex As Exception
            'DATAの整理
            'リセットのが無難では
            _ds = Nothing
        Finally
            Select Case type
                Case FILETYPE.MDF
                    If _connection.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connection.Close()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connectionXls.Close()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State = ConnectionState.Open AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connectionCsv.Close()
                    End If
                Case FILETYPE.SL3 'sl3
                    ' This test is for not Closed rather than Open, so a SQLite connection in any
                    ' other state is also closed in NORMAL mode.
                    If _connectionLite.State <> ConnectionState.Closed AndAlso trnType = TRN_TYPE.NORMAL Then
                        _connectionLite.Close()
                    End If
            End Select
        End Try

        Return _ds

    End Function

    ''' <summary>
    '''SelestData後に実行
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDataCount() As Integer
        ' Counts only the rows of the first table of the last select. A failed select (Nothing), a
        ' select that returned no table, and a table with zero rows all give 0, so 0 doesn't tell
        ' an empty result from an error.
        Try
            If _ds IsNot Nothing AndAlso _ds.Tables.Count > 0 AndAlso
            _ds.Tables(0).Rows.Count > 0 Then
                Return _ds.Tables(0).Rows.Count
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    '''[Maybe USELESS]文字列の一意キーを作り返す
    ''' </summary>
    ''' <param name="tableName">テーブル名</param>
    ''' <param name="fieldName">intフィールド名</param>
    ''' <param name="type">DBタイプ デフォルト MDF</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNewId(tableName As String, fieldName As String, Optional type As FILETYPE = FILETYPE.MDF) As String
        '文字列の一意キーを作る
        Dim dsL As New DataSet
        Dim sql As String
        Dim count As Integer = 0

        ' The ORDER BY on the id field is what lets the walk below find the lowest gap. Both names
        ' are placed into the SQL text as given.
        sql = "SELECT " & fieldName & " FROM " & tableName & " ORDER BY " & fieldName
        Try
            ' Every branch calls Open explicitly, so the connection must be closed on entry; an
            ' open one makes Open throw, and the method returns "". The Finally closes the
            ' connection whenever it is open, which also rolls back a transaction pending on it.
            Select Case type
                Case FILETYPE.MDF
                    Dim cmd1 As New SqlClient.SqlCommand(sql, _connection)
                    '接続を開く
                    _connection.Open()
                    _dataAdapter.SelectCommand = cmd1
                    _dataAdapter.Fill(dsL)

                Case FILETYPE.OLEDB_XLS
                    Dim cmd As OleDbCommand = New OleDbCommand(sql, _connectionXls)
                    '  DbDataReaderであればOK.
                    _connectionXls.Open()
                    _dataAdapterXls.SelectCommand = cmd
                    _dataAdapterXls.Fill(dsL)

                Case FILETYPE.OLEDB_CSV
                    Dim cmd As OleDbCommand = New OleDbCommand(sql, _connectionCsv)
                    '  DbDataReaderであればOK.
                    _connectionCsv.Open()
                    _dataAdapterCsv.SelectCommand = cmd
                    _dataAdapterCsv.Fill(dsL)

                Case FILETYPE.SL3 'sl3
                    Dim cmd3 As New SQLiteCommand(sql, _connectionLite)
                    _connectionLite.Open()
                    _dataAdapterLite.SelectCommand = cmd3
                    _dataAdapterLite.Fill(dsL)
            End Select

            ' Walks the ids in the order the SELECT returns them and stops at the first value
            ' above the running count; the result is the lowest free id only when rows arrive
            ' ascending, which the ORDER BY in the SELECT ensures. With 0,1,2,4 the count steps 0,1,2,3 and
            ' "3" is returned at the 4. With 0,1,2 the loop runs out and "3" is returned. With 1,2
            ' the first row already exceeds 0 and "0" is returned. Duplicates still advance the
            ' count, so 0,0,1 gives "3". A NULL or non-numeric value makes CInt throw, which ends
            ' in the Catch and a result of "".
            If Not dsL Is Nothing AndAlso dsL.Tables(0).Rows.Count > 0 Then
                For Each r As DataRow In dsL.Tables(0).Rows
                    If count >= CInt(r(0)) Then
                        count += 1
                    Else
                        Return count.ToString
                    End If
                Next

                ' count can only exceed 2147483646 once it has reached Integer.MaxValue, meaning
                ' every id from 0 to 2147483646 was present. No next value remains to give, so ""
                ' is returned.
                If count > 2147483646 Then
                    Return ""
                Else
                    Return count.ToString
                End If
            Else
                If dsL Is Nothing Then
                    Return ""
                Else
                    ' An empty table gives "0", the lowest id.
                    Return "0"
                End If
            End If
        Catch ex As Exception
            'ERRトラップ
            dsL = Nothing
        Finally
            Select Case type
                Case FILETYPE.MDF
                    If _connection.State = ConnectionState.Open Then
                        _connection.Close()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State = ConnectionState.Open Then
                        _connectionXls.Close()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State = ConnectionState.Open Then
                        _connectionCsv.Close()
                    End If
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State = ConnectionState.Open Then
                        _connectionLite.Close()
                    End If
            End Select
        End Try
        ' Reached only through the Catch. A failed query returns "", as when the DataSet is
        ' missing.
        Return ""
    End Function
    ''' <summary>
    ''' ブランディングのためのTRN関数 Cloneすると紛らわしい
    ''' </summary>
    ''' <param name="query"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateData(query As String,
                               Optional type As FILETYPE = FILETYPE.MDF,
                               Optional prms() As Object = Nothing) As Integer
        ' Runs one statement in its own transaction: open, begin, execute and commit, then close
        ' in the Finally. Every branch calls Open, so the connection of the type must be closed on
        ' entry. That means this method cannot run inside a transaction from the begin methods;
        ' UpdateDataAuto and the UpdateData overloads that take a transaction cover that case. Any
        ' failure yields -1.
        Try
            'DataViewが未使用なら処理が早い
            '実運用を再考  2015 1120
            Select Case type
                Case FILETYPE.MDF
                    Dim cmd1 As New SqlClient.SqlCommand(query, _connection)
                    '接続を開く
                    _connection.Open()

                    'トランザクションを開始する
                    Me._Trnsaction = _connection.BeginTransaction()
                    ' SqlClient refuses to execute a command on a connection with a pending local
                    ' transaction unless the command carries that transaction, so the transaction
                    ' is attached before ExecuteNonQuery.
                    cmd1.Transaction = Me._Trnsaction

                    ' ExecuteNonQuery's count becomes the result. For SqlClient, statements other
                    ' than INSERT, UPDATE and DELETE also return -1, the same value this method
                    ' uses for failure.
                    UpdateData = cmd1.ExecuteNonQuery()
                    'コミット
                    Me._Trnsaction.Commit()

                Case FILETYPE.OLEDB_XLS
                    Dim cmd As New OleDbCommand(query, _connectionXls)

                    '接続を開く
                    _connectionXls.Open()
                    'トランザクションを開始する
                    Me._TransactionXls = _connectionXls.BeginTransaction()
                    cmd.Transaction = Me._TransactionXls

                    UpdateData = cmd.ExecuteNonQuery()
                    'コミット
                    Me._TransactionXls.Commit()

                Case FILETYPE.OLEDB_CSV
                    Dim cmd As OleDbCommand = New OleDbCommand(query, _connectionCsv)
                    '  DbDataReaderであればOK.
                    _connectionCsv.Open()

                    'トランザクションを開始する
                    Me._TransactionCsv = _connectionCsv.BeginTransaction()
                    cmd.Transaction = Me._TransactionCsv

                    UpdateData = cmd.ExecuteNonQuery()
                    'コミット
                    Me._TransactionCsv.Commit()

                Case FILETYPE.SL3 'sl3
                    Dim cmd3 As New SQLiteCommand(query, _connectionLite)
                    ' Only this branch binds prms, as @p0, @p1 and so on.
                    AddParamsSL3(cmd3, prms)
                    _connectionLite.Open()
                    'トランザクションを開始する
                    Me._TrnsactionLite = _connectionLite.BeginTransaction()
                    cmd3.Transaction = Me._TrnsactionLite

                    UpdateData = cmd3.ExecuteNonQuery()
                    'コミット
                    Me._TrnsactionLite.Commit()
            End Select


        Catch ex As Exception
            'エラーの場合はロールバック
            Try
                Select Case type
                    Case FILETYPE.MDF
                        If _Trnsaction IsNot Nothing Then
                            _Trnsaction.Rollback()
                        End If
                    Case FILETYPE.OLEDB_XLS
                        If _TransactionXls IsNot Nothing Then
                            _TransactionXls.Rollback()
                        End If
                    Case FILETYPE.OLEDB_CSV
                        If _TransactionCsv IsNot Nothing Then
                            _TransactionCsv.Rollback()
                        End If
                    Case FILETYPE.SL3 'sl3
                        If _TrnsactionLite IsNot Nothing Then
                            _TrnsactionLite.Rollback()
                        End If
                End Select
            Catch ex2 As Exception
            Finally
                ' Set in the inner Finally, so the result is -1 whether or not the rollback
                ' succeeds. The rollback can meet a transaction field left from an earlier call,
                ' and its error ends in the empty Catch.
                UpdateData = -1
            End Try
        Finally
            ' Closing here ends the per-call connection. The transaction fields keep their
            ' references to finished transactions until a later begin replaces them.
            Select Case type
                Case FILETYPE.MDF
                    If _connection.State = ConnectionState.Open Then
                        _connection.Close()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State = ConnectionState.Open Then
                        _connectionXls.Close()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State = ConnectionState.Open Then
                        _connectionCsv.Close()
                    End If
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State = ConnectionState.Open Then
                        _connectionLite.Close()
                    End If
            End Select
        End Try
    End Function
    ''' <summary>
    ''' DataViewを介してのデータ更新
    ''' </summary>
    ''' <param name="type"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AdapterUpdate(type As FILETYPE) As Boolean
        ' Writes the added, changed and deleted rows of _ds back through the adapter's insert,
        ' update and delete commands. It therefore relies on a select having filled _ds and on
        ' those commands having been built from a table name by a constructor, NewConnection,
        ' DoBeginTransaction or DoBeginTransactionAuto. XLS and CSV do nothing and report True.
        ' Any error, such as a missing command or a concurrency violation, gives False.
        Try
            Select Case type

                Case FILETYPE.MDF
                    ' If DoBeginTransaction or DoBeginTransactionAuto bound the commands to a
                    ' transaction, the connection is still open and the writes join that
                    ' transaction until the matching end call. Otherwise Update opens and closes
                    ' the connection itself.
                    _dataAdapter.Update(_ds)
                Case FILETYPE.OLEDB_XLS

                Case FILETYPE.OLEDB_CSV
                Case FILETYPE.SL3 'sl3
                    ' The SQLite adapter likewise needs write commands built by a command builder
                    ' from a table name; the tableless adapter from a constructor has none.
                    _dataAdapterLite.Update(_ds)
            End Select
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "SL3du 用"

    ''' <summary>
    ''' Opens the SQLite connection if needed and keeps the new transaction in _TrnsactionLite,
    ''' where UpdateDataSL3 and EndTransactionSL3 find it. The connection stays open until
    ''' EndTransactionSL3 or a failed UpdateDataSL3 closes it. Unlike the other begin methods, this
    ''' one binds no adapter commands.
    ''' </summary>
    Public Function BeginTransactionSL3() As Boolean

        Try
            'Currently, a SQLiteConnection represents a single file, if its file handle, and is limited to one transaction at a time
            'https://www.reddit.com/r/csharp/comments/54dmuv/is_system_datasqlite_a_good_package/
            If _connectionLite.State <> ConnectionState.Open Then
                _connectionLite.Open()
            End If
            _TrnsactionLite = _connectionLite.BeginTransaction()

            Return True
        Catch ex As Exception

            ' A failure closes the connection, which also discards a transaction already begun on
            ' it, and False is returned.
            If _connectionLite.State = ConnectionState.Open Then
                _connectionLite.Close()
            End If
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Custom UpdateDataSL3
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateDataSL3(sql As String, Optional prms() As Object = Nothing) As Integer
        ' Runs a statement inside the transaction from BeginTransactionSL3 without committing, so
        ' the connection must already be open. The result is the affected-row count, or -1 on
        ' failure. A failure rolls back the whole transaction and closes the connection, which
        ' undoes every earlier statement of it, and later calls also fail until
        ' BeginTransactionSL3 runs again. With no transaction begun, the statement runs on its own
        ' on an open connection.
        Dim w As Integer = 0 ''データベースの更新レコード数

        Try
            'データベースを操作
            Dim cmd As New SQLiteCommand(sql, _connectionLite, _TrnsactionLite)
            AddParamsSL3(cmd, prms)
            w = cmd.ExecuteNonQuery()
        Catch ex As Exception
            'エラーの場合はロールバック
            w = -1
            Try
                If _TrnsactionLite IsNot Nothing Then
                    _TrnsactionLite.Rollback()
                End If
            Finally
                If _connectionLite IsNot Nothing Then
                    _connectionLite.Close()
                End If
            End Try

        End Try

        Return w
    End Function
    ''' <summary>
    ''' True while a BeginTransactionSL3 transaction is pending on the open connection.
    ''' </summary>
    Public ReadOnly Property IsTransactionSL3() As Boolean
        Get
            ' EndTransactionSL3 leaves the field set but closes the connection, so the State check
            ' is what turns this False once the transaction ends.
            Return _TrnsactionLite IsNot Nothing AndAlso _connectionLite IsNot Nothing AndAlso _connectionLite.State = ConnectionState.Open
        End Get
    End Property
    ''' <summary>
    ''' Values bound in order to @p0, @p1, ... of the SQL text.
    ''' </summary>
    Private Shared Sub AddParamsSL3(cmd As SQLiteCommand, prms() As Object)
        ' Binding is by position: prms {5, "a"} sets @p0 to 5 and @p1 to "a".
        If prms Is Nothing Then Return
        For i As Integer = 0 To prms.Length - 1
            cmd.Parameters.AddWithValue("@p" & i.ToString, prms(i))
        Next
    End Sub
    ''' <summary>
    ''' モードトランックはTRUEに
    ''' </summary>
    ''' <param name="mode">Optional デフォルトTrue</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Function EndTransactionSL3(Optional mode As Boolean = True) As Boolean

        Try
            ' mode True commits and False rolls back. The Finally closes the SQLite connection
            ' whatever the outcome, so the next transaction needs BeginTransactionSL3 again.
            ' _TrnsactionLite is not cleared here; when it is Nothing, the call throws inside the
            ' Try and returns False without a rollback.
            If mode Then
                _TrnsactionLite.Commit()
            Else
                _TrnsactionLite.Rollback()
            End If
            Return True
        Catch ex As Exception
            If _TrnsactionLite IsNot Nothing Then
                _TrnsactionLite.Rollback()
            End If

            Return False
        Finally
            If _connectionLite IsNot Nothing Then
                _connectionLite.Close()
            End If
        End Try

    End Function

#End Region

#Region "STB 用"

    ''' <summary>
    ''' Transaction MSSQL/OLDDB/SQLITE Objecttoのみ
    ''' </summary>
    ''' <param name="type">Type FILETYPE</param>
    ''' <param name="tblName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoBeginTransaction(Optional type As FILETYPE = FILETYPE.MDF,
                                       Optional tblName As String = "") As Object

        ' Starts a transaction for the type and returns it as Object (SqlTransaction,
        ' OleDbTransaction or SQLiteTransaction). It returns Nothing when it fails or when no
        ' adapter commands can be set up. The returned object pairs with the UpdateData and
        ' DoEndTransaction overloads that take a transaction. For MDF and SL3 it also prepares the
        ' adapter so that AdapterUpdate writes inside the same transaction.
        Try

            Select Case type
                Case FILETYPE.MDF

                    ' Opens only when the connection is closed, so one opened by Open or an
                    ' earlier call is reused. SqlConnection throws on BeginTransaction while
                    ' another transaction is pending, which ends in the Catch and a result of
                    ' Nothing.
                    If _connection.State <> ConnectionState.Open Then
                        _connection.Open()
                    End If

                    _Trnsaction = _connection.BeginTransaction()
                    '20180525
                    If _dataAdapter IsNot Nothing Then
                        ' With a table name the adapter is replaced by one for that table, which
                        ' discards the commands built for any previous table.
                        If tblName <> "" Then
                            _dataAdapter.Dispose()
                            _dataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM " & tblName, _connection)
                            _comandBuilder = New SqlClient.SqlCommandBuilder(_dataAdapter)
                            ' This must come before the Get...Command calls. The builder reads the
                            ' schema by running this SELECT on the connection, and SqlClient
                            ' rejects that while a transaction is pending unless the command
                            ' carries it.
                            _dataAdapter.SelectCommand.Transaction = _Trnsaction

                            If _dataAdapter.InsertCommand IsNot Nothing Then
                                _dataAdapter.InsertCommand.Transaction.Dispose()
                                _dataAdapter.DeleteCommand.Transaction.Dispose()
                                _dataAdapter.UpdateCommand.Transaction.Dispose()
                            End If
                            _dataAdapter.InsertCommand = _comandBuilder.GetInsertCommand
                            _dataAdapter.DeleteCommand = _comandBuilder.GetDeleteCommand
                            _dataAdapter.UpdateCommand = _comandBuilder.GetUpdateCommand
                        Else
                            ' Without a table name, existing commands are reused if the adapter
                            ' has them. If it has none, Nothing is returned while the connection
                            ' stays open and _Trnsaction holds the new transaction.
                            If _dataAdapter.InsertCommand Is Nothing Then
                                Return Nothing
                            End If
                        End If
                    Else
                        If tblName <> "" Then
                            ' With no earlier adapter, the same table setup is built fresh.
                            _dataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM " & tblName, _connection)
                            _comandBuilder = New SqlClient.SqlCommandBuilder(_dataAdapter)
                            _dataAdapter.SelectCommand.Transaction = _Trnsaction
                            _dataAdapter.InsertCommand = _comandBuilder.GetInsertCommand
                            _dataAdapter.DeleteCommand = _comandBuilder.GetDeleteCommand
                            _dataAdapter.UpdateCommand = _comandBuilder.GetUpdateCommand
                        Else
                            Return Nothing
                        End If
                    End If

                    ' Each write command is bound to the transaction, so AdapterUpdate's inserts,
                    ' updates and deletes run inside it. Without this, SqlClient would refuse them
                    ' on the connection while the transaction is pending.
                    _dataAdapter.InsertCommand.Transaction = Me._Trnsaction
                    _dataAdapter.UpdateCommand.Transaction = Me._Trnsaction
                    _dataAdapter.DeleteCommand.Transaction = Me._Trnsaction

                    Return _Trnsaction

                ' For XLS and CSV only the connection and the transaction are set up. Their
                ' adapters are left as they are.
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State <> ConnectionState.Open Then
                        _connectionXls.Open()
                    End If

                    'トランザクションを開始する
                    Me._TransactionXls = _connectionXls.BeginTransaction()
                    Return _TransactionXls
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State <> ConnectionState.Open Then
                        _connectionCsv.Open()
                    End If
                    _TransactionCsv = _connectionCsv.BeginTransaction()
                    Return _TransactionCsv
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State <> ConnectionState.Open Then
                        _connectionLite.Open()
                    End If

                    _TrnsactionLite = _connectionLite.BeginTransaction()


                    ' The SQLite branch mirrors the SQL Server one, except that the adapter's
                    ' SELECT is not bound to the transaction before the command builder reads the
                    ' schema.
                    If _dataAdapterLite IsNot Nothing Then
                        If tblName <> "" Then
                            _dataAdapterLite.Dispose()
                            _dataAdapterLite = New SQLiteDataAdapter("SELECT * FROM " & tblName, _connectionLite)
                            _comandBuilderLite = New SQLiteCommandBuilder(_dataAdapterLite)
                            If _dataAdapterLite.InsertCommand IsNot Nothing Then
                                _dataAdapterLite.InsertCommand.Transaction.Dispose()
                                _dataAdapterLite.DeleteCommand.Transaction.Dispose()
                                _dataAdapterLite.UpdateCommand.Transaction.Dispose()
                            End If

                            _dataAdapterLite.InsertCommand = _comandBuilderLite.GetInsertCommand
                            _dataAdapterLite.DeleteCommand = _comandBuilderLite.GetDeleteCommand
                            _dataAdapterLite.UpdateCommand = _comandBuilderLite.GetUpdateCommand
                        Else
                            If _dataAdapterLite.InsertCommand Is Nothing Then
                                Return Nothing
                            End If
                        End If
                    Else
                        If tblName <> "" Then
                            _dataAdapterLite = New SQLiteDataAdapter("SELECT * FROM " & tblName, _connectionLite)
                            _comandBuilderLite = New SQLiteCommandBuilder(_dataAdapterLite)
                            _dataAdapterLite.InsertCommand = _comandBuilderLite.GetInsertCommand
                            _dataAdapterLite.DeleteCommand = _comandBuilderLite.GetDeleteCommand
                            _dataAdapterLite.UpdateCommand = _comandBuilderLite.GetUpdateCommand
                        Else
                            Return Nothing
                        End If
                    End If

                    ' The SQLite write commands are bound to _TrnsactionLite, so AdapterUpdate
                    ' writes inside it.
                    _dataAdapterLite.InsertCommand.Transaction = Me._TrnsactionLite
                    _dataAdapterLite.UpdateCommand.Transaction = Me._TrnsactionLite
                    _dataAdapterLite.DeleteCommand.Transaction = Me._TrnsactionLite

                    Return _TrnsactionLite
                ' SDF and UNKNOWN return Nothing without opening anything.
                Case Else
                    Return Nothing
            End Select

        Catch ex As Exception
            ' On any exception Nothing is returned, and a connection opened above is left open.
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' SQL MSSQL OLDDB
    ''' </summary>
    ''' <param name="type"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoBeginTransactionAuto(Optional type As FILETYPE = FILETYPE.MDF,
                                       Optional tblName As String = "") As Boolean

        ' Performs the same setup as DoBeginTransaction, but keeps the transaction only in the
        ' field for the type and returns a Boolean. It works with UpdateDataAuto, AUTO-mode
        ' selects, AdapterUpdate and DoEndTransactionAuto. opened records whether this call opened
        ' the SQL Server or SQLite connection, so a failure closes only a connection it opened
        ' itself.
        Dim opened As Boolean = False
        Try

            Select Case type
                Case FILETYPE.MDF

                    If _connection.State <> ConnectionState.Open Then
                        _connection.Open()
                        opened = True
                    End If

                    _Trnsaction = _connection.BeginTransaction()
                    '20180525
                    If _dataAdapter IsNot Nothing Then
                        ' The adapter setup matches DoBeginTransaction; only the early exits
                        ' differ, returning True where that method returns Nothing.
                        If tblName <> "" Then
                            _dataAdapter.Dispose()
                            _dataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM " & tblName, _connection)
                            _comandBuilder = New SqlClient.SqlCommandBuilder(_dataAdapter)
                            _dataAdapter.SelectCommand.Transaction = _Trnsaction

                            If _dataAdapter.InsertCommand IsNot Nothing Then
                                _dataAdapter.InsertCommand.Transaction.Dispose()
                                _dataAdapter.DeleteCommand.Transaction.Dispose()
                                _dataAdapter.UpdateCommand.Transaction.Dispose()
                            End If
                            _dataAdapter.InsertCommand = _comandBuilder.GetInsertCommand
                            _dataAdapter.DeleteCommand = _comandBuilder.GetDeleteCommand
                            _dataAdapter.UpdateCommand = _comandBuilder.GetUpdateCommand
                        Else
                            If _dataAdapter.InsertCommand Is Nothing Then
                                ' True is returned here although the adapter has no write
                                ' commands. The transaction is begun and pending, so
                                ' UpdateDataAuto works, while AdapterUpdate finds no commands and
                                ' returns False.
                                Return True
                            End If
                        End If
                    Else
                        If tblName <> "" Then
                            _dataAdapter = New SqlClient.SqlDataAdapter("SELECT * FROM " & tblName, _connection)
                            _comandBuilder = New SqlClient.SqlCommandBuilder(_dataAdapter)
                            _dataAdapter.SelectCommand.Transaction = _Trnsaction
                            _dataAdapter.InsertCommand = _comandBuilder.GetInsertCommand
                            _dataAdapter.DeleteCommand = _comandBuilder.GetDeleteCommand
                            _dataAdapter.UpdateCommand = _comandBuilder.GetUpdateCommand
                        Else
                            Return True
                        End If
                    End If

                    _dataAdapter.InsertCommand.Transaction = Me._Trnsaction
                    _dataAdapter.UpdateCommand.Transaction = Me._Trnsaction
                    _dataAdapter.DeleteCommand.Transaction = Me._Trnsaction

                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State <> ConnectionState.Open Then
                        _connectionXls.Open()
                    End If

                    'トランザクションを開始する
                    Me._TransactionXls = _connectionXls.BeginTransaction()

                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State <> ConnectionState.Open Then
                        _connectionCsv.Open()
                    End If
                    _TransactionCsv = _connectionCsv.BeginTransaction()

                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State <> ConnectionState.Open Then
                        _connectionLite.Open()
                        opened = True
                    End If

                    _TrnsactionLite = _connectionLite.BeginTransaction()


                    If _dataAdapterLite IsNot Nothing Then
                        If tblName <> "" Then
                            _dataAdapterLite.Dispose()
                            _dataAdapterLite = New SQLiteDataAdapter("SELECT * FROM " & tblName, _connectionLite)
                            _comandBuilderLite = New SQLiteCommandBuilder(_dataAdapterLite)
                            If _dataAdapterLite.InsertCommand IsNot Nothing Then
                                _dataAdapterLite.InsertCommand.Transaction.Dispose()
                                _dataAdapterLite.DeleteCommand.Transaction.Dispose()
                                _dataAdapterLite.UpdateCommand.Transaction.Dispose()
                            End If

                            _dataAdapterLite.InsertCommand = _comandBuilderLite.GetInsertCommand
                            _dataAdapterLite.DeleteCommand = _comandBuilderLite.GetDeleteCommand
                            _dataAdapterLite.UpdateCommand = _comandBuilderLite.GetUpdateCommand
                        Else
                            If _dataAdapterLite.InsertCommand Is Nothing Then
                                Return True
                            End If
                        End If
                    Else
                        If tblName <> "" Then
                            _dataAdapterLite = New SQLiteDataAdapter("SELECT * FROM " & tblName, _connectionLite)
                            _comandBuilderLite = New SQLiteCommandBuilder(_dataAdapterLite)
                            _dataAdapterLite.InsertCommand = _comandBuilderLite.GetInsertCommand
                            _dataAdapterLite.DeleteCommand = _comandBuilderLite.GetDeleteCommand
                            _dataAdapterLite.UpdateCommand = _comandBuilderLite.GetUpdateCommand
                        Else
                            Return True
                        End If
                    End If

                    _dataAdapterLite.InsertCommand.Transaction = Me._TrnsactionLite
                    _dataAdapterLite.UpdateCommand.Transaction = Me._TrnsactionLite
                    _dataAdapterLite.DeleteCommand.Transaction = Me._TrnsactionLite

            End Select

            ' True means the transaction is pending and the connection open. It stays so until
            ' DoEndTransactionAuto, or a failing UpdateDataAuto, closes it.
            Return True

        Catch ex As Exception

            ' On failure the Excel and CSV connections are closed, and so is the SQL Server or
            ' SQLite connection of the type when this call opened it, which rolls back the
            ' transaction begun above.
            If opened AndAlso type = FILETYPE.MDF AndAlso _connection.State = ConnectionState.Open Then
                _connection.Close()
            End If
            If opened AndAlso type = FILETYPE.SL3 AndAlso _connectionLite.State = ConnectionState.Open Then
                _connectionLite.Close()
            End If
            If _connectionCsv IsNot Nothing AndAlso _connectionCsv.State = ConnectionState.Open Then
                _connectionCsv.Close()
            End If
            If _connectionXls IsNot Nothing AndAlso _connectionXls.State = ConnectionState.Open Then
                _connectionXls.Close()
            End If
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Custom UpdateData
    ''' </summary>
    ''' <param name="sql">クエリー文</param>
    ''' <returns>Affected</returns>
    ''' <remarks></remarks>
    Public Function UpdateData(sql As String, trn As SqlTransaction) As Integer
        ' Runs one statement inside a transaction obtained from DoBeginTransaction, without
        ' committing, so _connection must be open with trn pending on it. The result is the
        ' affected-row count, or -1 on failure. A failure rolls back trn and closes the
        ' connection, which ends the transaction for all statements run in it so far.
        Dim w As Integer = 0 ''データベースの更新レコード数

        Try
            'データベースを操作
            w = New SqlCommand(sql, _connection, trn).ExecuteNonQuery()
        Catch ex As Exception
            'エラーの場合はロールバック
            w = -1
            Try
                If trn IsNot Nothing Then
                    trn.Rollback()
                End If
            Finally
                If _connection IsNot Nothing Then
                    _connection.Close()
                End If
            End Try
        End Try

        Return w
    End Function

    ''' <summary>
    ''' Custom UpdateData SL3
    ''' </summary>
    ''' <param name="sql">クエリー文</param>
    ''' <returns>Affected</returns>
    ''' <remarks></remarks>
    Public Function UpdateData(sql As String, trn As SQLiteTransaction) As Integer
        ' Same as the SqlTransaction overload but for SQLite: trn must belong to _connectionLite,
        ' and a failure rolls trn back and closes that connection.
        Dim w As Integer = 0 ''データベースの更新レコード数

        Try
            'データベースを操作
            w = New SQLiteCommand(sql, _connectionLite, trn).ExecuteNonQuery()
        Catch ex As Exception
            'エラーの場合はロールバック
            w = -1
            Try
                If trn IsNot Nothing Then
                    trn.Rollback()
                End If
            Finally
                If _connectionLite IsNot Nothing Then
                    _connectionLite.Close()
                End If
            End Try

        End Try

        Return w
    End Function
    ''' <summary>
    ''' Custom UpdateDataAuto
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns></returns>
    Public Function UpdateDataAuto(sql As String,
                                Optional type As FILETYPE = FILETYPE.MDF) As Integer
        ' For MDF, XLS and CSV the statement joins the transaction held in the field by
        ' DoBeginTransactionAuto, and nothing is committed here. The connection must still be
        ' open, and DoEndTransactionAuto ends the transaction. The result is the affected-row
        ' count, or -1 after rolling back the transaction and closing the connection.
        Dim w As Integer = 0 ''データベースの更新レコード数

        Try
            'データベースを操作
            Select Case type
                Case FILETYPE.MDF
                    Dim cmd As New SqlClient.SqlCommand(sql, Me._connection)
                    cmd.Transaction = _Trnsaction
                    ' This branch needs the connection left open by DoBeginTransactionAuto. On a
                    ' closed connection ExecuteNonQuery throws, and the result is -1.
                    w = cmd.ExecuteNonQuery()
                Case FILETYPE.OLEDB_XLS
                    Dim cmd As New OleDbCommand(sql, _connectionXls)
                    cmd.Transaction = _TransactionXls
                    w = cmd.ExecuteNonQuery()
                Case FILETYPE.OLEDB_CSV
                    Dim cmd As New OleDbCommand(sql, _connectionCsv)
                    cmd.Transaction = _TransactionCsv
                    w = cmd.ExecuteNonQuery()
                Case FILETYPE.SL3 'sl3
                    ' SQLite differs from the other types. It opens the connection if needed and
                    ' reuses the stored transaction unless that is Nothing or its Connection is
                    ' Nothing. It then runs the statement and commits at once. The outer Finally
                    ' closes the connection and drops the transaction, so each SL3 call is its own
                    ' unit. A transaction from DoBeginTransactionAuto is committed by the first
                    ' call, and a later DoEndTransactionAuto for SL3 finds the field Nothing and
                    ' returns False.
                    If _connectionLite.State <> ConnectionState.Open Then
                        _connectionLite.Open()
                    End If
                    Dim cmd As New SQLiteCommand(sql, _connectionLite)
                    ' Or evaluates both sides, but the right side is guarded by IsNot Nothing, so
                    ' a Nothing field does not throw here.
                    If _TrnsactionLite Is Nothing Or (_TrnsactionLite IsNot Nothing AndAlso _TrnsactionLite.Connection Is Nothing) Then
                        _TrnsactionLite = _connectionLite.BeginTransaction()
                    End If
                    cmd.Transaction = _TrnsactionLite
                    w = cmd.ExecuteNonQuery()
                    'コミット
                    _TrnsactionLite.Commit()
            End Select
        Catch ex As Exception
            'エラーの場合はロールバック
            w = -1
            Try
                Select Case type
                    Case FILETYPE.MDF
                        If _Trnsaction IsNot Nothing Then
                            _Trnsaction.Rollback()
                        End If
                    Case FILETYPE.OLEDB_XLS
                        If _TransactionXls IsNot Nothing Then
                            _TransactionXls.Rollback()
                        End If
                    Case FILETYPE.OLEDB_CSV
                        If _TransactionCsv IsNot Nothing Then
                            _TransactionCsv.Rollback()
                        End If
                    Case FILETYPE.SL3 'sl3
                        If _TrnsactionLite IsNot Nothing Then
                            _TrnsactionLite.Rollback()
                        End If
                End Select
            Finally
                ' After a failure the connection of the type is closed, so for MDF, XLS and CSV
                ' the caller's transaction has already been rolled back and is over.
                Select Case type
                    Case FILETYPE.MDF
                        If _connection.State <> ConnectionState.Closed Then
                            _connection.Close()
                        End If
                    Case FILETYPE.OLEDB_XLS
                        If _connectionXls.State <> ConnectionState.Closed Then
                            _connectionXls.Close()
                        End If
                    Case FILETYPE.OLEDB_CSV
                        If _connectionCsv.State <> ConnectionState.Closed Then
                            _connectionCsv.Close()
                        End If
                    Case FILETYPE.SL3 'sl3
                        If _connectionLite.State <> ConnectionState.Closed Then
                            _connectionLite.Close()
                        End If
                        If _TrnsactionLite IsNot Nothing Then
                            _TrnsactionLite.Dispose()
                            _TrnsactionLite = Nothing
                        End If
                End Select
            End Try
        Finally
            ' This also runs on success, so after every SL3 call the SQLite connection is closed
            ' and _TrnsactionLite cleared. The other types keep their connection and transaction
            ' open for further statements.
            Select Case type
                'DataView 運用ならDispose else はNG
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State <> ConnectionState.Closed Then
                        _connectionLite.Close()
                    End If
                    If _TrnsactionLite IsNot Nothing Then
                        _TrnsactionLite.Dispose()
                        _TrnsactionLite = Nothing
                    End If
            End Select

        End Try

        Return w
    End Function

    ''' <summary>
    ''' トランザクションモード　ＩＥトランクはFALSEに
    ''' モードトランックはTRUEに
    ''' </summary>
    ''' <param name="mode">trn.Commit trn.Rollback is Optional</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoEndTransaction(trn As SqlTransaction, Optional mode As Boolean = True) As Boolean

        ' mode True commits trn and False rolls it back. Either way the Finally closes
        ' _connection, so the next transaction starts with DoBeginTransaction again. If the commit
        ' fails, a rollback is attempted and False returned; a trn of Nothing gives False with no
        ' rollback.
        Try
            If mode Then
                trn.Commit()
            Else
                trn.Rollback()
            End If
            Return True
        Catch ex As Exception
            If trn IsNot Nothing Then
                trn.Rollback()
            End If

            Return False
        Finally
            If _connection IsNot Nothing Then
                _connection.Close()
            End If
        End Try

    End Function
    ''' <summary>
    ''' SL3
    ''' </summary>
    ''' <param name="trn"></param>
    ''' <param name="mode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoEndTransaction(trn As SQLiteTransaction, Optional mode As Boolean = True) As Boolean

        ' Same as the SqlTransaction overload, but closes _connectionLite. _TrnsactionLite is not
        ' cleared, so IsTransactionSL3 turns False only through the closed connection.
        Try
            If mode Then
                trn.Commit()
            Else
                trn.Rollback()
            End If
            Return True
        Catch ex As Exception
            If trn IsNot Nothing Then
                trn.Rollback()
            End If

            Return False
        Finally
            If _connectionLite IsNot Nothing Then
                _connectionLite.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Ends the transaction stored in the field for the type, filled by DoBeginTransactionAuto or
    ''' DoBeginTransaction: True commits and False rolls back. The Finally closes the connection of
    ''' the type whatever happens. A field that is Nothing, as for SL3 after UpdateDataAuto, throws
    ''' inside the Try, skips the rollback and returns False. The fields are not cleared.
    ''' </summary>
    Public Function DoEndTransactionAuto(Optional mode As Boolean = True, Optional type As FILETYPE = FILETYPE.MDF) As Boolean

        Try

            Select Case type
                Case FILETYPE.MDF
                    If mode Then
                        _Trnsaction.Commit()
                    Else
                        _Trnsaction.Rollback()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If mode Then
                        _TransactionXls.Commit()
                    Else
                        _TransactionXls.Rollback()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If mode Then
                        _TransactionCsv.Commit()
                    Else
                        _TransactionCsv.Rollback()
                    End If
                Case FILETYPE.SL3 'sl3
                    If mode Then
                        _TrnsactionLite.Commit()
                    Else
                        _TrnsactionLite.Rollback()
                    End If
            End Select
            Return True

        Catch ex As Exception

            Select Case type
                Case FILETYPE.MDF
                    If _Trnsaction IsNot Nothing Then
                        _Trnsaction.Rollback()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _TransactionXls IsNot Nothing Then
                        _TransactionXls.Rollback()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _TransactionCsv IsNot Nothing Then
                        _TransactionCsv.Rollback()
                    End If
                Case FILETYPE.SL3 'sl3
                    If _TrnsactionLite IsNot Nothing Then
                        _TrnsactionLite.Rollback()
                    End If
            End Select

            Return False


        Finally
            'リソースは開放する
            Select Case type
                Case FILETYPE.MDF
                    If _connection.State = ConnectionState.Open Then
                        _connection.Close()
                    End If
                Case FILETYPE.OLEDB_XLS
                    If _connectionXls.State = ConnectionState.Open Then
                        _connectionXls.Close()
                    End If
                Case FILETYPE.OLEDB_CSV
                    If _connectionCsv.State = ConnectionState.Open Then
                        _connectionCsv.Close()
                    End If
                Case FILETYPE.SL3 'sl3
                    If _connectionLite.State = ConnectionState.Open Then
                        _connectionLite.Close()
                    End If
            End Select

        End Try

    End Function

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' MDF selects SqlClient, OLEDB_XLS and OLEDB_CSV select the OLE DB provider, and SL3 selects
    ''' System.Data.SQLite. SDF is handled only by CreateDBFile, which just records it, and the
    ''' connection constructor throws for it. UNKNOWN is set by the parameterless constructor. The
    ''' values follow declaration order, from MDF = 0 to UNKNOWN = 5.
    ''' </summary>
    Public Enum FILETYPE
        MDF
        SDF
        OLEDB_XLS
        OLEDB_CSV
        SL3
        UNKNOWN
    End Enum
    ''' <summary>
    ''' Used by DoSelectData and SelectData. NORMAL closes the connection of the type at the end of
    ''' the call. AUTO leaves the connection open for a pending transaction and, for MDF, attaches
    ''' _Trnsaction to the SELECT.
    ''' </summary>
    Public Enum TRN_TYPE
        NORMAL
        AUTO
    End Enum

    ''' <summary>
    ''' Read only by GetConstr for XLS, where True adds IMEX=1 (import mode, which reads mixed-type
    ''' columns as text) to the extended properties.
    ''' </summary>
    Dim _pIsIMEX As Boolean
    Public Property IsIMEX() As Boolean
        Get
            Return _pIsIMEX
        End Get
        Set(value As Boolean)
            _pIsIMEX = value
        End Set
    End Property

    ''' <summary>
    ''' Path used by GetConstr and CreateDBFile. Empty means no path is set, which CreateDBFile and
    ''' NewConnection check.
    ''' </summary>
    Dim _pFileFillPath As String = ""
    Public Property FileFullPath() As String
        Get
            Return _pFileFillPath
        End Get
        Set(value As String)
            _pFileFillPath = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses HDR=YES or HDR=NO in the CSV and XLS strings from GetConstr, that is, whether the
    ''' first row is read as column names.
    ''' </summary>
    Dim _pIsHeaderFieldUse As Boolean = False
    Public Property IsHeaderFieldUse() As Boolean
        Get
            Return _pIsHeaderFieldUse
        End Get
        Set(value As Boolean)
            _pIsHeaderFieldUse = value
        End Set
    End Property

    Dim _LoginID As String
    Public Property LoginID() As String
        Get
            Return _LoginID
        End Get
        Set(value As String)
            _LoginID = value
        End Set
    End Property

    ''' <summary>
    ''' Appended as Password= to the MDF and SL3 strings from GetConstr when it is not empty.
    ''' </summary>
    Dim _Password As String
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(value As String)
            _Password = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by NewTableInfomation with a fresh object named after its argument.
    ''' </summary>
    Dim _newTable As C_TableManager
    Public Property NewTable() As C_TableManager
        Get
            Return _newTable
        End Get
        Set(value As C_TableManager)
            _newTable = value
        End Set

    End Property

    '制約！！！！！！！！！！
    '1つのトランザクション
    ''' <summary>
    ''' メインコネクション
    ''' </summary>
    ''' <remarks></remarks>
    Dim _connection As SqlConnection
    ''' <summary>
    ''' One connection, adapter, command builder and transaction field per back end. A method
    ''' touches only the set its FILETYPE argument names, and the default argument is MDF, so calls
    ''' for other back ends must pass the type every time.
    ''' </summary>
    Dim _dataAdapter As SqlClient.SqlDataAdapter

    Dim _dataAdapterXls As OleDbDataAdapter
    Dim _dataAdapterXlsR As OleDbDataReader
    Dim _connectionXls As OleDbConnection
    Dim _dataAdapterCsv As OleDbDataAdapter
    Dim _dataAdapterCsvR As OleDbDataReader
    Dim _connectionCsv As OleDbConnection
    Dim _connectionLite As SQLiteConnection
    Dim _dataAdapterLite As SQLiteDataAdapter

    ''' <summary>
    ''' CommandAdapter 
    ''' </summary>
    ''' <value>SqlCommandBuilder</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Dim _comandBuilder As SqlCommandBuilder
    Dim _comandBuilderXls As OleDbCommandBuilder
    Dim _comandBuilderCsv As OleDbCommandBuilder
    Dim _comandBuilderLite As SQLiteCommandBuilder
    ''' <summary>
    ''' Shared result of DoSelectData and SelectData, and the source for AdapterUpdate and
    ''' GetDataCount. Each new select disposes and replaces it, and a failed select leaves Nothing.
    ''' </summary>
    Dim _ds As DataSet
    Dim _CommitStat As Boolean
    ''' <summary>
    ''' Filled by the begin methods and UpdateData. Apart from UpdateDataAuto for SL3, nothing here
    ''' sets them back to Nothing, so a field can hold a transaction that has already ended.
    ''' </summary>
    Dim _Trnsaction As SqlTransaction
    Dim _TransactionXls As OleDbTransaction
    Dim _TransactionCsv As OleDbTransaction
    Dim _TrnsactionLite As SQLiteTransaction
    Dim _CommandLite As SQLiteCommand
    'プロ専用
    Dim _NowType As FILETYPE

    ''' <summary>
    ''' DBFileに関する詳細情報
    ''' 分割が必要に Collectionにしたほうがいいのか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataAdapter() As SqlClient.SqlDataAdapter
        Get
            ' NewConnection, DoBeginTransaction and DoBeginTransactionAuto dispose and replace the
            ' adapter returned here, so a reference taken earlier goes stale after those calls.
            Return _dataAdapter
        End Get
        Set(value As SqlClient.SqlDataAdapter)
            _dataAdapter = value
        End Set
    End Property
    Public Property DataAdapterXls() As OleDbDataAdapter
        Get
            Return _dataAdapterXls
        End Get
        Set(value As OleDbDataAdapter)
            _dataAdapterXls = value
        End Set
    End Property
    Public Property DataAdapterCsv() As OleDbDataAdapter
        Get
            Return _dataAdapterCsv
        End Get
        Set(value As OleDbDataAdapter)
            _dataAdapterCsv = value
        End Set
    End Property
    Public Property DataAdapterLite() As SQLiteDataAdapter
        Get
            Return _dataAdapterLite
        End Get
        Set(value As SQLiteDataAdapter)
            _dataAdapterLite = value
        End Set
    End Property
    Public Property CommandBuilder() As SqlCommandBuilder
        Get
            Return _comandBuilder
        End Get
        Set(value As SqlCommandBuilder)
            _comandBuilder = value
        End Set
    End Property
    Public Property CommandBuilderXls() As OleDbCommandBuilder
        Get
            Return _comandBuilderXls
        End Get
        Set(value As OleDbCommandBuilder)
            _comandBuilderXls = value
        End Set
    End Property
    Public Property CommandBuilderCsv() As OleDbCommandBuilder
        Get
            Return _comandBuilderCsv
        End Get
        Set(value As OleDbCommandBuilder)
            _comandBuilderCsv = value
        End Set
    End Property
    Public Property CommandBuilderLite() As SQLiteCommandBuilder
        Get
            Return _comandBuilderLite
        End Get
        Set(value As SQLiteCommandBuilder)
            _comandBuilderLite = value
        End Set
    End Property
    ''' <summary>
    ''' Reads or swaps _ds. A DataSet set here is what AdapterUpdate writes back and what the next
    ''' select disposes.
    ''' </summary>
    Public Property WorkDataSet() As DataSet
        Get
            Return _ds
        End Get
        Set(value As DataSet)
            _ds = value
        End Set
    End Property
    ''' <summary>
    ''' Last type set by a constructor, NewConnection or CreateDBFile. No method here picks its
    ''' branch from this value.
    ''' </summary>
    Public ReadOnly Property NowFileType() As FILETYPE
        Get
            Return _NowType
        End Get
    End Property

#End Region


#Region "Class"
    ''' <summary>
    ''' Adds nothing to C_TableManager; it only makes that type reachable as TcDbClass.TableBuilder.
    ''' </summary>
    Public Class TableBuilder
        Inherits C_TableManager
    End Class
    ''' <summary>
    ''' Adds nothing to C_NewField; it only makes that type reachable as TcDbClass.FieldBuilder.
    ''' </summary>
    Public Class FieldBuilder
        Inherits C_NewField
    End Class

    ''' <summary>
    ''' Builds a connection string from FileFullPath, IsHeaderFieldUse, IsIMEX and Password.
    ''' NewConnection uses it for XLS and CSV when given no string, and callers can pass its result
    ''' to NewConnection for the other types. SDF and UNKNOWN give "".
    ''' </summary>
    Public Function GetConstr(type As FILETYPE) As String
        '20170720で自動的に出来るもの
        Dim constr As String = ""
        Select Case type
            ' FileFullPath is appended straight after the |DataDirectory| token. A path of db.mdf
            ' gives Data Source=|DataDirectory|db.mdf;Persist Security Info=True, with
            ' ;Password=... added when a password is set.
            Case FILETYPE.MDF
                'パスがなければDBが存在しない
                constr = "Data Source=|DataDirectory|" & _pFileFillPath & ";Persist Security Info=True"
                If _Password <> "" Then
                    constr = constr & ";Password=" & _Password
                End If
            ' For text files the OLE DB Data Source is the folder holding the file, taken from the
            ' DirectoryName of FileFullPath, and the file is then named as the table in the
            ' SELECT. For example, C:\w\in.csv gives Data Source=C:\w and a query on [in.csv]. An
            ' empty FileFullPath makes GetFileInfo throw.
            Case FILETYPE.OLEDB_CSV
                constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                    & FileIO.FileSystem.GetFileInfo(_pFileFillPath).DirectoryName _
                    & ";Extended Properties=""text;HDR=" & IIf(_pIsHeaderFieldUse, "YES", "NO") & ";FMT=Delimited" & """"
            ' Data Source is FileFullPath minus its last four characters, so C:\w\book.xls becomes
            ' C:\w\book. A path shorter than four characters makes Substring throw.
            Case FILETYPE.OLEDB_XLS
                'An unhandled exception of type 'System.ArgumentException' occurred
                'in System.Data.dll
                'Additional information: バックスラッシュが見つかりませんでした。
                constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                    & _pFileFillPath.Substring(0, _pFileFillPath.Length - 4) _
                    & ";Extended Properties=""Excel 8.0;HDR=" & IIf(_pIsHeaderFieldUse, "YES", "NO") & ";" & IIf(_pIsIMEX, "IMEX=1", "") & """"

            ' Gives DataSource=<path> followed by ;Password=<password>; when a password is set, or
            ' otherwise just a closing semicolon.
            Case FILETYPE.SL3
                constr = "DataSource=" & _pFileFillPath
                If _Password <> "" Then
                    constr = constr & ";Password=" & _Password & ";"
                Else
                    constr = constr & ";"
                End If

        End Select

        Return constr
    End Function

    ''' <summary>
    ''' Replaces NewTable with a new C_TableManager named tblName. The result is False only if
    ''' creating it or setting Name throws.
    ''' </summary>
    Public Function NewTableInfomation(tblName As String) As Boolean
        Try
            _newTable = New C_TableManager
            _newTable.Name = tblName
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
