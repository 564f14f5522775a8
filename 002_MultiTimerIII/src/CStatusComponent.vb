''' <summary>
''' ステータスコンポーネントを管理するクラス
''' </summary>
Public Class CStatusComponent
    ''' <summary>
    ''' Id is used as an index into the CStatus conversion tables, so it must be 0 to 6.
    ''' </summary>
    Public Id As Integer
    Public Name As String

End Class
