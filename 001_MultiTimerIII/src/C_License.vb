''' <summary>
''' Shows a licensed or unlicensed state on one of two forms: the main window or the lap view
''' window. A constructor or the write-only properties pick the target form. SetLicense then
''' recolours that form's marker picture boxes and sets their tooltips. On the main form it also
''' fills the three link text boxes with a placeholder. On the lap form it enables or disables the
''' input and output tabs and both graph panels.
''' </summary>
Public Class C_License

    Private pRegKey As String
    Private pOwner As F_Main
    Private pOwnerLap As F_ViewLap

    ''' <summary>
    ''' レジストリキー(CPUID)
    ''' </summary>
    Public Property RegKey() As String
        Get
            Return Me.pRegKey
        End Get
        Set(ByVal Value As String)
            Me.pRegKey = Value
        End Set
    End Property

    Public WriteOnly Property Owner() As F_Main
        Set(ByVal value As F_Main)
            Me.pOwner = value
        End Set
    End Property
    Public WriteOnly Property OwnerLap() As F_ViewLap
        Set(ByVal value As F_ViewLap)
            Me.pOwnerLap = value
        End Set
    End Property


    ''' <summary>
    ''' With no owner set, SetLicense does nothing until Owner or OwnerLap is assigned.
    ''' </summary>
    Public Sub New()
        pOwner = Nothing
        pOwnerLap = Nothing
    End Sub

    ''' <summary>
    ''' Each owner constructor clears the other field, so only one form is targeted.
    ''' </summary>
    Public Sub New(own As F_Main)
        pOwner = own
        pOwnerLap = Nothing
    End Sub
    Public Sub New(own As F_ViewLap)
        pOwner = Nothing
        pOwnerLap = own
    End Sub

    ''' <summary>
    ''' When onoff is True the form shows the licensed state, and when it is False it shows the
    ''' unlicensed one. Any exception from a control update is swallowed, so the remaining updates
    ''' in that branch are silently skipped.
    ''' </summary>
    Public Sub SetLicense(onoff As Boolean)
        Try
            ' The main form takes precedence, so if both owners were set through the properties,
            ' the lap form is never updated.
            If pOwner IsNot Nothing Then
                If onoff = True Then
                    pOwner.pbxL_Mark.BackColor = LICENSED_COLOR
                    pOwner.ttpMain.SetToolTip(pOwner.pbxL_Mark, "ライセンス済")
                    pOwner.txtPrevTimer.Text = "No-Link"
                    pOwner.txtNextTimer.Text = "No-Link"
                    pOwner.txtLinkAplName.Text = "No-Link"
                Else
                    pOwner.pbxL_Mark.BackColor = NOLICENSE_COLOR
                    pOwner.ttpMain.SetToolTip(pOwner.pbxL_Mark, "ライセンス未")
                    pOwner.txtPrevTimer.Text = "No-License"
                    pOwner.txtNextTimer.Text = "No-License"
                    pOwner.txtLinkAplName.Text = "No-License"
                End If
            ElseIf pOwnerLap IsNot Nothing Then
                ' These four Enabled flags follow onoff directly. Turning the license off locks
                ' the tabs and graph panels before the markers are recoloured.
                pOwnerLap.tabInput.Enabled = onoff
                pOwnerLap.tabOutput.Enabled = onoff
                pOwnerLap.pnlLisenceGrphItem.Enabled = onoff
                pOwnerLap.pnlLisenceAllGrphItem.Enabled = onoff
                If onoff = True Then
                    pOwnerLap.pbxL_MarkGrph.BackColor = LICENSED_COLOR
                    pOwnerLap.pbxL_MarkAllGrph.BackColor = LICENSED_COLOR
                    pOwnerLap.pbxL_MarkCSVIn.BackColor = LICENSED_COLOR
                    pOwnerLap.pbxL_MarkCVSOut.BackColor = LICENSED_COLOR
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkGrph, "ライセンス済")
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkAllGrph, "ライセンス済")
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkCSVIn, "ライセンス済")
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkCVSOut, "ライセンス済")
                Else
                    pOwnerLap.pbxL_MarkGrph.BackColor = NOLICENSE_COLOR
                    pOwnerLap.pbxL_MarkAllGrph.BackColor = NOLICENSE_COLOR
                    pOwnerLap.pbxL_MarkCSVIn.BackColor = NOLICENSE_COLOR
                    pOwnerLap.pbxL_MarkCVSOut.BackColor = NOLICENSE_COLOR
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkGrph, "ライセンス未")
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkAllGrph, "ライセンス未")
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkCSVIn, "ライセンス未")
                    pOwnerLap.ttpLapData.SetToolTip(pOwnerLap.pbxL_MarkCVSOut, "ライセンス未")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
