''' <summary>
''' システムマスタ。上にシステム、下に選んだシステムのサブシステムを表示し、それぞれ追加・修正・削除する。
''' </summary>
Public Class frmSystemViewer

    Private Const PROGRAM_NAME As String = "システムマスタ"

    ''' <summary>
    ''' One instance serves both the system table and the sub-system table.
    ''' </summary>
    Private objSystem As New clsSystemMaster

    Public Sub New()
        InitializeComponent()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmSystemViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowEditButtons()
        ' Loading the system list also loads the sub-systems of its selected row.
        ShowSystemList()
    End Sub

    Private Sub ShowSystemList()
        ShowList(DataGridView1, objSQLite.GetDataTable(objSystem.GetViewerSql()))
        ' Every refresh of the system list also refreshes the lower grid, so it never shows
        ' sub-systems of a row that is no longer selected.
        ShowSubSystemList()
    End Sub

    Private Sub ShowSubSystemList()
        ' The parent system code is the "コード" cell of the upper grid's selected row.
        ShowList(DataGridView2, objSystem.GetSubSystemList(SelectedCell(DataGridView1, "コード")))
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' Keeps the lower grid following whichever system row is selected.
        ShowSubSystemList()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' Nothing puts frmRowEdit in add mode with an editable code.
        EditSystem(Nothing)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex >= 0 Then EditSystem(DataGridView1.CurrentRow)
    End Sub

    Private Sub EditSystem(ByVal avRow As DataGridViewRow)
        Using objForm As New frmRowEdit(PROGRAM_NAME)
            objForm.ShowCodeFields("システム名称", avRow)
            ' The handler captures avRow and objForm and runs only after frmRowEdit's
            ' required-field check has passed.
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        If avRow Is Nothing Then
                            ' The duplicate check runs only when adding, since in edit mode the
                            ' code field is read-only.
                            If IsExistKey("SYSTEM_MASTER", "SYSTEM_CD", .txtCode.Text, True) Then
                                ' Whether the form stays open is left to the value DuplicateCode
                                ' returns; nothing is inserted in either case.
                                e.Cancel = DuplicateCode(Me.Text)
                                Exit Sub
                            End If
                            ' The Decimal order is converted to Integer, and the flag is stored as
                            ' "True"/"False" text.
                            objSystem.InsRecord(.txtCode.Text, .txtName.Text, .txtRemark.Text, CInt(.numOrder.Value), .chkInvalid.Checked.ToString())
                        Else
                            objSystem.UpdRecord(.txtCode.Text, .txtName.Text, .txtRemark.Text, CInt(.numOrder.Value), .chkInvalid.Checked.ToString())
                        End If
                    End With
                End Sub
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowSystemList()
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        ' The system is deleted by the code of the selected upper-grid row, then both lists are
        ' reloaded.
        objSystem.DelRecord(SelectedCell(DataGridView1, "コード"))
        ShowSystemList()
    End Sub

    Private Sub cmdSubAdd_Click(sender As Object, e As EventArgs) Handles cmdSubAdd.Click
        ' A sub-system can be added only under a selected system row.
        If DataGridView1.CurrentRow IsNot Nothing Then EditSubSystem(Nothing)
    End Sub

    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex >= 0 Then EditSubSystem(DataGridView2.CurrentRow)
    End Sub

    Private Sub EditSubSystem(ByVal avRow As DataGridViewRow)
        ' The parent system is read once before the dialog opens and stays fixed for the whole
        ' edit.
        Dim strSystem As String = SelectedCell(DataGridView1, "コード")

        Using objForm As New frmRowEdit(PROGRAM_NAME)
            objForm.ShowCodeFields("サブシステム名称", avRow)
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        If avRow Is Nothing Then
                            ' The key expression joins both codes with ':' in SQLite, so system
                            ' "S1" with sub-system code "A" is checked as "S1:A"; the same
                            ' sub-system code is still allowed under another system.
                            If IsExistKey("SUB_SYSTEM_MASTER", "SYSTEM_CD || ':' || SUB_SYSTEM_CD", strSystem & ":" & .txtCode.Text, True) Then
                                e.Cancel = DuplicateCode(Me.Text)
                                Exit Sub
                            End If
                            objSystem.InsSubRecord(strSystem, .txtCode.Text, .txtName.Text, .txtRemark.Text, CInt(.numOrder.Value), .chkInvalid.Checked.ToString())
                        Else
                            objSystem.UpdSubRecord(strSystem, .txtCode.Text, .txtName.Text, .txtRemark.Text, CInt(.numOrder.Value), .chkInvalid.Checked.ToString())
                        End If
                    End With
                End Sub
            ' Only the sub-system list is reloaded, because the system rows are unchanged.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowSubSystemList()
        End Using
    End Sub

    Private Sub cmdSubDelete_Click(sender As Object, e As EventArgs) Handles cmdSubDelete.Click
        If DataGridView2.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        ' A sub-system is identified by both its system code and its own code.
        objSystem.DelSubRecord(SelectedCell(DataGridView1, "コード"), SelectedCell(DataGridView2, "コード"))
        ShowSubSystemList()
    End Sub

End Class
