<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemViewer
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
        Me.lblSubSystem = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.cmdSubAdd = New System.Windows.Forms.Button()
        Me.cmdSubDelete = New System.Windows.Forms.Button()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Size = New System.Drawing.Size(776, 160)
        '
        'lblSubSystem
        '
        Me.lblSubSystem.AutoSize = True
        Me.lblSubSystem.Location = New System.Drawing.Point(12, 244)
        Me.lblSubSystem.Name = "lblSubSystem"
        Me.lblSubSystem.Size = New System.Drawing.Size(91, 13)
        Me.lblSubSystem.TabIndex = 6
        Me.lblSubSystem.Text = "サブシステム"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.Location = New System.Drawing.Point(12, 262)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(776, 160)
        Me.DataGridView2.TabIndex = 7
        '
        'cmdSubAdd
        '
        Me.cmdSubAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSubAdd.Location = New System.Drawing.Point(632, 237)
        Me.cmdSubAdd.Name = "cmdSubAdd"
        Me.cmdSubAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdSubAdd.TabIndex = 8
        Me.cmdSubAdd.Text = "追加"
        Me.cmdSubAdd.UseVisualStyleBackColor = True
        '
        'cmdSubDelete
        '
        Me.cmdSubDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSubDelete.Location = New System.Drawing.Point(713, 237)
        Me.cmdSubDelete.Name = "cmdSubDelete"
        Me.cmdSubDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdSubDelete.TabIndex = 9
        Me.cmdSubDelete.Text = "削除"
        Me.cmdSubDelete.UseVisualStyleBackColor = True
        '
        'frmSystemViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.cmdSubDelete)
        Me.Controls.Add(Me.cmdSubAdd)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.lblSubSystem)
        Me.Name = "frmSystemViewer"
        Me.Controls.SetChildIndex(Me.lblSubSystem, 0)
        Me.Controls.SetChildIndex(Me.DataGridView2, 0)
        Me.Controls.SetChildIndex(Me.cmdSubAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdSubDelete, 0)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSubSystem As System.Windows.Forms.Label
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents cmdSubAdd As System.Windows.Forms.Button
    Friend WithEvents cmdSubDelete As System.Windows.Forms.Button
End Class
