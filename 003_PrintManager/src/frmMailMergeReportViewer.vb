''' <summary>
''' 差し込み帳票データの一覧。システムとサブシステムを選んで表示する。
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
    End Sub

    Private Sub uctSystemSelect1_Changed(sender As Object, e As EventArgs) Handles uctSystemSelect1.Changed
        Dim objKeys As New clsMailMergeReportTable.KeysStructure With {.SYSTEM_CD = uctSystemSelect1.SYSTEM_CD, .SUB_SYSTEM_CD = uctSystemSelect1.SUB_SYSTEM_CD}

        ShowList(DataGridView1, objSQLite.GetDataTable(objMailMerge.GetViewerSql(objKeys)))
    End Sub

End Class
