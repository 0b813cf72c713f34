''' <summary>
''' データファイルの追加・修正。データ格納ディレクトリとデータファイル名は必須。
''' </summary>
Public Class frmDataFileEdit

    ''' <summary>
    ''' Data access for the data file records.
    ''' </summary>
    Private objDataFile As New clsDataFileTable

    ''' <summary>修正するデータファイルの ID（0 は追加）</summary>
    Private ReadOnly _DATA_FILE_ID As Integer

    ''' <summary>
    ''' An ID of 0 opens the form for a new record, and any other ID loads that record.
    ''' </summary>
    Friend Sub New(ByVal avDATA_FILE_ID As Integer)
        InitializeComponent()
        _DATA_FILE_ID = avDATA_FILE_ID
    End Sub

    ''' <summary>
    ''' All five directory pickers, so loading can prepare them together.
    ''' </summary>
    Private ReadOnly Property Directories As cctDirectoryDropDownList()
        Get
            Return {cboDataDirectory, cboMonitorDirectory, cboBackupDirectory, cboErrorDirectory, cboLogDirectory}
        End Get
    End Property

    Private Sub frmDataFileEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objRow As DataRow = Nothing

        For Each objDirectory As cctDirectoryDropDownList In Directories
            ' Every picker gets SetValue(True) before any stored value is assigned below.
            objDirectory.SetValue(True)
        Next
        ' A new record has nothing to load, so the pickers keep their initial state.
        If _DATA_FILE_ID = 0 Then Exit Sub

        ' Rows(0) is the single record for the ID. An ID with no record raises an exception here.
        objRow = objDataFile.GetRecord(New clsDataFileTable.KeysStructure With {.DATA_FILE_ID = _DATA_FILE_ID}).Rows(0)
        cboDataDirectory.DefaultValue = objRow("DATA_DIRECTORY").ToString()
        cboMonitorDirectory.DefaultValue = objRow("MONITOR_DIRECTORY").ToString()
        cboBackupDirectory.DefaultValue = objRow("BACKUP_DIRECTORY").ToString()
        cboErrorDirectory.DefaultValue = objRow("ERROR_DIRECTORY").ToString()
        cboLogDirectory.DefaultValue = objRow("LOG_DIRECTORY").ToString()
        txtDataFileName.DefaultValue = objRow("DATA_FILE_NAME").ToString()
        txtMonitorFileName.DefaultValue = objRow("MONITOR_FILE_NAME").ToString()
        txtBackupFileName.DefaultValue = objRow("BACKUP_FILE_NAME").ToString()
        txtErrorFileName.DefaultValue = objRow("ERROR_FILE_NAME").ToString()
        txtLogFileName.DefaultValue = objRow("LOG_FILE_NAME").ToString()
        txtRemark.DefaultValue = objRow("REMARK").ToString()
        numOrder.DefaultValue = NullToZeroInteger(objRow("ORDER_NUMBER"))
        ' The flag is stored as text, and only the exact text "True" checks the box.
        chkInvalid.DefaultValue = (objRow("INVALID_FLG").ToString() = "True")
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim objValues As New clsDataFileTable.ValuesStructure

        ' Only the data directory and the data file name are required. Every other directory and
        ' file name may be left empty.
        If String.IsNullOrEmpty(SelectedCode(cboDataDirectory)) OrElse String.IsNullOrEmpty(txtDataFileName.Text) Then
            MessageBox.Show("データのディレクトリとファイル名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Directories are stored as each picker's SelectedCode, the same value tested for
        ' emptiness above.
        objValues.DATA_DIRECTORY = SelectedCode(cboDataDirectory)
        objValues.MONITOR_DIRECTORY = SelectedCode(cboMonitorDirectory)
        objValues.BACKUP_DIRECTORY = SelectedCode(cboBackupDirectory)
        objValues.ERROR_DIRECTORY = SelectedCode(cboErrorDirectory)
        objValues.LOG_DIRECTORY = SelectedCode(cboLogDirectory)
        objValues.DATA_FILE_NAME = txtDataFileName.Text
        objValues.MONITOR_FILE_NAME = txtMonitorFileName.Text
        objValues.BACKUP_FILE_NAME = txtBackupFileName.Text
        objValues.ERROR_FILE_NAME = txtErrorFileName.Text
        objValues.LOG_FILE_NAME = txtLogFileName.Text
        objValues.REMARK = txtRemark.Text
        objValues.ORDER_NUMBER = CInt(numOrder.Value)
        ' Boolean.ToString gives "True" or "False", which matches the text compared on load and
        ' the 'False' filters in the master queries.
        objValues.INVALID_FLG = chkInvalid.Checked.ToString()

        ' ID 0 inserts a new record, and any other ID updates that record.
        If _DATA_FILE_ID = 0 Then
            objDataFile.InsRecord(objValues)
        Else
            objDataFile.UpdRecord(New clsDataFileTable.KeysStructure With {.DATA_FILE_ID = _DATA_FILE_ID}, objValues)
        End If
        ' When the form is shown with ShowDialog, setting DialogResult closes it with OK. A failed
        ' validation above exits first and keeps it open.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
