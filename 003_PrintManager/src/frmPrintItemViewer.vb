''' <summary>
''' 印字項目マスタの一覧。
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
        ShowList(DataGridView1, objSQLite.GetDataTable(objPrintItem.GetViewerSql()))
    End Sub

End Class
