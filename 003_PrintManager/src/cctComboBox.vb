' A drop-down list that turns a string array or DataTable into its own two-column
' ValueMember/DisplayMember table and binds it as DataSource. SetStringValue wraps the array in a
' one-column table and hands it to SetDataTable, which builds the bound list. DefaultValue stores
' a baseline text, and IsEdit compares the displayed Text against it. The Layout handler resets
' the style to DropDownList on every layout pass.
Option Explicit On  '変数などは、利用する前に、必ず宣言しなければいけない
Option Strict On    '暗黙の型変換を認めない

''' <summary>
''' ComboBox
''' </summary>
''' <remarks></remarks>
Public Class cctComboBox
    Inherits ComboBox

    ''' <summary>デフォルト値</summary>
    Private _DefaultValue As String = String.Empty

    ''' <summary>デフォルト値</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>デフォルト値</returns>
    ''' <remarks>スペースの場合、""で返却する。</remarks>
    Friend Property DefaultValue As String
        Get
            Return _DefaultValue
        End Get
        Set(value As String)
            _DefaultValue = value
            ' Setting Text means IsEdit later compares displayed text, not the selected value.
            Me.Text = _DefaultValue
        End Set
    End Property

    ''' <summary>変更有無</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>True:変更あり、False:変更なし</returns>
    ''' <remarks>スペースは""に変換して判断。</remarks>
    Friend ReadOnly Property IsEdit As Boolean
        Get
            ' When the list was built with avViewKey, Text includes the code prefix, so the
            ' default must be given in that same form.
            If Me.Text = _DefaultValue Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' 文字列の配列から値を設定
    ''' </summary>
    ''' <param name="avStringValue">文字列の配列</param>
    ''' <param name="avViewBlank">空白を表示する場合、True</param>
    ''' <param name="avViewKey">コードも表示する場合、True</param>
    ''' <param name="avDefaultValue">デフォルト値（指定が無い場合、設定しない）</param>
    ''' <remarks></remarks>
    Friend Sub SetStringValue(avStringValue() As String, Optional avViewBlank As Boolean = False, Optional avViewKey As Boolean = False,
                              Optional avDefaultValue As String = "")

        Dim objTable As DataTable = Nothing
        Dim objRow As DataRow = Nothing

        Dim j As Integer = 0

        Try
            ' A single VALUE column makes SetDataTable use column 0 for both value and display, so
            ' {"A4","A3"} yields items whose value and display text are both "A4" and "A3".
            objTable = New DataTable
            objTable.Columns.Add("VALUE")

            If avStringValue IsNot Nothing AndAlso
               avStringValue.Length > 0 Then

                For j = 0 To avStringValue.Length - 1
                    objRow = objTable.NewRow
                    objRow(0) = avStringValue(j)
                    objTable.Rows.Add(objRow)
                Next
            End If

            SetDataTable(objTable, avViewBlank, avViewKey, avDefaultValue)
        Finally
            objRow = Nothing
            If objTable IsNot Nothing Then
                ' The temporary table can be disposed here because SetDataTable copies each cell
                ' as a string into a table of its own.
                objTable.Dispose()
                objTable = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' データテーブルから値を設定
    ''' </summary>
    ''' <param name="avDataTable">データテーブル</param>
    ''' <param name="avViewBlank">空白を表示する場合、True</param>
    ''' <param name="avViewKey">コードも表示する場合、True</param>
    ''' <param name="avDefaultValue">デフォルト値（指定が無い場合、設定しない）</param>
    ''' <remarks></remarks>
    Friend Sub SetDataTable(avDataTable As DataTable, Optional avViewBlank As Boolean = False, Optional avViewKey As Boolean = False,
                            Optional avDefaultValue As String = "")

        Dim objTable As DataTable = Nothing
        Dim objRow As DataRow = Nothing

        Dim iColumnCount As Integer = 0
        Dim j As Integer = 0

        Try
            objTable = New DataTable
            objTable.Columns.Add("ValueMember")
            objTable.Columns.Add("DisplayMember")

            ' The old list is detached first, so the control is left unbound if building the new
            ' table throws.
            Me.DataSource = Nothing

            ' The blank row goes in first, so index 0 is an empty item with an empty value.
            If avViewBlank = True Then
                objRow = objTable.NewRow
                objRow("ValueMember") = String.Empty
                objRow("DisplayMember") = String.Empty
                objTable.Rows.Add(objRow)
            End If

            If avDataTable IsNot Nothing AndAlso
               avDataTable.Rows.Count > 0 Then

                ' With two or more columns, column 0 is the value and column 1 the display text,
                ' and any further columns are ignored; with one column, column 0 serves as both.
                If avDataTable.Columns.Count > 1 Then iColumnCount = 1 Else iColumnCount = 0

                For j = 0 To avDataTable.Rows.Count - 1
                    objRow = objTable.NewRow
                    objRow("ValueMember") = avDataTable.Rows(j)(0).ToString
                    If avViewKey = True AndAlso iColumnCount = 1 Then
                        ' Example: a row ("01","A4") with avViewKey True gives value "01" and
                        ' display "01：A4", joined by a full-width colon.
                        objRow("DisplayMember") = avDataTable.Rows(j)(0).ToString & "：" & avDataTable.Rows(j)(iColumnCount).ToString
                    Else
                        objRow("DisplayMember") = avDataTable.Rows(j)(iColumnCount).ToString
                    End If
                    objTable.Rows.Add(objRow)
                Next
            End If

            ' DataSource is assigned before ValueMember and DisplayMember, which name columns of
            ' this new table.
            Me.DataSource = objTable
            Me.ValueMember = "ValueMember"
            Me.DisplayMember = "DisplayMember"
            ' An empty or missing default leaves the bound list's own initial selection; this sets
            ' only the shown text and leaves the DefaultValue property's field as it was.
            If String.IsNullOrEmpty(avDefaultValue) = False Then Me.Text = avDefaultValue
        Finally
            objRow = Nothing
        End Try

    End Sub

    ''' <summary>再描画で値を設定する。（このタイミングでないと設定が反映されない場合がある）</summary>
    ''' <remarks></remarks>
    Private Sub cctComboBox_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles Me.Layout
        ' Each layout pass forces DropDownList, so Text can only take values that match a listed
        ' item.
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub


End Class
