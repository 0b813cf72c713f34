<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRowEdit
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
        Me.lblItem = New System.Windows.Forms.Label()
        Me.cboItem = New PrintManager.cctComboBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New PrintManager.cctTextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.txtValue = New PrintManager.cctTextBox()
        Me.lblLineType = New System.Windows.Forms.Label()
        Me.cboLineType = New PrintManager.cctConfigSubDropDownList()
        Me.lblFill = New System.Windows.Forms.Label()
        Me.cboFill = New PrintManager.cctConfigSubDropDownList()
        Me.lblX1 = New System.Windows.Forms.Label()
        Me.numX1 = New PrintManager.cctNumericUpDown()
        Me.lblY1 = New System.Windows.Forms.Label()
        Me.numY1 = New PrintManager.cctNumericUpDown()
        Me.lblX2 = New System.Windows.Forms.Label()
        Me.numX2 = New PrintManager.cctNumericUpDown()
        Me.lblY2 = New System.Windows.Forms.Label()
        Me.numY2 = New PrintManager.cctNumericUpDown()
        Me.lblFontName = New System.Windows.Forms.Label()
        Me.cboFontName = New PrintManager.cctConfigSubDropDownList()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.numSize = New PrintManager.cctNumericUpDown()
        Me.lblStyle = New System.Windows.Forms.Label()
        Me.uctStyle = New PrintManager.uctFontStyle()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cmdColor = New System.Windows.Forms.Button()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New PrintManager.cctTextBox()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.numOrder = New PrintManager.cctNumericUpDown()
        Me.chkAdmin = New PrintManager.cctCheckAdminFlg()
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
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Visible = False
        Me.lblItem.Location = New System.Drawing.Point(12, 75)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(100, 13)
        Me.lblItem.TabIndex = 4
        '
        'cboItem
        '
        Me.cboItem.Visible = False
        Me.cboItem.Location = New System.Drawing.Point(120, 71)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(300, 21)
        Me.cboItem.TabIndex = 5
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Visible = False
        Me.lblName.Location = New System.Drawing.Point(12, 103)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 13)
        Me.lblName.TabIndex = 6
        '
        'txtName
        '
        Me.txtName.IsRequired = True
        Me.txtName.Visible = False
        Me.txtName.Location = New System.Drawing.Point(120, 99)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(300, 20)
        Me.txtName.TabIndex = 7
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Visible = False
        Me.lblValue.Location = New System.Drawing.Point(12, 131)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(100, 13)
        Me.lblValue.TabIndex = 8
        '
        'txtValue
        '
        Me.txtValue.Visible = False
        Me.txtValue.Location = New System.Drawing.Point(120, 127)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(300, 20)
        Me.txtValue.TabIndex = 9
        '
        'lblLineType
        '
        Me.lblLineType.AutoSize = True
        Me.lblLineType.Visible = False
        Me.lblLineType.Location = New System.Drawing.Point(12, 159)
        Me.lblLineType.Name = "lblLineType"
        Me.lblLineType.Size = New System.Drawing.Size(100, 13)
        Me.lblLineType.TabIndex = 10
        '
        'cboLineType
        '
        Me.cboLineType.Visible = False
        Me.cboLineType.Location = New System.Drawing.Point(120, 155)
        Me.cboLineType.Name = "cboLineType"
        Me.cboLineType.Size = New System.Drawing.Size(200, 21)
        Me.cboLineType.TabIndex = 11
        '
        'lblFill
        '
        Me.lblFill.AutoSize = True
        Me.lblFill.Visible = False
        Me.lblFill.Location = New System.Drawing.Point(12, 187)
        Me.lblFill.Name = "lblFill"
        Me.lblFill.Size = New System.Drawing.Size(100, 13)
        Me.lblFill.TabIndex = 12
        '
        'cboFill
        '
        Me.cboFill.Visible = False
        Me.cboFill.Location = New System.Drawing.Point(120, 183)
        Me.cboFill.Name = "cboFill"
        Me.cboFill.Size = New System.Drawing.Size(200, 21)
        Me.cboFill.TabIndex = 13
        '
        'lblX1
        '
        Me.lblX1.AutoSize = True
        Me.lblX1.Visible = False
        Me.lblX1.Location = New System.Drawing.Point(12, 215)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(100, 13)
        Me.lblX1.TabIndex = 14
        '
        'numX1
        '
        Me.numX1.DecimalPlaces = 1
        Me.numX1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numX1.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.numX1.Visible = False
        Me.numX1.Location = New System.Drawing.Point(120, 211)
        Me.numX1.Name = "numX1"
        Me.numX1.Size = New System.Drawing.Size(90, 20)
        Me.numX1.TabIndex = 15
        '
        'lblY1
        '
        Me.lblY1.AutoSize = True
        Me.lblY1.Visible = False
        Me.lblY1.Location = New System.Drawing.Point(12, 243)
        Me.lblY1.Name = "lblY1"
        Me.lblY1.Size = New System.Drawing.Size(100, 13)
        Me.lblY1.TabIndex = 16
        '
        'numY1
        '
        Me.numY1.DecimalPlaces = 1
        Me.numY1.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numY1.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.numY1.Visible = False
        Me.numY1.Location = New System.Drawing.Point(120, 239)
        Me.numY1.Name = "numY1"
        Me.numY1.Size = New System.Drawing.Size(90, 20)
        Me.numY1.TabIndex = 17
        '
        'lblX2
        '
        Me.lblX2.AutoSize = True
        Me.lblX2.Visible = False
        Me.lblX2.Location = New System.Drawing.Point(12, 271)
        Me.lblX2.Name = "lblX2"
        Me.lblX2.Size = New System.Drawing.Size(100, 13)
        Me.lblX2.TabIndex = 18
        '
        'numX2
        '
        Me.numX2.DecimalPlaces = 1
        Me.numX2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numX2.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.numX2.Visible = False
        Me.numX2.Location = New System.Drawing.Point(120, 267)
        Me.numX2.Name = "numX2"
        Me.numX2.Size = New System.Drawing.Size(90, 20)
        Me.numX2.TabIndex = 19
        '
        'lblY2
        '
        Me.lblY2.AutoSize = True
        Me.lblY2.Visible = False
        Me.lblY2.Location = New System.Drawing.Point(12, 299)
        Me.lblY2.Name = "lblY2"
        Me.lblY2.Size = New System.Drawing.Size(100, 13)
        Me.lblY2.TabIndex = 20
        '
        'numY2
        '
        Me.numY2.DecimalPlaces = 1
        Me.numY2.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numY2.Minimum = New Decimal(New Integer() {9999, 0, 0, -2147483648})
        Me.numY2.Visible = False
        Me.numY2.Location = New System.Drawing.Point(120, 295)
        Me.numY2.Name = "numY2"
        Me.numY2.Size = New System.Drawing.Size(90, 20)
        Me.numY2.TabIndex = 21
        '
        'lblFontName
        '
        Me.lblFontName.AutoSize = True
        Me.lblFontName.Visible = False
        Me.lblFontName.Location = New System.Drawing.Point(12, 327)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(100, 13)
        Me.lblFontName.TabIndex = 22
        '
        'cboFontName
        '
        Me.cboFontName.Visible = False
        Me.cboFontName.Location = New System.Drawing.Point(120, 323)
        Me.cboFontName.Name = "cboFontName"
        Me.cboFontName.Size = New System.Drawing.Size(300, 21)
        Me.cboFontName.TabIndex = 23
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Visible = False
        Me.lblSize.Location = New System.Drawing.Point(12, 355)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(100, 13)
        Me.lblSize.TabIndex = 24
        '
        'numSize
        '
        Me.numSize.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numSize.Visible = False
        Me.numSize.Location = New System.Drawing.Point(120, 351)
        Me.numSize.Name = "numSize"
        Me.numSize.Size = New System.Drawing.Size(90, 20)
        Me.numSize.TabIndex = 25
        '
        'lblStyle
        '
        Me.lblStyle.AutoSize = True
        Me.lblStyle.Visible = False
        Me.lblStyle.Location = New System.Drawing.Point(12, 383)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(100, 13)
        Me.lblStyle.TabIndex = 26
        '
        'uctStyle
        '
        Me.uctStyle.Visible = False
        Me.uctStyle.Location = New System.Drawing.Point(120, 379)
        Me.uctStyle.Name = "uctStyle"
        Me.uctStyle.Size = New System.Drawing.Size(420, 22)
        Me.uctStyle.TabIndex = 27
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Visible = False
        Me.lblColor.Location = New System.Drawing.Point(12, 411)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(100, 13)
        Me.lblColor.TabIndex = 28
        '
        'cmdColor
        '
        Me.cmdColor.Visible = False
        Me.cmdColor.Location = New System.Drawing.Point(120, 407)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.Size = New System.Drawing.Size(90, 22)
        Me.cmdColor.TabIndex = 29
        Me.cmdColor.UseVisualStyleBackColor = True
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Visible = False
        Me.lblRemark.Location = New System.Drawing.Point(12, 439)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(100, 13)
        Me.lblRemark.TabIndex = 30
        '
        'txtRemark
        '
        Me.txtRemark.Visible = False
        Me.txtRemark.Location = New System.Drawing.Point(120, 435)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(300, 20)
        Me.txtRemark.TabIndex = 31
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Visible = False
        Me.lblOrder.Location = New System.Drawing.Point(12, 467)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(100, 13)
        Me.lblOrder.TabIndex = 32
        '
        'numOrder
        '
        Me.numOrder.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numOrder.Visible = False
        Me.numOrder.Location = New System.Drawing.Point(120, 463)
        Me.numOrder.Name = "numOrder"
        Me.numOrder.Size = New System.Drawing.Size(90, 20)
        Me.numOrder.TabIndex = 33
        '
        'chkAdmin
        '
        Me.chkAdmin.Visible = False
        Me.chkAdmin.Location = New System.Drawing.Point(120, 491)
        Me.chkAdmin.Name = "chkAdmin"
        Me.chkAdmin.Size = New System.Drawing.Size(100, 20)
        Me.chkAdmin.TabIndex = 34
        Me.chkAdmin.Text = "一般"
        '
        'chkInvalid
        '
        Me.chkInvalid.Visible = False
        Me.chkInvalid.Location = New System.Drawing.Point(120, 519)
        Me.chkInvalid.Name = "chkInvalid"
        Me.chkInvalid.Size = New System.Drawing.Size(100, 20)
        Me.chkInvalid.TabIndex = 35
        Me.chkInvalid.Text = "有効"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(354, 557)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 36
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(450, 557)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 37
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmRowEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AcceptButton = Me.cmdSave
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(552, 599)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkInvalid)
        Me.Controls.Add(Me.chkAdmin)
        Me.Controls.Add(Me.numOrder)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.cmdColor)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.uctStyle)
        Me.Controls.Add(Me.lblStyle)
        Me.Controls.Add(Me.numSize)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.cboFontName)
        Me.Controls.Add(Me.lblFontName)
        Me.Controls.Add(Me.numY2)
        Me.Controls.Add(Me.lblY2)
        Me.Controls.Add(Me.numX2)
        Me.Controls.Add(Me.lblX2)
        Me.Controls.Add(Me.numY1)
        Me.Controls.Add(Me.lblY1)
        Me.Controls.Add(Me.numX1)
        Me.Controls.Add(Me.lblX1)
        Me.Controls.Add(Me.cboFill)
        Me.Controls.Add(Me.lblFill)
        Me.Controls.Add(Me.cboLineType)
        Me.Controls.Add(Me.lblLineType)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.cboItem)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.txtSubCode)
        Me.Controls.Add(Me.lblSubCode)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblCode)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmRowEdit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As PrintManager.cctTextBox
    Friend WithEvents lblSubCode As System.Windows.Forms.Label
    Friend WithEvents txtSubCode As PrintManager.cctTextBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents cboItem As PrintManager.cctComboBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As PrintManager.cctTextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents txtValue As PrintManager.cctTextBox
    Friend WithEvents lblLineType As System.Windows.Forms.Label
    Friend WithEvents cboLineType As PrintManager.cctConfigSubDropDownList
    Friend WithEvents lblFill As System.Windows.Forms.Label
    Friend WithEvents cboFill As PrintManager.cctConfigSubDropDownList
    Friend WithEvents lblX1 As System.Windows.Forms.Label
    Friend WithEvents numX1 As PrintManager.cctNumericUpDown
    Friend WithEvents lblY1 As System.Windows.Forms.Label
    Friend WithEvents numY1 As PrintManager.cctNumericUpDown
    Friend WithEvents lblX2 As System.Windows.Forms.Label
    Friend WithEvents numX2 As PrintManager.cctNumericUpDown
    Friend WithEvents lblY2 As System.Windows.Forms.Label
    Friend WithEvents numY2 As PrintManager.cctNumericUpDown
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    Friend WithEvents cboFontName As PrintManager.cctConfigSubDropDownList
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents numSize As PrintManager.cctNumericUpDown
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents uctStyle As PrintManager.uctFontStyle
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As PrintManager.cctTextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents numOrder As PrintManager.cctNumericUpDown
    Friend WithEvents chkAdmin As PrintManager.cctCheckAdminFlg
    Friend WithEvents chkInvalid As PrintManager.cctCheckInvalidFlg
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
