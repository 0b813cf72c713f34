Imports System.Net
Imports Functions
Imports PrintManager

Public Class PrintManagerTests

    Public Sub New()
        NewDatabase()
    End Sub

    ''' <summary>
    ''' The factory creates PrintManager's application object, and avSetup carries the form
    ''' handlers.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal avSetup As Action)
        TestSupport.RunProgram(Function() New PrintManager.My.MyApplication(), avSetup)
    End Sub

    ''' <summary>試用の案内が出たら、その文言を残して avButton を押す。</summary>
    Private Shared Sub AnswerTrial(ByVal avButton As Func(Of frmRemaind, Button), ByVal avShown As List(Of String))
        WhenShown(Of frmRemaind)(
            Sub(f)
                avShown.Add(f.lblMessage.Text & "|" & f.cmdOK.Enabled)
                avButton(f).PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub FreshDatabaseStartsTheTrialAndOpensTheMenu()
        Dim objShown As New List(Of String)
        Dim strTitle As String = String.Empty
        Dim bolKey, bolSystem As Boolean

        RunProgram(
            Sub()
                AnswerTrial(Function(f) f.cmdOK, objShown)
                WhenShown(Of frmMainMenu)(
                    Sub(f)
                        strTitle = f.Text
                        ' In trial mode the licence key button is visible and the system group is
                        ' hidden.
                        bolKey = f.cmdKey.Visible
                        bolSystem = f.grpSystem.Visible
                        f.cmdQuit.PerformClick()
                    End Sub)
            End Sub)

        Assert.Equal({"試用期間の残りは 30 日です。|True"}, objShown)
        Assert.Equal("プリントマネージャ メインメニュー - [試用ユーザ]", strTitle)
        Assert.True(bolKey)
        Assert.False(bolSystem)
        ' The first start writes today as FIRST_USE_DATE.
        Assert.Equal(Today.ToString("yyyy-MM-dd"), Query("SELECT FIRST_USE_DATE FROM config_table").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CancellingTheTrialEndsTheProgram()
        Dim objShown As New List(Of String)

        Dim bolMenu As Boolean = False

        RunProgram(
            Sub()
                ' Cancel ends the program, so the main menu handler must never run.
                AnswerTrial(Function(f) f.cmdCancel, objShown)
                WhenShown(Of frmMainMenu)(
                    Sub(f)
                        bolMenu = True
                        f.Close()
                    End Sub)
            End Sub)

        Assert.Single(objShown)
        Assert.False(bolMenu)
    End Sub

    <Fact>
    Public Sub KeyInTheTrialDialogOpensTheLicenceFormThenEnds()
        Dim objShown As New List(Of String)
        Dim strRegistKey As String = String.Empty

        RunProgram(
            Sub()
                ' The key button opens the licence form. Its registration key is read and Back
                ' then leaves the form.
                AnswerTrial(Function(f) f.cmdKey, objShown)
                WhenShown(Of frmLicense)(
                    Sub(f)
                        strRegistKey = f.txtRegistKey.Text
                        f.cmdBack.PerformClick()
                    End Sub)
            End Sub)

        ' The registration key decrypts to the upper-case host name, so it is built from this
        ' machine's name.
        Assert.Equal(Dns.GetHostName().ToUpper(), New clsEncrypt().DecryptString(strRegistKey, "<ENCRYPTION_KEY>"))
    End Sub

    <Fact>
    Public Sub UsedUpTrialLetsNobodyContinue()
        Dim objShown As New List(Of String)
        ' Thirty days of use leave nothing, so the dialog shows the ended message and disables OK.
        Execute("UPDATE config_table SET FIRST_USE_DATE = DATE('NOW', 'LOCALTIME', '-30 days')")

        RunProgram(
            Sub()
                AnswerTrial(Function(f) f.cmdCancel, objShown)
            End Sub)

        Assert.Equal({"試用期間が終了しました。" & vbCrLf & "ライセンスキーを登録してください。|False"}, objShown)
    End Sub

    <Fact>
    Public Sub NoConfigRowShowsTheSystemErrorAndCloses()
        ' Without a config row the program shows the system error and closes.
        Execute("DELETE FROM config_table")

        RunProgram(
            Sub()
                AnswerMessage()
            End Sub)

        Assert.Equal({"システムエラーが発生しました。" & vbCrLf & "プログラムを終了します。"}, Messages)
    End Sub

    <Fact>
    Public Sub LicenceKeyThatDoesNotDecryptIsRefused()
        ' The form is created first. The handler fills and submits it when ShowDialog shows it.
        Dim objForm As New frmLicense
        WhenShown(Of frmLicense)(
            Sub(f)
                f.txtLicense.Text = "not a licence key"
                AnswerMessage()
                ' A key that does not decrypt is refused, and application_pc stays as it was.
                f.cmdEntry.PerformClick()
            End Sub)

        Assert.NotEqual(DialogResult.OK, objForm.ShowDialog())
        Assert.Equal({"入力されたライセンスキーが不正です。"}, Messages)
        Assert.Equal("", Query("SELECT application_pc FROM config_table").Rows(0)(0))
    End Sub

    ''' <summary>試用中の menu の キー：ライセンス登録画面が OK で閉じればメニューも閉じる。</summary>
    <Theory>
    <InlineData(DialogResult.OK, False)>
    <InlineData(DialogResult.Cancel, True)>
    Public Sub KeyButtonClosesTheMenuOnlyWhenTheLicenceIsAccepted(objResult As DialogResult, bolStays As Boolean)
        Dim bolOpen As Boolean
        RunProgram(
            Sub()
                AnswerTrial(Function(f) f.cmdOK, New List(Of String))
                WhenShown(Of frmMainMenu)(
                    Sub(f)
                        ' Setting DialogResult on a modal WinForms form closes it with that
                        ' result, which stands in for the user's choice.
                        WhenShown(Of frmLicense)(Sub(l) l.DialogResult = objResult)
                        f.cmdKey.PerformClick()
                        ' OK on the licence form closes the menu, while Cancel leaves it visible.
                        bolOpen = Not f.IsDisposed AndAlso f.Visible
                        ' A menu still open is closed here so that the program can end.
                        If bolOpen Then f.Close()
                    End Sub)
            End Sub)

        Assert.Equal(bolStays, bolOpen)
    End Sub

    <Fact>
    Public Sub LoginChecksTheUserMaster()
        Dim objForm As New frmLogin
        WhenShown(Of frmLogin)(
            Sub(f)
                f.txtUserID.Text = "ADMIN"
                f.txtPassword.Text = "wrong"
                AnswerMessage()
                ' The wrong password brings the error message. The nested handler then serves the
                ' next login form shown, and the assertions show ADMIN with an empty password is
                ' accepted.
                f.cmdOK.PerformClick()
                WhenShown(Of frmLogin)(
                    Sub(f2)
                        f2.txtPassword.Text = String.Empty
                        f2.cmdOK.PerformClick()
                    End Sub)
            End Sub)

        Assert.Equal(DialogResult.OK, objForm.ShowDialog())
        Assert.Equal({"ユーザIDまたはパスワードが正しくありません。"}, Messages)
        Assert.Equal("管理者", PrintManager.BasCommon.strUserName)
        Assert.True(PrintExecute.BasCommon.ADMIN_FLG)
        ' The SQLite helper also records the logged-in user's ID.
        Assert.Equal("ADMIN", PrintManager.BasCommon.objSQLite.USER_ID)
    End Sub

    <Fact>
    Public Sub EncryptionToolEncryptsAndDecryptsBack()
        Dim objForm As New frmEncript
        Dim strEncrypted As String = String.Empty
        Dim strUnchanged As String = String.Empty
        WhenShown(Of frmEncript)(
            Sub(f)
                f.txtSourceString.Text = "パスワード"
                f.txtKeyString.Text = "USER01"
                ' The text is encrypted with USER01 as the key. Decrypting with the source text
                ' cleared must restore it.
                f.cmdEncrypt.PerformClick()
                strEncrypted = f.txtEncriptString.Text
                f.txtSourceString.Text = String.Empty
                f.cmdDecrypt.PerformClick()
                ' With the key cleared, decrypting "x" must leave the source text unchanged.
                f.txtKeyString.Text = String.Empty
                f.txtEncriptString.Text = "x"
                f.cmdDecrypt.PerformClick()
                strUnchanged = f.txtSourceString.Text
                f.cmdQuit.PerformClick()
            End Sub)
        objForm.ShowDialog()

        Assert.NotEqual("パスワード", strEncrypted)
        Assert.Equal("パスワード", New clsEncrypt().DecryptString(strEncrypted, "USER01"))
        Assert.Equal("パスワード", strUnchanged)
    End Sub

    ''' <summary>メニューの各ボタンが一覧画面を開き、データベースの行を表示する（管理者向けの 3 つも）。</summary>
    <Theory>
    <InlineData("cmdDataFileViewer", "データファイル", "/tmp/PrintManager/Data/d.csv")>
    <InlineData("cmdPrintItemViewer", "印字項目名称", "請求先")>
    <InlineData("cmdReportViewer", "帳票名称", "レポート名０１")>
    <InlineData("cmdExcelOutputLayoutMaster", "レイアウト名称", "請求書")>
    <InlineData("cmdExcelOutputReport", "出力ファイル", "/tmp/PrintManager/Report/out.xlsx")>
    <InlineData("cmdSystemMaster", "システム名称", "試用システム")>
    <InlineData("cmdUserMaster", "ユーザ名", "管理者")>
    <InlineData("cmdConfigMaster", "設定値", "/tmp/PrintManager/Data/")>
    Public Sub MenuButtonsOpenTheirViewers(strButton As String, strColumn As String, strFirst As String)
        ' One row goes into each table, so every viewer has a first row to read.
        Execute("INSERT INTO data_file_table VALUES (1,'MONITOR','m.csv','DATA','d.csv','BACKUP','b.csv','ERROR','e.csv','LOG','l.log','',1,'False')")
        Execute("INSERT INTO PRINT_ITEM_MASTER VALUES ('P01','請求先','',1,'False')")
        Execute("INSERT INTO report_table VALUES ('TRIAL','TRIAL01','R01','レポート名０１','PDF','A4','0',0,0,1,'',1,'False')")
        Execute("INSERT INTO mail_merge_layout_master VALUES ('TRIAL','TRIAL01','L01','請求書','seikyu.xlsx','',1,'False')")
        Execute("INSERT INTO mail_merge_report_table VALUES ('TRIAL','TRIAL01','M01','請求書出力','REPORT','out.xlsx','LAYOUT','TRIAL','TRIAL01','L01',1,'',1,'False')")
        Dim objCells As String() = Nothing
        Dim strVisible As String() = Nothing

        RunProgram(
            Sub()
                AnswerTrial(Function(f) f.cmdOK, New List(Of String))
                WhenShown(Of frmMainMenu)(
                    Sub(f)
                        ' The predicate excludes the menu itself, so only the viewer opened by the
                        ' button is served.
                        WhenShown(Of frmBase)(
                            Sub(v)
                                ' The test waits for the grid to fill, because its rows may load
                                ' after the form is shown.
                                PumpUntil(Function() v.DataGridView1.Rows.Count > 0)
                                objCells = {v.DataGridView1.Rows(0).Cells(strColumn).Value.ToString()}
                                strVisible = v.DataGridView1.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.Name).ToArray()
                                v.cmdBack.PerformClick()
                            End Sub,
                            Function(v) v IsNot f)
                        ' Find with searchAllChildren True also searches nested containers, and
                        ' Single requires exactly one match.
                        Raise(f.Controls.Find(strButton, True).Single(), "Click")
                        f.Close()
                    End Sub)
            End Sub)

        Assert.Equal({strFirst}, objCells)
        Assert.Contains(strColumn, strVisible)
        ' Internal columns, those starting with INVALID_FLG or ending in _ORG, must be hidden.
        Assert.DoesNotContain(strVisible, Function(c) c.StartsWith("INVALID_FLG") OrElse c.EndsWith("_ORG"))
    End Sub

    <Fact>
    Public Sub InstalledCheckCountsAnUnresolvableProgIdAsNotInstalled()
        ' A ProgID that cannot be resolved counts as not installed.
        Assert.False(BasFunction.IsInstalledCheck("Word.Application"))
    End Sub

    <Fact>
    Public Sub FileNameTemplateTakesTheAddressAndLeavesAnUnclosedBrace()
        ' PC_NAME is set to this host so that [IP_ADDRESS] resolves to its address. The Task with
        ' a five-second wait makes a hang fail the test instead of blocking it.
        PrintExecute.BasCommon.objSQLite.PC_NAME = Dns.GetHostName()
        Dim objConvert As Task(Of String) = Task.Run(Function() BasFunction.ConvertFileName("[IP_ADDRESS]_{yyyy}_{MM"))

        Assert.True(objConvert.Wait(5000))
        ' The result must be an IPv4 address, then "_", the current year for {yyyy}, then "_{MM"
        ' kept as written because its brace is never closed.
        Assert.Matches("^\d+\.\d+\.\d+\.\d+_" & Today.Year & "_\{MM$", objConvert.Result)
    End Sub

    <Fact>
    Public Sub SetFontNameKeepsEachInstalledFontOnce()
        Dim objConfig As New clsConfigMaster
        objConfig.SetFontName()
        ' The second call must add no rows. The stored names must equal the distinct installed
        ' font names, one row each.
        objConfig.SetFontName()

        Dim strExpected As String() = New Drawing.Text.InstalledFontCollection().Families.Select(Function(f) f.Name).Distinct().OrderBy(Function(n) n).ToArray()
        Assert.NotEmpty(strExpected)
        Assert.Equal(strExpected, Query("SELECT CONFIG_VALUE FROM CONFIG_SUBMASTER WHERE CONFIG_KEY = 'FONT_NAME'").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).OrderBy(Function(n) n).ToArray())
    End Sub

End Class
