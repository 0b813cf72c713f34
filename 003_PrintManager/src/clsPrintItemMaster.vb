''' <summary>
''' 印字項目マスタ（PRINT_ITEM_MASTER）。帳票の項目はこのコードで印字項目を指す。
''' </summary>
Public Class clsPrintItemMaster
    Inherits Base

    Private Const TABLE_NAME As String = "PRINT_ITEM_MASTER"

    ''' <summary>一覧画面用 SQL</summary>
    Friend Function GetViewerSql() As String
        Dim strSQL As String = String.Empty

        ' Aliased columns are shown in the grid, and unaliased ones are hidden by
        ' frmBase.ShowList.
        strSQL &= " SELECT   P.PRINT_ITEM_CD   コード "
        strSQL &= "         ,P.PRINT_ITEM_NAME 印字項目名称 "
        strSQL &= "         ,P.REMARK          備考 "
        strSQL &= "         ,P.ORDER_NUMBER    順序 "
        ' 無効 shows the INVALID_FLG display value from CONFIG_SUBMASTER. The LEFT JOIN keeps items
        ' whose flag has no entry there, and those rows show null.
        strSQL &= "         ,I.CONFIG_VALUE    無効 "
        ' The raw flag stays available to code while the grid hides it.
        strSQL &= "         ,P.INVALID_FLG "
        strSQL &= String.Format(" FROM     {0} P ", TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER I "
        strSQL &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSQL &= "         AND I.CONFIG_SUBKEY = P.INVALID_FLG "
        ' Items with the same ORDER_NUMBER are ordered by code.
        strSQL &= " ORDER BY P.ORDER_NUMBER, P.PRINT_ITEM_CD "

        Return strSQL
    End Function

    ''' <summary>有効な印字項目（コード、名称）</summary>
    Friend Function GetComboList() As DataTable
        ' Flags are stored as the text 'True' or 'False', so only rows whose text is exactly
        ' 'False' are offered.
        Return objSQLite.GetDataTable(String.Format(
            "SELECT PRINT_ITEM_CD, PRINT_ITEM_NAME FROM {0} WHERE INVALID_FLG = 'False' ORDER BY ORDER_NUMBER, PRINT_ITEM_CD", TABLE_NAME))
    End Function

    ''' <summary>印字項目を登録する。</summary>
    Friend Function InsRecord(ByVal avPRINT_ITEM_CD As String, ByVal avPRINT_ITEM_NAME As String, ByVal avREMARK As String,
                              ByVal avORDER_NUMBER As Integer, ByVal avINVALID_FLG As String) As Integer
        ' Positional VALUES follow the table's column order: code, name, remark, order, flag.
        Return objSQLite.Execute(String.Format("INSERT INTO {0} VALUES (?, ?, ?, ?, ?)", TABLE_NAME),
                                 avPRINT_ITEM_CD, avPRINT_ITEM_NAME, avREMARK, avORDER_NUMBER, avINVALID_FLG)
    End Function

    ''' <summary>印字項目を更新する（コードは変えない）。</summary>
    Friend Function UpdRecord(ByVal avPRINT_ITEM_CD As String, ByVal avPRINT_ITEM_NAME As String, ByVal avREMARK As String,
                              ByVal avORDER_NUMBER As Integer, ByVal avINVALID_FLG As String) As Integer
        ' The code appears only in the WHERE, which is why it is passed last.
        Return objSQLite.Execute(String.Format("UPDATE {0} SET PRINT_ITEM_NAME = ?, REMARK = ?, ORDER_NUMBER = ?, INVALID_FLG = ? WHERE PRINT_ITEM_CD = ?", TABLE_NAME),
                                 avPRINT_ITEM_NAME, avREMARK, avORDER_NUMBER, avINVALID_FLG, avPRINT_ITEM_CD)
    End Function

    ''' <summary>印字項目を削除する。</summary>
    Friend Function DelRecord(ByVal avPRINT_ITEM_CD As String) As Integer
        ' Deletes exactly the item with that code, and returns 0 when none matches.
        Return objSQLite.Execute(String.Format("DELETE FROM {0} WHERE PRINT_ITEM_CD = ?", TABLE_NAME), avPRINT_ITEM_CD)
    End Function

End Class
