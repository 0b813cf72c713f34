<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailMergeReportEdit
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
        Me.lblReportDirectory = New System.Windows.Forms.Label()
        Me.cboReportDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.txtReportFileName = New PrintManager.cctTextBox()
        Me.lblLayoutDirectory = New System.Windows.Forms.Label()
        Me.cboLayoutDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.cboLayout = New PrintManager.cctComboBox()
        Me.lblDataFile = New System.Windows.Forms.Label()
        Me.txtDataFile = New PrintManager.cctTextBox()
        Me.cmdDataFile = New System.Windows.Forms.Button()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New PrintManager.cctTextBox()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.numOrder = New PrintManager.cctNumericUpDown()
        Me.chkInvalid = New PrintManager.cctCheckInvalidFlg()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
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
        Me.txtReportCode.Location = New System.Drawing.Point(150, 12)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(120, 20)
        Me.txtReportCode.TabIndex = 1
        '
        'lblReportName
        '
        Me.lblReportName.AutoSize = True
        Me.lblReportName.Location = New System.Drawing.Point(12, 44)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(100, 13)
        Me.lblReportName.TabIndex = 2
        Me.lblReportName.Text = "レポート名称"
        '
        'txtReportName
        '
        Me.txtReportName.IsRequired = True
        Me.txtReportName.Location = New System.Drawing.Point(150, 40)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(300, 20)
        Me.txtReportName.TabIndex = 3
        '
        'lblReportDirectory
        '
        Me.lblReportDirectory.AutoSize = True
        Me.lblReportDirectory.Location = New System.Drawing.Point(12, 72)
        Me.lblReportDirectory.Name = "lblReportDirectory"
        Me.lblReportDirectory.Size = New System.Drawing.Size(100, 13)
        Me.lblReportDirectory.TabIndex = 4
        Me.lblReportDirectory.Text = "出力ファイル"
        '
        'cboReportDirectory
        '
        Me.cboReportDirectory.Location = New System.Drawing.Point(150, 68)
        Me.cboReportDirectory.Name = "cboReportDirectory"
        Me.cboReportDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboReportDirectory.TabIndex = 5
        '
        'txtReportFileName
        '
        Me.txtReportFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtReportFileName.Location = New System.Drawing.Point(420, 68)
        Me.txtReportFileName.Name = "txtReportFileName"
        Me.txtReportFileName.Size = New System.Drawing.Size(170, 20)
        Me.txtReportFileName.TabIndex = 6
        '
        'lblLayoutDirectory
        '
        Me.lblLayoutDirectory.AutoSize = True
        Me.lblLayoutDirectory.Location = New System.Drawing.Point(12, 100)
        Me.lblLayoutDirectory.Name = "lblLayoutDirectory"
        Me.lblLayoutDirectory.Size = New System.Drawing.Size(100, 13)
        Me.lblLayoutDirectory.TabIndex = 7
        Me.lblLayoutDirectory.Text = "レイアウト"
        '
        'cboLayoutDirectory
        '
        Me.cboLayoutDirectory.Location = New System.Drawing.Point(150, 96)
        Me.cboLayoutDirectory.Name = "cboLayoutDirectory"
        Me.cboLayoutDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboLayoutDirectory.TabIndex = 8
        '
        'cboLayout
        '
        Me.cboLayout.Location = New System.Drawing.Point(420, 96)
        Me.cboLayout.Name = "cboLayout"
        Me.cboLayout.Size = New System.Drawing.Size(170, 21)
        Me.cboLayout.TabIndex = 9
        '
        'lblDataFile
        '
        Me.lblDataFile.AutoSize = True
        Me.lblDataFile.Location = New System.Drawing.Point(12, 128)
        Me.lblDataFile.Name = "lblDataFile"
        Me.lblDataFile.Size = New System.Drawing.Size(100, 13)
        Me.lblDataFile.TabIndex = 10
        Me.lblDataFile.Text = "データファイル"
        '
        'txtDataFile
        '
        Me.txtDataFile.ReadOnly = True
        Me.txtDataFile.Location = New System.Drawing.Point(150, 124)
        Me.txtDataFile.Name = "txtDataFile"
        Me.txtDataFile.Size = New System.Drawing.Size(360, 20)
        Me.txtDataFile.TabIndex = 11
        '
        'cmdDataFile
        '
        Me.cmdDataFile.Location = New System.Drawing.Point(520, 122)
        Me.cmdDataFile.Name = "cmdDataFile"
        Me.cmdDataFile.Size = New System.Drawing.Size(70, 24)
        Me.cmdDataFile.TabIndex = 12
        Me.cmdDataFile.Text = "選択"
        Me.cmdDataFile.UseVisualStyleBackColor = True
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(12, 156)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(40, 13)
        Me.lblRemark.TabIndex = 13
        Me.lblRemark.Text = "備考"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(150, 152)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(440, 20)
        Me.txtRemark.TabIndex = 14
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Location = New System.Drawing.Point(12, 184)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(40, 13)
        Me.lblOrder.TabIndex = 15
        Me.lblOrder.Text = "順序"
        '
        'numOrder
        '
        Me.numOrder.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numOrder.Location = New System.Drawing.Point(150, 180)
        Me.numOrder.Name = "numOrder"
        Me.numOrder.Size = New System.Drawing.Size(70, 20)
        Me.numOrder.TabIndex = 16
        '
        'chkInvalid
        '
        Me.chkInvalid.Location = New System.Drawing.Point(240, 180)
        Me.chkInvalid.Name = "chkInvalid"
        Me.chkInvalid.Size = New System.Drawing.Size(90, 20)
        Me.chkInvalid.TabIndex = 17
        Me.chkInvalid.Text = "有効"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(404, 214)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 18
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(500, 214)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmMailMergeReportEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AcceptButton = Me.cmdSave
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(602, 256)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkInvalid)
        Me.Controls.Add(Me.numOrder)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.cmdDataFile)
        Me.Controls.Add(Me.txtDataFile)
        Me.Controls.Add(Me.lblDataFile)
        Me.Controls.Add(Me.cboLayout)
        Me.Controls.Add(Me.cboLayoutDirectory)
        Me.Controls.Add(Me.lblLayoutDirectory)
        Me.Controls.Add(Me.txtReportFileName)
        Me.Controls.Add(Me.cboReportDirectory)
        Me.Controls.Add(Me.lblReportDirectory)
        Me.Controls.Add(Me.txtReportName)
        Me.Controls.Add(Me.lblReportName)
        Me.Controls.Add(Me.txtReportCode)
        Me.Controls.Add(Me.lblReportCode)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmMailMergeReportEdit"
        Me.Text = "差し込み帳票データ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblReportCode As System.Windows.Forms.Label
    Friend WithEvents txtReportCode As PrintManager.cctTextBox
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents txtReportName As PrintManager.cctTextBox
    Friend WithEvents lblReportDirectory As System.Windows.Forms.Label
    Friend WithEvents cboReportDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents txtReportFileName As PrintManager.cctTextBox
    Friend WithEvents lblLayoutDirectory As System.Windows.Forms.Label
    Friend WithEvents cboLayoutDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents cboLayout As PrintManager.cctComboBox
    Friend WithEvents lblDataFile As System.Windows.Forms.Label
    Friend WithEvents txtDataFile As PrintManager.cctTextBox
    Friend WithEvents cmdDataFile As System.Windows.Forms.Button
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As PrintManager.cctTextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents numOrder As PrintManager.cctNumericUpDown
    Friend WithEvents chkInvalid As PrintManager.cctCheckInvalidFlg
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
