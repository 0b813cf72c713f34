''' <summary>
''' 環境設定マスタ（CONFIG_SUBMASTER）の一覧。
''' </summary>
Public Class frmConfigViewer
    Inherits frmBase

    Private Const PROGRAM_NAME As String = "環境設定マスタ"

    Private objConfig As New clsConfigMaster

    Public Sub New()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmConfigViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowList(DataGridView1, objSQLite.GetDataTable(objConfig.GetViewerSql()))
    End Sub

End Class
