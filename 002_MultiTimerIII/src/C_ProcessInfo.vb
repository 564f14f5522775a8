''' <summary>
''' プロセス情報クラス
''' </summary>
Public Class C_ProcessInfo

    ''' <summary>
    ''' Status is stored as a plain Integer, so these codes are held as 0 or 1.
    ''' </summary>
    Public Enum STATUSCODE
        ''' <summary>
        ''' メッセージ待ち
        ''' </summary>
        WAITMESSAGE = 0

        ''' <summary>
        ''' アイドル中
        ''' </summary>
        IDLE = 1
    End Enum

    ''' <summary>
    ''' プロセス名
    ''' </summary>
    Public Name As String

    ''' <summary>
    ''' プロセスID
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' プロセスステータス
    ''' </summary>
    Public Status As Integer

End Class
