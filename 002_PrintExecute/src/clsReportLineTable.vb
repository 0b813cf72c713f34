''' <summary>
''' Builds SQL text for report_line_table and runs it through the shared objSQLite; each row is one
''' line of a report, keyed by system, subsystem and report codes plus a per-report line id. Callers
''' fill a KeysStructure and, for writes, a ValuesStructure (Init resets either), then pass them to
''' the read, insert, update or delete methods. Every text value goes through SqlText and every
''' Single is formatted with the invariant culture before being spliced into the statement.
''' GetViewerSql only returns its text for a caller to run, while InsRecord allocates the new line
''' id inside the INSERT itself.
''' </summary>
Public Class clsReportLineTable
    Private Const TABLE_NAME As String = "report_line_table"

    ''' <summary>
    ''' キーValue構造
    ''' </summary>
    Friend Structure KeysStructure
        ''' <summary>
        ''' Together the four fields identify one row; GetRecord treats an empty code or a
        ''' REPORT_LINE_ID of 0 as "not given" and widens the match.
        ''' </summary>
        Friend SYSTEM_CD As String
        Friend SUB_SYSTEM_CD As String
        Friend REPORT_CD As String
        Friend REPORT_LINE_ID As Integer

        Friend Sub Init()
            Me.SYSTEM_CD = String.Empty
            Me.SUB_SYSTEM_CD = String.Empty
            Me.REPORT_CD = String.Empty
            Me.REPORT_LINE_ID = 0
        End Sub
    End Structure
    ''' <summary>
    ''' 値Value構造
    ''' </summary>
    Friend Structure ValuesStructure
        ''' <summary>
        ''' InsRecord writes these fields after the four keys in exactly this order with no column
        ''' list, so the order here must follow the table's column order.
        ''' </summary>
        Friend LINE_TYPE As String
        Friend FILL As String
        Friend X1_POS As Single
        Friend X2_POS As Single
        Friend Y1_POS As Single
        Friend Y2_POS As Single
        Friend LINE_COLOR As String
        Friend LINE_THICKNESS As Integer
        Friend REMARK As String
        Friend ORDER_NUMBER As Integer
        Friend INVALID_FLG As String

        Friend Sub Init()
            Me.LINE_TYPE = String.Empty
            Me.FILL = String.Empty
            Me.X1_POS = 0
            Me.X2_POS = 0
            Me.Y1_POS = 0
            Me.Y2_POS = 0
            Me.LINE_COLOR = String.Empty
            Me.LINE_THICKNESS = 0
            Me.REMARK = String.Empty
            Me.ORDER_NUMBER = 0
            Me.INVALID_FLG = String.Empty
        End Sub
    End Structure

    ''' <summary>
    ''' SQL文字列リテラル用にシングルクォートをエスケープ
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        ' Nothing passes through unchanged, and String.Format renders a Nothing argument as empty
        ' text, so a Nothing field still ends up as '' in the statement.
        If value Is Nothing Then
            Return value
        End If
        ' Doubling is how SQLite escapes a quote inside a literal: O'Neil becomes 'O''Neil' and is
        ' stored as O'Neil.
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Uses GetRecord's matching, so keys left empty widen the check; only with all four keys set
    ''' does it test for a single line.
    ''' </summary>
    Friend Function IsExist(ByVal avKeys As clsReportLineTable.KeysStructure) As Boolean
        Dim objTable As DataTable = Me.GetRecord(avKeys)
        Return objTable.Rows.Count > 0
    End Function

    Friend Function GetRecord(Optional ByVal avKeys As clsReportLineTable.KeysStructure = Nothing) As DataTable
        Dim strSelect As String = String.Empty
        strSelect &= String.Format(" SELECT * FROM {0} ", clsReportLineTable.TABLE_NAME)
        ' An omitted avKeys arrives as a default structure whose SYSTEM_CD is Nothing, so the
        ' IsNullOrEmpty test is what drops the WHERE clause and returns the whole table.
        If (Not IsNothing(avKeys) AndAlso Not String.IsNullOrEmpty(avKeys.SYSTEM_CD)) Then
            strSelect &= String.Format(" WHERE    SYSTEM_CD      = '{0}' ", SqlText(avKeys.SYSTEM_CD))
            ' Filters nest, so a key is applied only when every earlier key is set: with SYSTEM_CD
            ' "A", SUB_SYSTEM_CD empty and REPORT_CD "R", only SYSTEM_CD = 'A' is filtered and
            ' REPORT_CD is ignored.
            If (Not String.IsNullOrEmpty(avKeys.SUB_SYSTEM_CD)) Then
                strSelect &= String.Format("  AND     SUB_SYSTEM_CD  = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
                If (Not String.IsNullOrEmpty(avKeys.REPORT_CD)) Then
                    strSelect &= String.Format("  AND     REPORT_CD      = '{0}' ", SqlText(avKeys.REPORT_CD))
                    ' 0 means no id here, which matches Init and the ids InsRecord hands out,
                    ' which start at 1.
                    If (avKeys.REPORT_LINE_ID <> 0) Then
                        strSelect &= String.Format("  AND     REPORT_LINE_ID = {0} ", avKeys.REPORT_LINE_ID)
                    End If
                End If
            End If
        End If
        strSelect &= String.Format(" ORDER BY {0}, {1}, {2}, {3} ", "SYSTEM_CD", "SUB_SYSTEM_CD", "REPORT_CD", "REPORT_LINE_ID")
        Return objSQLite.GetDataTable(strSelect)
    End Function

    ''' <summary>
    ''' Returns the statement without running it. Each editable column is selected twice, once under
    ''' a Japanese display label or its own name and once with an _ORG suffix, so the result carries
    ''' an unedited copy of every value alongside the one shown.
    ''' </summary>
    Friend Function GetViewerSql(ByVal avKeys As clsReportLineTable.KeysStructure) As String
        Dim strSelect As String = String.Empty

        strSelect &= " SELECT   L.REPORT_LINE_ID "
        strSelect &= "         ,T.CONFIG_VALUE   線種 "
        strSelect &= "         ,L.LINE_TYPE "
        strSelect &= "         ,L.LINE_TYPE LINE_TYPE_ORG "
        strSelect &= "         ,F.CONFIG_VALUE   塗りつぶし "
        strSelect &= "         ,L.FILL "
        strSelect &= "         ,L.FILL FILL_ORG "
        strSelect &= "         ,L.X1_POS         X1座標 "
        strSelect &= "         ,L.X1_POS X1_POS_ORG "
        strSelect &= "         ,L.X2_POS         X2座標 "
        strSelect &= "         ,L.X2_POS X2_POS_ORG "
        strSelect &= "         ,L.Y1_POS         Y1座標 "
        strSelect &= "         ,L.Y1_POS Y1_POS_ORG "
        strSelect &= "         ,L.Y2_POS         Y2座標 "
        strSelect &= "         ,L.Y2_POS Y2_POS_ORG "
        ' 色 is always an empty string; the stored colour is only in LINE_COLOR and LINE_COLOR_ORG.
        strSelect &= "         ,''      色 "
        strSelect &= "         ,L.LINE_COLOR "
        strSelect &= "         ,L.LINE_COLOR LINE_COLOR_ORG "
        strSelect &= "         ,L.LINE_THICKNESS 太さ "
        strSelect &= "         ,L.LINE_THICKNESS LINE_THICKNESS_ORG "
        strSelect &= "         ,L.REMARK         備考 "
        strSelect &= "         ,L.REMARK REMARK_ORG "
        strSelect &= "         ,L.ORDER_NUMBER   順序 "
        strSelect &= "         ,L.ORDER_NUMBER ORDER_NUMBER_ORG "
        strSelect &= "         ,I.CONFIG_VALUE   無効 "
        strSelect &= "         ,L.INVALID_FLG "
        strSelect &= "         ,L.INVALID_FLG INVALID_FLG_ORG "
        strSelect &= String.Format(" FROM {0} L ", clsReportLineTable.TABLE_NAME)
        ' LEFT JOINs keep lines whose code has no CONFIG_SUBMASTER entry; the matching label
        ' column is then NULL.
        strSelect &= "         LEFT JOIN CONFIG_SUBMASTER T "
        strSelect &= "          ON T.CONFIG_KEY    = 'LINE_TYPE' "
        strSelect &= "         AND T.CONFIG_SUBKEY = L.LINE_TYPE "
        strSelect &= "         LEFT JOIN CONFIG_SUBMASTER F "
        strSelect &= "          ON F.CONFIG_KEY    = 'FILL' "
        strSelect &= "         AND F.CONFIG_SUBKEY = L.FILL "
        strSelect &= "         LEFT JOIN CONFIG_SUBMASTER I "
        strSelect &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSelect &= "         AND I.CONFIG_SUBKEY = L.INVALID_FLG "
        ' All three report keys are applied as given, even when empty, and REPORT_LINE_ID is not
        ' used, so every line of the one report is returned.
        strSelect &= String.Format(" WHERE    L.SYSTEM_CD      = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strSelect &= String.Format("  AND     L.SUB_SYSTEM_CD  = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strSelect &= String.Format("  AND     L.REPORT_CD      = '{0}' ", SqlText(avKeys.REPORT_CD))
        ' Lines sort by ORDER_NUMBER; lines sharing an order number fall back to their line id.
        strSelect &= String.Format(" ORDER BY {0}, {1} ", "L.ORDER_NUMBER", "L.REPORT_LINE_ID")

        Return strSelect
    End Function

    ''' <summary>
    ''' Returns just the drawing attributes of every line of one report. There is no ORDER BY, so
    ''' rows come in whatever order SQLite yields.
    ''' </summary>
    Friend Function GetReportLine(ByVal avKeys As clsReportLineTable.KeysStructure) As DataTable
        Dim strSelect As String = String.Empty
        strSelect &= " SELECT   LINE_TYPE "
        strSelect &= "         ,FILL "
        strSelect &= "         ,X1_POS "
        strSelect &= "         ,X2_POS "
        strSelect &= "         ,Y1_POS "
        strSelect &= "         ,Y2_POS "
        strSelect &= "         ,LINE_COLOR "
        strSelect &= "         ,LINE_THICKNESS "
        strSelect &= String.Format(" FROM {0} ", clsReportLineTable.TABLE_NAME)
        strSelect &= String.Format(" WHERE    SYSTEM_CD      = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strSelect &= String.Format("  AND     SUB_SYSTEM_CD  = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strSelect &= String.Format("  AND     REPORT_CD      = '{0}' ", SqlText(avKeys.REPORT_CD))

        Return objSQLite.GetDataTable(strSelect)
    End Function

    Friend Function InsRecord(ByVal avKeys As clsReportLineTable.KeysStructure _
                             , ByVal avValues As clsReportLineTable.ValuesStructure) As Integer
        Dim strInsert As String = String.Empty

        ' VALUES is positional, so the key columns and the new id come first, followed by the
        ' value fields in ValuesStructure order.
        strInsert &= String.Format(" INSERT INTO {0} VALUES (", clsReportLineTable.TABLE_NAME)
        strInsert &= String.Format(" '{0}'", SqlText(avKeys.SYSTEM_CD))
        strInsert &= String.Format(",'{0}'", SqlText(avKeys.SUB_SYSTEM_CD))
        strInsert &= String.Format(",'{0}'", SqlText(avKeys.REPORT_CD))
        ' The id is computed by the database in the same statement: with existing ids 1, 2 and 5
        ' the new line gets 6; with no lines MAX is NULL, NULL + 1 stays NULL and IFNULL gives 1.
        ' avKeys.REPORT_LINE_ID is ignored, and a deleted id is reused only when it was the
        ' highest one.
        strInsert &= String.Format(",IFNULL((SELECT MAX(REPORT_LINE_ID) + 1 FROM {0}" &
                                   " WHERE SYSTEM_CD = '{1}' AND SUB_SYSTEM_CD = '{2}' AND REPORT_CD = '{3}'), 1)",
                                   clsReportLineTable.TABLE_NAME, SqlText(avKeys.SYSTEM_CD), SqlText(avKeys.SUB_SYSTEM_CD), SqlText(avKeys.REPORT_CD))
        strInsert &= String.Format(",'{0}'", SqlText(avValues.LINE_TYPE)) ' TEXT
        strInsert &= String.Format(",'{0}'", SqlText(avValues.FILL)) ' TEXT
        ' The invariant culture keeps '.' as the decimal point; under a culture with a comma
        ' decimal, 12.5 would become "12,5" and be read as two separate values.
        strInsert &= String.Format(", {0} ", avValues.X1_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strInsert &= String.Format(", {0} ", avValues.X2_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strInsert &= String.Format(", {0} ", avValues.Y1_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strInsert &= String.Format(", {0} ", avValues.Y2_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strInsert &= String.Format(",'{0}'", SqlText(avValues.LINE_COLOR)) ' TEXT
        strInsert &= String.Format(", {0} ", avValues.LINE_THICKNESS.ToString) ' INTEGER
        strInsert &= String.Format(",'{0}'", SqlText(avValues.REMARK)) ' TEXT
        strInsert &= String.Format(",{0}", avValues.ORDER_NUMBER.ToString) ' INTEGER
        strInsert &= String.Format(",'{0}'", SqlText(avValues.INVALID_FLG)) ' TEXT
        strInsert &= " ) "

        Return objSQLite.Execute(strInsert)
    End Function

    ''' <summary>
    ''' Overwrites every value column of one line, so the caller must pass a complete
    ''' ValuesStructure, not just the changed fields. All four keys must match exactly, and an id of
    ''' 0 matches nothing because ids start at 1.
    ''' </summary>
    Friend Function UpdRecord(ByVal avKeys As clsReportLineTable.KeysStructure _
                             , ByVal avValues As clsReportLineTable.ValuesStructure) As Integer
        Dim strUpdate As String = String.Empty

        strUpdate &= String.Format(" UPDATE {0}", clsReportLineTable.TABLE_NAME)
        strUpdate &= String.Format(" SET    LINE_TYPE      = '{0}'", SqlText(avValues.LINE_TYPE)) ' TEXT
        strUpdate &= String.Format("       ,FILL             = '{0}'", SqlText(avValues.FILL.ToString)) ' TEXT
        strUpdate &= String.Format("       ,X1_POS           = {0}", avValues.X1_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strUpdate &= String.Format("       ,X2_POS           = {0}", avValues.X2_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strUpdate &= String.Format("       ,Y1_POS           = {0}", avValues.Y1_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strUpdate &= String.Format("       ,Y2_POS           = {0}", avValues.Y2_POS.ToString(Globalization.CultureInfo.InvariantCulture)) ' FLOAT
        strUpdate &= String.Format("       ,LINE_COLOR       = '{0}'", SqlText(avValues.LINE_COLOR)) ' TEXT
        strUpdate &= String.Format("       ,LINE_THICKNESS   = {0}", avValues.LINE_THICKNESS.ToString) ' INTEGER
        strUpdate &= String.Format("       ,REMARK           = '{0}'", SqlText(avValues.REMARK)) ' TEXT
        strUpdate &= String.Format("       ,ORDER_NUMBER     = {0}", avValues.ORDER_NUMBER.ToString) ' INTEGER
        strUpdate &= String.Format("       ,INVALID_FLG      = '{0}'", SqlText(avValues.INVALID_FLG)) ' TEXT
        strUpdate &= String.Format(" WHERE  SYSTEM_CD        = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strUpdate &= String.Format("  AND   SUB_SYSTEM_CD    = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strUpdate &= String.Format("  AND   REPORT_CD        = '{0}' ", SqlText(avKeys.REPORT_CD))
        strUpdate &= String.Format("  AND   REPORT_LINE_ID   = {0} ", avKeys.REPORT_LINE_ID)

        Return objSQLite.Execute(strUpdate)
    End Function

    ''' <summary>
    ''' Removes exactly one line by its full key. Remaining lines keep their ids and ORDER_NUMBER,
    ''' so gaps are left, and the next InsRecord still takes the highest remaining id plus one.
    ''' </summary>
    Friend Function DelRecord(ByVal avKeys As clsReportLineTable.KeysStructure) As Integer
        Dim strDelete As String = String.Empty
        strDelete &= String.Format(" DELETE FROM {0}", clsReportLineTable.TABLE_NAME)
        strDelete &= String.Format(" WHERE SYSTEM_CD       = '{0}' ", SqlText(avKeys.SYSTEM_CD))
        strDelete &= String.Format("  AND  SUB_SYSTEM_CD   = '{0}' ", SqlText(avKeys.SUB_SYSTEM_CD))
        strDelete &= String.Format("  AND  REPORT_CD       = '{0}' ", SqlText(avKeys.REPORT_CD))
        strDelete &= String.Format("  AND   REPORT_LINE_ID = {0} ", avKeys.REPORT_LINE_ID)

        Return objSQLite.Execute(strDelete)
    End Function

End Class
