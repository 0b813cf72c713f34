' Reads and writes rows of report_image_table, where each row is an image placed on a report and
' is identified by system code, sub-system code, report code and a numeric image ID. Every method
' builds its SQL by concatenating strings. Text values pass through EscapeSql and coordinates are
' formatted with the invariant culture, and the statement is then handed to objSQLite;
' GetViewerSql alone returns the text instead of running it. KeysStructure selects rows and
' ValuesStructure carries the remaining columns. InsRecord ignores the key's image ID and numbers
' the new image itself.
Option Strict On
Option Explicit On

Imports Functions

Public Class clsReportImageTable
    'テーブル名の定義
    Const TABLE_NAME As String = "report_image_table"
    '=========================================================================================
    ' 機能     : SELECT実行（全項目・」全件）
    ' 返り値   : True     : データあり
    '          : False    : データなし
    ' 機能説明 : 
    ' 備市     : 
    '=========================================================================================
    Friend Function IsExist(ByVal avKeys As clsReportImageTable.KeysStructure) As Boolean
        ' Uses GetRecord's prefix matching: with REPORT_IMAGE_ID 0 the result is True when the
        ' report has any image at all, and with an empty SYSTEM_CD it is True whenever the table
        ' has any row.
        Return (Me.GetRecord(avKeys).Rows.Count > 0)
    End Function


    '=========================================================================================
    ' 機能     : SELECT実行（全項目・」全件）
    ' 返り値   : データテーブル
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function GetRecord(Optional avKeys As clsReportImageTable.KeysStructure = Nothing) As DataTable
        Dim vSQL As String = String.Empty

        vSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        ' Each key narrows the filter only when every key before it is filled. SYSTEM_CD 'A', an
        ' empty SUB_SYSTEM_CD and REPORT_CD 'R' filter on SYSTEM_CD alone, and an empty SYSTEM_CD
        ' returns the whole table. The default argument leaves all strings Nothing, which
        ' String.IsNullOrEmpty treats like empty.
        If Not IsNothing(avKeys) Then
            If Not String.IsNullOrEmpty(avKeys.SYSTEM_CD) Then
                vSQL &= String.Format(" WHERE    SYSTEM_CD      = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
                If Not String.IsNullOrEmpty(avKeys.SUB_SYSTEM_CD) Then
                    vSQL &= String.Format("  AND     SUB_SYSTEM_CD  = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
                    If Not String.IsNullOrEmpty(avKeys.REPORT_CD) Then
                        vSQL &= String.Format("  AND     REPORT_CD      = '{0}' ", EscapeSql(avKeys.REPORT_CD))

                        ' Image IDs start at 1, so ID 0 (a key after Init) lists every image of the
                        ' report.
                        If avKeys.REPORT_IMAGE_ID <> 0 Then
                            ' The ID is an Integer and goes into the statement unquoted, so it
                            ' does not pass through EscapeSql.
                            vSQL &= String.Format("  AND     REPORT_IMAGE_ID = {0} ", avKeys.REPORT_IMAGE_ID)
                        End If
                    End If
                End If
            End If
        End If

        ' The sort follows the four key columns, so rows come out grouped by report and in
        ' ascending image ID within each report.
        vSQL &= String.Format(" ORDER BY {0}, {1}, {2}, {3} ",
                              "SYSTEM_CD", "SUB_SYSTEM_CD", "REPORT_CD", "REPORT_IMAGE_ID")

        Return objSQLite.GetDataTable(vSQL)
    End Function

    '=========================================================================================
    ' 機能     : SELECT実行（表示項目・全件取得）
    ' 返り値   : データテーブル
    ' 機能説明 : リピーター画像用
    ' 備考     : 
    '=========================================================================================
    Friend Function GetReportImage(ByVal avKeys As clsReportImageTable.KeysStructure) As DataTable
        Dim vSQL As String = String.Empty

        ' Unlike GetRecord, all three codes are always applied, even when empty, and only the
        ' columns needed to place the images are returned. REMARK, ORDER_NUMBER and INVALID_FLG
        ' come back under the headers 備考, 順序 and 無効.
        vSQL &= " SELECT   FILE_NAME "
        vSQL &= "         ,X1_POS "
        vSQL &= "         ,X2_POS "
        vSQL &= "         ,Y1_POS "
        vSQL &= "         ,Y2_POS "
        vSQL &= "         ,REMARK          備考 "
        vSQL &= "         ,ORDER_NUMBER    順序"
        vSQL &= "         ,INVALID_FLG     無効"
        vSQL &= "         ,REPORT_IMAGE_ID "
        vSQL &= String.Format(" FROM {0} ", TABLE_NAME)
        vSQL &= String.Format(" WHERE    SYSTEM_CD      = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND     SUB_SYSTEM_CD  = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND     REPORT_CD      = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        ' Within a report, ORDER_NUMBER decides the sequence rather than the image ID, and images
        ' with equal ORDER_NUMBER fall back to file name order.
        vSQL &= String.Format(" ORDER BY {0}, {1}, {2}, {3}, {4} ",
                               "SYSTEM_CD", "SUB_SYSTEM_CD", "REPORT_CD", "ORDER_NUMBER", "FILE_NAME")

        Return objSQLite.GetDataTable(vSQL)
    End Function

    '=========================================================================================
    ' 機能     : SELECT実行（表示項目・全件取得）
    ' 返り値   : ＳＱＬ文
    ' 機能説明 : データ表示用ＳＱＬ作成
    ' 備考     : 
    '=========================================================================================
    Friend Function GetViewerSql(ByVal avKeys As clsReportImageTable.KeysStructure) As String
        Dim vSQL As String = String.Empty

        ' Returns SQL text rather than a table. Each editable column appears twice, once under a
        ' Japanese header and once under an _ORG alias, so every row carries an unchanged copy of
        ' each value beside the one shown.
        vSQL &= " SELECT   I.REPORT_IMAGE_ID"

        vSQL &= "         ,I.FILE_NAME ファイル名 "
        vSQL &= "         ,I.FILE_NAME FILE_NAME_ORG "

        ' X1_POS and Y1_POS are shown as the X and Y coordinates, while X2_POS and Y2_POS are
        ' shown under 幅 and 高さ, the width and height headers.
        vSQL &= "         ,I.X1_POS         X座標 "
        vSQL &= "         ,I.X1_POS X1_POS_ORG "
        vSQL &= "         ,I.Y1_POS         Y座標 "
        vSQL &= "         ,I.Y1_POS Y1_POS_ORG "

        vSQL &= "         ,I.X2_POS         幅 "
        vSQL &= "         ,I.X2_POS X2_POS_ORG "
        vSQL &= "         ,I.Y2_POS         高さ "
        vSQL &= "         ,I.Y2_POS Y2_POS_ORG "

        vSQL &= "         ,I.REMARK         備考 "
        vSQL &= "         ,I.REMARK REMARK_ORG "

        vSQL &= "         ,I.ORDER_NUMBER   順序 "
        vSQL &= "         ,I.ORDER_NUMBER ORDER_NUMBER_ORG "

        ' The 無効 column shows the CONFIG_SUBMASTER text for the flag, while the raw INVALID_FLG
        ' code follows under its own name.
        vSQL &= "         ,V.CONFIG_VALUE   無効 "
        vSQL &= "         ,I.INVALID_FLG "
        vSQL &= "         ,I.INVALID_FLG INVALID_FLG_ORG "

        vSQL &= String.Format(" FROM     {0} I ", TABLE_NAME)

        ' LEFT JOIN keeps an image even when its flag code has no CONFIG_SUBMASTER entry; its 無効
        ' cell is then NULL.
        vSQL &= "         LEFT JOIN CONFIG_SUBMASTER V "
        vSQL &= "          ON V.CONFIG_KEY    = 'INVALID_FLG' "
        vSQL &= "         AND V.CONFIG_SUBKEY = I.INVALID_FLG "

        vSQL &= String.Format(" WHERE    I.SYSTEM_CD     = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND     I.SUB_SYSTEM_CD = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND     I.REPORT_CD     = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        ' REPORT_IMAGE_ID breaks ties between equal ORDER_NUMBER values, so rows with the same
        ' order number keep a fixed sequence.
        vSQL &= " ORDER BY I.ORDER_NUMBER "
        vSQL &= "         ,I.REPORT_IMAGE_ID "

        Return vSQL
    End Function

    '=========================================================================================
    ' 機能     : INSERT実行
    ' 返り値   : レコード数
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function InsRecord(ByVal avKeys As clsReportImageTable.KeysStructure, ByVal avValues As clsReportImageTable.ValuesStructure) As Integer
        Dim vSQL As String = String.Empty

        ' The VALUES list is positional, so its order must match the table's column order: three
        ' codes, image ID, FILE_NAME, X1_POS, X2_POS, Y1_POS, Y2_POS, REMARK, ORDER_NUMBER,
        ' INVALID_FLG.
        vSQL &= String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        vSQL &= String.Format(" '{0}'", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avKeys.REPORT_CD))
        ' The image ID is computed inside the statement from the same three codes. With existing
        ' IDs 1, 2 and 5 the new row gets 6. With no images yet, MAX returns NULL, NULL + 1 stays
        ' NULL, and IFNULL turns it into 1.
        vSQL &= String.Format(",IFNULL((SELECT MAX(REPORT_IMAGE_ID) + 1 FROM {0} WHERE SYSTEM_CD = '{1}' AND SUB_SYSTEM_CD = '{2}' AND REPORT_CD = '{3}'), 1)",
                              TABLE_NAME, EscapeSql(avKeys.SYSTEM_CD), EscapeSql(avKeys.SUB_SYSTEM_CD), EscapeSql(avKeys.REPORT_CD))
        vSQL &= String.Format(",'{0}'", EscapeSql(avValues.FILE_NAME))
        ' Coordinates are Single values formatted with the invariant culture, so the decimal
        ' separator is always a period. 12.5 is written as 12.5 and not as 12,5, which the VALUES
        ' list would read as two values.
        vSQL &= String.Format(", {0} ", avValues.X1_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format(", {0} ", avValues.X2_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format(", {0} ", avValues.Y1_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format(", {0} ", avValues.Y2_POS.ToString(Globalization.CultureInfo.InvariantCulture))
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
    Friend Function UpdRecord(ByVal avKeys As clsReportImageTable.KeysStructure, ByVal avValues As clsReportImageTable.ValuesStructure) As Integer

        Dim vSQL As String = String.Empty

        ' Rewrites every value column of one image. The four key columns only locate the row and
        ' are never changed, so a key that matches no row updates nothing.
        vSQL &= String.Format(" UPDATE {0}", TABLE_NAME)
        vSQL &= String.Format(" SET    FILE_NAME      = '{0}'", EscapeSql(avValues.FILE_NAME))
        vSQL &= String.Format("       ,X1_POS           = {0}", avValues.X1_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format("       ,X2_POS           = {0}", avValues.X2_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format("       ,Y1_POS           = {0}", avValues.Y1_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format("       ,Y2_POS           = {0}", avValues.Y2_POS.ToString(Globalization.CultureInfo.InvariantCulture))
        vSQL &= String.Format("       ,REMARK           = '{0}'", EscapeSql(avValues.REMARK))
        vSQL &= String.Format("       ,ORDER_NUMBER     = {0}", avValues.ORDER_NUMBER.ToString)
        vSQL &= String.Format("       ,INVALID_FLG      = '{0}'", EscapeSql(avValues.INVALID_FLG))
        vSQL &= String.Format(" WHERE  SYSTEM_CD        = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND   SUB_SYSTEM_CD    = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND   REPORT_CD        = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        vSQL &= String.Format("  AND   REPORT_IMAGE_ID  = {0} ", avKeys.REPORT_IMAGE_ID)

        Return objSQLite.Execute(vSQL)
    End Function

    '=========================================================================================
    ' 機能     : DELETE実行
    ' 返り値   : レコード数
    ' 機能説明 : 
    ' 備考     : 
    '=========================================================================================
    Friend Function DelRecord(ByVal avKeys As clsReportImageTable.KeysStructure) As Integer
        Dim vSQL As String = String.Empty

        ' Deletes one image by its full key, and the other images keep their IDs. Gaps are not
        ' refilled, but if the highest ID is deleted the next InsRecord reuses it, because it
        ' takes MAX + 1.
        vSQL &= String.Format(" DELETE FROM {0}", TABLE_NAME)
        vSQL &= String.Format(" WHERE SYSTEM_CD        = '{0}' ", EscapeSql(avKeys.SYSTEM_CD))
        vSQL &= String.Format("  AND  SUB_SYSTEM_CD    = '{0}' ", EscapeSql(avKeys.SUB_SYSTEM_CD))
        vSQL &= String.Format("  AND  REPORT_CD        = '{0}' ", EscapeSql(avKeys.REPORT_CD))
        vSQL &= String.Format("  AND   REPORT_IMAGE_ID = {0} ", avKeys.REPORT_IMAGE_ID)

        Return objSQLite.Execute(vSQL)
    End Function

    '文字列値のシングルクォートをエスケープ
    Private Shared Function EscapeSql(ByVal avValue As String) As String
        ' A Nothing value is returned unchanged, and String.Format then writes nothing between the
        ' quotes. Otherwise each single quote is doubled, so it''s stays one literal that SQL
        ' reads back as it's.
        If avValue Is Nothing Then Return avValue
        Return avValue.Replace("'", "''")
    End Function

    'キー項目の定義
    Friend Structure KeysStructure
        ''' <summary>
        ''' An image is identified by all four fields together. Init gives empty codes and ID 0,
        ''' which GetRecord treats as no filter at that level.
        ''' </summary>
        Friend SYSTEM_CD As String
        Friend SUB_SYSTEM_CD As String
        Friend REPORT_CD As String
        Friend REPORT_IMAGE_ID As Integer

        Friend Sub Init()
            SYSTEM_CD = String.Empty
            SUB_SYSTEM_CD = String.Empty
            REPORT_CD = String.Empty
            REPORT_IMAGE_ID = 0
        End Sub
    End Structure

    'Values項目の定義
    Friend Structure ValuesStructure
        Friend FILE_NAME As String
        ''' <summary>
        ''' GetViewerSql presents X1_POS and Y1_POS as the position and X2_POS and Y2_POS as the
        ''' width and height.
        ''' </summary>
        Friend X1_POS As Single
        Friend X2_POS As Single
        Friend Y1_POS As Single
        Friend Y2_POS As Single
        Friend REMARK As String
        Friend ORDER_NUMBER As Integer
        ''' <summary>
        ''' Stored as text and matched against CONFIG_SUBKEY under CONFIG_KEY 'INVALID_FLG' to get
        ''' its display value.
        ''' </summary>
        Friend INVALID_FLG As String

        ''' <summary>
        ''' Sets every string to empty and every number to zero, so a caller can fill only some
        ''' fields and none is left Nothing.
        ''' </summary>
        Friend Sub Init()
            FILE_NAME = String.Empty
            X1_POS = 0
            X2_POS = 0
            Y1_POS = 0
            Y2_POS = 0
            REMARK = String.Empty
            ORDER_NUMBER = 0
            INVALID_FLG = String.Empty
        End Sub
    End Structure
End Class
