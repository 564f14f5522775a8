' Describes table columns and turns them into SQL text for creating or altering tables. C_NewField
' holds one column's name, type, size, precision and constraint flags, and maps them to a column
' type clause that depends on the target database kind. C_TableManager keeps a table name and an
' ordered list of C_NewField objects. BuildCreateSQL turns the whole list into one CREATE TABLE
' statement. BuildAlterSQL applies one chosen ALTER command to every field and returns one
' statement per field. Fields must be added to the list before either builder is called, because
' both read only that list.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data.SQLite

''' <summary>
''' フィールド定義クラス
''' </summary>
Public Class C_NewField

    ''' <summary>
    ''' テーブルのフィールドタイプ
    ''' </summary>
    Public Enum TYPE
        ''' <summary>32bit整数</summary>
        INT
        ''' <summary>16bit整数</summary>
        SINT
        ''' <summary>64bit整数</summary>
        BINT
        ''' <summary>8bit整数</summary>
        TINT
        ''' <summary>精度付固定小数点数</summary>
        DEC
        ''' <summary>10進数型</summary>
        NUM
        ''' <summary>精度１００万分の１通貨単位の通貨データ</summary>
        MONEY
        ''' <summary>ビット</summary>
        BIT
        ''' <summary>単精度浮動小数点数</summary>
        REAL
        ''' <summary>倍精度浮動小数点数</summary>
        FLOAT
        ''' <summary>固定長文字列[単位：バイト]</summary>
        CHR
        ''' <summary>可変長文字列[単位：バイト]</summary>
        VCHR
        ''' <summary>固定長文字列[単位：バイト]</summary>
        NCHR
        ''' <summary>可変長文字列[単位：バイト]</summary>
        NVCHR
        ''' <summary>年月日</summary>
        DATEONLY
        ''' <summary>年月日時刻</summary>
        DATETIME
        ''' <summary>固定長のバイナリデータ</summary>
        BIN
        ''' <summary>可変長のバイナリデータ</summary>
        VBIN
        ''' <summary>NULL</summary>
        [NULL]
        ''' <summary>テキストデータ</summary>
        [TEXT]
        ''' <summary>BLOB（Binary Large Object)</summary>
        [BLOB]

    End Enum
    ''' <summary>
    ''' フィールドネーム
    ''' </summary>
    Public Name As String
    ''' <summary>
    ''' フィールドタイプ
    ''' </summary>
    Public StructType As TYPE
    ''' <summary>
    ''' フィールド長[単位：バイト]
    ''' </summary>
    Public Length As Integer
    ''' <summary>
    ''' 固定小数点[単位：バイト]
    ''' </summary>
    Public DotLength As Integer
    ''' <summary>
    ''' 主キーフラグ
    ''' </summary>
    Public IsPrimary As Boolean
    ''' <summary>
    ''' ユニークフラグ
    ''' </summary>
    Public IsUnique As Boolean
    ''' <summary>
    ''' Not Nullフラグ
    ''' </summary>
    Public IsNotNull As Boolean

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        Name = Name
        StructType = TYPE.INT
        Length = 1
        DotLength = 0
        IsPrimary = False
        IsUnique = False
        IsNotNull = False
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="nameIn">フィールドネーム</param>
    ''' <param name="type">フィールドタイプ</param>
    ''' <param name="len">フィールド長[単位：バイト]</param>
    ''' <param name="dlen">固定小数点[単位：バイト]</param>
    ''' <param name="ispkey">主キーフラグ</param>
    ''' <param name="isuniq">ユニークフラグ</param>
    ''' <param name="isnotnull">Not Nullフラグ</param>
    Public Sub New(nameIn As String, type As TYPE, Optional len As Integer = 1, Optional dlen As Integer = 0,
                   Optional ispkey As Boolean = False, Optional isuniq As Boolean = False, Optional isnotnull As Boolean = False)
        ' All seven values are copied as given, with no range checks, so a zero or negative length
        ' is stored as is and later leaves the size suffix out of the generated SQL.
        Try
            Name = nameIn
            StructType = type
            Length = len
            DotLength = dlen
            IsPrimary = ispkey
            IsUnique = isuniq
            Me.IsNotNull = isnotnull
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テーブルクリエイト文で用いるフィールドタイプ文字列を返す
    ''' </summary>
    ''' <param name="type">フィールドタイプ定数</param>
    ''' <param name="dbtype">DB種別定数</param>
    ''' <returns></returns>
    Public Shared Function TypeToString(type As TYPE, Optional dbtype As TcDbClass.FILETYPE = TcDbClass.FILETYPE.MDF) As String
        ' Each case returns directly. A type with no case here (NULL, TEXT, BLOB) falls through to
        ' the empty string at the end. So does CHR, VCHR or DATEONLY when dbtype is a FILETYPE
        ' value other than the four listed in its inner Select.
        Select Case type
            Case TYPE.CHR       ' 固定長文字列
                ' For CHR, MDF, OLEDB_XLS and OLEDB_CSV give CHAR, while SDF gives the Unicode
                ' NCHAR. VCHR and DATEONLY below split the same way.
                Select Case dbtype
                    Case TcDbClass.FILETYPE.MDF, TcDbClass.FILETYPE.OLEDB_XLS, TcDbClass.FILETYPE.OLEDB_CSV
                        Return "CHAR"
                    Case TcDbClass.FILETYPE.SDF
                        Return "NCHAR"
                End Select
            Case TYPE.NCHR      ' 固定長文字列
                Return "NCHAR"

            Case TYPE.INT       ' 32bit整数
                Return "INT"
            Case TYPE.SINT      ' 16bit整数
                Return "SMALLINT"
            Case TYPE.BINT      ' 64bit整数
                Return "BIGINT"
            Case TYPE.TINT      ' 8bit整数
                Return "TINYINT"
            Case TYPE.BIT
                Return "BIT"
            Case TYPE.DEC       ' 精度付固定小数点数
                Return "DECIMAL"
            Case TYPE.MONEY     ' 精度１００万分の１通貨単位の通貨データ
                Return "MONEY"

            Case TYPE.FLOAT     ' 倍精度浮動小数点数
                Return "FLOAT"

            Case TYPE.VCHR      ' 可変長文字列
                Select Case dbtype
                    Case TcDbClass.FILETYPE.MDF, TcDbClass.FILETYPE.OLEDB_XLS, TcDbClass.FILETYPE.OLEDB_CSV
                        Return "VARCHAR"
                    Case TcDbClass.FILETYPE.SDF
                        Return "NVARCHAR"
                End Select
            Case TYPE.NVCHR      ' 可変長文字列
                Return "NVARCHAR"

            Case TYPE.NUM       ' 10進数型
                Return "NUMERIC"

            Case TYPE.REAL      ' 単精度浮動小数点数
                Return "REAL"

            Case TYPE.BIN       ' 固定長のバイナリデータ
                Return "BINARY"

            Case TYPE.VBIN      ' 可変長のバイナリデータ
                Return "VARBINARY"

            Case TYPE.DATEONLY  ' 年月日
                Select Case dbtype
                    Case TcDbClass.FILETYPE.MDF, TcDbClass.FILETYPE.OLEDB_XLS, TcDbClass.FILETYPE.OLEDB_CSV
                        Return "DATE"
                    Case TcDbClass.FILETYPE.SDF
                        Return "DATETIME"       ' 時刻は除いても DATETIME(*1)
                End Select

            Case TYPE.DATETIME  ' 年月日時刻
                Return "DATETIME"

        End Select
        Return ""
    End Function

    ''' <summary>
    ''' テーブルクリエイト文/Alter文で用いるフィールドタイプ文字列を返す
    ''' </summary>
    ''' <param name="fld">フィールド定義オブジェクト</param>
    ''' <param name="dbtype">DB種別定数</param>
    ''' <returns></returns>
    Public Shared Function GetQueryTypeString(fld As C_NewField, Optional ByVal dbtype As TcDbClass.FILETYPE = TcDbClass.FILETYPE.MDF) As String
        ' The clause is the type name, then an optional size suffix, then UNIQUE and NOT NULL.
        ' IsPrimary is ignored here because BuildCreateSQL emits primary keys as a separate table
        ' clause.
        Dim cmdstr As New StringBuilder

        cmdstr.Append(TypeToString(fld.StructType, dbtype))
        ' A length of 1 or less adds no suffix, so a default INT field with Length 1 yields just
        ' "INT".
        If fld.Length > 1 Then
            ' From 9999 upward, a field with no DotLength gets "(MAX)": NVCHR with Length 9999
            ' becomes "NVARCHAR(MAX)". With a DotLength it still gets both numbers.
            If fld.Length >= 9999 Then
                If fld.DotLength >= 1 Then
                    cmdstr.Append("(" & CStr(fld.Length) & ", " & CStr(fld.DotLength) & ")")
                Else
                    cmdstr.Append("(MAX)")
                End If
            ElseIf fld.DotLength >= 1 Then
                cmdstr.Append("(" & CStr(fld.Length) & ", " & CStr(fld.DotLength) & ")")
            Else
                cmdstr.Append("(" & CStr(fld.Length) & ")")
            End If
        End If
        If fld.IsUnique Then
            cmdstr.Append(" UNIQUE")
        End If
        If fld.IsNotNull Then
            cmdstr.Append(" NOT NULL")
        End If
        Return cmdstr.ToString
    End Function

End Class

''' <summary>
''' テーブルマネージャークラス
''' </summary>
Public Class C_TableManager

    ''' <summary>
    ''' Alter コマンド種別
    ''' </summary>
    Public Enum ALTER_COMAND
        ''' <summary>
        ''' 項目追加
        ''' </summary>
        ADD

        ''' <summary>
        ''' 項目削除
        ''' </summary>
        DROP

        ''' <summary>
        ''' 主キー追加
        ''' </summary>
        ADD_PKEY

        ''' <summary>
        ''' ユニーク制約追加
        ''' </summary>
        ADD_UNIQ

        ''' <summary>
        ''' チェック制約追加
        ''' </summary>
        ADD_CHK

        ''' <summary>
        ''' Used by BuildAlterSQL to emit ALTER COLUMN with the field's type followed by NOT NULL.
        ''' </summary>
        ADD_NOTNULL
    End Enum

    ''' <summary>
    ''' テーブル名称
    ''' </summary>
    ''' <returns></returns>
    Public Property Name As String

    ''' <summary>
    ''' フィールドリスト
    ''' </summary>
    ''' <returns></returns>
    Public Property FieldList As ArrayList
        Get
            ' Returns the same ArrayList object the builders read, so items added through this
            ' reference appear in the generated SQL.
            Return _fields
        End Get
        Set(value As ArrayList)
            ' Replaces the list both builders iterate. Setting Nothing makes the For Each in
            ' BuildCreateSQL and BuildAlterSQL throw, which their Catch blocks turn into "" and
            ' Nothing.
            _fields = value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        _fields = New ArrayList
    End Sub

    ''' <summary>
    ''' コンストラクタで作成したフィールドがArrayListに登録されていない状態で、フィールドオブジェクトを作成するためのインタフェース
    ''' </summary>
    ''' <param name="name">Field Name</param>
    ''' <param name="type">Field's Type</param>
    ''' <param name="len">Field's Length</param>
    ''' <param name="dlen">Field's Digit Length</param>
    ''' <param name="ispkey">Is PRIMARY KEY Flag</param>
    ''' <param name="isuniq">Is UNIQUE Flag</param>
    ''' <param name="isnotnull">Is NOT NULL Flag</param>
    ''' <returns>フィールドオブジェクト</returns>
    Public Function NewField(Optional name As String = "",
                             Optional ByVal type As C_NewField.TYPE = C_NewField.TYPE.INT,
                             Optional len As Integer = 1,
                             Optional dlen As Integer = 0,
                             Optional ispkey As Boolean = False,
                             Optional isuniq As Boolean = False,
                             Optional isnotnull As Boolean = False) As C_NewField
        ' Builds a field without adding it to _fields. The caller must add it to FieldList itself
        ' for it to reach the SQL. Any exception is turned into a Nothing result.
        Try
            Return New C_NewField(name, type, len, dlen, ispkey, isuniq, isnotnull)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 指定された定義情報のフィールドをArraylistに追加する
    ''' </summary>
    ''' <param name="name">Field Name</param>
    ''' <param name="type">Field's Type</param>
    ''' <param name="len">Field's Length</param>
    ''' <param name="dlen">Field's Digit Length</param>
    ''' <param name="ispkey">Is PRIMARY KEY Flag</param>
    ''' <param name="isuniq">Is UNIQUE Flag</param>
    ''' <param name="isnotnull">Is NOT NULL Flag</param>
    Public Sub NewAndAddField(name As String, type As C_NewField.TYPE,
                              Optional len As Integer = 1, Optional dlen As Integer = 0,
                              Optional ispkey As Boolean = False,
                              Optional isuniq As Boolean = False,
                              Optional isnotnull As Boolean = False)
        Try

            ' An empty name is rejected before anything is added. Names are not checked for
            ' duplicates, so adding the same name twice produces two columns with that name.
            If name = "" Then
                Throw New Exception("パラメータエラー")
            End If

            Dim tmp As New C_NewField(name, type, len, dlen, ispkey, isuniq, isnotnull)

            ' List order is column order: BuildCreateSQL and BuildAlterSQL both walk _fields from
            ' first to last.
            _fields.Add(tmp)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' CREATE TABLE文を生成する
    ''' </summary>
    ''' <returns></returns>
    Public Function BuildCreateSQL(Optional dbtype As TcDbClass.FILETYPE = TcDbClass.FILETYPE.MDF) As String

        Try
            ' sqlstr collects the whole statement, sep the comma-led column lines, and pkey the
            ' comma-separated primary key names. Keeping the key names apart lets a composite key
            ' be written once after all columns.
            Dim sqlstr As New StringBuilder
            Dim sep As New StringBuilder
            Dim pkey As New StringBuilder

            ' Name and field names are inserted exactly as given, without quoting.
            sqlstr.AppendLine("CREATE TABLE " & Name & "(")

            For Each tmp As C_NewField In _fields
                ' The first column line has no leading comma and every later line starts with ",
                ' ". So fields id INT and nm NVCHR 20 yield "id INT" then ", nm NVARCHAR(20)".
                If sep.Length = 0 Then
                    sep.AppendLine(tmp.Name & " " & C_NewField.GetQueryTypeString(tmp, dbtype))
                Else
                    sep.AppendLine(", " & tmp.Name & " " & C_NewField.GetQueryTypeString(tmp, dbtype))
                End If
                ' Every field flagged IsPrimary joins one composite key, e.g. id and code give
                ' "PRIMARY KEY (id, code)". With no flagged field the clause is left out.
                If tmp.IsPrimary Then
                    If pkey.Length = 0 Then
                        pkey.Append(tmp.Name)
                    Else
                        pkey.Append(", " & tmp.Name)
                    End If
                End If
            Next
            ' AppendLine is used on text whose lines already end in line breaks, so a blank line
            ' follows the last column. SQL ignores the extra whitespace.
            sqlstr.AppendLine(sep.ToString)

            If pkey.Length > 0 Then
                sqlstr.AppendLine(", PRIMARY KEY (" & pkey.ToString & ")")
            End If

            sqlstr.AppendLine(")")

            Return sqlstr.ToString
        Catch ex As Exception
            ' Any failure gives an empty string rather than a partial statement. An empty field
            ' list does not fail; it yields a CREATE TABLE with no columns.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' ALTER TABLE文を生成する
    ''' </summary>
    ''' <param name="cmd">ALTERコマンド種別</param>
    ''' <param name="dbType">DB種別定数</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' BuildCreateSQL が　CREATE TABLE ～ に対し　BuildAlterSQL は、ALTER TABLE ～ を生成する
    ''' </remarks>
    Public Function BuildAlterSQL(cmd As ALTER_COMAND, Optional dbtype As TcDbClass.FILETYPE = TcDbClass.FILETYPE.MDF) As ArrayList

        Try
            ' One statement string is produced per field, all with the same command. With fields a
            ' and b and DROP, the result is two entries: "ALTER TABLE T DROP COLUMN a" and the
            ' same for b.
            Dim ret As New ArrayList

            For Each tmp As C_NewField In _fields
                Dim sqlstr As New StringBuilder

                sqlstr.Append("ALTER TABLE " & Name)
                Select Case cmd
                    Case ALTER_COMAND.ADD
                        sqlstr.AppendLine(" ADD " & tmp.Name & " " & C_NewField.GetQueryTypeString(tmp, dbtype))

                    Case ALTER_COMAND.DROP
                        sqlstr.AppendLine(" DROP COLUMN " & tmp.Name)

                    Case ALTER_COMAND.ADD_PKEY
                        sqlstr.AppendLine(" ADD PRIMARY KEY(" & tmp.Name & ")")

                    Case ALTER_COMAND.ADD_UNIQ
                        sqlstr.AppendLine(" ADD UNIQUE(" & tmp.Name & ")")

                    Case ALTER_COMAND.ADD_CHK
                        sqlstr.AppendLine(" ADD CHECK(" & tmp.Name & ")")

                    Case ALTER_COMAND.ADD_NOTNULL
                        ' A fresh field is built from only name, type, length and precision, so
                        ' its IsUnique and IsNotNull are False. That stops GetQueryTypeString from
                        ' adding UNIQUE or a second NOT NULL before this one.
                        sqlstr.AppendLine(" ALTER COLUMN " & tmp.Name & " " & C_NewField.GetQueryTypeString(New C_NewField(tmp.Name, tmp.StructType, tmp.Length, tmp.DotLength), dbtype) & " NOT NULL")

                End Select

                ' Each string ends with a line break from AppendLine. The list keeps field order,
                ' so callers running the statements in sequence follow FieldList order.
                ret.Add(sqlstr.ToString)
            Next
            Return ret
        Catch ex As Exception
            ' On any failure the whole result is Nothing, not a partial list, so callers must
            ' check for Nothing before iterating.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' フィールドリスト
    ''' </summary>
    Private _fields As ArrayList

End Class
