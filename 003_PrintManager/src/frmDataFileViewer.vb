''' <summary>
''' データファイルデータの一覧。EDIT：メニューからの追加・修正・削除、SELECTOR：帳票の画面からデータファイルを選ぶ。
''' </summary>
Public Class frmDataFileViewer
    Inherits frmBase

    ''' <summary>
    ''' Shown as the window title by assigning it to TitleString in the constructor.
    ''' </summary>
    Private Const PROGRAM_NAME As String = "データファイルデータ"

    ''' <summary>
    ''' EDIT shows the add, modify and delete buttons. SELECTOR shows a selection message instead,
    ''' and a double-click then hands the row's ID back to the caller.
    ''' </summary>
    Friend Enum WakeStatus
        EDIT
        SELECTOR
    End Enum

    ''' <summary>
    ''' Set once in the constructor. The load handler and every double-click read it to choose
    ''' between editing a row and returning a selection.
    ''' </summary>
    Private ReadOnly _WakeStatus As WakeStatus

    Private objDataFile As New clsDataFileTable

    ''' <summary>選んだデータファイルの ID（SELECTOR で OK のとき）</summary>
    Friend Property DATA_FILE_ID As Integer

    Friend Sub New(ByVal avWakeStatus As WakeStatus)
        _WakeStatus = avWakeStatus
        TitleString = PROGRAM_NAME
    End Sub

    Private Sub frmDataFileViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        objSQLite.PG_ID = Me.Name
        cmdBack.Visible = True
        If _WakeStatus = WakeStatus.EDIT Then
            ShowEditButtons()
        Else
            SetStatusStyle(False, True)
            SetMessage(SelectorMessage)
        End If
        ShowDataFileList()
    End Sub

    Private Sub ShowDataFileList()
        ShowList(DataGridView1, objSQLite.GetDataTable(objDataFile.GetViewerSql()))
    End Sub

    ''' <summary>データファイルのパス（一覧のデータファイル列。無い ID なら空）</summary>
    Friend Shared Function DataFileName(ByVal avDATA_FILE_ID As Integer) As String
        ' Runs the same viewer query as the grid and filters it in memory with DataTable.Select.
        ' For example, ID 7 gives the filter "DATA_FILE_ID = 7". The function is Shared, so the
        ' report edit forms can show a path without opening this form.
        Dim objRows As DataRow() = objSQLite.GetDataTable(New clsDataFileTable().GetViewerSql()).Select("DATA_FILE_ID = " & avDATA_FILE_ID)
        ' ID 0 (no file chosen), or any ID that is not in the list, returns an empty string rather
        ' than raising an error.
        Return If(objRows.Length > 0, objRows(0)("データファイル").ToString(), String.Empty)
    End Function

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' The add button passes ID 0, while a double-click passes the ID of the selected row.
        EditDataFile(0)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A click on the header row (RowIndex -1) is ignored.
        If e.RowIndex < 0 Then Exit Sub
        If _WakeStatus = WakeStatus.EDIT Then
            EditDataFile(CInt(SelectedCell(DataGridView1, "DATA_FILE_ID")))
        Else
            DATA_FILE_ID = CInt(SelectedCell(DataGridView1, "DATA_FILE_ID"))
            ' Setting DialogResult on a modal form closes it, so the caller reads DATA_FILE_ID
            ' right after ShowDialog returns OK.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub EditDataFile(ByVal avDATA_FILE_ID As Integer)
        Using objForm As New frmDataFileEdit(avDATA_FILE_ID)
            ' The list is reloaded only when the edit dialog returns OK. Using disposes the dialog
            ' in either case.
            If objForm.ShowDialog(Me) = DialogResult.OK Then ShowDataFileList()
        End Using
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ' Nothing is deleted unless a row is current and the user confirms.
        If DataGridView1.CurrentRow Is Nothing OrElse Not ConfirmDelete() Then Exit Sub
        objDataFile.DelRecord(New clsDataFileTable.KeysStructure With {.DATA_FILE_ID = CInt(SelectedCell(DataGridView1, "DATA_FILE_ID"))})
        ShowDataFileList()
    End Sub

End Class
