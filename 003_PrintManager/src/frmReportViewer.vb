''' <summary>
''' 帳票レイアウトデータ。システムとサブシステムを選んで帳票を表示し、追加・修正・削除する。
''' </summary>
Public Class frmReportViewer

    Private Const PROGRAM_NAME As String = "帳票レイアウトデータ"

    ''' <summary>
    ''' Builds the report list query and deletes the report header row; item, line and image rows
    ''' are handled by their own table classes in cmdDelete_Click.
    ''' </summary>
    Private objReport As New clsReportTable

    Public Sub New()
        InitializeComponent()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmReportViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set from the form's own name before this screen runs any query.
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ' The list is not loaded here; ShowReportList fills it when uctSystemSelect1 raises
        ' Changed, which that control also does in its own Load.
        ShowEditButtons()
    End Sub

    ''' <summary>
    ''' SYSTEM_CD and SUB_SYSTEM_CD come from the selector, and REPORT_CD from the "コード" cell of the
    ''' selected grid row; the same keys filter the list and pick the report to delete.
    ''' </summary>
    Private Function ReportKeys() As clsReportTable.KeysStructure
        Return New clsReportTable.KeysStructure With {.SYSTEM_CD = uctSystemSelect1.SYSTEM_CD, .SUB_SYSTEM_CD = uctSystemSelect1.SUB_SYSTEM_CD,
                                                     .REPORT_CD = SelectedCell(DataGridView1, "コード")}
    End Function

    ''' <summary>
    ''' Runs on every system or sub-system change, and again after a saved edit or a delete.
    ''' </summary>
    Private Sub ShowReportList() Handles uctSystemSelect1.Changed
        ShowList(DataGridView1, objSQLite.GetDataTable(objReport.GetViewerSql(ReportKeys())))
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' A report needs a sub-system, so Add does nothing until one is chosen; the empty code is
        ' what distinguishes a new report from an existing one.
        If Not String.IsNullOrEmpty(uctSystemSelect1.SUB_SYSTEM_CD) Then EditReport(String.Empty)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' RowIndex is -1 for a header double-click, which is ignored.
        If e.RowIndex >= 0 Then EditReport(SelectedCell(DataGridView1, "コード"))
    End Sub

    Private Sub EditReport(ByVal avREPORT_CD As String)
        Using objForm As New frmReportEdit(uctSystemSelect1.SYSTEM_CD, uctSystemSelect1.SUB_SYSTEM_CD, avREPORT_CD)
            ' The list is reloaded only when the edit dialog ends with OK.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowReportList()
        End Using
    End Sub

    ''' <summary>帳票を、その項目・線・画像とともに削除する。</summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim objKeys As clsReportTable.KeysStructure = ReportKeys()
        Dim objItem As New clsReportItemTable
        Dim objLine As New clsReportLineTable
        Dim objImage As New clsReportImageTable
        Dim objItemKeys As New clsReportItemTable.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .REPORT_CD = objKeys.REPORT_CD}
        Dim objLineKeys As New clsReportLineTable.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .REPORT_CD = objKeys.REPORT_CD}
        Dim objImageKeys As New clsReportImageTable.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .REPORT_CD = objKeys.REPORT_CD}

        ' The keys above are only built, not used, until this check passes.
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub

        ' One key structure is reused: only REPORT_ITEM_CD changes per row, so each DelRecord
        ' removes one item of this report.
        For Each objRow As DataRow In objItem.GetRecord(objItemKeys).Rows
            objItemKeys.REPORT_ITEM_CD = objRow("REPORT_ITEM_CD").ToString()
            objItem.DelRecord(objItemKeys)
        Next
        ' Lines and images are listed with their viewer SQL and identified by integer IDs rather
        ' than codes.
        For Each objRow As DataRow In objSQLite.GetDataTable(objLine.GetViewerSql(objLineKeys)).Rows
            objLineKeys.REPORT_LINE_ID = CInt(objRow("REPORT_LINE_ID"))
            objLine.DelRecord(objLineKeys)
        Next
        For Each objRow As DataRow In objSQLite.GetDataTable(objImage.GetViewerSql(objImageKeys)).Rows
            objImageKeys.REPORT_IMAGE_ID = CInt(objRow("REPORT_IMAGE_ID"))
            objImage.DelRecord(objImageKeys)
        Next
        ' The header row goes last, after every item, line and image row of the report.
        objReport.DelRecord(objKeys)
        ShowReportList()
    End Sub

End Class
