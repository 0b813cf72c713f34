<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctSystemSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.lblSystem = New System.Windows.Forms.Label()
        Me.cboSystem = New PrintManager.cctComboBox()
        Me.lblSubSystem = New System.Windows.Forms.Label()
        Me.cboSubSystem = New PrintManager.cctComboBox()
        Me.SuspendLayout()
        '
        'lblSystem
        '
        Me.lblSystem.AutoSize = True
        Me.lblSystem.Location = New System.Drawing.Point(0, 5)
        Me.lblSystem.Name = "lblSystem"
        Me.lblSystem.Size = New System.Drawing.Size(59, 13)
        Me.lblSystem.TabIndex = 0
        Me.lblSystem.Text = "システム"
        '
        'cboSystem
        '
        Me.cboSystem.Location = New System.Drawing.Point(70, 1)
        Me.cboSystem.Name = "cboSystem"
        Me.cboSystem.Size = New System.Drawing.Size(200, 21)
        Me.cboSystem.TabIndex = 1
        '
        'lblSubSystem
        '
        Me.lblSubSystem.AutoSize = True
        Me.lblSubSystem.Location = New System.Drawing.Point(290, 5)
        Me.lblSubSystem.Name = "lblSubSystem"
        Me.lblSubSystem.Size = New System.Drawing.Size(91, 13)
        Me.lblSubSystem.TabIndex = 2
        Me.lblSubSystem.Text = "サブシステム"
        '
        'cboSubSystem
        '
        Me.cboSubSystem.Location = New System.Drawing.Point(390, 1)
        Me.cboSubSystem.Name = "cboSubSystem"
        Me.cboSubSystem.Size = New System.Drawing.Size(200, 21)
        Me.cboSubSystem.TabIndex = 3
        '
        'uctSystemSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.cboSubSystem)
        Me.Controls.Add(Me.lblSubSystem)
        Me.Controls.Add(Me.cboSystem)
        Me.Controls.Add(Me.lblSystem)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "uctSystemSelect"
        Me.Size = New System.Drawing.Size(600, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSystem As System.Windows.Forms.Label
    Friend WithEvents cboSystem As PrintManager.cctComboBox
    Friend WithEvents lblSubSystem As System.Windows.Forms.Label
    Friend WithEvents cboSubSystem As PrintManager.cctComboBox
End Class
