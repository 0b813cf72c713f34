<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailMergeLayoutEdit
    Inherits System.Windows.Forms.Form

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
        Me.lblLayoutCode = New System.Windows.Forms.Label()
        Me.txtLayoutCode = New PrintManager.cctTextBox()
        Me.lblLayoutName = New System.Windows.Forms.Label()
        Me.txtLayoutName = New PrintManager.cctTextBox()
        Me.lblLayoutFileName = New System.Windows.Forms.Label()
        Me.txtLayoutFileName = New PrintManager.cctTextBox()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New PrintManager.cctTextBox()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.numOrder = New PrintManager.cctNumericUpDown()
        Me.chkInvalid = New PrintManager.cctCheckInvalidFlg()
        Me.cmdItemAdd = New System.Windows.Forms.Button()
        Me.cmdItemDelete = New System.Windows.Forms.Button()
        Me.grdItem = New System.Windows.Forms.DataGridView()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.grdItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLayoutCode
        '
        Me.lblLayoutCode.AutoSize = True
        Me.lblLayoutCode.Location = New System.Drawing.Point(12, 16)
        Me.lblLayoutCode.Name = "lblLayoutCode"
        Me.lblLayoutCode.Size = New System.Drawing.Size(40, 13)
        Me.lblLayoutCode.TabIndex = 0
        Me.lblLayoutCode.Text = "コード"
        '
        'txtLayoutCode
        '
        Me.txtLayoutCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLayoutCode.IsRequired = True
        Me.txtLayoutCode.Location = New System.Drawing.Point(150, 12)
        Me.txtLayoutCode.Name = "txtLayoutCode"
        Me.txtLayoutCode.Size = New System.Drawing.Size(120, 20)
        Me.txtLayoutCode.TabIndex = 1
        '
        'lblLayoutName
        '
        Me.lblLayoutName.AutoSize = True
        Me.lblLayoutName.Location = New System.Drawing.Point(12, 44)
        Me.lblLayoutName.Name = "lblLayoutName"
        Me.lblLayoutName.Size = New System.Drawing.Size(100, 13)
        Me.lblLayoutName.TabIndex = 2
        Me.lblLayoutName.Text = "レイアウト名称"
        '
        'txtLayoutName
        '
        Me.txtLayoutName.IsRequired = True
        Me.txtLayoutName.Location = New System.Drawing.Point(150, 40)
        Me.txtLayoutName.Name = "txtLayoutName"
        Me.txtLayoutName.Size = New System.Drawing.Size(300, 20)
        Me.txtLayoutName.TabIndex = 3
        '
        'lblLayoutFileName
        '
        Me.lblLayoutFileName.AutoSize = True
        Me.lblLayoutFileName.Location = New System.Drawing.Point(12, 72)
        Me.lblLayoutFileName.Name = "lblLayoutFileName"
        Me.lblLayoutFileName.Size = New System.Drawing.Size(130, 13)
        Me.lblLayoutFileName.TabIndex = 4
        Me.lblLayoutFileName.Text = "レイアウトファイル名"
        '
        'txtLayoutFileName
        '
        Me.txtLayoutFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLayoutFileName.IsRequired = True
        Me.txtLayoutFileName.Location = New System.Drawing.Point(150, 68)
        Me.txtLayoutFileName.Name = "txtLayoutFileName"
        Me.txtLayoutFileName.Size = New System.Drawing.Size(300, 20)
        Me.txtLayoutFileName.TabIndex = 5
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(12, 100)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(40, 13)
        Me.lblRemark.TabIndex = 6
        Me.lblRemark.Text = "備考"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(150, 96)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(300, 20)
        Me.txtRemark.TabIndex = 7
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Location = New System.Drawing.Point(12, 128)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(40, 13)
        Me.lblOrder.TabIndex = 8
        Me.lblOrder.Text = "順序"
        '
        'numOrder
        '
        Me.numOrder.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numOrder.Location = New System.Drawing.Point(150, 124)
        Me.numOrder.Name = "numOrder"
        Me.numOrder.Size = New System.Drawing.Size(70, 20)
        Me.numOrder.TabIndex = 9
        '
        'chkInvalid
        '
        Me.chkInvalid.Location = New System.Drawing.Point(240, 124)
        Me.chkInvalid.Name = "chkInvalid"
        Me.chkInvalid.Size = New System.Drawing.Size(90, 20)
        Me.chkInvalid.TabIndex = 10
        Me.chkInvalid.Text = "有効"
        '
        'cmdItemAdd
        '
        Me.cmdItemAdd.Location = New System.Drawing.Point(12, 156)
        Me.cmdItemAdd.Name = "cmdItemAdd"
        Me.cmdItemAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdItemAdd.TabIndex = 11
        Me.cmdItemAdd.Text = "追加"
        Me.cmdItemAdd.UseVisualStyleBackColor = True
        '
        'cmdItemDelete
        '
        Me.cmdItemDelete.Location = New System.Drawing.Point(93, 156)
        Me.cmdItemDelete.Name = "cmdItemDelete"
        Me.cmdItemDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdItemDelete.TabIndex = 12
        Me.cmdItemDelete.Text = "削除"
        Me.cmdItemDelete.UseVisualStyleBackColor = True
        '
        'grdItem
        '
        Me.grdItem.AllowUserToAddRows = False
        Me.grdItem.AllowUserToDeleteRows = False
        Me.grdItem.MultiSelect = False
        Me.grdItem.ReadOnly = True
        Me.grdItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdItem.Location = New System.Drawing.Point(12, 185)
        Me.grdItem.Name = "grdItem"
        Me.grdItem.Size = New System.Drawing.Size(576, 220)
        Me.grdItem.TabIndex = 13
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(12, 422)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(300, 13)
        Me.lblMessage.TabIndex = 14
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(402, 415)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(498, 415)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmMailMergeLayoutEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(600, 457)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.grdItem)
        Me.Controls.Add(Me.cmdItemDelete)
        Me.Controls.Add(Me.cmdItemAdd)
        Me.Controls.Add(Me.chkInvalid)
        Me.Controls.Add(Me.numOrder)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.txtLayoutFileName)
        Me.Controls.Add(Me.lblLayoutFileName)
        Me.Controls.Add(Me.txtLayoutName)
        Me.Controls.Add(Me.lblLayoutName)
        Me.Controls.Add(Me.txtLayoutCode)
        Me.Controls.Add(Me.lblLayoutCode)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmMailMergeLayoutEdit"
        Me.Text = "差し込みレイアウトファイルマスタ"
        CType(Me.grdItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblLayoutCode As System.Windows.Forms.Label
    Friend WithEvents txtLayoutCode As PrintManager.cctTextBox
    Friend WithEvents lblLayoutName As System.Windows.Forms.Label
    Friend WithEvents txtLayoutName As PrintManager.cctTextBox
    Friend WithEvents lblLayoutFileName As System.Windows.Forms.Label
    Friend WithEvents txtLayoutFileName As PrintManager.cctTextBox
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As PrintManager.cctTextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents numOrder As PrintManager.cctNumericUpDown
    Friend WithEvents chkInvalid As PrintManager.cctCheckInvalidFlg
    Friend WithEvents cmdItemAdd As System.Windows.Forms.Button
    Friend WithEvents cmdItemDelete As System.Windows.Forms.Button
    Friend WithEvents grdItem As System.Windows.Forms.DataGridView
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
