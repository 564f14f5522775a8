''' <summary>
''' Dialog for copying timers out of a backup database into the current one. On load it lists the
''' .sl3 files in the folder held by DBPath and selects the first, which opens that file and shows
''' its timers in the grid; each later list selection replaces the opened backup and reloads the
''' grid. The import button copies each selected grid row's timer into NowDBM, then re-inserts its
''' lap history under new lap group ids and lap numbers. NowDBM and DBPath must be set before the
''' form is shown, since Load reads the path and import writes through NowDBM. The grid's scroll
''' position is kept across file switches.
''' </summary>
Public Class D_InportTimer
    Private pNowDBM As C_DBMan
    ''' <summary>
    ''' Target database for imports; btnInport_Click writes every copied timer and lap through it.
    ''' </summary>
    Public Property NowDBM As C_DBMan
        Get
            Return pNowDBM
        End Get
        Set(value As C_DBMan)
            pNowDBM = value
        End Set
    End Property
    ''' <summary>
    ''' Stored only as the label's text, which SetBackUpListBox reads during Load and the selection
    ''' handler combines with each file name.
    ''' </summary>
    Public Property DBPath As String
        Get
            Return lblBackUpPath.Text
        End Get
        Set(value As String)
            lblBackUpPath.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Opened backup database, replaced on every list selection and read by the import.
    ''' </summary>
    Private _InportDBM As C_DBMan
    ''' <summary>
    ''' Last row scroll value, deliberately not reset when another backup is selected so the new
    ''' grid reopens at the same place.
    ''' </summary>
    Private _ScrollOldValue As Integer
    Private _StyleCollection As C_GridStyleCollection

    Private Sub D_InportTimer_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Must exist before SetBackUpListBox, because selecting the first file loads the grid
            ' and CellFormatting then uses these styles.
            _StyleCollection = New C_GridStyleCollection(dgvTimer.DefaultCellStyle)
            SetBackUpListBox()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Set before Close so the caller receives OK.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


#Region "取込選択"
    Private Sub btnInport_Click(sender As Object, e As EventArgs) Handles btnInport.Click
        Try
            Dim cnvTimer As C_Timer = Nothing
            Dim cpyTimer As C_Timer = Nothing
            Dim strInportedTimer As String = ""
            Dim nowLapGrpId As Integer = -1
            Dim newLapGrpId As Integer = -1
            Dim newLapNo As Integer = -1
            Dim rowTmp As DataGridViewRow
            For Each rowTmp In dgvTimer.SelectedRows
                ' Column 0 holds the source timer id, columns 16 and 17 the X and Y of the point
                ' passed to the timer.
                cnvTimer = New C_Timer(_InportDBM, CInt(rowTmp.Cells(0).Value), New Point(CInt(rowTmp.Cells(16).Value), CInt(rowTmp.Cells(17).Value)))
                ' cpyTimer carries the id in the target database, which is what the result message
                ' reports against the source id.
                cpyTimer = cnvTimer.AllCopy(pNowDBM)
                If Not pNowDBM.UpdateTimer(cpyTimer) Then
                    MessageBox.Show("取込失敗" & vbNewLine & "タイマ取込失敗", "DBエラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If
                ' The lap rows are then read back from Tcd's first table of the backup.
                _InportDBM.SelectAllLapHistory(cnvTimer.Id)
                If _InportDBM.Tcd.GetDataCount > 0 Then
                    nowLapGrpId = -1
                    Dim rowLap As DataRow
                    For Each rowLap In _InportDBM.Tcd.WorkDataSet.Tables(0).Rows
                        ' A new target group id is taken whenever column 2 changes between
                        ' consecutive rows, so source groups 1,1,2 become two new groups with two
                        ' laps and one lap. Rows of one group must be adjacent: 1,2,1 would yield
                        ' three groups.
                        If nowLapGrpId <> CInt(rowLap.Item(2)) Then
                            newLapGrpId = pNowDBM.GetNewLapGrpId(cpyTimer.Id)
                            nowLapGrpId = CInt(rowLap.Item(2))
                        End If
                        ' Each lap gets the next free number inside its new group, so source
                        ' numbering is not kept.
                        newLapNo = pNowDBM.GetNewLapNo(cpyTimer.Id, newLapGrpId)
                        ' Columns 4, 5 and 6 of the lap row are copied unchanged as text.
                        If Not pNowDBM.InsertLapUnit(cpyTimer.Id, newLapGrpId, newLapNo, CStr(rowLap(4)), CStr(rowLap(5)), CStr(rowLap(6))) Then
                            MessageBox.Show("取込失敗" & vbNewLine & "LAP取込失敗", "DBエラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            Exit Sub
                        End If
                    Next
                End If
                ' Builds one "sourceId -> newId" line per imported timer.
                strInportedTimer = strInportedTimer & CStr(rowTmp.Cells(0).Value) & " -> " & cpyTimer.Id.ToString & vbNewLine
            Next
            ' With no rows selected the loop does nothing and this message shows an empty id list.
            MessageBox.Show("取込完了" & vbNewLine & vbNewLine & "取込ID" & vbNewLine & strInportedTimer, "結果", MessageBoxButtons.OK, MessageBoxIcon.None)
        Catch ex As Exception
            MessageBox.Show("取込失敗" & vbNewLine & ex.Message, "DBエラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub


#End Region
#Region "バックアップファイルリスト"
    Private Sub SetBackUpListBox()
        Try
            ' With a missing folder the list stays empty and no backup is opened, so the grid
            ' stays blank.
            If Not IO.Directory.Exists(lblBackUpPath.Text.Trim) Then
                Exit Sub
            End If
            Dim diWork As New IO.DirectoryInfo(lblBackUpPath.Text.Trim)
            Dim fiTmps() As IO.FileInfo = diWork.GetFiles("*.sl3")
            Dim fiTmp As IO.FileInfo
            For Each fiTmp In fiTmps
                lbxBackUpList.Items.Add(System.IO.Path.GetFileName(fiTmp.Name))
            Next
            If lbxBackUpList.Items.Count > 0 Then
                ' Selecting index 0 raises SelectedIndexChanged, which opens the first backup.
                lbxBackUpList.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
    Private Sub lbxBackUpList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbxBackUpList.SelectedIndexChanged
        Try
            Dim strBackUpPath As String = IO.Path.Combine(lblBackUpPath.Text, CStr(lbxBackUpList.SelectedItem))
            ' A new C_DBMan is created for each selection; the grid is then rebuilt from it.
            _InportDBM = New C_DBMan(New TcDbClass(C_DBVersion.GetConstrFullPath(strBackUpPath), TcDbClass.FILETYPE.SL3, ""))
            dgvTimer.Columns.Clear()
            ' Only vertical scrolling while columns are rebuilt; both bars are restored once
            ' widths are set.
            dgvTimer.ScrollBars = ScrollBars.Vertical
            ' Base width of 25 plus columns 3 and 6 (20 and 140) gives 185, and column 2 takes the
            ' rest, e.g. a 400-wide grid leaves 215.
            Dim intColumnsWidth As Integer = 25
            If _InportDBM.GetTimer Then
                '以下 グリッドサイズ決定
                '***************************************************************************************
                'ヘッダ幅
                dgvTimer.RowHeadersWidth = 5
                'ヘッダ高
                dgvTimer.ColumnHeadersHeight = 10
                'ヘッダフォント
                dgvTimer.ColumnHeadersDefaultCellStyle.Font = New Font(dgvTimer.ColumnHeadersDefaultCellStyle.Font.FontFamily.Name, 9)
                'レコードセルフォント
                dgvTimer.DefaultCellStyle.Font = New Font(dgvTimer.DefaultCellStyle.Font.FontFamily.Name, 9)
                dgvTimer.DataSource = _InportDBM.Tcd.WorkDataSet.Tables(0)
                For intColumnCount As Integer = 0 To dgvTimer.Columns.Count - 1
                    ' All columns start hidden; only 2, 3 and 6 are shown, though hidden ones
                    ' remain readable by the import.
                    dgvTimer.Columns(intColumnCount).Visible = False
                Next
                'TimerName
                dgvTimer.Columns(2).Visible = True
                dgvTimer.Columns(2).HeaderText = "説　明"
                dgvTimer.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                dgvTimer.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                'IconId
                dgvTimer.Columns(3).Visible = True
                dgvTimer.Columns(3).HeaderText = "T"
                dgvTimer.Columns(3).Width = 20
                intColumnsWidth = intColumnsWidth + dgvTimer.Columns(3).Width
                dgvTimer.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                dgvTimer.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                'TimerCount
                dgvTimer.Columns(6).Visible = True
                dgvTimer.Columns(6).HeaderText = "タイマ値"
                dgvTimer.Columns(6).Width = 140
                intColumnsWidth = intColumnsWidth + dgvTimer.Columns(6).Width
                dgvTimer.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvTimer.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                'TimerName
                dgvTimer.Columns(2).Width = dgvTimer.Width - intColumnsWidth
                dgvTimer.ScrollBars = ScrollBars.Both
                ' The saved scroll index is applied only when it is below the last row index, so a
                ' shorter backup keeps the top position.
                If dgvTimer.Rows.Count - 1 > _ScrollOldValue Then dgvTimer.FirstDisplayedScrollingRowIndex = _ScrollOldValue
            End If
        Catch ex As Exception
            MessageBox.Show("読込失敗" & vbNewLine & ex.Message, "DBエラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub dgvTimer_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvTimer.Scroll
        Try
            Select Case e.Type
                ' Thumb drags and EndScroll are ignored; only button, page and first/last scrolls
                ' update the saved value.
                Case ScrollEventType.First, ScrollEventType.SmallDecrement, ScrollEventType.LargeDecrement, ScrollEventType.LargeIncrement, ScrollEventType.SmallIncrement, ScrollEventType.Last
                    _ScrollOldValue = e.NewValue
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvTimer_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvTimer.CellFormatting
        Try
            Select Case e.ColumnIndex
                Case 3
                    ' Value 1 shows "S" with the TypeSW style; any other value shows "C" with
                    ' TypeCD.
                    If CInt(e.Value) = 1 Then
                        e.Value = "S"
                        e.CellStyle = _StyleCollection.TypeSW
                    Else
                        e.Value = "C"
                        e.CellStyle = _StyleCollection.TypeCD
                    End If
                Case 6
                    ' The stored value is seconds; multiplying by 10,000,000 converts to TimeSpan
                    ' ticks.
                    Dim tsTimer As New TimeSpan(CLng(e.Value) * 10000000L)
                    Dim intSec As Long = CLng(e.Value)
                    ' Larger units appear only when needed, e.g. 3725 shows 1 hour 2 min 5 s and
                    ' 90000 shows 1 day 1 hour 0 min 0 s, using each component rather than totals.
                    If intSec < 60 Then
                        e.Value = tsTimer.Seconds & "秒"
                    ElseIf intSec < 3600 Then
                        e.Value = tsTimer.Minutes & "分" & tsTimer.Seconds & "秒"
                    ElseIf intSec < 86400 Then
                        e.Value = tsTimer.Hours & "時間" & tsTimer.Minutes & "分" & tsTimer.Seconds & "秒"
                    Else
                        e.Value = tsTimer.Days & "日" & tsTimer.Hours & "時間" & tsTimer.Minutes & "分" & tsTimer.Seconds & "秒"
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Close behaves exactly like OK, returning DialogResult.OK.
        OK_Button_Click(sender, e)
    End Sub
End Class
