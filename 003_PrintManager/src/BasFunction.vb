' Shared helpers: conversions that fall back to defaults, character-set tests, lookups in the
' config table held in BasCommon, file-name template expansion, existence checks through the
' shared SQLite object, and small WinForms selection helpers. ConfigStringValue and
' ConfigIntegerValue read objValueTable, and ConvertFileName and the IsExist functions use
' objSQLite, so both must be set before those calls. ConvertFileName relies on the private
' GetDateTimeString to pick out one brace group per pass.
Imports System.Net.NetworkInformation
Imports System.Management

Friend Module BasFunction

    ''' <summary>
    ''' Any exception from ToString, as for a Nothing value, yields the default, so
    ''' NullToString(Nothing, "x") returns "x"; DBNull.Value becomes an empty string, not the
    ''' default.
    ''' </summary>
    Friend Function NullToString(ByVal avValue As Object, Optional ByVal avDefaultValue As String = "") As String
        Dim strString As String = String.Empty

        Try
            strString = avValue.ToString
        Catch ex As Exception
            strString = avDefaultValue
        End Try
        Return strString
    End Function

    ''' <summary>
    ''' Text that does not parse as an Integer, such as "12.5", "abc", an out-of-range "3000000000"
    ''' or the empty text of DBNull, returns avDefaultValue.
    ''' </summary>
    Friend Function NullToZeroInteger(ByVal avValue As Object, Optional ByVal avDefaultValue As Integer = 0) As Integer
        Dim intValue As Integer = 0

        If Integer.TryParse(avValue.ToString, intValue) = False Then intValue = avDefaultValue

        Return intValue
    End Function

    ''' <summary>
    ''' Decimal.TryParse uses the current culture and its default number style, so "1,234.50" parses
    ''' as 1234.50 where comma is the group separator; unparsable text returns the default.
    ''' </summary>
    Friend Function NullToZeroDecimal(ByVal avValue As Object, Optional ByVal avDefaultValue As Decimal = 0.00D) As Decimal
        Dim objValue As New Decimal

        If Decimal.TryParse(avValue.ToString, objValue) = False Then objValue = avDefaultValue

        Return objValue
    End Function

    Friend Function NullToZeroSingle(ByVal avValue As Object, Optional ByVal avDefaultValue As Single = 0.00F) As Single
        Dim objValue As New Single

        If Single.TryParse(avValue.ToString, objValue) = False Then objValue = avDefaultValue

        Return objValue
    End Function

    ''' <summary>
    ''' CBool accepts numbers and numeric or True/False text, so 1 and "-1" give True and "0" gives
    ''' False, and Nothing converts to False without reaching the default. Values CBool rejects,
    ''' such as "yes" or DBNull, fall to Boolean.TryParse and then to avDefaultValue.
    ''' </summary>
    Friend Function NullToBoolean(ByVal avValue As Object, Optional ByVal avDefaultValue As Boolean = False) As Boolean
        Dim bolBoolean As Boolean = False

        Try
            bolBoolean = CBool(avValue)
        Catch ex As Exception
            If Boolean.TryParse(avValue.ToString, bolBoolean) = False Then bolBoolean = avDefaultValue
        End Try
        Return bolBoolean
    End Function

    ''' <summary>
    ''' Returns True at the first character of avCheckValue found anywhere in avWhiteList (InStr
    ''' gives 0 when absent), so ("ab1", "0123456789") is True at "1"; an empty avCheckValue gives
    ''' False.
    ''' </summary>
    Friend Function IsExistString(ByVal avCheckValue As String, ByVal avWhiteList As String) As Boolean
        Dim bolResult As Boolean = False

        Dim intCount As Integer


        With avCheckValue
            For intCount = 0 To .Length - 1
                If 0 < InStr(avWhiteList, avCheckValue.Substring(intCount, 1)) Then
                    bolResult = True
                    Exit For
                End If
            Next
        End With

        Return bolResult
    End Function

    ''' <summary>
    ''' Counts every character of avValue that occurs in avWhiteList, repeats included, so ("a-b-c",
    ''' "-") gives 2; any exception, such as a Nothing avValue, gives 0.
    ''' </summary>
    Friend Function InStrCount(ByVal avValue As String, ByVal avWhiteList As String) As Integer
        Dim intResult As Integer = 0
        Dim intCount As Integer = 0

        Try
            With avValue
                For intCount = 0 To .Length - 1
                    If InStr(avWhiteList, avValue.Substring(intCount, 1)) > 0 Then
                        intResult += 1
                    End If
                Next
            End With
        Catch ex As Exception
            intResult = 0
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' Returns the 設定値 of the first objValueTable row matching both CONFIG_KEY and サブ設定キー, or an
    ''' empty string when none matches. There is no Catch, so an exception from Select, for instance
    ''' while objValueTable is Nothing, reaches the caller.
    ''' </summary>
    Friend Function ConfigStringValue(ByVal avKey As String, ByVal avSubKey As String) As String
        Dim strResult As String = String.Empty
        Dim objRows As DataRow() = Nothing

        Try
            '対象のRowを取得
            objRows = objValueTable.Select(String.Format("CONFIG_KEY='{0}' AND サブ設定キー='{1}'",
                                                         avKey, avSubKey))


            If objRows IsNot Nothing AndAlso
               objRows.Length > 0 Then
                strResult = objRows(0).Item("設定値").ToString
            End If

        Finally
            '変数解放
            objRows = Nothing
        End Try

        Return strResult
    End Function

    ''' <summary>
    ''' A missing row (empty text) and a non-integer value such as "abc" both return -1.
    ''' </summary>
    Friend Function ConfigIntegerValue(ByVal avKey As String, ByVal avSubKey As String) As Integer
        Dim intResult As Integer = 0

        If Integer.TryParse(ConfigStringValue(avKey, avSubKey), intResult) = False Then
            'デフォルト値
            intResult = -1
        End If

        Return intResult
    End Function

    ''' <summary>
    ''' Bracket tokens are replaced first, then each {format} group becomes the current time in that
    ''' format, so any "{...}" text inside a substituted value is formatted as well.
    ''' </summary>
    Friend Function ConvertFileName(ByVal avSampleString As String) As String
        Dim strFileNameValue As String = String.Empty
        Dim strDateTimeValue As String = String.Empty
        '出力に使用するコンピュータのネットワーク情報を提供するオブジェクト
        Dim objGlobalProperties As IPGlobalProperties

        objGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()

        strFileNameValue = avSampleString

        'ファイル名変換

        strFileNameValue = strFileNameValue.Replace("[LOGIN_ID]", SystemInformation.UserName)
        ' USER_ID, PC_NAME and PG_ID come from the shared objSQLite, so it must be set before this
        ' call.
        strFileNameValue = strFileNameValue.Replace("[USER_ID]", objSQLite.USER_ID)
        strFileNameValue = strFileNameValue.Replace("[USER_NAME]", strUserName)
        strFileNameValue = strFileNameValue.Replace("[DOMAIN]", objGlobalProperties.DomainName)
        strFileNameValue = strFileNameValue.Replace("[PC_NAME]", objSQLite.PC_NAME)
        ' Resolves PC_NAME through DNS and takes the first IPv4 address; with none, the
        ' null-conditional yields Nothing and String.Replace removes the token. A name that cannot
        ' be resolved raises from GetHostAddresses, uncaught here.
        strFileNameValue = strFileNameValue.Replace("[IP_ADDRESS]", System.Net.Dns.GetHostAddresses(objSQLite.PC_NAME).FirstOrDefault(Function(objAddress) objAddress.AddressFamily = Net.Sockets.AddressFamily.InterNetwork)?.ToString)
        strFileNameValue = strFileNameValue.Replace("[PG_ID]", objSQLite.PG_ID)

        strDateTimeValue = GetDateTimeString(strFileNameValue)

        ' Each pass formats the first {...} group with the current time and replaces every copy of
        ' it, so "{HHmm}" at 9:30 becomes "0930". An empty "{}", a "}" before the first "{", or a
        ' "{" with no "}" after it ends the loop and leaves any later groups untouched.
        Do Until String.IsNullOrEmpty(strDateTimeValue)

            ' DateTime.Now is read on each pass, and a group that is not a valid format, such as a
            ' lone "%", throws FormatException out of this method.
            strFileNameValue = strFileNameValue.Replace("{" & strDateTimeValue & "}", DateTime.Now.ToString(strDateTimeValue))
            strDateTimeValue = GetDateTimeString(strFileNameValue)

        Loop

        Return strFileNameValue

    End Function

    ''' <summary>
    ''' Returns the text between the first "}" and the "{" nearest before it, or an empty string
    ''' when there is none or the last "{" is not closed.
    ''' </summary>
    Private Function GetDateTimeString(ByVal avValue As String) As String
        Dim strResult As String = String.Empty
        Dim intCount As Integer = 0
        Dim strByte As String = String.Empty
        Dim bolStart As Boolean = False

        With avValue
            For intCount = 0 To .Length - 1
                strByte = avValue.Substring(intCount, 1)
                ' Each "{" discards what was gathered so far, so for "{a{HH}" only "HH" is
                ' returned.
                If strByte = "{" Then
                    bolStart = True
                    strResult = String.Empty
                ElseIf strByte = "}" Then
                    bolStart = False
                    Exit For
                ElseIf bolStart = True Then
                    strResult &= strByte
                End If
            Next
        End With
        If bolStart = True Then strResult = String.Empty

        Return strResult

    End Function

    Friend Sub InitValueSet()

        objFontName = GetConfigList("FONT_NAME")

    End Sub

    Friend Function GetConfigList(ByVal avCONFIG_KEY As String) As DataTable
        Dim objTable As DataTable = Nothing

        ' A new clsConfigMaster is made per call; whatever its GetComboList returns or throws goes
        ' straight to the caller.
        Dim objClass As New clsConfigMaster
        objTable = objClass.GetComboList(avCONFIG_KEY)

        Return objTable

    End Function

    ''' <summary>
    ''' テーブルにレコードが存在するかを返す
    ''' </summary>
    ''' <param name="avTABLE_NAME">対象テーブル</param>
    ''' <param name="avFIELD_NAME">キー項目のフィールド名</param>
    ''' <param name="avCHECK_VALUE">キー項目の値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsExist(ByVal avTABLE_NAME As String, ByVal avFIELD_NAME As String, ByVal avCHECK_VALUE As String, ByVal avAddNew As Boolean) As Boolean
        Dim bolIsExist As Boolean = False
        Dim tblCheck As DataTable = Nothing
        Dim strSQL As String = String.Empty
        Dim intIsExist As Integer = 0

        strSQL &= String.Format(" SELECT * FROM {0} ", avTABLE_NAME)
        ' Only the value is escaped, by doubling single quotes so O'Neil becomes 'O''Neil'; table
        ' and field names go into the SQL as given.
        strSQL &= String.Format(" WHERE    {0} = '{1}' ", avFIELD_NAME, Replace(avCHECK_VALUE, "'", "''"))

        tblCheck = BasCommon.objSQLite.GetDataTable(strSQL)

        ' When editing (avAddNew False) the record being edited matches its own key, so one row is
        ' tolerated: editing with 1 match gives False, with 2 gives True. When adding, any match
        ' gives True.
        If avAddNew = False Then intIsExist = 1

        If tblCheck IsNot Nothing AndAlso tblCheck.Rows.Count > intIsExist Then
            bolIsExist = True
        End If

        Return bolIsExist
    End Function

    ''' <summary>
    ''' 該当のキーがテーブルに存在するかを返す
    ''' </summary>
    ''' <param name="avTABLE_NAME">対象テーブル</param>
    ''' <param name="avFIELD_NAME">キー項目のフィールド名</param>
    ''' <param name="avCHECK_VALUE">キー項目の値</param>
    ''' <param name="avAddNew">true:新規追加 False:修正</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsExistKey(ByVal avTABLE_NAME As String, avFIELD_NAME As String, ByVal avCHECK_VALUE As String, ByVal avAddNew As Boolean) As Boolean
        Dim bolIsExist As Boolean = False
        Dim tblCheck As DataTable = Nothing
        Dim strSQL As String = String.Empty
        Dim intIsExist As Integer = 0

        strSQL &= String.Format(" SELECT * FROM {0} ", avTABLE_NAME)
        strSQL &= String.Format(" WHERE    {0} = '{1}' ", avFIELD_NAME, Replace(avCHECK_VALUE, "'", "''"))

        tblCheck = BasCommon.objSQLite.GetDataTable(strSQL)

        ' Same count rule as IsExist: one matching row is tolerated while editing, none while
        ' adding.
        If avAddNew = False Then intIsExist = 1

        If tblCheck IsNot Nothing AndAlso tblCheck.Rows.Count > intIsExist Then
            bolIsExist = True
        End If

        Return bolIsExist

    End Function

    ''' <summary>
    ''' キーを除外して、該当の値が存在するレコードをテーブルから返す
    ''' </summary>
    ''' <param name="avTABLE_NAME">対象テーブル</param>
    ''' <param name="avKEY_FIELD_NAME">除外するキー項目のフィールド名</param>
    ''' <param name="avKEY_VALUE">除外するキー項目の値</param>
    ''' <param name="avFIELD_NAME">チェック項目のフィールド名</param>
    ''' <param name="avCHECK_VALUE">チェック項目の値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsExistValue(ByVal avTABLE_NAME As String, _
                                 ByVal avKEY_FIELD_NAME As String, _
                                 ByVal avKEY_VALUE As String, _
                                 ByVal avFIELD_NAME As String, _
                                 ByVal avCHECK_VALUE As String) As Boolean
        Dim bolIsExist As Boolean = False
        Dim tblCheck As DataTable = Nothing
        Dim strSQL As String = String.Empty

        strSQL &= String.Format(" SELECT * FROM {0} ", avTABLE_NAME)
        ' Rows whose key equals avKEY_VALUE are excluded, so editing record 001 does not clash
        ' with its own value; any other row holding avCHECK_VALUE gives True, and Nothing from
        ' GetDataTable gives False.
        strSQL &= String.Format(" WHERE    {0} <> '{1}' ", avKEY_FIELD_NAME, Replace(avKEY_VALUE, "'", "''"))
        strSQL &= String.Format("  AND     {0} = '{1}' ", avFIELD_NAME, Replace(avCHECK_VALUE, "'", "''"))

        tblCheck = BasCommon.objSQLite.GetDataTable(strSQL)

        If tblCheck IsNot Nothing AndAlso tblCheck.Rows.Count > 0 Then
            bolIsExist = True
        End If

        Return bolIsExist

    End Function

    ''' <summary>コンボボックスで選んだ項目のコード（選んでいない間、一覧を結び付けている間は空）</summary>
    Friend Function SelectedCode(ByVal avComboBox As ComboBox) As String
        ' TryCast gives Nothing for any SelectedValue that is not a String, Nothing included, and
        ' If turns that into an empty string.
        Return If(TryCast(avComboBox.SelectedValue, String), String.Empty)
    End Function

    ''' <summary>グリッドで選んだ行のデータ（行が無ければ Nothing）</summary>
    Friend Function SelectedDataRow(ByVal avGrid As DataGridView) As DataRow
        If avGrid.CurrentRow Is Nothing Then Return Nothing
        ' The cast needs the grid bound to a DataTable or DataView, whose rows surface as
        ' DataRowView; any other bound item raises InvalidCastException.
        Return CType(avGrid.CurrentRow.DataBoundItem, DataRowView).Row
    End Function

    ''' <summary>状態が avState の行（保存で削除・修正・追加の順に書けるよう、状態ごとに取り出す）</summary>
    Friend Function RowsInState(ByVal avTable As DataTable, ByVal avState As DataRowState) As DataRow()
        ' The array is a snapshot, so callers may change row states while walking it; rows in the
        ' Deleted state can be read only through DataRowVersion.Original.
        Return avTable.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState = avState).ToArray()
    End Function

    ''' <summary>
    ''' インストールされているか返す
    ''' </summary>
    ''' <param name="avApplicationName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IsInstalledCheck(ByVal avApplicationName As String) As Boolean
        Dim bolResult As Boolean = False
        ' GetTypeFromProgID returns Nothing for an unregistered ProgID. Where ProgIDs cannot be
        ' resolved at all (Mono throws NotImplementedException), the application counts as not installed.
        Dim objType As System.Type = Nothing
        Try
            ' GetTypeFromProgID looks up the registration without starting the COM server;
            ' exceptions other than NotImplementedException propagate.
            objType = Type.GetTypeFromProgID(avApplicationName)
        Catch ex As NotImplementedException
        End Try

        If Not (objType Is Nothing) Then

            bolResult = True

        End If

        Return bolResult
    End Function

End Module
