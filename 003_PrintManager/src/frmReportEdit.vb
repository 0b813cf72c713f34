''' <summary>
''' 帳票の追加・修正。帳票の項目・線・画像はグリッドで追加・削除し、行のダブルクリックで修正する。保存で帳票と、
''' 追加・修正・削除した行をまとめて書く（行の状態は DataRow で、修正前の項目コードは REPORT_ITEM_CD_ORG で分かる）。
''' </summary>
Public Class frmReportEdit

    Private objReport As New clsReportTable
    Private objItem As New clsReportItemTable
    Private objLine As New clsReportLineTable
    Private objImage As New clsReportImageTable

    ''' <summary>帳票のキー（REPORT_CD が空なら追加）</summary>
    Private objKeys As clsReportTable.KeysStructure
    ''' <summary>
    ''' Fixed in the constructor from whether REPORT_CD is empty. It decides insert versus update
    ''' and whether the duplicate check runs.
    ''' </summary>
    Private ReadOnly bolNew As Boolean
    ''' <summary>
    ''' 0 means no data file. The value is set only through SetDataFile and saved unchanged.
    ''' </summary>
    Private _DATA_FILE_ID As Integer = 0

    ''' <summary>
    ''' Working copies of the report's items, lines and images. Grid edits only change row states,
    ''' and SaveItems, SaveLines and SaveImages turn them into database writes after the report is
    ''' saved.
    ''' </summary>
    Private objItems As DataTable
    Private objLines As DataTable
    Private objImages As DataTable

    Friend Sub New(ByVal avSYSTEM_CD As String, ByVal avSUB_SYSTEM_CD As String, ByVal avREPORT_CD As String)
        InitializeComponent()
        objKeys = New clsReportTable.KeysStructure With {.SYSTEM_CD = avSYSTEM_CD, .SUB_SYSTEM_CD = avSUB_SYSTEM_CD, .REPORT_CD = avREPORT_CD}
        bolNew = String.IsNullOrEmpty(avREPORT_CD)
    End Sub

    Private Sub frmReportEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stays Nothing for a new report. The test further down uses it to decide whether to fill
        ' the fields.
        Dim objRow As DataRow = Nothing

        lblMessage.Text = DataGridViewEnterMessage
        cboOrientation.SetValue("ORIENTATION")
        If Not bolNew Then
            ' Editing requires an existing report record, because Rows(0) is read with no count
            ' check.
            objRow = objReport.GetRecord(objKeys).Rows(0)
            ' The stored printer name is given to the combo before SetPrinterName fills the
            ' printer list.
            cboPrinter.DefaultPrinter = objRow("PRINTER_NAME").ToString()
        End If
        cboPrinter.SetPrinterName()
        ' Paper sizes depend on the printer, so the printer name is passed on once a printer is in
        ' place. The SelectedIndexChanged handler keeps them in step afterwards.
        cboPaperSize.PrinterName = cboPrinter.Text

        If objRow IsNot Nothing Then
            txtReportCode.DefaultValue = objKeys.REPORT_CD
            txtReportCode.ReadOnly = True
            txtReportName.DefaultValue = objRow("REPORT_NAME").ToString()
            ' Assigned after the paper size list has been given its printer name.
            cboPaperSize.Text = objRow("PAPER_SIZE").ToString()
            cboOrientation.SelectedValue = objRow("ORIENTATION").ToString()
            numOffsetX.DefaultValue = NullToZeroInteger(objRow("OFFSET_X"))
            numOffsetY.DefaultValue = NullToZeroInteger(objRow("OFFSET_Y"))
            ' A null DATA_FILE_ID becomes 0, which shows an empty data file path.
            SetDataFile(NullToZeroInteger(objRow("DATA_FILE_ID")))
            txtRemark.DefaultValue = objRow("REMARK").ToString()
            numOrder.DefaultValue = NullToZeroInteger(objRow("ORDER_NUMBER"))
            chkInvalid.DefaultValue = (objRow("INVALID_FLG").ToString() = "True")
        End If

        ' All three child tables use the report's key. For a new report REPORT_CD is empty when
        ' the queries run.
        objItems = objSQLite.GetDataTable(objItem.GetViewerSql(New clsReportItemTable.KeysStructure With {
                                              .SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .REPORT_CD = objKeys.REPORT_CD}))
        objLines = objSQLite.GetDataTable(objLine.GetViewerSql(New clsReportLineTable.KeysStructure With {
                                              .SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .REPORT_CD = objKeys.REPORT_CD}))
        objImages = objSQLite.GetDataTable(objImage.GetViewerSql(New clsReportImageTable.KeysStructure With {
                                               .SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD, .REPORT_CD = objKeys.REPORT_CD}))
        ' Each grid is bound to its working DataTable, so grid edits and table row states stay in
        ' step.
        frmBase.ShowList(grdItem, objItems)
        frmBase.ShowList(grdLine, objLines)
        frmBase.ShowList(grdImage, objImages)
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' Changing printers reloads the paper size list for the new printer.
        cboPaperSize.PrinterName = cboPrinter.Text
    End Sub

    Private Sub SetDataFile(ByVal avDATA_FILE_ID As Integer)
        _DATA_FILE_ID = avDATA_FILE_ID
        txtDataFile.Text = frmDataFileViewer.DataFileName(avDATA_FILE_ID)
    End Sub

    Private Sub cmdDataFile_Click(sender As Object, e As EventArgs) Handles cmdDataFile.Click
        Using objForm As New frmDataFileViewer(frmDataFileViewer.WakeStatus.SELECTOR)
            If objForm.ShowDialog(Me) = DialogResult.OK Then SetDataFile(objForm.DATA_FILE_ID)
        End Using
    End Sub

    ''' <summary>色の列（色）に、続く列が持つ色を出す。</summary>
    Private Sub grdColor_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grdItem.CellFormatting, grdLine.CellFormatting
        ' Serves both the item grid and the line grid.
        Dim objGrid As DataGridView = CType(sender, DataGridView)
        Dim strColor As String = String.Empty

        ' Only data cells of the column named 色 are coloured. Header rows and every other column
        ' pass through untouched.
        If e.RowIndex < 0 OrElse objGrid.Columns(e.ColumnIndex).Name <> "色" Then Exit Sub
        ' The colour text is read from the column right after 色, so the two columns must stay
        ' adjacent.
        strColor = objGrid.Rows(e.RowIndex).Cells(e.ColumnIndex + 1).Value.ToString()
        ' ColorTranslator.FromHtml accepts forms such as "#FF0000", which paints the cell red. An
        ' empty value leaves the cell's colour as it is.
        If Not String.IsNullOrEmpty(strColor) Then e.CellStyle.BackColor = ColorTranslator.FromHtml(strColor)
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdItemDelete.Click, cmdLineDelete.Click, cmdImageDelete.Click
        ' The grid is found as the first DataGridView in the button's parent container. For
        ' example, cmdLineDelete acts on the grid it shares a parent with, so each delete button
        ' must sit beside its own grid.
        Dim objRow As DataRow = SelectedDataRow(CType(sender, Control).Parent.Controls.OfType(Of DataGridView)().First())
        ' A row loaded from the database is only marked Deleted until save. A row added in this
        ' session is removed outright.
        If objRow IsNot Nothing Then objRow.Delete()
    End Sub

    Private Sub cmdItemAdd_Click(sender As Object, e As EventArgs) Handles cmdItemAdd.Click
        EditItem(Nothing)
    End Sub

    Private Sub grdItem_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdItem.CellDoubleClick
        If e.RowIndex >= 0 Then EditItem(SelectedDataRow(grdItem))
    End Sub

    ''' <summary>項目（印字項目、固定文字列、位置、フォント、色）を追加・修正する。</summary>
    Private Sub EditItem(ByVal avRow As DataRow)
        Using objForm As New frmRowEdit(tabItem.Text)
            With objForm
                .ShowField(.cboItem, "印字項目")
                .ShowField(.txtValue, "固定文字列")
                .ShowField(.numX1, "X座標")
                .ShowField(.numY1, "Y座標")
                .ShowField(.cboFontName, "フォント名")
                .ShowField(.numSize, "サイズ")
                .ShowField(.uctStyle, "装飾")
                .ShowField(.cmdColor, "色")
                .ShowRowFields()
            End With
            AddHandler objForm.Filling,
                Sub()
                    With objForm
                        ' Combo lists and defaults (size 10, no colour) are set on every fill. A
                        ' new item stops here with those defaults.
                        .cboItem.SetDataTable(New clsPrintItemMaster().GetComboList())
                        .cboFontName.SetValue("FONT_NAME")
                        .numSize.Value = 10
                        .ColorValue = String.Empty
                        If avRow Is Nothing Then Exit Sub
                        .cboItem.SelectedValue = avRow("REPORT_ITEM_CD").ToString()
                        .txtValue.Text = avRow("固定文字列").ToString()
                        .numX1.Value = CDec(avRow("X座標"))
                        .numY1.Value = CDec(avRow("Y座標"))
                        .cboFontName.SelectedValue = avRow("FONT_NAME").ToString()
                        ' The size is read from the ｻｲｽﾞ column, and the same name is used when
                        ' saving.
                        .numSize.Value = CDec(avRow("ｻｲｽﾞ"))
                        .uctStyle.FontStyle = CInt(avRow("FONT_STYLE"))
                        .ColorValue = avRow("FONT_COLOR").ToString()
                        .FillRowFields(avRow)
                    End With
                End Sub
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        ' The item code comes from the print item combo, so it can change even
                        ' when modifying an existing row.
                        Dim strCode As String = SelectedCode(.cboItem)
                        ' Only live rows other than the one being edited count as duplicates. With
                        ' items P1 and P2, changing P1 to P2 is rejected, but keeping P1 passes.
                        If objItems.Rows.Cast(Of DataRow)().Any(Function(r) r.RowState <> DataRowState.Deleted AndAlso r IsNot avRow AndAlso r("REPORT_ITEM_CD").ToString() = strCode) Then
                            e.Cancel = frmBase.DuplicateCode(.Text)
                            Exit Sub
                        End If
                        ' An existing row is changed in place and becomes Modified if it was
                        ' Unchanged. A new row is added only after it is complete.
                        Dim objRow As DataRow = If(avRow, objItems.NewRow())
                        ' Display text and code are both stored. The grid shows the names, and
                        ' ItemValues saves the codes.
                        objRow("帳票項目名称") = .cboItem.Text
                        objRow("REPORT_ITEM_CD") = strCode
                        objRow("固定文字列") = .txtValue.Text
                        objRow("X座標") = .numX1.Value
                        objRow("Y座標") = .numY1.Value
                        objRow("フォント名") = .cboFontName.Text
                        objRow("FONT_NAME") = SelectedCode(.cboFontName)
                        objRow("ｻｲｽﾞ") = .numSize.Value
                        ' The 装飾 column gets display text looked up from the FONT_STYLE setting by
                        ' the style number. The number itself goes into FONT_STYLE.
                        objRow("装飾") = ConfigStringValue("FONT_STYLE", .uctStyle.FontStyle.ToString())
                        objRow("FONT_STYLE") = .uctStyle.FontStyle
                        objRow("FONT_COLOR") = .ColorValue
                        .SaveRowFields(objRow)
                        If avRow Is Nothing Then objItems.Rows.Add(objRow)
                    End With
                End Sub
            objForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub cmdLineAdd_Click(sender As Object, e As EventArgs) Handles cmdLineAdd.Click
        EditLine(Nothing)
    End Sub

    Private Sub grdLine_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdLine.CellDoubleClick
        If e.RowIndex >= 0 Then EditLine(SelectedDataRow(grdLine))
    End Sub

    ''' <summary>線（線種、塗りつぶし、始点・終点、色、太さ）を追加・修正する。</summary>
    Private Sub EditLine(ByVal avRow As DataRow)
        Using objForm As New frmRowEdit(tabLine.Text)
            With objForm
                .ShowField(.cboLineType, "線種")
                .ShowField(.cboFill, "塗りつぶし")
                .ShowField(.numX1, "X1座標")
                .ShowField(.numY1, "Y1座標")
                .ShowField(.numX2, "X2座標")
                .ShowField(.numY2, "Y2座標")
                .ShowField(.cmdColor, "色")
                .ShowField(.numSize, "太さ")
                .ShowRowFields()
            End With
            AddHandler objForm.Filling,
                Sub()
                    With objForm
                        ' Line type and fill lists are loaded and the thickness defaults to 1 on
                        ' every fill. A new line stops at the Nothing check with these values.
                        .cboLineType.SetValue("LINE_TYPE")
                        .cboFill.SetValue("FILL")
                        .numSize.Value = 1
                        .ColorValue = String.Empty
                        If avRow Is Nothing Then Exit Sub
                        .cboLineType.SelectedValue = avRow("LINE_TYPE").ToString()
                        .cboFill.SelectedValue = avRow("FILL").ToString()
                        .numX1.Value = CDec(avRow("X1座標"))
                        .numY1.Value = CDec(avRow("Y1座標"))
                        .numX2.Value = CDec(avRow("X2座標"))
                        .numY2.Value = CDec(avRow("Y2座標"))
                        .ColorValue = avRow("LINE_COLOR").ToString()
                        .numSize.Value = CDec(avRow("太さ"))
                        .FillRowFields(avRow)
                    End With
                End Sub
            AddHandler objForm.Saving,
                Sub(s, e)
                    ' Lines have no duplicate check, so identical lines may be added more than
                    ' once.
                    With objForm
                        Dim objRow As DataRow = If(avRow, objLines.NewRow())
                        objRow("線種") = .cboLineType.Text
                        ' Display text goes to 線種 and 塗りつぶし, and codes go to LINE_TYPE and FILL,
                        ' which LineValues saves.
                        objRow("LINE_TYPE") = SelectedCode(.cboLineType)
                        objRow("塗りつぶし") = .cboFill.Text
                        objRow("FILL") = SelectedCode(.cboFill)
                        objRow("X1座標") = .numX1.Value
                        objRow("Y1座標") = .numY1.Value
                        objRow("X2座標") = .numX2.Value
                        objRow("Y2座標") = .numY2.Value
                        objRow("LINE_COLOR") = .ColorValue
                        objRow("太さ") = .numSize.Value
                        .SaveRowFields(objRow)
                        If avRow Is Nothing Then objLines.Rows.Add(objRow)
                    End With
                End Sub
            objForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub cmdImageAdd_Click(sender As Object, e As EventArgs) Handles cmdImageAdd.Click
        EditImage(Nothing)
    End Sub

    Private Sub grdImage_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdImage.CellDoubleClick
        If e.RowIndex >= 0 Then EditImage(SelectedDataRow(grdImage))
    End Sub

    ''' <summary>画像（ファイル、位置と大きさ）を追加・修正する。</summary>
    Private Sub EditImage(ByVal avRow As DataRow)
        Using objForm As New frmRowEdit(tabImage.Text)
            With objForm
                .ShowField(.txtValue, "ファイル名")
                ' A file name is required for every image. The coordinates may stay at the control
                ' defaults.
                .txtValue.IsRequired = True
                .ShowField(.numX1, "X座標")
                .ShowField(.numY1, "Y座標")
                ' The second pair of numeric fields holds width and height, which ImageValues
                ' stores in X2_POS and Y2_POS.
                .ShowField(.numX2, "幅")
                .ShowField(.numY2, "高さ")
                .ShowRowFields()
            End With
            AddHandler objForm.Filling,
                Sub()
                    ' A new image keeps the dialog's defaults.
                    If avRow Is Nothing Then Exit Sub
                    With objForm
                        .txtValue.Text = avRow("ファイル名").ToString()
                        .numX1.Value = CDec(avRow("X座標"))
                        .numY1.Value = CDec(avRow("Y座標"))
                        .numX2.Value = CDec(avRow("幅"))
                        .numY2.Value = CDec(avRow("高さ"))
                        .FillRowFields(avRow)
                    End With
                End Sub
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        Dim objRow As DataRow = If(avRow, objImages.NewRow())
                        objRow("ファイル名") = .txtValue.Text
                        objRow("X座標") = .numX1.Value
                        objRow("Y座標") = .numY1.Value
                        objRow("幅") = .numX2.Value
                        objRow("高さ") = .numY2.Value
                        .SaveRowFields(objRow)
                        If avRow Is Nothing Then objImages.Rows.Add(objRow)
                    End With
                End Sub
            objForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim objValues As New clsReportTable.ValuesStructure

        ' Only code and name are required. Printer, paper and data file are saved as they stand.
        If String.IsNullOrEmpty(txtReportCode.Text) OrElse String.IsNullOrEmpty(txtReportName.Text) Then
            MessageBox.Show("必須項目を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The key takes the typed code before the duplicate check and all writes. When editing,
        ' the text is read-only.
        objKeys.REPORT_CD = txtReportCode.Text
        ' For new reports only, the composite "SYSTEM:SUB:REPORT" string is matched against the
        ' same concatenation in SQL.
        If bolNew AndAlso IsExistKey("report_table", "SYSTEM_CD || ':' || SUB_SYSTEM_CD || ':' || REPORT_CD",
                                     objKeys.SYSTEM_CD & ":" & objKeys.SUB_SYSTEM_CD & ":" & objKeys.REPORT_CD, True) Then
            frmBase.DuplicateCode(Me.Text)
            Exit Sub
        End If

        objValues.REPORT_NAME = txtReportName.Text
        ' Printer and paper size are saved as the combos' display text. Orientation is saved as
        ' the code of its entry.
        objValues.PRINTER_NAME = cboPrinter.Text
        objValues.PAPER_SIZE = cboPaperSize.Text
        objValues.ORIENTATION = SelectedCode(cboOrientation)
        objValues.OFFSET_X = CInt(numOffsetX.Value)
        objValues.OFFSET_Y = CInt(numOffsetY.Value)
        objValues.DATA_FILE_ID = _DATA_FILE_ID
        objValues.REMARK = txtRemark.Text
        objValues.ORDER_NUMBER = CInt(numOrder.Value)
        objValues.INVALID_FLG = chkInvalid.Checked.ToString()
        If bolNew Then
            objReport.InsRecord(objKeys, objValues)
        Else
            objReport.UpdRecord(objKeys, objValues)
        End If

        ' Children are written after the report record, each set in deleted, modified, then added
        ' order.
        SaveItems()
        SaveLines()
        SaveImages()
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Takes Object so it can accept raw DataRow values, including the Original version of deleted
    ''' rows. ToString turns a DBNull into an empty code.
    ''' </summary>
    Private Function ItemKeys(ByVal avCode As Object) As clsReportItemTable.KeysStructure
        Return New clsReportItemTable.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD,
                                                         .REPORT_CD = objKeys.REPORT_CD, .REPORT_ITEM_CD = avCode.ToString()}
    End Function

    ''' <summary>
    ''' CInt on the decimal size rounds to the nearest even integer at .5. For example, 10.5 gives
    ''' 10 and 11.5 gives 12. Coordinates become Single through CSng.
    ''' </summary>
    Private Shared Function ItemValues(ByVal avRow As DataRow) As clsReportItemTable.ValuesStructure
        Return New clsReportItemTable.ValuesStructure With {
            .FIXED_STRING = avRow("固定文字列").ToString(), .X_POS = CSng(avRow("X座標")), .Y_POS = CSng(avRow("Y座標")),
            .FONT_NAME = avRow("FONT_NAME").ToString(), .FONT_SIZE = CInt(avRow("ｻｲｽﾞ")), .FONT_STYLE = CInt(avRow("FONT_STYLE")),
            .FONT_COLOR = avRow("FONT_COLOR").ToString(), .REMARK = avRow("備考").ToString(), .ORDER_NUMBER = CInt(avRow("順序")),
            .INVALID_FLG = avRow("INVALID_FLG").ToString()}
    End Function

    Private Sub SaveItems()
        For Each objRow As DataRow In RowsInState(objItems, DataRowState.Deleted)
            ' A deleted row's fields can only be read through DataRowVersion.Original. Deleting
            ' first lets an added item reuse a deleted item's code in the same save.
            objItem.DelRecord(ItemKeys(objRow("REPORT_ITEM_CD_ORG", DataRowVersion.Original)))
        Next
        For Each objRow As DataRow In RowsInState(objItems, DataRowState.Modified)
            Dim objItemKeys As clsReportItemTable.KeysStructure = ItemKeys(objRow("REPORT_ITEM_CD"))
            ' The update key carries both the current code and the loaded code in
            ' REPORT_ITEM_CD_ORG, because the item combo may have changed the code.
            objItemKeys.REPORT_ITEM_CD_ORG = objRow("REPORT_ITEM_CD_ORG").ToString()
            objItem.UpdRecord(objItemKeys, ItemValues(objRow))
        Next
        For Each objRow As DataRow In RowsInState(objItems, DataRowState.Added)
            objItem.InsRecord(ItemKeys(objRow("REPORT_ITEM_CD")), ItemValues(objRow))
        Next
    End Sub

    ''' <summary>
    ''' A null ID, such as on a row with no stored ID, becomes 0 through NullToZeroInteger.
    ''' </summary>
    Private Function LineKeys(ByVal avID As Object) As clsReportLineTable.KeysStructure
        Return New clsReportLineTable.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD,
                                                         .REPORT_CD = objKeys.REPORT_CD, .REPORT_LINE_ID = NullToZeroInteger(avID)}
    End Function

    Private Shared Function LineValues(ByVal avRow As DataRow) As clsReportLineTable.ValuesStructure
        Return New clsReportLineTable.ValuesStructure With {
            .LINE_TYPE = avRow("LINE_TYPE").ToString(), .FILL = avRow("FILL").ToString(),
            .X1_POS = CSng(avRow("X1座標")), .Y1_POS = CSng(avRow("Y1座標")), .X2_POS = CSng(avRow("X2座標")), .Y2_POS = CSng(avRow("Y2座標")),
            .LINE_COLOR = avRow("LINE_COLOR").ToString(), .LINE_THICKNESS = CInt(avRow("太さ")), .REMARK = avRow("備考").ToString(),
            .ORDER_NUMBER = CInt(avRow("順序")), .INVALID_FLG = avRow("INVALID_FLG").ToString()}
    End Function

    Private Sub SaveLines()
        For Each objRow As DataRow In RowsInState(objLines, DataRowState.Deleted)
            ' A deleted line is found by its Original ID, because the current values of a deleted
            ' row cannot be read.
            objLine.DelRecord(LineKeys(objRow("REPORT_LINE_ID", DataRowVersion.Original)))
        Next
        For Each objRow As DataRow In RowsInState(objLines, DataRowState.Modified)
            objLine.UpdRecord(LineKeys(objRow("REPORT_LINE_ID")), LineValues(objRow))
        Next
        For Each objRow As DataRow In RowsInState(objLines, DataRowState.Added)
            ' Added lines are written with ID 0 in the key instead of an ID taken from the row.
            objLine.InsRecord(LineKeys(0), LineValues(objRow))
        Next
    End Sub

    Private Function ImageKeys(ByVal avID As Object) As clsReportImageTable.KeysStructure
        Return New clsReportImageTable.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD,
                                                          .REPORT_CD = objKeys.REPORT_CD, .REPORT_IMAGE_ID = NullToZeroInteger(avID)}
    End Function

    ''' <summary>
    ''' Width and height are stored in the X2_POS and Y2_POS fields.
    ''' </summary>
    Private Shared Function ImageValues(ByVal avRow As DataRow) As clsReportImageTable.ValuesStructure
        Return New clsReportImageTable.ValuesStructure With {
            .FILE_NAME = avRow("ファイル名").ToString(), .X1_POS = CSng(avRow("X座標")), .Y1_POS = CSng(avRow("Y座標")),
            .X2_POS = CSng(avRow("幅")), .Y2_POS = CSng(avRow("高さ")), .REMARK = avRow("備考").ToString(),
            .ORDER_NUMBER = CInt(avRow("順序")), .INVALID_FLG = avRow("INVALID_FLG").ToString()}
    End Function

    Private Sub SaveImages()
        For Each objRow As DataRow In RowsInState(objImages, DataRowState.Deleted)
            ' A deleted image is found by its Original ID.
            objImage.DelRecord(ImageKeys(objRow("REPORT_IMAGE_ID", DataRowVersion.Original)))
        Next
        For Each objRow As DataRow In RowsInState(objImages, DataRowState.Modified)
            objImage.UpdRecord(ImageKeys(objRow("REPORT_IMAGE_ID")), ImageValues(objRow))
        Next
        For Each objRow As DataRow In RowsInState(objImages, DataRowState.Added)
            ' Added images are written with ID 0 in the key, like added lines.
            objImage.InsRecord(ImageKeys(0), ImageValues(objRow))
        Next
    End Sub

End Class
