''' <summary>
''' 差し込みレイアウトファイルマスタ。システムとサブシステムを選んでレイアウトを表示し、追加・修正・削除する。
''' </summary>
Public Class frmMailMergeLayoutViewer

    Private Const PROGRAM_NAME As String = "差し込みレイアウトファイルマスタ"

    Private objLayout As New clsMailMergeLayoutMaster

    Public Sub New()
        InitializeComponent()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmMailMergeLayoutViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowEditButtons()
    End Sub

    ''' <summary>
    ''' Combines the system and sub-system picked in the selector with the コード cell of the selected
    ''' grid row. The same keys serve listing and deletion.
    ''' </summary>
    Private Function LayoutKeys() As clsMailMergeLayoutMaster.KeysStructure
        Return New clsMailMergeLayoutMaster.KeysStructure With {.SYSTEM_CD = uctSystemSelect1.SYSTEM_CD, .SUB_SYSTEM_CD = uctSystemSelect1.SUB_SYSTEM_CD,
                                                               .LAYOUT_CD = SelectedCell(DataGridView1, "コード")}
    End Function

    ''' <summary>
    ''' Runs whenever the system selector changes, and again after a successful edit or a delete.
    ''' </summary>
    Private Sub ShowLayoutList() Handles uctSystemSelect1.Changed
        ShowList(DataGridView1, objSQLite.GetDataTable(objLayout.GetViewerSql(LayoutKeys())))
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' Adding requires a chosen sub-system. An empty layout code makes the edit form start in
        ' new mode.
        If Not String.IsNullOrEmpty(uctSystemSelect1.SUB_SYSTEM_CD) Then EditLayout(String.Empty)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A header click (RowIndex -1) opens nothing.
        If e.RowIndex >= 0 Then EditLayout(SelectedCell(DataGridView1, "コード"))
    End Sub

    Private Sub EditLayout(ByVal avLAYOUT_CD As String)
        Using objForm As New frmMailMergeLayoutEdit(uctSystemSelect1.SYSTEM_CD, uctSystemSelect1.SUB_SYSTEM_CD, avLAYOUT_CD)
            ' The list is refreshed only when the edit form returns OK.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowLayoutList()
        End Using
    End Sub

    ''' <summary>レイアウトを、その項目とともに削除する。</summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim objKeys As clsMailMergeLayoutMaster.KeysStructure = LayoutKeys()
        Dim objLayoutItem As New clsMailMergeLayoutItemMaster
        ' The item keys start without ITEM_CD. The loop fills it in for each item before deleting
        ' that item.
        Dim objItemKeys As New clsMailMergeLayoutItemMaster.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .LAYOUT_CD = objKeys.LAYOUT_CD}

        ' The keys are built first, but nothing is removed without a current row and the user's
        ' confirmation.
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub

        ' Every item of the layout is deleted one by one before the layout record itself. The
        ' single objItemKeys is reused, with only ITEM_CD overwritten on each pass.
        For Each objRow As DataRow In objLayoutItem.GetRecord(objItemKeys).Rows
            objItemKeys.ITEM_CD = objRow("ITEM_CD").ToString()
            objLayoutItem.DelRecord(objItemKeys)
        Next
        objLayout.DelRecord(objKeys)
        ShowLayoutList()
    End Sub

End Class
