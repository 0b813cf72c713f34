' These classes each wrap one SQLite table behind SQL text built with String.Format. The shared
' objSQLite object runs that text: GetDataTable for reads and Execute for writes, which returns
' the affected-row count. clsConfigTable turns the first config_table row into a license status,
' and may stamp a first-use date as a side effect. clsDataFileTable and
' clsMailMergeLayoutItemMaster offer existence checks, reads, inserts, updates and deletes, filled
' from their KeysStructure and ValuesStructure. Text values have single quotes doubled before they
' go inside SQL literals, and integers are written bare. Directory columns hold subkeys that the
' join queries turn into paths through CONFIG_SUBMASTER rows whose CONFIG_KEY is 'DIRECTORY'.
Imports System.Management

''' <summary>
''' Holds the license and trial state in config_table. GetStatus reads only row zero, while
''' SetLicense and SetFirstUse update every row because their UPDATE has no WHERE clause.
''' </summary>
Public Class clsConfigTable
    Private Const TABLE_NAME As String = "config_table"

    '****************************************************************************
    '機能     :設定情報データ取得
    '引数     :ByRef arRemaind As Integer:有効期限残日数
    '戻り値   :ライセンス状態
    '編集日付 :2016/04/02
    '****************************************************************************
    Friend Function GetStatus(ByRef arRemaind As Integer) As STATUS
        ' The status is chosen in this order. REGIST when application_pc equals the encrypted
        ' upper-case host name. Otherwise TRIAL or OVER, based on FIRST_USE_DATE and a 30-day
        ' window. SYSTEM_ERROR when the table has no rows. arRemaind is assigned only on the TRIAL
        ' paths; the other results leave the caller's value unchanged.
        Dim objConfigTable As DataTable = Nothing
        Dim objEncrypt As Functions.clsEncrypt = New Functions.clsEncrypt
        Dim strSQL As String = String.Empty
        ' Assigning Nothing to a DateTime gives DateTime.MinValue; the value is always replaced by
        ' the parsed first-use date before it is compared.
        Dim dtmInstallDate As DateTime = Nothing

        'SQL文
        strSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)

        'コンフィグテーブル取得
        objConfigTable = objSQLite.GetDataTable(strSQL)

        'レコードの存在チェック
        If objConfigTable.Rows.Count > 0 Then
            ' The match is on ciphertext. SetLicense stores the decrypted key text in
            ' application_pc, so a key registers this machine only when it decrypts to exactly
            ' EncryptString(upper-case host name) under the same key string. Changing either key
            ' string, or the upper-casing, breaks that link.
            If objConfigTable.Rows(0)("application_pc").ToString() = objEncrypt.EncryptString(Net.Dns.GetHostName().ToUpper(), "CRYPT_KEY_PLACEHOLDER") Then
                '登録済み
                Return STATUS.REGIST
            Else
                ' A NULL column gives an empty string through ToString, so both NULL and '' count
                ' as the first run. The date is stamped now, and the full 30 days are reported
                ' without any date arithmetic.
                If String.IsNullOrEmpty(objConfigTable.Rows(0)("FIRST_USE_DATE").ToString()) Then
                    'ライセンスが入力されていない場合、初回使用日を更新(インストール日設定とする)
                    SetFirstUse()
                    ' On a later call on the same day, the stamped date gives 30 - 0 = 30, so this
                    ' value agrees with the computed path.
                    arRemaind = 30
                    Return STATUS.TRIAL  'ライセンスキー未登録（トライアル中）
                End If

                ' The text comes from SQLite DATE() as YYYY-MM-DD. DateTime.Parse throws here if
                ' the stored text is not a readable date, and GetStatus does not catch it.
                dtmInstallDate = DateTime.Parse(objConfigTable.Rows(0)("FIRST_USE_DATE").ToString())

                'ライセンスキーが未登録のユーザーは一ヶ月評価版として使用可能
                If Today < DateAdd(DateInterval.Day, 30, dtmInstallDate) Then
                    '未登録（トライアル中）
                    arRemaind = 30 - DateDiff("d", dtmInstallDate, Today)
                    ' Worked example: ten days after the first-use date, Today is still before
                    ' first use plus 30, so arRemaind = 30 - 10 = 20. On day 29 it is 1. From day
                    ' 30 on, the comparison fails and OVER is returned.
                    Return STATUS.TRIAL
                Else
                    'トライアル期間終了
                    Return STATUS.OVER
                End If
            End If
        Else
            ' An empty config_table is reported as a system error rather than a trial, and nothing
            ' is written to the table.
            Return STATUS.SYSTEM_ERROR
        End If

    End Function

    '****************************************************************************
    '機能     :ライセンスキーの設定
    '引数     :avLicenseKey :ライセンスキー
    '戻り値   :処理件数
    '編集日付 :2016/01/12
    '****************************************************************************
    Friend Function SetLicense(ByVal avLicenseKey As String) As Integer
        ' Returns the number of config_table rows updated. A key that fails to decrypt is rethrown
        ' as a plain Exception carrying the user-facing message, and the inner exception is
        ' dropped.
        Dim objEncrypt As Functions.clsEncrypt = New Functions.clsEncrypt
        Dim strPC As String = String.Empty
        Dim strSQL As String = String.Empty

        'ライセンスキーのデータを複合化
        Try
            ' The key string here must stay identical to the one in GetStatus, because GetStatus
            ' compares the stored plaintext against its own EncryptString output.
            strPC = objEncrypt.DecryptString(avLicenseKey, "CRYPT_KEY_PLACEHOLDER")
        Catch ex As Exception
            Throw New Exception("入力されたライセンスキーが不正です。")
        End Try

        'SQL文作成
        strSQL &= String.Format(" UPDATE {0}", TABLE_NAME)
        ' Doubling single quotes keeps any quote in the decrypted text inside the SQL literal.
        strSQL &= String.Format(" SET    application_pc    = '{0}'", Replace(strPC, "'", "''"))

        'コンフィグテーブル更新
        Return objSQLite.Execute(strSQL)

    End Function

    '****************************************************************************
    '機能     :初回使用日の設定
    '引数     :
    '戻り値   :
    '編集日付 :2016/04/02
    '****************************************************************************
    Private Sub SetFirstUse()
        ' Writes the local calendar date as YYYY-MM-DD text for GetStatus to parse later. The
        ' count returned by Execute is discarded.
        Dim strSQL As String = String.Empty

        ' DATE('NOW','LOCALTIME') is evaluated by SQLite, so the stamp uses the database engine's
        ' local date rather than a .NET DateTime value.
        strSQL = String.Format(" UPDATE {0} SET FIRST_USE_DATE = DATE('NOW', 'LOCALTIME')", TABLE_NAME)

        objSQLite.Execute(strSQL)

    End Sub

    ''' <summary>
    ''' GetStatus returns REGIST, TRIAL, OVER or SYSTEM_ERROR; NO_CHACK is not one of its results.
    ''' </summary>
    Friend Enum STATUS
        NO_CHACK = 0
        ''' <summary>登録</summary>
        REGIST = 1
        ''' <summary>トライアル</summary>
        TRIAL = 2
        ''' <summary>トライアル期間終了</summary>
        OVER = 3
        ''' <summary>システムエラー</summary>
        SYSTEM_ERROR = 4

    End Enum

End Class

''' <summary>
''' Manages data_file_table rows keyed by the integer DATA_FILE_ID. Each row holds five directory
''' subkey and file name pairs (monitor, data, backup, error, log), plus a remark, a sort order and
''' an invalid flag.
''' </summary>
Public Class clsDataFileTable
    Private Const TABLE_NAME As String = "data_file_table"

    '****************************************************************************
    '機能     :データファイルの存在チェックを行う
    '引数     :avKeys       :主キー項目
    '戻り値   :True  : レコード有り
    '         :False : レコード無し
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function IsExist(avKeys As KeysStructure) As Boolean
        ' Runs the full ordered GetRecord query for the key and only checks whether any row came
        ' back.
        Return Me.GetRecord(avKeys).Rows.Count > 0
    End Function

    '****************************************************************************
    '機能     :データファイル情報を取得する
    '引数     :avKeys                :主キー項目
    '戻り値   :取得結果のレコードセット
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function GetRecord(Optional avKeys As KeysStructure? = Nothing) As DataTable
        ' With no key, every row is returned. With a key, only that ID is returned. Both cases use
        ' the same ordering.
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        ' avKeys is a nullable structure, so IsNothing tests whether it has a value, and .Value is
        ' read only inside this branch.
        If Not IsNothing(avKeys) Then
            strSQL &= String.Format(" WHERE    DATA_FILE_ID = {0} ", avKeys.Value.DATA_FILE_ID)
        End If
        ' The sort runs by ORDER_NUMBER first. DATA_FILE_NAME and then DATA_FILE_ID break ties, so
        ' rows with equal order numbers still come back in a stable sequence.
        strSQL &= String.Format(" ORDER BY {0}, {1}, {2} ", "ORDER_NUMBER", "DATA_FILE_NAME", "DATA_FILE_ID")

        'データファイル情報の取得
        Return objSQLite.GetDataTable(strSQL)

    End Function

    '****************************************************************************
    '機能     :データ情報一覧画面表示用
    '引数     :
    '戻り値   :SQL文文字列
    '編集日付 :2016/07/04
    '****************************************************************************
    Friend Function GetViewerSql() As String
        ' Returns SQL text instead of running it. The first seven columns carry Japanese aliases
        ' as display headers, and the raw directory values, file names and ID follow for editing.
        ' LEFT JOINs keep rows whose subkey has no DIRECTORY entry; in SQLite, NULL || text is
        ' NULL, so that display path comes out NULL.
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= " SELECT   D.CONFIG_VALUE || F.DATA_FILE_NAME    データファイル "
        strSQL &= "         ,M.CONFIG_VALUE || F.MONITOR_FILE_NAME 監視ファイル "
        strSQL &= "         ,B.CONFIG_VALUE || F.BACKUP_FILE_NAME  バックアップファイル "
        strSQL &= "         ,E.CONFIG_VALUE || F.ERROR_FILE_NAME   エラーファイル "
        strSQL &= "         ,G.CONFIG_VALUE || F.LOG_FILE_NAME     ログファイル "
        strSQL &= "         ,F.REMARK          備考 "
        strSQL &= "         ,F.ORDER_NUMBER    順序"
        strSQL &= "         ,F.INVALID_FLG "
        strSQL &= "         ,D.CONFIG_VALUE "
        strSQL &= "         ,F.DATA_FILE_NAME "
        strSQL &= "         ,M.CONFIG_VALUE "
        strSQL &= "         ,F.MONITOR_FILE_NAME "
        strSQL &= "         ,B.CONFIG_VALUE "
        strSQL &= "         ,F.BACKUP_FILE_NAME "
        strSQL &= "         ,E.CONFIG_VALUE "
        strSQL &= "         ,F.ERROR_FILE_NAME "
        strSQL &= "         ,G.CONFIG_VALUE "
        strSQL &= "         ,F.LOG_FILE_NAME "
        strSQL &= "         ,F.DATA_FILE_ID "
        ' F is the only alias for data_file_table here; each of the five CONFIG_SUBMASTER joins
        ' gets its own alias so one row can resolve five different subkeys.
        strSQL &= String.Format(" FROM     {0} F ", TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER M "
        strSQL &= "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER D "
        strSQL &= "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER B "
        strSQL &= "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER E "
        strSQL &= "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER G "
        strSQL &= "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "

        strSQL &= " ORDER BY F.ORDER_NUMBER "
        strSQL &= "         ,F.DATA_FILE_NAME "
        strSQL &= "         ,F.DATA_FILE_ID "

        Return strSQL

    End Function

    ''' <summary>
    ''' Returns only rows whose flag is 'False', with each directory subkey resolved to a full path.
    ''' The data directory is an INNER JOIN, so a row whose DATA_DIRECTORY has no DIRECTORY entry is
    ''' left out entirely. The other four use LEFT JOIN and yield NULL paths instead.
    ''' </summary>
    Public Function GetMonitorData() As DataTable
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= " SELECT   D.CONFIG_VALUE || F.DATA_FILE_NAME    DATA_FILE "
        strSQL &= "         ,M.CONFIG_VALUE || F.MONITOR_FILE_NAME MONITOR_FILE "
        strSQL &= "         ,B.CONFIG_VALUE || F.BACKUP_FILE_NAME  BACKUP_FILE "
        strSQL &= "         ,E.CONFIG_VALUE || F.ERROR_FILE_NAME   ERROR_FILE "
        strSQL &= "         ,G.CONFIG_VALUE || F.LOG_FILE_NAME     LOG_FILE "
        strSQL &= String.Format(" FROM     {0} R ", TABLE_NAME)
        ' SQLite table names are case-insensitive, so DATA_FILE_TABLE is the same table as R.
        ' Joining on DATA_FILE_ID pairs each row with itself: R supplies the filter and order, and
        ' F supplies the columns.
        strSQL &= "         INNER JOIN DATA_FILE_TABLE F "
        strSQL &= "          ON F.DATA_FILE_ID  = R.DATA_FILE_ID "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER M "
        strSQL &= "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        strSQL &= "         INNER JOIN CONFIG_SUBMASTER D "
        strSQL &= "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER B "
        strSQL &= "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER E "
        strSQL &= "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER G "
        strSQL &= "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "
        ' The flag is compared as the text 'False'. A row is monitored only if it was saved with
        ' exactly that string, which is what Boolean.ToString produces for False.
        strSQL &= " WHERE    R.INVALID_FLG      = 'False' "
        strSQL &= " ORDER BY R.ORDER_NUMBER "

        'データファイル情報の取得
        Return objSQLite.GetDataTable(strSQL)

    End Function

    ''' <summary>
    ''' Returns, for one ID, five label and path pairs in the order data, monitor, backup, error,
    ''' log. Each label is built as SUBNAME(path). The columns have no aliases, so callers must read
    ''' them by position. A subkey with no DIRECTORY entry gives NULL for both columns of its pair.
    ''' </summary>
    Friend Function GetFolderList(avKeys As KeysStructure) As DataTable
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= " SELECT   D.CONFIG_SUBNAME || '(' || D.CONFIG_VALUE || ')'"
        strSQL &= "         ,D.CONFIG_VALUE "
        strSQL &= "         ,M.CONFIG_SUBNAME || '(' || M.CONFIG_VALUE || ')'"
        strSQL &= "         ,M.CONFIG_VALUE "
        strSQL &= "         ,B.CONFIG_SUBNAME || '(' || B.CONFIG_VALUE || ')'"
        strSQL &= "         ,B.CONFIG_VALUE "
        strSQL &= "         ,E.CONFIG_SUBNAME || '(' || E.CONFIG_VALUE || ')'"
        strSQL &= "         ,E.CONFIG_VALUE "
        strSQL &= "         ,G.CONFIG_SUBNAME || '(' || G.CONFIG_VALUE || ')'"
        strSQL &= "         ,G.CONFIG_VALUE "
        strSQL &= String.Format(" FROM     {0} F ", TABLE_NAME)
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER M "
        strSQL &= "          ON M.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND M.CONFIG_SUBKEY = F.MONITOR_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER D "
        strSQL &= "          ON D.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND D.CONFIG_SUBKEY = F.DATA_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER B "
        strSQL &= "          ON B.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND B.CONFIG_SUBKEY = F.BACKUP_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER E "
        strSQL &= "          ON E.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND E.CONFIG_SUBKEY = F.ERROR_DIRECTORY "
        strSQL &= "         LEFT JOIN CONFIG_SUBMASTER G "
        strSQL &= "          ON G.CONFIG_KEY    = 'DIRECTORY' "
        strSQL &= "         AND G.CONFIG_SUBKEY = F.LOG_DIRECTORY "
        strSQL &= String.Format(" WHERE    DATA_FILE_ID = {0} ", avKeys.DATA_FILE_ID)

        'フォルダーリスト取得
        Return objSQLite.GetDataTable(strSQL)

    End Function

    '****************************************************************************
    '機能     :データファイル情報を登録する
    '引数     :avValues  :更新項目データ
    '戻り値   :処理件数
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function InsRecord(avValues As ValuesStructure) As Integer
        ' VALUES is positional: ID, monitor directory, monitor file, data directory, data file,
        ' backup, error, log pairs, remark, order, flag. The table's column order must match. The
        ' ID is computed inside the statement, so existing IDs 1, 2 and 5 give the new row ID 6.
        Dim strSQL As String = String.Empty

        'SQL文作成
        strSQL &= String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        strSQL &= String.Format(" (SELECT MAX(DATA_FILE_ID) + 1 FROM {0})", TABLE_NAME)
        strSQL &= String.Format(",'{0}'", Replace(avValues.MONITOR_DIRECTORY, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.MONITOR_FILE_NAME, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.DATA_DIRECTORY, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.DATA_FILE_NAME, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.BACKUP_DIRECTORY, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.BACKUP_FILE_NAME, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.ERROR_DIRECTORY, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.ERROR_FILE_NAME, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.LOG_DIRECTORY, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.LOG_FILE_NAME, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.REMARK, "'", "''"))
        ' ORDER_NUMBER is an Integer and is written without quotes, so it is stored as a number.
        strSQL &= String.Format(",{0}", avValues.ORDER_NUMBER.ToString)
        strSQL &= String.Format(",'{0}'", Replace(avValues.INVALID_FLG, "'", "''"))
        strSQL &= " ) "

        'データファイル情報の登録
        Return objSQLite.Execute(strSQL)

    End Function

    '****************************************************************************
    '機能     :データファイル設定を更新する
    '引数     :avKeys    :主キー項目
    '         :avValues  :更新項目データ
    '戻り値   :処理件数
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function UpdRecord(avKeys As KeysStructure, avValues As ValuesStructure) As Integer
        ' Overwrites every value column of the row with this ID, so the caller must fill the whole
        ' ValuesStructure. Fields left as set by Init are saved as empty text or 0. Returns 0 when
        ' no row has the ID.
        Dim strSQL As String = String.Empty

        'SQL文作成
        strSQL &= String.Format(" UPDATE {0}", TABLE_NAME)
        strSQL &= String.Format(" SET    DATA_DIRECTORY    = '{0}'", Replace(avValues.DATA_DIRECTORY, "'", "''"))
        strSQL &= String.Format("       ,DATA_FILE_NAME    = '{0}'", Replace(avValues.DATA_FILE_NAME, "'", "''"))
        strSQL &= String.Format("       ,MONITOR_DIRECTORY = '{0}'", Replace(avValues.MONITOR_DIRECTORY, "'", "''"))
        strSQL &= String.Format("       ,MONITOR_FILE_NAME = '{0}'", Replace(avValues.MONITOR_FILE_NAME, "'", "''"))
        strSQL &= String.Format("       ,BACKUP_DIRECTORY  = '{0}'", Replace(avValues.BACKUP_DIRECTORY, "'", "''"))
        strSQL &= String.Format("       ,BACKUP_FILE_NAME  = '{0}'", Replace(avValues.BACKUP_FILE_NAME, "'", "''"))
        strSQL &= String.Format("       ,ERROR_DIRECTORY   = '{0}'", Replace(avValues.ERROR_DIRECTORY, "'", "''"))
        strSQL &= String.Format("       ,ERROR_FILE_NAME   = '{0}'", Replace(avValues.ERROR_FILE_NAME, "'", "''"))
        strSQL &= String.Format("       ,LOG_DIRECTORY     = '{0}'", Replace(avValues.LOG_DIRECTORY, "'", "''"))
        strSQL &= String.Format("       ,LOG_FILE_NAME     = '{0}'", Replace(avValues.LOG_FILE_NAME, "'", "''"))
        strSQL &= String.Format("       ,REMARK            = '{0}'", Replace(avValues.REMARK, "'", "''"))
        strSQL &= String.Format("       ,ORDER_NUMBER      = {0}", avValues.ORDER_NUMBER.ToString)
        strSQL &= String.Format("       ,INVALID_FLG       = '{0}'", Replace(avValues.INVALID_FLG, "'", "''"))
        strSQL &= String.Format(" WHERE  DATA_FILE_ID      = {0} ", avKeys.DATA_FILE_ID)

        'データファイル設定の更新
        Return objSQLite.Execute(strSQL)

    End Function

    '****************************************************************************
    '機能     :データファイルを削除する
    '引数     :avKeys  :主キー項目
    '戻り値   :処理件数
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function DelRecord(avKeys As KeysStructure) As Integer
        ' Removes at most the row with this ID and returns the affected count, which is 0 when no
        ' row matches.
        Dim strSQL As String = String.Empty

        'SQL文作成
        strSQL &= String.Format(" DELETE FROM {0}", TABLE_NAME)
        strSQL &= String.Format(" WHERE DATA_FILE_ID = '{0}' ", avKeys.DATA_FILE_ID)

        'データファイルの削除
        Return objSQLite.Execute(strSQL)

    End Function


    ''' <summary>主キー項目</summary>
    Friend Structure KeysStructure

        ''' <summary>データファイルID</summary>
        Friend DATA_FILE_ID As Integer

        ''' <summary>
        ''' Structures have no parameterless constructor logic, so Init is how callers reset the key
        ''' to 0 before reuse.
        ''' </summary>
        Friend Sub Init()
            'データファイルID
            DATA_FILE_ID = 0
        End Sub

    End Structure

    ''' <summary>更新項目</summary>
    Friend Structure ValuesStructure

        ''' <summary>データファイル監視ディレクトリ</summary>
        Friend MONITOR_DIRECTORY As String

        ''' <summary>データファイル監視ファイル名称</summary>
        Friend MONITOR_FILE_NAME As String

        ''' <summary>データファイル格納ディレクトリ</summary>
        Friend DATA_DIRECTORY As String

        ''' <summary>データファイル格納ファイル名称</summary>
        Friend DATA_FILE_NAME As String

        ''' <summary>データファイルバックアップ格納ディレクトリ</summary>
        Friend BACKUP_DIRECTORY As String

        ''' <summary>データファイルバックアップ格納ファイル名称</summary>
        Friend BACKUP_FILE_NAME As String

        ''' <summary>データファイルエラー格納ディレクトリ</summary>
        Friend ERROR_DIRECTORY As String

        ''' <summary>データファイルエラー格納ファイル名称</summary>
        Friend ERROR_FILE_NAME As String

        ''' <summary>データファイルログ格納ディレクトリ</summary>
        Friend LOG_DIRECTORY As String

        ''' <summary>データファイルログ格納ファイル名称</summary>
        Friend LOG_FILE_NAME As String

        ''' <summary>備考</summary>
        Friend REMARK As String

        ''' <summary>順序</summary>
        Friend ORDER_NUMBER As Integer

        ''' <summary>無効</summary>
        Friend INVALID_FLG As String

        ''' <summary>
        ''' Clears all values. The flag becomes empty text, which is not 'False', so a row saved
        ''' straight from Init is not returned by GetMonitorData.
        ''' </summary>
        Friend Sub Init()
            'データファイル監視ディレクトリ
            MONITOR_DIRECTORY = String.Empty
            'データファイル監視ファイル名称
            MONITOR_FILE_NAME = String.Empty
            'データファイル格納ディレクトリ
            DATA_DIRECTORY = String.Empty
            'データファイル名格納ファイル名称
            DATA_FILE_NAME = String.Empty
            'データファイルバックアップ格納ディレクトリ
            BACKUP_DIRECTORY = String.Empty
            'データファイルバックアップ格納ファイル名称
            BACKUP_FILE_NAME = String.Empty
            'データファイルエラー格納ディレクトリ
            ERROR_DIRECTORY = String.Empty
            'データファイルエラー格納ファイル名称
            ERROR_FILE_NAME = String.Empty
            'データファイルログ格納ディレクトリ
            LOG_DIRECTORY = String.Empty
            'データファイルログ格納ファイル名称
            LOG_FILE_NAME = String.Empty
            '備考
            REMARK = String.Empty
            '表示順序
            ORDER_NUMBER = 0
            '無効区分
            INVALID_FLG = String.Empty

        End Sub

    End Structure

End Class


''' <summary>
''' Manages mail_merge_layout_item_master rows keyed by four text codes: SYSTEM_CD, SUB_SYSTEM_CD,
''' LAYOUT_CD and ITEM_CD.
''' </summary>
Public Class clsMailMergeLayoutItemMaster
    Private Const TABLE_NAME As String = "mail_merge_layout_item_master"

    '****************************************************************************
    '機能     :レイアウト項目マスタの存在チェックを行う
    '引数     :avKeys                :主キー項目
    '戻り値   :True  : レコード有り
    '         :False : レコード無し
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function IsExist(avKeys As KeysStructure) As Boolean
        ' With ITEM_CD empty, GetRecord drops that filter, so this returns whether the layout has
        ' any item at all rather than one particular item.
        Return Me.GetRecord(avKeys).Rows.Count > 0
    End Function

    '****************************************************************************
    '機能     :レイアウト項目マスタの情報を取得する
    '引数     :avKeys                :主キー項目
    '戻り値   :取得結果のレコードセット
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function GetRecord(Optional avKeys As KeysStructure? = Nothing) As DataTable
        ' With no key, every row comes back. With a key, the first three codes always filter the
        ' query, and ITEM_CD narrows it further only when it is non-empty.
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        If Not IsNothing(avKeys) Then
            strSQL &= String.Format(" WHERE    SYSTEM_CD     = '{0}' ", Replace(avKeys.Value.SYSTEM_CD, "'", "''"))
            strSQL &= String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", Replace(avKeys.Value.SUB_SYSTEM_CD, "'", "''"))
            strSQL &= String.Format("  AND     LAYOUT_CD     = '{0}' ", Replace(avKeys.Value.LAYOUT_CD, "'", "''"))
            ' Null and empty ITEM_CD are treated alike here, which lets one call fetch all items
            ' of a layout.
            If Not String.IsNullOrEmpty(avKeys.Value.ITEM_CD) Then
                strSQL &= String.Format("  AND     ITEM_CD      = '{0}' ", Replace(avKeys.Value.ITEM_CD, "'", "''"))
            End If
        End If
        ' The sort is by the layout codes first, then ORDER_NUMBER, then ITEM_CD, so items of one
        ' layout appear in their display order.
        strSQL &= String.Format(" ORDER BY {0}, {1}, {2}, {3}, {4} ", "SYSTEM_CD", "SUB_SYSTEM_CD", "LAYOUT_CD", "ORDER_NUMBER", "ITEM_CD")

        'レイアウト項目マスタの情報を取得する
        Return objSQLite.GetDataTable(strSQL)

    End Function

    '****************************************************************************
    '機能     :レイアウト項目一覧画面表示用
    '引数     :avKeys                :主キー項目
    '戻り値   :SQL文文字列
    '編集日付 :2016/07/04
    '****************************************************************************
    Friend Function GetViewerSql(avKeys As KeysStructure) As String
        ' Returns SQL text for one layout. ITEM_CD, REMARK, ORDER_NUMBER and INVALID_FLG are each
        ' selected a second time under an _ORG alias, so a grid can compare edited cells with
        ' their loaded values. The flag is shown through CONFIG_SUBMASTER INVALID_FLG entries, and
        ' the INNER JOIN hides items whose flag has no entry.
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= " SELECT   M.ITEM_NAME      シート名称 "
        strSQL &= "         ,M.ITEM_CD"
        strSQL &= "         ,M.ITEM_CD ITEM_CD_ORG"
        strSQL &= "         ,M.REMARK         備考 "
        strSQL &= "         ,M.REMARK REMARK_ORG "
        strSQL &= "         ,M.ORDER_NUMBER   順序 "
        strSQL &= "         ,M.ORDER_NUMBER ORDER_NUMBER_ORG "
        strSQL &= "         ,I.CONFIG_VALUE   無効 "
        strSQL &= "         ,M.INVALID_FLG "
        strSQL &= "         ,M.INVALID_FLG INVALID_FLG_ORG "
        strSQL &= String.Format(" FROM     {0} M", TABLE_NAME)
        strSQL &= "         INNER JOIN CONFIG_SUBMASTER I "
        strSQL &= "          ON I.CONFIG_KEY    = 'INVALID_FLG' "
        strSQL &= "         AND I.CONFIG_SUBKEY = M.INVALID_FLG "
        strSQL &= String.Format(" WHERE    M.SYSTEM_CD     = '{0}' ", Replace(avKeys.SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND     M.SUB_SYSTEM_CD = '{0}' ", Replace(avKeys.SUB_SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND     M.LAYOUT_CD     = '{0}' ", Replace(avKeys.LAYOUT_CD, "'", "''"))
        strSQL &= " ORDER BY M.ORDER_NUMBER "
        strSQL &= "         ,M.ITEM_CD "

        Return strSQL

    End Function
    '****************************************************************************
    '機能     :レイアウト項目マスタの情報を取得する
    '引数     :avKeys                :主キー項目
    '戻り値   :取得結果のレコードセット
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function GetWordRecord(Optional avKeys As KeysStructure = Nothing) As DataTable
        ' Returns only the items of one layout whose flag is the text 'False', in display order.
        ' ITEM_CD in the key is ignored.
        Dim strSQL As String = String.Empty

        'SQL文の作成
        strSQL &= String.Format(" SELECT * FROM {0} ", TABLE_NAME)
        strSQL &= String.Format(" WHERE    SYSTEM_CD     = '{0}' ", Replace(avKeys.SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND     SUB_SYSTEM_CD = '{0}' ", Replace(avKeys.SUB_SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND     LAYOUT_CD     = '{0}' ", Replace(avKeys.LAYOUT_CD, "'", "''"))
        strSQL &= "  AND     INVALID_FLG   = 'False' "
        strSQL &= String.Format(" ORDER BY {0}, {1} ", "ORDER_NUMBER", "ITEM_CD")

        'レイアウト項目マスタの情報を取得する
        Return objSQLite.GetDataTable(strSQL)

    End Function

    '****************************************************************************
    '機能     :レイアウト項目マスタ設定を登録する
    '引数     :avKeys    :主キー項目
    '         :avValues  :更新項目データ
    '戻り値   :処理件数
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function InsRecord(avKeys As KeysStructure, avValues As ValuesStructure) As Integer
        ' VALUES is positional: the four key codes, then ITEM_NAME, REMARK, ORDER_NUMBER and the
        ' flag, matching the table's column order. Calling IsExist with the full key first tells
        ' the caller whether to insert or update.
        Dim strSQL As String = String.Empty

        'SQL文作成
        strSQL &= String.Format(" INSERT INTO {0} VALUES (", TABLE_NAME)
        strSQL &= String.Format(" '{0}'", Replace(avKeys.SYSTEM_CD, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avKeys.SUB_SYSTEM_CD, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avKeys.LAYOUT_CD, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avKeys.ITEM_CD, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.ITEM_NAME, "'", "''"))
        strSQL &= String.Format(",'{0}'", Replace(avValues.REMARK, "'", "''"))
        strSQL &= String.Format(",{0}", avValues.ORDER_NUMBER.ToString)
        strSQL &= String.Format(",'{0}'", Replace(avValues.INVALID_FLG, "'", "''"))
        strSQL &= " ) "

        'レイアウト項目マスタの更新
        Return objSQLite.Execute(strSQL)

    End Function

    '****************************************************************************
    '機能     :レイアウト項目マスタ設定を更新する
    '引数     :avKeys    :主キー項目
    '         :avValues  :更新項目データ
    '戻り値   :処理件数
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function UpdRecord(avKeys As KeysStructure, avValues As ValuesStructure) As Integer
        ' Only the four value columns change, and the full four-part key selects the row. Changing
        ' a key code therefore takes a delete followed by an insert. Returns 0 when the key
        ' matches nothing.
        Dim strSQL As String = String.Empty

        'SQL文作成
        strSQL &= String.Format(" UPDATE {0}", TABLE_NAME)
        strSQL &= String.Format(" SET    ITEM_NAME    = '{0}'", Replace(avValues.ITEM_NAME, "'", "''"))
        strSQL &= String.Format("       ,REMARK        = '{0}'", Replace(avValues.REMARK, "'", "''"))
        strSQL &= String.Format("       ,ORDER_NUMBER  = {0}", avValues.ORDER_NUMBER.ToString)
        strSQL &= String.Format("       ,INVALID_FLG   = '{0}'", Replace(avValues.INVALID_FLG, "'", "''"))
        strSQL &= String.Format(" WHERE  SYSTEM_CD     = '{0}' ", Replace(avKeys.SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND   SUB_SYSTEM_CD = '{0}' ", Replace(avKeys.SUB_SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND   LAYOUT_CD     = '{0}' ", Replace(avKeys.LAYOUT_CD, "'", "''"))
        strSQL &= String.Format("  AND   ITEM_CD      = '{0}' ", Replace(avKeys.ITEM_CD, "'", "''"))

        'レイアウト項目マスタの更新
        Return objSQLite.Execute(strSQL)

    End Function

    '****************************************************************************
    '機能     :レイアウト項目マスタ設定を削除する
    '引数     :avKeys  :主キー項目
    '戻り値   :処理件数
    '編集日付 :2016/01/10
    '****************************************************************************
    Friend Function DelRecord(avKeys As KeysStructure) As Integer
        ' Unlike GetRecord, ITEM_CD is always part of the filter, so an empty ITEM_CD deletes only
        ' rows whose ITEM_CD is the empty string, not the whole layout.
        Dim strSQL As String = String.Empty

        'SQL文作成
        strSQL &= String.Format(" DELETE FROM {0}", TABLE_NAME)
        strSQL &= String.Format(" WHERE SYSTEM_CD     = '{0}' ", Replace(avKeys.SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND  SUB_SYSTEM_CD = '{0}' ", Replace(avKeys.SUB_SYSTEM_CD, "'", "''"))
        strSQL &= String.Format("  AND  LAYOUT_CD     = '{0}' ", Replace(avKeys.LAYOUT_CD, "'", "''"))
        strSQL &= String.Format("  AND  ITEM_CD      = '{0}' ", Replace(avKeys.ITEM_CD, "'", "''"))

        'レイアウト項目マスタの削除
        Return objSQLite.Execute(strSQL)

    End Function

    ''' <summary>主キー項目</summary>
    Friend Structure KeysStructure

        ''' <summary>業務区分</summary>
        Friend SYSTEM_CD As String

        ''' <summary>サブシステムID</summary>
        Friend SUB_SYSTEM_CD As String

        ''' <summary>レイアウトID</summary>
        Friend LAYOUT_CD As String

        ''' <summary>項目CD</summary>
        Friend ITEM_CD As String

        ''' <summary>
        ''' Sets all four codes to empty text. If passed to GetRecord unchanged, this matches only
        ''' rows whose first three codes are empty.
        ''' </summary>
        Friend Sub Init()
            '業務区分
            SYSTEM_CD = String.Empty
            'サブシステムID
            SUB_SYSTEM_CD = String.Empty
            'レイアウトID
            LAYOUT_CD = String.Empty
            '項目CD
            ITEM_CD = String.Empty
        End Sub

    End Structure

    ''' <summary>更新項目</summary>
    Friend Structure ValuesStructure

        ''' <summary>
        ''' GetViewerSql shows this column under the sheet-name header.
        ''' </summary>
        Friend ITEM_NAME As String

        ''' <summary>備考</summary>
        Friend REMARK As String

        ''' <summary>順序</summary>
        Friend ORDER_NUMBER As Integer

        ''' <summary>無効</summary>
        Friend INVALID_FLG As String

        ''' <summary>
        ''' Empties the texts and sets the order to 0. The flag becomes empty text, which
        ''' GetWordRecord does not treat as 'False'.
        ''' </summary>
        Friend Sub Init()
            ITEM_NAME = String.Empty
            '備考
            REMARK = String.Empty
            '表示順序
            ORDER_NUMBER = 0
            '無効区分
            INVALID_FLG = String.Empty

        End Sub

    End Structure

End Class
