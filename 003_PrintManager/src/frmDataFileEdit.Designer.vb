<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataFileEdit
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
        Me.lblData = New System.Windows.Forms.Label()
        Me.cboDataDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.txtDataFileName = New PrintManager.cctTextBox()
        Me.lblMonitor = New System.Windows.Forms.Label()
        Me.cboMonitorDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.txtMonitorFileName = New PrintManager.cctTextBox()
        Me.lblBackup = New System.Windows.Forms.Label()
        Me.cboBackupDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.txtBackupFileName = New PrintManager.cctTextBox()
        Me.lblError = New System.Windows.Forms.Label()
        Me.cboErrorDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.txtErrorFileName = New PrintManager.cctTextBox()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.cboLogDirectory = New PrintManager.cctDirectoryDropDownList()
        Me.txtLogFileName = New PrintManager.cctTextBox()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.txtRemark = New PrintManager.cctTextBox()
        Me.lblOrder = New System.Windows.Forms.Label()
        Me.numOrder = New PrintManager.cctNumericUpDown()
        Me.chkInvalid = New PrintManager.cctCheckInvalidFlg()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(12, 19)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(100, 13)
        Me.lblData.TabIndex = 0
        Me.lblData.Text = "データ"
        '
        'cboDataDirectory
        '
        Me.cboDataDirectory.Location = New System.Drawing.Point(120, 15)
        Me.cboDataDirectory.Name = "cboDataDirectory"
        Me.cboDataDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboDataDirectory.TabIndex = 1
        '
        'txtDataFileName
        '
        Me.txtDataFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDataFileName.IsRequired = True
        Me.txtDataFileName.Location = New System.Drawing.Point(390, 15)
        Me.txtDataFileName.Name = "txtDataFileName"
        Me.txtDataFileName.Size = New System.Drawing.Size(200, 20)
        Me.txtDataFileName.TabIndex = 2
        '
        'lblMonitor
        '
        Me.lblMonitor.AutoSize = True
        Me.lblMonitor.Location = New System.Drawing.Point(12, 49)
        Me.lblMonitor.Name = "lblMonitor"
        Me.lblMonitor.Size = New System.Drawing.Size(100, 13)
        Me.lblMonitor.TabIndex = 3
        Me.lblMonitor.Text = "監視"
        '
        'cboMonitorDirectory
        '
        Me.cboMonitorDirectory.Location = New System.Drawing.Point(120, 45)
        Me.cboMonitorDirectory.Name = "cboMonitorDirectory"
        Me.cboMonitorDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboMonitorDirectory.TabIndex = 4
        '
        'txtMonitorFileName
        '
        Me.txtMonitorFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMonitorFileName.Location = New System.Drawing.Point(390, 45)
        Me.txtMonitorFileName.Name = "txtMonitorFileName"
        Me.txtMonitorFileName.Size = New System.Drawing.Size(200, 20)
        Me.txtMonitorFileName.TabIndex = 5
        '
        'lblBackup
        '
        Me.lblBackup.AutoSize = True
        Me.lblBackup.Location = New System.Drawing.Point(12, 79)
        Me.lblBackup.Name = "lblBackup"
        Me.lblBackup.Size = New System.Drawing.Size(100, 13)
        Me.lblBackup.TabIndex = 6
        Me.lblBackup.Text = "バックアップ"
        '
        'cboBackupDirectory
        '
        Me.cboBackupDirectory.Location = New System.Drawing.Point(120, 75)
        Me.cboBackupDirectory.Name = "cboBackupDirectory"
        Me.cboBackupDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboBackupDirectory.TabIndex = 7
        '
        'txtBackupFileName
        '
        Me.txtBackupFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBackupFileName.Location = New System.Drawing.Point(390, 75)
        Me.txtBackupFileName.Name = "txtBackupFileName"
        Me.txtBackupFileName.Size = New System.Drawing.Size(200, 20)
        Me.txtBackupFileName.TabIndex = 8
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Location = New System.Drawing.Point(12, 109)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(100, 13)
        Me.lblError.TabIndex = 9
        Me.lblError.Text = "エラー"
        '
        'cboErrorDirectory
        '
        Me.cboErrorDirectory.Location = New System.Drawing.Point(120, 105)
        Me.cboErrorDirectory.Name = "cboErrorDirectory"
        Me.cboErrorDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboErrorDirectory.TabIndex = 10
        '
        'txtErrorFileName
        '
        Me.txtErrorFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtErrorFileName.Location = New System.Drawing.Point(390, 105)
        Me.txtErrorFileName.Name = "txtErrorFileName"
        Me.txtErrorFileName.Size = New System.Drawing.Size(200, 20)
        Me.txtErrorFileName.TabIndex = 11
        '
        'lblLog
        '
        Me.lblLog.AutoSize = True
        Me.lblLog.Location = New System.Drawing.Point(12, 139)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(100, 13)
        Me.lblLog.TabIndex = 12
        Me.lblLog.Text = "ログ"
        '
        'cboLogDirectory
        '
        Me.cboLogDirectory.Location = New System.Drawing.Point(120, 135)
        Me.cboLogDirectory.Name = "cboLogDirectory"
        Me.cboLogDirectory.Size = New System.Drawing.Size(260, 21)
        Me.cboLogDirectory.TabIndex = 13
        '
        'txtLogFileName
        '
        Me.txtLogFileName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLogFileName.Location = New System.Drawing.Point(390, 135)
        Me.txtLogFileName.Name = "txtLogFileName"
        Me.txtLogFileName.Size = New System.Drawing.Size(200, 20)
        Me.txtLogFileName.TabIndex = 14
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(12, 169)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(100, 13)
        Me.lblRemark.TabIndex = 15
        Me.lblRemark.Text = "備考"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(120, 165)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(470, 20)
        Me.txtRemark.TabIndex = 16
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.Location = New System.Drawing.Point(12, 199)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(100, 13)
        Me.lblOrder.TabIndex = 17
        Me.lblOrder.Text = "順序"
        '
        'numOrder
        '
        Me.numOrder.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numOrder.Location = New System.Drawing.Point(120, 195)
        Me.numOrder.Name = "numOrder"
        Me.numOrder.Size = New System.Drawing.Size(80, 20)
        Me.numOrder.TabIndex = 18
        '
        'chkInvalid
        '
        Me.chkInvalid.Location = New System.Drawing.Point(220, 195)
        Me.chkInvalid.Name = "chkInvalid"
        Me.chkInvalid.Size = New System.Drawing.Size(80, 20)
        Me.chkInvalid.TabIndex = 19
        Me.chkInvalid.Text = "有効"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(404, 235)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 30)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(500, 235)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 30)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmDataFileEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AcceptButton = Me.cmdSave
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ClientSize = New System.Drawing.Size(602, 277)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.chkInvalid)
        Me.Controls.Add(Me.numOrder)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.txtRemark)
        Me.Controls.Add(Me.lblRemark)
        Me.Controls.Add(Me.txtLogFileName)
        Me.Controls.Add(Me.cboLogDirectory)
        Me.Controls.Add(Me.lblLog)
        Me.Controls.Add(Me.txtErrorFileName)
        Me.Controls.Add(Me.cboErrorDirectory)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.txtBackupFileName)
        Me.Controls.Add(Me.cboBackupDirectory)
        Me.Controls.Add(Me.lblBackup)
        Me.Controls.Add(Me.txtMonitorFileName)
        Me.Controls.Add(Me.cboMonitorDirectory)
        Me.Controls.Add(Me.lblMonitor)
        Me.Controls.Add(Me.txtDataFileName)
        Me.Controls.Add(Me.cboDataDirectory)
        Me.Controls.Add(Me.lblData)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmDataFileEdit"
        Me.Text = "データファイル"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents cboDataDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents txtDataFileName As PrintManager.cctTextBox
    Friend WithEvents lblMonitor As System.Windows.Forms.Label
    Friend WithEvents cboMonitorDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents txtMonitorFileName As PrintManager.cctTextBox
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents cboBackupDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents txtBackupFileName As PrintManager.cctTextBox
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents cboErrorDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents txtErrorFileName As PrintManager.cctTextBox
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents cboLogDirectory As PrintManager.cctDirectoryDropDownList
    Friend WithEvents txtLogFileName As PrintManager.cctTextBox
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark As PrintManager.cctTextBox
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents numOrder As PrintManager.cctNumericUpDown
    Friend WithEvents chkInvalid As PrintManager.cctCheckInvalidFlg
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
