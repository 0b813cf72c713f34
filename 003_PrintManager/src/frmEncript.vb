''' <summary>
''' Form that passes the source and key boxes to clsEncrypt.EncryptString and shows the result in
''' txtEncriptString, or passes that box and the same key to DecryptString and writes the result
''' back into txtSourceString.
''' </summary>
Public Class frmEncript

    Private Sub cmdEncrypt_Click(sender As Object, e As EventArgs) Handles cmdEncrypt.Click
        Dim objEncrypt As Functions.clsEncrypt = New Functions.clsEncrypt

        ' An empty source or key skips the call, so txtEncriptString keeps its previous text.
        If String.IsNullOrEmpty(Me.txtSourceString.Text) OrElse String.IsNullOrEmpty(Me.txtKeyString.Text) Then Return

        Me.txtEncriptString.Text = objEncrypt.EncryptString(Me.txtSourceString.Text, Me.txtKeyString.Text)

    End Sub

    Private Sub cmdDecrypt_Click(sender As Object, e As EventArgs) Handles cmdDecrypt.Click
        Dim objEncrypt As Functions.clsEncrypt = New Functions.clsEncrypt

        ' The same guard applies in reverse, leaving txtSourceString unchanged.
        If String.IsNullOrEmpty(Me.txtEncriptString.Text) OrElse String.IsNullOrEmpty(Me.txtKeyString.Text) Then Return

        Me.txtSourceString.Text = objEncrypt.DecryptString(Me.txtEncriptString.Text, Me.txtKeyString.Text)
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub frmEncript_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
