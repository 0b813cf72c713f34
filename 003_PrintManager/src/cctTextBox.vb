' Extends the standard text box with automatic upper or lower casing, a required-field highlight
' and change tracking against a default value, plus custom painting. Turning on ToUpper or ToLower
' switches to a single-line border and a marker, and the casing itself is applied when the control
' validates. After each WM_PAINT the control draws a border coloured by ImeMode and a shoulder
' marker, top-right for upper case and bottom-right for lower case. The Layout handler forces the
' single-line border whenever ImeMode is set, and DrawRectangle needs that border to draw
' anything.
Option Strict On
Option Explicit On
Option Infer On
Imports System.ComponentModel

'-----------------------------------------------------------------------------
'テキストボックス（カスタム）
'-----------------------------------------------------------------------------
Public Class cctTextBox
    Inherits TextBox

    '文字列を大文字にする 
    Private _ToUpper As Boolean = False
    Friend Property ToUpper As Boolean
        Set(value As Boolean)
            ' Turning the flag on also sets the border and the marker, but turning it off later
            ' leaves both unchanged.
            _ToUpper = value
            If _ToUpper = True Then
                Me.BorderStyle = BorderStyle.FixedSingle
                ShowShoulder = "◆"
            End If
        End Set
        Get
            Return _ToUpper
        End Get
    End Property

    '文字列を小文字にする 
    Private _ToLower As Boolean = False
    Friend Property ToLower As Boolean
        Set(value As Boolean)
            ' Same side effects as ToUpper, and turning it off likewise leaves them unchanged.
            _ToLower = value
            If _ToLower = True Then
                Me.BorderStyle = BorderStyle.FixedSingle
                ShowShoulder = "◆"
            End If
        End Set
        Get
            Return _ToLower
        End Get
    End Property

    '必須項目
    Private _IsRequired As Boolean = False
    Friend Property IsRequired As Boolean
        Set(value As Boolean)
            ' Setting True tints the background, and setting False afterwards does not restore the
            ' earlier colour.
            _IsRequired = value
            If _IsRequired = True Then
                Me.BackColor = Color.MistyRose
            End If
        End Set
        Get
            Return _IsRequired
        End Get
    End Property

    'デフォルト値
    Private _DefaultValue As String = String.Empty
    Friend Property DefaultValue As String
        Set(value As String)
            _DefaultValue = value
            ' Assigning a default overwrites the current text, so IsEdit reads False right after.
            Me.Text = _DefaultValue
        End Set
        Get
            Return _DefaultValue
        End Get
    End Property

    'データが更新されたかを返す
    Friend ReadOnly Property IsEdit As Boolean
        Get
            ' The comparison is case-sensitive: with default "ABC" and text "abc" the result is
            ' True.
            Return (Me.Text <> _DefaultValue)
        End Get
    End Property

    ''' <summary>
    ''' If both flags are set, ToUpper runs first and ToLower last, so the text ends up lower case.
    ''' </summary>
    Private Sub cctTextBox_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If _ToUpper = True Then
            Me.Text = Me.Text.ToUpper
        End If
        If _ToLower = True Then
            Me.Text = Me.Text.ToLower
        End If
    End Sub

#Region "border color"
    Private _BorderColor As Color = SystemColors.ControlText
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "ControlText")> _
    <Description("境界線の色です。BorderStyleプロパティがWindows.Forms.BorderStyle.FixedSingleの場合のみ有効です。"), Category("カスタム"), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property BorderColor() As Color
        Get
            Return Me._BorderColor
        End Get
        Set(ByVal value As Color)
            Me._BorderColor = value
            ' Invalidate queues a repaint that arrives as WM_PAINT and is handled in WndProc.
            Me.Invalidate()
        End Set
    End Property
#End Region

    '右肩に表示する文字列
    Private _ShowShoulder As String = String.Empty
    Public Property ShowShoulder As String
        Set(value As String)
            _ShowShoulder = value
        End Set
        Get
            Return _ShowShoulder
        End Get
    End Property


    Private Const WM_PAINT As Integer = &HF '描画する場合のイベント
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_PAINT
                ' The base class paints first so the border and marker are drawn over the normal
                ' rendering, and Exit Sub keeps the base handler from running a second time.
                Call MyBase.WndProc(m)
                '描画する
                Call DrawRectangle()
                DrawShoulder()
                Exit Sub
        End Select
        MyBase.WndProc(m)
    End Sub

    Protected Overridable Sub DrawRectangle()
        Dim c As Color = New Color
        ' ImeMode values not listed here, such as NoControl, leave c as an empty colour.
        Select Case Me.ImeMode
            Case ImeMode.Hiragana : c = Color.Blue
            Case ImeMode.Katakana : c = Color.Green
            Case ImeMode.KatakanaHalf : c = Color.GreenYellow
            Case ImeMode.Off : c = Color.DarkRed
            Case ImeMode.On : c = Color.DarkBlue
            Case ImeMode.Disable : c = Color.Black
        End Select

        If Not IsNothing(c) Then
            ' The rectangle is one pixel smaller so its right and bottom edges stay inside the
            ' client area: with width 100 the last column drawn is x = 99.
            If Me.BorderStyle = BorderStyle.FixedSingle Then
                ' CreateGraphics draws straight onto the control, so the graphics object and pen
                ' are released in Finally even if drawing throws.
                Dim g As Graphics = Me.CreateGraphics()
                Dim r As Rectangle = Me.ClientRectangle
                Dim p As New Pen(c)

                Try
                    '描画する
                    g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                Finally
                    p.Dispose()
                    g.Dispose()
                End Try
            End If
        End If
    End Sub

    Protected Overridable Sub DrawShoulder()
        ' The marker sits 7 pixels from the right edge, at y = -4 for upper case and at y = Height
        ' - 5 for lower case, so with height 20 it is drawn at y = 15.
        Dim g As Graphics = Me.CreateGraphics()
        Dim f As New Font("ＭＳ ゴシック", 8)
        Try
            If _ToUpper = True Then
                g.DrawString(_ShowShoulder, f, Brushes.Blue, Me.Width - 7, -4.0!)
            End If
            If _ToLower = True Then
                g.DrawString(_ShowShoulder, f, Brushes.Red, Me.Width - 7, Me.Height - 5)
            End If
        Finally
            f.Dispose()
            g.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Any ImeMode other than NoControl forces a single-line border, so the IME colour border
    ''' has something to draw on.
    ''' </summary>
    Private Sub cctTextBox_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        If Me.ImeMode <> ImeMode.NoControl Then
            Me.BorderStyle = BorderStyle.FixedSingle
        End If
    End Sub

End Class
