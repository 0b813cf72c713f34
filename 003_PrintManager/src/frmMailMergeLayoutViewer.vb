''' <summary>
''' 差し込みレイアウトファイルマスタの一覧。システムとサブシステムを選んで表示する。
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
    End Sub

    Private Sub uctSystemSelect1_Changed(sender As Object, e As EventArgs) Handles uctSystemSelect1.Changed
        Dim objKeys As New clsMailMergeLayoutMaster.KeysStructure With {.SYSTEM_CD = uctSystemSelect1.SYSTEM_CD, .SUB_SYSTEM_CD = uctSystemSelect1.SUB_SYSTEM_CD}

        ShowList(DataGridView1, objSQLite.GetDataTable(objLayout.GetViewerSql(objKeys)))
    End Sub

End Class
