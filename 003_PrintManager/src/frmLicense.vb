' Shows a registration key made by encrypting the machine's uppercased host name, then saves the
' license key the user types through clsConfigTable. The entry button opens objSQLite, tries the
' save, reports the outcome and closes the form, setting an OK result only when the save returns
' 1.
Imports System.Net.Dns
Imports Functions

Public Class frmLicense

    Private Const PROGRAM_NAME As String = "ライセンス登録"

    Private Sub frmLicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim objEncrypt As New clsEncrypt

        Try
            DataGridView1.Visible = False
            cmdBack.Visible = True

            ' Uppercasing first makes the displayed key the same whatever letter case the host
            ' name is reported in.
            Me.txtRegistKey.Text = objEncrypt.EncryptString(GetHostName.ToUpper, "<ENCRYPTION_KEY>")

        Finally

            objEncrypt = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' フォームのレイアウト設定時に発生するイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmLicense_Layout(sender As System.Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Me.Text = PROGRAM_NAME
        lblTitle.Text = PROGRAM_NAME
        SetStatusStyle(False, True)
        SetMessage("ライセンスキーを入力して登録ボタンをクリックしてください。")
    End Sub

    Private Sub cmdEntry_Click(sender As Object, e As EventArgs) Handles cmdEntry.Click

        Dim objConfigTable As New clsConfigTable
        Dim strMessage As String = String.Empty

        ' Opened before Try, so the Close below runs after both a successful save and a caught
        ' exception.
        objSQLite.Open()

        Try
            ' Only a return value of exactly 1 counts as success; any other value closes the form
            ' without setting DialogResult to OK.
            If objConfigTable.SetLicense(txtLicense.Text) = 1 Then

                strMessage = "ライセンス登録をしていただきありがとうございます。" & vbCrLf
                strMessage &= "一旦プログラムを終了しますので再度起動してください。" & vbCrLf
                strMessage &= "次回起動時は ADMIN ユーザでログインし、" & vbCrLf
                strMessage &= "操作マニュアルに従いパスワードを設定してください。"

                MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.DialogResult = DialogResult.OK

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        objSQLite.Close()

        Me.Close()
    End Sub
End Class
