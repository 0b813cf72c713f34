Imports System.Drawing.Printing

''' <summary>
''' プリンタ。一覧はインストールされているプリンタ、既定のプリンタの変更は CUPS（lpoptions）で行う。
''' </summary>
Public Class clsPrinter

    ''' <summary>インストールされているプリンタ名（指定のプリンタが無ければ、それも加える）</summary>
    Friend Function GetPrinterList(ByVal avDefaultPrinter As String) As List(Of String)
        Dim objList As New List(Of String)

        ' InstalledPrinters lists the printer names known to the print system.
        For Each strPrinter As String In PrinterSettings.InstalledPrinters
            objList.Add(strPrinter)
        Next
        ' A saved printer that is no longer installed is appended, so it still appears as a
        ' choice. A null or empty name adds nothing.
        If Not String.IsNullOrEmpty(avDefaultPrinter) AndAlso Not objList.Contains(avDefaultPrinter) Then objList.Add(avDefaultPrinter)

        Return objList
    End Function

    ''' <summary>指定のプリンタを既定のプリンタにする。</summary>
    Friend Sub SetDefaultPrinter(ByVal avPrinterName As String)
        ' A null or empty name leaves the default printer unchanged.
        If String.IsNullOrEmpty(avPrinterName) Then Exit Sub

        ' lpoptions -d sets the default destination. Quoting keeps a printer name with spaces as
        ' one argument.
        Using objProcess As Process = Process.Start(New ProcessStartInfo("lpoptions", String.Format("-d ""{0}""", avPrinterName)) With {
                                                        .UseShellExecute = False, .RedirectStandardOutput = True})
            ' Reading the output to the end before WaitForExit keeps the child from blocking on a
            ' full output pipe.
            objProcess.StandardOutput.ReadToEnd()
            objProcess.WaitForExit()
        End Using
    End Sub

End Class
