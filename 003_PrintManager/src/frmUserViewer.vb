''' <summary>
''' ユーザマスタの一覧。
''' </summary>
Public Class frmUserViewer
    Inherits frmBase

    Private Const PROGRAM_NAME As String = "ユーザマスタ"

    Private objUser As New clsUserMaster

    Public Sub New()
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmUserViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowList(DataGridView1, objSQLite.GetDataTable(objUser.GetViewerSql()))
    End Sub

End Class
