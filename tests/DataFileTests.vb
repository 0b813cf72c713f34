Imports PrintManager

''' <summary>
''' xUnit creates a new instance for each test, so every Fact starts from the fresh database that
''' NewDatabase creates.
''' </summary>
Public Class DataFileTests

    Public Sub New()
        NewDatabase()
    End Sub

    ''' <summary>編集画面が開いたら、データとログの欄を入れて保存する。</summary>
    Private Shared Sub WhenEditing(ByVal strDataFile As String, Optional ByVal strRemark As String = Nothing)
        ' Registered before the click that opens the editor, because the editor opens modally
        ' inside that click.
        WhenShown(Of frmDataFileEdit)(
            Sub(f)
                f.cboDataDirectory.SelectedValue = "DATA"
                f.txtDataFileName.Text = strDataFile
                f.cboLogDirectory.SelectedValue = "LOG"
                f.txtLogFileName.Text = "print.log"
                If strRemark IsNot Nothing Then f.txtRemark.Text = strRemark
                ' Every saved row gets order 3, which the ORDER_NUMBER assertion checks later.
                f.numOrder.Text = "3"
                f.cmdSave.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub AddEditAndDeleteDataFiles()
        Dim strAdded As String() = Nothing
        Dim strEdited As String() = Nothing
        Dim strDeleted As String() = Nothing

        InViewer(New frmDataFileViewer(frmDataFileViewer.WakeStatus.EDIT),
            Sub(v)
                WhenEditing("a.csv")
                v.cmdAdd.PerformClick()
                WhenEditing("b.csv")
                v.cmdAdd.PerformClick()
                ' Each row is captured as its three columns joined with "|"; an empty remark
                ' leaves a trailing "|".
                strAdded = GridRows(v.DataGridView1, "データファイル", "ログファイル", "備考")

                WhenEditing("a2.csv", "修正")
                ' Double-clicking row 0 opens a.csv for editing, which is renamed a2.csv with the
                ' remark "修正".
                DoubleClickRow(v.DataGridView1, 0)
                strEdited = GridRows(v.DataGridView1, "データファイル", "ログファイル", "備考")

                ' Row 1 (b.csv) is deleted through the confirmation prompt that Messages records.
                DeleteRow(v.DataGridView1, 1, v.cmdDelete)
                strDeleted = GridRows(v.DataGridView1, "データファイル", "ログファイル", "備考")
            End Sub)

        ' The directory key "DATA" shows up as /tmp/PrintManager/Data and "LOG" as
        ' /tmp/PrintManager/Log.
        Assert.Equal({"/tmp/PrintManager/Data/a.csv|/tmp/PrintManager/Log/print.log|", "/tmp/PrintManager/Data/b.csv|/tmp/PrintManager/Log/print.log|"}, strAdded)
        Assert.Equal({"/tmp/PrintManager/Data/a2.csv|/tmp/PrintManager/Log/print.log|修正", "/tmp/PrintManager/Data/b.csv|/tmp/PrintManager/Log/print.log|"}, strEdited)
        Assert.Equal({"/tmp/PrintManager/Data/a2.csv|/tmp/PrintManager/Log/print.log|修正"}, strDeleted)
        Assert.Equal({"3"}, Values("SELECT ORDER_NUMBER FROM data_file_table"))
        ' The delete confirmation is the only message shown during the whole run.
        Assert.Equal({"選択した行を削除しますか？"}, Messages)
        ' 保存した行は、監視の対象（INVALID_FLG 'False'）になる
        Assert.Equal("/tmp/PrintManager/Data/a2.csv", New PrintExecute.clsDataFileTable().GetMonitorData().Rows(0)("DATA_FILE"))
    End Sub

    <Fact>
    Public Sub EmptyDataFileNameIsRefused()
        Dim bolOpen As Boolean

        InViewer(New frmDataFileViewer(frmDataFileViewer.WakeStatus.EDIT),
            Sub(v)
                WhenShown(Of frmDataFileEdit)(
                    Sub(f)
                        f.cboDataDirectory.SelectedValue = "DATA"
                        ' The error message is answered in advance so the refused save does not
                        ' block on a modal box.
                        AnswerMessage()
                        f.cmdSave.PerformClick()
                        ' The editor is still visible after the refused save; Cancel then closes
                        ' it so the viewer can finish.
                        bolOpen = f.Visible
                        f.cmdCancel.PerformClick()
                    End Sub)
                v.cmdAdd.PerformClick()
            End Sub)

        Assert.True(bolOpen)
        Assert.Equal({"データのディレクトリとファイル名を入力してください。"}, Messages)
        ' SQLite returns COUNT(*) as a 64-bit value, hence 0L.
        Assert.Equal(0L, Query("SELECT COUNT(*) FROM data_file_table").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SelectorHandsTheChosenDataFileOn()
        ' IDs 7 and 9 get orders 1 and 2, so grid row 1 is expected to be ID 9.
        Execute("INSERT INTO data_file_table VALUES (7,'','','DATA','a.csv','','','','','','','',1,'False')")
        Execute("INSERT INTO data_file_table VALUES (9,'','','DATA','b.csv','','','','','','','',2,'False')")
        ' In SELECTOR mode the viewer picks a file instead of editing, and the edit buttons stay
        ' hidden.
        Dim objViewer As New frmDataFileViewer(frmDataFileViewer.WakeStatus.SELECTOR)
        Dim strMessage As String = String.Empty
        Dim bolEdit As Boolean

        WhenShown(Of frmDataFileViewer)(
            Sub(v)
                strMessage = v.lblMessage.Text
                bolEdit = v.cmdAdd.Visible
                DoubleClickRow(v.DataGridView1, 1)
            End Sub)

        ' The double-click ends the dialog with OK, and DATA_FILE_ID 9 shows that the second row
        ' was handed on.
        Assert.Equal(DialogResult.OK, objViewer.ShowDialog())
        Assert.Equal(9, objViewer.DATA_FILE_ID)
        Assert.Equal("データ指定：グリッド行ダブルクリック", strMessage)
        Assert.False(bolEdit)
    End Sub

End Class
