Option Explicit On  '変数などは、利用する前に、必ず宣言しなければいけない
Option Strict On    '暗黙の型変換を認めない

Imports System.Windows.Forms

''' <summary>
''' 管理者フラグ
''' </summary>
''' <remarks></remarks>
Public Class cctCheckAdminFlg
    Inherits cctCheckBox

    ''' <summary>画面描画イベント</summary>
    ''' <remarks></remarks>
    Private Sub cctCheckAdminFlg_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles Me.Layout
        ' CheckedChanged fires only on a change, so a box that starts unchecked gets its caption
        ' here, and a checked box keeps its own.
        Me.Text = If(Me.Checked, "管理者", "一般")
    End Sub

    ''' <summary>Checkedイベント</summary>
    ''' <remarks></remarks>
    Private Sub cctCheckAdminFlg_CheckedChanged(sender As Object, e As EventArgs) Handles Me.CheckedChanged
        ' Checked means administrator. The caption follows every change, including one made
        ' through DefaultValue.
        If Me.Checked Then
            Me.Text = "管理者"
        Else
            Me.Text = "一般"
        End If
    End Sub

End Class
