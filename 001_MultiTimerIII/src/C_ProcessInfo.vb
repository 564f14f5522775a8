''' <summary>
''' Holds the window handle, title and status used when messaging one timer process.
''' </summary>
Public Class C_ProcessInfo

    Public Enum STATUSCODE
        WAITMESSAGE = 0
        IDLE = 1
    End Enum


    Public Name As String
    Public id As Integer
    Public Status As Integer

End Class
