''' <summary>
''' ライセンス処理を行うクラス
''' </summary>
Public Class C_License

    ''' <summary>
    ''' レジストリKey
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RegKey() As String
        Get
            Return Me.pRegKey
        End Get
        Set(ByVal Value As String)
            Me.pRegKey = Value
        End Set
    End Property
    Private pRegKey As String

    ''' <summary>
    ''' Property オーナーインスタンスSET
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Owner() As F_Main
        Set(ByVal value As F_Main)
            ' SetLicense reads only pOwnerLap, so setting this owner alone changes no controls.
            Me.pOwner = value
        End Set
    End Property
    Private pOwner As F_Main

    ''' <summary>
    ''' Property オーナーインスタンスSET
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property OwnerLap() As F_ViewLap
        Set(ByVal value As F_ViewLap)
            Me.pOwnerLap = value
        End Set
    End Property
    Private pOwnerLap As F_ViewLap

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' With both owners Nothing, SetLicense does nothing until OwnerLap is set.
        Me.pOwner = Nothing
        Me.pOwnerLap = Nothing
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="own"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal own As F_Main)
        ' Only the F_ViewLap owner is used for license display, so this instance leaves the
        ' lap-view controls untouched.
        Me.pOwner = own
        Me.pOwnerLap = Nothing
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="own"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal own As F_ViewLap)
        Me.pOwner = Nothing
        Me.pOwnerLap = own
    End Sub

    ''' <summary>
    ''' ライセンス機能 有効化/無効化
    ''' </summary>
    ''' <param name="onoff"></param>
    Public Sub SetLicense(ByVal onoff As Boolean)
        Try
            ' Without a lap-view owner the whole call is skipped silently.
            If Not Me.pOwnerLap Is Nothing Then
                '=====================================
                '各種入力インジケータ
                '=====================================

                '各種インジケータライセンス有効化/無効化
                Me.pOwnerLap.tabInput.Enabled = onoff
                ' The tabs and panels are switched directly through the form's controls, so
                ' renaming any of them on F_ViewLap breaks this method.
                Me.pOwnerLap.tabOutput.Enabled = onoff
                Me.pOwnerLap.pnlLisenceGrphItem.Enabled = onoff
                Me.pOwnerLap.pnlLisenceAllGrphItem.Enabled = onoff


                '無効化時のてい表示
                If onoff = True Then
                    ' The four mark boxes always get the same colour and tooltip, so the
                    ' indicators stay in step with the Enabled state set above.
                    Me.pOwnerLap.pbxL_MarkGrph.BackColor = LICENSED_COLOR
                    Me.pOwnerLap.pbxL_MarkAllGrph.BackColor = LICENSED_COLOR
                    Me.pOwnerLap.pbxL_MarkCSVIn.BackColor = LICENSED_COLOR
                    Me.pOwnerLap.pbxL_MarkCVSOut.BackColor = LICENSED_COLOR

                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkGrph, "ライセンス済")
                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkAllGrph, "ライセンス済")
                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkCSVIn, "ライセンス済")
                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkCVSOut, "ライセンス済")

                Else
                    ' The unlicensed branch mirrors the licensed one, control for control, with
                    ' NOLICENSE_COLOR and the unlicensed tooltip text.
                    Me.pOwnerLap.pbxL_MarkGrph.BackColor = NOLICENSE_COLOR
                    Me.pOwnerLap.pbxL_MarkAllGrph.BackColor = NOLICENSE_COLOR
                    Me.pOwnerLap.pbxL_MarkCSVIn.BackColor = NOLICENSE_COLOR
                    Me.pOwnerLap.pbxL_MarkCVSOut.BackColor = NOLICENSE_COLOR

                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkGrph, "ライセンス未")
                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkAllGrph, "ライセンス未")
                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkCSVIn, "ライセンス未")
                    Me.pOwnerLap.ttpLapData.SetToolTip(Me.pOwnerLap.pbxL_MarkCVSOut, "ライセンス未")

                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
