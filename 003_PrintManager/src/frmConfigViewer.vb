''' <summary>
''' 環境設定マスタ（CONFIG_SUBMASTER）。設定の追加・修正・削除。変えた設定は objValueTable にも読み直す。
''' </summary>
Public Class frmConfigViewer
    Inherits frmBase

    Private Const PROGRAM_NAME As String = "環境設定マスタ"

    ''' <summary>
    ''' Data access for CONFIG_SUBMASTER, shared by loading, saving and deleting.
    ''' </summary>
    Private objConfig As New clsConfigMaster

    Public Sub New()
        ' The title is set before Load, so frmBase_Load copies it into the caption.
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmConfigViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Records this form's name as the program ID on the shared connection.
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowEditButtons()
        ShowConfigList()
    End Sub

    Private Sub ShowConfigList()
        ' objValueTable is reloaded, so other code that reads settings sees the change.
        objValueTable = objSQLite.GetDataTable(objConfig.GetViewerSql())
        ' The grid binds to a copy, so sorting or changes in the grid leave objValueTable
        ' untouched.
        ShowList(DataGridView1, objValueTable.Copy())
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' Nothing means a new setting.
        EditConfig(Nothing)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A row index of -1 is the header, and a double-click there is ignored.
        If e.RowIndex >= 0 Then EditConfig(DataGridView1.CurrentRow)
    End Sub

    Private Sub EditConfig(ByVal avRow As DataGridViewRow)
        Using objForm As New frmRowEdit(PROGRAM_NAME)
            With objForm
                .ShowField(.txtCode, "設定キー")
                .ShowField(.txtSubCode, "サブ設定キー")
                .ShowField(.txtName, "名称")
                .ShowField(.txtValue, "設定値")
                ' For an existing row both key fields are locked, because UpdRecord finds the
                ' record by them.
                If avRow IsNot Nothing Then
                    .txtCode.DefaultValue = avRow.Cells("設定キー").Value.ToString()
                    .txtSubCode.DefaultValue = avRow.Cells("サブ設定キー").Value.ToString()
                    .txtCode.ReadOnly = True
                    .txtSubCode.ReadOnly = True
                    .txtName.DefaultValue = avRow.Cells("名称").Value.ToString()
                    .txtValue.DefaultValue = avRow.Cells("設定値").Value.ToString()
                End If
            End With
            ' The handler runs while the dialog is open. A cancelled save keeps the dialog open so
            ' the user can correct the codes.
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        If avRow Is Nothing Then
                            ' The new pair is checked as one text. Key DIRECTORY with sub key 01
                            ' is compared as "DIRECTORY:01" against CONFIG_KEY || ':' ||
                            ' CONFIG_SUBKEY.
                            If IsExistKey("CONFIG_SUBMASTER", "CONFIG_KEY || ':' || CONFIG_SUBKEY", .txtCode.Text & ":" & .txtSubCode.Text, True) Then
                                e.Cancel = DuplicateCode(Me.Text)
                                Exit Sub
                            End If
                            objConfig.InsRecord(.txtCode.Text, .txtSubCode.Text, .txtName.Text, .txtValue.Text)
                        Else
                            objConfig.UpdRecord(.txtCode.Text, .txtSubCode.Text, .txtName.Text, .txtValue.Text)
                        End If
                    End With
                End Sub
            ' The list is reloaded only when the dialog ends with OK.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowConfigList()
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ' Nothing happens when there is no row or the user answers No.
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        ' Both key columns are needed, because a sub key alone does not identify a setting.
        objConfig.DelRecord(SelectedCell(DataGridView1, "設定キー"), SelectedCell(DataGridView1, "サブ設定キー"))
        ShowConfigList()
    End Sub

End Class
