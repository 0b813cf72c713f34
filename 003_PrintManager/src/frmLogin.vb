''' <summary>
''' ログイン。ユーザIDとパスワードをユーザマスタで確かめ、ログイン者名・管理者フラグ・ログ用ユーザIDを設定する。
''' </summary>
Public Class frmLogin

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim objEncrypt As New clsEncrypt
        Dim objUser As DataTable = New clsUserMaster().GetRecord(txtUserID.Text)

        ' A single message covers three rejections: no user row, an INVALID_FLG whose text is
        ' anything but "False" (so a null flag also fails), or a stored PASSWORD that differs from
        ' the typed password run through EncryptString with the user ID as its second argument.
        If objUser.Rows.Count = 0 OrElse
           objUser.Rows(0)("INVALID_FLG").ToString() <> "False" OrElse
           objUser.Rows(0)("PASSWORD").ToString() <> objEncrypt.EncryptString(txtPassword.Text, txtUserID.Text) Then
            MessageBox.Show("ユーザIDまたはパスワードが正しくありません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Only the password is cleared, so the user ID stays in place for another try.
            txtPassword.Text = String.Empty
            Exit Sub
        End If

        strUserName = objUser.Rows(0)("USER_NAME").ToString()
        ' Administrator rights are granted only when the column's text is exactly "True".
        ADMIN_FLG = (objUser.Rows(0)("ADMIN_FLG").ToString() = "True")
        objSQLite.USER_ID = txtUserID.Text
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
