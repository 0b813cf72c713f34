<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportEdit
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
        Me.lblReportCode = New System.Windows.Forms.Label()
        Me.txtReportCode = New PrintManager.cctTextBox()
        Me.lblReportName = New System.Windows.Forms.Label()
        Me.txtReportName = New PrintManager.cctTextBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New PrintManager.cctPrinterDropDownList()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.cboPaperSize = New PrintManager.cctPaperSizeDropDownList()
        Me.lblOrientation = New System.Windows.Forms.Label()
        Me.cboOrientation = New PrintManager.cctConfigSubDropDownList()
        Me.lblOffsetX = New System.Windows.Forms.Label()
        Me.numOffsetX = New PrintManager.cctNumericUpDown()
        Me.lblOffsetY = New System.Windows.Forms.Label()
        Me.numOffsetY = New PrintManager.cctNumericUpDown()
        Me.lblDataFile = New System.Windows.Forms.Label()
        Me.txtDataFile = New PrintManager.cctTextBox()
        Me.cmdDataFile = New System.Windows.Forms.Button()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New PrintManager.cctTextBox()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.numOrder = New PrintManager.cctNumericUpDown()
        Me.chkInvalid = New PrintManager.cctCheckInvalidFlg()
        Me.tabParts = New System.Windows.Forms.TabControl()
        Me.tabItem = New System.Windows.Forms.TabPage()
        Me.cmdItemAdd = New System.Windows.Forms.Button()
        Me.cmdItemDelete = New System.Windows.Forms.Button()
        Me.grdItem = New System.Windows.Forms.DataGridView()
        Me.tabLine = New System.Windows.Forms.TabPage()
        Me.cmdLineAdd = New System.Windows.Forms.Button()
        Me.cmdLineDelete = New System.Windows.Forms.Button()
        Me.grdLine = New System.Windows.Forms.DataGridView()
        Me.tabImage = New System.Windows.Forms.TabPage()
        Me.cmdImageAdd = New System.Windows.Forms.Button()
        Me.cmdImageDelete = New System.Windows.Forms.Button()
        Me.grdImage = New System.Windows.Forms.DataGridView()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.grdItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabParts.SuspendLayout()
        Me.tabItem.SuspendLayout()
        Me.tabLine.SuspendLayout()
        Me.tabImage.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblReportCode
        '
        Me.lblReportCode.AutoSize = True
        Me.lblReportCode.Location = New System.Drawing.Point(12, 16)
        Me.lblReportCode.Name = "lblReportCode"
        Me.lblReportCode.Size = New System.Drawing.Size(40, 13)
        Me.lblReportCode.TabIndex = 0
        Me.lblReportCode.Text = "コード"
        '
        'txtReportCode
        '
        Me.txtReportCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtReportCode.IsRequired = True
        Me.txtReportCode.Location = New System.Drawing.Point(100, 12)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(120, 20)
        Me.txtReportCode.TabIndex = 1
        '
        'lblReportName
        '
        Me.lblReportName.AutoSize = True
        Me.lblReportName.Location = New System.Drawing.Point(240, 16)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(60, 13)
        Me.lblReportName.TabIndex = 2
        Me.lblReportName.Text = "帳票名称"
        '
        'txtReportName
        '
        Me.txtReportName.IsRequired = True
        Me.txtReportName.Location = New System.Drawing.Point(320, 12)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(300, 20)
        Me.txtReportName.TabIndex = 3
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(12, 44)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(60, 13)
        Me.lblPrinter.TabIndex = 4
        Me.lblPrinter.Text = "プリンタ"
        '
        'cboPrinter
        '
        Me.cboPrinter.Location = New System.Drawing.Point(100, 40)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(250, 21)
        Me.cboPrinter.TabIndex = 5
        '
        'lblPaperSize
        '
        Me.lblPaperSize.AutoSize = True
        Me.lblPaperSize.Location = New System.Drawing.Point(370, 44)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(70, 13)
        Me.lblPaperSize.TabIndex = 6
        Me.lblPaperSize.Text = "用紙サイズ"
        '
        'cboPaperSize
        '
        Me.cboPaperSize.Location = New System.Drawing.Point(450, 40)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(170, 21)
        Me.cboPaperSize.TabIndex = 7
        '
        'lblOrientation
        '
        Me.lblOrientation.AutoSize = True
        Me.lblOrientation.Location = New System.Drawing.Point(640, 44)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(30, 13)
        Me.lblOrientation.TabIndex = 8
        Me.lblOrientation.Text = "向き"
        '
        'cboOrientation
        '
        Me.cboOrientation.Location = New System.Drawing.Point(690, 40)
        Me.cboOrientation.Name = "cboOrientation"
        Me.cboOrientation.Size = New System.Drawing.Size(80, 21)
        Me.cboOrientation.TabIndex = 9
        '
        'lblOffsetX
        '
        Me.lblOffsetX.AutoSize = True
        Me.lblOffsetX.Location = New System.Drawing.Point(12, 72)
        Me.lblOffsetX.Name = "lblOffsetX"
        Me.lblOffsetX.Size = New System.Drawing.Size(50, 13)
        Me.lblOffsetX.TabIndex = 10
        Me.lblOffsetX.Text = "横補正"
        '
        'numOffsetX
        '
        Me.numOffsetX.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numOffsetX.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.numOffsetX.Location = New System.Drawing.Point(100, 68)
        Me.numOffsetX.Name = "numOffsetX"
        Me.numOffsetX.Size = New System.Drawing.Size(70, 20)
        Me.numOffsetX.TabIndex = 11
        '
        'lblOffsetY
        '
        Me.lblOffsetY.AutoSize = True
        Me.lblOffsetY.Location = New System.Drawing.Point(190, 72)
        Me.lblOffsetY.Name = "lblOffsetY"
        Me.lblOffsetY.Size = New System.Drawing.Size(50, 13)
        Me.lblOffsetY.TabIndex = 12
        Me.lblOffsetY.Text = "縦補正"
        '
        'numOffsetY
        '
        Me.numOffsetY.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numOffsetY.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
        Me.numOffsetY.Location = New System.Drawing.Point(250, 68)
        Me.numOffsetY.Name = "numOffsetY"
        Me.numOffsetY.Size = New System.Drawing.Size(70, 20)
        Me.numOffsetY.TabIndex = 13
        '
        'lblDataFile
        '
        Me.lblDataFile.AutoSize = True
        Me.lblDataFile.Location = New System.Drawing.Point(340, 72)
        Me.lblDataFile.Name = "lblDataFile"
        Me.lblDataFile.Size = New System.Drawing.Size(90, 13)
        Me.lblDataFile.TabIndex = 14
        Me.lblDataFile.Text = "データファイル"
        '
        'txtDataFile
        '
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.Location = New System.Drawing.Point(450, 68)
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.Size = New System.Drawing.Size(300, 20)
        Me.txtDataFile.TabIndex = 15
        '
        'cmdDataFile
        '
        Me.cmdDataFile.Location = New System.Drawing.Point(760, 66)
        Me.cmdDataFile.Name = "cmdDataFile"
        Me.cmdDataFile.Size = New System.Drawing.Size(70, 24)
        Me.cmdDataFile.TabIndex = 16
        Me.cmdDataFile.Text = "選択"
        Me.cmdDataFile.UseVisualStyleBackColor = True
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(12, 100)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(40, 13)
        Me.lblRemark.TabIndex = 17
        Me.lblRemark.Text = "備考"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(100, 96)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(400, 20)
        Me.txtRemark.TabIndex = 18
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Location = New System.Drawing.Point(520, 100)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(40, 13)
        Me.lblOrder.TabIndex = 19
        Me.lblOrder.Text = "順序"
        '
        'numOrder
        '
        Me.numOrder.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numOrder.Location = New System.Drawing.Point(570, 96)
        Me.numOrder.Name = "numOrder"
        Me.numOrder.Size = New System.Drawing.Size(70, 20)
        Me.numOrder.TabIndex = 20
        '
        'chkInvalid
        '
        Me.chkInvalid.Location = New System.Drawing.Point(660, 96)
        Me.chkInvalid.Name = "chkInvalid"
        Me.chkInvalid.Size = New System.Drawing.Size(90, 20)
        Me.chkInvalid.TabIndex = 21
        Me.chkInvalid.Text = "有効"
        '
        'tabParts
        '
        Me.tabParts.Controls.Add(Me.tabItem)
        Me.tabParts.Controls.Add(Me.tabLine)
        Me.tabParts.Controls.Add(Me.tabImage)
        Me.tabParts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabParts.Location = New System.Drawing.Point(12, 130)
        Me.tabParts.Name = "tabParts"
        Me.tabParts.Size = New System.Drawing.Size(836, 440)
        Me.tabParts.TabIndex = 22
        '
        'tabItem
        '
        Me.tabItem.Controls.Add(Me.cmdItemAdd)
        Me.tabItem.Controls.Add(Me.cmdItemDelete)
        Me.tabItem.Controls.Add(Me.grdItem)
        Me.tabItem.Location = New System.Drawing.Point(4, 22)
        Me.tabItem.Name = "tabItem"
        Me.tabItem.Size = New System.Drawing.Size(828, 414)
        Me.tabItem.TabIndex = 23
        Me.tabItem.Text = "項目"
        '
        'cmdItemAdd
        '
        Me.cmdItemAdd.Location = New System.Drawing.Point(8, 6)
        Me.cmdItemAdd.Name = "cmdItemAdd"
        Me.cmdItemAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdItemAdd.TabIndex = 24
        Me.cmdItemAdd.Text = "追加"
        Me.cmdItemAdd.UseVisualStyleBackColor = True
        '
        'cmdItemDelete
        '
        Me.cmdItemDelete.Location = New System.Drawing.Point(89, 6)
        Me.cmdItemDelete.Name = "cmdItemDelete"
        Me.cmdItemDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdItemDelete.TabIndex = 25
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
        Me.grdItem.Location = New System.Drawing.Point(8, 35)
        Me.grdItem.Name = "grdItem"
        Me.grdItem.Size = New System.Drawing.Size(812, 370)
        Me.grdItem.TabIndex = 26
        '
        'tabLine
        '
        Me.tabLine.Controls.Add(Me.cmdLineAdd)
        Me.tabLine.Controls.Add(Me.cmdLineDelete)
        Me.tabLine.Controls.Add(Me.grdLine)
        Me.tabLine.Location = New System.Drawing.Point(4, 22)
        Me.tabLine.Name = "tabLine"
        Me.tabLine.Size = New System.Drawing.Size(828, 414)
        Me.tabLine.TabIndex = 27
        Me.tabLine.Text = "線"
        '
        'cmdLineAdd
        '
        Me.cmdLineAdd.Location = New System.Drawing.Point(8, 6)
        Me.cmdLineAdd.Name = "cmdLineAdd"
        Me.cmdLineAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdLineAdd.TabIndex = 28
        Me.cmdLineAdd.Text = "追加"
        Me.cmdLineAdd.UseVisualStyleBackColor = True
        '
        'cmdLineDelete
        '
        Me.cmdLineDelete.Location = New System.Drawing.Point(89, 6)
        Me.cmdLineDelete.Name = "cmdLineDelete"
        Me.cmdLineDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdLineDelete.TabIndex = 29
        Me.cmdLineDelete.Text = "削除"
        Me.cmdLineDelete.UseVisualStyleBackColor = True
        '
        'grdLine
        '
        Me.grdLine.AllowUserToAddRows = False
        Me.grdLine.AllowUserToDeleteRows = False
        Me.grdLine.MultiSelect = False
        Me.grdLine.ReadOnly = True
        Me.grdLine.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLine.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdLine.Location = New System.Drawing.Point(8, 35)
        Me.grdLine.Name = "grdLine"
        Me.grdLine.Size = New System.Drawing.Size(812, 370)
        Me.grdLine.TabIndex = 30
        '
        'tabImage
        '
        Me.tabImage.Controls.Add(Me.cmdImageAdd)
        Me.tabImage.Controls.Add(Me.cmdImageDelete)
        Me.tabImage.Controls.Add(Me.grdImage)
        Me.tabImage.Location = New System.Drawing.Point(4, 22)
        Me.tabImage.Name = "tabImage"
        Me.tabImage.Size = New System.Drawing.Size(828, 414)
        Me.tabImage.TabIndex = 31
        Me.tabImage.Text = "画像"
        '
        'cmdImageAdd
        '
        Me.cmdImageAdd.Location = New System.Drawing.Point(8, 6)
        Me.cmdImageAdd.Name = "cmdImageAdd"
        Me.cmdImageAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdImageAdd.TabIndex = 32
        Me.cmdImageAdd.Text = "追加"
        Me.cmdImageAdd.UseVisualStyleBackColor = True
        '
        'cmdImageDelete
        '
        Me.cmdImageDelete.Location = New System.Drawing.Point(89, 6)
        Me.cmdImageDelete.Name = "cmdImageDelete"
        Me.cmdImageDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdImageDelete.TabIndex = 33
        Me.cmdImageDelete.Text = "削除"
        Me.cmdImageDelete.UseVisualStyleBackColor = True
        '
        'grdImage
        '
        Me.grdImage.AllowUserToAddRows = False
        Me.grdImage.AllowUserToDeleteRows = False
        Me.grdImage.MultiSelect = False
        Me.grdImage.ReadOnly = True
        Me.grdImage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdImage.Location = New System.Drawing.Point(8, 35)
        Me.grdImage.Name = "grdImage"
        Me.grdImage.Size = New System.Drawing.Size(812, 370)
        Me.grdImage.TabIndex = 34
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(12, 587)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(300, 13)
        Me.lblMessage.TabIndex = 35
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(662, 580)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 36
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(758, 580)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 37
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmReportEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(860, 622)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.tabParts)
        Me.Controls.Add(Me.chkInvalid)
        Me.Controls.Add(Me.numOrder)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.cmdDataFile)
        Me.Controls.Add(Me.txtDataFile)
        Me.Controls.Add(Me.lblDataFile)
        Me.Controls.Add(Me.numOffsetY)
        Me.Controls.Add(Me.lblOffsetY)
        Me.Controls.Add(Me.numOffsetX)
        Me.Controls.Add(Me.lblOffsetX)
        Me.Controls.Add(Me.cboOrientation)
        Me.Controls.Add(Me.lblOrientation)
        Me.Controls.Add(Me.cboPaperSize)
        Me.Controls.Add(Me.lblPaperSize)
        Me.Controls.Add(Me.cboPrinter)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.txtReportName)
        Me.Controls.Add(Me.lblReportName)
        Me.Controls.Add(Me.txtReportCode)
        Me.Controls.Add(Me.lblReportCode)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmReportEdit"
        Me.Text = "帳票レイアウトデータ"
        CType(Me.grdItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabParts.ResumeLayout(False)
        Me.tabParts.PerformLayout()
        Me.tabItem.ResumeLayout(False)
        Me.tabItem.PerformLayout()
        Me.tabLine.ResumeLayout(False)
        Me.tabLine.PerformLayout()
        Me.tabImage.ResumeLayout(False)
        Me.tabImage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblReportCode As System.Windows.Forms.Label
    Friend WithEvents txtReportCode As PrintManager.cctTextBox
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents txtReportName As PrintManager.cctTextBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents cboPrinter As PrintManager.cctPrinterDropDownList
    Friend WithEvents lblPaperSize As System.Windows.Forms.Label
    Friend WithEvents cboPaperSize As PrintManager.cctPaperSizeDropDownList
    Friend WithEvents lblOrientation As System.Windows.Forms.Label
    Friend WithEvents cboOrientation As PrintManager.cctConfigSubDropDownList
    Friend WithEvents lblOffsetX As System.Windows.Forms.Label
    Friend WithEvents numOffsetX As PrintManager.cctNumericUpDown
    Friend WithEvents lblOffsetY As System.Windows.Forms.Label
    Friend WithEvents numOffsetY As PrintManager.cctNumericUpDown
    Friend WithEvents lblDataFile As System.Windows.Forms.Label
    Friend WithEvents txtDataFile As PrintManager.cctTextBox
    Friend WithEvents cmdDataFile As System.Windows.Forms.Button
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As PrintManager.cctTextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents numOrder As PrintManager.cctNumericUpDown
    Friend WithEvents chkInvalid As PrintManager.cctCheckInvalidFlg
    Friend WithEvents tabParts As System.Windows.Forms.TabControl
    Friend WithEvents tabItem As System.Windows.Forms.TabPage
    Friend WithEvents cmdItemAdd As System.Windows.Forms.Button
    Friend WithEvents cmdItemDelete As System.Windows.Forms.Button
    Friend WithEvents grdItem As System.Windows.Forms.DataGridView
    Friend WithEvents tabLine As System.Windows.Forms.TabPage
    Friend WithEvents cmdLineAdd As System.Windows.Forms.Button
    Friend WithEvents cmdLineDelete As System.Windows.Forms.Button
    Friend WithEvents grdLine As System.Windows.Forms.DataGridView
    Friend WithEvents tabImage As System.Windows.Forms.TabPage
    Friend WithEvents cmdImageAdd As System.Windows.Forms.Button
    Friend WithEvents cmdImageDelete As System.Windows.Forms.Button
    Friend WithEvents grdImage As System.Windows.Forms.DataGridView
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
