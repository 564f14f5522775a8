Imports System.IO.Path

Public Class C_DBVersion
    ''' <summary>
    ''' The version is the last three characters of the file name without its extension, for example
    ''' "PmtIII_002.sl3" gives "002". A missing file or a name shorter than three characters gives
    ''' "000".
    ''' </summary>
    Public Shared Function GetDBVersion(ByVal dbfile As String) As String
        Try
            If IO.File.Exists(dbfile) Then
                Dim fn As String = IO.Path.GetFileNameWithoutExtension(dbfile)
                Return fn.Substring(fn.Length - 3, 3)
            End If
            Return "000"
        Catch ex As Exception
            Return "000"
        End Try
    End Function

    Public Shared Function GetConstr(ByVal fn As String) As String
        Try
            Dim no As String = IO.Path.GetFileNameWithoutExtension(fn)
            ' Only the three-character suffix of the given name is kept. For example "x_005.sl3"
            ' becomes the relative path "Data\PmtIII_005.sl3".
            Dim filename As String = "PmtIII_001.sl3".Replace("001", no.Substring(no.Length - 3, 3))
            Return "data source=DBFILENAME;Password=YOUR_DB_PASSWORD;Page Size=4096".Replace("DBFILENAME", "Data\" + filename)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function GetConstrFullPath(ByVal fn As String) As String
        Try
            Return "data source=DBFILENAME;Password=YOUR_DB_PASSWORD;Page Size=4096".Replace("DBFILENAME", fn)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    'You cannot have more than 65535 pages in a Sqlite Database.  You get the error "database is full".

    'The fix is easy and you won't lose any data.

    'Just run this before inserting your data:

    'PRAGMA page_size = 4096;
End Class
