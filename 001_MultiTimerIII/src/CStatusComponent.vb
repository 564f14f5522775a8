''' <summary>
''' One status row from C_DBMan: its database Id and Name.
''' </summary>
Public Class CStatusComponent
    Public Id As Integer
    Public Name As String

End Class
