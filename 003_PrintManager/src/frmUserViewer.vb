''' <summary>
''' ユーザマスタ。ユーザの追加・修正・削除（パスワードは frmLogin が確かめる形で持つ）。
''' </summary>
Public Class frmUserViewer
    Inherits frmBase

    Private Const PROGRAM_NAME As String = "ユーザマスタ"

    Private objUser As New clsUserMaster

    Public Sub New()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmUserViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowEditButtons()
        ShowUserList()
    End Sub

    Private Sub ShowUserList()
        ShowList(DataGridView1, objSQLite.GetDataTable(objUser.GetViewerSql()))
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        EditUser(Nothing)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then EditUser(DataGridView1.CurrentRow)
    End Sub

    Private Sub EditUser(ByVal avRow As DataGridViewRow)
        Using objForm As New frmRowEdit(PROGRAM_NAME)
            With objForm
                ' The fields are laid out in this call order: ID, name, password, admin flag,
                ' invalid flag.
                .ShowField(.txtCode, "ユーザID")
                .ShowField(.txtName, "ユーザ名")
                .ShowField(.txtValue, "パスワード")
                .ShowField(.chkAdmin)
                .ShowField(.chkInvalid)
                ' The password is shown masked, although its plain value is put into the field.
                .txtValue.PasswordChar = "*"c
                If avRow IsNot Nothing Then
                    .txtCode.DefaultValue = avRow.Cells("ユーザID").Value.ToString()
                    .txtCode.ReadOnly = True
                    .txtName.DefaultValue = avRow.Cells("ユーザ名").Value.ToString()
                    ' In edit mode the stored password is read from the user record by ID and
                    ' decrypted with the user ID passed as the second argument.
                    .txtValue.DefaultValue = New clsEncrypt().DecryptString(objUser.GetRecord(.txtCode.Text).Rows(0)("PASSWORD").ToString(), .txtCode.Text)
                    ' Both flags are stored as "True"/"False" text and compared as strings.
                    .chkAdmin.DefaultValue = (avRow.Cells("ADMIN_FLG").Value.ToString() = "True")
                    .chkInvalid.DefaultValue = (avRow.Cells("INVALID_FLG").Value.ToString() = "True")
                End If
            End With
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        If avRow Is Nothing Then
                            ' Duplicate IDs are checked only when adding, because the ID is
                            ' read-only when editing.
                            If IsExistKey("USER_MASTER", "USER_ID", .txtCode.Text, True) Then
                                e.Cancel = DuplicateCode(Me.Text)
                                Exit Sub
                            End If
                            objUser.InsRecord(.txtCode.Text, .txtName.Text, .txtValue.Text, .chkAdmin.Checked.ToString(), .chkInvalid.Checked.ToString())
                        Else
                            objUser.UpdRecord(.txtCode.Text, .txtName.Text, .txtValue.Text, .chkAdmin.Checked.ToString(), .chkInvalid.Checked.ToString())
                        End If
                    End With
                End Sub
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowUserList()
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        ' Users are keyed by the "ユーザID" column, not by "コード" as on the other master screens.
        objUser.DelRecord(SelectedCell(DataGridView1, "ユーザID"))
        ShowUserList()
    End Sub

End Class
