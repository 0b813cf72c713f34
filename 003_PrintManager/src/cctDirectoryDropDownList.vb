' Lists directory records from clsConfigMaster.GetDirectoryRecord and keeps a copy in DataValue
' for mapping a DIRECTORY code to its VALUE display text. DefaultValue stores the code and shows
' its display text, or selects the first item when the code is empty. IsEdit translates the
' default the same way and compares the result with the current Text. SetValue must run before
' DefaultValue or IsEdit is used, since both query DataValue.
Option Explicit On  '変数などは、利用する前に、必ず宣言しなければいけない
Option Strict On    '暗黙の型変換を認めない

''' <summary>
''' Directory選択用のDropDownList
''' </summary>
''' <remarks></remarks>
Public Class cctDirectoryDropDownList
    Inherits cctComboBox

    ''' <summary>
    ''' Lookup table read by GetDisplayString and IsEdit; it is expected to have DIRECTORY and VALUE
    ''' columns.
    ''' </summary>
    Private DataValue As DataTable = Nothing

    ''' <summary>値を設定</summary>
    ''' <param name="avBlank">ブランク有無</param>
    ''' <remarks></remarks>
    Friend Sub SetValue(Optional avBlank As Boolean = False)

        Dim objMaster As New clsConfigMaster
        DataValue = objMaster.GetDirectoryRecord()
        MyBase.SetDataTable(objMaster.GetDirectoryRecord(), avBlank)

    End Sub

    ''' <summary>デフォルト値</summary>
    Private _DefaultValue As String

    ''' <summary>デフォルト値</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>デフォルト値</returns>
    ''' <remarks></remarks>
    Friend Property DefaultValue As String
        Get
            Return _DefaultValue
        End Get
        Set(value As String)
            _DefaultValue = value
            If String.IsNullOrEmpty(_DefaultValue) = True Then
                ' An empty default selects index 0, the blank row when SetValue ran with avBlank
                ' True.
                Me.SelectedIndex = 0
            Else
                Me.Text = GetDisplayString()
            End If
        End Set
    End Property

    ''' <summary>変更有無</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>True:変更あり、False:変更なし</returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property IsEdit As Boolean
        Get
            Dim sReturnValue As String = String.Empty
            Dim objRows() As DataRow = Nothing
            ' If(...) turns a Nothing default into "", giving the filter DIRECTORY='' rather than
            ' a null reference.
            objRows = DataValue.Select(String.Format("DIRECTORY='{0}'", If(_DefaultValue, String.Empty).Replace("'", "''")))
            If objRows.Length > 0 Then
                sReturnValue = objRows(0)("VALUE").ToString
            End If
            ' An unmatched default translates to "", so a control showing empty text counts as
            ' unchanged.
            If Me.Text = sReturnValue Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>デフォルト値をコード値から表示値に変換</summary>
    ''' <returns>デフォルト値(表示値)</returns>
    ''' <remarks></remarks>
    Private Function GetDisplayString() As String

        Dim sReturnValue As String = String.Empty
        Dim objRows() As DataRow = Nothing
        Try

            ' Reached only from the DefaultValue setter with a non-empty default, so _DefaultValue
            ' is not Nothing here; quotes are doubled as in IsEdit, and no match gives an empty
            ' string.
            objRows = DataValue.Select(String.Format("DIRECTORY='{0}'", _DefaultValue.Replace("'", "''")))
            If objRows.Length > 0 Then
                sReturnValue = objRows(0)("VALUE").ToString
            End If

        Finally
            objRows = Nothing
        End Try

        Return sReturnValue

    End Function

End Class
