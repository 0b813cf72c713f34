Imports PrintManager

''' <summary>システムマスタ・ユーザマスタ・環境設定マスタの追加・修正・削除</summary>
Public Class MasterTests

    ''' <summary>
    ''' Each test starts from a new database. That database already holds rows such as system TRIAL
    ''' and user ADMIN, which the duplicate checks collide with.
    ''' </summary>
    Public Sub New()
        NewDatabase()
    End Sub

    ''' <summary>
    ''' The editor handler is set up first, then the double-click opens the editor on that row.
    ''' </summary>
    Private Shared Sub EditRow(ByVal avGrid As DataGridView, ByVal intRow As Integer, ByVal avFill As Action(Of frmRowEdit))
        WhenRowEdit(avFill)
        DoubleClickRow(avGrid, intRow)
    End Sub

    ''' <summary>
    ''' bolInvalid defaults to False, so rows are valid unless a caller asks otherwise.
    ''' </summary>
    Private Shared Sub Fill(ByVal f As frmRowEdit, ByVal strCode As String, ByVal strName As String, Optional ByVal bolInvalid As Boolean = False)
        f.txtCode.Text = strCode
        f.txtName.Text = strName
        f.chkInvalid.Checked = bolInvalid
    End Sub

    <Fact>
    Public Sub SystemsAndSubSystemsAreMaintained()
        Dim strSystems As String() = Nothing
        Dim strAdded As String() = Nothing
        Dim strSubSystems As String() = Nothing

        InViewer(New frmSystemViewer,
            Sub(v)
                WhenRowEdit(Sub(f) Fill(f, "SALES", "販売"))
                v.cmdAdd.PerformClick()
                WhenRowEdit(Sub(f) Fill(f, "STOCK", "在庫"))
                v.cmdAdd.PerformClick()
                ' TRIAL is already in the database, so this add is refused and the answered
                ' message is the duplicate-code text.
                WhenRowEdit(Sub(f) Fill(f, "TRIAL", "重複"))
                AnswerMessage()
                v.cmdAdd.PerformClick()
                EditRow(v.DataGridView1, 0, Sub(f) f.txtName.Text = "販売管理")
                ' The rows sort by code as SALES, STOCK, TRIAL. Deleting row 1 removes STOCK,
                ' leaving the two rows that are asserted.
                DeleteRow(v.DataGridView1, 1, v.cmdDelete)
                strSystems = GridRows(v.DataGridView1, "コード", "システム名称", "無効")

                ' Selecting SALES makes the subsystem buttons work on that system's subsystems.
                SelectRow(v.DataGridView1, 0)
                WhenRowEdit(Sub(f) Fill(f, "S01", "受注"))
                v.cmdSubAdd.PerformClick()
                ' S02 is added with its invalid box ticked, so its grid cell reads as invalid.
                WhenRowEdit(Sub(f) Fill(f, "S02", "出荷", True))
                v.cmdSubAdd.PerformClick()
                strAdded = GridRows(v.DataGridView2, "コード", "サブシステム名称", "無効")
                ' S01's order becomes 5. The final list keeps S01, so after the change S02 sits in
                ' row 0 and the delete removes S02.
                EditRow(v.DataGridView2, 0, Sub(f) f.numOrder.Value = 5)
                DeleteRow(v.DataGridView2, 0, v.cmdSubDelete)
                strSubSystems = GridRows(v.DataGridView2, "コード", "サブシステム名称", "順序")
            End Sub)

        Assert.Equal({"SALES|販売管理|有効", "TRIAL|試用システム|有効"}, strSystems)
        Assert.Equal({"S01|受注|有効", "S02|出荷|無効"}, strAdded)
        Assert.Equal({"S01|受注|5"}, strSubSystems)
        ' The list holds one duplicate message and one delete prompt for each DeleteRow.
        Assert.Equal({"このコードは既に登録されています。", "選択した行を削除しますか？", "選択した行を削除しますか？"}, Messages)
    End Sub

    <Fact>
    Public Sub UsersAreMaintainedAndCanLogIn()
        Dim strUsers As String() = Nothing
        Dim strCaptions As String = Nothing

        InViewer(New frmUserViewer,
            Sub(v)
                WhenRowEdit(Sub(f)
                                Fill(f, "USER01", "山田")
                                f.txtValue.Text = "pass1"
                            End Sub)
                ' USER01 is stored with password pass1, which a later edit replaces.
                v.cmdAdd.PerformClick()
                WhenRowEdit(Sub(f)
                                Fill(f, "USER02", "鈴木", True)
                                f.chkAdmin.Checked = True
                            End Sub)
                v.cmdAdd.PerformClick()
                ' ADMIN already exists, so this add is refused.
                WhenRowEdit(Sub(f) Fill(f, "ADMIN", "重複"))
                AnswerMessage()
                v.cmdAdd.PerformClick()
                ' Rows sort as ADMIN, USER01, USER02. Row 1 is USER01, whose new password pass2 is
                ' later used to log in.
                EditRow(v.DataGridView1, 1, Sub(f) f.txtValue.Text = "pass2")
                ' Row 2 is USER02, saved with both admin and invalid ticked. The captions of the
                ' two checkboxes are read from its editor.
                EditRow(v.DataGridView1, 2, Sub(f)
                                                f.chkAdmin.PerformLayout()
                                                f.chkInvalid.PerformLayout()
                                                strCaptions = f.chkAdmin.Text & "|" & f.chkInvalid.Text
                                            End Sub)
                ' USER02 is deleted, which leaves ADMIN and USER01.
                DeleteRow(v.DataGridView1, 2, v.cmdDelete)
                strUsers = GridRows(v.DataGridView1, "ユーザID", "ユーザ名", "権限")
            End Sub)

        Assert.Equal({"ADMIN|管理者|管理者", "USER01|山田|一般"}, strUsers)
        Assert.Equal("管理者|無効", strCaptions)
        Assert.Equal("このコードは既に登録されています。", Messages(0))

        ' The form is created before its handler is set up, and ShowDialog then triggers the
        ' handler.
        Dim objLogin As New frmLogin
        WhenShown(Of frmLogin)(
            Sub(f)
                f.txtUserID.Text = "USER01"
                f.txtPassword.Text = "pass2"
                f.cmdOK.PerformClick()
            End Sub)
        Assert.Equal(DialogResult.OK, objLogin.ShowDialog())
        ' A successful login fills the user name in PrintManager.BasCommon and the admin flag in
        ' PrintExecute.BasCommon. USER01 is not an admin, so the flag is False.
        Assert.Equal("山田", PrintManager.BasCommon.strUserName)
        Assert.False(PrintExecute.BasCommon.ADMIN_FLG)
    End Sub

    <Fact>
    Public Sub DirectoriesAddedInTheConfigMasterReachTheDataFileDialog()
        Dim strConfig As String() = Nothing
        Dim strDirectories As String() = Nothing

        InViewer(New frmConfigViewer,
            Sub(v)
                WhenRowEdit(Sub(f)
                                Fill(f, "DIRECTORY", "入力")
                                f.txtSubCode.Text = "INPUT"
                                f.txtValue.Text = "/srv/in/"
                            End Sub)
                v.cmdAdd.PerformClick()
                WhenRowEdit(Sub(f)
                                Fill(f, "DIRECTORY", "出力")
                                f.txtSubCode.Text = "OUTPUT"
                                f.txtValue.Text = "/srv/out/"
                            End Sub)
                v.cmdAdd.PerformClick()
                ' DIRECTORY/DATA already exists, so this third add gets the duplicate message.
                WhenRowEdit(Sub(f)
                                Fill(f, "DIRECTORY", "重複")
                                f.txtSubCode.Text = "DATA"
                            End Sub)
                AnswerMessage()
                v.cmdAdd.PerformClick()
                ' After the two adds, row 7 holds INPUT and row 8 holds OUTPUT. This edits INPUT's
                ' path and deletes OUTPUT, which the later checks confirm.
                EditRow(v.DataGridView1, 7, Sub(f) f.txtValue.Text = "/srv/input/")
                DeleteRow(v.DataGridView1, 8, v.cmdDelete)
                ' Take(9) keeps the first nine rows. Eight of them hold a path containing "/".
                strConfig = GridRows(v.DataGridView1, "サブ設定キー", "設定値").Take(9).ToArray()
            End Sub)

        WhenShown(Of frmDataFileEdit)(
            Sub(f)
                ' The combo's items are DataRowView rows, and their DisplayMember column holds the
                ' directory paths.
                strDirectories = f.cboDataDirectory.Items.Cast(Of DataRowView)().Select(Function(r) r("DisplayMember").ToString()).ToArray()
                f.Close()
            End Sub)
        ' The data file edit form opens after the handler is set up. The handler reads the
        ' directory list and closes the form, so ShowDialog returns.
        Using objEdit As New frmDataFileEdit(0)
            objEdit.ShowDialog()
        End Using

        Assert.Equal("INPUT|/srv/input/", strConfig(7))
        Assert.Equal(8, strConfig.Count(Function(c) c.Contains("/")))
        Assert.Equal("このコードは既に登録されています。", Messages(0))
        Assert.Contains("/srv/input/", strDirectories)
        Assert.DoesNotContain("/srv/out/", strDirectories)
        ' ConfigStringValue reads the same stored value that the viewer edited.
        Assert.Equal("/srv/input/", BasFunction.ConfigStringValue("DIRECTORY", "INPUT"))
    End Sub

End Class
