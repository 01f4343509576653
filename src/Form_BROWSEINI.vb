''' <summary>
''' Lets the user choose an ini file path, or tick a checkbox instead, and hands both back through
''' public fields that the caller reads once the dialog closes. Browse fills the text box, and OK
''' copies it to strIniFilePath, closing with DialogResult.OK only when the path is non-empty or the
''' checkbox flag is set.
''' </summary>
Public Class Form_BROWSEINI
    Public strIniFilePath As String
    Public UseFileFlg As Boolean = False
    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        OpenFileDialog1.Filter = "iniファイル(*.ini;)|*.ini;"
        OpenFileDialog1.DefaultExt = "*.INI"

        OpenFileDialog1.ShowDialog()
        ' Only a non-empty selection replaces what is in the text box.
        If OpenFileDialog1.FileNames.Length > 0 Then
            TextBoxPath.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        strIniFilePath = TextBoxPath.Text
        ' With the checkbox ticked, an empty path is accepted, so strIniFilePath can be empty even
        ' when the result is OK.
        If strIniFilePath.Length > 0 Or UseFileFlg = True Then
            DialogResult = DialogResult.OK
        Else
            MessageBox.Show("カメラ設定ファイルを選択してください。", "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Reached only with a path or ファイル使用: after the error the dialog stays open for a file.
        Me.Close()
    End Sub

    Private Sub CheckBoxUseFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUseFile.CheckedChanged
        ' Typed text is still copied on OK while browsing is disabled.
        If CheckBoxUseFile.Checked Then
            UseFileFlg = True
            ButtonBrowse.Enabled = False
        Else
            UseFileFlg = False
            ButtonBrowse.Enabled = True
        End If
    End Sub
End Class
