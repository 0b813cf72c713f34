' Lists the sub-entries for one config key, loaded through clsConfigMaster.GetComboList and kept
' in objDataValue. DefaultValue takes a stored sub-key code and shows its matching display text
' through GetDisplayString. IsEdit compares the selected code with that default. SetValue must run
' first, because both the lookup and the selection of index 0 depend on the loaded list.
Option Explicit On  '変数などは、利用する前に、必ず宣言しなければいけない
Option Strict On    '暗黙の型変換を認めない

''' <summary>
''' Config設定の補足DropDownList
''' </summary>
''' <remarks></remarks>
Public Class cctConfigSubDropDownList
    Inherits cctComboBox

    ''' <summary>データ</summary>
    Private objDataValue As DataTable = Nothing

    ''' <summary>デフォルト値</summary>
    Private _DefaultValue As String

    ''' <summary>デフォルト値</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>デフォルト値</returns>
    ''' <remarks></remarks>
    Friend Property DefaultValue(avCONFIG_KEY As String) As String
        Get
            Return _DefaultValue
        End Get
        Set(value As String)
            _DefaultValue = value
            If String.IsNullOrEmpty(_DefaultValue) = True Then
                ' An empty default selects the first item, which is the blank row when SetValue
                ' was called with avBlank True; the list must hold at least one item.
                Me.SelectedIndex = 0
            Else
                Me.Text = GetDisplayString(avCONFIG_KEY)
            End If
        End Set
    End Property

    ''' <summary>変更有無</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>True:変更あり、False:変更なし</returns>
    ''' <remarks>スペースは""に変換して判断。</remarks>
    Friend ReadOnly Property IsEdit As Boolean
        Get
            ' With nothing selected, SelectedValue converts to Nothing, and VB string equality
            ' treats Nothing as "", so an empty default then counts as unchanged.
            If CStr(Me.SelectedValue) = _DefaultValue Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>デフォルト値をコード値から表示値に変換</summary>
    ''' <param name="avCONFIG_KEY">デフォルト値(コード)</param>
    ''' <returns>デフォルト値(表示値)</returns>
    ''' <remarks></remarks>
    Private Function GetDisplayString(avCONFIG_KEY As String) As String

        Dim sReturnValue As String = String.Empty
        Dim objRows() As DataRow = Nothing
        Try

            ' Single quotes are doubled to keep the filter valid: the sub-key O'K becomes
            ' CONFIG_SUBKEY='O''K'. The first match supplies CONFIG_VALUE, and no match returns an
            ' empty string.
            objRows = objDataValue.Select(String.Format("CONFIG_SUBKEY='{0}'", _DefaultValue.Replace("'", "''")))
            If objRows.Length > 0 Then
                sReturnValue = objRows(0)("CONFIG_VALUE").ToString
            End If

        Finally
            objRows = Nothing
        End Try

        Return sReturnValue

    End Function

    ''' <summary>値を設定</summary>
    ''' <param name="avCONFIG_KEY">設定値</param>
    ''' <param name="avBlank">ブランク有無</param>
    ''' <remarks></remarks>
    Friend Sub SetValue(avCONFIG_KEY As String, Optional avBlank As Boolean = False)
        Dim objConfigMaster As New clsConfigMaster
        ' The table is kept for later code-to-display lookups.
        objDataValue = objConfigMaster.GetComboList(avCONFIG_KEY)
        ' Only avBlank is passed on, so items show the display column without the code prefix.
        MyBase.SetDataTable(objDataValue, avBlank)
    End Sub
End Class
