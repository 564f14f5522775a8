''' <summary>
''' Turns possibly-null database values into strings: Nothing and DBNull become "" or "False", and
''' anything else goes through CStr.
''' </summary>
Public Class C_StringConverter
    Public Shared Function Null2Space(ByVal inObj As Object) As String
        If inObj Is Nothing Then
            Return ""
        ElseIf DBNull.Value.Equals(inObj) Then
            Return ""
        Else
            Return CStr(inObj)
        End If
    End Function

    Public Shared Function Null2BoolString(ByVal inObj As Object) As String
        If inObj Is Nothing Then
            Return "False"
        ElseIf DBNull.Value.Equals(inObj) Then
            Return "False"
        Else
            ' CStr throws InvalidCastException for values it cannot convert, and nothing here
            ' catches it.
            Return CStr(inObj)
        End If
    End Function
End Class
