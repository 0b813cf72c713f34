Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストから画面を動かす補助。UI タイマーで画面が出るのを待って操作し、メッセージボックスの文言を記録して閉じる。
''' </summary>
Friend Module TestSupport

    ''' <summary>表示されたメッセージボックスの文言（古い順）</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Waits that have not fired yet, kept so that ResetScreens can stop any that a test never
    ''' reached.
    ''' </summary>
    Private ReadOnly Timers As New List(Of Timer)

    ''' <summary>
    ''' Captured once, so RecordCalls always prepends to the original PATH and repeated calls do not
    ''' stack directories.
    ''' </summary>
    Private ReadOnly OriginalPath As String = Environment.GetEnvironmentVariable("PATH")

    ''' <summary>型 T の画面が表示されたら、一度だけ avAction を実行する。</summary>
    Friend Sub WhenShown(Of T As Form)(ByVal avAction As Action(Of T), Optional ByVal avMatch As Func(Of T, Boolean) = Nothing)
        ' A WinForms Timer ticks on the UI thread's message loop, so it keeps polling even while a
        ' ShowDialog modal loop is running.
        Dim objTimer As New Timer With {.Interval = 50}
        Timers.Add(objTimer)
        AddHandler objTimer.Tick,
            Sub()
                Dim objForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(
                    Function(f) f.Visible AndAlso IsShown(f) AndAlso (avMatch Is Nothing OrElse avMatch(f)))
                If objForm Is Nothing Then Exit Sub
                ' The timer is stopped and removed before the action runs. The action may open its
                ' own modal dialog, and this keeps the handler from firing again during it, so
                ' each registration runs at most once.
                objTimer.Stop()
                Timers.Remove(objTimer)
                avAction(objForm)
            End Sub
        objTimer.Start()
    End Sub

    ''' <summary>Load を終えて Shown まで済んだ画面か（Mono の Form は Load 中から Visible になる）</summary>
    Private Function IsShown(ByVal avForm As Form) As Boolean
        ' Reads a private field of Mono's Form through reflection, so this depends on that field
        ' existing in the Form implementation in use.
        Return CBool(GetType(Form).GetField("shown_raised", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(avForm))
    End Function

    ''' <summary>前のテストで使われなかった待ち受けを止め、残った画面を閉じる。</summary>
    Friend Sub ResetScreens()
        For Each objTimer As Timer In Timers
            objTimer.Stop()
        Next
        Timers.Clear()
        ' OpenForms is copied first, because disposing a form removes it from the collection being
        ' enumerated.
        For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            objForm.Dispose()
        Next
        Messages.Clear()
        Environment.SetEnvironmentVariable("PATH", OriginalPath)
    End Sub

    ''' <summary>PATH の先頭に、引数を記録するだけの avCommand を置き、記録するファイルを返す（PATH は ResetScreens で戻る）。</summary>
    Friend Function RecordCalls(ByVal avCommand As String) As String
        ' A GUID makes a new directory for each call, so calls never share a log file.
        Dim strDir As String = Path.Combine(Path.GetTempPath(), avCommand & "-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        ' The script appends its arguments as one line to "called", so the file exists only after
        ' the command has run at least once.
        File.WriteAllText(Path.Combine(strDir, avCommand), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & strDir & "/called""" & vbLf)
        Process.Start("chmod", "+x " & strDir & "/" & avCommand).WaitForExit()
        ' Putting the stub directory first makes it found before any real command of the same
        ' name.
        Environment.SetEnvironmentVariable("PATH", strDir & ":" & OriginalPath)
        Return strDir & "/called"
    End Function

    ''' <summary>次のメッセージボックスの文言を Messages に残し、avResult で閉じる。</summary>
    Friend Sub AnswerMessage(Optional ByVal avResult As DialogResult = DialogResult.OK)
        WhenShown(Of Form)(
            Sub(f)
                ' Matches Mono's internal message box form by type name and reads its private text
                ' field. Setting DialogResult closes the modal box with avResult.
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = avResult
            End Sub,
            Function(f) f.GetType().Name = "MessageBoxForm")
    End Sub

    ''' <summary>
    ''' プログラムの起動と同じく My.Application で実行し、終了まで待つ。avSetup（画面の待ち受け）も含めて専用の
    ''' スレッドで動かすので、Mono で起動中に閉じた画面が残す終了要求は、そのスレッドとともに捨てられる。
    ''' </summary>
    Friend Sub RunProgram(ByVal avApplication As Func(Of ApplicationServices.WindowsFormsApplicationBase), ByVal avSetup As Action)
        ' Exceptions on the worker thread are stored, then rethrown wrapped on the test thread
        ' after Join, since they would not otherwise reach the test.
        Dim objError As Exception = Nothing
        Dim objThread As New Threading.Thread(
            Sub()
                Try
                    avSetup()
                    avApplication().Run(New String() {})
                Catch ex As Exception
                    objError = ex
                End Try
            End Sub)
        ' WinForms needs a single-threaded apartment thread.
        objThread.SetApartmentState(Threading.ApartmentState.STA)
        objThread.Start()
        objThread.Join()
        ' Mono が終了要求をこのスレッドにも送ることがあるので、ここで受け取っておく
        Application.DoEvents()
        If objError IsNot Nothing Then Throw New Exception("program failed", objError)
    End Sub

    ''' <summary>画面が開いたら avAction を実行して閉じる、として画面を開く。</summary>
    Friend Sub InViewer(Of T As Form)(ByVal avViewer As T, ByVal avAction As Action(Of T))
        ' The handler is registered before ShowDialog, which blocks. Close inside the handler ends
        ' the modal loop, and Using then disposes the form.
        WhenShown(Of T)(
            Sub(v)
                avAction(v)
                v.Close()
            End Sub)
        Using avViewer
            avViewer.ShowDialog()
        End Using
    End Sub

    ''' <summary>行の編集画面が開いたら項目を入れて保存する（保存できなければ閉じる）。</summary>
    Friend Sub WhenRowEdit(ByVal avFill As Action(Of PrintManager.frmRowEdit))
        WhenShown(Of PrintManager.frmRowEdit)(
            Sub(f)
                avFill(f)
                f.cmdSave.PerformClick()
                ' A save that fails validation leaves DialogResult as None, so Cancel closes the
                ' editor and the test does not hang on it.
                If f.DialogResult = DialogResult.None Then f.cmdCancel.PerformClick()
            End Sub)
    End Sub

    ''' <summary>グリッドの行を選ぶ。</summary>
    Friend Sub SelectRow(ByVal avGrid As DataGridView, ByVal intRow As Integer)
        ' The first visible cell is used, because a hidden cell cannot be made the CurrentCell.
        avGrid.CurrentCell = avGrid.Rows(intRow).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
    End Sub

    ''' <summary>グリッドの行をダブルクリックする。</summary>
    Friend Sub DoubleClickRow(ByVal avGrid As DataGridView, ByVal intRow As Integer)
        SelectRow(avGrid, intRow)
        ' Calls the grid's protected OnCellDoubleClick for column 0 of the row instead of
        ' simulating a mouse click.
        Raise(avGrid, "CellDoubleClick", New DataGridViewCellEventArgs(0, intRow))
    End Sub

    ''' <summary>グリッドの行を選んで削除ボタンを押し、確認に Yes と答える。</summary>
    Friend Sub DeleteRow(ByVal avGrid As DataGridView, ByVal intRow As Integer, ByVal avDelete As Button)
        SelectRow(avGrid, intRow)
        ' Registered before the click, because the delete confirmation is modal.
        AnswerMessage(DialogResult.Yes)
        avDelete.PerformClick()
    End Sub

    ''' <summary>グリッドの各行の、指定の列の値（| でつなぐ）</summary>
    Friend Function GridRows(ByVal avGrid As DataGridView, ParamArray strColumns() As String) As String()
        ' Every listed cell must hold a value, since Value.ToString is called on each one.
        Return avGrid.Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join("|", strColumns.Select(Function(c) r.Cells(c).Value.ToString()))).ToArray()
    End Function

    ''' <summary>SQL の結果の各行（| でつなぐ）</summary>
    Friend Function Values(ByVal strSQL As String) As String()
        ' DBNull joins as an empty string, which is why a NULL column shows up as "||" in the
        ' expected rows.
        Return Query(strSQL).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    ''' <summary>条件が満たされるまでメッセージを処理する。</summary>
    Friend Sub PumpUntil(ByVal avCondition As Func(Of Boolean), Optional ByVal avSeconds As Integer = 10)
        Dim dtmLimit As Date = Now.AddSeconds(avSeconds)
        Do Until avCondition()
            If Now > dtmLimit Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>コントロールの保護された On... イベントを起こす（クリック・ダブルクリックなど）。</summary>
    Friend Sub Raise(ByVal avControl As Object, ByVal avEvent As String, Optional ByVal avArgs As EventArgs = Nothing)
        ' Finds a non-public "On"+event method whose single parameter has the exact runtime type
        ' of the arguments. For example, DataGridViewCellEventArgs resolves to OnCellDoubleClick,
        ' and when no arguments are passed, EventArgs.Empty is used.
        avControl.GetType().GetMethod("On" & avEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing,
                                      {If(avArgs, EventArgs.Empty).GetType()}, Nothing).Invoke(avControl, {If(avArgs, EventArgs.Empty)})
    End Sub

    ''' <summary>起動コマンドと同じく、同梱のスキーマから新しい PrintManager.db を作る（sqlite3 PrintManager.db &lt; PrintManager.sql）。</summary>
    Friend Sub NewDatabase()
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        ' The old file is deleted first so that sqlite3 builds the schema into an empty database.
        ' WaitForExit ensures it is complete before any query runs.
        File.Delete(Path.Combine(strDir, "PrintManager.db"))
        Using objProcess As Process = Process.Start(New ProcessStartInfo("sh", "-c ""sqlite3 PrintManager.db < PrintManager.sql""") With {
                                                        .WorkingDirectory = strDir, .UseShellExecute = False})
            objProcess.WaitForExit()
        End Using
        PrintExecute.BasCommon.ADMIN_FLG = False
        ' PrintManager is given PrintExecute's connection, so the screens and Query/Execute all
        ' work on the same database.
        PrintManager.BasCommon.objSQLite = PrintExecute.BasCommon.objSQLite
        PrintManager.BasCommon.strUserName = String.Empty
        ' メニューの起動と同じく、フォント名と設定値を読んでおく
        Call New PrintManager.clsConfigMaster().SetFontName()
        PrintManager.BasCommon.objValueTable = PrintManager.BasCommon.objSQLite.GetDataTable(New PrintManager.clsConfigMaster().GetViewerSql())
        ' Clears waits, forms, messages and PATH left over from the previous test, since every
        ' test constructor calls this.
        ResetScreens()
    End Sub

    ''' <summary>
    ''' Parameters are passed straight to GetDataTable on the shared connection set up in
    ''' NewDatabase.
    ''' </summary>
    Friend Function Query(ByVal avSQL As String, ParamArray avParameters() As Object) As DataTable
        Return PrintExecute.BasCommon.objSQLite.GetDataTable(avSQL, avParameters)
    End Function

    Friend Sub Execute(ByVal avSQL As String, ParamArray avParameters() As Object)
        PrintExecute.BasCommon.objSQLite.Execute(avSQL, avParameters)
    End Sub

End Module
