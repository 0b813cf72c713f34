''' <summary>
''' Numeric input box that turns misty rose when marked required, resets its value whenever a
''' default is assigned, reports an edit whenever the value differs from that default, and selects
''' its whole text on entry so typing replaces it.
''' </summary>
Public Class cctNumericUpDown
    Inherits NumericUpDown

    Private _IsRequired As Boolean = False
    Friend Property IsRequired As Boolean
        Get
            Return _IsRequired
        End Get
        Set(avValue As Boolean)
            _IsRequired = avValue
            If _IsRequired Then Me.BackColor = Color.MistyRose
        End Set
    End Property

    Private _DefaultValue As Decimal = 0
    Friend Property DefaultValue As Decimal
        Get
            Return _DefaultValue
        End Get
        Set(avValue As Decimal)
            _DefaultValue = avValue
            ' Value must lie within Minimum and Maximum or this assignment throws, so set the
            ' range first.
            Value = _DefaultValue
        End Set
    End Property

    Friend ReadOnly Property IsEdit() As Boolean
        Get
            IsEdit = (Value <> _DefaultValue)
        End Get
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' Mono does not mark the first text change as an edit, so Value would not take it.
        MyBase.OnTextChanged(e)
        UserEdit = True
    End Sub

    Private Sub cctNumericUpDown_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        Me.Select(0, Me.Text.Length)
    End Sub
End Class
