' Opens a named SQLite file in the ConstMT.MT_DB_PATH folder and runs caller-supplied SQL through
' one connection per instance. Unlike DB_Connection, dbConnect opens the connection without
' checking its state, so each method that opens it must close it before the next opening call.
' updateData, delData and InsertData close it in a Finally block, key_exists closes it after
' reading, and dataSelect hands that job to the returned reader. dataSelect_to_array and
' dataSelect_to_list never open the connection, so they work only while a connection opened
' elsewhere is still open.
Imports System.Data.SQLite

Public Class MT_DB_Data

    ''' <summary>
    ''' Closed between calls; each opening method owns one open/close cycle.
    ''' </summary>
    Private connection As SQLiteConnection

    Public Sub New(db_name As String)

        connection = New SQLiteConnection()
        Dim sb As New SQLiteConnectionStringBuilder
        ' For example, db_name "timers" resolves to MT_DB_PATH\timers.db.
        sb.DataSource = ConstMT.MT_DB_PATH & "\" & db_name & ".db" 'ファイル名
        connection.ConnectionString = sb.ToString

    End Sub


    ''' <summary>
    ''' DBと接続します
    ''' </summary>
    Private Sub dbConnect()

        ' There is no state check here, and SQLiteConnection.Open on an already open connection
        ' throws, so calling an opening method while a dataSelect reader is still open fails.
        connection.Open()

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
    ''' DataReaderを生成します
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <returns>変数宣言時にusingで受けて、最後にDisposeしてください</returns>
    Public Function dataSelect(sql As String) As Object

        Try
            dbConnect()

        Catch ex As Exception
            ' Any failure to open surfaces as a plain ApplicationException, without the original
            ' exception attached.
            Throw New ApplicationException

        End Try

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Dim rd As SQLiteDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)

        ' CloseConnection makes closing or disposing the returned reader close the connection,
        ' which lets the next opening call succeed.
        dataSelect = rd

    End Function


    ''' <summary>
    ''' カラムが一つのデータセットを取得する場合に特定の型に対応していないものを返します
    ''' <para>配列を返します</para>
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

            data = rd.GetString(0)
            arrList.Add(data)

        End While

        rd.Close()
        ' Only column 0 is read, as a string; a query with no rows gives an empty Object array,
        ' and the connection is left in the state it was found in.
        Return arrList.ToArray

    End Function

    ''' <summary>
    ''' カラムが一つのデータセットを取得する場合に特定の型に対応していないものを返します
    ''' <para>Listを返します</para>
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
        ' Same steps as dataSelect_to_array, but the result is a List(Of String).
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
    ''' 主キーの存在するレコードを更新する
    ''' <para>引数にsqlと、SQL文中のussu_パラメータ名と置換する値のtuple配列をセットしてください</para>
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <param name="tupples"></param>
    Public Sub updateData(sql As String, ParamArray tupples() As Tuple(Of String, String))

        Try
            dbConnect()

        Catch ex As Exception
            Throw

        End Try

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        For Each tuple As Tuple(Of String, String) In tupples
            ' Item1 is the parameter name as it appears in the SQL, and Item2 is its string value.
            cmd.Parameters.Add(New SQLiteParameter(tuple.Item1, tuple.Item2))

        Next

        ' SQL発行→応答取得
        Try
            Dim rd As SQLiteDataReader = cmd.ExecuteReader()
            rd.Close()
        Finally
            cmd.Dispose()
            ' In Finally so the connection closes even when the statement throws, which keeps the
            ' next dbConnect from failing on an open connection.
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' レコードを削除する
    ''' </summary>
    ''' <param name="sql"></param>
    ''' <param name="param_nm"></param>
    ''' <param name="param_val"></param>
    Public Sub delData(sql As String, param_nm As String, param_val As String)

        Try
            dbConnect()

        Catch ex As Exception
            Throw

        End Try

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        cmd.CommandText = sql 'ここにSQL文を書く

        ' A single named parameter is bound, so the SQL must use param_nm as its name.
        cmd.Parameters.Add(New SQLiteParameter(param_nm, param_val))

        ' SQL発行→応答取得
        Try
            Dim rd As SQLiteDataReader = cmd.ExecuteReader()
            rd.Close()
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

        Try
            dbConnect()

        Catch ex As Exception
            Throw

        End Try

        ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
        Dim cmd As SQLiteCommand = connection.CreateCommand
        ' No parameters are bound, so values must already be in the SQL text.
        cmd.CommandText = sql 'ここにSQL文を書く

        ' SQL発行→応答取得
        Try
            Dim rd As SQLiteDataReader = cmd.ExecuteReader()
            rd.Close()
        Finally
            cmd.Dispose()
            connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the connection, reads the first row of sql and returns whether the column named
    ''' sqlCount holds a non-zero count. For example, SELECT COUNT(*) AS row_count with sqlCount
    ''' "row_count" and a count of 1 gives True. The SQL must return at least one row, and the
    ''' connection is closed before the result is returned.
    ''' </summary>
    Public ReadOnly Property key_exists(sqlCount As String, sql As String) As Boolean
        Get
            Try
                dbConnect()

            Catch ex As Exception
                Throw

            End Try

            ' コマンドオブジェクトの生成（実際は接続オブジェクトから生成する）
            Dim cmd As SQLiteCommand = connection.CreateCommand
            cmd.CommandText = sql 'ここにSQL文を書く

            ' SQL発行→応答取得
            Dim rd As SQLiteDataReader = cmd.ExecuteReader()

            rd.Read()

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
