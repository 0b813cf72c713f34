Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports ErrorMessageReceiver

Public Class ErrorMessageReceiverTests

    ''' <summary>
    ''' Settings is the receiver program's shared default settings object, so a value written here
    ''' is the value the program reads when it starts.
    ''' </summary>
    Private Shared ReadOnly Settings As ErrorMessageReceiver.My.MySettings = ErrorMessageReceiver.My.MySettings.Default

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so ResetScreens runs once before
    ''' each test.
    ''' </summary>
    Public Sub New()
        ResetScreens()
    End Sub

    ''' <summary>
    ''' Binding to port 0 makes the operating system choose an unused UDP port. The socket closes
    ''' when the Using block ends, so the program under test can then bind the same number.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Using objClient As New UdpClient(0)
            Return CType(objClient.Client.LocalEndPoint, IPEndPoint).Port
        End Using
    End Function

    ''' <summary>
    ''' The factory creates the receiver's application object. avSetup carries the handlers this
    ''' test needs for the forms that the program will show.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal avSetup As Action)
        TestSupport.RunProgram(Function() New ErrorMessageReceiver.My.MyApplication(), avSetup)
    End Sub

    <Fact>
    Public Sub ShowsEachDatagramNewestFirstWithItsTime()
        Dim intPort As Integer = FreePort()
        Dim strPort As String = String.Empty
        Dim strLines As String() = Nothing
        Dim objState As FormWindowState
        ' The port is stored before the program starts, because the form shows the port it was
        ' given in lblPort.
        Settings.RECEIVE_PORT = intPort

        RunProgram(
            Sub()
                WhenShown(Of frmReceiveErrorMessage)(
                    Sub(f)
                        strPort = f.lblPort.Text
                        ' Each send waits until its text appears before the next send. This fixes
                        ' the arrival order that the newest-first assertions depend on.
                        Using objSender As New UdpClient()
                            objSender.Send(Encoding.UTF8.GetBytes("印刷エラー１"), Encoding.UTF8.GetByteCount("印刷エラー１"), "127.0.0.1", intPort)
                            PumpUntil(Function() f.RichTextBox1.Text.Contains("印刷エラー１"))
                            objSender.Send(Encoding.UTF8.GetBytes("印刷エラー２"), Encoding.UTF8.GetByteCount("印刷エラー２"), "127.0.0.1", intPort)
                            PumpUntil(Function() f.RichTextBox1.Text.Contains("印刷エラー２"))
                        End Using
                        ' The lines and the window state are read before Close, while the form
                        ' still exists.
                        strLines = f.RichTextBox1.Lines
                        objState = f.WindowState
                        f.Close()
                    End Sub)
            End Sub)

        Assert.Equal(intPort.ToString(), strPort)
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d 印刷エラー２$", strLines(0))
        Assert.Matches("^\d{4}/\d\d/\d\d \d\d:\d\d:\d\d 印刷エラー１$", strLines(1))
        ' The window must stay Normal after messages arrive.
        Assert.Equal(FormWindowState.Normal, objState)
    End Sub

    <Fact>
    Public Sub PortInUseShowsTheErrorAndEnds()
        ' ExclusiveAddressUse plus a bind to port 0 holds a port that the receiver then cannot
        ' bind, which drives its start-up failure path.
        Using objOther As New UdpClient(AddressFamily.InterNetwork) With {.ExclusiveAddressUse = True}
            objOther.Client.Bind(New IPEndPoint(IPAddress.Any, 0))
            Settings.RECEIVE_PORT = CType(objOther.Client.LocalEndPoint, IPEndPoint).Port
            ' The list is cleared so that only the message boxes from this run are compared.
            Messages.Clear()
            RunProgram(
                Sub()
                    AnswerMessage()
                End Sub)
        End Using

        ' The whole list must equal this one text, so an extra message box also fails the test.
        Assert.Equal({"原因不明のエラーが発生しました。" & vbCrLf & "プログラムを終了します。"}, Messages)
    End Sub

    <Theory>
    <InlineData("2345", "ポート番号の変更を行いました。" & vbCrLf & "一旦プログラムを終了します。", True)>
    <InlineData("abc", "入力したポート番号が不正です。" & vbCrLf & "プログラムを終了します。", False)>
    <InlineData("70000", "入力したポート番号が不正です。" & vbCrLf & "プログラムを終了します。", False)>
    Public Sub DoubleClickOnTheStatusBarAsksForAPort(strInput As String, strMessage As String, bolSaved As Boolean)
        Settings.RECEIVE_PORT = FreePort()
        Dim intFirst As Integer = Settings.RECEIVE_PORT
        ' Save stores the starting port. Reload after the run then shows whether the program saved
        ' a new one.
        Settings.Save()
        Messages.Clear()
        RunProgram(
            Sub()
                WhenShown(Of frmReceiveErrorMessage)(
                    Sub(f)
                        ' The predicate picks the input dialog as a form that is not the main form
                        ' but has the same caption.
                        WhenShown(Of Form)(
                            Sub(objInput)
                                ' The dialog must hold exactly one TextBox and exactly one button
                                ' captioned OK, otherwise Single throws.
                                objInput.Controls.OfType(Of TextBox)().Single().Text = strInput
                                ' The answer is set up before OK, because OK leads to the message
                                ' box.
                                AnswerMessage()
                                objInput.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                            End Sub,
                            Function(objInput) objInput IsNot f AndAlso objInput.Text = f.Text)
                        Raise(f.StatusStrip1, "DoubleClick")
                    End Sub)
            End Sub)

        Assert.Equal({strMessage}, Messages)
        Settings.Reload()
        ' Only "2345" is stored. "abc" is not a number and 70000 is above the UDP maximum of
        ' 65535, so both leave the first port saved.
        Assert.Equal(If(bolSaved, CInt(strInput), intFirst), Settings.RECEIVE_PORT)
        ' Reset returns the stored settings to their defaults, so the saved port does not carry
        ' into other tests.
        Settings.Reset()
    End Sub

End Class
