''' <summary>
''' Takes a user ID and licence key, keeps them only when KeyModule accepts them, then saves them
''' and closes with OK.
''' </summary>
Public Class dlgLicenceKey

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Settings.Instance.UserID = txtUserID.Text
        Settings.Instance.UserKey = txtUserKey.Text
        ' KeyCheck reads the values from Settings, so the typed ones are stored first; a refused
        ' pair stays in Settings but is not saved here.
        If KeyModule.KeyCheck("U") Then
            Settings.SaveToBinaryFile()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("ユーザーIDまたはライセンスキーが正しくありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

End Class
