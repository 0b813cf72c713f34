' A CheckBox that stores a baseline checked state and reports through IsEdit whether the current
' Checked value differs from it.
Option Explicit On  '変数などは、利用する前に、必ず宣言しなければいけない
Option Strict On    '暗黙の型変換を認めない

''' <summary>
''' CheckBox
''' </summary>
''' <remarks></remarks>
Public Class cctCheckBox
    Inherits CheckBox

    ''' <summary>デフォルト値</summary>
    Private _DefaultValue As Boolean = False

    ''' <summary>デフォルト値</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>デフォルト値</returns>
    ''' <remarks>スペースの場合、""で返却する。</remarks>
    Friend Property DefaultValue As Boolean
        Get
            Return _DefaultValue
        End Get
        Set(value As Boolean)
            _DefaultValue = value
            ' Copying the default into Checked makes IsEdit False right after the default is set,
            ' and raises CheckedChanged when the state flips.
            Me.Checked = _DefaultValue
        End Set
    End Property

    ''' <summary>変更有無</summary>
    ''' <value>デフォルト値</value>
    ''' <returns>True:変更あり、False:変更なし</returns>
    ''' <remarks>スペースは""に変換して判断。</remarks>
    Friend ReadOnly Property IsEdit As Boolean
        Get
            ' Only the current Checked value is compared, so toggling twice counts as unchanged.
            If Me.Checked = _DefaultValue Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

End Class
