Option Explicit On  '変数などは、利用する前に、必ず宣言しなければいけない
Option Strict On    '暗黙の型変換を認めない

Imports System.Windows.Forms

''' <summary>
''' 無効フラグ
''' </summary>
''' <remarks></remarks>
Public Class cctCheckInvalidFlg
    Inherits cctCheckBox

    ''' <summary>画面描画イベント</summary>
    ''' <remarks></remarks>
    Private Sub cctCheckInvalidFlg_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles Me.Layout
        ' CheckedChanged fires only on a change, so a box that starts unchecked gets its caption
        ' here, and a checked box keeps its own.
        Me.Text = If(Me.Checked, "無効", "有効")
    End Sub

    ''' <summary>Checkedイベント</summary>
    ''' <remarks></remarks>
    Private Sub cctCheckInvalidFlg_CheckedChanged(sender As Object, e As EventArgs) Handles Me.CheckedChanged

        ' Checked means invalid, so the caption reads "無効". Unchecked reads "有効".
        If Me.Checked Then
            Me.Text = "無効"
        Else
            Me.Text = "有効"
        End If

    End Sub

End Class
