''' <summary>
''' システムマスタ（SYSTEM_MASTER）とサブシステムマスタ（SUB_SYSTEM_MASTER）。
''' </summary>
Public Class clsSystemMaster
    Inherits Base

    ''' <summary>
    ''' Table that holds the systems.
    ''' </summary>
    Private Const TABLE_NAME As String = "SYSTEM_MASTER"
    ''' <summary>
    ''' Table that holds the sub systems, keyed by system code and sub system code.
    ''' </summary>
    Private Const SUB_TABLE_NAME As String = "SUB_SYSTEM_MASTER"

    ''' <summary>一覧画面用 SQL（システム）</summary>
    Friend Function GetViewerSql() As String
        Dim strSQL As String = String.Empty

        ' The aliased columns are the grid captions.
        strSQL &= " SELECT   S.SYSTEM_CD     コード "
        strSQL &= "         ,S.SYSTEM_NAME   システム名称 "
        strSQL &= "         ,S.REMARK        備考 "
        strSQL &= "         ,S.ORDER_NUMBER  順序 "
        ' The LEFT JOIN keeps systems whose flag has no INVALID_FLG entry in CONFIG_SUBMASTER, and
        ' 無効 is null for those rows.
        strSQL &= "         ,I.CONFIG_VALUE  無効 "
        ' The raw flag stays readable by code, while frmBase.ShowList hides it because of its
        ' plain ASCII name.
        strSQL &= "         ,S.INVALID_FLG "
        strSQL &= String.Format(" FROM     {0} S ", TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER I "
        strSQL &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSQL &= "         AND I.CONFIG_SUBKEY = S.INVALID_FLG "
        ' Systems with the same ORDER_NUMBER are ordered by code.
        strSQL &= " ORDER BY S.ORDER_NUMBER, S.SYSTEM_CD "

        Return strSQL
    End Function

    ''' <summary>システムのサブシステム一覧</summary>
    Friend Function GetSubSystemList(ByVal avSYSTEM_CD As String) As DataTable
        Dim strSQL As String = String.Empty

        ' Uses the same column layout and join as GetViewerSql, so both lists display alike.
        strSQL &= " SELECT   S.SUB_SYSTEM_CD   コード "
        strSQL &= "         ,S.SUB_SYSTEM_NAME サブシステム名称 "
        strSQL &= "         ,S.REMARK          備考 "
        strSQL &= "         ,S.ORDER_NUMBER    順序 "
        strSQL &= "         ,I.CONFIG_VALUE    無効 "
        strSQL &= "         ,S.INVALID_FLG "
        strSQL &= String.Format(" FROM     {0} S ", SUB_TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER I "
        strSQL &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSQL &= "         AND I.CONFIG_SUBKEY = S.INVALID_FLG "
        ' Only the sub systems of the given system are returned. An unknown code gives an empty
        ' table.
        strSQL &= " WHERE    S.SYSTEM_CD = ? "
        strSQL &= " ORDER BY S.ORDER_NUMBER, S.SUB_SYSTEM_CD "

        ' Unlike GetViewerSql, this runs the query at once and returns the rows.
        Return objSQLite.GetDataTable(strSQL, avSYSTEM_CD)
    End Function

    ''' <summary>有効なシステム（コード、名称）</summary>
    Friend Function GetComboList() As DataTable
        ' Only flags stored as exactly 'False' count as valid.
        Return objSQLite.GetDataTable(String.Format(
            "SELECT SYSTEM_CD, SYSTEM_NAME FROM {0} WHERE INVALID_FLG = 'False' ORDER BY ORDER_NUMBER, SYSTEM_CD", TABLE_NAME))
    End Function

    ''' <summary>システムの有効なサブシステム（コード、名称）</summary>
    Friend Function GetSubComboList(ByVal avSYSTEM_CD As String) As DataTable
        ' Returns the sub systems that belong to the system and are also valid.
        Return objSQLite.GetDataTable(String.Format(
            "SELECT SUB_SYSTEM_CD, SUB_SYSTEM_NAME FROM {0} WHERE SYSTEM_CD = ? AND INVALID_FLG = 'False' ORDER BY ORDER_NUMBER, SUB_SYSTEM_CD",
            SUB_TABLE_NAME), avSYSTEM_CD)
    End Function

    ''' <summary>システムを登録する。</summary>
    Friend Function InsRecord(ByVal avSYSTEM_CD As String, ByVal avSYSTEM_NAME As String, ByVal avREMARK As String,
                              ByVal avORDER_NUMBER As Integer, ByVal avINVALID_FLG As String) As Integer
        ' Positional VALUES follow the table's column order: code, name, remark, order, flag.
        Return objSQLite.Execute(String.Format("INSERT INTO {0} VALUES (?, ?, ?, ?, ?)", TABLE_NAME),
                                 avSYSTEM_CD, avSYSTEM_NAME, avREMARK, avORDER_NUMBER, avINVALID_FLG)
    End Function

    ''' <summary>システムを更新する（コードは変えない）。</summary>
    Friend Function UpdRecord(ByVal avSYSTEM_CD As String, ByVal avSYSTEM_NAME As String, ByVal avREMARK As String,
                              ByVal avORDER_NUMBER As Integer, ByVal avINVALID_FLG As String) As Integer
        ' The code is matched in the WHERE and bound last, so it is never updated.
        Return objSQLite.Execute(String.Format("UPDATE {0} SET SYSTEM_NAME = ?, REMARK = ?, ORDER_NUMBER = ?, INVALID_FLG = ? WHERE SYSTEM_CD = ?", TABLE_NAME),
                                 avSYSTEM_NAME, avREMARK, avORDER_NUMBER, avINVALID_FLG, avSYSTEM_CD)
    End Function

    ''' <summary>システムを、そのサブシステムとともに削除する。</summary>
    Friend Function DelRecord(ByVal avSYSTEM_CD As String) As Integer
        ' The sub systems are deleted before their system, so no sub system row is left holding a
        ' deleted system code.
        objSQLite.Execute(String.Format("DELETE FROM {0} WHERE SYSTEM_CD = ?", SUB_TABLE_NAME), avSYSTEM_CD)
        ' The returned count covers only SYSTEM_MASTER rows. Sub system rows removed just before
        ' are not included.
        Return objSQLite.Execute(String.Format("DELETE FROM {0} WHERE SYSTEM_CD = ?", TABLE_NAME), avSYSTEM_CD)
    End Function

    ''' <summary>サブシステムを登録する。</summary>
    Friend Function InsSubRecord(ByVal avSYSTEM_CD As String, ByVal avSUB_SYSTEM_CD As String, ByVal avSUB_SYSTEM_NAME As String,
                                 ByVal avREMARK As String, ByVal avORDER_NUMBER As Integer, ByVal avINVALID_FLG As String) As Integer
        ' VALUES order: system code, sub system code, name, remark, order, flag.
        Return objSQLite.Execute(String.Format("INSERT INTO {0} VALUES (?, ?, ?, ?, ?, ?)", SUB_TABLE_NAME),
                                 avSYSTEM_CD, avSUB_SYSTEM_CD, avSUB_SYSTEM_NAME, avREMARK, avORDER_NUMBER, avINVALID_FLG)
    End Function

    ''' <summary>サブシステムを更新する（コードは変えない）。</summary>
    Friend Function UpdSubRecord(ByVal avSYSTEM_CD As String, ByVal avSUB_SYSTEM_CD As String, ByVal avSUB_SYSTEM_NAME As String,
                                 ByVal avREMARK As String, ByVal avORDER_NUMBER As Integer, ByVal avINVALID_FLG As String) As Integer
        ' The new values bind first, and the two key codes in the WHERE come last.
        Return objSQLite.Execute(String.Format("UPDATE {0} SET SUB_SYSTEM_NAME = ?, REMARK = ?, ORDER_NUMBER = ?, INVALID_FLG = ? WHERE SYSTEM_CD = ? AND SUB_SYSTEM_CD = ?", SUB_TABLE_NAME),
                                 avSUB_SYSTEM_NAME, avREMARK, avORDER_NUMBER, avINVALID_FLG, avSYSTEM_CD, avSUB_SYSTEM_CD)
    End Function

    ''' <summary>サブシステムを削除する。</summary>
    Friend Function DelSubRecord(ByVal avSYSTEM_CD As String, ByVal avSUB_SYSTEM_CD As String) As Integer
        ' Both codes are matched, so the same sub system code under another system is kept.
        Return objSQLite.Execute(String.Format("DELETE FROM {0} WHERE SYSTEM_CD = ? AND SUB_SYSTEM_CD = ?", SUB_TABLE_NAME), avSYSTEM_CD, avSUB_SYSTEM_CD)
    End Function

End Class
