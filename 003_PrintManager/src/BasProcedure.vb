' Writes a string to a file in Shift_JIS, replacing or appending, and closes the writer in Finally
' even when the write fails.
Imports System.IO

Friend Module BasProcedure
    Friend Sub PutFile(ByVal avFileName As String,
                       ByVal avStringValue As String,
                       Optional ByVal avAppend As Boolean = False)

        Dim objStreamWrite As StreamWriter = Nothing

        Try
            ' With avAppend False an existing file is overwritten; a missing file is created.
            objStreamWrite = New StreamWriter(avFileName, avAppend, System.Text.Encoding.GetEncoding("shift_jis"))
            objStreamWrite.Write(avStringValue)
        Finally
            If objStreamWrite IsNot Nothing Then objStreamWrite.Close()
            objStreamWrite = Nothing
        End Try

    End Sub

End Module
