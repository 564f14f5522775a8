' Drives the lap-history viewer for one timer. On load it builds the database, configuration and
' licence helpers, then SetControl binds the group grid, fills three group checklists and the
' chart-type combos, and shows the next group id and lap number. Selecting a group row loads its
' laps into a second grid and a chart; the two chart buttons draw comparison lines and stacked
' totals from the groups checked in the first and second lists; the output button writes CSV for
' the groups checked in the third. Imports and manual inserts store new laps and then run
' SetControl again so every list reflects the new data. Data passes through the shared _dbmc
' object, whose tables are filled by a Select call just before each grid or chart binds to them.
Imports System.IO

Partial Public Class F_ViewLap
    Inherits Form

#Region "メンバー変数"

#End Region

#Region "フォームロード"

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub F_ViewLap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Both database helpers are built from pTcd and _config is built from _dbm, so these
            ' must exist before anything reads settings or lap data; any failure in this method
            ' goes to the catch, which reports it and closes the form.
            _dbmc = New C_DBManChart(pTcd)
            _dbm = New C_DBMan(pTcd)
            _config = New C_Config(_dbm)
            _License = New C_License(Me)

            lblTimerId.Text = pTimer.Id.ToString
            lblText.Text = pTimer.DisplayText

            ' SetControl runs before the licence is applied, so the grids and lists are already
            ' populated when SetLicense acts on the form.
            SetControl()

            ' A non-empty registration key from the configuration turns the licence on; otherwise
            ' the form is set as unlicensed.
            If _config.RegKey <> "" Then
                _License.SetLicense(True)
            Else
                _License.SetLicense(False)
            End If

            ' The window is sized to the shared defaults last; btnWindowReset restores the same
            ' values.
            Me.Width = _DefwsizeX
            Me.Height = _DefwsizeY

        Catch ex As Exception
            MessageBox.Show("初期化に失敗しました", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' コントロール設定
    ''' </summary>
    Private Sub SetControl()
        ' Rebuilds every list, chart and label from the database, so it runs at load and again
        ' after each insert or import; exceptions are caught and ignored, which leaves whatever
        ' was set up before the failing step.
        Try

            ' Loads the group summary for this timer into _dbmc.GrpTable; when that load fails the
            ' user is told and the form is asked to close.
            If _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER) = False Then
                'エラー
                MessageBox.Show("LAPログがないかアクセスできません", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If

            '一覧設定
            dgvLapGrp.RowHeadersWidth = 10
            ' Columns are addressed by position, so GrpTable must keep the order group id, lap
            ' count, total time, start date and title, followed by a sixth column that is hidden
            ' below.
            dgvLapGrp.DataSource = _dbmc.GrpTable
            dgvLapGrp.Columns(0).HeaderText = "Grp."
            dgvLapGrp.Columns(0).Width = 65
            dgvLapGrp.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLapGrp.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvLapGrp.Columns(1).HeaderText = "LAP数"
            dgvLapGrp.Columns(1).Width = 90
            dgvLapGrp.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLapGrp.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvLapGrp.Columns(2).HeaderText = "合計タイム"
            dgvLapGrp.Columns(2).Width = 120
            dgvLapGrp.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvLapGrp.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvLapGrp.Columns(3).HeaderText = "計測開始日時"
            dgvLapGrp.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvLapGrp.Columns(3).Width = 140
            dgvLapGrp.Columns(4).HeaderText = "タイトル"
            dgvLapGrp.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The title column takes the width left over. For example, a 600-pixel grid gives 600
            ' - 10 (row headers) - 10 (margin) - 65 - 90 - 120 - 140 = 165 pixels.
            dgvLapGrp.Columns(4).Width = dgvLapGrp.Width - dgvLapGrp.RowHeadersWidth - 10 - dgvLapGrp.Columns(0).Width - dgvLapGrp.Columns(1).Width - dgvLapGrp.Columns(2).Width - dgvLapGrp.Columns(3).Width

            dgvLapGrp.Columns(5).Visible = False

            '比較表
            chtLap.Series.Clear()
            ' Both comparison charts start empty and are only filled when their chart buttons are
            ' pressed.
            chtTotal.Series.Clear()

            ' The checklists are filled from the same GrpTable that was just bound to the grid, so
            ' their items follow the grid rows in order.
            MakeCheckGrpList()

            '積立表
            MakeGraphList()

            rdoThisTimer.Checked = True

            ' The group id label is set first because GetNewLapNo reads it back through CInt; a
            ' non-positive id from GetNewLapGrpId is shown as 0.
            Dim MaxId As Integer = _dbm.GetNewLapGrpId(pTimer.Id)
            If MaxId > 0 Then
                lblGrpID.Text = MaxId.ToString
            Else
                lblGrpID.Text = "0"
            End If

            lblLapNo.Text = _dbm.GetNewLapNo(pTimer.Id, CInt(lblGrpID.Text)).ToString

            tabInput.Visible = False

            ' The default CSV path is the user's Documents folder plus a name stamped with the
            ' current time to the second, so two exports get the same name only when they are made
            ' in the same second.
            txtOutputFile.Text = (Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LapData_GID_" & Now.ToString("yyyyMMdd_HHmmss") & ".csv"))

            tabOutput.Visible = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' チェックリストの作成
    ''' </summary>
    Private Sub MakeCheckGrpList()
        ' Each GrpTable row becomes one CLapGrpList object, and that same instance is added to all
        ' three checklists; the total time in column 2 is not passed to it.
        Try

            clxLapGrpNo.Items.Clear()
            clxLapGrpNo2.Items.Clear()
            clxLapGrpNo3.Items.Clear()


            Dim LGPList As CLapGrpList = Nothing
            For Each dr As DataRow In _dbmc.GrpTable.Rows
                ' Columns 0, 1, 3, 4 and 5 go through CInt, CDate and CStr, so a null in any of
                ' them raises an exception and the rows after it are not added.
                LGPList = New CLapGrpList(CInt(dr(0)), CInt(dr(1)), CDate(dr(3)), CStr(dr(4)), CInt(dr(5)))
                clxLapGrpNo.Items.Add(LGPList)
                clxLapGrpNo2.Items.Add(LGPList)
                clxLapGrpNo3.Items.Add(LGPList)
            Next

            ' The display and value members are set only when at least one group exists; with no
            ' rows the lists stay empty and unconfigured.
            If clxLapGrpNo.Items.Count > 0 Then
                clxLapGrpNo.CheckOnClick = True
                clxLapGrpNo.DisplayMember = "DispTitle"
                clxLapGrpNo.ValueMember = "GrpId"
                clxLapGrpNo.HorizontalScrollbar = True

                clxLapGrpNo2.CheckOnClick = True
                clxLapGrpNo2.DisplayMember = "DispTitle"
                clxLapGrpNo2.ValueMember = "GrpId"
                clxLapGrpNo2.HorizontalScrollbar = True

                clxLapGrpNo3.CheckOnClick = True
                clxLapGrpNo3.DisplayMember = "DispTitle"
                clxLapGrpNo3.ValueMember = "GrpId"
                clxLapGrpNo3.HorizontalScrollbar = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' グラフリスト作成
    ''' </summary>
    Private Sub MakeGraphList()
        ' _GraphList is reassigned between the two combos. cmbGraph keeps the stacked-column list
        ' through its DataSource, and afterwards the field holds only the line-chart list bound to
        ' cmbGraphUnit.
        Try
            _GraphList = New List(Of CChartPattern)
            _GraphList.Add(New CChartPattern(DataVisualization.Charting.SeriesChartType.StackedColumn, "積上げ縦棒グラフ"))
            _GraphList.Add(New CChartPattern(DataVisualization.Charting.SeriesChartType.StackedColumn100, "100%積上げ縦棒グラフ"))
            cmbGraph.DataSource = _GraphList
            cmbGraph.ValueMember = "SeriesChartType"
            cmbGraph.DisplayMember = "JPName"

            _GraphList = New List(Of CChartPattern)
            _GraphList.Add(New CChartPattern(DataVisualization.Charting.SeriesChartType.Line, "折れ線グラフ"))
            cmbGraphUnit.DataSource = _GraphList
            cmbGraphUnit.ValueMember = "SeriesChartType"
            cmbGraphUnit.DisplayMember = "JPName"

        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region "グループ行変更処理"

    ''' <summary>
    ''' グループ行変更処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvLapGrp_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLapGrp.SelectionChanged
        ' Takes the first selected row, reads the group id from its first cell and asks _dbmc to
        ' load that group's laps. The lap grid and chart are rebound only when the load succeeds;
        ' otherwise the previous group's display stays.
        Try

            If dgvLapGrp.SelectedRows IsNot Nothing Then
                ' With no row selected, SelectedRows(0) raises an exception that the catch
                ' absorbs, which leaves the grid and chart unchanged.
                Dim ROW As DataGridViewRow = dgvLapGrp.SelectedRows(0)
                '選択行あり
                'LAPGRP取得
                If _dbmc.SelectLapInGrp(pTimer, CType(ROW.Cells(0).Value, Integer), False) Then
                    '一覧設定
                    dgvLap.DataSource = _dbmc.LapInGrpTableGrid
                    dgvLap.RowHeadersWidth = 10
                    ' The first three columns of LapInGrpTableGrid are hidden, leaving order,
                    ' time, start date and title visible.
                    dgvLap.Columns(0).Visible = False
                    dgvLap.Columns(1).Visible = False
                    dgvLap.Columns(2).Visible = False
                    dgvLap.Columns(3).HeaderText = "順番"
                    dgvLap.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvLap.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    dgvLap.Columns(3).Width = 65
                    dgvLap.Columns(4).HeaderText = "タイム"
                    dgvLap.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvLap.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    dgvLap.Columns(4).Width = 120
                    dgvLap.Columns(5).HeaderText = "計測開始日時"
                    dgvLap.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    dgvLap.Columns(5).Width = 140
                    dgvLap.Columns(6).HeaderText = "タイトル"
                    dgvLap.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' This uses the same leftover-width rule as the group grid: a 600-pixel grid
                    ' leaves 600 - 10 - 10 - 65 - 120 - 140 = 255 pixels for the title.
                    dgvLap.Columns(6).Width = dgvLap.Width - dgvLap.RowHeadersWidth - 10 - dgvLap.Columns(3).Width - dgvLap.Columns(4).Width - dgvLap.Columns(5).Width

                    ' A fresh C_ChartSeries supplies the series keyed Lap, drawn from
                    ' _dbmc.ChartTable; the Y axis shows times as HH:mm:ss and the X axis shows
                    ' lap numbers with thousands separators.
                    _ChartP = New C_ChartSeries
                    chtSelected.Series.Clear()
                    chtSelected.DataSource = _dbmc.ChartTable
                    chtSelected.Series.Add(_ChartP("Lap"))
                    chtSelected.ChartAreas(0).AxisY.LabelStyle.Format = "HH:mm:ss"
                    chtSelected.ChartAreas(0).AxisX.LabelStyle.Format = "#,##0"
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "比較表   処理"

    ''' <summary>
    ''' 比較表処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnChartA_Click(sender As Object, e As EventArgs) Handles btnChartA.Click
        ' Builds the comparison chart from the groups checked in clxLapGrpNo. The loop below
        ' expects CompareTable to hold the X column first, then one column per checked group in
        ' checklist order, then the optional average columns.
        Try
            If clxLapGrpNo.CheckedItems.Count <= 0 Then
                MessageBox.Show("最低1件を選択してください", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim ChartType As DataVisualization.Charting.SeriesChartType

            ' When nothing is chosen in cmbGraphUnit, the chart falls back to a line chart, which
            ' is also the combo's only entry.
            If cmbGraphUnit.SelectedIndex >= 0 Then
                ChartType = CType(cmbGraphUnit.SelectedItem, CChartPattern).SeriesChartType
            Else
                ChartType = DataVisualization.Charting.SeriesChartType.Line
            End If

            '初期化
            chtLap.Series.Clear()
            ' The chart areas are rebuilt as a single area named Unit, which the axis settings
            ' below address by name.
            chtLap.ChartAreas.Clear()
            chtLap.ChartAreas.Add("Unit")

            _dbmc.CompareTableList.Clear()
            ' If the comparison query fails, the chart stays cleared and empty.
            If Not _dbmc.SelectComparLaps(pTimer, clxLapGrpNo.CheckedItems, cbxAvg.Checked, cbxAvgAll.Checked) Then Exit Sub

            chtLap.DataSource = _dbmc.CompareTable

            _ChartP = New C_ChartSeries
            ' The point-label choice is set on the new C_ChartSeries before any series is
            ' requested from it.
            _ChartP.PointLabelAvgVisible = cbxPLAvgVisible.Checked

            Dim wField As String

            ' The X-axis title is the name of the CompareTable column called LapNo; if that column
            ' is missing, the lookup returns nothing and the catch absorbs the resulting
            ' exception.
            chtLap.ChartAreas("Unit").AxisX.Title = _dbmc.CompareTable.Columns("LapNo").ColumnName.ToString
            chtLap.ChartAreas("Unit").AxisX.LabelStyle.Format = "#,##0"
            chtLap.ChartAreas("Unit").AxisY.LabelStyle.Format = "HH:mm:ss"

            'ヘッダーのとれとるグルーピング
            For Ci As Integer = 1 To _dbmc.CompareTable.Columns.Count - 1
                ' Take three checked groups with both average boxes ticked: Count is 6, Ci runs
                ' from 1 to 5, Ci = 4 (Count - 2) becomes the average series, Ci = 5 (Count - 1)
                ' becomes the overall average, and Ci 1 to 3 map to CheckedItems 0 to 2.
                wField = _dbmc.CompareTable.Columns(Ci).ColumnName

                If cbxAvg.Checked Then

                    If cbxAvgAll.Checked Then
                        If Ci = _dbmc.CompareTable.Columns.Count - 2 Then
                            chtLap.Series.Add(_ChartP.ChartSeriesAvg(wField, ChartType))
                        ElseIf Ci = _dbmc.CompareTable.Columns.Count - 1 Then
                            chtLap.Series.Add(_ChartP.ChartSeriesAvgAll(wField, ChartType))
                        Else
                            Dim L As CLapGrpList = CType(clxLapGrpNo.CheckedItems.Item(Ci - 1), CLapGrpList)
                            ' The series label is the first space-separated word of the group's
                            ' display title.
                            chtLap.Series.Add(_ChartP.ChartSeriesHotTime(wField, L.DispTitle.Split(" "c)(0), ChartType))
                            ' Colours cycle through the entries of GCOLOR. For example, with nine
                            ' colours the 10th group gets the same colour as the 1st.
                            chtLap.Series(wField).BorderColor = MCommon.GCOLOR(((Ci - 1) Mod GCOLOR.Length))
                        End If
                    Else
                        ' With only the average box ticked, the single extra column is the last
                        ' one.
                        If Ci = _dbmc.CompareTable.Columns.Count - 1 Then
                            chtLap.Series.Add(_ChartP.ChartSeriesAvg(wField, ChartType))
                        Else
                            Dim L As CLapGrpList = CType(clxLapGrpNo.CheckedItems.Item(Ci - 1), CLapGrpList)
                            chtLap.Series.Add(_ChartP.ChartSeriesHotTime(wField, L.DispTitle.Split(" "c)(0), ChartType))
                            chtLap.Series(wField).BorderColor = MCommon.GCOLOR(((Ci - 1) Mod GCOLOR.Length))
                        End If
                    End If

                Else

                    If cbxAvgAll.Checked Then

                        ' With only the overall-average box ticked, that column is the last one,
                        ' and every earlier column is a checked group.
                        If Ci = _dbmc.CompareTable.Columns.Count - 1 Then
                            chtLap.Series.Add(_ChartP.ChartSeriesAvgAll(wField, ChartType))
                        Else
                            Dim L As CLapGrpList = CType(clxLapGrpNo.CheckedItems.Item(Ci - 1), CLapGrpList)
                            chtLap.Series.Add(_ChartP.ChartSeriesHotTime(wField, L.DispTitle.Split(" "c)(0), ChartType))
                            chtLap.Series(wField).BorderColor = MCommon.GCOLOR(((Ci - 1) Mod GCOLOR.Length))
                        End If

                    Else

                        Dim L As CLapGrpList = CType(clxLapGrpNo.CheckedItems.Item(Ci - 1), CLapGrpList)
                        chtLap.Series.Add(_ChartP.ChartSeriesHotTime(wField, L.DispTitle.Split(" "c)(0), ChartType))
                        chtLap.Series(wField).BorderColor = MCommon.GCOLOR(((Ci - 1) Mod GCOLOR.Length))
                    End If
                End If
                ' Every series takes its X values from CompareTable's first column.
                chtLap.Series(wField).XValueMember = _dbmc.CompareTable.Columns(0).ColumnName.ToString

            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ウィンドウ座標リセット
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnWindowReset_Click(sender As Object, e As EventArgs) Handles btnWindowReset.Click
        ' The window is put back to Normal before resizing, so the default size applies to a
        ' restored window.
        Try
            Me.WindowState = FormWindowState.Normal
            Me.Width = _DefwsizeX
            Me.Height = _DefwsizeY
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 出力先指定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnSelectOutputFolder_Click(sender As Object, e As EventArgs) Handles btnSelectOutputFolder.Click
        Try
            fbdCsv.Description = "CSVの出力先フォルダを選択してください"
            fbdCsv.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            fbdCsv.ShowNewFolderButton = True

            If fbdCsv.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Only a folder is chosen here; the file name is regenerated with a fresh
                ' timestamp and replaces any name already in txtOutputFile.
                txtOutputFile.Text = (Path.Combine(fbdCsv.SelectedPath, "LapData_GID_" & Now.ToString("yyyyMMdd_HHmmss") & ".csv"))
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' csv出力ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnOutput_Click(sender As Object, e As EventArgs) Handles btnOutput.Click
        ' For each group checked in clxLapGrpNo3, loads its laps with SelectLapInGrp and writes
        ' them with OutCsv, skipping groups whose load fails. With cbxAllIn1 ticked, every group
        ' passes 9999 to OutCsv instead of its own id. A false result from OutCsv becomes an
        ' exception, so the catch shows its message and the completion notice is not shown. With
        ' nothing checked, the loop does nothing and the notice still appears.
        Try

            For Each L As CLapGrpList In clxLapGrpNo3.CheckedItems
                If _dbmc.SelectLapInGrp(pTimer, L.GrpId, True) Then
                    '出力
                    If cbxAllIn1.Checked Then
                        If Not OutCsv(9999) Then Throw New Exception("出力に失敗しました")
                    Else
                        If Not OutCsv(L.GrpId) Then Throw New Exception("出力に失敗しました")
                    End If
                End If
            Next
            Dim F As New F_AutoCloseMessage With {
                .StartPosition = FormStartPosition.CenterScreen
            }
            F.lblMessage.Text = "出力完了"
            F.Show(Me)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "総合グラフ    処理"

    ''' <summary>
    ''' 総合グラフ処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnChartB_Click(sender As Object, e As EventArgs) Handles btnChartB.Click
        ' Draws stacked totals for the groups checked in clxLapGrpNo2 from the pivot table that
        ' SelectPivot builds; the chart type is passed to SelectPivot as well.
        Try

            If clxLapGrpNo2.CheckedItems.Count <= 0 Then
                MessageBox.Show("最低1件を選択してください", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim ChartType As DataVisualization.Charting.SeriesChartType

            If cmbGraph.SelectedIndex >= 0 Then
                ChartType = DirectCast(cmbGraph.SelectedItem, CChartPattern).SeriesChartType
            Else
                ' StackedBar is only a fallback for when no entry is selected; cmbGraph itself
                ' offers stacked column and 100% stacked column.
                ChartType = DataVisualization.Charting.SeriesChartType.StackedBar
            End If

            chtTotal.Series.Clear()

            If _dbmc.SelectPivot(pTimer, clxLapGrpNo2.CheckedItems, ChartType) Then

                chtTotal.DataSource = _dbmc.ComparePivotTable

                _ChartP = New C_ChartSeries
                _ChartP.PointLabelSumVisible = cbxPLSumVisible.Checked

                Dim wField As String

                ' Series come from columns 1 to Count - 4, so column 0 and the last three columns
                ' are never stacked. For example, a pivot with 8 columns yields series from
                ' columns 1 to 4.
                For Ci As Integer = 1 To _dbmc.ComparePivotTable.Columns.Count - 4
                    wField = _dbmc.ComparePivotTable.Columns(Ci).ColumnName
                    chtTotal.Series.Add(_ChartP.ChartSeriesStack(wField, ChartType))
                Next

                ' An extra sum series is added only for the 100% stacked types.
                Select Case ChartType
                    Case DataVisualization.Charting.SeriesChartType.StackedColumn100, DataVisualization.Charting.SeriesChartType.StackedBar100
                        chtTotal.Series.Add(_ChartP.ChartSeriesStackSum(ChartType))
                End Select

                chtTotal.ChartAreas(0).AxisY.LabelStyle.Format = "HH:mm:ss"

                chtTotal.Palette = DataVisualization.Charting.ChartColorPalette.Light


            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "CSV出力"

    ''' <summary>
    ''' すべて選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub rdoAllSelect_CheckedChanged(sender As Object, e As EventArgs) Handles rdoAllSelect.CheckedChanged
        ' CheckedChanged fires both when the radio button becomes checked and when it becomes
        ' unchecked, and this handler does not test Checked, so either change ticks every item in
        ' clxLapGrpNo3.
        Try
            For ci As Integer = 0 To clxLapGrpNo3.Items.Count - 1
                clxLapGrpNo3.SetItemChecked(ci, True)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub rdoClearSelect_CheckedChanged(sender As Object, e As EventArgs) Handles rdoClearSelect.CheckedChanged
        ' Like the select-all handler, this runs on both checking and unchecking and clears every
        ' item; switching between the two radio buttons therefore runs both handlers.
        Try
            For ci As Integer = 0 To clxLapGrpNo3.Items.Count - 1
                clxLapGrpNo3.SetItemChecked(ci, False)
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "入力    処理"

    ''' <summary>
    ''' 取込ファイル選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnOprnFile_Click(sender As Object, e As EventArgs) Handles btnOprnFile.Click
        ' The chosen path is only stored in txtFile, and InCsv reads it from there. A false result
        ' shows the failure message and skips the completion notice, and cancelling the dialog
        ' changes nothing.
        Try
            ofdLap.Title = "CSV取込"

            ofdLap.RestoreDirectory = True

            ofdLap.Multiselect = False

            ofdLap.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            ofdLap.DefaultExt = "csv"

            If ofdLap.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFile.Text = ofdLap.FileName
                If InCsv() = False Then
                    MessageBox.Show("取込に失敗しました", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            Dim F As New F_AutoCloseMessage With {
                .StartPosition = FormStartPosition.CenterScreen
            }
            F.lblMessage.Text = "取込完了"
            F.Show(Me)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 入力保存ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        Try

            ' The group id comes from the label that SetControl fills, so it must be numeric. The
            ' title must be non-blank, and at least one of hours, minutes, seconds or milliseconds
            ' must be non-zero.
            If lblGrpID.Text = "" OrElse IsNumeric(lblGrpID.Text) = False Then
                MessageBox.Show("グループIDが設定されていません", "入力確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If txtGrpTitle.Text.Trim = "" Then
                MessageBox.Show("グループタイトルが設定されていません", "入力確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            Else
                '入力チェック
                If nudHour.Value = 0 And nudMin.Value = 0 And nudSec.Value = 0 And nudMsec.Value = 0 Then
                    MessageBox.Show("ラップ値が設定されていません", "入力確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' After MakeLap succeeds, SetControl reloads every list and recomputes the group
                ' id and next lap number shown in the labels.
                If MakeLap() Then
                    '再表示
                    SetControl()
                Else
                    MessageBox.Show("追加に失敗しました", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

            End If

            Dim F As New F_AutoCloseMessage With {
                .StartPosition = FormStartPosition.CenterScreen
            }
            F.lblMessage.Text = "追加完了"
            F.Show(Me)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CSV取込処理
    ''' </summary>
    ''' <returns></returns>
    Private Function InCsv() As Boolean
        ' Reads the chosen CSV through a separate C_DBMan, splits its rows into lap groups and
        ' stores each group with InsertLapHistory, then refreshes the form. A file name containing
        ' DN_ selects the ticks layout; any other name selects the hours, minutes and seconds
        ' layout.
        Try
            Dim tDB As New C_DBMan
            Dim Fname As String = Path.GetFileName(txtFile.Text.Trim)
            Dim IsDoppel As Boolean = Fname.Contains("DN_")

            ' The file name is placed inside square brackets in the SELECT below, so a name
            ' containing ] is refused.
            If Fname.Contains("]") Then
                Return False
            End If

            tDB.Tcd.FileFullPath = txtFile.Text.Trim
            ' With header use off, a header line in the file arrives as an ordinary data row; the
            ' non-DN_ branch skips it.
            tDB.Tcd.IsHeaderFieldUse = False

            tDB.Tcd.NewConnection(TcDbClass.FILETYPE.OLEDB_CSV, "", "")
            tDB.Tcd.DoSelectData("SELECT * FROM [" & Fname & "]", TcDbClass.FILETYPE.OLEDB_CSV, TcDbClass.TRN_TYPE.NORMAL)

            If tDB.Tcd.GetDataCount > 0 Then

                ' StartTime keeps its default value of tick 0, so the dates built from it below
                ' carry only the lap's duration in their ticks.
                Dim StartTime As New Date

                Dim Wlap As New C_LAPManage
                Wlap.ClrLap()

                Dim LapTime As TimeSpan
                Dim StartDt As Date
                Dim EndDt As Date
                ' ILap holds the previous row's order value; -1 means there was no previous row,
                ' or its order was 0.
                Dim ILap As Integer = -1

                If IsDoppel Then
                    ' DN_ layout: column 0 is the order, column 1 the lap length in ticks, columns
                    ' 2 to 8 the end year, month, day, hour, minute, second and millisecond, and
                    ' column 9 the title.
                    For Each DR As DataRow In tDB.Tcd.WorkDataSet.Tables(0).Rows
                        LapTime = New TimeSpan(CType(DR(1), Long))
                        ' A year of 0 means no end time; EndDt then holds the default Date, so the
                        ' Ticks passed to AddLap is 0.
                        If CInt(DR(2)) = 0 Then
                            EndDt = Nothing
                        Else
                            EndDt = New Date(CInt(DR(2)), CInt(DR(3)), CInt(DR(4)), CInt(DR(5)), CInt(DR(6)), CInt(DR(7)), CInt(DR(8)))
                        End If
                        ' An order value not greater than the previous one starts a new group: the
                        ' laps collected so far are stored under this timer, or under id 9999 when
                        ' rdoThisTimer is off, and the buffer is cleared. For example, orders
                        ' 1,2,3,1,2 store laps 1 to 3 when the second 1 arrives.
                        If ILap >= CInt(DR(0)) Then
                            If rdoThisTimer.Checked Then
                                _dbm.InsertLapHistory(pTimer.Id, Wlap)
                            Else
                                _dbm.InsertLapHistory(9999, Wlap)
                            End If

                            Wlap.ClrLap()
                        End If
                        Wlap.AddLap(LapTime, EndDt.Ticks, C_StringConverter.Null2Space(DR(9)))
                        ' An order of 0 resets ILap to -1, so the next row never triggers a store
                        ' and joins the current group.
                        If CInt(DR(0)) = 0 Then
                            ILap = -1
                        Else
                            ILap = CInt(DR(0))
                        End If
                    Next
                Else
                    Dim isFirstRow As Boolean = True
                    For Each DR As DataRow In tDB.Tcd.WorkDataSet.Tables(0).Rows
                        ' A first row whose order field is not numeric is the template's header line.
                        If isFirstRow Then
                            isFirstRow = False
                            If Not IsNumeric(DR(0)) Then Continue For
                        End If
                        ' Other layout: column 0 is the order, columns 1 to 3 are hours, minutes
                        ' and seconds, column 4 is the sub-second part in ticks, columns 5 to 11
                        ' are the end date parts, and column 12 is the title.
                        StartDt = StartTime.AddHours(CInt(DR(1)))
                        StartDt = StartDt.AddMinutes(CInt(DR(2)))
                        EndDt = StartDt.AddSeconds(CInt(DR(3)))
                        ' Column 4 is split into whole milliseconds, added to the Date, and the
                        ' remaining ticks, added to the TimeSpan. For example, 1, 2, 3, 1234567
                        ' gives 01:02:03 plus Floor(123.4567) = 123 ms, then 1234567 Mod 10000 =
                        ' 4567 ticks, for a lap of 01:02:03.1234567.
                        StartDt = EndDt.AddMilliseconds(Math.Floor(CDbl(DR(4)) / 10000))
                        LapTime = New TimeSpan(StartDt.Ticks + CLng(CDbl(DR(4)) Mod 10000))

                        If CInt(DR(5)) = 0 Then
                            EndDt = Nothing
                        Else
                            EndDt = New Date(CInt(DR(5)), CInt(DR(6)), CInt(DR(7)), CInt(DR(8)), CInt(DR(9)), CInt(DR(10)), CInt(DR(11)))
                        End If

                        If ILap >= CInt(DR(0)) Then
                            If rdoThisTimer.Checked Then
                                _dbm.InsertLapHistory(pTimer.Id, Wlap)
                            Else
                                _dbm.InsertLapHistory(9999, Wlap)
                            End If
                            Wlap.ClrLap()
                        End If

                        Wlap.AddLap(LapTime, EndDt.Ticks, C_StringConverter.Null2Space(DR(12)))
                        If CInt(DR(0)) = 0 Then
                            ILap = -1
                        Else
                            ILap = CInt(DR(0))
                        End If
                    Next
                End If

                ' Rows left after the last split form a final group, which is stored the same way.
                If Wlap.GetLapCount > 0 Then
                    If rdoThisTimer.Checked Then
                        _dbm.InsertLapHistory(pTimer.Id, Wlap)
                    Else
                        _dbm.InsertLapHistory(9999, Wlap)
                    End If
                    Wlap.ClrLap()
                End If

                ' The group summary is reloaded and SetControl rebuilds the form so that imported
                ' groups appear; a file with no rows skips all of this and still returns True.
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
                SetControl()

            End If

            Return True

        Catch ex As Exception
            ' Any exception, such as a failed conversion of a row value, makes the import report
            ' False.
            Return False
        End Try
    End Function


#End Region

End Class
