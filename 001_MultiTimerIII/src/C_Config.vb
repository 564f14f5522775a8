''' <summary>
''' Reads the registry key string from C_DBMan once at construction; if that throws, RegKey stays
''' Nothing until assigned.
''' </summary>
Public Class C_Config
    Private pRegKey As String
    Public Sub New(dbm As C_DBMan)

        Try
            pRegKey = dbm.GetRegKey()

        Catch ex As Exception

        End Try
    End Sub
    Public Property RegKey() As String
        Get
            Return pRegKey
        End Get
        Set(ByVal value As String)
            pRegKey = value
        End Set
    End Property
End Class
