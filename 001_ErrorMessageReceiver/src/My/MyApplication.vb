Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' A main form that closes itself in Load (the port cannot be opened) is already disposed
        ''' when Mono's Application.Run goes on to show it; the program then simply ends.
        ''' </summary>
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As ObjectDisposedException
            End Try
        End Sub
    End Class
End Namespace
