''' <summary>
''' Shared helpers turn Nothing or DBNull into default strings and replace the characters Windows
''' forbids in file names with full-width lookalikes.
''' </summary>
Public Class C_StringConverter
    ''' <summary>
    ''' NULL対応文字列変換
    ''' </summary>
    Public Shared Function Null2Space(inObj As Object) As String
		If inObj Is Nothing Then
			Return ""
		ElseIf System.DBNull.Value.Equals(inObj) Then
			Return ""
		Else
			' Other values go through the Visual Basic string conversion, so an Integer 5 becomes
			' "5". A type with no conversion throws.
			Return CType(inObj, String)
		End If
	End Function

    Public Shared Function Null2BoolString(inObj As Object) As String
		If inObj Is Nothing Then
            Return "False"
        ElseIf System.DBNull.Value.Equals(inObj) Then
            Return "False"
        Else
            ' A Boolean True becomes "True", which matches the "False" default above.
            Return CType(inObj, String)
        End If
    End Function

    Public Shared Function ReplaceInvalidFileChar(strOrg As String) As String
        Try

            ' fs1 and fs2 are parallel arrays, and index i pairs each character with its
            ' replacement, so "a:b?" becomes "a：b？".
            Dim fs1 As String() = {"\", "/", ":", "*", "?", Chr(&H22&), "<", ">", "|"}
            Dim fs2 As String() = {"￥", "／", "：", "＊", "？", ChrW(&HFF02), "＜", "＞", "｜"}
            Dim i = 0

            For Each fc As String In fs1
                strOrg = strOrg.Replace(fc, fs2(i))
                i += 1
            Next
            Return strOrg
        Catch ex As Exception
            Return strOrg
        End Try
    End Function
End Class
