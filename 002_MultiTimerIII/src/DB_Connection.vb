' Wraps one SQLite file under the DB_Data folder beside the executable and runs caller-supplied
' SQL against it through a single SQLiteConnection kept for the object's lifetime. The constructor
' only builds the connection string, and dbConnect opens the connection on demand. updateData,
' updateData_blob, delData and InsertData open the connection, execute, and close it again in a
' Finally block. SqlInject leaves the connection open, and dataSelect leaves it open until its
' reader is closed. dataSelect_without_connection, dataSelect_to_array, dataSelect_to_list and
' key_exists never open it themselves, so they rely on an earlier call having left it open. The
' ConstMT module exposes the same folder path for MT_DB_Data.
Imports System.Data.SQLite
Imports System.Drawing.Design
Imports System.IO

Class DB_Connection

    ''' <summary>
    ''' Shared by every method; it is opened on demand and closed by the write methods, by
    ''' key_exists, or by closing a reader returned from dataSelect.
    ''' </summary>
    Private connection As SQLiteConnection
    Private dbPath_MT_DB_Config As String


    ''' <summary>
    ''' cnctNm is the file name without extension; for example "timers" resolves to
    ''' StartupPath\DB_Data\timers.db. No connection is opened here.
    ''' </summary>
    Public Sub New(cnctNm As String)

        'DBフォルダのフルパス
        dbPath_MT_DB_Config = Application.StartupPath & "\DB_Data"

        'DBが存在しない時は空ファイルを生成する
        If Not File.Exists(dbPath_MT_DB_Config & "\mt_db_config.db") Then


            Try
                connection.Close()

            Catch ex As Exception

            End Try
        End If

        connection = New SQLiteConnection()
        Dim sb As New SQLiteConnectionStringBuilder
        sb.DataSource = dbPath_MT_DB_Config & "\" & cnctNm & ".db"
        connection.ConnectionString = sb.ToString

    End Sub

    ''' <summary>
    ''' DBへの接続状態を返します
    ''' <para>接続時はTrue、切断時はFalseを返します</para>
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Connected As Boolean
        Get
            ' Checks for Nothing first so the property can be read without touching a null
            ' connection.
            Return connection IsNot Nothing AndAlso connection.State = System.Data.ConnectionState.Open
        End Get
    End Property

    ''' <summary>
    ''' DBと接続します
    ''' </summary>
    Private Sub dbConnect()

        ' Skipping Open when the connection is already open lets SqlInject and dataSelect run one
        ' after another on a connection they left open, because SQLiteConnection.Open on an open
        ' connection throws.
        If connection.State <> System.Data.ConnectionState.Open Then
            connection.Open()
        End If

    End Sub

    ''' <summary>
    ''' 接続を維持したまま、SQLインジェクションを実行します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <param name="parameters"></param>
    Public Sub SqlInject(sql As String, parameters As Object())

        Try
            dbConnect()

        Catch ex As Exception

            Dim e = ex

            Throw

        End Try

        Dim cmd As SQLiteCommand
        Dim rd As SQLiteDataReader

        cmd = connection.CreateCommand
        cmd.CommandText = sql

        ' パラメータのバインド
        For i As Integer = 0 To parameters.Length - 1
            ' Parameters are named Param1, Param2 and so on by position, so the SQL must refer to
            ' them by those names; for example {"a", 5} binds Param1 = "a" and Param2 = 5. An
            ' empty array binds nothing, and Nothing fails at .Length.
            cmd.Parameters.Add(New SQLiteParameter("Param" & CStr(i + 1), parameters(i)))
        Next

        ' SQL発行→応答取得
        rd = cmd.ExecuteReader()
        ' Closing the reader ends the statement but leaves the connection open for later calls
        ' such as dataSelect_to_list.
        rd.Close()

    End Sub

    ''' <summary>
    ''' Try～Catchブロック内でのExaception用のエラーメッセージを返す
    ''' </summary>
    Private ReadOnly Property db_err As String
        Get
            Return "DB接続に失敗しました" & vbCrLf & vbCrLf _
                    & "DBに接続できませんでした。データベース設定を開き、接続設定が適切かを確認してください。" _
                    & "それでも解消しない場合は、DBが正しく用意できているか、データベースのアクセス権限を確認してください。"
        End Get

    End Property

    ''' <summary>
    ''' dataSelect用DataReaderを生成してDBとの接続を切断します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns>変数宣言時にusingで受けて、最後にDisposeしてください</returns>
    Public Function dataSelect(sql As String) As Object

        Try
            dbConnect()
        Catch ex As Exception

            Dim e = ex
            Throw

        End Try

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Dim rd As SQLiteDataReader = cmd.ExecuteReader(System.Data.CommandBehavior.CloseConnection)

        ' Because of CloseConnection, closing or disposing the returned reader also closes the
        ' shared connection; the result is typed Object, so callers cast it to SQLiteDataReader.
        dataSelect = rd

    End Function
    ''' <summary>
    ''' dataSelect用DataReaderを生成します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns>変数宣言時にusingで受けて、最後にDisposeしてください</returns>
    Public Function dataSelect_without_connection(sql As String) As Object

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        ' The connection is not opened here, so it must already be open, for example left open by
        ' SqlInject.
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Dim rd As SQLiteDataReader = cmd.ExecuteReader()

        ' Plain ExecuteReader, so closing this reader leaves the connection open.
        dataSelect_without_connection = rd

    End Function


    ''' <summary>
    ''' カラムが一つのデータセットを取得し、配列を返します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns></returns>
    Public Function dataSelect_to_array(sql As String) As Object

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        ' The connection is not opened here, so it must already be open when this is called.
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Dim rd As SQLiteDataReader

        Try
            rd = cmd.ExecuteReader()

        Catch ex As Exception
            Throw

        End Try


        ' To store the data we'll extract.
        Dim data As String = ""
        Dim arrList As New ArrayList()

        ' Loop until the end of the table, a row at a time.
        While (rd.Read())

            ' Only the first column of each row is read, as a string, and any further columns are
            ' ignored.
            data = rd.GetString(0)
            arrList.Add(data)

        End While

        rd.Close()
        ' A query with no rows gives an empty array; ArrayList.ToArray yields Object(), so callers
        ' cast the elements. The connection stays open after the reader closes.
        Return arrList.ToArray

    End Function

    ''' <summary>
    ''' カラムが一つのデータセットを取得し、Listを返します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns></returns>
    Public Function dataSelect_to_list(sql As String) As List(Of String)

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Dim rd As SQLiteDataReader

        Try
            rd = cmd.ExecuteReader()
        Catch ex As Exception
            Throw
        End Try

        ' To store the data we'll extract.
        Dim data As String = ""
        ' Same steps as dataSelect_to_array, but the result is a typed List(Of String).
        Dim list As New List(Of String)

        ' Loop until the end of the table, a row at a time.
        While (rd.Read())

            data = rd.GetString(0)
            list.Add(data)

        End While
        rd.Close()

        Return list

    End Function


    ''' <summary>
    ''' 主キーの存在するレコードを更新します
    ''' <para>引数にsqlと、SQL文中のussu_パラメータ名と置換する値のtuple配列をセットしてください</para>
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <param name="tupples"></param>
    Public Sub updateData(sql As String, ParamArray tupples() As Tuple(Of String, String))

        ' The connection is opened here and closed in the Finally below, so each update runs its
        ' own open/close cycle and leaves the connection closed for methods that never open it.
        dbConnect()

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        For Each tuple As Tuple(Of String, String) In tupples
            ' Item1 is the parameter name as written in the SQL and Item2 its value, bound as a
            ' string; for example Tuple.Create("@id", "3").
            cmd.Parameters.Add(New SQLiteParameter(tuple.Item1, tuple.Item2))

        Next

        ' SQL発行→応答取得
        Try
            ' ExecuteReader runs a statement that returns no rows, and disposing the reader at
            ' once ends it.
            Using rd As SQLiteDataReader = cmd.ExecuteReader()
            End Using
        Finally
            cmd.Dispose()
            ' Runs even when execution throws, so a failed update does not leave the connection
            ' open.
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' 主キーの存在するレコードを更新します
    ''' <para>引数にsqlと、SQL文中のussu_パラメータ名と置換する値のtuple配列をセットしてください</para>
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <param name="tupples"></param>
    Public Sub updateData_blob(sql As String, ParamArray tupples() As Tuple(Of String, Object))

        dbConnect()

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        For Each tuple As Tuple(Of String, Object) In tupples
            ' Item2 is typed Object so that values such as byte arrays are bound as they are
            ' rather than as strings.
            cmd.Parameters.Add(New SQLiteParameter(tuple.Item1, tuple.Item2))

        Next

        ' SQL発行→応答取得
        Try
            Using rd As SQLiteDataReader = cmd.ExecuteReader()
            End Using
        Finally
            cmd.Dispose()
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' レコードを削除します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <param name="param_nm"></param>
    ''' <param name="param_val"></param>
    Public Sub delData(sql As String, param_nm As String, param_val As String)

        dbConnect()

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        ' Binds exactly one named parameter, so the SQL must use param_nm as its only parameter
        ' name.
        cmd.Parameters.Add(New SQLiteParameter(param_nm, param_val))

        ' SQL発行→応答取得
        Try
            Using rd As SQLiteDataReader = cmd.ExecuteReader()
            End Using
        Finally
            cmd.Dispose()
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' レコードを追加する
    ''' </summary>
    ''' <param name="sql"></param>
    Public Sub InsertData(sql As String)

        dbConnect()

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        ' The SQL runs as given with no parameters, so any values must already be in the text.
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Try
            Using rd As SQLiteDataReader = cmd.ExecuteReader()
            End Using
        Finally
            cmd.Dispose()
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' そのキーがテーブル内に存在するかを返します
    ''' </summary>
    ''' <param name="sqlCount">建てて取得する件数カラム（as row_count）</param>
    ''' <param name="sql"></param>
    ''' <returns></returns>
    Public ReadOnly Property key_exists(sqlCount As String, sql As String) As Boolean
        Get
            ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
            Dim cmd As SQLiteCommand = connection.CreateCommand
            ' The connection is not opened here, so it must already be open; it is closed before
            ' the result is returned.
            cmd.CommandText = sql 'ここにSQL文を書く

            ' SQL発行→応答取得
            Dim rd As SQLiteDataReader = cmd.ExecuteReader()

            rd.Read()

            ' sqlCount names the count column by its alias. For example, SELECT COUNT(*) AS
            ' row_count with sqlCount "row_count" returning 2 gives True, and 0 gives False; only
            ' the first row is read.
            Dim count As Integer = rd.GetInt32(rd.GetOrdinal(sqlCount))

            ' Reader/Connectionクローズ
            rd.Close()
            connection.Close()

            If count = 0 Then
                Return False
            Else
                Return True
            End If

        End Get

    End Property

End Class

''' <summary>
''' The DB_Data folder beside the executable, where MT_DB_Data keeps its files.
''' </summary>
Public Module ConstMT
    ''' <summary>
    ''' Evaluated once when the module is first used; it is the same folder that DB_Connection
    ''' builds in its constructor.
    ''' </summary>
    Public ReadOnly MT_DB_PATH As String = Application.StartupPath & "\DB_Data"
End Module
