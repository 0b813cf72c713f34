<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEncript
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSourceString = New PrintManager.cctTextBox()
        Me.txtKeyString = New PrintManager.cctTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEncriptString = New PrintManager.cctTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdEncrypt = New System.Windows.Forms.Button()
        Me.cmdDecrypt = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "変換文字列"
        '
        'txtSourceString
        '
        Me.txtSourceString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourceString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSourceString.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSourceString.Location = New System.Drawing.Point(110, 19)
        Me.txtSourceString.Name = "txtSourceString"
        Me.txtSourceString.ShowShoulder = ""
        Me.txtSourceString.Size = New System.Drawing.Size(230, 20)
        Me.txtSourceString.TabIndex = 1
        '
        'txtKeyString
        '
        Me.txtKeyString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKeyString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKeyString.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKeyString.Location = New System.Drawing.Point(110, 45)
        Me.txtKeyString.Name = "txtKeyString"
        Me.txtKeyString.ShowShoulder = ""
        Me.txtKeyString.Size = New System.Drawing.Size(230, 20)
        Me.txtKeyString.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "変換キー"
        '
        'txtEncriptString
        '
        Me.txtEncriptString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEncriptString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEncriptString.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEncriptString.Location = New System.Drawing.Point(110, 71)
        Me.txtEncriptString.Name = "txtEncriptString"
        Me.txtEncriptString.ShowShoulder = ""
        Me.txtEncriptString.Size = New System.Drawing.Size(230, 20)
        Me.txtEncriptString.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "変換値"
        '
        'cmdEncrypt
        '
        Me.cmdEncrypt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEncrypt.Location = New System.Drawing.Point(25, 108)
        Me.cmdEncrypt.Name = "cmdEncrypt"
        Me.cmdEncrypt.Size = New System.Drawing.Size(101, 43)
        Me.cmdEncrypt.TabIndex = 6
        Me.cmdEncrypt.Text = "変　換"
        Me.cmdEncrypt.UseVisualStyleBackColor = True
        '
        'cmdDecrypt
        '
        Me.cmdDecrypt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.cmdDecrypt.Location = New System.Drawing.Point(132, 108)
        Me.cmdDecrypt.Name = "cmdDecrypt"
        Me.cmdDecrypt.Size = New System.Drawing.Size(101, 43)
        Me.cmdDecrypt.TabIndex = 7
        Me.cmdDecrypt.Text = "逆変換"
        Me.cmdDecrypt.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuit.Location = New System.Drawing.Point(239, 108)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(101, 43)
        Me.cmdQuit.TabIndex = 8
        Me.cmdQuit.Text = "終　了"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'frmEncript
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(366, 169)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdDecrypt)
        Me.Controls.Add(Me.cmdEncrypt)
        Me.Controls.Add(Me.txtEncriptString)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtKeyString)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSourceString)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmEncript"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "文字列暗号化"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtSourceString As cctTextBox
    Friend WithEvents txtKeyString As cctTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtEncriptString As cctTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdEncrypt As Button
    Friend WithEvents cmdDecrypt As Button
    Friend WithEvents cmdQuit As Button
End Class
