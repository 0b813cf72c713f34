''' <summary>
''' ユーザマスタ（USER_MASTER）。パスワードは Functions.clsEncrypt.EncryptString(パスワード, ユーザID) で持つ。
''' </summary>
Public Class clsUserMaster
    Inherits Base

    Private Const TABLE_NAME As String = "USER_MASTER"

    ''' <summary>一覧画面用 SQL</summary>
    Friend Function GetViewerSql() As String
        Dim strSQL As String = String.Empty

        strSQL &= " SELECT   U.USER_ID       ユーザID "
        strSQL &= "         ,U.USER_NAME     ユーザ名 "
        strSQL &= "         ,CASE U.ADMIN_FLG WHEN 'True' THEN '管理者' ELSE '一般' END 権限 "
        strSQL &= "         ,I.CONFIG_VALUE  無効 "
        strSQL &= "         ,U.ADMIN_FLG "
        strSQL &= "         ,U.INVALID_FLG "
        strSQL &= String.Format(" FROM     {0} U ", TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER I "
        strSQL &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSQL &= "         AND I.CONFIG_SUBKEY = U.INVALID_FLG "
        strSQL &= " ORDER BY U.USER_ID "

        Return strSQL
    End Function

    ''' <summary>ユーザの情報</summary>
    Friend Function GetRecord(ByVal avUSER_ID As String) As DataTable
        Return objSQLite.GetDataTable(String.Format("SELECT * FROM {0} WHERE USER_ID = ?", TABLE_NAME), avUSER_ID)
    End Function

End Class
