''' <summary>
''' 差し込みレイアウトの追加・修正。レイアウトの項目はグリッドで追加・削除し、行のダブルクリックで修正する。保存で
''' レイアウトと、追加・修正・削除した項目をまとめて書く（修正前の項目コードは ITEM_CD_ORG で分かる）。
''' </summary>
Public Class frmMailMergeLayoutEdit

    Private objLayout As New clsMailMergeLayoutMaster
    Private objLayoutItem As New clsMailMergeLayoutItemMaster

    ''' <summary>レイアウトのキー（LAYOUT_CD が空なら追加）</summary>
    Private objKeys As clsMailMergeLayoutMaster.KeysStructure
    ''' <summary>
    ''' Fixed in the constructor from whether LAYOUT_CD is empty. It decides insert versus update
    ''' and whether the duplicate-key check runs on save.
    ''' </summary>
    Private ReadOnly bolNew As Boolean

    ''' <summary>
    ''' Working copy of the layout's items. Grid edits only change row states here, and
    ''' cmdSave_Click turns those states into database writes.
    ''' </summary>
    Private objItems As DataTable

    Friend Sub New(ByVal avSYSTEM_CD As String, ByVal avSUB_SYSTEM_CD As String, ByVal avLAYOUT_CD As String)
        InitializeComponent()
        objKeys = New clsMailMergeLayoutMaster.KeysStructure With {.SYSTEM_CD = avSYSTEM_CD, .SUB_SYSTEM_CD = avSUB_SYSTEM_CD, .LAYOUT_CD = avLAYOUT_CD}
        bolNew = String.IsNullOrEmpty(avLAYOUT_CD)
    End Sub

    Private Sub frmMailMergeLayoutEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblMessage.Text = DataGridViewEnterMessage
        If Not bolNew Then
            ' Editing requires an existing layout record, because Rows(0) is read with no count
            ' check.
            Dim objRow As DataRow = objLayout.GetRecord(objKeys).Rows(0)
            txtLayoutCode.DefaultValue = objKeys.LAYOUT_CD
            ' The layout code is part of the key, so it cannot change once the layout exists.
            txtLayoutCode.ReadOnly = True
            txtLayoutName.DefaultValue = objRow("LAYOUT_NAME").ToString()
            txtLayoutFileName.DefaultValue = objRow("LAYOUT_FILENAME").ToString()
            txtRemark.DefaultValue = objRow("REMARK").ToString()
            numOrder.DefaultValue = NullToZeroInteger(objRow("ORDER_NUMBER"))
            chkInvalid.DefaultValue = (objRow("INVALID_FLG").ToString() = "True")
        End If
        ' For a new layout the key carries an empty LAYOUT_CD. The grid is bound to this same
        ' DataTable, so grid edits and objItems stay in step.
        objItems = objSQLite.GetDataTable(objLayoutItem.GetViewerSql(ItemKeys(objKeys.LAYOUT_CD, String.Empty)))
        frmBase.ShowList(grdItem, objItems)
    End Sub

    ''' <summary>
    ''' Takes Object so it can accept raw DataRow values, including Original-version values of
    ''' deleted rows. ToString turns a DBNull into an empty code.
    ''' </summary>
    Private Function ItemKeys(ByVal avLAYOUT_CD As String, ByVal avITEM_CD As Object) As clsMailMergeLayoutItemMaster.KeysStructure
        Return New clsMailMergeLayoutItemMaster.KeysStructure With {.SYSTEM_CD = objKeys.SYSTEM_CD, .SUB_SYSTEM_CD = objKeys.SUB_SYSTEM_CD,
                                                                   .LAYOUT_CD = avLAYOUT_CD, .ITEM_CD = avITEM_CD.ToString()}
    End Function

    Private Sub cmdItemAdd_Click(sender As Object, e As EventArgs) Handles cmdItemAdd.Click
        EditItem(Nothing)
    End Sub

    Private Sub grdItem_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdItem.CellDoubleClick
        If e.RowIndex >= 0 Then EditItem(SelectedDataRow(grdItem))
    End Sub

    Private Sub cmdItemDelete_Click(sender As Object, e As EventArgs) Handles cmdItemDelete.Click
        Dim objRow As DataRow = SelectedDataRow(grdItem)
        ' For a row loaded from the database, Delete only marks it Deleted until save. A row added
        ' in this session is removed outright and never reaches the database.
        If objRow IsNot Nothing Then objRow.Delete()
    End Sub

    ''' <summary>項目（項目コード、シート名称）を追加・修正する。</summary>
    Private Sub EditItem(ByVal avRow As DataRow)
        Using objForm As New frmRowEdit(Me.Text)
            With objForm
                .ShowField(.txtCode, "項目コード")
                .ShowField(.txtName, "シート名称")
                .ShowRowFields()
                If avRow IsNot Nothing Then
                    .txtCode.DefaultValue = avRow("ITEM_CD").ToString()
                    ' An existing item's code is locked, so ITEM_CD of a loaded row keeps its
                    ' loaded value. This is why modified rows can be updated by ITEM_CD.
                    .txtCode.ReadOnly = True
                    .txtName.DefaultValue = avRow("シート名称").ToString()
                End If
            End With
            ' Only an existing row is handed to FillRowFields. A new item starts from the dialog's
            ' own defaults.
            AddHandler objForm.Filling, Sub() If avRow IsNot Nothing Then objForm.FillRowFields(avRow)
            AddHandler objForm.Saving,
                Sub(s, e)
                    With objForm
                        ' Duplicates are checked only against live rows other than the one being
                        ' edited. With items A and B, editing A and keeping A passes, but adding a
                        ' new B is rejected. A code freed by a deleted row may be reused.
                        If objItems.Rows.Cast(Of DataRow)().Any(Function(r) r.RowState <> DataRowState.Deleted AndAlso r IsNot avRow AndAlso r("ITEM_CD").ToString() = .txtCode.Text) Then
                            e.Cancel = frmBase.DuplicateCode(.Text)
                            Exit Sub
                        End If
                        ' An existing row is changed in place and becomes Modified if it was
                        ' Unchanged. A new row stays detached until its fields are filled.
                        Dim objRow As DataRow = If(avRow, objItems.NewRow())
                        objRow("ITEM_CD") = .txtCode.Text
                        objRow("シート名称") = .txtName.Text
                        .SaveRowFields(objRow)
                        ' The row is added only after all columns are set, so it enters the table
                        ' as a complete Added row.
                        If avRow Is Nothing Then objItems.Rows.Add(objRow)
                    End With
                End Sub
            objForm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim objValues As New clsMailMergeLayoutMaster.ValuesStructure

        ' Code, name and file name are required. Remark, order and the invalid flag may be left at
        ' their defaults.
        If {txtLayoutCode, txtLayoutName, txtLayoutFileName}.Any(Function(t) String.IsNullOrEmpty(t.Text)) Then
            MessageBox.Show("必須項目を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The key takes the typed code before the duplicate check and all writes. When editing,
        ' the text is read-only and matches the loaded code.
        objKeys.LAYOUT_CD = txtLayoutCode.Text
        ' The check runs only for new layouts and matches the composite "SYSTEM:SUB:LAYOUT" string
        ' against the same concatenation in SQL, for example "S1:01:L01".
        If bolNew AndAlso IsExistKey("mail_merge_layout_master", "SYSTEM_CD || ':' || SUB_SYSTEM_CD || ':' || LAYOUT_CD",
                                     objKeys.SYSTEM_CD & ":" & objKeys.SUB_SYSTEM_CD & ":" & objKeys.LAYOUT_CD, True) Then
            frmBase.DuplicateCode(Me.Text)
            Exit Sub
        End If

        objValues.LAYOUT_NAME = txtLayoutName.Text
        objValues.LAYOUT_FILENAME = txtLayoutFileName.Text
        objValues.REMARK = txtRemark.Text
        objValues.ORDER_NUMBER = CInt(numOrder.Value)
        objValues.INVALID_FLG = chkInvalid.Checked.ToString()
        ' The layout record is written before any of its items.
        If bolNew Then
            objLayout.InsRecord(objKeys, objValues)
        Else
            objLayout.UpdRecord(objKeys, objValues)
        End If

        ' Deletes run before updates and inserts, so an added item that reuses a deleted item's
        ' code does not meet the old record. A deleted row's fields can only be read through
        ' DataRowVersion.Original.
        For Each objRow As DataRow In RowsInState(objItems, DataRowState.Deleted)
            objLayoutItem.DelRecord(ItemKeys(objKeys.LAYOUT_CD, objRow("ITEM_CD_ORG", DataRowVersion.Original)))
        Next
        ' Modified rows are keyed by their current ITEM_CD. That code cannot differ from the
        ' loaded one, because the code field is read-only for existing rows.
        For Each objRow As DataRow In RowsInState(objItems, DataRowState.Modified)
            objLayoutItem.UpdRecord(ItemKeys(objKeys.LAYOUT_CD, objRow("ITEM_CD")), ItemValues(objRow))
        Next
        For Each objRow As DataRow In RowsInState(objItems, DataRowState.Added)
            objLayoutItem.InsRecord(ItemKeys(objKeys.LAYOUT_CD, objRow("ITEM_CD")), ItemValues(objRow))
        Next
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Builds the item's values from the grid row's display columns. The name comes from シート名称, and
    ''' remark, order and flag come from 備考, 順序 and INVALID_FLG.
    ''' </summary>
    Private Shared Function ItemValues(ByVal avRow As DataRow) As clsMailMergeLayoutItemMaster.ValuesStructure
        Return New clsMailMergeLayoutItemMaster.ValuesStructure With {
            .ITEM_NAME = avRow("シート名称").ToString(), .REMARK = avRow("備考").ToString(),
            .ORDER_NUMBER = CInt(avRow("順序")), .INVALID_FLG = avRow("INVALID_FLG").ToString()}
    End Function

End Class
