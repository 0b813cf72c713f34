Imports System.Drawing.Text

''' <summary>
''' 環境設定マスタ（CONFIG_SUBMASTER）。設定キーごとのサブ設定キー・名称・設定値を持つ。
''' </summary>
Public Class clsConfigMaster
    Inherits Base

    Private Const TABLE_NAME As String = "CONFIG_SUBMASTER"

    ''' <summary>インストールされているフォントを FONT_NAME の設定として保持する。</summary>
    Friend Sub SetFontName()
        ' objSQL grows into one multi-row INSERT, and objValues collects its parameters in the
        ' same order.
        Dim objSQL As New Text.StringBuilder
        Dim objValues As New List(Of Object)

        ' Old FONT_NAME rows are removed first, so fonts that have been uninstalled disappear and
        ' re-run rows are not duplicated.
        objSQLite.Execute(String.Format("DELETE FROM {0} WHERE CONFIG_KEY = 'FONT_NAME'", TABLE_NAME))

        Using objFonts As New InstalledFontCollection
            ' Distinct drops repeated family names, so each font is stored once.
            For Each strName As String In objFonts.Families.Select(Function(f) f.Name).Distinct()
                ' The first font starts the statement and each later font adds a comma and another
                ' row. Two fonts give "INSERT INTO CONFIG_SUBMASTER VALUES ('FONT_NAME', ?, ?,
                ' ?),('FONT_NAME', ?, ?, ?)" with six parameters.
                objSQL.Append(If(objSQL.Length = 0, String.Format("INSERT INTO {0} VALUES ", TABLE_NAME), ",")).Append("('FONT_NAME', ?, ?, ?)")
                ' The family name serves as the sub key, the name and the value alike.
                objValues.AddRange({strName, strName, strName})
            Next
        End Using

        ' With no fonts, no INSERT runs, and FONT_NAME is left empty after the delete.
        If objSQL.Length > 0 Then objSQLite.Execute(objSQL.ToString, objValues.ToArray)
    End Sub

    ''' <summary>一覧画面・設定値参照（ConfigStringValue）用 SQL</summary>
    Friend Function GetViewerSql() As String
        Dim strSQL As String = String.Empty

        ' The Japanese aliases become the grid captions.
        strSQL &= " SELECT   CONFIG_KEY     設定キー "
        strSQL &= "         ,CONFIG_SUBKEY  サブ設定キー "
        strSQL &= "         ,CONFIG_SUBNAME 名称 "
        strSQL &= "         ,CONFIG_VALUE   設定値 "
        ' CONFIG_KEY is selected a second time without an alias. frmBase.ShowList hides it,
        ' because the name is plain ASCII, but code can still read it.
        strSQL &= "         ,CONFIG_KEY "
        strSQL &= String.Format(" FROM     {0} ", TABLE_NAME)
        ' Within each key, ROWID keeps rows in insertion order.
        strSQL &= " ORDER BY CONFIG_KEY, ROWID "

        Return strSQL
    End Function

    ''' <summary>設定キーの項目一覧（コード、設定値）</summary>
    Friend Function GetComboList(ByVal avCONFIG_KEY As String) As DataTable
        ' Rows come back in insertion order, so the list follows the order in which the settings
        ' were added.
        Return objSQLite.GetDataTable(String.Format("SELECT CONFIG_SUBKEY, CONFIG_VALUE FROM {0} WHERE CONFIG_KEY = ? ORDER BY ROWID", TABLE_NAME),
                                      avCONFIG_KEY)
    End Function

    ''' <summary>ディレクトリ一覧（DIRECTORY：コード、VALUE：パス）</summary>
    Friend Function GetDirectoryRecord() As DataTable
        ' The aliases DIRECTORY and VALUE name the code and path columns for callers.
        Return objSQLite.GetDataTable(String.Format("SELECT CONFIG_SUBKEY DIRECTORY, CONFIG_VALUE VALUE FROM {0} WHERE CONFIG_KEY = 'DIRECTORY' ORDER BY ROWID", TABLE_NAME))
    End Function

    ''' <summary>設定を登録する。</summary>
    Friend Function InsRecord(ByVal avCONFIG_KEY As String, ByVal avCONFIG_SUBKEY As String, ByVal avCONFIG_SUBNAME As String, ByVal avCONFIG_VALUE As String) As Integer
        ' Values bind by the table's column order: key, sub key, name, value.
        Return objSQLite.Execute(String.Format("INSERT INTO {0} VALUES (?, ?, ?, ?)", TABLE_NAME), avCONFIG_KEY, avCONFIG_SUBKEY, avCONFIG_SUBNAME, avCONFIG_VALUE)
    End Function

    ''' <summary>設定の名称と設定値を更新する。</summary>
    Friend Function UpdRecord(ByVal avCONFIG_KEY As String, ByVal avCONFIG_SUBKEY As String, ByVal avCONFIG_SUBNAME As String, ByVal avCONFIG_VALUE As String) As Integer
        ' The ? order puts the name and the value first and the key pair in the WHERE last, so the
        ' parameters follow that order.
        Return objSQLite.Execute(String.Format("UPDATE {0} SET CONFIG_SUBNAME = ?, CONFIG_VALUE = ? WHERE CONFIG_KEY = ? AND CONFIG_SUBKEY = ?", TABLE_NAME),
                                 avCONFIG_SUBNAME, avCONFIG_VALUE, avCONFIG_KEY, avCONFIG_SUBKEY)
    End Function

    ''' <summary>設定を削除する。</summary>
    Friend Function DelRecord(ByVal avCONFIG_KEY As String, ByVal avCONFIG_SUBKEY As String) As Integer
        Return objSQLite.Execute(String.Format("DELETE FROM {0} WHERE CONFIG_KEY = ? AND CONFIG_SUBKEY = ?", TABLE_NAME), avCONFIG_KEY, avCONFIG_SUBKEY)
    End Function

End Class
