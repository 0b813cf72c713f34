Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストから画面を動かす補助。UI タイマーで画面が出るのを待って操作し、メッセージボックスの文言を記録して閉じる。
''' </summary>
Friend Module TestSupport

    ''' <summary>表示されたメッセージボックスの文言（古い順）</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>型 T の画面が表示されたら、一度だけ avAction を実行する。</summary>
    Friend Sub WhenShown(Of T As Form)(ByVal avAction As Action(Of T), Optional ByVal avMatch As Func(Of T, Boolean) = Nothing)
        Dim objTimer As New Timer With {.Interval = 50}
        AddHandler objTimer.Tick,
            Sub()
                Dim objForm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(
                    Function(f) f.Visible AndAlso (avMatch Is Nothing OrElse avMatch(f)))
                If objForm Is Nothing Then Exit Sub
                objTimer.Stop()
                objTimer.Dispose()
                avAction(objForm)
            End Sub
        objTimer.Start()
    End Sub

    ''' <summary>次のメッセージボックスの文言を Messages に残し、avResult で閉じる。</summary>
    Friend Sub AnswerMessage(Optional ByVal avResult As DialogResult = DialogResult.OK)
        WhenShown(Of Form)(
            Sub(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = avResult
            End Sub,
            Function(f) f.GetType().Name = "MessageBoxForm")
    End Sub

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
        avControl.GetType().GetMethod("On" & avEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing,
                                      {If(avArgs, EventArgs.Empty).GetType()}, Nothing).Invoke(avControl, {If(avArgs, EventArgs.Empty)})
    End Sub

    ''' <summary>起動コマンドと同じく、同梱のスキーマから新しい PrintManager.db を作る（sqlite3 PrintManager.db &lt; PrintManager.sql）。</summary>
    Friend Sub NewDatabase()
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        File.Delete(Path.Combine(strDir, "PrintManager.db"))
        Using objProcess As Process = Process.Start(New ProcessStartInfo("sh", "-c ""sqlite3 PrintManager.db < PrintManager.sql""") With {
                                                        .WorkingDirectory = strDir, .UseShellExecute = False})
            objProcess.WaitForExit()
        End Using
        PrintExecute.BasCommon.ADMIN_FLG = False
        Messages.Clear()
    End Sub

    Friend Function Query(ByVal avSQL As String, ParamArray avParameters() As Object) As DataTable
        Return PrintExecute.BasCommon.objSQLite.GetDataTable(avSQL, avParameters)
    End Function

    Friend Sub Execute(ByVal avSQL As String, ParamArray avParameters() As Object)
        PrintExecute.BasCommon.objSQLite.Execute(avSQL, avParameters)
    End Sub

End Module
