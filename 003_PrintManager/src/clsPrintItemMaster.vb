''' <summary>
''' 印字項目マスタ（PRINT_ITEM_MASTER）。帳票の項目はこのコードで印字項目を指す。
''' </summary>
Public Class clsPrintItemMaster
    Inherits Base

    Private Const TABLE_NAME As String = "PRINT_ITEM_MASTER"

    ''' <summary>一覧画面用 SQL</summary>
    Friend Function GetViewerSql() As String
        Dim strSQL As String = String.Empty

        strSQL &= " SELECT   P.PRINT_ITEM_CD   コード "
        strSQL &= "         ,P.PRINT_ITEM_NAME 印字項目名称 "
        strSQL &= "         ,P.REMARK          備考 "
        strSQL &= "         ,P.ORDER_NUMBER    順序 "
        strSQL &= "         ,I.CONFIG_VALUE    無効 "
        strSQL &= "         ,P.INVALID_FLG "
        strSQL &= String.Format(" FROM     {0} P ", TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER I "
        strSQL &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSQL &= "         AND I.CONFIG_SUBKEY = P.INVALID_FLG "
        strSQL &= " ORDER BY P.ORDER_NUMBER, P.PRINT_ITEM_CD "

        Return strSQL
    End Function

End Class
