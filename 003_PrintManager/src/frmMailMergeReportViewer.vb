''' <summary>
''' 差し込み帳票データ。システムとサブシステムを選んで差し込み帳票を表示し、追加・修正・削除する。
''' </summary>
Public Class frmMailMergeReportViewer

    Private Const PROGRAM_NAME As String = "差し込み帳票データ"

    Private objMailMerge As New clsMailMergeReportTable

    Public Sub New()
        InitializeComponent()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmMailMergeReportViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowEditButtons()
    End Sub

    ''' <summary>
    ''' Combines the selector's system and sub-system with the コード cell of the selected row. The
    ''' same keys serve listing and deletion.
    ''' </summary>
    Private Function ReportKeys() As clsMailMergeReportTable.KeysStructure
        Return New clsMailMergeReportTable.KeysStructure With {.SYSTEM_CD = uctSystemSelect1.SYSTEM_CD, .SUB_SYSTEM_CD = uctSystemSelect1.SUB_SYSTEM_CD,
                                                              .REPORT_CD = SelectedCell(DataGridView1, "コード")}
    End Function

    ''' <summary>
    ''' Runs when the system selector changes, and again after an OK edit or a delete.
    ''' </summary>
    Private Sub ShowReportList() Handles uctSystemSelect1.Changed
        ShowList(DataGridView1, objSQLite.GetDataTable(objMailMerge.GetViewerSql(ReportKeys())))
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' Adding needs a chosen sub-system. An empty report code opens the edit form in new mode.
        If Not String.IsNullOrEmpty(uctSystemSelect1.SUB_SYSTEM_CD) Then EditReport(String.Empty)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A header click (RowIndex -1) opens nothing.
        If e.RowIndex >= 0 Then EditReport(SelectedCell(DataGridView1, "コード"))
    End Sub

    Private Sub EditReport(ByVal avREPORT_CD As String)
        Using objForm As New frmMailMergeReportEdit(uctSystemSelect1.SYSTEM_CD, uctSystemSelect1.SUB_SYSTEM_CD, avREPORT_CD)
            ' The list is reloaded only when the edit form returns OK.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowReportList()
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ' Nothing is deleted without a current row and the user's confirmation.
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        objMailMerge.DelRecord(ReportKeys())
        ShowReportList()
    End Sub

End Class
