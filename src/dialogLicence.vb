Public Class dialogLicence
    ''' <summary>
    ''' Asks the vision library for its licence: OK at once when it is present; otherwise the message
    ''' stays and the button closes the dialog with Cancel.
    ''' </summary>
    Private Sub dialogLicence_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If FVIL._SetUp.CheckLicense() Then
            DialogResult = DialogResult.OK
            Me.Close()
        Else
            LabelMessage.Text = "ライセンスファイルが見つかりません。" + vbCrLf + "アプリケーションを終了します。"
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
