''' <summary>
''' 帳票レイアウトデータの一覧。システムとサブシステムを選んで表示する。
''' </summary>
Public Class frmReportViewer

    Private Const PROGRAM_NAME As String = "帳票レイアウトデータ"

    Private objReport As New clsReportTable

    Public Sub New()
        InitializeComponent()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmReportViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
    End Sub

    Private Sub uctSystemSelect1_Changed(sender As Object, e As EventArgs) Handles uctSystemSelect1.Changed
        Dim objKeys As New clsReportTable.KeysStructure With {.SYSTEM_CD = uctSystemSelect1.SYSTEM_CD, .SUB_SYSTEM_CD = uctSystemSelect1.SUB_SYSTEM_CD}

        ShowList(DataGridView1, objSQLite.GetDataTable(objReport.GetViewerSql(objKeys)))
    End Sub

End Class
