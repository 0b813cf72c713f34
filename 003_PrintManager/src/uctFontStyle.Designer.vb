<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class uctFontStyle
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.chkBOLD = New System.Windows.Forms.CheckBox()
        Me.chkITALIC = New System.Windows.Forms.CheckBox()
        Me.lblSAMPLE = New System.Windows.Forms.Label()
        Me.chkUNDERLINE = New System.Windows.Forms.CheckBox()
        Me.chkSTRIKEOUT = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkBOLD
        '
        Me.chkBOLD.AutoSize = True
        Me.chkBOLD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBOLD.Location = New System.Drawing.Point(3, 3)
        Me.chkBOLD.Name = "chkBOLD"
        Me.chkBOLD.Size = New System.Drawing.Size(56, 17)
        Me.chkBOLD.TabIndex = 0
        Me.chkBOLD.Text = "太字"
        Me.chkBOLD.UseVisualStyleBackColor = True
        '
        'chkITALIC
        '
        Me.chkITALIC.AutoSize = True
        Me.chkITALIC.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkITALIC.Location = New System.Drawing.Point(73, 3)
        Me.chkITALIC.Name = "chkITALIC"
        Me.chkITALIC.Size = New System.Drawing.Size(54, 17)
        Me.chkITALIC.TabIndex = 1
        Me.chkITALIC.Text = "斜体"
        Me.chkITALIC.UseVisualStyleBackColor = True
        '
        'lblSAMPLE
        '
        Me.lblSAMPLE.AutoSize = True
        Me.lblSAMPLE.Location = New System.Drawing.Point(336, 4)
        Me.lblSAMPLE.Name = "lblSAMPLE"
        Me.lblSAMPLE.Size = New System.Drawing.Size(63, 13)
        Me.lblSAMPLE.TabIndex = 2
        Me.lblSAMPLE.Text = "サンプル"
        '
        'chkUNDERLINE
        '
        Me.chkUNDERLINE.AutoSize = True
        Me.chkUNDERLINE.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUNDERLINE.Location = New System.Drawing.Point(143, 3)
        Me.chkUNDERLINE.Name = "chkUNDERLINE"
        Me.chkUNDERLINE.Size = New System.Drawing.Size(54, 17)
        Me.chkUNDERLINE.TabIndex = 3
        Me.chkUNDERLINE.Text = "下線"
        Me.chkUNDERLINE.UseVisualStyleBackColor = True
        '
        'chkSTRIKEOUT
        '
        Me.chkSTRIKEOUT.AutoSize = True
        Me.chkSTRIKEOUT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSTRIKEOUT.Location = New System.Drawing.Point(213, 3)
        Me.chkSTRIKEOUT.Name = "chkSTRIKEOUT"
        Me.chkSTRIKEOUT.Size = New System.Drawing.Size(96, 17)
        Me.chkSTRIKEOUT.TabIndex = 4
        Me.chkSTRIKEOUT.Text = "取り消し線"
        Me.chkSTRIKEOUT.UseVisualStyleBackColor = True
        '
        'uctFontStyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.chkSTRIKEOUT)
        Me.Controls.Add(Me.chkUNDERLINE)
        Me.Controls.Add(Me.lblSAMPLE)
        Me.Controls.Add(Me.chkITALIC)
        Me.Controls.Add(Me.chkBOLD)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "uctFontStyle"
        Me.Size = New System.Drawing.Size(420, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkBOLD As CheckBox
    Friend WithEvents chkITALIC As CheckBox
    Friend WithEvents lblSAMPLE As Label
    Friend WithEvents chkUNDERLINE As CheckBox
    Friend WithEvents chkSTRIKEOUT As CheckBox
End Class
