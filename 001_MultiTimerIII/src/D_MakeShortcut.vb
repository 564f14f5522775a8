''' <summary>
''' Dialog that collects a folder, typed in or picked with the folder browser. SelectedPath returns
''' the trimmed text. OK closes the dialog with an OK result only if that folder exists; otherwise a
''' warning is shown and the dialog stays open.
''' </summary>
Public Class D_MakeShortcut

    Public ReadOnly Property SelectedPath As String
        Get
            Return txtPath.Text.Trim
        End Get
    End Property

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        If fbdPath.ShowDialog(Me) = DialogResult.OK Then
            txtPath.Text = fbdPath.SelectedPath
        End If
    End Sub

    ' OK only for a folder that exists.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If IO.Directory.Exists(SelectedPath) Then
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("フォルダを指定してください", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
