''' <summary>
''' Checks that TcDbClass can write and read back an SQLite file. It creates the file in a new
''' temporary folder, creates a table, inserts one row and selects it back into WorkDataSet. It then
''' reads the first 15 bytes of the file and checks that they are not the plain SQLite header.
''' </summary>
Public Class TcDbClassTests

    <Fact>
    Public Sub WritesAndReadsBackATableInAPasswordFile()
        Dim dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file = Path.Combine(dir, "t.sl3")
        Dim tcd As New TcDbClass(C_DBVersion.GetConstrFullPath(file), TcDbClass.FILETYPE.SL3, "")
        Assert.NotEqual(-1, tcd.UpdateData("CREATE TABLE T(Id INTEGER, Name TEXT)", TcDbClass.FILETYPE.SL3))
        tcd.UpdateData("INSERT INTO T VALUES(7,'seven')", TcDbClass.FILETYPE.SL3)
        Assert.True(tcd.DoSelectData("SELECT Id, Name FROM T", TcDbClass.FILETYPE.SL3))
        Assert.Equal("seven", tcd.WorkDataSet.Tables(0).Rows(0)(1))
        ' the file on disk is encrypted: no plain SQLite header
        Assert.NotEqual("SQLite format 3", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(file), 0, 15))
    End Sub

End Class
