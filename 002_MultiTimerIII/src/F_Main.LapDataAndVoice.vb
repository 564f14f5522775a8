' Handles the main form's lap-data and voice-status work: opening the lap popup, deleting lap
' history groups, reloading data on tab changes, opening help, saving the voice mode setting and
' disposing components. Two paths raise an event that this same form handles.
' ChangeVoiceStatusBody raises ChangeVoiceStatus, which repaints the voice indicators and
' highlight backgrounds. MakeUpTimerBody raises MakeUpTimer, which clicks btnNewTimer. The
' handlers share the _dbm and _config objects and read the selected timer id from
' cmbTimerID.SelectedValue.
Imports System.ComponentModel
Imports System.IO
Imports MultiTimerIII.CEventArgs

Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。


#Region "イベントハンドラ"
    ''' <summary>
    ''' Keeps at most one lap popup open. A new F_ViewLap is built when none exists or the last one
    ''' is no longer shown, and is then given the database object and a C_Timer for the selected
    ''' timer id.
    ''' </summary>
    Private Sub btnShowView_Click(sender As Object, e As EventArgs) Handles btnShowView.Click
        Try
            If _ViewLapF Is Nothing Then
                'ポップアウトフォームインスタンス生成
                _ViewLapF = New F_ViewLap()
            ElseIf Not _ViewLapF.IsShown Then
                'ポップアウトフォームいったんCloseした後はのインスタンスを作り直す 　そうしないとインスタンスの場所が上手く取れない
                _ViewLapF = New F_ViewLap()
            Else
                ' The popup is already open, so nothing happens: no new instance is made and the
                ' existing one is not brought to the front.
                Exit Sub
            End If

            'ポップアウトフォームに参照渡し
            _ViewLapF.DBClass = _dbm.Tcd
            ' CInt converts the combo's selected value; if that conversion throws, the popup is
            ' not shown and the message box at the Catch reports the error.
            _ViewLapF.TimerInfo = New C_Timer(_dbm, CInt(cmbTimerID.SelectedValue), New Point(0, 0))

            _ViewLapF.StartPosition = FormStartPosition.CenterScreen
            '　表示
            _ViewLapF.Show(Me)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' f is created before the Try so that the Finally can dispose it on every path, including when
    ''' no row is selected and it is never shown.
    ''' </summary>
    Private Sub btnDelGrp_Click(sender As Object, e As EventArgs) Handles btnDelGrp.Click
        Dim f As New F_AutoCloseMessage()
        Try
            If dgvGrpList.SelectedRows.Count > 0 Then


                If MessageBox.Show("選択したグループのラップデータを削除します" & vbCrLf &
                                   "よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                    ' Each selected row is deleted by timer id plus the value in cell index 1. If
                    ' one delete throws, rows deleted before it stay deleted, and the two reloads
                    ' below are skipped.
                    For Each dgv As DataGridViewRow In dgvGrpList.SelectedRows

                        _dbm.DeleteLapHistoryGroup(cmbTimerID.SelectedValue, dgv.Cells(1).Value)

                    Next

                    f.lblMessage.Text = "削除完了"
                    ' The value 4 is FormStartPosition.CenterParent, so the message centers on
                    ' this form.
                    f.StartPosition = 4
                    ' ShowDialog blocks until the message closes, so the lists are reloaded only
                    ' after that.
                    f.ShowDialog(Me)

                    ' The timer id list is reloaded before the lap data, so LoadLapData runs after
                    ' the group list has been refreshed.
                    Call LoadTimerIdList()

                    Call LoadLapData()


                End If

            End If
        Catch ex As Exception


            ' Any exception in the block, from the delete loop or the reloads, ends here with the
            ' same pink "DB障害" message.
            f.lblMessage.Text = "DB障害"
            f.lblMessage.BackColor = Color.Pink
            f.StartPosition = 4
            f.ShowDialog(Me)

        Finally
            f.Dispose()
        End Try
    End Sub
    Private Sub tabMenu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMenu.SelectedIndexChanged
        Try
            ' Only tab index 1 (link data) and index 3 (timer id list) load anything. Indexes 0, 4
            ' and 5, and any others, do nothing, and load errors are swallowed.
            Select Case tabMenu.SelectedIndex
                Case 1
                    Call LoadLinkData()
                Case 3
                    Call LoadTimerIdList()
                Case 0
                Case 4
                Case 5

            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' A failure from StartProc reaches the empty Catch below, so the user gets no message.
        Try
            ' Relative paths resolve against the current working directory, not the exe folder.
            ' The text file is opened without a check that it exists, and StartProc passes a
            ' failure on to this handler.
            If File.Exists("Docs\Help.html") Then
                StartProc("Docs\Help.html")
            Else
                StartProc("Docs\ReadMeFull.txt")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hands the path to Process.Start and only releases the returned Process object. Disposing it
    ''' does not close the program that was started. The Nothing check covers Process.Start
    ''' returning no process object. Throw rethrows with the original stack trace.
    ''' </summary>
    Public Shared Sub StartProc(ByVal path As String)
        Dim main_proc As Process = Nothing
        Try
            main_proc = Process.Start(path)
        Catch ex As Exception
            Throw
        Finally
            If main_proc IsNot Nothing Then main_proc.Dispose()
        End Try
    End Sub

#End Region


#Region ""

    ''' <summary>
    ''' The one _EAChangeVS instance is reused, with its Status overwritten on each call. The event
    ''' is raised synchronously, so the handler at F_Main_ChangeVoiceStatus runs before this method
    ''' returns.
    ''' </summary>
    Private Sub ChangeVoiceStatusBody(ByVal sts As C_VoiceRec.VoiceStatus)
        Try
            _EAChangeVS.Status = sts
            RaiseEvent ChangeVoiceStatus(Me, _EAChangeVS)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub F_Main_ChangeVoiceStatus(sender As Object, e As CEventArgs.VoiceStatusChangeEventArgs) Handles Me.ChangeVoiceStatus
        Try
            ' Each non-idle case turns on exactly one of the six indicator images and highlights
            ' one area, clearing the highlight on the others. Idle hides the status panel and
            ' clears the backgrounds but leaves the indicator images as they were. Status values
            ' not listed change nothing.
            Select Case e.Status
                    'ウェイト状態
                Case C_VoiceRec.VoiceStatus.Idle
                    pnlVoiceStatus.Visible = False

                    dgvList.GridColor = MCommon.DEF_BGCOLOR

                    pnlMakeTimer.BackgroundImage = Nothing
                    pnlMainCtrl.BackgroundImage = Nothing
                    gbxWakeTimer.BackgroundImage = Nothing
                    gbxOperationTimer.BackgroundImage = Nothing
                    gbxViewCtrl.BackgroundImage = Nothing

                    '音声操作中
                Case C_VoiceRec.VoiceStatus.VoiceControl
                    ' Only this case makes pnlVoiceStatus visible. The other non-idle cases keep
                    ' whatever visibility it already had.
                    pnlVoiceStatus.Visible = True
                    picVC.BackgroundImage = MCommon.VCSTATUS_ON
                    picMT.BackgroundImage = MCommon.VCSTATUS_OFF
                    picCV.BackgroundImage = MCommon.VCSTATUS_OFF
                    picWW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picTW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picGW.BackgroundImage = MCommon.VCSTATUS_OFF

                    dgvList.GridColor = MCommon.DEF_BGCOLOR

                    pnlMakeTimer.BackgroundImage = Nothing
                    pnlMainCtrl.BackgroundImage = MCommon.GetVoiceColorCanvas(pnlMainCtrl.Width, pnlMainCtrl.Height, 0, 0)
                    pnlMainCtrl.BackgroundImageLayout = ImageLayout.Center
                    gbxWakeTimer.BackgroundImage = Nothing
                    gbxOperationTimer.BackgroundImage = Nothing
                    ' The canvas is 20 pixels smaller in each direction and is centered, leaving a
                    ' 10 pixel margin on each side. For example, a 300x200 group box gets a
                    ' 280x180 canvas.
                    gbxViewCtrl.BackgroundImage = MCommon.GetVoiceColorCanvas(gbxViewCtrl.Width - 20, gbxViewCtrl.Height - 20, 0, 0)
                    gbxViewCtrl.BackgroundImageLayout = ImageLayout.Center
                    '音声タイマー生成中
                Case C_VoiceRec.VoiceStatus.TimerCreate
                    picVC.BackgroundImage = MCommon.VCSTATUS_OFF
                    picMT.BackgroundImage = MCommon.VCSTATUS_ON
                    picCV.BackgroundImage = MCommon.VCSTATUS_OFF
                    picWW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picTW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picGW.BackgroundImage = MCommon.VCSTATUS_OFF

                    ' Assigning Nothing to a Color gives Color.Empty, so the control returns to
                    ' its default back color. This removes the highlight set in the CDValueSet
                    ' case.
                    nudQTValue.BackColor = Nothing

                    dgvList.GridColor = MCommon.DEF_BGCOLOR

                    pnlMakeTimer.BackgroundImage = MCommon.GetVoiceColorCanvas(pnlMakeTimer.Width, pnlMakeTimer.Height, 0, 0)
                    pnlMainCtrl.BackgroundImage = Nothing
                    gbxWakeTimer.BackgroundImage = Nothing
                    gbxOperationTimer.BackgroundImage = Nothing
                    gbxViewCtrl.BackgroundImage = Nothing

                    '音声タイマー時間設定中
                Case C_VoiceRec.VoiceStatus.CDValueSet
                    picVC.BackgroundImage = MCommon.VCSTATUS_OFF
                    picMT.BackgroundImage = MCommon.VCSTATUS_OFF
                    picCV.BackgroundImage = MCommon.VCSTATUS_ON
                    picWW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picTW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picGW.BackgroundImage = MCommon.VCSTATUS_OFF

                    nudQTValue.BackColor = MCommon.VOICEREC_BGCOLOR

                    dgvList.GridColor = MCommon.DEF_BGCOLOR

                    pnlMakeTimer.BackgroundImage = Nothing
                    pnlMainCtrl.BackgroundImage = Nothing
                    gbxWakeTimer.BackgroundImage = Nothing
                    gbxOperationTimer.BackgroundImage = Nothing
                    gbxViewCtrl.BackgroundImage = Nothing

                    '音声タイマー起動待機中
                Case C_VoiceRec.VoiceStatus.WakeWait
                    picVC.BackgroundImage = MCommon.VCSTATUS_OFF
                    picMT.BackgroundImage = MCommon.VCSTATUS_OFF
                    picCV.BackgroundImage = MCommon.VCSTATUS_OFF
                    picWW.BackgroundImage = MCommon.VCSTATUS_ON
                    picTW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picGW.BackgroundImage = MCommon.VCSTATUS_OFF

                    dgvList.GridColor = MCommon.DEF_BGCOLOR

                    pnlMakeTimer.BackgroundImage = Nothing
                    pnlMainCtrl.BackgroundImage = Nothing
                    gbxWakeTimer.BackgroundImage = MCommon.GetVoiceColorCanvas(gbxWakeTimer.Width, gbxWakeTimer.Height, 0, 0)
                    gbxOperationTimer.BackgroundImage = Nothing
                    gbxViewCtrl.BackgroundImage = Nothing

                    '音声タイマー操作待機中
                Case C_VoiceRec.VoiceStatus.TimerControlWait
                    picVC.BackgroundImage = MCommon.VCSTATUS_OFF
                    picMT.BackgroundImage = MCommon.VCSTATUS_OFF
                    picCV.BackgroundImage = MCommon.VCSTATUS_OFF
                    picWW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picTW.BackgroundImage = MCommon.VCSTATUS_ON
                    picGW.BackgroundImage = MCommon.VCSTATUS_OFF

                    dgvList.GridColor = MCommon.DEF_BGCOLOR

                    pnlMakeTimer.BackgroundImage = Nothing
                    pnlMainCtrl.BackgroundImage = Nothing
                    gbxWakeTimer.BackgroundImage = Nothing
                    gbxOperationTimer.BackgroundImage = MCommon.GetVoiceColorCanvas(gbxOperationTimer.Width, gbxOperationTimer.Height, 0, 0)
                    gbxViewCtrl.BackgroundImage = Nothing
                ' This case highlights the timer grid through its GridColor instead of painting a
                ' background canvas.
                Case C_VoiceRec.VoiceStatus.TableControlWait
                    picVC.BackgroundImage = MCommon.VCSTATUS_OFF
                    picMT.BackgroundImage = MCommon.VCSTATUS_OFF
                    picCV.BackgroundImage = MCommon.VCSTATUS_OFF
                    picWW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picTW.BackgroundImage = MCommon.VCSTATUS_OFF
                    picGW.BackgroundImage = MCommon.VCSTATUS_ON

                    dgvList.GridColor = MCommon.VOICEREC_BGCOLOR

                    pnlMakeTimer.BackgroundImage = Nothing
                    pnlMainCtrl.BackgroundImage = Nothing
                    gbxWakeTimer.BackgroundImage = Nothing
                    gbxOperationTimer.BackgroundImage = Nothing
                    gbxViewCtrl.BackgroundImage = Nothing

            End Select


        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "タイマー生成用イベント"

    ''' <summary>
    ''' Exceptions raised by handlers of MakeUpTimer are swallowed here.
    ''' </summary>
    Private Sub MakeUpTimerBody(ByVal e As MakeUpTimerEventArgs)
        Try
            RaiseEvent MakeUpTimer(Me, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub F_Main_MakeUpTimer(sender As Object, e As CEventArgs.MakeUpTimerEventArgs) Handles Me.MakeUpTimer
        Try
            ' The event args are not read, so the timer is created the same way as a click on
            ' btnNewTimer.
            btnNewTimer.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Sub btnSaveConfigVC_Click(sender As Object, e As EventArgs) Handles btnSaveConfigVC.Click
        Try
            ' The in-memory setting changes before the DB write. If the write fails, the error is
            ' reported to the user and memory and DB no longer match.
            _config.IsVoiceManagerMode = cbxVoiceCom.Checked
            ' A False return from the update is turned into an exception, so both kinds of failure
            ' end at the same message box.
            If Not _dbm.UpdateConfigVoiceManagerMode(_config) Then Throw New Exception("DB障害")
        Catch ex As Exception
            ' The message is fixed text; the exception's own message is not shown.
            MessageBox.Show("DB障害", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose runs even if disposing the components throws.
        ' When disposing is False, the components container is left alone.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
