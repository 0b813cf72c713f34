''' <summary>
''' システムマスタの一覧。上にシステム、下に選んだシステムのサブシステムを表示する。
''' </summary>
Public Class frmSystemViewer

    Private Const PROGRAM_NAME As String = "システムマスタ"

    Private objSystem As New clsSystemMaster

    Public Sub New()
        InitializeComponent()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmSystemViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowList(DataGridView1, objSQLite.GetDataTable(objSystem.GetViewerSql()))
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ShowList(DataGridView2, objSystem.GetSubSystemList(SelectedCell(DataGridView1, "コード")))
    End Sub

End Class
