' Reads and writes rows of one SQLite layout table for mail-merge output, keyed by system,
' sub-system and layout code. Each method assembles a SQL string by concatenation, runs every
' quoted value through SqlEscape, and hands the text to the shared objSQLite object. That object's
' DataTable comes back from the read methods and its integer result from the write methods. The
' one exception is GetViewerSql, which returns the SQL text unexecuted. Item and Excel
' cell-position tables are joined in for field lists, and the class holds no state beyond the
' table-name constant.
Option Strict Off


Public Class clsMailMergeLayoutMaster

#Region "定数定義"
    ''' <summary>
    ''' Every query in the class uses this table name, and the join queries give it the alias L.
    ''' </summary>
    Const TABLE_NAME As String = "mail_merge_layout_master"
#End Region

#Region "構造体定義"
    '主キー構造体
    Friend Structure KeysStructure
        ''' <summary>
        ''' These three codes together make up the key matched by the single-record lookup, update
        ''' and delete.
        ''' </summary>
        Friend SYSTEM_CD As String
        Friend SUB_SYSTEM_CD As String
        Friend LAYOUT_CD As String
        '初期化
        Friend Sub Init()
            ' After Init, the keys are empty strings, so a query built from them matches only rows
            ' whose codes are empty.
            Me.SYSTEM_CD = String.Empty
            Me.SUB_SYSTEM_CD = String.Empty
            Me.LAYOUT_CD = String.Empty
        End Sub
    End Structure

    'その他項目構造体
    Friend Structure ValuesStructure
        Friend LAYOUT_NAME As String
        Friend LAYOUT_FILENAME As String
        Friend REMARK As String
        Friend ORDER_NUMBER As Integer
        Friend INVALID_FLG As String
        '初期化
        Friend Sub Init()
            ' ORDER_NUMBER resets to 0 rather than empty because it is written into SQL unquoted
            ' as a number.
            Me.LAYOUT_NAME = String.Empty
            Me.LAYOUT_FILENAME = String.Empty
            Me.REMARK = String.Empty
            Me.ORDER_NUMBER = 0
            Me.INVALID_FLG = String.Empty
        End Sub
    End Structure
#End Region

#Region "文字列エスケープ"
    ''' <summary>
    ''' Doubling each single quote keeps the value inside its SQL literal, so "it's" becomes
    ''' 'it''s'.
    ''' </summary>
    Private Shared Function SqlEscape(ByVal avValue As String) As String
        Return Replace(avValue, "'", "''")
    End Function
#End Region

#Region "データ存在確認"
    Friend Function IsExist(ByVal avKeys As KeysStructure) As Boolean

        ' The key converts to a Nullable, so GetRecord takes its filtered branch and the count is
        ' of exact key matches only.
        Return GetRecord(avKeys).Rows.Count > 0

    End Function
#End Region

#Region "データ取得"
    ''' <summary>
    ''' With no key passed, the WHERE clause is skipped and every row of the table is returned in
    ''' key order.
    ''' </summary>
    Friend Function GetRecord(Optional ByVal avKeys As KeysStructure? = Nothing) As DataTable
        Dim strSql As String = String.Empty
        strSql += String.Format(" SELECT * FROM {0} ", TABLE_NAME)

        'パラメータより追記
        If Not IsNothing(avKeys) Then
            strSql += String.Format(" WHERE    SYSTEM_CD     = '{0}' ", SqlEscape(avKeys.Value.SYSTEM_CD))
            strSql += String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", SqlEscape(avKeys.Value.SUB_SYSTEM_CD))
            strSql += String.Format("  AND     LAYOUT_CD     = '{0}' ", SqlEscape(avKeys.Value.LAYOUT_CD))
        End If

        strSql += String.Format(" ORDER BY {0}, {1}, {2} ", "SYSTEM_CD", "SUB_SYSTEM_CD", "LAYOUT_CD")

        '戻り値
        Return objSQLite.GetDataTable(strSql)

    End Function
#End Region

#Region "メールマージレイアウトマスタ"
    ''' <summary>
    ''' Only the system and sub-system codes filter the rows, and LAYOUT_CD in the argument is
    ''' ignored. Columns carry Japanese display aliases, while INVALID_FLG keeps its raw name. The
    ''' caller receives the SQL text to run itself.
    ''' </summary>
    Friend Function GetViewerSql(avKeys As clsMailMergeLayoutMaster.KeysStructure) As String
        Dim strSql As String = String.Empty
        strSql += " SELECT   LAYOUT_CD       コード "
        strSql += "         ,LAYOUT_NAME     レイアウト名称 "
        strSql += "         ,LAYOUT_FILENAME レイアウトファイル名 "
        strSql += "         ,REMARK          備考 "
        strSql += "         ,ORDER_NUMBER    順序"
        strSql += "         ,INVALID_FLG "
        strSql += String.Format(" FROM     {0} ", TABLE_NAME)
        strSql += String.Format(" WHERE    SYSTEM_CD     = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += " ORDER BY ORDER_NUMBER "
        strSql += "         ,LAYOUT_CD "

        Return strSql
    End Function
#End Region

#Region "メールマージレイアウト"
    ''' <summary>
    ''' Returns code and file name for every layout of the system and sub-system, listed in the same
    ''' display order as GetViewerSql.
    ''' </summary>
    Friend Function GetDdlItems(avKeys As clsMailMergeLayoutMaster.KeysStructure) As DataTable
        Dim strSql As String = String.Empty
        strSql += " SELECT   LAYOUT_CD"
        strSql += "         ,LAYOUT_FILENAME "
        strSql += String.Format(" FROM     {0} ", TABLE_NAME)
        strSql += String.Format(" WHERE    SYSTEM_CD     = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += " ORDER BY ORDER_NUMBER "
        strSql += "         ,LAYOUT_CD "

        Return objSQLite.GetDataTable(strSql)

    End Function
#End Region

#Region "レイアウト一覧取得"
    Friend Function GetSelectorRecord(ByVal avKeys As KeysStructure, ByVal avOUTPUT_TYPE As String) As DataTable
        Dim strSql As String = String.Empty
        strSql += " SELECT   LAYOUT_NAME "
        strSql += "         ,LAYOUT_FILENAME "
        strSql += "         ,0 "
        strSql += "         ,SYSTEM_CD "
        strSql += "         ,SUB_SYSTEM_CD "
        strSql += "         ,LAYOUT_CD "
        strSql += String.Format(" FROM     {0} ", TABLE_NAME)
        strSql += String.Format(" WHERE    SYSTEM_CD     = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        ' Takes the three characters after the first dot of the file name and upper-cases them.
        ' For example, "invoice.docx" gives INSTR 8, so the substring starts at 9 and yields
        ' "DOC". A name like "a.b.xls" yields "b.x", and a name with no dot yields its first three
        ' characters. avOUTPUT_TYPE must therefore be an upper-case three-letter value to match.
        strSql += String.Format("  AND     UPPER(SUBSTR(LAYOUT_FILENAME, INSTR(LAYOUT_FILENAME,'.')+1, 3)) = '{0}' ", SqlEscape(avOUTPUT_TYPE))

        strSql += String.Format(" ORDER BY {0} ", "LAYOUT_FILENAME")

        '戻り値
        Return objSQLite.GetDataTable(strSql)

    End Function

    Friend Function GetLayoutFormat(Optional ByVal avKeys As KeysStructure = Nothing) As DataTable
        Dim strSql As String = String.Empty
        strSql += " SELECT   I.ITEM_NAME "
        strSql += String.Format(" FROM {0} L ", TABLE_NAME)
        ' Because this is an inner join, a layout that has no item rows returns an empty table.
        strSql += "         INNER JOIN MAIL_MERGE_LAYOUT_ITEM_MASTER I "
        strSql += "          ON I.SYSTEM_CD     = L.SYSTEM_CD "
        strSql += "         AND I.SUB_SYSTEM_CD = L.SUB_SYSTEM_CD "
        strSql += "         AND I.LAYOUT_CD     = L.LAYOUT_CD "

        '[Mod] 2019/09/17 最適化ルール（移行条件）:KEYカラムを条件に設定すること START
        strSql += String.Format(" WHERE    L.SYSTEM_CD      = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND     L.SUB_SYSTEM_CD  = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += String.Format("  AND     L.LAYOUT_CD      = '{0}' ", SqlEscape(avKeys.LAYOUT_CD))
        '[Mod] 2019/09/17 最適化ルール（移行条件）:KEYカラムを条件に設定すること END

        strSql += " ORDER BY I.ORDER_NUMBER "
        strSql += "         ,I.ITEM_CD "

        Return objSQLite.GetDataTable(strSql)

    End Function

    Friend Function GetLayoutFormatXLS(ByVal avKeys As KeysStructure) As DataTable
        Dim strSql As String = String.Empty
        strSql += " SELECT   I.ITEM_CD "
        strSql += "         ,I.ITEM_NAME "
        strSql += "         ,E.CELL_POS_NAME "
        strSql += String.Format(" FROM {0} L ", TABLE_NAME)
        strSql += "         INNER JOIN MAIL_MERGE_LAYOUT_ITEM_MASTER I "
        strSql += "          ON I.SYSTEM_CD     = L.SYSTEM_CD "
        strSql += "         AND I.SUB_SYSTEM_CD = L.SUB_SYSTEM_CD "
        strSql += "         AND I.LAYOUT_CD     = L.LAYOUT_CD "
        ' This second inner join drops items that have no cell position. It also repeats an item
        ' once for each cell position it has.
        strSql += "         INNER JOIN EXCEL_OUTPUT_LAYOUT_CELL_POS_MASTER E "
        strSql += "          ON E.SYSTEM_CD     = I.SYSTEM_CD "
        strSql += "         AND E.SUB_SYSTEM_CD = I.SUB_SYSTEM_CD "
        strSql += "         AND E.LAYOUT_CD     = I.LAYOUT_CD "
        strSql += "         AND E.ITEM_CD       = I.ITEM_CD "

        strSql += String.Format(" WHERE    L.SYSTEM_CD      = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND     L.SUB_SYSTEM_CD  = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += String.Format("  AND     L.LAYOUT_CD      = '{0}' ", SqlEscape(avKeys.LAYOUT_CD))

        strSql += " ORDER BY I.ORDER_NUMBER "
        strSql += "         ,I.ITEM_CD "
        ' Within one item, the cell positions follow their own order number and then their cell
        ' position code.
        strSql += "         ,E.ORDER_NUMBER "
        strSql += "         ,E.CELL_POS_CD "

        Return objSQLite.GetDataTable(strSql)

    End Function

#End Region


#Region "レイアウト一覧取得"
    ''' <summary>
    ''' This overload takes no output type. It filters instead on the validity flag and returns a
    ''' combined key column in place of LAYOUT_CD.
    ''' </summary>
    Friend Function GetSelectorRecord(ByVal avKeys As KeysStructure) As DataTable
        Dim strSql As String = String.Empty
        strSql += " SELECT   LAYOUT_FILENAME  印刷項目名称 "
        ' The code column joins the three key parts with commas, for example "S1,SUB1,L01", so a
        ' caller must split it to recover the key.
        strSql += "         ,SYSTEM_CD || ',' || SUB_SYSTEM_CD || ',' || LAYOUT_CD    コード "
        strSql += "         ,0 "
        strSql += "         ,SYSTEM_CD "
        strSql += "         ,SUB_SYSTEM_CD "
        strSql += String.Format(" FROM {0} ", TABLE_NAME)
        strSql += String.Format(" WHERE    SYSTEM_CD     = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        ' Only rows whose flag text is exactly 'False' are listed. Any other spelling, or an empty
        ' value, is left out.
        strSql += "  AND     INVALID_FLG   = 'False' "

        ' Both filters fix the system and sub-system codes, so the descending sort on them changes
        ' nothing, and rows are in effect ordered by order number and then layout code.
        strSql += " ORDER BY SYSTEM_CD DESC"
        strSql += "         ,SUB_SYSTEM_CD DESC"
        strSql += "         ,ORDER_NUMBER"
        strSql += "         ,LAYOUT_CD"

        '戻り値
        Return objSQLite.GetDataTable(strSql)

    End Function
#End Region

#Region "登録"
    Friend Function InsRecord(ByVal avKeys As KeysStructure, ByVal avValues As ValuesStructure) As Integer
        Dim strSql As String = String.Empty
        ' No column list is given, so the table's columns must be in exactly this order: the three
        ' keys, then name, file name, remark, order number and flag.
        strSql += String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        strSql += String.Format(" '{0}'", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format(",'{0}'", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += String.Format(",'{0}'", SqlEscape(avKeys.LAYOUT_CD))
        strSql += String.Format(",'{0}'", SqlEscape(avValues.LAYOUT_NAME))
        strSql += String.Format(",'{0}'", SqlEscape(avValues.LAYOUT_FILENAME))
        strSql += String.Format(",'{0}'", SqlEscape(avValues.REMARK))
        ' The order number is written unquoted so SQLite stores it as a number. Integer ToString
        ' can only produce digits and a minus sign, so it needs no escaping.
        strSql += String.Format(",{0}", avValues.ORDER_NUMBER.ToString())
        strSql += String.Format(",'{0}'", SqlEscape(avValues.INVALID_FLG))
        strSql += " ) "

        ' Inserting a key that already exists is not checked here, and callers can use IsExist
        ' first.
        Return objSQLite.Execute(strSql)

    End Function
#End Region

#Region "更新"
    Friend Function UpdRecord(ByVal avKeys As KeysStructure, ByVal avValues As ValuesStructure) As Integer
        Dim strSql As String = String.Empty
        ' The key columns are not in the SET list, so a layout cannot be renamed to another code
        ' through this method.
        strSql += String.Format(" UPDATE {0}", TABLE_NAME)
        strSql += String.Format(" SET    LAYOUT_NAME      = '{0}'", SqlEscape(avValues.LAYOUT_NAME))
        strSql += String.Format("       ,LAYOUT_FILENAME = '{0}'", SqlEscape(avValues.LAYOUT_FILENAME))
        strSql += String.Format("       ,REMARK           = '{0}'", SqlEscape(avValues.REMARK))
        strSql += String.Format("       ,ORDER_NUMBER     = {0}", avValues.ORDER_NUMBER.ToString())
        strSql += String.Format("       ,INVALID_FLG      = '{0}'", SqlEscape(avValues.INVALID_FLG))
        strSql += String.Format(" WHERE  SYSTEM_CD        = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND   SUB_SYSTEM_CD    = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += String.Format("  AND   LAYOUT_CD        = '{0}' ", SqlEscape(avKeys.LAYOUT_CD))

        ' If no row has the key, nothing changes, and whatever objSQLite.Execute returns is passed
        ' on unchanged.
        Return objSQLite.Execute(strSql)

    End Function
#End Region

#Region "削除"
    Friend Function DelRecord(ByVal avKeys As KeysStructure) As Integer
        Dim strSql As String = String.Empty
        ' Only the layout row is deleted. Rows in the item and cell-position tables that share its
        ' key are left in place.
        strSql += String.Format(" DELETE FROM {0}", TABLE_NAME)
        strSql += String.Format(" WHERE SYSTEM_CD     = '{0}' ", SqlEscape(avKeys.SYSTEM_CD))
        strSql += String.Format("  AND  SUB_SYSTEM_CD = '{0}' ", SqlEscape(avKeys.SUB_SYSTEM_CD))
        strSql += String.Format("  AND  LAYOUT_CD     = '{0}' ", SqlEscape(avKeys.LAYOUT_CD))

        Return objSQLite.Execute(strSql)

    End Function
#End Region

End Class
