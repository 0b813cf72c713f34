Imports PrintManager

''' <summary>差し込みレイアウトファイルマスタ（項目つき）と差し込み帳票データ</summary>
Public Class MailMergeTests

    ''' <summary>
    ''' Each test gets a new database plus data file row 1. The report edit form later picks that
    ''' row from its data file list.
    ''' </summary>
    Public Sub New()
        NewDatabase()
        Execute("INSERT INTO data_file_table VALUES (1,'MONITOR','m.csv','DATA','d.csv','BACKUP','b.csv','ERROR','e.csv','LOG','l.log','',1,'False')")
    End Sub

    ''' <summary>
    ''' The row editor handler is set up before the Add click opens the editor. If Save leaves
    ''' DialogResult at None, the code was refused and the editor stayed open, so Cancel closes it.
    ''' </summary>
    Private Shared Sub AddItem(ByVal avForm As frmMailMergeLayoutEdit, ByVal strCode As String, ByVal strName As String)
        WhenShown(Of frmRowEdit)(
            Sub(r)
                r.txtCode.Text = strCode
                r.txtName.Text = strName
                r.cmdSave.PerformClick()
                If r.DialogResult = DialogResult.None Then r.cmdCancel.PerformClick()
            End Sub)
        ' 同じ項目コードは断られる
        If avForm.grdItem.Rows.Cast(Of DataGridViewRow)().Any(Function(r) r.Cells("ITEM_CD").Value.ToString() = strCode) Then AnswerMessage()
        ' The click comes after both the editor handler and any message answer are in place.
        avForm.cmdItemAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' The layout name is the code plus a fixed suffix. Each item code is added through AddItem, so
    ''' a repeated code in strItems exercises the refusal path.
    ''' </summary>
    Private Shared Sub AddLayout(ByVal avViewer As frmMailMergeLayoutViewer, ByVal strCode As String, ByVal strFile As String, ParamArray strItems() As String)
        WhenShown(Of frmMailMergeLayoutEdit)(
            Sub(f)
                f.txtLayoutCode.Text = strCode
                f.txtLayoutName.Text = strCode & "の名称"
                f.txtLayoutFileName.Text = strFile
                For Each strItem As String In strItems
                    AddItem(f, strItem, strItem & "のシート")
                Next
                ' Save is clicked only after every item has been added, so the items are saved
                ' together with the layout.
                f.cmdSave.PerformClick()
            End Sub)
        avViewer.cmdAdd.PerformClick()
    End Sub

    <Fact>
    Public Sub LayoutsAreMaintainedWithTheirItems()
        Dim strLayouts As String() = Nothing

        InViewer(New frmMailMergeLayoutViewer,
            Sub(v)
                ' I01 is given twice. The second one is refused with the duplicate message, so L01
                ' ends up holding only I01 and I02.
                AddLayout(v, "L01", "seikyu.xlsx", "I01", "I02", "I01")
                AddLayout(v, "L02", "nohin.docx", "I01")
                ' L01：I02 のシート名称を変え、I01 を消す
                WhenShown(Of frmMailMergeLayoutEdit)(
                    Sub(f)
                        ' This handler renames the item that the double-click on row 1 opens. The
                        ' final table shows that row is I02.
                        WhenShown(Of frmRowEdit)(
                            Sub(r)
                                r.txtName.Text = "金額"
                                r.cmdSave.PerformClick()
                            End Sub)
                        DoubleClickRow(f.grdItem, 1)
                        ' Row 0, which holds I01, is then selected and removed before the layout
                        ' is saved.
                        SelectRow(f.grdItem, 0)
                        f.cmdItemDelete.PerformClick()
                        f.cmdSave.PerformClick()
                    End Sub)
                ' The double-click on row 0 opens L01, which the editor handler above serves.
                DoubleClickRow(v.DataGridView1, 0)
                ' 無効区分が設定に無い項目も、レイアウトとともに消える
                Execute("INSERT INTO mail_merge_layout_item_master VALUES ('TRIAL','TRIAL01','L02','I09','旧','',0,'')")
                DeleteRow(v.DataGridView1, 1, v.cmdDelete)
                strLayouts = v.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0}|{1}", r.Cells("コード").Value, r.Cells("レイアウトファイル名").Value)).ToArray()
            End Sub)

        Assert.Equal({"L01|seikyu.xlsx"}, strLayouts)
        Assert.Equal({"このコードは既に登録されています。", "選択した行を削除しますか？"}, Messages)
        ' Only I02 of L01 remains, carrying its new sheet name.
        Assert.Equal({"TRIAL|TRIAL01|L01|I02|金額||0|False"}, Values("SELECT * FROM mail_merge_layout_item_master"))
    End Sub

    <Fact>
    Public Sub MailMergeReportIsMadeEditedAndDeleted()
        ' Layout L01 exists so the report form's layout combo can select it.
        Execute("INSERT INTO mail_merge_layout_master VALUES ('TRIAL','TRIAL01','L01','請求書','seikyu.xlsx','',1,'False')")

        InViewer(New frmMailMergeReportViewer,
            Sub(v)
                WhenShown(Of frmMailMergeReportEdit)(
                    Sub(f)
                        f.txtReportCode.Text = "M01"
                        f.txtReportName.Text = "請求書出力"
                        f.cboReportDirectory.SelectedValue = "REPORT"
                        f.txtReportFileName.Text = "out.xlsx"
                        f.cboLayoutDirectory.SelectedValue = "LAYOUT"
                        f.cboLayout.SelectedValue = "L01"
                        ' The data file picker handler is set up before its button is clicked.
                        ' Double-clicking row 0 picks data file 1, which the stored DATA_FILE_ID
                        ' confirms.
                        WhenShown(Of frmDataFileViewer)(Sub(d) DoubleClickRow(d.DataGridView1, 0))
                        f.cmdDataFile.PerformClick()
                        f.cmdSave.PerformClick()
                    End Sub)
                v.cmdAdd.PerformClick()
                ' This editor reuses code M01. Save is refused with the duplicate message and the
                ' form stays open, so Cancel closes it.
                WhenShown(Of frmMailMergeReportEdit)(
                    Sub(f)
                        f.txtReportCode.Text = "M01"
                        f.txtReportName.Text = "重複"
                        AnswerMessage()
                        f.cmdSave.PerformClick()
                        f.cmdCancel.PerformClick()
                    End Sub)
                v.cmdAdd.PerformClick()
                ' This handler serves the editor that the double-click on row 0 opens, and it
                ' changes only the name. The assertion shows every other field of M01 is kept.
                WhenShown(Of frmMailMergeReportEdit)(
                    Sub(f)
                        f.txtReportName.Text = "請求書出力２"
                        f.cmdSave.PerformClick()
                    End Sub)
                DoubleClickRow(v.DataGridView1, 0)
            End Sub)

        Assert.Equal({"M01|請求書出力２|REPORT|out.xlsx|LAYOUT|TRIAL|TRIAL01|L01|1"},
                     Values("SELECT REPORT_CD, REPORT_NAME, REPORT_DIRECTORY, REPORT_FILE_NAME, LAYOUT_DIRECTORY, LAYOUT_SYSTEM_CD, LAYOUT_SUB_SYSTEM_CD, LAYOUT_CD, DATA_FILE_ID FROM mail_merge_report_table"))
        Assert.Equal({"このコードは既に登録されています。"}, Messages)

        InViewer(New frmMailMergeReportViewer,
            Sub(v)
                ' A second viewer deletes the only report row, with its confirmation answered by
                ' DeleteRow.
                DeleteRow(v.DataGridView1, 0, v.cmdDelete)
            End Sub)
        Assert.Empty(Values("SELECT * FROM mail_merge_report_table"))
    End Sub

End Class
