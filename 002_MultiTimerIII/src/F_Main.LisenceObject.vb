' Switches the main form's optional feature panels between a licensed and an unlicensed look, and
' lets the form read that state back later. The nested helper holds a reference to its owning form
' and writes directly to that form's panels, marker boxes, update button and tooltip. The licensed
' state is not stored separately. IsInstalled reads it back from the link panel's Enabled flag, so
' SetLisence has to run first for the answer to mean anything. The file also declares delegates
' and enums shared with other parts of the form.
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    Private Class LisenceObject
        Private own As F_Main

        ''' <summary>
        ''' Keeps the owning form; as a nested class it can reach the form's private controls
        ''' through this reference.
        ''' </summary>
        Public Sub New(ownr As F_Main)
            own = ownr
        End Sub

        ''' <summary>
        ''' Any non-empty key counts as licensed; the value itself is not checked here. VB compares
        ''' Nothing as equal to an empty string, so Nothing takes the unlicensed branch. Each branch
        ''' touches the same four panels, five colored controls and four tooltips, so a new feature
        ''' has to be added to both branches.
        ''' </summary>
        Public Sub SetLisence(lc As String)
            If lc <> "" Then
                own.pnlLinkTAB.Enabled = True
                own.gbxTimerInport.Enabled = True
                own.pnlVoiceCtrl.Enabled = True
                own.pnlLapData.Enabled = True

                own.pbxL_MarkBU.BackColor = LICENSED_COLOR
                own.pbxL_MarkTLink.BackColor = LICENSED_COLOR
                own.pbxL_MarkVC.BackColor = LICENSED_COLOR
                own.pbxL_MarkLD.BackColor = LICENSED_COLOR
                own.btnUpdateRegKey.BackColor = LICENSED_COLOR

                own.ttpMain.SetToolTip(own.pbxL_MarkBU, "ライセンス済")
                own.ttpMain.SetToolTip(own.pbxL_MarkTLink, "ライセンス済")
                own.ttpMain.SetToolTip(own.pbxL_MarkVC, "ライセンス済")
                own.ttpMain.SetToolTip(own.pbxL_MarkLD, "ライセンス済")
            Else
                own.pnlLinkTAB.Enabled = False
                own.gbxTimerInport.Enabled = False
                own.pnlVoiceCtrl.Enabled = False
                own.pnlLapData.Enabled = False

                own.pbxL_MarkBU.BackColor = NOLICENSE_COLOR
                own.pbxL_MarkTLink.BackColor = NOLICENSE_COLOR
                own.pbxL_MarkVC.BackColor = NOLICENSE_COLOR
                own.pbxL_MarkLD.BackColor = NOLICENSE_COLOR
                own.btnUpdateRegKey.BackColor = NOLICENSE_COLOR

                own.ttpMain.SetToolTip(own.pbxL_MarkBU, "ライセンス未")
                own.ttpMain.SetToolTip(own.pbxL_MarkTLink, "ライセンス未")
                own.ttpMain.SetToolTip(own.pbxL_MarkVC, "ライセンス未")
                own.ttpMain.SetToolTip(own.pbxL_MarkLD, "ライセンス未")
            End If
        End Sub

        ''' <summary>
        ''' Takes the state from the link panel's Enabled flag alone, so it reflects the last
        ''' SetLisence call, or the designer setting if SetLisence was never called.
        ''' </summary>
        Public Function IsInstalled() As Boolean
            If own.pnlLinkTAB.Enabled Then
                Return True
            End If
            Return False
        End Function
    End Class

    Public Delegate Sub ChangeVoiceStatusEventHandler(sender As Object, e As CEventArgs.VoiceStatusChangeEventArgs)
    Public Delegate Sub MakeUpTimerDelegate(e As CEventArgs.MakeUpTimerEventArgs)
    Public Delegate Sub MakeUpTimerEventHandler(sender As Object, e As CEventArgs.MakeUpTimerEventArgs)

    ''' <summary>
    ''' Edge positions numbered 0 to 3, in left, top, right, bottom order.
    ''' </summary>
    Public Enum PDLM As Integer
        LEFT = 0
        TOP = 1
        RIGHT = 2
        BOTOM = 3
    End Enum

    Public Enum TimerType As Integer
        SW = 1
        CD = 2
    End Enum

    Public Delegate Sub TimerTypeChangeDelegate(tt As F_Main.TimerType)
    Public Delegate Sub VoiceStatusChangeDelegate(sts As C_VoiceRec.VoiceStatus)

End Class
