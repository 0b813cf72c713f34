' Reads and writes report_item_table, where each row is a text item placed on a report, identified
' by system, sub-system and report code plus a report item code that joins to PRINT_ITEM_MASTER.
' Methods build SQL strings, doubling quotes in text through EscapeSql, and run them through
' objSQLite. GetViewerSql is the exception and returns its text for a caller to run. The viewer
' query exposes original values under _ORG aliases, and UpdRecord uses the matching
' REPORT_ITEM_CD_ORG key field so that an item's code can itself be changed. Font name, font style
' and invalid-flag codes are turned into display text through CONFIG_SUBMASTER.
Option Strict On
Option Explicit On

Imports Functions

Public Class clsReportItemTable
    'テーブル名の定義
    Const TABLE_NAME As String = "report_item_table"

    '=========================================================================================
    ' 機能     : SELECT実行（全項目・」全件）
    ' 返り値   : True     : データあり
    '          : False    : データなし
    ' 機能説明 : 
    ' 備市     : 
    '=========================================================================================
    Friend Function IsExist(ByVal avKeys As clsReportItemTable.KeysStructure) As Boolean

        ' When REPORT_ITEM_CD is empty, the result is True if the report has any item, because
        ' GetRecord then stops filtering at REPORT_CD.
        Return (Me.GetRecord(avKeys).Rows.Count > 0)

    End Function


    '=========================================================================================
    ' 機能     : SELECT実行（全項目・」全件）
    ' 返り値   : データテーブル
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function GetRecord(Optional avKeys As clsReportItemTable.KeysStructure = Nothing) As DataTable
        Dim vSQL As String = String.Empty

        vSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        If Not IsNothing(avKeys) Then
            ' A filter is added only while each earlier key is filled. An empty SYSTEM_CD, or the
            ' default argument whose strings are Nothing, returns every row of the table.
            If Not String.IsNullOrEmpty(avKeys.SYSTEM_CD) Then
                vSQL &= String.Format(" WHERE    SYSTEM_CD      = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
                If Not String.IsNullOrEmpty(avKeys.SUB_SYSTEM_CD) Then
                    vSQL &= String.Format("  AND     SUB_SYSTEM_CD  = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
                    If Not String.IsNullOrEmpty(avKeys.REPORT_CD) Then
                        vSQL &= String.Format("  AND     REPORT_CD      = '{0}' ", EscapeSql(avKeys.REPORT_CD))

                        If Not String.IsNullOrEmpty(avKeys.REPORT_ITEM_CD) Then
                            vSQL &= String.Format("  AND     REPORT_ITEM_CD = '{0}' ", EscapeSql(avKeys.REPORT_ITEM_CD))
                        End If
                    End If
                End If
            End If
        End If

        ' Within a report, items sort by ORDER_NUMBER, and REPORT_ITEM_CD orders items that share
        ' an order number.
        vSQL &= String.Format(" ORDER BY {0}, {1}, {2}, {3}, {4} ",
                              "SYSTEM_CD", "SUB_SYSTEM_CD", "REPORT_CD", "ORDER_NUMBER", "REPORT_ITEM_CD")

        Return objSQLite.GetDataTable(vSQL)
    End Function


    '=========================================================================================
    ' 機能     : SELECT実行（表示項目・全件取得）
    ' 返り値   : ＳＱＬ文
    ' 機能説明 : データ表示用ＳＱＬ作成
    ' 備考     : 
    '=========================================================================================
    Friend Function GetViewerSql(ByVal avKeys As clsReportItemTable.KeysStructure) As String
        Dim vSQL As String = String.Empty

        ' Each editable column is selected twice, under a Japanese header and under an _ORG alias,
        ' so the rows keep the loaded value beside the one shown. REPORT_ITEM_CD_ORG is the value
        ' UpdRecord's WHERE clause expects back in the key.
        vSQL &= " SELECT   P.PRINT_ITEM_NAME 帳票項目名称 "

        vSQL &= "         ,R.REPORT_ITEM_CD "
        vSQL &= "         ,R.REPORT_ITEM_CD REPORT_ITEM_CD_ORG "

        vSQL &= "         ,R.FIXED_STRING    固定文字列 "
        vSQL &= "         ,R.FIXED_STRING FIXED_STRING_ORG "

        vSQL &= "         ,R.X_POS           X座標 "
        vSQL &= "         ,R.X_POS X_POS_ORG "
        vSQL &= "         ,R.Y_POS           Y座標 "
        vSQL &= "         ,R.Y_POS Y_POS_ORG "

        ' For font name, font style and the invalid flag, the Japanese column holds the
        ' CONFIG_SUBMASTER text and the raw code follows under the column's own name.
        vSQL &= "         ,F.CONFIG_VALUE    フォント名 "
        vSQL &= "         ,R.FONT_NAME "
        vSQL &= "         ,R.FONT_NAME FONT_NAME_ORG "

        vSQL &= "         ,R.FONT_SIZE       ｻｲｽﾞ "
        vSQL &= "         ,R.FONT_SIZE FONT_SIZE_ORG "

        vSQL &= "         ,S.CONFIG_VALUE    装飾 "
        vSQL &= "         ,R.FONT_STYLE "
        vSQL &= "         ,R.FONT_STYLE FONT_STYLE_ORG "

        ' The 色 column is an empty placeholder; the stored colour is only in FONT_COLOR and
        ' FONT_COLOR_ORG.
        vSQL &= "         ,''      色 "
        vSQL &= "         ,R.FONT_COLOR "
        vSQL &= "         ,R.FONT_COLOR FONT_COLOR_ORG "

        vSQL &= "         ,R.REMARK          備考 "
        vSQL &= "         ,R.REMARK REMARK_ORG "

        vSQL &= "         ,R.ORDER_NUMBER    順序 "
        vSQL &= "         ,R.ORDER_NUMBER ORDER_NUMBER_ORG "

        vSQL &= "         ,V.CONFIG_VALUE    無効 "
        vSQL &= "         ,R.INVALID_FLG "
        vSQL &= "         ,R.INVALID_FLG INVALID_FLG_ORG "

        vSQL &= String.Format(" FROM     {0} R ", TABLE_NAME)

        ' INNER JOIN leaves out any item whose REPORT_ITEM_CD has no PRINT_ITEM_MASTER row, even
        ' though the item exists in this table.
        vSQL &= "         INNER JOIN PRINT_ITEM_MASTER P "
        vSQL &= "          ON P.PRINT_ITEM_CD = R.REPORT_ITEM_CD "

        ' The three LEFT JOINs read CONFIG_SUBMASTER under different aliases and CONFIG_KEY
        ' values. A code with no match leaves its display column NULL but keeps the row.
        vSQL &= "         LEFT JOIN CONFIG_SUBMASTER F "
        vSQL &= "          ON F.CONFIG_KEY    = 'FONT_NAME'  " '@MST001_CONFIG
        vSQL &= "         AND F.CONFIG_SUBKEY = R.FONT_NAME  " '@MST001_CONFIG

        vSQL &= "         LEFT JOIN CONFIG_SUBMASTER S "
        vSQL &= "          ON S.CONFIG_KEY    = 'FONT_STYLE'  " '@MST001_CONFIG
        vSQL &= "         AND S.CONFIG_SUBKEY = R.FONT_STYLE  " '@MST001_CONFIG

        vSQL &= "         LEFT JOIN CONFIG_SUBMASTER V "
        vSQL &= "          ON V.CONFIG_KEY    = 'INVALID_FLG'  "
        vSQL &= "         AND V.CONFIG_SUBKEY = R.INVALID_FLG  " '@MST001_CONFIG

        vSQL &= String.Format(" WHERE    R.SYSTEM_CD     = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND     R.SUB_SYSTEM_CD = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND     R.REPORT_CD     = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        vSQL &= " ORDER BY R.ORDER_NUMBER "
        vSQL &= "         ,R.REPORT_ITEM_CD "

        Return vSQL
    End Function

    '=========================================================================================
    ' 機能     : SELECT実行（表示項目のみ）
    ' 返り値   : データテーブル
    ' 機能説明 : 
    ' 備市     : 
    '=========================================================================================
    Friend Function GetReportFormat(Optional avKeys As clsReportItemTable.KeysStructure = Nothing) As DataTable
        Dim vSQL As String = String.Empty

        ' Returns only the print item names, in display order, and only for items whose
        ' FIXED_STRING is empty. Rows that hold fixed text are excluded, and so are rows where
        ' FIXED_STRING is NULL, since NULL = '' is not true.
        vSQL &= " SELECT   P.PRINT_ITEM_NAME "

        vSQL &= String.Format(" FROM {0} I ", TABLE_NAME)

        vSQL &= "         INNER JOIN PRINT_ITEM_MASTER P "
        vSQL &= "          ON P.PRINT_ITEM_CD  = I.REPORT_ITEM_CD "


        vSQL &= String.Format(" WHERE    I.SYSTEM_CD      = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND     I.SUB_SYSTEM_CD  = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND     I.REPORT_CD      = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        vSQL &= "  AND     I.FIXED_STRING  = '' "
        vSQL &= " ORDER BY I.ORDER_NUMBER "
        vSQL &= "         ,I.REPORT_ITEM_CD "

        Return objSQLite.GetDataTable(vSQL)
    End Function

    '=========================================================================================
    ' 機能     : INSERT実行
    ' 返り値   : レコード数
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function InsRecord(ByVal avKeys As clsReportItemTable.KeysStructure, ByVal avValues As clsReportItemTable.ValuesStructure) As Integer
        Dim vSQL As String = String.Empty

        ' The VALUES list is positional and must follow the table's column order: four key codes,
        ' FIXED_STRING, X_POS, Y_POS, FONT_NAME, FONT_SIZE, FONT_STYLE, FONT_COLOR, REMARK,
        ' ORDER_NUMBER, INVALID_FLG. No ID is generated here; REPORT_ITEM_CD comes from the
        ' caller.
        vSQL &= String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        vSQL &= String.Format(" '{0}'", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avKeys.REPORT_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avKeys.REPORT_ITEM_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avValues.FIXED_STRING))
        ' Positions are formatted with the invariant culture, so 3.5 is written with a period and
        ' never with a comma, which would split it into two values.
        vSQL &= String.Format(", {0} ", avValues.X_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format(", {0} ", avValues.Y_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format(",'{0}'", EscapeSql(avValues.FONT_NAME))
        ' FONT_SIZE and FONT_STYLE are Integers and go into the statement unquoted as plain
        ' numbers.
        vSQL &= String.Format(", {0} ", avValues.FONT_SIZE)
        vSQL &= String.Format(", {0} ", avValues.FONT_STYLE)
        vSQL &= String.Format(",'{0}'", EscapeSql(avValues.FONT_COLOR))
        vSQL &= String.Format(",'{0}'", EscapeSql(avValues.REMARK))
        vSQL &= String.Format(",{0}", avValues.ORDER_NUMBER.ToString)
        vSQL &= String.Format(",'{0}'", EscapeSql(avValues.INVALID_FLG))
        vSQL &= " ) "

        Return objSQLite.Execute(vSQL)
    End Function

    '=========================================================================================
    ' 機能     : UPDATE実行
    ' 返り値   : レコード数
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function UpdRecord(ByVal avKeys As clsReportItemTable.KeysStructure, ByVal avValues As clsReportItemTable.ValuesStructure) As Integer

        Dim vSQL As String = String.Empty

        vSQL &= String.Format(" UPDATE {0}", TABLE_NAME)
        ' The SET clause writes the new REPORT_ITEM_CD, while the row is found by
        ' REPORT_ITEM_CD_ORG, so a changed code works as a rename. With REPORT_ITEM_CD_ORG 'A' and
        ' REPORT_ITEM_CD 'B', the row stored under 'A' ends up under 'B'. When the code is
        ' unchanged, both fields hold the same value.
        vSQL &= String.Format(" SET    REPORT_ITEM_CD   = '{0}'", EscapeSql(avKeys.REPORT_ITEM_CD))
        vSQL &= String.Format("       ,FIXED_STRING     = '{0}'", EscapeSql(avValues.FIXED_STRING))
        vSQL &= String.Format("       ,X_POS            = {0}", avValues.X_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format("       ,Y_POS            = {0}", avValues.Y_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format("       ,FONT_NAME        = '{0}'", EscapeSql(avValues.FONT_NAME))
        vSQL &= String.Format("       ,FONT_SIZE        = {0}", avValues.FONT_SIZE.ToString)
        vSQL &= String.Format("       ,FONT_STYLE       = {0}", avValues.FONT_STYLE.ToString)
        vSQL &= String.Format("       ,FONT_COLOR       = '{0}'", EscapeSql(avValues.FONT_COLOR))
        vSQL &= String.Format("       ,REMARK           = '{0}'", EscapeSql(avValues.REMARK))
        vSQL &= String.Format("       ,ORDER_NUMBER     = {0}", avValues.ORDER_NUMBER.ToString)
        vSQL &= String.Format("       ,INVALID_FLG      = '{0}'", EscapeSql(avValues.INVALID_FLG))
        vSQL &= String.Format(" WHERE  SYSTEM_CD        = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND   SUB_SYSTEM_CD    = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND   REPORT_CD        = '{0}' ", EscapeSql(avKeys.REPORT_CD))

        ' Init does not reset REPORT_ITEM_CD_ORG, so a caller must set it for each update.
        vSQL &= String.Format("  AND   REPORT_ITEM_CD   = '{0}' ", EscapeSql(avKeys.REPORT_ITEM_CD_ORG)) '@MST031_REPORT_ITEMテーブル

        Return objSQLite.Execute(vSQL)
    End Function

    '=========================================================================================
    ' 機能     : DELETE実行
    ' 返り値   : レコード数
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function DelRecord(ByVal avKeys As clsReportItemTable.KeysStructure) As Integer
        Dim vSQL As String = String.Empty

        vSQL &= String.Format(" DELETE FROM {0}", TABLE_NAME)

        ' Deletes by REPORT_ITEM_CD and not by the _ORG field, so the key must hold the code as it
        ' is stored.
        vSQL &= String.Format(" WHERE SYSTEM_CD      = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND  SUB_SYSTEM_CD  = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND  REPORT_CD      = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        vSQL &= String.Format("  AND  REPORT_ITEM_CD = '{0}' ", EscapeSql(avKeys.REPORT_ITEM_CD))

        Return objSQLite.Execute(vSQL)
    End Function

    '文字列値のシングルクォートをエスケープ
    Private Shared Function EscapeSql(ByVal avValue As String) As String
        ' Same rule as in the image table class: Nothing is returned unchanged, and otherwise each
        ' single quote is doubled so the value stays a single SQL literal.
        If avValue Is Nothing Then Return avValue
        Return avValue.Replace("'", "''")
    End Function

    'キー項目の定義
    Friend Structure KeysStructure
        Friend SYSTEM_CD As String
        Friend SUB_SYSTEM_CD As String
        Friend REPORT_CD As String
        Friend REPORT_ITEM_CD As String
        ''' <summary>
        ''' Holds the item code as loaded. Only UpdRecord reads it, to find the row whose
        ''' REPORT_ITEM_CD is being replaced.
        ''' </summary>
        Friend REPORT_ITEM_CD_ORG As String 'Viewer用

        Friend Sub Init()
            SYSTEM_CD = String.Empty
            SUB_SYSTEM_CD = String.Empty
            REPORT_CD = String.Empty
            REPORT_ITEM_CD = String.Empty
        End Sub
    End Structure

    'Values項目の定義
    Friend Structure ValuesStructure
        ''' <summary>
        ''' No method in this class writes REPORT_ITEM_NAME; the queries here take item names from
        ''' PRINT_ITEM_MASTER through the joins.
        ''' </summary>
        Friend REPORT_ITEM_NAME As String
        Friend FIXED_STRING As String
        Friend X_POS As Single
        Friend Y_POS As Single
        Friend FONT_NAME As String
        Friend FONT_SIZE As Integer
        ''' <summary>
        ''' An integer code, joined to CONFIG_SUBMASTER under CONFIG_KEY 'FONT_STYLE' for its
        ''' display text.
        ''' </summary>
        Friend FONT_STYLE As Integer
        Friend FONT_COLOR As String
        Friend REMARK As String
        Friend ORDER_NUMBER As Integer
        Friend INVALID_FLG As String

        ''' <summary>
        ''' Sets every value to empty or zero, so that no string is Nothing when InsRecord or
        ''' UpdRecord formats it.
        ''' </summary>
        Friend Sub Init()
            REPORT_ITEM_NAME = String.Empty
            FIXED_STRING = String.Empty
            X_POS = 0
            Y_POS = 0
            FONT_NAME = String.Empty
            FONT_SIZE = 0
            FONT_STYLE = 0
            FONT_COLOR = String.Empty
            REMARK = String.Empty
            ORDER_NUMBER = 0
            INVALID_FLG = String.Empty
        End Sub
    End Structure
End Class
