' Holds program-wide state: the executable's folder, the trial length, grid hint messages, the
' login user, registration status and admin flag, plus one SQLite object opened on PrintManager.db
' through which clsReportLineTable sends all its SQL.
Imports System.IO

Module BasCommon
    '-- 出力エビデンス取得ログパス
    Friend CurentDirectory As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

    '-- 試用期間
    Friend Const TrialDays As Integer = 30
    Friend Const SelectorMessage As String = "データ指定：グリッド行ダブルクリック"
    Friend Const DataGridViewEnterMessage As String = "行追加・削除：ボタン押下、行編集：グリッド行ダブルクリック"

    Friend RegistStatus As clsConfigTable.STATUS

    Friend ADMIN_FLG As Boolean = False

    Private LogFileName As String = String.Empty

    '-- SQLiteオブジェクト
    Friend objSQLite As New conSqlite.clsSQLite("PrintManager.db", LogFileName)

    '-- ログイン者名称
    Friend strUserName As String = String.Empty
    Friend objValueTable As DataTable = Nothing
    'フォント一覧テーブル
    Friend objFontName As DataTable = Nothing
    'ワードのメールマージ
    Friend IsWordMailMerge As Boolean = False
End Module
