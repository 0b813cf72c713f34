Imports System.IO
Imports PrintExecute

Public Class PrintExecuteTests

    ''' <summary>
    ''' Each test starts from a new database. That database already has a config row and system
    ''' TRIAL with subsystem TRIAL01.
    ''' </summary>
    Public Sub New()
        NewDatabase()
    End Sub

    ''' <summary>
    ''' intID fills both the id column and the column just before the invalid flag. strInvalid is
    ''' stored as the text "True" or "False".
    ''' </summary>
    Private Shared Sub AddDataFile(ByVal intID As Integer, ByVal strInvalid As String)
        Execute("INSERT INTO data_file_table VALUES (?,'MONITOR','m.csv','DATA','d.csv','BACKUP','b.csv','ERROR','e.csv','LOG','l.log','',?,?)",
                intID, intID, strInvalid)
    End Sub

    ''' <summary>
    ''' Adds one valid and one invalid ('True') row each for plain reports and mail merge reports.
    ''' One layout, item and cell position link M01 to layout L01 of TRIAL/TRIAL01.
    ''' </summary>
    Private Shared Sub AddReports()
        AddDataFile(1, "False")
        Execute("INSERT INTO report_table VALUES ('TRIAL','TRIAL01','R01','レポート名０１','PDF','A4','0',0,0,1,'',1,'False')")
        Execute("INSERT INTO report_table VALUES ('TRIAL','TRIAL01','R02','無効レポート','PDF','A4','0',0,0,1,'',2,'True')")
        Execute("INSERT INTO mail_merge_layout_master VALUES ('TRIAL','TRIAL01','L01','請求書','seikyu.xlsx','',1,'False')")
        Execute("INSERT INTO mail_merge_layout_item_master VALUES ('TRIAL','TRIAL01','L01','I01','請求先','',1,'False')")
        Execute("INSERT INTO EXCEL_OUTPUT_LAYOUT_CELL_POS_MASTER VALUES ('TRIAL','TRIAL01','L01','I01','C01','請求先','B2',2,2,1)")
        Execute("INSERT INTO mail_merge_report_table VALUES ('TRIAL','TRIAL01','M01','請求書出力','REPORT','out.xlsx','LAYOUT','TRIAL','TRIAL01','L01',1,'',1,'False')")
        Execute("INSERT INTO mail_merge_report_table VALUES ('TRIAL','TRIAL01','M02','無効差し込み','REPORT','x.xlsx','LAYOUT','TRIAL','TRIAL01','L01',1,'',2,'True')")
    End Sub

    <Fact>
    Public Sub StatusRowShowsNameAndEachStatus()
        Dim objRecord As New uctPrintRecord("試用システム.試用サブシステム①.レポート名０１")
        Dim strShown As New List(Of String)
        ' Printed appears twice, and the second one comes after OnError.
        For Each objStatus In {uctPrintRecord.StatusNum.Accept, uctPrintRecord.StatusNum.Suspend, uctPrintRecord.StatusNum.Printing,
                               uctPrintRecord.StatusNum.Printed, uctPrintRecord.StatusNum.OnError, uctPrintRecord.StatusNum.Printed}
            objRecord.Status = objStatus
            strShown.Add(objRecord.lblStatus.Text)
        Next

        Assert.Equal("試用システム.試用サブシステム①.レポート名０１", objRecord.lblReportName.Text)
        ' 一度エラーになった行は、後の印刷済でもエラーのまま
        Assert.Equal({"再開", "停止", "印刷中", "印刷済", "エラー", "エラー"}, strShown)
        ' Besides the text, the error state also turns the status label red.
        Assert.Equal(Color.Red, objRecord.lblStatus.BackColor)
    End Sub

    <Fact>
    Public Sub ClickOnAPrintedRowOpensTheChosenFolder()
        ' The path returned by RecordCalls is the file in which the recorded xdg-open call leaves
        ' its argument.
        Dim strOpened As String = RecordCalls("xdg-open")
        AddReports()
        Dim objRecord As New uctPrintRecord("試用システム.試用サブシステム①.レポート名０１") With {.DataFileID = "1"}
        Dim strCaptions As String() = Nothing
        Dim strTitle As String = String.Empty

        ' While the row is Printing, a click opens no folder selector.
        objRecord.Status = uctPrintRecord.StatusNum.Printing
        Raise(objRecord.lblStatus, "Click")
        Assert.Empty(Application.OpenForms.OfType(Of frmFolderSelector)())

        objRecord.Status = uctPrintRecord.StatusNum.Printed
        WhenShown(Of frmFolderSelector)(
            Sub(f)
                strTitle = f.lblReportName.Text
                strCaptions = f.lstFolder.Items.Cast(Of String)().ToArray()
                ' In the listed order Data is 0, Monitor is 1 and Backup is 2. Index 2 therefore
                ' opens the backup folder, which is the path read back below.
                f.lstFolder.SelectedIndex = 2
                f.cmdOpen.PerformClick()
            End Sub)
        Raise(objRecord.lblStatus, "Click")
        ' The recorded call may finish after the click returns, so the test pumps messages until
        ' its file exists.
        PumpUntil(Function() File.Exists(strOpened))

        Assert.Equal("試用システム.試用サブシステム①.レポート名０１", strTitle)
        ' Each caption is a label with its directory in brackets. The data folder comes first,
        ' unlike the table's column order, where the monitor folder comes first.
        Assert.Equal({"データ(/tmp/PrintManager/Data/)", "監視(/tmp/PrintManager/Monitor/)", "バックアップ(/tmp/PrintManager/Backup/)",
                      "エラー(/tmp/PrintManager/Error/)", "ログ(/tmp/PrintManager/Log/)"}, strCaptions)
        Assert.Equal("/tmp/PrintManager/Backup/", File.ReadAllText(strOpened).Trim())
    End Sub

    ''' <summary>状態欄をクリックして開いたフォルダ選択の一覧を返す。</summary>
    Private Shared Function FolderCaptions(ByVal avRecord As uctPrintRecord) As String()
        ' The captions are read and the selector is closed from inside the handler. If the
        ' selector never shows, the result stays Nothing.
        Dim strCaptions As String() = Nothing
        WhenShown(Of frmFolderSelector)(
            Sub(f)
                strCaptions = f.lstFolder.Items.Cast(Of String)().ToArray()
                f.Close()
            End Sub)
        Raise(avRecord.lblStatus, "Click")
        Return strCaptions
    End Function

    <Fact>
    Public Sub MailMergeRowListsItsSevenFolders()
        AddReports()
        ' Only the keys pick the mail merge row. The caption is just the text the record displays.
        Dim objKeys As New clsMailMergeReportTable.KeysStructure With {.SYSTEM_CD = "TRIAL", .SUB_SYSTEM_CD = "TRIAL01", .REPORT_CD = "M01"}
        Dim objRecord As New uctPrintRecord("差し込み") With {.ReportCode = objKeys}

        ' OnError also allows the folder list. A mail merge row puts its layout and report folders
        ' ahead of the five data file folders, which makes seven.
        objRecord.Status = uctPrintRecord.StatusNum.OnError

        Assert.Equal({"レイアウト(/tmp/PrintManager/Layout/)", "帳票出力(/tmp/PrintManager/Report/)", "データ(/tmp/PrintManager/Data/)",
                      "監視(/tmp/PrintManager/Monitor/)", "バックアップ(/tmp/PrintManager/Backup/)", "エラー(/tmp/PrintManager/Error/)",
                      "ログ(/tmp/PrintManager/Log/)"}, FolderCaptions(objRecord))
    End Sub

    <Fact>
    Public Sub FolderListLeavesOutTheDirectoriesThatAreNotSet()
        ' Data file 3 sets only its DATA and LOG directories. The empty ones are left out of the
        ' list, which gives two captions.
        Execute("INSERT INTO data_file_table VALUES (3,'','','DATA','d.csv','','','','','LOG','l.log','',3,'False')")
        Dim objRecord As New uctPrintRecord("データとログのみ") With {.DataFileID = "3"}

        objRecord.Status = uctPrintRecord.StatusNum.Printed

        Assert.Equal({"データ(/tmp/PrintManager/Data/)", "ログ(/tmp/PrintManager/Log/)"}, FolderCaptions(objRecord))
    End Sub

    <Fact>
    Public Sub PublicQueriesGiveTheValidRowsTheDatabaseHolds()
        AddReports()
        ' Data file 2 is invalid, so no query below may return it.
        AddDataFile(2, "True")
        Execute("UPDATE data_file_table SET REMARK = '' WHERE DATA_FILE_ID = 2")

        ' 別のシステムのレイアウトを使う差し込み帳票
        Execute("INSERT INTO mail_merge_layout_master VALUES ('OTHER','OTHER01','L02','納品書','nohin.xls','',1,'False')")
        Execute("INSERT INTO mail_merge_layout_item_master VALUES ('OTHER','OTHER01','L02','I02','納品先','',1,'False')")
        Execute("INSERT INTO EXCEL_OUTPUT_LAYOUT_CELL_POS_MASTER VALUES ('OTHER','OTHER01','L02','I02','C01','納品先','C3',3,3,2)")
        ' M03 is a TRIAL report that uses a layout belonging to system OTHER.
        Execute("INSERT INTO mail_merge_report_table VALUES ('TRIAL','TRIAL01','M03','納品書出力','REPORT','n.xls','LAYOUT','OTHER','OTHER01','L02',1,'',3,'False')")

        Dim objMonitor As DataTable = New clsDataFileTable().GetMonitorData()
        Dim objReport As DataTable = New clsReportTable().GetReportData()
        Dim objMailMerge As DataTable = New clsMailMergeReportTable().GetReportData()
        Dim objExcel As DataTable = New clsMailMergeReportTable().GetExcelReportData()

        ' Single proves that data file 2 is excluded. DATA_FILE is the directory path joined with
        ' the file name.
        Assert.Equal("/tmp/PrintManager/Data/d.csv", objMonitor.Rows.Cast(Of DataRow)().Single()("DATA_FILE"))
        ' R02 is invalid, so only R01 is returned.
        Assert.Equal("レポート名０１", objReport.Rows.Cast(Of DataRow)().Single()("REPORT_NAME"))
        Assert.Equal("/tmp/PrintManager/Monitor/m.csv", objReport.Rows(0)("MONITOR_FILE"))
        Dim objRow As DataRow = objMailMerge.Rows(0)
        ' The xlsx layout is reported with OUTPUT_TYPE "XLS". The report and layout files are
        ' given as full paths.
        Assert.Equal({"請求書出力", "XLS", "/tmp/PrintManager/Report/out.xlsx", "/tmp/PrintManager/Layout/seikyu.xlsx"},
                     {objRow("REPORT_NAME"), objRow("OUTPUT_TYPE"), objRow("REPORT_FILE"), objRow("LAYOUT_FILE")})
        ' Invalid M02 is left out, while M03 appears even though its layout is in another system.
        Assert.Equal({"M01", "M03"}, objMailMerge.Rows.Cast(Of DataRow)().Select(Function(r) r("REPORT_CD")))
        ' Cell rows follow each report's own layout keys. That is how M03 gets C3 from
        ' OTHER/OTHER01/L02.
        Assert.Equal({"M01|請求先|B2", "M03|納品先|C3"}, objExcel.Rows.Cast(Of DataRow)().Select(Function(r) String.Format("{0}|{1}|{2}", r("REPORT_CD"), r("ITEM_NAME"), r("CELL_NAME"))))
    End Sub

    <Fact>
    Public Sub GetRecordWithoutKeysListsEveryRowAndWithKeysItsOwn()
        AddReports()
        Execute("INSERT INTO report_image_table VALUES ('TRIAL','TRIAL01','R01',1,'logo.png',0,50,0,30,'',1,'False')")
        Dim objImageKeys As New clsReportImageTable.KeysStructure With {.SYSTEM_CD = "TRIAL", .SUB_SYSTEM_CD = "TRIAL01", .REPORT_CD = "R01", .REPORT_IMAGE_ID = 1}

        ' Without keys every row is counted, invalid ones included. That gives 2 reports (R01,
        ' R02), 2 mail merge reports (M01, M02), and 1 each of data files, layouts, layout items
        ' and images.
        Assert.Equal({2, 1, 1, 1, 2, 1}, {New clsReportTable().GetRecord().Rows.Count, New clsDataFileTable().GetRecord().Rows.Count,
                                          New clsMailMergeLayoutMaster().GetRecord().Rows.Count, New clsMailMergeLayoutItemMaster().GetRecord().Rows.Count,
                                          New clsMailMergeReportTable().GetRecord().Rows.Count, New clsReportImageTable().GetRecord().Rows.Count})
        Assert.True(New clsReportImageTable().IsExist(objImageKeys))
        ' With keys, GetRecord returns the invalid R02 as well.
        Assert.Equal("R02", New clsReportTable().GetRecord(New clsReportTable.KeysStructure With {.SYSTEM_CD = "TRIAL", .SUB_SYSTEM_CD = "TRIAL01", .REPORT_CD = "R02"}).Rows(0)("REPORT_CD"))
    End Sub

    <Theory>
    <InlineData(Nothing, "TRIAL", 30)>
    <InlineData(10, "TRIAL", 20)>
    <InlineData(30, "OVER", -1)>
    Public Sub TrialCountsThirtyDaysFromFirstUse(intDaysAgo As Integer?, strExpected As String, intRemaind As Integer)
        ' The date modifier reads as, for example, "-10 days" and moves FIRST_USE_DATE back that
        ' many days. With Nothing, the database keeps no start date.
        If intDaysAgo.HasValue Then Execute("UPDATE config_table SET FIRST_USE_DATE = DATE('NOW', 'LOCALTIME', ?)", "-" & intDaysAgo & " days")
        Dim intCount As Integer = -1

        ' From the cases: no start date gives TRIAL with 30 days left, 10 days ago gives 20, and
        ' 30 days ago gives OVER with -1.
        Assert.Equal(strExpected, New clsConfigTable().GetStatus(intCount).ToString())
        Assert.Equal(intRemaind, intCount)
        ' In the fresh case GetStatus stores today as the first use date, while the other cases
        ' keep the shifted date.
        Assert.Equal(Today.AddDays(-If(intDaysAgo, 0)).ToString("yyyy-MM-dd"), Query("SELECT FIRST_USE_DATE FROM config_table").Rows(0)(0))
    End Sub

End Class
