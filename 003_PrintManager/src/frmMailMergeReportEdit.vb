''' <summary>
''' 差し込み帳票の追加・修正。出力ファイル、レイアウト（同じシステムの差し込みレイアウト）、データファイルを指定する。
''' </summary>
Public Class frmMailMergeReportEdit

    Private objMailMerge As New clsMailMergeReportTable

    ''' <summary>帳票のキー（REPORT_CD が空なら追加）</summary>
    Private objKeys As clsMailMergeReportTable.KeysStructure
    Private ReadOnly bolNew As Boolean
    ''' <summary>
    ''' 0 means no data file has been chosen. It is saved as is when the user never picks one.
    ''' </summary>
    Private _DATA_FILE_ID As Integer = 0

    Friend Sub New(ByVal avSYSTEM_CD As String, ByVal avSUB_SYSTEM_CD As String, ByVal avREPORT_CD As String)
        InitializeComponent()
        objKeys = New clsMailMergeReportTable.KeysStructure With {.SYSTEM_CD = avSYSTEM_CD, .SUB_SYSTEM_CD = avSUB_SYSTEM_CD, .REPORT_CD = avREPORT_CD}
        ' An empty report code puts the form in new mode, which skips loading and runs the
        ' duplicate check on save.
        bolNew = String.IsNullOrEmpty(avREPORT_CD)
    End Sub

    Private Sub frmMailMergeReportEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboReportDirectory.SetValue(True)
        cboLayoutDirectory.SetValue(True)
        ' Layout choices are limited to layouts of this report's own system and sub-system.
        cboLayout.SetDataTable(New clsMailMergeLayoutMaster().GetDdlItems(New clsMailMergeLayoutMaster.KeysStructure With {
                                   .SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD}), True)
        ' A new report keeps the control defaults and loads no record.
        If bolNew Then Exit Sub

        ' Editing requires the record to exist, because Rows(0) is read directly.
        Dim objRow As DataRow = objMailMerge.GetRecord(objKeys).Rows(0)
        txtReportCode.DefaultValue = objKeys.REPORT_CD
        ' The report code is part of the key, so it is locked when editing.
        txtReportCode.ReadOnly = True
        txtReportName.DefaultValue = objRow("REPORT_NAME").ToString()
        cboReportDirectory.DefaultValue = objRow("REPORT_DIRECTORY").ToString()
        txtReportFileName.DefaultValue = objRow("REPORT_FILE_NAME").ToString()
        cboLayoutDirectory.DefaultValue = objRow("LAYOUT_DIRECTORY").ToString()
        cboLayout.SelectedValue = objRow("LAYOUT_CD").ToString()
        ' A null DATA_FILE_ID becomes 0, which shows an empty data file path.
        SetDataFile(NullToZeroInteger(objRow("DATA_FILE_ID")))
        txtRemark.DefaultValue = objRow("REMARK").ToString()
        numOrder.DefaultValue = NullToZeroInteger(objRow("ORDER_NUMBER"))
        chkInvalid.DefaultValue = (objRow("INVALID_FLG").ToString() = "True")
    End Sub

    ''' <summary>
    ''' Keeps the chosen ID for saving and shows its path. An ID of 0, or one not in the data file
    ''' list, leaves the text empty.
    ''' </summary>
    Private Sub SetDataFile(ByVal avDATA_FILE_ID As Integer)
        _DATA_FILE_ID = avDATA_FILE_ID
        txtDataFile.Text = frmDataFileViewer.DataFileName(avDATA_FILE_ID)
    End Sub

    Private Sub cmdDataFile_Click(sender As Object, e As EventArgs) Handles cmdDataFile.Click
        Using objForm As New frmDataFileViewer(frmDataFileViewer.WakeStatus.SELECTOR)
            ' The viewer opens in selector mode. Only an OK result replaces the current file;
            ' cancelling keeps it.
            If objForm.ShowDialog(Me) = DialogResult.OK Then SetDataFile(objForm.DATA_FILE_ID)
        End Using
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim objValues As New clsMailMergeReportTable.ValuesStructure

        ' Only code and name are required. The layout may be unselected and the data file may stay
        ' 0.
        If String.IsNullOrEmpty(txtReportCode.Text) OrElse String.IsNullOrEmpty(txtReportName.Text) Then
            MessageBox.Show("必須項目を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        objKeys.REPORT_CD = txtReportCode.Text
        ' For new reports only, the composite "SYSTEM:SUB:REPORT" string is matched against the
        ' same concatenation in SQL.
        If bolNew AndAlso IsExistKey("mail_merge_report_table", "SYSTEM_CD || ':' || SUB_SYSTEM_CD || ':' || REPORT_CD",
                                     objKeys.SYSTEM_CD & ":" & objKeys.SUB_SYSTEM_CD & ":" & objKeys.REPORT_CD, True) Then
            frmBase.DuplicateCode(Me.Text)
            Exit Sub
        End If

        objValues.REPORT_NAME = txtReportName.Text
        objValues.REPORT_DIRECTORY = SelectedCode(cboReportDirectory)
        objValues.REPORT_FILE_NAME = txtReportFileName.Text
        objValues.LAYOUT_DIRECTORY = SelectedCode(cboLayoutDirectory)
        ' The layout's system and sub-system are taken from the report's keys, the same filter
        ' used to fill cboLayout on load.
        objValues.LAYOUT_SYSTEM_CD = objKeys.SYSTEM_CD
        objValues.LAYOUT_SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD
        objValues.LAYOUT_CD = SelectedCode(cboLayout)
        objValues.DATA_FILE_ID = _DATA_FILE_ID
        objValues.REMARK = txtRemark.Text
        objValues.ORDER_NUMBER = CInt(numOrder.Value)
        objValues.INVALID_FLG = chkInvalid.Checked.ToString()
        ' Insert for a new report, update for an existing one, as decided when the form was built.
        If bolNew Then
            objMailMerge.InsRecord(objKeys, objValues)
        Else
            objMailMerge.UpdRecord(objKeys, objValues)
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
