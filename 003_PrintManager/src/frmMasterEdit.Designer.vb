<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasterEdit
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
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New PrintManager.cctTextBox()
        Me.lblSubCode = New System.Windows.Forms.Label()
        Me.txtSubCode = New PrintManager.cctTextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New PrintManager.cctTextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.txtValue = New PrintManager.cctTextBox()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New PrintManager.cctTextBox()
        Me.chkAdmin = New PrintManager.cctCheckAdminFlg()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.numOrder = New PrintManager.cctNumericUpDown()
        Me.chkInvalid = New PrintManager.cctCheckInvalidFlg()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Visible = False
        Me.lblCode.Location = New System.Drawing.Point(12, 19)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(100, 13)
        Me.lblCode.TabIndex = 0
        '
        'txtCode
        '
        Me.txtCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCode.IsRequired = True
        Me.txtCode.Visible = False
        Me.txtCode.Location = New System.Drawing.Point(120, 15)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(300, 20)
        Me.txtCode.TabIndex = 1
        '
        'lblSubCode
        '
        Me.lblSubCode.AutoSize = True
        Me.lblSubCode.Visible = False
        Me.lblSubCode.Location = New System.Drawing.Point(12, 47)
        Me.lblSubCode.Name = "lblSubCode"
        Me.lblSubCode.Size = New System.Drawing.Size(100, 13)
        Me.lblSubCode.TabIndex = 2
        '
        'txtSubCode
        '
        Me.txtSubCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSubCode.IsRequired = True
        Me.txtSubCode.Visible = False
        Me.txtSubCode.Location = New System.Drawing.Point(120, 43)
        Me.txtSubCode.Name = "txtSubCode"
        Me.txtSubCode.Size = New System.Drawing.Size(300, 20)
        Me.txtSubCode.TabIndex = 3
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Visible = False
        Me.lblName.Location = New System.Drawing.Point(12, 75)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 13)
        Me.lblName.TabIndex = 4
        '
        'txtName
        '
        Me.txtName.IsRequired = True
        Me.txtName.Visible = False
        Me.txtName.Location = New System.Drawing.Point(120, 71)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(300, 20)
        Me.txtName.TabIndex = 5
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Visible = False
        Me.lblValue.Location = New System.Drawing.Point(12, 103)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(100, 13)
        Me.lblValue.TabIndex = 6
        '
        'txtValue
        '
        Me.txtValue.Visible = False
        Me.txtValue.Location = New System.Drawing.Point(120, 99)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(300, 20)
        Me.txtValue.TabIndex = 7
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Visible = False
        Me.lblRemark.Location = New System.Drawing.Point(12, 131)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(100, 13)
        Me.lblRemark.TabIndex = 8
        '
        'txtRemark
        '
        Me.txtRemark.Visible = False
        Me.txtRemark.Location = New System.Drawing.Point(120, 127)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(300, 20)
        Me.txtRemark.TabIndex = 9
        '
        'chkAdmin
        '
        Me.chkAdmin.Visible = False
        Me.chkAdmin.Location = New System.Drawing.Point(120, 155)
        Me.chkAdmin.Name = "chkAdmin"
        Me.chkAdmin.Size = New System.Drawing.Size(100, 20)
        Me.chkAdmin.TabIndex = 10
        Me.chkAdmin.Text = "一般"
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Visible = False
        Me.lblOrder.Location = New System.Drawing.Point(12, 187)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(100, 13)
        Me.lblOrder.TabIndex = 11
        '
        'numOrder
        '
        Me.numOrder.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numOrder.Visible = False
        Me.numOrder.Location = New System.Drawing.Point(120, 183)
        Me.numOrder.Name = "numOrder"
        Me.numOrder.Size = New System.Drawing.Size(80, 20)
        Me.numOrder.TabIndex = 12
        '
        'chkInvalid
        '
        Me.chkInvalid.Visible = False
        Me.chkInvalid.Location = New System.Drawing.Point(120, 211)
        Me.chkInvalid.Name = "chkInvalid"
        Me.chkInvalid.Size = New System.Drawing.Size(100, 20)
        Me.chkInvalid.TabIndex = 13
        Me.chkInvalid.Text = "有効"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(234, 249)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(330, 249)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmMasterEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AcceptButton = Me.cmdSave
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(432, 291)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkInvalid)
        Me.Controls.Add(Me.numOrder)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.chkAdmin)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtSubCode)
        Me.Controls.Add(Me.lblSubCode)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmMasterEdit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As PrintManager.cctTextBox
    Friend WithEvents lblSubCode As System.Windows.Forms.Label
    Friend WithEvents txtSubCode As PrintManager.cctTextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As PrintManager.cctTextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents txtValue As PrintManager.cctTextBox
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As PrintManager.cctTextBox
    Friend WithEvents chkAdmin As PrintManager.cctCheckAdminFlg
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents numOrder As PrintManager.cctNumericUpDown
    Friend WithEvents chkInvalid As PrintManager.cctCheckInvalidFlg
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
