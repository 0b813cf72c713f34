Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' PrintManager.db への接続は、どの画面・Base 派生クラスよりも先に用意する（PrintExecute のテーブルクラスと同じ接続）。
            BasCommon.objSQLite = Global.PrintExecute.BasCommon.objSQLite
            Me.MainForm = Global.PrintManager.frmMainMenu
        End Sub

        ''' <summary>
        ''' A main form that closes itself in Load (trial cancelled, licence form, system error) is
        ''' already disposed when Mono's Application.Run goes on to show it; the program then simply ends.
        ''' </summary>
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As ObjectDisposedException
            End Try
        End Sub
    End Class
End Namespace
