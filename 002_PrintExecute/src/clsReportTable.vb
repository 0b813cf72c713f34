''' <summary>
''' Reads and writes report settings rows in report_table through the shared objSQLite object,
''' building each statement as a SQL string with values embedded as quoted literals. Each row is
''' identified by the three-part key SYSTEM_CD, SUB_SYSTEM_CD and REPORT_CD carried in
''' KeysStructure, while ValuesStructure carries the remaining columns for inserts and updates. The
''' read queries resolve a row's orientation and directory codes through CONFIG_SUBMASTER and prefix
''' each directory to a file name from DATA_FILE_TABLE to build full paths. GetViewerSql only
''' returns its SQL text, whereas the other readers execute theirs and return a DataTable.
''' </summary>
Public Class clsReportTable

#Region "constant (structure)"
    ''' <summary>
    ''' Table name substituted into every statement in this class, so the table name is set in this
    ''' one place.
    ''' </summary>
    Private Const TABLE_NAME As String = "report_table"
#End Region

#Region "private"
#Region "function"
    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' literal without closing it
    ''' early, e.g. A'B becomes A''B; Nothing yields String.Empty, so an unset string field is
    ''' written and matched as an empty literal.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal asValue As String) As String
        If asValue Is Nothing Then Return String.Empty
        Return asValue.Replace("'", "''")
    End Function
#End Region
#End Region

#Region "friend"
#Region "function"
    ''' <summary>
    ''' True when at least one row matches all three key parts; it runs the keyed SELECT from
    ''' GetRecord and counts the rows, so it can be checked before InsRecord to avoid writing a
    ''' duplicate key.
    ''' </summary>
    Friend Function IsExist(ByVal avKeys As KeysStructure) As Boolean
        Return GetRecord(avKeys).Rows.Count > 0
    End Function
    ''' <summary>
    ''' Without keys the WHERE clause is skipped and every row is returned; with keys all three
    ''' parts must match. Rows come back sorted by the three key columns either way.
    ''' </summary>
    Friend Function GetRecord(Optional ByVal avKeys As KeysStructure? = Nothing) As DataTable
        Dim sSQL As String = String.Empty

        sSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        ' IsNothing on the nullable structure is True when no keys were passed, so .Value is read
        ' only when a value exists.
        If IsNothing(avKeys) = False Then
            sSQL &= String.Format(" WHERE    SYSTEM_CD     = '{0}' ", EscapeSql(avKeys.Value.SYSTEM_CD))
            sSQL &= String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", EscapeSql(avKeys.Value.SUB_SYSTEM_CD))
            sSQL &= String.Format("  AND     REPORT_CD     = '{0}' ", EscapeSql(avKeys.Value.REPORT_CD))
        End If
        sSQL &= String.Format(" ORDER BY {0}, {1}, {2} ", "SYSTEM_CD", "SUB_SYSTEM_CD", "REPORT_CD")

        Return objSQLite.GetDataTable(sSQL)
    End Function
    ''' <summary>
    ''' Builds but does not run the query for a listing of one system and sub-system: REPORT_CD is
    ''' not filtered and INVALID_FLG is not checked, so invalidated reports are listed too. The
    ''' first fourteen columns carry display aliases; the columns after them repeat the directory
    ''' and file parts, plus INVALID_FLG and DATA_FILE_ID, under their own names.
    ''' </summary>
    Friend Function GetViewerSql(ByVal avKeys As KeysStructure) As String
        Dim sSQL As String = String.Empty

        sSQL &= " SELECT   R.REPORT_CD       コード "
        sSQL &= "         ,R.REPORT_NAME     帳票名称 "
        sSQL &= "         ,R.PRINTER_NAME    プリンタ "
        sSQL &= "         ,R.PAPER_SIZE      用紙サイズ "
        sSQL &= "         ,O.CONFIG_VALUE    向き "
        sSQL &= "         ,R.OFFSET_X        横補正 "
        sSQL &= "         ,R.OFFSET_Y        縦補正 "
        ' || joins the directory value and the file name; if either side is NULL, as when a LEFT
        ' JOIN finds no data file or no directory entry, the whole path is NULL rather than
        ' partial.
        sSQL &= "         ,M.CONFIG_VALUE || F.MONITOR_FILE_NAME 監視ファイル "
        sSQL &= "         ,D.CONFIG_VALUE || F.DATA_FILE_NAME    データファイル "
        sSQL &= "         ,B.CONFIG_VALUE || F.BACKUP_FILE_NAME  バックアップファイル "
        sSQL &= "         ,E.CONFIG_VALUE || F.ERROR_FILE_NAME   エラーファイル "
        sSQL &= "         ,G.CONFIG_VALUE || F.LOG_FILE_NAME     ログファイル "
        sSQL &= "         ,R.REMARK          備考 "
        sSQL &= "         ,R.ORDER_NUMBER    順序"
        sSQL &= "         ,R.INVALID_FLG "
        sSQL &= "         ,R.DATA_FILE_ID "
        sSQL &= "         ,M.CONFIG_VALUE "
        sSQL &= "         ,F.MONITOR_FILE_NAME "
        sSQL &= "         ,D.CONFIG_VALUE "
        sSQL &= "         ,F.DATA_FILE_NAME "
        sSQL &= "         ,B.CONFIG_VALUE "
        sSQL &= "         ,F.BACKUP_FILE_NAME "
        sSQL &= "         ,E.CONFIG_VALUE "
        sSQL &= "         ,F.ERROR_FILE_NAME "
        sSQL &= "         ,G.CONFIG_VALUE "
        sSQL &= "         ,F.LOG_FILE_NAME "
        sSQL &= String.Format(" FROM     {0} R ", TABLE_NAME)
        ' Every join here is LEFT, so a report row is listed even with no data file row or no
        ' matching config entries; those columns are then NULL.
        sSQL &= "         LEFT JOIN DATA_FILE_TABLE F "
        sSQL &= "          ON F.DATA_FILE_ID  = R.DATA_FILE_ID "
        ' CONFIG_SUBMASTER is joined once per alias, each with its own CONFIG_KEY/CONFIG_SUBKEY
        ' pair, because one join supplies only one CONFIG_VALUE per row.
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER O "
        sSQL &= "          ON O.CONFIG_KEY    = 'ORIENTATION' "
        sSQL &= "         AND O.CONFIG_SUBKEY = R.ORIENTATION "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER M "
        sSQL &= "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER D "
        sSQL &= "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER B "
        sSQL &= "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER E "
        sSQL &= "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER G "
        sSQL &= "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "
        sSQL &= String.Format(" WHERE    R.SYSTEM_CD     = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        sSQL &= String.Format("  AND     R.SUB_SYSTEM_CD = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        sSQL &= " ORDER BY R.ORDER_NUMBER "
        sSQL &= "         ,R.REPORT_CD "

        Return sSQL
    End Function
    ''' <summary>
    ''' Executes the list of active reports: the row's own INVALID_FLG, and those of its system and
    ''' sub-system masters, must equal the text 'False', since the flags are compared as strings.
    ''' English column aliases replace the display aliases used by GetViewerSql.
    ''' </summary>
    Public Function GetReportData() As DataTable
        Dim sSQL As String = String.Empty

        sSQL &= " SELECT   R.SYSTEM_CD "
        sSQL &= "         ,SYS.SYSTEM_NAME "
        sSQL &= "         ,R.SUB_SYSTEM_CD "
        sSQL &= "         ,SUB.SUB_SYSTEM_NAME "
        sSQL &= "         ,R.REPORT_CD "
        sSQL &= "         ,R.REPORT_NAME "
        sSQL &= "         ,R.PRINTER_NAME "
        sSQL &= "         ,R.PAPER_SIZE "
        sSQL &= "         ,O.CONFIG_VALUE    ORIENTATION "
        sSQL &= "         ,R.OFFSET_X "
        sSQL &= "         ,R.OFFSET_Y "
        sSQL &= "         ,M.CONFIG_VALUE || F.MONITOR_FILE_NAME MONITOR_FILE "
        sSQL &= "         ,D.CONFIG_VALUE || F.DATA_FILE_NAME    DATA_FILE "
        sSQL &= "         ,B.CONFIG_VALUE || F.BACKUP_FILE_NAME  BACKUP_FILE "
        sSQL &= "         ,E.CONFIG_VALUE || F.ERROR_FILE_NAME   ERROR_FILE "
        sSQL &= "         ,G.CONFIG_VALUE || F.LOG_FILE_NAME     LOG_FILE "
        sSQL &= "         ,R.DATA_FILE_ID "
        sSQL &= String.Format(" FROM     {0} R ", TABLE_NAME)
        sSQL &= "         LEFT JOIN DATA_FILE_TABLE F "
        sSQL &= "          ON F.DATA_FILE_ID  = R.DATA_FILE_ID "
        ' These INNER JOINs drop a report whose system or sub-system master row is missing or not
        ' marked 'False'.
        sSQL &= "         INNER JOIN SYSTEM_MASTER SYS "
        sSQL &= "          ON SYS.SYSTEM_CD   = R.SYSTEM_CD "
        sSQL &= "         AND SYS.INVALID_FLG = 'False' "
        sSQL &= "         INNER JOIN SUB_SYSTEM_MASTER SUB "
        sSQL &= "          ON SUB.SYSTEM_CD   = R.SYSTEM_CD "
        sSQL &= "         AND SUB.SUB_SYSTEM_CD   = R.SUB_SYSTEM_CD "
        sSQL &= "         AND SUB.INVALID_FLG = 'False' "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER O "
        sSQL &= "          ON O.CONFIG_KEY    = 'ORIENTATION' "
        sSQL &= "         AND O.CONFIG_SUBKEY = R.ORIENTATION "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER M "
        sSQL &= "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        ' Unlike the other directory joins this one is INNER, so a report is returned only when
        ' its data file row exists and its DATA_DIRECTORY resolves to a DIRECTORY entry; a missing
        ' data file leaves F.DATA_DIRECTORY NULL, which matches nothing.
        sSQL &= "         INNER JOIN CONFIG_SUBMASTER D "
        sSQL &= "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER B "
        sSQL &= "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER E "
        sSQL &= "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        sSQL &= "         LEFT JOIN CONFIG_SUBMASTER G "
        sSQL &= "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        sSQL &= "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "
        sSQL &= " WHERE    R.INVALID_FLG      = 'False' "
        ' Rows follow ORDER_NUMBER, with REPORT_CD breaking ties, e.g. order numbers 1, 1, 2 with
        ' codes B, A, C come out as A, B, C.
        sSQL &= " ORDER BY R.ORDER_NUMBER "
        sSQL &= "         ,R.REPORT_CD "

        Return objSQLite.GetDataTable(sSQL)
    End Function
    ''' <summary>
    ''' VALUES is positional with no column list, so the order below must follow the table's column
    ''' order: three keys, REPORT_NAME through OFFSET_Y, DATA_FILE_ID, REMARK, ORDER_NUMBER,
    ''' INVALID_FLG. Integers go in unquoted via ToString, strings quoted after EscapeSql. The
    ''' result is whatever objSQLite.Execute returns.
    ''' </summary>
    Friend Function InsRecord(ByVal avKeys As KeysStructure, ByVal avValues As ValuesStructure) As Integer
        Dim sSQL As String = String.Empty

        sSQL &= String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        sSQL &= String.Format(" '{0}'", EscapeSql(avKeys.SYSTEM_CD))
        sSQL &= String.Format(",'{0}'", EscapeSql(avKeys.SUB_SYSTEM_CD))
        sSQL &= String.Format(",'{0}'", EscapeSql(avKeys.REPORT_CD))
        sSQL &= String.Format(",'{0}'", EscapeSql(avValues.REPORT_NAME))
        sSQL &= String.Format(",'{0}'", EscapeSql(avValues.PRINTER_NAME))
        ' ToString is called on PAPER_SIZE itself, here and in UpdRecord, so the field must not be
        ' Nothing; ValuesStructure.Init sets it to String.Empty.
        sSQL &= String.Format(",'{0}'", EscapeSql(avValues.PAPER_SIZE.ToString()))
        sSQL &= String.Format(",'{0}'", EscapeSql(avValues.ORIENTATION))
        sSQL &= String.Format(",{0}", avValues.OFFSET_X.ToString())
        sSQL &= String.Format(",{0}", avValues.OFFSET_Y.ToString())
        sSQL &= String.Format(",{0}", avValues.DATA_FILE_ID.ToString())
        sSQL &= String.Format(",'{0}'", EscapeSql(avValues.REMARK))
        sSQL &= String.Format(",{0}", avValues.ORDER_NUMBER.ToString())
        sSQL &= String.Format(",'{0}'", EscapeSql(avValues.INVALID_FLG))
        sSQL &= " ) "

        Return objSQLite.Execute(sSQL)
    End Function
    ''' <summary>
    ''' Overwrites every non-key column of the row matching all three key parts; the key columns
    ''' appear only in the WHERE clause, so this method cannot change a key.
    ''' </summary>
    Friend Function UpdRecord(ByVal avKeys As KeysStructure, ByVal avValues As ValuesStructure) As Integer
        Dim sSQL As String = String.Empty

        sSQL &= String.Format(" UPDATE {0}", TABLE_NAME)
        sSQL &= String.Format(" SET    REPORT_NAME      = '{0}'", EscapeSql(avValues.REPORT_NAME))
        sSQL &= String.Format("       ,PRINTER_NAME     = '{0}'", EscapeSql(avValues.PRINTER_NAME))
        sSQL &= String.Format("       ,PAPER_SIZE       = '{0}'", EscapeSql(avValues.PAPER_SIZE.ToString()))
        sSQL &= String.Format("       ,ORIENTATION      = '{0}'", EscapeSql(avValues.ORIENTATION))
        sSQL &= String.Format("       ,OFFSET_X         = {0}", avValues.OFFSET_X.ToString())
        sSQL &= String.Format("       ,OFFSET_Y         = {0}", avValues.OFFSET_Y.ToString())
        sSQL &= String.Format("       ,REMARK           = '{0}'", EscapeSql(avValues.REMARK))
        sSQL &= String.Format("       ,DATA_FILE_ID     = {0}", avValues.DATA_FILE_ID.ToString())
        sSQL &= String.Format("       ,ORDER_NUMBER     = {0}", avValues.ORDER_NUMBER.ToString())
        sSQL &= String.Format("       ,INVALID_FLG      = '{0}'", EscapeSql(avValues.INVALID_FLG))
        sSQL &= String.Format(" WHERE  SYSTEM_CD        = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        sSQL &= String.Format("  AND   SUB_SYSTEM_CD    = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        sSQL &= String.Format("  AND   REPORT_CD        = '{0}' ", EscapeSql(avKeys.REPORT_CD))

        Return objSQLite.Execute(sSQL)
    End Function
    ''' <summary>
    ''' Removes only the row matching all three key parts, using the same key match as UpdRecord and
    ''' GetRecord.
    ''' </summary>
    Friend Function DelRecord(ByVal avKeys As KeysStructure) As Integer
        Dim sSQL As String = String.Empty

        sSQL &= String.Format(" DELETE FROM {0}", TABLE_NAME)
        sSQL &= String.Format(" WHERE SYSTEM_CD     = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        sSQL &= String.Format("  AND  SUB_SYSTEM_CD = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        sSQL &= String.Format("  AND  REPORT_CD     = '{0}' ", EscapeSql(avKeys.REPORT_CD))

        Return objSQLite.Execute(sSQL)
    End Function
#End Region

#Region "structure"
    ''' <summary>
    ''' Three-part key used by GetRecord, IsExist, InsRecord, UpdRecord and DelRecord; GetViewerSql
    ''' reads only the first two parts.
    ''' </summary>
    Friend Structure KeysStructure
        Friend SYSTEM_CD As String
        Friend SUB_SYSTEM_CD As String
        Friend REPORT_CD As String
        ''' <summary>
        ''' A new structure's strings start as Nothing; Init sets them to String.Empty instead,
        ''' which is also what EscapeSql would write for them.
        ''' </summary>
        Friend Sub Init()
            SYSTEM_CD = String.Empty
            SUB_SYSTEM_CD = String.Empty
            REPORT_CD = String.Empty
        End Sub
    End Structure
    ''' <summary>
    ''' Non-key column values for InsRecord and UpdRecord; the Integer fields are written as
    ''' unquoted numbers and the String fields as quoted literals.
    ''' </summary>
    Friend Structure ValuesStructure
        Friend REPORT_NAME As String
        Friend PRINTER_NAME As String
        Friend PAPER_SIZE As String
        Friend ORIENTATION As String
        Friend OFFSET_X As Integer
        Friend OFFSET_Y As Integer
        Friend DATA_FILE_ID As Integer
        Friend REMARK As String
        Friend ORDER_NUMBER As Integer
        Friend INVALID_FLG As String
        ''' <summary>
        ''' Resets every field; PAPER_SIZE in particular must be set before InsRecord or UpdRecord,
        ''' since they call ToString on it.
        ''' </summary>
        Friend Sub Init()
            REPORT_NAME = String.Empty
            PRINTER_NAME = String.Empty
            PAPER_SIZE = String.Empty
            ORIENTATION = String.Empty
            OFFSET_X = 0
            OFFSET_Y = 0
            DATA_FILE_ID = 0
            REMARK = String.Empty
            ORDER_NUMBER = 0
            INVALID_FLG = String.Empty
        End Sub
    End Structure
#End Region
#End Region

End Class
