' Reads and writes report definitions kept in one SQLite table, along with the directory and file
' details joined to each report. Every method builds its SQL as plain text. Each string value
' passes through SqlText and goes between single quotes, and integers are written bare. Read
' methods hand the text to objSQLite.GetDataTable and get a DataTable back, while InsRecord,
' UpdRecord and DelRecord pass it to objSQLite.Execute and return its Integer. KeysStructure
' carries the three codes that pick out one report, and ValuesStructure carries the remaining
' columns; GetViewerSql only returns its SQL text for the caller to run.
Option Explicit On
Imports conSqlite

Public Class clsMailMergeReportTable
    ''' <summary>
    ''' Every statement here takes its FROM, INSERT, UPDATE or DELETE target from this constant
    ''' through String.Format, so changing it moves every query at once; the joined tables are
    ''' literal names.
    ''' </summary>
    Const TABLE_NAME As String = "mail_merge_report_table"               ' テーブル名称

    ''' <summary>
    ''' SQL 文字列リテラル用エスケープ
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Private Shared Function SqlText(ByVal value As String) As String

        ' Nothing is returned as is, and String.Format renders a Nothing argument as empty text,
        ' so a Nothing field becomes '' in the SQL just like String.Empty does.
        If value Is Nothing Then Return value
        ' Doubling each quote keeps a value inside its SQL literal, so O'Neil is written as
        ' 'O''Neil'.
        Return value.Replace("'", "''")

    End Function

    ''' <summary>
    ''' KEY チェック
    ''' </summary>
    ''' <param name="avKeys">連番</param>
    ''' <returns></returns>
    Friend Function IsExist(ByVal avKeys As KeysStructure) As Boolean

        ' The check runs the full keyed SELECT through GetRecord and counts rows, so True means at
        ' least one row matches all three codes. The structure widens to a Nullable with a value,
        ' so the WHERE clause is always added.
        Return (GetRecord(avKeys).Rows.Count > 0)

    End Function

    ''' <summary>
    ''' レコード取得
    ''' </summary>
    ''' <param name="avKeys">連番(Optional)</param>
    ''' <returns></returns>
    Friend Function GetRecord(Optional ByVal avKeys As KeysStructure? = Nothing) As DataTable

        ' With avKeys left out, IsNothing is True and no WHERE is added, so every row of the table
        ' comes back.
        Dim strSQL As String = String.Empty

        strSQL += String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        If Not IsNothing(avKeys) Then
            ' The three conditions are joined by AND, so a row must match system, subsystem and
            ' report code together.
            strSQL += String.Format(" WHERE    SYSTEM_CD     = '{0}' ", SqlText(avKeys.Value.SYSTEM_CD))
            strSQL += String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", SqlText(avKeys.Value.SUB_SYSTEM_CD))
            strSQL += String.Format("  AND     REPORT_CD     = '{0}' ", SqlText(avKeys.Value.REPORT_CD))
        End If
        ' NameOf is resolved at compile time to the bare names SYSTEM_CD, SUB_SYSTEM_CD and
        ' LAYOUT_CD, so this line never reads avKeys.Value and runs even when avKeys is Nothing.
        ' Renaming those structure fields also renames the columns in this ORDER BY.
        strSQL += String.Format(" ORDER BY {0}, {1}, {2} ", NameOf(avKeys.Value.SYSTEM_CD), NameOf(avKeys.Value.SUB_SYSTEM_CD), NameOf(ValuesStructure.LAYOUT_CD))

        Return objSQLite.GetDataTable(strSQL)

    End Function

    ''' <summary>
    ''' Builds the list query for one system and subsystem without running it; REPORT_CD is not
    ''' used, so every report under the pair is included. The aliased columns come first. Each path
    ''' column joins a directory value and a file name with SQLite's || operator, and because a NULL
    ''' on either side makes the result NULL, a missing directory row leaves that path empty.
    ''' </summary>
    Friend Function GetViewerSql(ByVal avKeys As KeysStructure) As String

        Dim strSQL As String = String.Empty

        strSQL += " SELECT   R.REPORT_CD         コード "
        strSQL += "         ,R.REPORT_NAME       レポート名称 "
        strSQL += "         ,O.CONFIG_VALUE || R.REPORT_FILE_NAME  出力ファイル "
        strSQL += "         ,L.CONFIG_VALUE || F.LAYOUT_FILENAME   レイアウトファイル "
        strSQL += "         ,M.CONFIG_VALUE || DF.MONITOR_FILE_NAME 監視ファイル "
        strSQL += "         ,D.CONFIG_VALUE || DF.DATA_FILE_NAME    データファイル "
        strSQL += "         ,B.CONFIG_VALUE || DF.BACKUP_FILE_NAME  バックアップファイル "
        strSQL += "         ,E.CONFIG_VALUE || DF.ERROR_FILE_NAME   エラーファイル "
        strSQL += "         ,G.CONFIG_VALUE || DF.LOG_FILE_NAME     ログファイル "
        strSQL += "         ,R.REMARK            備考 "
        strSQL += "         ,R.ORDER_NUMBER      順序 "
        ' The raw parts follow the combined columns so the caller can read each directory and file
        ' name on its own; the seven CONFIG_VALUE columns share one name and are told apart only
        ' by position.
        strSQL += "         ,R.INVALID_FLG "
        strSQL += "         ,R.LAYOUT_SYSTEM_CD "
        strSQL += "         ,R.LAYOUT_SUB_SYSTEM_CD "
        strSQL += "         ,R.LAYOUT_CD "
        strSQL += "         ,R.DATA_FILE_ID "
        strSQL += "         ,O.CONFIG_VALUE "
        strSQL += "         ,R.REPORT_FILE_NAME "
        strSQL += "         ,L.CONFIG_VALUE "
        strSQL += "         ,F.LAYOUT_FILENAME "
        strSQL += "         ,M.CONFIG_VALUE "
        strSQL += "         ,DF.MONITOR_FILE_NAME "
        strSQL += "         ,D.CONFIG_VALUE "
        strSQL += "         ,DF.DATA_FILE_NAME "
        strSQL += "         ,B.CONFIG_VALUE "
        strSQL += "         ,DF.BACKUP_FILE_NAME "
        strSQL += "         ,E.CONFIG_VALUE "
        strSQL += "         ,DF.ERROR_FILE_NAME "
        strSQL += "         ,G.CONFIG_VALUE "
        strSQL += "         ,DF.LOG_FILE_NAME "
        strSQL += String.Format(" FROM     {0} R ", TABLE_NAME)
        ' Every join here is LEFT, so a report still appears when its data file, a directory entry
        ' or its layout has no matching row.
        strSQL += "         LEFT JOIN DATA_FILE_TABLE DF "
        strSQL += "          ON DF.DATA_FILE_ID  = R.DATA_FILE_ID "
        ' CONFIG_SUBMASTER is joined seven times under different aliases. Each join keeps
        ' CONFIG_KEY fixed at 'DIRECTORY' and takes CONFIG_SUBKEY from a different directory
        ' column, so the alias shows which path a value belongs to.
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER O "
        strSQL += "          ON O.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND O.CONFIG_SUBKEY = R.REPORT_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER L "
        strSQL += "          ON L.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND L.CONFIG_SUBKEY = R.LAYOUT_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER M "
        strSQL += "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND M.CONFIG_SUBKEY = DF.MONITOR_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER D "
        strSQL += "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND D.CONFIG_SUBKEY = DF.DATA_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER B "
        strSQL += "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND B.CONFIG_SUBKEY = DF.BACKUP_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER E "
        strSQL += "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND E.CONFIG_SUBKEY = DF.ERROR_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER G "
        strSQL += "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND G.CONFIG_SUBKEY = DF.LOG_DIRECTORY "
        ' The layout row is matched on all three layout codes stored in the report row, not on the
        ' report's own codes.
        strSQL += "         LEFT JOIN MAIL_MERGE_LAYOUT_MASTER F "
        strSQL += "          ON F.SYSTEM_CD     = R.LAYOUT_SYSTEM_CD "
        strSQL += "         AND F.SUB_SYSTEM_CD = R.LAYOUT_SUB_SYSTEM_CD "
        strSQL += "         AND F.LAYOUT_CD = R.LAYOUT_CD "
        strSQL += String.Format(" WHERE    R.SYSTEM_CD     = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strSQL += String.Format("  AND     R.SUB_SYSTEM_CD = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        ' Rows come back in the user-set ORDER_NUMBER, and REPORT_CD breaks ties between equal
        ' numbers.
        strSQL += " ORDER BY R.ORDER_NUMBER "
        strSQL += "         ,R.REPORT_CD "

        Return strSQL

    End Function

    '2024-07-07 ST-415 ADD START
    ''' <summary>
    ''' 全レコード取得(エクスポート用)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetReportData() As DataTable

        ' Gathers every valid report for export. Data file, system, subsystem and the report,
        ' layout and data directories use INNER JOIN, so a report missing any of these is left
        ' out. Monitor, backup, error and log directories use LEFT JOIN, so their paths may be
        ' NULL.
        Dim strSQL As String = String.Empty

        strSQL += " SELECT   R.SYSTEM_CD "
        strSQL += "         ,SYS.SYSTEM_NAME "
        strSQL += "         ,R.SUB_SYSTEM_CD "
        strSQL += "         ,SUB.SUB_SYSTEM_NAME "
        strSQL += "         ,R.REPORT_CD "
        strSQL += "         ,R.REPORT_NAME "
        ' OUTPUT_TYPE is the three characters after the first dot of the layout file name, in
        ' upper case: for invoice.xlsx INSTR gives 8, SUBSTR starts at 9 and takes xls, which
        ' becomes XLS. With no dot, INSTR gives 0 and the first three characters are taken.
        strSQL += "         ,UPPER(SUBSTR(F.LAYOUT_FILENAME, INSTR(F.LAYOUT_FILENAME,'.')+1, 3)) OUTPUT_TYPE "
        strSQL += "         ,O.CONFIG_VALUE || R.REPORT_FILE_NAME  REPORT_FILE "
        strSQL += "         ,L.CONFIG_VALUE || F.LAYOUT_FILENAME   LAYOUT_FILE "
        strSQL += "         ,M.CONFIG_VALUE || F.MONITOR_FILE_NAME MONITOR_FILE "
        strSQL += "         ,D.CONFIG_VALUE || F.DATA_FILE_NAME    DATA_FILE "
        strSQL += "         ,B.CONFIG_VALUE || F.BACKUP_FILE_NAME  BACKUP_FILE "
        strSQL += "         ,E.CONFIG_VALUE || F.ERROR_FILE_NAME   ERROR_FILE "
        strSQL += "         ,G.CONFIG_VALUE || F.LOG_FILE_NAME     LOG_FILE "
        strSQL += String.Format(" FROM     {0} R ", TABLE_NAME)
        strSQL += "         INNER JOIN DATA_FILE_TABLE F "
        strSQL += "          ON F.DATA_FILE_ID  = R.DATA_FILE_ID "
        strSQL += "         INNER JOIN SYSTEM_MASTER SYS "
        strSQL += "          ON SYS.SYSTEM_CD   = R.SYSTEM_CD "
        ' Validity flags are compared as the text 'False', so the system and subsystem rows must
        ' hold exactly that text to be kept.
        strSQL += "         AND SYS.INVALID_FLG = 'False' "
        strSQL += "         INNER JOIN SUB_SYSTEM_MASTER SUB "
        strSQL += "          ON SUB.SYSTEM_CD   = R.SYSTEM_CD "
        strSQL += "         AND SUB.SUB_SYSTEM_CD   = R.SUB_SYSTEM_CD "
        strSQL += "         AND SUB.INVALID_FLG = 'False' "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER O "
        strSQL += "          ON O.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND O.CONFIG_SUBKEY = R.REPORT_DIRECTORY "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER L "
        strSQL += "          ON L.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND L.CONFIG_SUBKEY = R.LAYOUT_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER M "
        strSQL += "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER D "
        strSQL += "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER B "
        strSQL += "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER E "
        strSQL += "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER G "
        strSQL += "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "
        strSQL += "         LEFT JOIN MAIL_MERGE_LAYOUT_MASTER F "
        strSQL += "          ON F.SYSTEM_CD     = R.LAYOUT_SYSTEM_CD "
        strSQL += "         AND F.SUB_SYSTEM_CD = R.LAYOUT_SUB_SYSTEM_CD "
        strSQL += "         AND F.LAYOUT_CD = R.LAYOUT_CD "
        ' Only the report's own flag is tested here; the system and subsystem flags are already
        ' tested in their joins.
        strSQL += " WHERE    R.INVALID_FLG      = 'False' "
        strSQL += " ORDER BY R.ORDER_NUMBER "
        strSQL += "         ,R.LAYOUT_CD "

        Return objSQLite.GetDataTable(strSQL)

    End Function

    ''' <summary>
    ''' This returns one row for each layout item that has an Excel cell position. Items match on
    ''' the layout's system, subsystem and layout code. Cell positions match only on LAYOUT_CD
    ''' and ITEM_CD.
    ''' </summary>
    Public Function GetExcelReportData() As DataTable

        ' Every report row repeats once for each of its layout items that has a cell position, so
        ' a report with five placed items gives five rows.
        Dim strSQL As String = String.Empty

        strSQL += " SELECT   R.SYSTEM_CD "
        strSQL += "         ,SYS.SYSTEM_NAME "
        strSQL += "         ,R.SUB_SYSTEM_CD "
        strSQL += "         ,SUB.SUB_SYSTEM_NAME "
        strSQL += "         ,R.REPORT_CD "
        strSQL += "         ,R.REPORT_NAME "
        strSQL += "         ,I.ITEM_NAME "
        strSQL += "         ,C.ROW_INDEX "
        strSQL += "         ,C.COL_INDEX "
        strSQL += "         ,C.CELL_NAME "
        strSQL += "         ,O.CONFIG_VALUE || R.REPORT_FILE_NAME  REPORT_FILE "
        strSQL += "         ,L.CONFIG_VALUE || F.LAYOUT_FILENAME   LAYOUT_FILE "
        strSQL += String.Format(" FROM     {0} R ", TABLE_NAME)
        strSQL += "         INNER JOIN MAIL_MERGE_LAYOUT_ITEM_MASTER I "
        strSQL += "          On I.SYSTEM_CD     = R.LAYOUT_SYSTEM_CD "
        strSQL += "         AND I.SUB_SYSTEM_CD = R.LAYOUT_SUB_SYSTEM_CD "
        strSQL += "         AND I.LAYOUT_CD     = R.LAYOUT_CD "
        strSQL += "         INNER JOIN EXCEL_OUTPUT_LAYOUT_CELL_POS_MASTER C "
        strSQL += "          On C.LAYOUT_CD     = I.LAYOUT_CD "
        strSQL += "         AND C.ITEM_CD       = I.ITEM_CD "
        strSQL += "         INNER JOIN DATA_FILE_TABLE F "
        strSQL += "          ON F.DATA_FILE_ID  = R.DATA_FILE_ID "
        strSQL += "         INNER JOIN SYSTEM_MASTER SYS "
        strSQL += "          ON SYS.SYSTEM_CD   = R.SYSTEM_CD "
        strSQL += "         AND SYS.INVALID_FLG = 'False' "
        strSQL += "         INNER JOIN SUB_SYSTEM_MASTER SUB "
        strSQL += "          ON SUB.SYSTEM_CD   = R.SYSTEM_CD "
        strSQL += "         AND SUB.SUB_SYSTEM_CD   = R.SUB_SYSTEM_CD "
        strSQL += "         AND SUB.INVALID_FLG = 'False' "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER O "
        strSQL += "          ON O.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND O.CONFIG_SUBKEY = R.REPORT_DIRECTORY "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER L "
        strSQL += "          ON L.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND L.CONFIG_SUBKEY = R.LAYOUT_DIRECTORY "
        strSQL += "         LEFT JOIN MAIL_MERGE_LAYOUT_MASTER F "
        strSQL += "          ON F.SYSTEM_CD     = R.LAYOUT_SYSTEM_CD "
        strSQL += "         AND F.SUB_SYSTEM_CD = R.LAYOUT_SUB_SYSTEM_CD "
        strSQL += "         AND F.LAYOUT_CD = R.LAYOUT_CD "
        strSQL += " WHERE    R.INVALID_FLG      = 'False' "
        ' Uses the same three-character extension test as OUTPUT_TYPE, so .xls, .xlsx and .XLSM
        ' files all pass, while layouts of any other type drop out.
        strSQL += "  AND     UPPER(SUBSTR(F.LAYOUT_FILENAME, INSTR(F.LAYOUT_FILENAME,'.')+1, 3)) = 'XLS' "
        ' Rows are ordered by the cell position's ORDER_NUMBER, not the report's, so items from
        ' different reports can mix.
        strSQL += " ORDER BY C.ORDER_NUMBER "
        strSQL += "         ,R.LAYOUT_CD "

        Return objSQLite.GetDataTable(strSQL)

    End Function
    '2024-07-07 ST-415 ADD END

    Friend Function GetFolderList(ByVal avKeys As KeysStructure) As DataTable

        ' Returns the seven directories of one report in the order layout, output, data, monitor,
        ' backup, error, log. Each appears as a label column and then its raw value. A label reads
        ' as the subname with the value in brackets, so subname Layouts with value D:\lay\ gives
        ' Layouts(D:\lay\).
        Dim strSQL As String = String.Empty

        strSQL += " SELECT   L.CONFIG_SUBNAME || '(' || L.CONFIG_VALUE || ')'"
        strSQL += "         ,L.CONFIG_VALUE "
        strSQL += "         ,O.CONFIG_SUBNAME || '(' || O.CONFIG_VALUE || ')'"
        strSQL += "         ,O.CONFIG_VALUE "
        strSQL += "         ,D.CONFIG_SUBNAME || '(' || D.CONFIG_VALUE || ')'"
        strSQL += "         ,D.CONFIG_VALUE "
        strSQL += "         ,M.CONFIG_SUBNAME || '(' || M.CONFIG_VALUE || ')'"
        strSQL += "         ,M.CONFIG_VALUE "
        strSQL += "         ,B.CONFIG_SUBNAME || '(' || B.CONFIG_VALUE || ')'"
        strSQL += "         ,B.CONFIG_VALUE "
        strSQL += "         ,E.CONFIG_SUBNAME || '(' || E.CONFIG_VALUE || ')'"
        strSQL += "         ,E.CONFIG_VALUE "
        strSQL += "         ,G.CONFIG_SUBNAME || '(' || G.CONFIG_VALUE || ')'"
        strSQL += "         ,G.CONFIG_VALUE "
        strSQL += String.Format(" FROM     {0} R ", TABLE_NAME)
        strSQL += "         INNER JOIN DATA_FILE_TABLE F "
        strSQL += "          ON F.DATA_FILE_ID  = R.DATA_FILE_ID "
        ' Output, layout and data directories use INNER JOIN, so a report missing any of them
        ' returns no row. The other four use LEFT JOIN, and when one is missing both its label and
        ' value are NULL, because || with NULL gives NULL.
        strSQL += "         INNER JOIN CONFIG_SUBMASTER O "
        strSQL += "          ON O.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND O.CONFIG_SUBKEY = R.REPORT_DIRECTORY "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER L "
        strSQL += "          ON L.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND L.CONFIG_SUBKEY = R.LAYOUT_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER M "
        strSQL += "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        strSQL += "         INNER JOIN CONFIG_SUBMASTER D "
        strSQL += "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER B "
        strSQL += "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER E "
        strSQL += "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        strSQL += "         LEFT JOIN CONFIG_SUBMASTER G "
        strSQL += "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        strSQL += "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "
        strSQL += "         LEFT JOIN MAIL_MERGE_LAYOUT_MASTER F "
        strSQL += "          ON F.SYSTEM_CD     = R.LAYOUT_SYSTEM_CD "
        strSQL += "         AND F.SUB_SYSTEM_CD = R.LAYOUT_SUB_SYSTEM_CD "
        strSQL += "         AND F.LAYOUT_CD = R.LAYOUT_CD "
        ' All three key codes are matched, so only the named report is read.
        strSQL += String.Format(" WHERE    R.SYSTEM_CD     = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strSQL += String.Format("  AND     R.SUB_SYSTEM_CD = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strSQL += String.Format("  AND     R.REPORT_CD     = '{0}' ", SqlText(avKeys.REPORT_CD))

        Return objSQLite.GetDataTable(strSQL)

    End Function

    ''' <summary>
    ''' INSERT
    ''' </summary>
    ''' <param name="avKeys">キー項目</param>
    ''' <param name="avValues">更新項目</param>
    Friend Function InsRecord(ByVal avKeys As KeysStructure,
                             ByVal avValues As ValuesStructure) As Integer

        ' The INSERT has no column list, so values are written by position. Their order of three
        ' keys, then the eleven ValuesStructure fields from REPORT_NAME to INVALID_FLG, must match
        ' the table's column order. If a column is added or moved, this statement no longer lines
        ' up.
        Dim strSQL As String = String.Empty

        strSQL += String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        strSQL += String.Format(" '{0}'", SqlText(avKeys.SYSTEM_CD))
        strSQL += String.Format(",'{0}'", SqlText(avKeys.SUB_SYSTEM_CD))
        strSQL += String.Format(",'{0}'", SqlText(avKeys.REPORT_CD))
        strSQL += String.Format(",'{0}'", SqlText(avValues.REPORT_NAME))
        strSQL += String.Format(",'{0}'", SqlText(avValues.REPORT_DIRECTORY))
        strSQL += String.Format(",'{0}'", SqlText(avValues.REPORT_FILE_NAME))
        strSQL += String.Format(",'{0}'", SqlText(avValues.LAYOUT_DIRECTORY))
        strSQL += String.Format(",'{0}'", SqlText(avValues.LAYOUT_SYSTEM_CD))
        strSQL += String.Format(",'{0}'", SqlText(avValues.LAYOUT_SUB_SYSTEM_CD))
        strSQL += String.Format(",'{0}'", SqlText(avValues.LAYOUT_CD))
        ' DATA_FILE_ID and ORDER_NUMBER are Integers written without quotes through ToString, so 0
        ' becomes the literal 0.
        strSQL += String.Format(",{0}", avValues.DATA_FILE_ID.ToString)
        strSQL += String.Format(",'{0}'", SqlText(avValues.REMARK))
        strSQL += String.Format(",{0}", avValues.ORDER_NUMBER.ToString)
        strSQL += String.Format(",'{0}'", SqlText(avValues.INVALID_FLG))
        strSQL += " ) "

        Return objSQLite.Execute(strSQL)

    End Function

    ''' <summary>
    ''' UPDATE
    ''' </summary>
    ''' <param name="avKeys">キー項目</param>
    ''' <param name="avValues">更新項目</param>
    Friend Function UpdRecord(ByVal avKeys As KeysStructure,
                              ByVal avValues As ValuesStructure) As Integer

        ' Every ValuesStructure field is written, so a caller must fill all of them, including
        ' ones it did not change. The key columns appear only in the WHERE clause, so this
        ' statement cannot change a report's key. When no row matches, the statement still runs
        ' and changes nothing.
        Dim strSQL As String = String.Empty

        strSQL += String.Format(" UPDATE {0}", TABLE_NAME)
        strSQL += String.Format(" SET    REPORT_NAME       = '{0}'", SqlText(avValues.REPORT_NAME))
        strSQL += String.Format("       ,REPORT_DIRECTORY  = '{0}'", SqlText(avValues.REPORT_DIRECTORY))
        strSQL += String.Format("       ,REPORT_FILE_NAME  = '{0}'", SqlText(avValues.REPORT_FILE_NAME))
        strSQL += String.Format("       ,LAYOUT_DIRECTORY  = '{0}'", SqlText(avValues.LAYOUT_DIRECTORY))
        strSQL += String.Format("       ,LAYOUT_SYSTEM_CD  = '{0}'", SqlText(avValues.LAYOUT_SYSTEM_CD))
        strSQL += String.Format("       ,LAYOUT_SUB_SYSTEM_CD = '{0}'", SqlText(avValues.LAYOUT_SUB_SYSTEM_CD))
        strSQL += String.Format("       ,LAYOUT_CD         = '{0}'", SqlText(avValues.LAYOUT_CD))
        strSQL += String.Format("       ,DATA_FILE_ID      = {0}", avValues.DATA_FILE_ID.ToString)
        strSQL += String.Format("       ,REMARK            = '{0}'", SqlText(avValues.REMARK))
        strSQL += String.Format("       ,ORDER_NUMBER      = {0}", avValues.ORDER_NUMBER.ToString)
        strSQL += String.Format("       ,INVALID_FLG       = '{0}'", SqlText(avValues.INVALID_FLG))
        strSQL += String.Format(" WHERE  SYSTEM_CD         = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strSQL += String.Format("  AND   SUB_SYSTEM_CD     = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strSQL += String.Format("  AND   REPORT_CD         = '{0}' ", SqlText(avKeys.REPORT_CD))

        Return objSQLite.Execute(strSQL)

    End Function

    ''' <summary>
    ''' DELETE
    ''' </summary>
    ''' <param name="avKeys">キー項目</param>
    Friend Function DelRecord(ByVal avKeys As KeysStructure) As Integer

        ' Removes only the row matching all three codes; when a field is Nothing or empty it is
        ' compared with '', so only a row holding empty text there matches.
        Dim strSQL As String = String.Empty

        strSQL += String.Format(" DELETE FROM {0}", TABLE_NAME)
        strSQL += String.Format(" WHERE SYSTEM_CD     = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strSQL += String.Format("  AND  SUB_SYSTEM_CD = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strSQL += String.Format("  AND  REPORT_CD     = '{0}' ", SqlText(avKeys.REPORT_CD))

        Return objSQLite.Execute(strSQL)

    End Function

    ''' <summary>
    ''' キー構造体
    ''' </summary>
    Friend Structure KeysStructure

        ''' <summary>
        ''' A fresh structure holds Nothing in each field; Init sets them to empty text, and SqlText
        ''' and String.Format turn both into the same '' literal.
        ''' </summary>
        Friend SYSTEM_CD As String
        Friend SUB_SYSTEM_CD As String
        Friend REPORT_CD As String
        ''' <summary>
        ''' Resets all three codes, so the structure can be reused for another key.
        ''' </summary>
        Friend Sub Init()

            Me.SYSTEM_CD = String.Empty
            Me.SUB_SYSTEM_CD = String.Empty
            Me.REPORT_CD = String.Empty

        End Sub

    End Structure

    ''' <summary>
    ''' 更新項目構造体
    ''' </summary>
    Friend Structure ValuesStructure

        ''' <summary>
        ''' The fields are declared in the same order that InsRecord writes them after the keys,
        ''' which keeps the two easy to check against each other.
        ''' </summary>
        Friend REPORT_NAME As String
        Friend REPORT_DIRECTORY As String
        Friend REPORT_FILE_NAME As String
        Friend LAYOUT_DIRECTORY As String
        Friend LAYOUT_SYSTEM_CD As String
        Friend LAYOUT_SUB_SYSTEM_CD As String
        Friend LAYOUT_CD As String
        ''' <summary>
        ''' Matched against DATA_FILE_TABLE.DATA_FILE_ID in the read queries; a value with no
        ''' matching row drops the report from the INNER JOIN reads.
        ''' </summary>
        Friend DATA_FILE_ID As Integer
        Friend REMARK As String
        ''' <summary>
        ''' Sorts reports in GetViewerSql and GetReportData.
        ''' </summary>
        Friend ORDER_NUMBER As Integer
        ''' <summary>
        ''' The read queries keep a report only when this holds the text 'False'; any other text,
        ''' including empty, counts as not valid there.
        ''' </summary>
        Friend INVALID_FLG As String
        Friend Sub Init()

            REPORT_NAME = String.Empty
            REPORT_DIRECTORY = String.Empty
            REPORT_FILE_NAME = String.Empty
            LAYOUT_DIRECTORY = String.Empty
            LAYOUT_CD = String.Empty
            ' The Integer fields reset to 0, which the insert and update statements write as the
            ' bare literal 0.
            DATA_FILE_ID = 0
            REMARK = String.Empty
            ORDER_NUMBER = 0
            INVALID_FLG = String.Empty

        End Sub


    End Structure

End Class
