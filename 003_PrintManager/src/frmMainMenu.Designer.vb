<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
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
        Me.cmdSystemMaster = New System.Windows.Forms.Button()
        Me.grpSystem = New System.Windows.Forms.GroupBox()
        Me.cmdConfigMaster = New System.Windows.Forms.Button()
        Me.cmdUserMaster = New System.Windows.Forms.Button()
        Me.cmdEncript = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grpFile = New System.Windows.Forms.GroupBox()
        Me.cmdDataFileViewer = New System.Windows.Forms.Button()
        Me.grpReport = New System.Windows.Forms.GroupBox()
        Me.cmdReportViewer = New System.Windows.Forms.Button()
        Me.cmdPrintItemViewer = New System.Windows.Forms.Button()
        Me.grpExcelReport = New System.Windows.Forms.GroupBox()
        Me.cmdExcelOutputLayoutMaster = New System.Windows.Forms.Button()
        Me.cmdExcelOutputReport = New System.Windows.Forms.Button()
        Me.grpSystem.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.grpFile.SuspendLayout()
        Me.grpReport.SuspendLayout()
        Me.grpExcelReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSystemMaster
        '
        Me.cmdSystemMaster.Location = New System.Drawing.Point(19, 28)
        Me.cmdSystemMaster.Name = "cmdSystemMaster"
        Me.cmdSystemMaster.Size = New System.Drawing.Size(306, 39)
        Me.cmdSystemMaster.TabIndex = 6
        Me.cmdSystemMaster.Text = "システムマスタ"
        Me.cmdSystemMaster.UseVisualStyleBackColor = True
        '
        'grpSystem
        '
        Me.grpSystem.Controls.Add(Me.cmdConfigMaster)
        Me.grpSystem.Controls.Add(Me.cmdUserMaster)
        Me.grpSystem.Controls.Add(Me.cmdSystemMaster)
        Me.grpSystem.Location = New System.Drawing.Point(355, 0)
        Me.grpSystem.Margin = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.grpSystem.Name = "grpSystem"
        Me.grpSystem.Size = New System.Drawing.Size(345, 170)
        Me.grpSystem.TabIndex = 4
        Me.grpSystem.TabStop = False
        Me.grpSystem.Text = "システム基本情報"
        '
        'cmdConfigMaster
        '
        Me.cmdConfigMaster.Location = New System.Drawing.Point(19, 118)
        Me.cmdConfigMaster.Name = "cmdConfigMaster"
        Me.cmdConfigMaster.Size = New System.Drawing.Size(306, 39)
        Me.cmdConfigMaster.TabIndex = 8
        Me.cmdConfigMaster.Text = "環境設定マスタ"
        Me.cmdConfigMaster.UseVisualStyleBackColor = True
        '
        'cmdUserMaster
        '
        Me.cmdUserMaster.Location = New System.Drawing.Point(19, 73)
        Me.cmdUserMaster.Name = "cmdUserMaster"
        Me.cmdUserMaster.Size = New System.Drawing.Size(306, 39)
        Me.cmdUserMaster.TabIndex = 7
        Me.cmdUserMaster.Text = "ユーザマスタ"
        Me.cmdUserMaster.UseVisualStyleBackColor = True
        '
        'cmdEncript
        '
        Me.cmdEncript.Location = New System.Drawing.Point(713, 43)
        Me.cmdEncript.Name = "cmdEncript"
        Me.cmdEncript.Size = New System.Drawing.Size(75, 23)
        Me.cmdEncript.TabIndex = 0
        Me.cmdEncript.Text = "暗号化"
        Me.cmdEncript.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpFile)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpReport)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpExcelReport)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpSystem)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(50, 77)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(714, 373)
        Me.FlowLayoutPanel1.TabIndex = 8
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.cmdDataFileViewer)
        Me.grpFile.Location = New System.Drawing.Point(0, 0)
        Me.grpFile.Margin = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(345, 82)
        Me.grpFile.TabIndex = 1
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "ファイル定義"
        '
        'cmdDataFileViewer
        '
        Me.cmdDataFileViewer.Location = New System.Drawing.Point(19, 28)
        Me.cmdDataFileViewer.Name = "cmdDataFileViewer"
        Me.cmdDataFileViewer.Size = New System.Drawing.Size(306, 39)
        Me.cmdDataFileViewer.TabIndex = 1
        Me.cmdDataFileViewer.Text = "データファイルデータ"
        Me.cmdDataFileViewer.UseVisualStyleBackColor = True
        '
        'grpReport
        '
        Me.grpReport.Controls.Add(Me.cmdReportViewer)
        Me.grpReport.Controls.Add(Me.cmdPrintItemViewer)
        Me.grpReport.Location = New System.Drawing.Point(0, 92)
        Me.grpReport.Margin = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.grpReport.Name = "grpReport"
        Me.grpReport.Size = New System.Drawing.Size(345, 126)
        Me.grpReport.TabIndex = 2
        Me.grpReport.TabStop = False
        Me.grpReport.Text = "レポート定義"
        '
        'cmdReportViewer
        '
        Me.cmdReportViewer.Location = New System.Drawing.Point(19, 73)
        Me.cmdReportViewer.Name = "cmdReportViewer"
        Me.cmdReportViewer.Size = New System.Drawing.Size(306, 39)
        Me.cmdReportViewer.TabIndex = 3
        Me.cmdReportViewer.Text = "帳票レイアウトデータ"
        Me.cmdReportViewer.UseVisualStyleBackColor = True
        '
        'cmdPrintItemViewer
        '
        Me.cmdPrintItemViewer.Location = New System.Drawing.Point(19, 28)
        Me.cmdPrintItemViewer.Name = "cmdPrintItemViewer"
        Me.cmdPrintItemViewer.Size = New System.Drawing.Size(306, 39)
        Me.cmdPrintItemViewer.TabIndex = 2
        Me.cmdPrintItemViewer.Text = "印字項目マスタ"
        Me.cmdPrintItemViewer.UseVisualStyleBackColor = True
        '
        'grpExcelReport
        '
        Me.grpExcelReport.Controls.Add(Me.cmdExcelOutputLayoutMaster)
        Me.grpExcelReport.Controls.Add(Me.cmdExcelOutputReport)
        Me.grpExcelReport.Location = New System.Drawing.Point(0, 228)
        Me.grpExcelReport.Margin = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.grpExcelReport.Name = "grpExcelReport"
        Me.grpExcelReport.Size = New System.Drawing.Size(345, 126)
        Me.grpExcelReport.TabIndex = 3
        Me.grpExcelReport.TabStop = False
        Me.grpExcelReport.Text = "差し込みレポート定義"
        '
        'cmdExcelOutputLayoutMaster
        '
        Me.cmdExcelOutputLayoutMaster.Location = New System.Drawing.Point(19, 28)
        Me.cmdExcelOutputLayoutMaster.Name = "cmdExcelOutputLayoutMaster"
        Me.cmdExcelOutputLayoutMaster.Size = New System.Drawing.Size(306, 39)
        Me.cmdExcelOutputLayoutMaster.TabIndex = 4
        Me.cmdExcelOutputLayoutMaster.Text = "差し込みレイアウトファイルマスタ"
        Me.cmdExcelOutputLayoutMaster.UseVisualStyleBackColor = True
        '
        'cmdExcelOutputReport
        '
        Me.cmdExcelOutputReport.Location = New System.Drawing.Point(19, 73)
        Me.cmdExcelOutputReport.Name = "cmdExcelOutputReport"
        Me.cmdExcelOutputReport.Size = New System.Drawing.Size(306, 39)
        Me.cmdExcelOutputReport.TabIndex = 5
        Me.cmdExcelOutputReport.Text = "差し込み帳票データ"
        Me.cmdExcelOutputReport.UseVisualStyleBackColor = True
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.cmdEncript)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmMainMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.Controls.SetChildIndex(Me.cmdEncript, 0)
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.grpSystem.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.grpFile.ResumeLayout(False)
        Me.grpReport.ResumeLayout(False)
        Me.grpExcelReport.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSystemMaster As System.Windows.Forms.Button
    Friend WithEvents grpSystem As System.Windows.Forms.GroupBox
    Friend WithEvents cmdUserMaster As System.Windows.Forms.Button
    Friend WithEvents cmdEncript As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpExcelReport As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExcelOutputLayoutMaster As System.Windows.Forms.Button
    Friend WithEvents cmdExcelOutputReport As System.Windows.Forms.Button
    Friend WithEvents cmdConfigMaster As System.Windows.Forms.Button
    Friend WithEvents grpReport As System.Windows.Forms.GroupBox
    Friend WithEvents cmdReportViewer As System.Windows.Forms.Button
    Friend WithEvents cmdPrintItemViewer As System.Windows.Forms.Button
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDataFileViewer As System.Windows.Forms.Button

End Class
