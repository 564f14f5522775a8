''' <summary>
''' 設定を読み込む
''' </summary>
Public Class C_Config

    ''' <summary>
    ''' レジストリSubKey
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RegKey() As String
        Get
            Return Me.pRegKey
        End Get
        Set(ByVal Value As String)
            ' Setters change only the value held in memory; nothing in this class writes it back
            ' to the database.
            Me.pRegKey = Value
        End Set
    End Property
    Private pRegKey As String

    ''' <summary>
    ''' メインウィンドウ位置X
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LocationX() As Integer
        Get
            Return Me.pLocationX
        End Get
        Set(ByVal Value As Integer)
            Me.pLocationX = Value
        End Set
    End Property
    Private pLocationX As Integer

    ''' <summary>
    ''' メインウィンドウ位置Y
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LocationY() As Integer
        Get
            Return Me.pLocationY
        End Get
        Set(ByVal Value As Integer)
            Me.pLocationY = Value
        End Set
    End Property
    Private pLocationY As Integer

    ''' <summary>
    ''' Startupフラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsSetStartUp() As Boolean
        Get
            Return Me.pIsSetStartUp
        End Get
        Set(ByVal Value As Boolean)
            Me.pIsSetStartUp = Value
        End Set
    End Property
    Private pIsSetStartUp As Boolean

    ''' <summary>
    ''' メインウィンドウ表示法フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsWithMainWindow() As Boolean
        Get
            Return Me.pIsWithMainWindow
        End Get
        Set(ByVal Value As Boolean)
            Me.pIsWithMainWindow = Value
        End Set
    End Property
    Private pIsWithMainWindow As Boolean

    ''' <summary>
    ''' ショートカットDir
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShortcutPath() As String
        Get
            Return Me.pShortcutPath
        End Get
        Set(ByVal Value As String)
            Me.pShortcutPath = Value
        End Set
    End Property
    Private pShortcutPath As String

    ''' <summary>
    ''' バックアップDir
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BackUpFolderPath() As String
        Get
            Return Me.pBackUpFolderPath
        End Get
        Set(ByVal Value As String)
            Me.pBackUpFolderPath = Value
        End Set
    End Property
    Private pBackUpFolderPath As String

    ''' <summary>
    ''' WakeUPリンクフラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsLinkWakeUp() As Boolean
        Get
            Return Me.pIsLinkWakeUp
        End Get
        Set(ByVal Value As Boolean)
            Me.pIsLinkWakeUp = Value
        End Set
    End Property
    Private pIsLinkWakeUp As Boolean

    ''' <summary>
    ''' Vector アップデートスクリプトURL
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property VectorURL() As String
        Get
            Return Me.pVectorURL
        End Get
        Set(ByVal Value As String)
            Me.pVectorURL = Value
        End Set
    End Property
    Private pVectorURL As String

    ''' <summary>
    ''' VoiceManagerモードフラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsVoiceManagerMode() As Boolean
        Get
            Return Me.pIsVoiceManagerMode
        End Get
        Set(ByVal Value As Boolean)
            Me.pIsVoiceManagerMode = Value
        End Set
    End Property
    Private pIsVoiceManagerMode As Boolean

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbm As C_DBMan)
        ' Every setting is read from the first row of the first table in dbm.Tcd.WorkDataSet, by
        ' fixed column positions 1 to 10; column 0 is not read.
        Try
            ' The row is read only after GetConfig reports True, because the work data set is what
            ' that call leaves behind.
            If dbm.GetConfig = True Then
                ' Each column goes through a converter chosen by the property's type:
                ' C_StringConverter for strings, C_ValueConverter for integers and flags.
                Me.pRegKey = C_StringConverter.Null2Space(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(1))
                Me.pLocationX = C_ValueConverter.Null2Int0(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(2))
                Me.pLocationY = C_ValueConverter.Null2Int0(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(3))
                Me.pIsSetStartUp = C_ValueConverter.Null2Bool(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(4))
                Me.pIsWithMainWindow = C_ValueConverter.Null2Bool(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(5))
                Me.pShortcutPath = C_StringConverter.Null2Space(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(6))
                Me.pBackUpFolderPath = C_StringConverter.Null2Space(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(7))
                Me.pIsLinkWakeUp = C_ValueConverter.Null2Bool(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(8))
                Me.pVectorURL = C_StringConverter.Null2Space(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(9))
                Me.pIsVoiceManagerMode = C_ValueConverter.Null2Bool(dbm.Tcd.WorkDataSet.Tables(0).Rows(0).Item(10))

            Else
                ' This is thrown inside the Try, so it is caught below and wrapped a second time.
                Throw New Exception("DBエラー")

            End If

        Catch ex As Exception
            ' A missing table, an empty table, too few columns or a failed conversion all reach
            ' the caller as this one exception, with the cause in InnerException. Because the
            ' constructor throws, no half-loaded C_Config is returned.
            Throw New Exception("DBエラー", ex)

        End Try
    End Sub
End Class
