''' <summary>
''' PrintExecute の使用例。PrintManager.db の有効な帳票ごとに印刷状態の行を出し、印刷が終わったものとして印刷済にする。
''' </summary>
Module modExample

    <STAThread()>
    Sub Main()
        ' The demonstration window is built entirely in code.
        Dim frmMain As New Form With {.Text = "PrintExecute", .ClientSize = New Size(680, 320)}
        ' A top-down flow without wrapping puts one record per line, and AutoScroll adds a
        ' scrollbar once the records are taller than the 320-pixel client area.
        Dim pnlRecord As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown,
                                                  .WrapContents = False, .AutoScroll = True}
        frmMain.Controls.Add(pnlRecord)

        ' Data-file reports are identified by DATA_FILE_ID.
        For Each objRow As DataRow In New clsReportTable().GetReportData().Rows
            pnlRecord.Controls.Add(New uctPrintRecord(ReportName(objRow)) With {.DataFileID = objRow("DATA_FILE_ID").ToString()})
        Next

        ' Mail-merge reports have no data file ID and are identified by the three codes instead.
        For Each objRow As DataRow In New clsMailMergeReportTable().GetReportData().Rows
            Dim objKeys As New clsMailMergeReportTable.KeysStructure With {
                .SYSTEM_CD = objRow("SYSTEM_CD").ToString(),
                .SUB_SYSTEM_CD = objRow("SUB_SYSTEM_CD").ToString(),
                .REPORT_CD = objRow("REPORT_CD").ToString()}
            pnlRecord.Controls.Add(New uctPrintRecord(ReportName(objRow)) With {.ReportCode = objKeys})
        Next

        ' The panel holds only uctPrintRecord controls, so the typed loop variable always casts.
        For Each objRecord As uctPrintRecord In pnlRecord.Controls
            objRecord.Status = uctPrintRecord.StatusNum.Printed
        Next

        Application.Run(frmMain)
    End Sub

    Private Function ReportName(ByVal avRow As DataRow) As String
        ' SYSTEM_NAME "A", SUB_SYSTEM_NAME "B" and REPORT_NAME "C" give "A.B.C". A DBNull column
        ' formats as empty text.
        Return String.Format("{0}.{1}.{2}", avRow("SYSTEM_NAME"), avRow("SUB_SYSTEM_NAME"), avRow("REPORT_NAME"))
    End Function

End Module
