<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class D_InportTimer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lbxBackUpList = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblBackUpPath = New System.Windows.Forms.Label()
        Me.dgvTimer = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnInport = New System.Windows.Forms.Button()
        Me.ttpDlg = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.51546!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.48454!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 285)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(291, 10)
        Me.TableLayoutPanel1.TabIndex = 0
        Me.TableLayoutPanel1.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(101, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 1)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ttpDlg.SetToolTip(Me.OK_Button, "閉じます")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(97, 6)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(97, 1)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.ttpDlg.SetToolTip(Me.Cancel_Button, "閉じます")
        Me.Cancel_Button.Visible = False
        '
        'lbxBackUpList
        '
        Me.lbxBackUpList.BackColor = System.Drawing.Color.Azure
        Me.lbxBackUpList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbxBackUpList.FormattingEnabled = True
        Me.lbxBackUpList.ItemHeight = 15
        Me.lbxBackUpList.Location = New System.Drawing.Point(5, 137)
        Me.lbxBackUpList.Name = "lbxBackUpList"
        Me.lbxBackUpList.Size = New System.Drawing.Size(206, 152)
        Me.lbxBackUpList.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.PowderBlue
        Me.Label1.Location = New System.Drawing.Point(2, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(492, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "バックアップファイルから個別にタイマデータを取り込みます"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Azure
        Me.Label2.Location = New System.Drawing.Point(2, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(492, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "バックアップ場所"
        '
        'lblBackUpPath
        '
        Me.lblBackUpPath.BackColor = System.Drawing.Color.Azure
        Me.lblBackUpPath.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBackUpPath.ForeColor = System.Drawing.Color.Navy
        Me.lblBackUpPath.Location = New System.Drawing.Point(4, 79)
        Me.lblBackUpPath.Name = "lblBackUpPath"
        Me.lblBackUpPath.Size = New System.Drawing.Size(490, 25)
        Me.lblBackUpPath.TabIndex = 4
        Me.lblBackUpPath.Text = "c:\"
        Me.lblBackUpPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvTimer
        '
        Me.dgvTimer.AllowUserToAddRows = False
        Me.dgvTimer.AllowUserToDeleteRows = False
        Me.dgvTimer.AllowUserToResizeRows = False
        Me.dgvTimer.BackgroundColor = System.Drawing.Color.Azure
        Me.dgvTimer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTimer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTimer.Location = New System.Drawing.Point(217, 137)
        Me.dgvTimer.Name = "dgvTimer"
        Me.dgvTimer.ReadOnly = True
        Me.dgvTimer.RowTemplate.Height = 21
        Me.dgvTimer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTimer.Size = New System.Drawing.Size(277, 154)
        Me.dgvTimer.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Azure
        Me.Label3.Location = New System.Drawing.Point(2, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(209, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "バックアップリスト"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Azure
        Me.Label4.Location = New System.Drawing.Point(217, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(277, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "タイマの概要（複数選択可）"
        '
        'btnInport
        '
        Me.btnInport.BackgroundImage = My.Resources.Resources.AddDataItem_16x
        Me.btnInport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnInport.FlatAppearance.BorderSize = 0
        Me.btnInport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnInport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnInport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInport.Location = New System.Drawing.Point(463, 296)
        Me.btnInport.Name = "btnInport"
        Me.btnInport.Size = New System.Drawing.Size(31, 23)
        Me.btnInport.TabIndex = 8
        Me.ttpDlg.SetToolTip(Me.btnInport, "選択したタイマデータを、現DBへ取り込みます")
        Me.btnInport.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = My.Resources.Resources.Close_WhiteNoHalo_12x_16x_24
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.PaleGreen
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(467, 1)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(27, 28)
        Me.btnClose.TabIndex = 9
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'D_InportTimer
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(499, 322)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnInport)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dgvTimer)
        Me.Controls.Add(Me.lblBackUpPath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbxBackUpList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "D_InportTimer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "タイマデータの取込"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgvTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbxBackUpList As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblBackUpPath As System.Windows.Forms.Label
    Friend WithEvents dgvTimer As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnInport As System.Windows.Forms.Button
    Friend WithEvents ttpDlg As System.Windows.Forms.ToolTip
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
