''' <summary>
''' 印字項目マスタ。印字項目の追加・修正・削除。
''' </summary>
Public Class frmPrintItemViewer
    Inherits frmBase

    Private Const PROGRAM_NAME As String = "印字項目マスタ"

    Private objPrintItem As New clsPrintItemMaster

    Public Sub New()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmPrintItemViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowEditButtons()
        ShowPrintItemList()
    End Sub

    Private Sub ShowPrintItemList()
        ShowList(DataGridView1, objSQLite.GetDataTable(objPrintItem.GetViewerSql()))
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        EditPrintItem(Nothing)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Passes the grid row itself. The row editor fills its fields from it, and a non-Nothing
        ' row means modify.
        If e.RowIndex >= 0 Then EditPrintItem(DataGridView1.CurrentRow)
    End Sub

    Private Sub EditPrintItem(ByVal avRow As DataGridViewRow)
        Using objForm As New frmRowEdit(PROGRAM_NAME)
            ' A Nothing row gives an empty form for a new item.
            objForm.ShowCodeFields("印字項目名称", avRow)
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        ' Only a new item is checked for a duplicate code, because an existing
                        ' item is updated under its own code.
                        If avRow Is Nothing Then
                            If IsExistKey("PRINT_ITEM_MASTER", "PRINT_ITEM_CD", .txtCode.Text, True) Then
                                ' DuplicateCode's result becomes e.Cancel, so a clash stops the
                                ' save inside the row editor.
                                e.Cancel = DuplicateCode(Me.Text)
                                Exit Sub
                            End If
                            objPrintItem.InsRecord(.txtCode.Text, .txtName.Text, .txtRemark.Text, CInt(.numOrder.Value), .chkInvalid.Checked.ToString())
                        Else
                            objPrintItem.UpdRecord(.txtCode.Text, .txtName.Text, .txtRemark.Text, CInt(.numOrder.Value), .chkInvalid.Checked.ToString())
                        End If
                    End With
                End Sub
            ' The list is reloaded only when the row editor returns OK.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowPrintItemList()
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        ' The print item is deleted by the コード cell of the current row.
        objPrintItem.DelRecord(SelectedCell(DataGridView1, "コード"))
        ShowPrintItemList()
    End Sub

End Class
