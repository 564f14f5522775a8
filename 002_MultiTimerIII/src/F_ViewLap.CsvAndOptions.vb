' Handles lap entry, CSV export and the option controls of the lap viewer form. MakeLap turns the
' interval and timestamp inputs into tick counts and stores them through _dbm, then refreshes the
' lap number label. OutCsv writes the rows of the first table in _dbmc.Tcd.WorkDataSet as
' Shift_JIS CSV, and checkboxes and radio buttons choose its columns and formats. The list
' handlers each call _dbmc.SelectLapGrp with a selection type and then read _dbmc.GrpTable, so
' that shared table holds whatever the latest call loaded. Deletes and the auto-update timer
' reload it for this timer and redraw through SetControl. The group and lap labels are filled
' through GetNewLapGrpId and GetNewLapNo, using timer id 9999 whenever the other-timer option is
' selected.
Imports System.Text
Partial Public Class F_ViewLap
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one lap from the form inputs and inserts it under the group and lap number shown in
    ''' the labels. Returns False on any exception or a failed insert, so nothing is stored and the
    ''' lap number does not advance.
    ''' </summary>
    Private Function MakeLap() As Boolean
        ' An impossible date in the timestamp fields, such as day 31 of a 30-day month, throws in
        ' the Date constructor before any insert and ends here with False.
        Try
            Dim ldbm As New C_DBMan
            ' The interval is built by adding each field to tick zero; for example 1 h, 2 min, 3 s
            ' and 400 ms give 36,000,000,000 + 1,200,000,000 + 30,000,000 + 4,000,000 =
            ' 37,234,000,000 ticks.
            Dim basepoint As New DateTime(0)

            'インターバル
            Dim lPos As DateTime = basepoint.AddHours(nudHour.Value)
            lPos = lPos.AddMinutes(nudMin.Value)
            lPos = lPos.AddSeconds(nudSec.Value)
            lPos = lPos.AddMilliseconds(nudMsec.Value)
            ' The TimeSpan only carries the same tick count over; its Ticks value is what gets
            ' stored, as a decimal string.
            Dim lPos2 As New TimeSpan(lPos.Ticks)
            'タイムスタンプ
            Dim lpos3 As DateTime
            ' Automatic stamping takes the local time at the moment of saving; a year of 0 gives
            ' Nothing, which for DateTime is the default value with Ticks 0, so "0" is stored;
            ' otherwise the seven fields build the date.
            If cbxAutoStamp.Checked Then
                lpos3 = Now()
            Else
                If nudYear.Value = 0 Then
                    lpos3 = Nothing
                Else
                    lpos3 = New Date(CInt(nudYear.Value), CInt(nudMonth.Value), CInt(nudDay.Value), CInt(nudH.Value), CInt(nudM.Value), CInt(nudS.Value), CInt(nudMs.Value))
                End If
            End If

            ' The selected option decides both the timer id the row is stored under and the
            ' numbering read back afterwards; the other-timer branch uses id 9999, as
            ' rdoThisTimer_CheckedChanged and btnNewGroup_Click do.
            If rdoThisTimer.Checked Then
                If Not _dbm.InsertLapUnit(pTimer.Id, CInt(lblGrpID.Text), CInt(lblLapNo.Text), lPos2.Ticks.ToString, lpos3.Ticks.ToString, txtGrpTitle.Text.Trim) Then Return False
                ' The label is refilled from the database after the insert so the next call uses
                ' the next free number in the same group instead of reusing the one just written.
                lblLapNo.Text = _dbm.GetNewLapNo(pTimer.Id, CInt(lblGrpID.Text)).ToString
            Else '他のタイマーへ登録
                If Not _dbm.InsertLapUnit(9999, CInt(lblGrpID.Text), CInt(lblLapNo.Text), lPos2.Ticks.ToString, lpos3.Ticks.ToString, txtGrpTitle.Text.Trim) Then Return False
                lblLapNo.Text = _dbm.GetNewLapNo(9999, CInt(lblGrpID.Text)).ToString
            End If

            Return True
        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' データをCsvファイルに出力する処理
    ''' </summary>
    ''' <returns></returns>
    Private Function OutCsv(gid As Integer) As Boolean
        ' Declared outside the Try so the Catch can close a writer that was already opened when
        ' the failure happened.
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            'エンコード
            Dim enc As System.Text.Encoding
            ' Every line is encoded in Shift_JIS, including free text such as the group title.
            enc = System.Text.Encoding.GetEncoding("Shift_JIS")

            ' Group 9999 writes one combined file with GID replaced by ALL and opens it for
            ' appending, so repeated exports add rows; any other id replaces GID with the number,
            ' e.g. 5 turns LapData_GID_ into LapData_5_, and overwrites the file.
            If gid = 9999 Then
                Dim filename As String = txtOutputFile.Text.Replace("GID", "ALL")
                sw = New System.IO.StreamWriter(filename, True, enc) '「True」は、追記モード
            Else
                Dim filename As String = txtOutputFile.Text.Replace("GID", gid.ToString)
                sw = New System.IO.StreamWriter(filename, False, enc)
            End If

            Dim i As Integer
            ' Columns 0 and 1 are never written, because the loop starts at column 2; columns past
            ' 6 fall into the final Else and are skipped.
            Dim colCount As Integer = _dbmc.Tcd.WorkDataSet.Tables(0).Columns.Count
            Dim outputFlag As Boolean = False
            Dim outputText As String = ""
            Dim stringTime As String = ""
            ' Each row becomes one line of comma-joined fields in column order; with the group and
            ' timestamp boxes on and the lap box off, a row yields group, interval, timestamp,
            ' title.
            For Each dr As DataRow In _dbmc.Tcd.WorkDataSet.Tables(0).Rows
                For i = 2 To colCount - 1
                    ' Columns 2, 3 and 5 depend on their checkboxes, while the interval in column
                    ' 4 and the title in column 6 are written for every row.
                    If i = 2 And cbxGrp.Checked Then
                        '含める
                        outputFlag = True
                        stringTime = dr(i).ToString
                    ElseIf i = 3 And cbxLapNo.Checked Then
                        '含める
                        outputFlag = True
                        stringTime = dr(i).ToString
                    ElseIf i = 4 Then
                        'レイテンシ
                        outputFlag = True
                        ' With formatting off, or with the .NET option, the interval goes out as
                        ' its raw tick count; the Sql and Excel options both quote the same
                        ' time-of-day pattern.
                        If cbxTimeFormat.Checked Then
                            'フォーマットする
                            If rdoSql.Checked Then
                                ' The ticks become a DateTime and only time-of-day fields are
                                ' formatted, so whole days contained in the interval do not appear
                                ' in the text.
                                stringTime = """" & New DateTime(CLng(dr(i))).ToString("HHHH:mm:ss.fffffff") & """"
                                'Sql用インターバル出力
                            ElseIf rdoExcel.Checked Then
                                stringTime = """" & New DateTime(CLng(dr(i))).ToString("HHHH:mm:ss.fffffff") & """"
                                'Excel用インターバル出力
                            ElseIf rdoDNet.Checked Then
                                stringTime = CStr(dr(i))
                            Else
                                ' Unquoted, the commas in this pattern split the interval over
                                ' four CSV columns, so rows in this layout have more fields than
                                ' the quoted layouts.
                                stringTime = New DateTime(CLng(dr(i))).ToString("HHHH,mm,ss,fffffff")
                                '通常インターバル出力
                            End If
                        Else
                            stringTime = CStr(dr(i))
                        End If
                    ElseIf i = 5 And cbxTimeStamp.Checked Then
                        'ラップ時間日付
                        outputFlag = True
                        ' The .NET option has no branch of its own here, so with it selected the
                        ' timestamp takes the unquoted fallback and spans seven comma-separated
                        ' fields.
                        If cbxTimeFormat.Checked Then
                            'フォーマットする
                            If rdoSql.Checked Then
                                'Sql用タイムスタンプ出力
                                stringTime = """" & New DateTime(CLng(dr(i))).ToString("yyyy-MM-dd HH:mm:ss.fff") & """"
                            ElseIf rdoExcel.Checked Then
                                'Excel用タイムスタンプ出力
                                stringTime = """" & New DateTime(CLng(dr(i))).ToString("yyyy/MM/dd HH:mm:ss.fff") & """"
                            Else
                                '通常タイムスタンプ出力
                                stringTime = New DateTime(CLng(dr(i))).ToString("yyyy,MM,dd,HH,mm,ss,fff")
                            End If
                        Else
                            stringTime = dr(i).ToString
                        End If
                    ElseIf i = 6 Then
                        'グループ名
                        outputFlag = True
                        stringTime = dr(i).ToString
                    Else
                        outputFlag = False
                    End If
                    ' A separator is added only between written fields, so an unselected column
                    ' leaves no empty slot in the line.
                    If outputFlag Then
                        If outputText.Length > 0 Then outputText &= ","
                        outputText &= stringTime
                    End If
                Next
                'リターン
                sw.Write(outputText)
                sw.Write(vbCrLf)
                ' Cleared per row; without it each line would also carry the text of all earlier
                ' rows.
                outputText = ""
            Next
            sw.Close()

            Return True

        Catch ex As Exception
            ' On failure the partly written file is closed and left on disk; the caller only
            ' receives False.
            If sw IsNot Nothing Then sw.Close()


            Return False
        End Try


    End Function


#Region "フォーム"

    ''' <summary>
    ''' This file sets pIsShown True only here and False only in the Closing handler, so it tracks
    ''' whether the form is currently displayed.
    ''' </summary>
    Private Sub F_ViewLap_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        pIsShown = True
    End Sub

    Private Sub F_ViewLap_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        pIsShown = False
    End Sub

#End Region

#Region "データグリッドビュー"

    ''' <summary>
    ''' グループの削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnDeleteGrp_Click(sender As Object, e As EventArgs) Handles btnDeleteGrp.Click
        Try

            ' Cell 0 of each selected group row is read as the group id, and every delete is
            ' issued under the current timer's id.
            For Each row As DataGridViewRow In dgvLapGrp.SelectedRows
                '選択されている行を対象とする処理
                _dbm.DeleteLapHistoryGroup(pTimer.Id, CInt(row.Cells(0).Value))
            Next

            ' The refresh runs only if every delete succeeded; an exception part way leaves the
            ' earlier groups deleted and the grid not reloaded.
            _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            SetControl()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ラップの削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnDeleteLap_Click(sender As Object, e As EventArgs) Handles btnDeleteLap.Click
        Try
            ' Cells 2 and 3 of each selected lap row are read as group id and lap number, the same
            ' pair MakeLap inserts with.
            For Each row As DataGridViewRow In dgvLap.SelectedRows
                '選択されている行を対象とする処理
                _dbm.DeleteLapHistoryNo(pTimer.Id, CInt(row.Cells(2).Value), CInt(row.Cells(3).Value))
            Next


            ' The lap grid is refreshed by reloading this timer's group table and rebuilding the
            ' controls through SetControl.
            _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            SetControl()

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "データグリッドビュー（チャート部）"

    Private Sub cbxInComAvg_CheckedChanged(sender As Object, e As EventArgs) Handles cbxInComAvg.CheckedChanged
        Try
            'プルダウン　他のタイマ
            If cbxInComAvg.Checked Then cbxOtherTimer.Checked = False

            ' If the other-timer box was checked, clearing it above has already run its handler
            ' and filled this list; this Clear discards that fill so only the selection below
            ' remains.
            clxLapGrpNo.Items.Clear()

            ' SelectLapGrp fills _dbmc.GrpTable, which the loop below reads, so the list always
            ' reflects the selection type loaded just before it.
            If cbxInComAvg.Checked Then
                '平均設定の場合
                'グループテーブルへの書き込み
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.COMTIMER)
            Else
                '単体タイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            End If

            'テーブルをもとにチェックリストボックスの初期化
            For Each dr As DataRow In _dbmc.GrpTable.Rows
                ' Colons and dots are stripped from column 2 before the numeric test, so
                ' 00:00:00.000 becomes 0 and is skipped while 00:01:30.500 becomes 130500 and is
                ' listed; text that does not parse ends the loop in the Catch with the list only
                ' partly filled.
                Dim value As String = CStr(dr(2)).Replace(":", "").Replace(".", "")
                If CDec(value) > 0 Then
                    ' Columns 0, 1, 3, 4 and 5 feed the CLapGrpList item in that order; a null in
                    ' any of them makes the conversion throw and stops the fill.
                    clxLapGrpNo.Items.Add(New CLapGrpList(CInt(dr(0)), CInt(dr(1)), CDate(dr(3)), CStr(dr(4)), CInt(dr(5))))
                End If
            Next

            ' Items show their DispTitle property, and GrpId serves as their value.
            clxLapGrpNo.DisplayMember = "DispTitle"
            clxLapGrpNo.ValueMember = "GrpId"


        Catch ex As Exception

        End Try

    End Sub

    Private Sub cbxIsComTotalLap_CheckedChanged(sender As Object, e As EventArgs) Handles cbxIsComTotalLap.CheckedChanged
        Try
            'プルダウン　他のタイマ
            If cbxIsComTotalLap.Checked Then cbxOtherTimerTotal.Checked = False

            ' Same fill as cbxInComAvg_CheckedChanged, applied to the second list and paired with
            ' cbxOtherTimerTotal instead.
            clxLapGrpNo2.Items.Clear()

            If cbxIsComTotalLap.Checked Then
                '平均設定の場合
                'グループテーブルへの書き込み
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.COMTIMER)
            Else
                '単体タイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            End If

            'テーブルをもとにチェックリストボックスの初期化
            For Each dr As DataRow In _dbmc.GrpTable.Rows
                ' Same zero-time filter as the first list: rows whose time text reduces to 0 are
                ' left out.
                Dim value As String = CStr(dr(2)).Replace(":", "").Replace(".", "")
                If CDec(value) > 0 Then
                    clxLapGrpNo2.Items.Add(New CLapGrpList(CInt(dr(0)), CInt(dr(1)), CDate(dr(3)), CStr(dr(4)), CInt(dr(5))))
                End If
            Next

            clxLapGrpNo2.DisplayMember = "DispTitle"
            clxLapGrpNo2.ValueMember = "GrpId"

        Catch ex As Exception

        End Try

    End Sub


    Private Sub cbxIsComOut_CheckedChanged(sender As Object, e As EventArgs) Handles cbxIsComOut.CheckedChanged
        Try
            ' The third list has no opposing checkbox, so it only switches between the common and
            ' this-timer group tables.
            clxLapGrpNo3.Items.Clear()
            If cbxIsComOut.Checked Then
                '平均設定の場合
                'グループテーブルへの書き込み
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.COMTIMER)
            Else
                '単体タイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            End If

            'テーブルをもとにチェックリストボックスの初期化
            For Each dr As DataRow In _dbmc.GrpTable.Rows
                Dim value As String = CStr(dr(2)).Replace(":", "").Replace(".", "")
                If CDec(value) > 0 Then
                    clxLapGrpNo3.Items.Add(New CLapGrpList(CInt(dr(0)), CInt(dr(1)), CDate(dr(3)), CStr(dr(4)), CInt(dr(5))))
                End If
            Next

            clxLapGrpNo3.DisplayMember = "DispTitle"
            clxLapGrpNo3.ValueMember = "GrpId"

        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "コントロール（Checkbox数値部）"

    ''' <summary>
    ''' The chart is rebuilt through btnChartA's own click handler, so the visibility change follows
    ''' the same path as a manual click.
    ''' </summary>
    Private Sub cbxPLAvgVisible_CheckedChanged(sender As Object, e As EventArgs) Handles cbxPLAvgVisible.CheckedChanged
        'Lap平均値
        btnChartA.PerformClick()

    End Sub

    ''' <summary>
    ''' Rebuilt through btnChartB, the same button the graph selection uses.
    ''' </summary>
    Private Sub cbxPLSumVisible_CheckedChanged(sender As Object, e As EventArgs) Handles cbxPLSumVisible.CheckedChanged
        'Lap総和
        btnChartB.PerformClick()

    End Sub

    Private Sub cmbGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGraph.SelectedIndexChanged
        Try
            ' A negative index means nothing is selected, so no rebuild is attempted.
            If cmbGraph.SelectedIndex < 0 Then Exit Sub

            'チャートの再作成
            btnChartB.PerformClick()

        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "コントロール（Radio部）"

    ''' <summary>
    ''' この時計の表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub rdoThisTimer_CheckedChanged(sender As Object, e As EventArgs) Handles rdoThisTimer.CheckedChanged
        Try
            ' CheckedChanged fires both when this option is checked and when it is cleared, so the
            ' Else branch handles the switch to the other-timer option.
            If rdoThisTimer.Checked Then
                'この時計
                Dim gid = _dbm.GetNewLapGrpId(pTimer.Id)
                ' A group id of 0 or less is replaced with 1, and the lap number is then read for
                ' that group, so both labels hold a usable pair.
                If gid > 0 Then
                    lblGrpID.Text = gid.ToString
                Else
                    gid = 1
                    lblGrpID.Text = "1"
                End If
                lblLapNo.Text = _dbm.GetNewLapNo(pTimer.Id, gid).ToString
                btnNewGroup.Enabled = True

            Else
                'その他の時計
                Dim gid = _dbm.GetNewLapGrpId(9999)
                If gid > 0 Then
                    lblGrpID.Text = gid.ToString
                Else
                    gid = 1
                    lblGrpID.Text = "1"
                End If
                lblLapNo.Text = _dbm.GetNewLapNo(9999, gid).ToString
                ' New groups can only be started for this timer; the button stays disabled in
                ' other-timer mode.
                btnNewGroup.Enabled = False

            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region


#Region "コントロール（グラフ表示部）"

    Private Sub cbxOtherTimer_CheckedChanged(sender As Object, e As EventArgs) Handles cbxOtherTimer.CheckedChanged
        Try
            '平均値
            If cbxOtherTimer.Checked Then cbxInComAvg.Checked = False

            ' Mirror of cbxInComAvg_CheckedChanged: checking this box clears the average box, and
            ' the first list is filled with other-timer groups instead.
            clxLapGrpNo.Items.Clear()

            If cbxOtherTimer.Checked Then
                '他のタイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.OTHERTIMER)
            Else
                '単体タイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            End If

            'テーブルをもとにチェックリストボックスの初期化
            For Each dr As DataRow In _dbmc.GrpTable.Rows
                Dim value As String = CStr(dr(2)).Replace(":", "").Replace(".", "")
                If CDec(value) > 0 Then
                    clxLapGrpNo.Items.Add(New CLapGrpList(CInt(dr(0)), CInt(dr(1)), CDate(dr(3)), CStr(dr(4)), CInt(dr(5))))
                End If
            Next

            clxLapGrpNo.DisplayMember = "DispTitle"
            clxLapGrpNo.ValueMember = "GrpId"

        Catch ex As Exception

        End Try


    End Sub

    Private Sub cbxOtherTimerTotal_CheckedChanged(sender As Object, e As EventArgs) Handles cbxOtherTimerTotal.CheckedChanged
        Try
            '平均
            If cbxOtherTimerTotal.Checked Then cbxIsComTotalLap.Checked = False

            ' Same pattern for the second list: the average box is cleared, and other-timer groups
            ' replace this timer's.
            clxLapGrpNo2.Items.Clear()

            If cbxOtherTimerTotal.Checked Then
                '他のタイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.OTHERTIMER)
            Else
                '単体タイマー
                _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)
            End If

            'テーブルをもとにチェックリストボックスの初期化
            For Each dr As DataRow In _dbmc.GrpTable.Rows
                Dim value As String = CStr(dr(2)).Replace(":", "").Replace(".", "")
                If CDec(value) > 0 Then
                    clxLapGrpNo2.Items.Add(New CLapGrpList(CInt(dr(0)), CInt(dr(1)), CDate(dr(3)), CStr(dr(4)), CInt(dr(5))))
                End If
            Next

            clxLapGrpNo2.DisplayMember = "DispTitle"
            clxLapGrpNo2.ValueMember = "GrpId"

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "コントロール（データ出力部）"

    Private Sub rdoDNet_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDNet.CheckedChanged
        Try
            ' The .NET option fixes the column set and locks those boxes, so OutCsv writes lap
            ' number, raw interval ticks, the split timestamp and the title.
            If rdoDNet.Checked = True Then
                ' Clearing cbxGrp raises its handler, which re-enables rdoDNet, so the two
                ' handlers do not leave each other locked.
                cbxGrp.Checked = False
                cbxGrp.Enabled = False
                cbxLapNo.Checked = True
                cbxLapNo.Enabled = False
                cbxTimeStamp.Checked = True
                cbxTimeStamp.Enabled = False
                cbxTimeFormat.Checked = True
                cbxTimeFormat.Enabled = False
                ' The name keeps the literal GID for OutCsv to replace and adds the current time
                ' as yyyyMMdd_HHmmss, so each switch proposes a new file in the Documents folder.
                txtOutputFile.Text = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), "DN_LapData_GID_" & Now.ToString("yyyyMMdd_HHmmss") & ".csv")
            Else
                cbxGrp.Enabled = True
                cbxLapNo.Enabled = True
                cbxTimeStamp.Enabled = True
                cbxTimeFormat.Enabled = True
                txtOutputFile.Text = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), "LapData_GID_" & Now.ToString("yyyyMMdd_HHmmss") & ".csv")
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' グループDvg　Del Key
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvLapGrp_KeyUp(sender As Object, e As KeyEventArgs) Handles dgvLapGrp.KeyUp
        Try
            ' Releasing Delete over the group grid runs the same deletion as the button, including
            ' its refresh.
            If (Me.dgvLapGrp.SelectedRows IsNot Nothing) AndAlso e.KeyCode = Keys.Delete Then
                '削除キー押し
                btnDeleteGrp.PerformClick()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cbxGrp_CheckedChanged(sender As Object, e As EventArgs) Handles cbxGrp.CheckedChanged
        ' Group output forces the Sql layout and disables the .NET option, which matches
        ' rdoDNet_CheckedChanged switching group output off.
        Try
            '含めるテキスト有り
            'Excel用だと数式が入るので
            If cbxGrp.Checked Then
                rdoSql.Checked = True '「Sql用」
                rdoDNet.Enabled = False
            Else
                rdoDNet.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region


#Region "コントロール（AutoUpdate部）"


    Private Sub rdoAutoUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles rdoAutoUpdate.CheckedChanged
        Try
            ' Automatic mode refreshes once per second through the Tick handler; manual mode stops
            ' the timer.
            If rdoAutoUpdate.Checked Then
                '自動
                tmrAutoUpdateInterval.Interval = 1000
                tmrAutoUpdateInterval.Start()
            Else
                'マニュアル
                tmrAutoUpdateInterval.Stop()
                tmrAutoUpdateInterval.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub rdoUserUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles rdoUserUpdate.CheckedChanged
    End Sub

    Private Sub tmrAutoUpdateInterval_Tick(sender As Object, e As EventArgs) Handles tmrAutoUpdateInterval.Tick
        ' Each tick reloads this timer's group table, replacing any common or other-timer table a
        ' list handler left in the shared GrpTable, then redraws through SetControl.
        Try

            '対象となるタイマーのグループテーブルを取得
            _dbmc.SelectLapGrp(pTimer, C_DBManChart.SELECT_TYP.THISTIMER)

            SetControl()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 新たな番号でのラップ
    ''' LapNoを取り直す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnNewGroup_Click(sender As System.Object, e As System.EventArgs) Handles btnNewGroup.Click
        Try
            'グループの採番
            Dim newGrpId As Integer
            ' The group id is requested under the same timer id MakeLap will insert with.
            If rdoThisTimer.Checked Then
                'この時計
                newGrpId = _dbm.GetNewLapGrpId(pTimer.Id)
            Else
                'その他の時計
                newGrpId = _dbm.GetNewLapGrpId(9999)
            End If

            If newGrpId > 0 Then
                ' Inputs are reset only when the fetched id differs from the displayed one, so
                ' pressing the button again for the same group keeps what was typed.
                If newGrpId.ToString <> lblGrpID.Text Then
                    'グループが変わった場合
                    txtGrpTitle.Text = ""
                    nudHour.Value = 0
                    nudMin.Value = 0
                    nudSec.Value = 0
                    nudMsec.Value = 0

                    ' Date fields go back to each control's Minimum; a year of 0 is what MakeLap
                    ' reads as no timestamp.
                    nudYear.Value = nudYear.Minimum
                    nudMonth.Value = nudMonth.Minimum
                    nudDay.Value = nudDay.Minimum
                    nudH.Value = 0
                    nudM.Value = 0
                    nudS.Value = 0
                    nudMs.Value = 0

                End If
                lblGrpID.Text = newGrpId.ToString
            Else
                ' Same fallback to group 1 as rdoThisTimer_CheckedChanged.
                newGrpId = 1
                lblGrpID.Text = "1"
            End If

            'LAP採番
            If rdoThisTimer.Checked Then
                'この時計
                lblLapNo.Text = _dbm.GetNewLapNo(pTimer.Id, newGrpId).ToString

            Else
                'その他の時計
                lblLapNo.Text = _dbm.GetNewLapNo(9999, newGrpId).ToString

            End If

        Catch ex As Exception

        End Try
    End Sub


#End Region

    Private Sub cbxAutoStamp_CheckedChanged(sender As Object, e As EventArgs) Handles cbxAutoStamp.CheckedChanged
        Try
            ' MakeLap ignores the manual date fields while automatic stamping is on, so their
            ' panel is disabled then.
            If cbxAutoStamp.Checked Then
                pnlTimeStamp.Enabled = False
            Else
                pnlTimeStamp.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbGraphUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGraphUnit.SelectedIndexChanged
        Try
            ' Same guard as cmbGraph, but the rebuild goes through btnChartA.
            If cmbGraphUnit.SelectedIndex < 0 Then Exit Sub

            'チャートの再作成
            btnChartA.PerformClick()

        Catch ex As Exception

        End Try

    End Sub
End Class
