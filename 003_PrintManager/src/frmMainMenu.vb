' Runs the print manager's start-up and then serves as a menu that opens each master and viewer
' screen as a modal dialog. The Load handler opens the SQLite connection, tags it with the user,
' PC and form name, loads the viewer table and reads the registration status. It closes the
' connection before any login prompt. That status decides the path: registered installs go to the
' login dialog, trial and expired ones see the remaining-days dialog first, and a system error or
' exception shows a message and closes the form. Several button handlers reset objSQLite.PG_ID to
' this form's name once their dialog returns.
Option Strict On
Option Explicit On

Public Class frmMainMenu
    Inherits PrintManager.frmBase

#Region "const宣言"
    ''' <summary>
    ''' Assigned to TitleString on every layout pass rather than once at load.
    ''' </summary>
    Private Const PROGRAM_NAME As String = "プリントマネージャ メインメニュー"
#End Region

#Region "Eventハンドル"

#Region "初期表示"
    Private Sub frmMainMenu_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim objConfig As New clsConfigMaster
        Dim objConfigTable As New clsConfigTable

        ' Passed to GetStatus, and the value it holds afterwards is the count frmRemaind is built
        ' with.
        Dim intCount As Integer = 0                                         '残り試用日数

        Dim objRemaind As frmRemaind = Nothing
        Dim strMsg As String = String.Empty
        Dim objIcon As MessageBoxIcon = MessageBoxIcon.None

        ' Every exit from this block, normal or by exception, goes through Finally, which closes
        ' the database, so the message, login and title steps below run with the connection
        ' already closed.
        Try

            'SQLite PG ID　設定
            objSQLite.PG_ID = Me.Name

            'Workに現在の状態を保持する
            RegistStatus = clsConfigTable.STATUS.NO_CHACK

            'Wordの差し込みが可能か
            IsWordMailMerge = IsInstalledCheck("Word.Application")

            'Linkテーブルより、Serverをopenする
            objSQLite.Open()

            'SQLite ログ出力時に使用する項目を設定する
            objSQLite.USER_ID = SystemInformation.UserName
            ' PG_ID is assigned again after Open has run, together with the user and PC names used
            ' in log output.
            objSQLite.PG_ID = Me.Name
            objSQLite.PC_NAME = SystemInformation.ComputerName

            'フォント名をセット
            objConfig.SetFontName()
            'Viewer 管理用テーブル設定
            objValueTable = objSQLite.GetDataTable(objConfig.GetViewerSql)


            'CONFIGテーブルの以下内容を確認する。（STATUSチェック）
            RegistStatus = objConfigTable.GetStatus(intCount)

            ' REGIST takes no action here because its login prompt waits until after the database
            ' is closed, and OVER gets the same remaining-days dialog as TRIAL.
            Select Case RegistStatus
                Case clsConfigTable.STATUS.REGIST       'アプリ登録
                    '通常起動
                    ''''''''''
                Case clsConfigTable.STATUS.TRIAL, clsConfigTable.STATUS.OVER        '試用中・試用期間終了     '残り試用日数をMSGする
                    '試用中
                    objRemaind = New frmRemaind(intCount)

                    ' OK continues start-up, Yes opens the license dialog and then closes this
                    ' form whatever that dialog returns, and Cancel closes it. Any other result is
                    ' handled like OK.
                    Select Case objRemaind.ShowDialog()
                        Case Windows.Forms.DialogResult.OK
                            'そのまま起動する
                        Case Windows.Forms.DialogResult.Yes
                            'キーボタン
                            ''''''''''
                            'Key入力
                            ''''''''''
                            Using objForm As New frmLicense
                                objForm.ShowDialog()
                                'フォーム解放
                                Me.Close()
                            End Using
                        Case Windows.Forms.DialogResult.Cancel
                            Me.Close()

                    End Select
                    ' Set for both TRIAL and OVER, so the suffix later appended to Me.Text is " -
                    ' [試用ユーザ]".
                    strUserName = "試用ユーザ"

                ' Only the message and icon are recorded here, and the MessageBox is shown after
                ' Finally has closed the connection.
                Case clsConfigTable.STATUS.SYSTEM_ERROR                               'システムエラー   'ログインせずにプログラム終了
                    strMsg = "システムエラーが発生しました。" & vbCrLf & _
                             "プログラムを終了します。"
                    objIcon = MessageBoxIcon.Error

            End Select

            'メニューストラップ
            SetMenuStrip()
            InitValueSet()

            cmdEncript.Visible = True

        Catch ex As Exception
            ' An exception also uses the Error icon, so it takes the same show-and-close path as
            ' SYSTEM_ERROR. RegistStatus can still be NO_CHACK if the failure came before
            ' GetStatus.
            strMsg = ex.Message
            objIcon = MessageBoxIcon.Error
        Finally
            objConfig = Nothing
            objSQLite.Close()           'データベースClose
        End Try

        If Not String.IsNullOrEmpty(strMsg) Then
            MessageBox.Show(strMsg, Me.Text, MessageBoxButtons.OK, objIcon)
            ' Only a message with the Error icon closes the form. A message with any other icon
            ' would be shown, and start-up would then carry on to the status handling below.
            If objIcon = MessageBoxIcon.Error Then
                ' Close does not leave this handler, so it is left here before the login dialog.
                Me.Close()
                Exit Sub
            End If
        End If

        ' OVER matches neither case, so an expired trial gets neither the login prompt nor the key
        ' button.
        Select Case RegistStatus
            Case clsConfigTable.STATUS.REGIST       'アプリ登録
                'ログイン画面を表示
                Using objForm As New frmLogin
                    ' Cancelling the login closes the menu, and any other result leaves it open.
                    If objForm.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        'フォーム解放
                        Me.Close()
                    End If
                End Using
            Case clsConfigTable.STATUS.TRIAL        '試用中
                cmdKey.Visible = True
        End Select

        'フォームタイトルにユーザ名表示
        Me.grpSystem.Visible = ADMIN_FLG
        Me.Text &= String.Format(" - [{0}]", strUserName)

    End Sub

    ''' <summary>
    ''' Runs on every layout pass, so the title is reassigned and the grid and status strip are
    ''' hidden again each time the form lays out.
    ''' </summary>
    Private Sub frmMainMenu_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        'TiTleセット
        TitleString = PROGRAM_NAME
        DataGridView1.Visible = False
        StatusStrip1.Visible = False
    End Sub
#End Region

#Region "Menuボタン押下イベント"


#Region "システムマスタ"
    '####################################
    'システムマスタボタン押下イベント
    '####################################
    Private Sub cmdSystemMaster_Click(sender As Object, e As EventArgs) Handles cmdSystemMaster.Click
        ' After the dialog returns, PG_ID is restored to this form's name so later log entries are
        ' tagged with the main menu.
        Using objForm As New frmSystemViewer
            objForm.ShowDialog()
        End Using
        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#Region "暗号化ボタン押下イベント"
    Private Sub cmdEncript_Click(sender As Object, e As EventArgs) Handles cmdEncript.Click
        Using objForm As New frmEncript
            objForm.ShowDialog()
        End Using
        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#Region "ユーザマスタボタン押下イベント"
    '######################################
    'ユーザマスタボタン押下イベント
    '######################################
    Private Sub cmdUserMaster_Click(sender As Object, e As EventArgs) Handles cmdUserMaster.Click
        Using objForm As New frmUserViewer
            objForm.ShowDialog()
        End Using
        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#Region "環境設定マスタボタン押下イベント"
    '######################################
    '環境設定マスタボタン押下イベント
    '######################################
    Private Sub cmdConfigMaster_Click(sender As Object, e As EventArgs) Handles cmdConfigMaster.Click
        Using objForm As New frmConfigViewer
            objForm.ShowDialog()
        End Using
        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#Region "データファイルViewerボタン押下イベント"
    '#######################################################
    'データファイル定義Viewerボタン押下イベント
    '#######################################################
    Private Sub cmdDataFileViewer_Click(sender As Object, e As EventArgs) Handles cmdDataFileViewer.Click
        ' The viewer is opened with the EDIT value of frmDataFileViewer.WakeStatus.
        Using objForm As New frmDataFileViewer(frmDataFileViewer.WakeStatus.EDIT)
            objForm.ShowDialog()
        End Using
    End Sub
#End Region

#Region "プリント項目Viewerボタン押下イベント"
    '#######################################################
    'プリント項目定義Viewerボタン押下イベント
    '#######################################################
    Private Sub cmdPrintItemViewer_Click(sender As Object, e As EventArgs) Handles cmdPrintItemViewer.Click
        Using objForm As New frmPrintItemViewer
            objForm.ShowDialog()
        End Using
    End Sub

#End Region

#Region "レポートViewerボタン押下イベント"
    '#######################################################
    'レポート定義Viewerボタン押下イベント
    '#######################################################
    Private Sub cmdReportViewer_Click(sender As Object, e As EventArgs) Handles cmdReportViewer.Click
        Using objForm As New frmReportViewer
            objForm.ShowDialog()
        End Using
    End Sub
#End Region

#Region "Excelレイアウト設定Viewerボタン押下イベント"
    '#######################################################
    'Excelレイアウト設定Viewerボタン押下イベント
    '#######################################################
    Private Sub cmdExcelOutputLayoutMaster_Click(sender As Object, e As EventArgs) Handles cmdExcelOutputLayoutMaster.Click
        Using objForm As New frmMailMergeLayoutViewer
            objForm.ShowDialog()
        End Using

        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#Region "Excelレポートセット定義Viewerボタン押下イベント"
    '#######################################################
    'Excelレポートセット定義Viewerボタン押下イベント
    '#######################################################
    Private Sub cmdExcelOutputReport_Click(sender As Object, e As EventArgs) Handles cmdExcelOutputReport.Click
        Using objForm As New frmMailMergeReportViewer
            objForm.ShowDialog()
        End Using

        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#Region "キー入力"
    Private Sub cmdKey_Click(sender As Object, e As EventArgs) Handles cmdKey.Click
        Using objForm As New frmLicense
            ' Unlike the Yes path at start-up, this handler closes the menu only when the license
            ' dialog returns OK.
            If objForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                'フォーム解放
                Me.Close()
            End If
        End Using

        'SQLite PG ID　設定
        objSQLite.PG_ID = Me.Name
    End Sub
#End Region

#End Region

#End Region

#Region "MenuStripセットメソッド"
    ''' <summary>
    ''' Called from Load, and all it does is make the quit button visible.
    ''' </summary>
    Private Sub SetMenuStrip()
        Me.cmdQuit.Visible = True
    End Sub
#End Region

End Class
