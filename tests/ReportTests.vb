Imports System.IO
Imports PrintManager

''' <summary>印字項目マスタと帳票レイアウトデータ（帳票と、その項目・線・画像）</summary>
Public Class ReportTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly built
    ''' database holding exactly one data file row. The report test later picks row 0 of the data
    ''' file list, and the path it expects ends with this row's 'd.csv'.
    ''' </summary>
    Public Sub New()
        NewDatabase()
        Execute("INSERT INTO data_file_table VALUES (1,'MONITOR','m.csv','DATA','d.csv','BACKUP','b.csv','ERROR','e.csv','LOG','l.log','',1,'False')")
    End Sub

    <Fact>
    Public Sub PrintItemsAreMaintained()
        ' Filled inside the viewer callback and checked only after InViewer returns, because
        ' InViewer blocks until the viewer is closed.
        Dim strItems As String() = Nothing

        InViewer(New frmPrintItemViewer,
            Sub(v)
                ' Each WhenRowEdit is registered before the matching cmdAdd click, because the
                ' click opens the row editor modally and blocks until it closes.
                WhenRowEdit(Sub(f)
                                f.txtCode.Text = "P01"
                                f.txtName.Text = "請求先"
                            End Sub)
                v.cmdAdd.PerformClick()
                WhenRowEdit(Sub(f)
                                f.txtCode.Text = "P02"
                                f.txtName.Text = "金額"
                                f.numOrder.Value = 2
                            End Sub)
                v.cmdAdd.PerformClick()
                WhenRowEdit(Sub(f)
                                f.txtCode.Text = "P01"
                                f.txtName.Text = "重複"
                            End Sub)
                ' The third entry reuses code P01, so saving it raises the duplicate-code message.
                ' AnswerMessage records and closes that message, the editor stays open with
                ' DialogResult None, and WhenRowEdit then cancels it, leaving only two rows.
                AnswerMessage()
                v.cmdAdd.PerformClick()
                ' Each grid row becomes "code|name", for example "P01|請求先".
                strItems = v.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0}|{1}", r.Cells("コード").Value, r.Cells("印字項目名称").Value)).ToArray()
            End Sub)

        Assert.Equal({"P01|請求先", "P02|金額"}, strItems)
        Assert.Equal({"このコードは既に登録されています。"}, Messages)
    End Sub

    <Fact>
    Public Sub ReportIsMadeEditedAndDeletedWithItsItemsLinesAndImages()
        ' P03 is used only when the item is edited, and P02 is later removed from the master
        ' before the report is deleted.
        Execute("INSERT INTO PRINT_ITEM_MASTER VALUES ('P01','請求先','',1,'False'), ('P02','金額','',2,'False'), ('P03','宛名','',3,'False')")
        Dim strReports As String() = Nothing
        Dim objItemColor As Color
        ' The caller's culture is saved here and restored in Finally, so a failing assertion
        ' inside cannot leave de-DE set for later tests.
        Dim objCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

        ' 小数点がコンマのロケールで作る
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            InViewer(New frmReportViewer,
                Sub(v)
                    ' 作る：項目 2 つ、線 1 本、画像 1 つ
                    WhenShown(Of frmReportEdit)(
                        Sub(f)
                            f.txtReportCode.Text = "R01"
                            f.txtReportName.Text = "請求書"
                            f.cboPrinter.SelectedItem = "PDF"
                            f.cboPaperSize.Text = "A4"
                            ' Orientation value "1" is shown as 横 in the viewer grid, as the
                            ' assertion on strReports expects.
                            f.cboOrientation.SelectedValue = "1"
                            f.numOffsetX.Value = 3
                            ' The picker handler is registered before cmdDataFile is clicked, and
                            ' it double-clicks row 0, the single data file inserted by the
                            ' constructor.
                            WhenShown(Of frmDataFileViewer)(Sub(d) DoubleClickRow(d.DataGridView1, 0))
                            f.cmdDataFile.PerformClick()
                            WhenRowEdit(Sub(r)
                                            r.cboItem.SelectedValue = "P01"
                                            ' 10.5D is entered while the decimal separator is a
                                            ' comma, yet the row check below expects the value
                                            ' "10.5" in the database.
                                            r.numX1.Value = 10.5D
                                            r.numY1.Value = 20
                                            r.ColorValue = "#FF0000"
                                            r.uctStyle.FontStyle = 5
                                        End Sub)
                            f.cmdItemAdd.PerformClick()
                            WhenRowEdit(Sub(r)
                                            r.cboItem.SelectedValue = "P02"
                                            r.txtValue.Text = "合計"
                                        End Sub)
                            f.cmdItemAdd.PerformClick()
                            f.tabParts.SelectedTab = f.tabLine
                            WhenRowEdit(Sub(r)
                                            r.cboLineType.SelectedValue = "1"
                                            r.numX2.Value = 100.5D
                                            r.numSize.Value = 2
                                        End Sub)
                            f.cmdLineAdd.PerformClick()
                            f.tabParts.SelectedTab = f.tabImage
                            WhenRowEdit(Sub(r)
                                            r.txtValue.Text = "logo.png"
                                            r.numX2.Value = 50.5D
                                            r.numY2.Value = 30
                                        End Sub)
                            f.cmdImageAdd.PerformClick()
                            f.tabParts.SelectedTab = f.tabItem
                            ' The color column's formatting is triggered directly for row 0. The
                            ' resulting BackColor is later compared with pure red, the color
                            ' parsed from "#FF0000".
                            Dim objFormat As New DataGridViewCellFormattingEventArgs(f.grdItem.Columns("色").Index, 0, "", GetType(String), New DataGridViewCellStyle())
                            Raise(f.grdItem, "CellFormatting", objFormat)
                            objItemColor = objFormat.CellStyle.BackColor
                            ' Saving closes the edit dialog. Its handler was registered before
                            ' v.cmdAdd below, which is the click that opens the dialog.
                            f.cmdSave.PerformClick()
                        End Sub)
                    v.cmdAdd.PerformClick()
                    strReports = v.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Format("{0}|{1}|{2}", r.Cells("コード").Value, r.Cells("向き").Value, r.Cells("データファイル").Value)).ToArray()
                End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = objCulture
        End Try

        Assert.Equal({"R01|横|/tmp/PrintManager/Data/d.csv"}, strReports)
        ' The 3 comes from numOffsetX and the 1 from the orientation. The empty field between
        ' "|1|" and "|0|" is a NULL column, which Values joins as an empty string.
        Assert.Equal({"TRIAL|TRIAL01|R01|請求書|PDF|A4|1|3|0|1||0|False"}, Values("SELECT * FROM report_table"))
        Assert.Equal({"P01||10.5|20|5|#FF0000", "P02|合計|0|0|0|#000000"}, Values("SELECT REPORT_ITEM_CD, FIXED_STRING, X_POS, Y_POS, FONT_STYLE, FONT_COLOR FROM report_item_table ORDER BY 1"))
        ' X1 is 0 because only X2, the size and the line type were set in the line editor.
        Assert.Equal({"1|1|0|100.5|2|False"}, Values("SELECT REPORT_LINE_ID, LINE_TYPE, X1_POS, X2_POS, LINE_THICKNESS, INVALID_FLG FROM report_line_table"))
        Assert.Equal({"1|logo.png|50.5|30"}, Values("SELECT REPORT_IMAGE_ID, FILE_NAME, X2_POS, Y2_POS FROM report_image_table"))
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), objItemColor.ToArgb())
        ' Single throws unless the report query returns exactly one row for the saved report.
        Dim objData As DataRow = New PrintExecute.clsReportTable().GetReportData().Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"試用システム", "請求書", "横", "/tmp/PrintManager/Data/d.csv"}, {objData("SYSTEM_NAME"), objData("REPORT_NAME"), objData("ORIENTATION"), objData("DATA_FILE")})

        ' 直す：項目 P01 を P03 に変え（REPORT_ITEM_CD_ORG で更新）、線を消す
        InViewer(New frmReportViewer,
            Sub(v)
                ' Registered before the viewer row is double-clicked, because that double-click
                ' opens the edit dialog for R01.
                WhenShown(Of frmReportEdit)(
                    Sub(f)
                        f.txtReportName.Text = "請求書２"
                        ' The row-editor handler must be waiting before item row 0 is
                        ' double-clicked, since the double-click opens it modally.
                        WhenRowEdit(Sub(r) r.cboItem.SelectedValue = "P03")
                        DoubleClickRow(f.grdItem, 0)
                        f.tabParts.SelectedTab = f.tabLine
                        SelectRow(f.grdLine, 0)
                        f.cmdLineDelete.PerformClick()
                        f.cmdSave.PerformClick()
                    End Sub)
                DoubleClickRow(v.DataGridView1, 0)
            End Sub)

        Assert.Equal({"請求書２"}, Values("SELECT REPORT_NAME FROM report_table"))
        ' P03 keeps P01's text, position, style and color, so the existing row was updated in
        ' place and not re-created with defaults like P02's.
        Assert.Equal({"P02|合計|0|0|0|#000000", "P03||10.5|20|5|#FF0000"}, Values("SELECT REPORT_ITEM_CD, FIXED_STRING, X_POS, Y_POS, FONT_STYLE, FONT_COLOR FROM report_item_table ORDER BY 1"))
        Assert.Empty(Values("SELECT * FROM report_line_table"))

        ' 消す：帳票とその項目・画像（印字項目マスタから消えた P02 の項目も）
        Execute("DELETE FROM PRINT_ITEM_MASTER WHERE PRINT_ITEM_CD = 'P02'")
        InViewer(New frmReportViewer,
            Sub(v)
                ' DeleteRow answers Yes to the confirmation. The UNION ALL check below shows that
                ' items and images go too, including P02, which is no longer in the master.
                DeleteRow(v.DataGridView1, 0, v.cmdDelete)
            End Sub)

        Assert.Empty(Values("SELECT REPORT_CD FROM report_table UNION ALL SELECT REPORT_CD FROM report_item_table UNION ALL SELECT REPORT_CD FROM report_image_table"))
    End Sub

    <Fact>
    Public Sub ReportDialogFillsItsListsWithoutChangingTheDefaultPrinter()
        ' A stub lpoptions placed first on PATH writes to this file only when it is run, so a
        ' missing file shows it was never called.
        Dim strCalled As String = RecordCalls("lpoptions")
        Dim strOrientation As String = Nothing

        WhenShown(Of frmReportEdit)(
            Sub(f)
                f.cboOrientation.DefaultValue("ORIENTATION") = "1"
                ' Captures the displayed text and the IsEdit flag right after the default value is
                ' set.
                strOrientation = f.cboOrientation.Text & "|" & f.cboOrientation.IsEdit
                f.Close()
            End Sub)
        ' The WhenShown handler above closes this dialog once it is shown, so ShowDialog returns.
        ' The printer combo is then checked while the form is still inside Using and not yet
        ' disposed.
        Using objEdit As New frmReportEdit("TRIAL", "TRIAL01", "")
            objEdit.ShowDialog()
            objEdit.cboPrinter.SetPrinterName()
            Assert.Equal("PDF", objEdit.cboPrinter.Text)
        End Using

        Assert.False(File.Exists(strCalled))
        Assert.Equal("横|False", strOrientation)
    End Sub

    <Fact>
    Public Sub ReportWithoutANameIsNotSaved()
        InViewer(New frmReportViewer,
            Sub(v)
                WhenShown(Of frmReportEdit)(
                    Sub(f)
                        f.txtReportCode.Text = "R01"
                        ' Registered before the save so that the required-field message is
                        ' recorded and closed. Cancel then closes the dialog that the rejected
                        ' save left open.
                        AnswerMessage()
                        f.cmdSave.PerformClick()
                        f.cmdCancel.PerformClick()
                    End Sub)
                v.cmdAdd.PerformClick()
            End Sub)

        Assert.Equal({"必須項目を入力してください。"}, Messages)
        Assert.Empty(Values("SELECT * FROM report_table"))
    End Sub

End Class
