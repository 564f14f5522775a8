' Fills the main form's grids and timer combo box from the database manager _dbm, and handles the
' settings-page buttons for the license key, backup, startup shortcut and saving the
' configuration. Each loader calls one _dbm query and then binds its grid to the first table of
' _dbm.Tcd.WorkDataSet, so each query must run just before the binding that reads its result.
' Every grid loader follows one pattern: reveal a few columns by position with fixed widths summed
' in ColumnsWidth, then stretch one text column to fill the rest of the grid. LoadLapData reads
' the timer id selected in cmbTimerID, so LoadTimerIdList must have filled that combo first. The
' settings handlers write into the shared _config object, and btnSaveConfig stores it through
' _dbm.UpdateEasyConfig.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports MultiTimerIII.C_ProcMessage
Partial Public Class F_Main
    Inherits System.Windows.Forms.Form

#Region "Load Data"
    ''' <summary>
    ''' Sets up three grids in turn: dgvBase from GetTimerCD, dgvLink from GetTimer and dgvApl from
    ''' GetLinkApl. Columns are picked by position, so the first two queries must keep TID at 0, the
    ''' description at 2, and P, N and A at 13, 14 and 25.
    ''' </summary>
    Private Sub LoadLinkData()
        Try
            ' Clearing the columns drops the previous set, so the binding below generates a fresh
            ' set from the new table. Horizontal scrolling is turned back on only after the
            ' description width has been set.
            dgvBase.Columns.Clear()
            dgvBase.ScrollBars = ScrollBars.Vertical
            ' ColumnsWidth starts at 25, a margin that no column receives, and then collects the
            ' fixed widths. For dgvBase the total is 25 + 25 (TID) + 25 (P) + 25 (N) + 25 (A) =
            ' 125, so a 400-pixel grid gives the description column 275.
            Dim ColumnsWidth As Integer = 25
            _dbm.GetTimerCD()
            dgvBase.RowHeadersWidth = 5
            dgvBase.ColumnHeadersHeight = 10
            ' Each font is rebuilt at 9 points and keeps the grid's current font family.
            dgvBase.ColumnHeadersDefaultCellStyle.Font = New Font(dgvBase.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvBase.DefaultCellStyle.Font = New Font(dgvBase.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvBase.DefaultCellStyle.ForeColor = Color.Black

            ' Binding creates one grid column for each table column. The loop below hides all of
            ' them, so only the columns revealed afterwards are shown.
            dgvBase.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            For cnt = 0 To dgvBase.Columns.Count - 1
                dgvBase.Columns(cnt).Visible = False
            Next
            'tid
            dgvBase.Columns(0).Visible = True
            ' Every fixed-width column adds its width to ColumnsWidth right after the width is
            ' set, so the stretched column never overlaps it.
            dgvBase.Columns(0).HeaderText = "TID"
            dgvBase.Columns(0).Width = 25
            ColumnsWidth = ColumnsWidth + dgvBase.Columns(0).Width
            dgvBase.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvBase.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'explanation
            dgvBase.Columns(2).Visible = True
            dgvBase.Columns(2).HeaderText = "説　明"
            dgvBase.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvBase.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'P
            dgvBase.Columns(13).Visible = True
            dgvBase.Columns(13).HeaderText = "P"
            dgvBase.Columns(13).Width = 25
            ColumnsWidth = ColumnsWidth + dgvBase.Columns(13).Width
            dgvBase.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvBase.Columns(13).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'N
            dgvBase.Columns(14).Visible = True
            dgvBase.Columns(14).HeaderText = "N"
            dgvBase.Columns(14).Width = 25
            ColumnsWidth = ColumnsWidth + dgvBase.Columns(14).Width
            dgvBase.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvBase.Columns(14).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'A
            dgvBase.Columns(25).Visible = True
            dgvBase.Columns(25).HeaderText = "A"
            dgvBase.Columns(25).Width = 25
            ColumnsWidth = ColumnsWidth + dgvBase.Columns(25).Width
            dgvBase.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvBase.Columns(25).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '説明を伸ばす
            dgvBase.Columns(2).Width = dgvBase.Width - ColumnsWidth

            ' At this point the description column has taken up whatever width the fixed columns
            ' left free.
            dgvBase.ScrollBars = ScrollBars.Both



            '***********************************************************************************************************************************
            'LINK
            '***********************************************************************************************************************************
            dgvLink.Columns.Clear()
            dgvLink.ScrollBars = ScrollBars.Vertical
            ' The margin is reset for dgvLink. Its sum also counts the 20-pixel T column: 25 + 25
            ' + 20 + 25 + 25 + 25 = 145.
            ColumnsWidth = 25
            _dbm.GetTimer()
            dgvLink.RowHeadersWidth = 5
            dgvLink.ColumnHeadersHeight = 10
            dgvLink.ColumnHeadersDefaultCellStyle.Font = New Font(dgvLink.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvLink.DefaultCellStyle.Font = New Font(dgvLink.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvLink.DefaultCellStyle.ForeColor = Color.Black

            dgvLink.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            For cnt = 0 To dgvLink.Columns.Count - 1
                dgvLink.Columns(cnt).Visible = False
            Next
            'tid
            dgvLink.Columns(0).Visible = True
            dgvLink.Columns(0).HeaderText = "TID"
            dgvLink.Columns(0).Width = 25
            ColumnsWidth = ColumnsWidth + dgvLink.Columns(0).Width
            dgvLink.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLink.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'explanation
            dgvLink.Columns(2).Visible = True
            dgvLink.Columns(2).HeaderText = "説　明"
            dgvLink.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvLink.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'T
            dgvLink.Columns(3).Visible = True
            ' The T column is narrower than the others and centered, not right-aligned like the
            ' numeric columns.
            dgvLink.Columns(3).HeaderText = "T"
            dgvLink.Columns(3).Width = 20
            ColumnsWidth = ColumnsWidth + dgvLink.Columns(3).Width
            dgvLink.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvLink.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'P
            dgvLink.Columns(13).Visible = True
            dgvLink.Columns(13).HeaderText = "P"
            dgvLink.Columns(13).Width = 25
            ColumnsWidth = ColumnsWidth + dgvLink.Columns(13).Width
            dgvLink.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLink.Columns(13).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'N
            dgvLink.Columns(14).Visible = True
            dgvLink.Columns(14).HeaderText = "N"
            dgvLink.Columns(14).Width = 25
            ColumnsWidth = ColumnsWidth + dgvLink.Columns(14).Width
            dgvLink.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLink.Columns(14).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'A
            dgvLink.Columns(25).Visible = True
            dgvLink.Columns(25).HeaderText = "A"
            dgvLink.Columns(25).Width = 25
            ColumnsWidth = ColumnsWidth + dgvLink.Columns(25).Width
            dgvLink.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLink.Columns(25).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '説明を伸ばす
            dgvLink.Columns(2).Width = dgvLink.Width - ColumnsWidth

            dgvLink.ScrollBars = ScrollBars.Both

            '***********************************************************************************************************************************
            'APL
            '***********************************************************************************************************************************
            _dbm.GetLinkApl()
            ' Unlike the other grids, dgvApl's columns are neither cleared nor hidden first, so
            ' any column after index 2 keeps the visibility it got when generated. The sum is 25 +
            ' 25 (ID) + 100 (description) = 150, and the path column gets the rest.
            ColumnsWidth = 25
            dgvApl.RowHeadersWidth = 5
            dgvApl.ColumnHeadersHeight = 10
            dgvApl.ColumnHeadersDefaultCellStyle.Font = New Font(dgvApl.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvApl.DefaultCellStyle.Font = New Font(dgvApl.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvApl.DefaultCellStyle.ForeColor = Color.Black

            dgvApl.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            'AplID
            dgvApl.Columns(0).Visible = True
            dgvApl.Columns(0).HeaderText = "ID"
            dgvApl.Columns(0).Width = 25
            ColumnsWidth = ColumnsWidth + dgvApl.Columns(0).Width
            dgvApl.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvApl.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            '説明
            dgvApl.Columns(1).Visible = True
            dgvApl.Columns(1).HeaderText = "説　明"
            dgvApl.Columns(1).Width = 100
            ColumnsWidth = ColumnsWidth + dgvApl.Columns(1).Width
            dgvApl.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvApl.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            '起動パス
            dgvApl.Columns(2).Visible = True
            dgvApl.Columns(2).HeaderText = "パ　ス"
            dgvApl.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvApl.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            '説明エリアを広げる
            dgvApl.Columns(2).Width = dgvApl.Width - ColumnsWidth
            dgvApl.ScrollBars = ScrollBars.Both

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the user-definable voice commands into dgvDefinableVCList and then the user's own
    ''' commands into dgvUserVCList. Each query returns a Boolean, and False ends the method. Both
    ''' grids are cleared at the top, so a failed first query also leaves the second grid empty.
    ''' </summary>
    Private Sub LoadVoiceCommand()
        Try
            dgvDefinableVCList.Columns.Clear()
            dgvDefinableVCList.ScrollBars = ScrollBars.Vertical
            dgvUserVCList.Columns.Clear()
            dgvUserVCList.ScrollBars = ScrollBars.Vertical
            ' Definable list: 25 + 30 (M) + 50 (ID) + 130 (command) = 235, so the comment column
            ' gets the grid width minus 235.
            Dim ColumnsWidth As Integer = 25
            ' The grid is bound only after the query reports success, so a failed query leaves it
            ' with no columns.
            If Not _dbm.GetUserDefinableVoiceCommand Then
                Exit Sub
            End If
            dgvDefinableVCList.RowHeadersWidth = 5
            dgvDefinableVCList.ColumnHeadersHeight = 10
            dgvDefinableVCList.ColumnHeadersDefaultCellStyle.Font = New Font(dgvDefinableVCList.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvDefinableVCList.DefaultCellStyle.Font = New Font(dgvDefinableVCList.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvDefinableVCList.DefaultCellStyle.ForeColor = Color.Black

            dgvDefinableVCList.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            For cnt = 0 To dgvDefinableVCList.Columns.Count - 1
                dgvDefinableVCList.Columns(cnt).Visible = False
            Next
            'M
            dgvDefinableVCList.Columns(0).Visible = True
            dgvDefinableVCList.Columns(0).HeaderText = "M"
            dgvDefinableVCList.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDefinableVCList.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDefinableVCList.Columns(0).Width = 30
            ColumnsWidth = ColumnsWidth + dgvDefinableVCList.Columns(0).Width
            'id
            dgvDefinableVCList.Columns(1).Visible = True
            dgvDefinableVCList.Columns(1).HeaderText = "ID"
            dgvDefinableVCList.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDefinableVCList.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDefinableVCList.Columns(1).Width = 50
            ColumnsWidth = ColumnsWidth + dgvDefinableVCList.Columns(1).Width
            'コマンド
            dgvDefinableVCList.Columns(2).Visible = True
            dgvDefinableVCList.Columns(2).HeaderText = "コマンド"
            dgvDefinableVCList.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDefinableVCList.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDefinableVCList.Columns(2).Width = 130
            ColumnsWidth = ColumnsWidth + dgvDefinableVCList.Columns(2).Width
            'コメント
            dgvDefinableVCList.Columns(3).Visible = True
            dgvDefinableVCList.Columns(3).HeaderText = "コメント"
            dgvDefinableVCList.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDefinableVCList.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvDefinableVCList.Columns(3).Width = dgvDefinableVCList.Width - ColumnsWidth
            '横scroll 有効
            dgvDefinableVCList.ScrollBars = ScrollBars.Both

            ' The margin is reset for the user list: 25 + 30 + 50 = 105, and the command column
            ' takes the grid width minus 105.
            ColumnsWidth = 25
            If Not _dbm.GetUserVoiceCommand Then
                Exit Sub
            End If
            dgvUserVCList.RowHeadersWidth = 5
            dgvUserVCList.ColumnHeadersHeight = 10
            dgvUserVCList.ColumnHeadersDefaultCellStyle.Font = New Font(dgvUserVCList.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvUserVCList.DefaultCellStyle.Font = New Font(dgvUserVCList.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvUserVCList.DefaultCellStyle.ForeColor = Color.Black

            dgvUserVCList.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            For cnt = 0 To dgvUserVCList.Columns.Count - 1
                dgvUserVCList.Columns(cnt).Visible = False
            Next
            'M
            dgvUserVCList.Columns(1).Visible = True
            dgvUserVCList.Columns(1).HeaderText = "M"
            dgvUserVCList.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvUserVCList.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvUserVCList.Columns(1).Width = 30
            ColumnsWidth = ColumnsWidth + dgvUserVCList.Columns(1).Width
            'id
            dgvUserVCList.Columns(2).Visible = True
            dgvUserVCList.Columns(2).HeaderText = "ID"
            dgvUserVCList.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvUserVCList.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvUserVCList.Columns(2).Width = 50
            ColumnsWidth = ColumnsWidth + dgvUserVCList.Columns(2).Width
            'コマンド
            dgvUserVCList.Columns(3).Visible = True
            dgvUserVCList.Columns(3).HeaderText = "コマンド"
            dgvUserVCList.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvUserVCList.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvUserVCList.Columns(3).Width = dgvUserVCList.Width - ColumnsWidth
            '横scroll 有効
            dgvUserVCList.ScrollBars = ScrollBars.Both


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbTimerID from GetTimerIdWithLap and then appends one extra row meant to select all
    ''' timers. DisplayMember and ValueMember both name TimerId, so the 9999 written to column 0
    ''' shows and returns as a value only if column 0 is TimerId.
    ''' </summary>
    Private Sub LoadTimerIdList()
        Try
            _dbm.GetTimerIdWithLap()
            'すべて選択用
            Dim drAblm1 As DataRow = _dbm.Tcd.WorkDataSet.Tables(0).NewRow
            ' Rows.Add appends, so this entry appears last in the list. Its other columns keep the
            ' table's default values.
            drAblm1(0) = 9999
            _dbm.Tcd.WorkDataSet.Tables(0).Rows.Add(drAblm1)
            cmbTimerID.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            'コンボボックスの表示メンバー名として列名「TimerId」を指定する
            cmbTimerID.DisplayMember = "TimerId"
            '選択されているリストの値メンバーとして列名「TimerId」を指定する
            cmbTimerID.ValueMember = "TimerId"
            '先頭のデータを選択する
            cmbTimerID.SelectedIndex = -1
            ' Setting -1 before 0 guarantees that the index really changes. That way
            ' SelectedIndexChanged fires and the first entry is selected even when index 0 was
            ' already selected.
            cmbTimerID.SelectedIndex = 0
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Lists the lap groups for the timer chosen in cmbTimerID. When the extra row is chosen, 9999
    ''' is passed straight to the query.
    ''' </summary>
    Private Sub LoadLapData()
        Try
            dgvGrpList.Columns.Clear()
            dgvGrpList.ScrollBars = ScrollBars.Vertical
            dgvGrpList.Columns.Clear()
            dgvGrpList.ScrollBars = ScrollBars.Vertical
            Dim ColumnsWidth As Integer = 25
            ' When nothing is selected, SelectedValue is Nothing and CInt turns it into 0. A False
            ' result ends the method with the grid left empty.
            If Not _dbm.GetLapGrpByTimerId(CInt(cmbTimerID.SelectedValue)) Then
                Exit Sub
            End If
            ' Widths: 25 + 100 (group ID) + 80 (lap count) + 135 (timestamp) = 340. The title
            ' column gets the grid width minus 340.
            dgvGrpList.RowHeadersWidth = 5
            dgvGrpList.ColumnHeadersHeight = 10
            dgvGrpList.ColumnHeadersDefaultCellStyle.Font = New Font(dgvGrpList.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
            dgvGrpList.DefaultCellStyle.Font = New Font(dgvGrpList.DefaultCellStyle.Font.FontFamily.Name, 9)
            dgvGrpList.DefaultCellStyle.ForeColor = Color.Black

            dgvGrpList.DataSource = _dbm.Tcd.WorkDataSet.Tables(0)
            For cnt = 0 To dgvGrpList.Columns.Count - 1
                dgvGrpList.Columns(cnt).Visible = False
            Next
            'GroupColumns
            dgvGrpList.Columns(1).Visible = True
            dgvGrpList.Columns(1).HeaderText = "グループID"
            dgvGrpList.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvGrpList.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGrpList.Columns(1).Width = 100
            ColumnsWidth = ColumnsWidth + dgvGrpList.Columns(1).Width
            'Lapcount
            dgvGrpList.Columns(2).Visible = True
            dgvGrpList.Columns(2).HeaderText = "ラップ数"
            dgvGrpList.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvGrpList.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGrpList.Columns(2).Width = 80
            ColumnsWidth = ColumnsWidth + dgvGrpList.Columns(2).Width
            'Title
            dgvGrpList.Columns(3).Visible = True
            dgvGrpList.Columns(3).HeaderText = "タイトル"
            dgvGrpList.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvGrpList.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            'TimeStamp
            dgvGrpList.Columns(4).Visible = True
            dgvGrpList.Columns(4).HeaderText = "タイムスタンプ"
            dgvGrpList.Columns(4).Width = 135
            ColumnsWidth = ColumnsWidth + dgvGrpList.Columns(4).Width
            dgvGrpList.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvGrpList.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '説明列を横幅いっぱいに広げる
            dgvGrpList.Columns(3).Width = dgvGrpList.Width - ColumnsWidth
            '横scroll 有効
            dgvGrpList.ScrollBars = ScrollBars.Both

        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Minimizes the main form.
    ''' </summary>
    Private Sub btnSmallManager_Click(sender As Object, e As EventArgs) Handles btnSmallManager.Click
        Try
            ' When cbxLinkSmall is checked, the all-timers radio is selected before btnSmall is
            ' clicked, so btnSmall's handler runs with that scope.
            If cbxLinkSmall.Checked Then
                rdoSTSPAll.Checked = True
                btnSmall.PerformClick()
            End If
            Me.WindowState = FormWindowState.Minimized
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the about dialog modally, owned by the main form.
    ''' </summary>
    Private Sub btnAboutMe_Click(sender As Object, e As EventArgs) Handles btnAboutMe.Click
        Try
            Dim sform As F_About = New F_About
            sform.StartPosition = FormStartPosition.CenterScreen
            sform.ShowDialog(Me)
            ' A form closed after ShowDialog is hidden, not disposed, so it is disposed explicitly
            ' here.
            sform.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves the form and the title and version labels, showing a hand cursor while
    ''' the pointer is over any of them.
    ''' </summary>
    Private Sub F_Main_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, lblTitle1.MouseEnter, lblVer.MouseEnter, lblTitle2.MouseEnter, lblTitle3.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Restores the default cursor when the pointer leaves the same controls.
    ''' </summary>
    Private Sub F_Main_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, lblTitle1.MouseLeave, lblVer.MouseLeave, lblTitle2.MouseLeave, lblTitle3.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles three inputs: the trimmed text equals the fixed key string, is empty, or is anything
    ''' else. The first two update the database, the license object and _config, and then push the
    ''' new state to the active timers. The third shows an error and exits.
    ''' </summary>
    Private Sub btnUpdateRegKey_Click(sender As Object, e As EventArgs) Handles btnUpdateRegKey.Click
        Try
            Dim sfrm As New F_AutoCloseMessage
            ' The trimmed text is compared exactly, so letter case and inner spaces count.
            If txtRegKey.Text.Trim <> "LICENSE_KEY_PLACEHOLDER" Then
                If txtRegKey.Text.Trim = "" Then
                    If MessageBox.Show("ライセンスキーを削除しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        _dbm.UpdateRegKey("")
                        _dbm.UpdateTimerLinkClearAll()
                        sfrm.lblMessage.Text = "削除しました"
                        sfrm.ShowDialog(Me)
                        _LisenceObj.SetLisence("")
                        _config.RegKey = ""
                    End If
                Else
                    MessageBox.Show("正しいライセンスキーを入力してください", "認証不可", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Else
                ' The key is written to the database first. Only when that succeeds are the
                ' license object and _config updated; a failure exits before the refresh.
                If _dbm.UpdateRegKey(txtRegKey.Text.Trim) Then
                    sfrm.lblMessage.Text = "登録しました"
                    sfrm.ShowDialog(Me)
                    _LisenceObj.SetLisence(txtRegKey.Text.Trim)
                    _config.RegKey = txtRegKey.Text.Trim
                Else
                    MessageBox.Show("登録できませんでした", "DB障害", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' Active timers from dgvList are collected into tlf, within the scope set by
            ' rdoSTSPAll, while _pauseAudit is True, and are then passed to RegKeyUpdate.
            Dim tlf As New List(Of C_ProcMessage.ThreadListItem)
            _pauseAudit = True
            GetActiveTimerList(Me.dgvList.Rows, tlf, Me.rdoSTSPAll.Checked, _dbm, 0)
            RegKeyUpdate(tlf)
        Catch ex As Exception
        Finally
            ' Finally runs on every exit, including Exit Sub and exceptions, so _pauseAudit is
            ' always left False.
            _pauseAudit = False
        End Try
    End Sub

    ''' <summary>
    ''' Marks the license link as visited and opens the URL held in _config. Process.Start hands the
    ''' string to the shell, which opens it with the default handler.
    ''' </summary>
    Private Sub llbVectorURL_Click(sender As Object, e As EventArgs) Handles lblLicense.Click
        Try
            lblLicense.LinkVisited = True
            System.Diagnostics.Process.Start(_config.VectorURL)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets the user choose the backup folder, starting from the current text or, if it is empty,
    ''' the user's Documents folder.
    ''' </summary>
    Private Sub btnGetBackUpPath_Click(sender As Object, e As EventArgs) Handles btnGetBackUpPath.Click
        Try
            fbdMain.Description = "バックアップ先の選択"

            If txtBackUpFolder.Text <> "" Then
                fbdMain.SelectedPath = txtBackUpFolder.Text.Trim
            Else
                fbdMain.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If
            ' The dialog result is not read. After Cancel, SelectedPath still holds the preset
            ' folder, so that folder is written back and the list is refreshed.
            fbdMain.ShowDialog(Me)
            If fbdMain.SelectedPath <> "" Then
                ' Only an existing folder is accepted, and SetBackUpListBox then lists the backups
                ' in it.
                If Directory.Exists(fbdMain.SelectedPath) Then
                    txtBackUpFolder.Text = fbdMain.SelectedPath
                    SetBackUpListBox()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#Region "Backup"
    ''' <summary>
    ''' Copies the SQLite data file into the backup folder under a name that carries a timestamp.
    ''' </summary>
    Private Sub btnDBBackUp_Click(sender As Object, e As EventArgs) Handles btnDBBackUp.Click
        Try
            Dim sfrm As New F_AutoCloseMessage
            ' yyMMddHHmmss gives 12 digits: two each for year, month, day, 24-hour hour, minute
            ' and second. The target name is "BK", then these digits, then "_PmtIII_001.sl3".
            Dim TimeStamp As String = Now.ToString("yyMMddHHmmss")

            If Directory.Exists(txtBackUpFolder.Text.Trim) Then
                If MessageBox.Show("起動中のタイマを終了します" & vbCrLf & "よろしいですか？", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                    Exit Sub
                End If
                ' Selecting the all-timers scope before clicking btnCloseTimer makes that handler
                ' close every running timer, as the confirmation warns, before the file is copied.
                rdoSTSPAll.Checked = True
                btnCloseTimer.PerformClick()
                ' The source path is relative, so it resolves against the process's current
                ' working directory. The overwrite flag is True, so a backup made in the same
                ' second replaces the earlier one.
                File.Copy("Data\PmtIII_001.sl3",
                          txtBackUpFolder.Text.Trim & "\" & "BK" & TimeStamp & "_PmtIII_001.sl3",
                          True)
                ' Success is judged only by whether the target file now exists. On success the
                ' backup list is refreshed.
                If File.Exists(txtBackUpFolder.Text.Trim & "\" & "BK" & TimeStamp & "_PmtIII_001.sl3") Then
                    sfrm.lblMessage.Text = "バックアップ完了"
                    SetBackUpListBox()
                Else
                    sfrm.lblMessage.Text = "バックアップ失敗"
                    sfrm.lblMessage.BackColor = Color.LightPink
                End If
                sfrm.ShowDialog(Me)
            Else
                MessageBox.Show("バックアップ先フォルダを指定してください", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Unlike the other handlers, this one reports exceptions such as a missing source file
            ' or denied access, and shows their message.
            MessageBox.Show("バックアップ失敗" & vbCrLf & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    Private Sub btnLinkOn_Click(sender As Object, e As EventArgs) Handles btnLinkOn.Click

    End Sub

    Private Sub btnLinkOff_Click(sender As Object, e As EventArgs) Handles btnLinkOff.Click

    End Sub

    ''' <summary>
    ''' Checks the startup option and, if no shortcut is recorded yet, creates one to this
    ''' executable in the user's Startup folder.
    ''' </summary>
    Private Sub btnNowAddStartUp_Click(sender As Object, e As EventArgs) Handles btnNowAddStartUp.Click
        Try
            cbxSetStartup.Checked = True

            ' An empty lblShortcutPath means no shortcut is recorded. The path returned by
            ' MakeShortCut is stored there, and btnSaveConfig later copies it into _config.
            If lblShortcutPath.Text = "" Then
                lblShortcutPath.Text = C_FileUtil.MakeShortCut(Assembly.GetExecutingAssembly().Location, Environment.GetFolderPath(Environment.SpecialFolder.Startup))
                Dim infoFrm As New F_AutoCloseMessage
                infoFrm.lblMessage.Text = "登録しました"
                infoFrm.ShowDialog(Me)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the settings controls into _config, brings the startup shortcut in line with the
    ''' checkbox, and then stores _config through _dbm.
    ''' </summary>
    Private Sub btnSaveConfig_Click(sender As Object, e As EventArgs) Handles btnSaveConfig.Click
        Try
            Dim sfrm As New F_AutoCloseMessage
            _config.BackUpFolderPath = txtBackUpFolder.Text.Trim
            _config.IsSetStartUp = cbxSetStartup.Checked
            _config.IsLinkWakeUp = cbxLinkWakeUp.Checked
            ' A checked box with no recorded shortcut creates one. An unchecked box whose recorded
            ' file exists deletes that file and clears the label. In any other case the label is
            ' left unchanged.
            If cbxSetStartup.Checked AndAlso lblShortcutPath.Text = "" Then
                lblShortcutPath.Text = C_FileUtil.MakeShortCut(Assembly.GetExecutingAssembly().Location, Environment.GetFolderPath(Environment.SpecialFolder.Startup))
                sfrm.lblMessage.Text = "SC登録しました"
                sfrm.ShowDialog(Me)
            ElseIf cbxSetStartup.Checked = False AndAlso IO.File.Exists(lblShortcutPath.Text) Then
                File.Delete(lblShortcutPath.Text)
                lblShortcutPath.Text = ""
                sfrm.lblMessage.Text = "SC削除しました"
                sfrm.ShowDialog(Me)
            End If

            ' The label is copied only after the shortcut has been synced, so _config stores the
            ' created path, or empty after a deletion.
            _config.ShortcutPath = lblShortcutPath.Text

            ' The same F_AutoCloseMessage instance may be shown twice. This works because
            ' ShowDialog hides the form on close instead of disposing it. The save message appears
            ' only when UpdateEasyConfig returns True.
            If _dbm.UpdateEasyConfig(_config) Then
                sfrm.lblMessage.Text = "保存しました"
                sfrm.ShowDialog(Me)
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
