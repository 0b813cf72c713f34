<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailMergeReportViewer
    Inherits PrintManager.frmBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uctSystemSelect1 = New PrintManager.uctSystemSelect()
        Me.SuspendLayout()
        '
        'uctSystemSelect1
        '
        Me.uctSystemSelect1.Location = New System.Drawing.Point(12, 45)
        Me.uctSystemSelect1.Name = "uctSystemSelect1"
        Me.uctSystemSelect1.Size = New System.Drawing.Size(600, 24)
        Me.uctSystemSelect1.TabIndex = 6
        '
        'frmMailMergeReportViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.uctSystemSelect1)
        Me.Name = "frmMailMergeReportViewer"
        Me.Controls.SetChildIndex(Me.uctSystemSelect1, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents uctSystemSelect1 As PrintManager.uctSystemSelect
End Class
