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
        ' ADMIN_FLG 'True' shows 管理者. Any other value, null included, shows 一般.
        strSQL &= "         ,CASE U.ADMIN_FLG WHEN 'True' THEN '管理者' ELSE '一般' END 権限 "
        strSQL &= "         ,I.CONFIG_VALUE  無効 "
        ' The raw flags stay readable by code, while frmBase.ShowList hides them.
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
        ' SELECT * also returns the stored PASSWORD in encrypted form. An unknown ID gives an
        ' empty table.
        Return objSQLite.GetDataTable(String.Format("SELECT * FROM {0} WHERE USER_ID = ?", TABLE_NAME), avUSER_ID)
    End Function

    ''' <summary>ユーザを登録する（パスワードは暗号化して持つ）。</summary>
    Friend Function InsRecord(ByVal avUSER_ID As String, ByVal avUSER_NAME As String, ByVal avPASSWORD As String,
                              ByVal avADMIN_FLG As String, ByVal avINVALID_FLG As String) As Integer
        ' The user ID is the encryption key, so the same password stored for two users gives
        ' different text.
        Return objSQLite.Execute(String.Format("INSERT INTO {0} VALUES (?, ?, ?, ?, ?)", TABLE_NAME),
                                 avUSER_ID, avUSER_NAME, New clsEncrypt().EncryptString(avPASSWORD, avUSER_ID), avADMIN_FLG, avINVALID_FLG)
    End Function

    ''' <summary>ユーザを更新する（ユーザIDは変えない）。</summary>
    Friend Function UpdRecord(ByVal avUSER_ID As String, ByVal avUSER_NAME As String, ByVal avPASSWORD As String,
                              ByVal avADMIN_FLG As String, ByVal avINVALID_FLG As String) As Integer
        ' PASSWORD is always overwritten with the encryption of avPASSWORD. An empty string stores
        ' an encrypted empty password rather than keeping the old one.
        Return objSQLite.Execute(String.Format("UPDATE {0} SET USER_NAME = ?, PASSWORD = ?, ADMIN_FLG = ?, INVALID_FLG = ? WHERE USER_ID = ?", TABLE_NAME),
                                 avUSER_NAME, New clsEncrypt().EncryptString(avPASSWORD, avUSER_ID), avADMIN_FLG, avINVALID_FLG, avUSER_ID)
    End Function

    ''' <summary>ユーザを削除する。</summary>
    Friend Function DelRecord(ByVal avUSER_ID As String) As Integer
        ' Returns 0 when no user has that ID.
        Return objSQLite.Execute(String.Format("DELETE FROM {0} WHERE USER_ID = ?", TABLE_NAME), avUSER_ID)
    End Function

End Class
