''' <summary>
''' データファイルデータの一覧。EDIT：メニューからの保守、SELECTOR：帳票の画面からデータファイルを選ぶ。
''' </summary>
Public Class frmDataFileViewer
    Inherits frmBase

    Private Const PROGRAM_NAME As String = "データファイルデータ"

    Friend Enum WakeStatus
        EDIT
        SELECTOR
    End Enum

    Private ReadOnly _WakeStatus As WakeStatus

    Private objDataFile As New clsDataFileTable

    Friend Sub New(ByVal avWakeStatus As WakeStatus)
        _WakeStatus = avWakeStatus
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmDataFileViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        ShowList(DataGridView1, objSQLite.GetDataTable(objDataFile.GetViewerSql()))
    End Sub

End Class
