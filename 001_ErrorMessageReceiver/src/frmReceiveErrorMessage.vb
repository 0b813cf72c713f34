Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class frmReceiveErrorMessage
  Dim udpClientR As UdpClient = Nothing

  Private Sub frmReceiveErrorMessage_Load(sender As Object, e As EventArgs) Handles Me.Load
    Dim port_num As Integer = 2001
    Dim msg As String = String.Empty

    Try
      If Integer.TryParse(My.Settings.RECEIVE_PORT, port_num) = False Then
        ' ポート番号の入力を求める
        msg = "ポート番号を入力してください。"
        If Integer.TryParse(InputBox(msg, Me.Text, "2001"), port_num) = False OrElse port_num <= IPEndPoint.MinPort OrElse port_num > IPEndPoint.MaxPort Then
          ' キャンセルorエラー入力時は、終了
          msg = "入力したポート番号が不正です。" & vbCrLf & "プログラムを終了します。"
          Exit Try
        End If
        msg = String.Empty
        ' 入力されたポート番号を保存
        My.Settings.RECEIVE_PORT = port_num
        My.Settings.Save()
      End If

      lblPort.Text = port_num.ToString()

      Dim localEP As New IPEndPoint(IPAddress.Any, port_num)
      ' Binds on every local address; if the port is already in use this throws and the general
      ' error path closes the form. Exclusive use keeps a second bind on the port from succeeding.
      udpClientR = New UdpClient(AddressFamily.InterNetwork) With {.ExclusiveAddressUse = True}
      udpClientR.Client.Bind(localEP)
      udpClientR.BeginReceive(AddressOf ReceiveCallback, udpClientR)
      TopMost = True

    Catch ex As Exception
      msg = "原因不明のエラーが発生しました。" & vbCrLf & "プログラムを終了します。"
    End Try

    ' A non-empty message means startup failed, so the form closes and the application ends with
    ' it.
    If String.IsNullOrEmpty(msg) = False Then
      MessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Me.Close()
      Exit Sub
    End If
  End Sub

  Private Sub ReceiveCallback(ar As IAsyncResult)
    Dim udpC As UdpClient = CType(ar.AsyncState, UdpClient)

    Dim remoteEP As IPEndPoint = Nothing
    Dim rcvBytes As Byte()

    Try
      rcvBytes = udpC.EndReceive(ar, remoteEP)
    Catch ex As System.Net.Sockets.SocketException
      Console.WriteLine("受信エラー({0}/{1})", _
          ex.Message, ex.ErrorCode)
      ' Returning without calling BeginReceive again stops all further receiving.
      Exit Sub
    Catch ex As ObjectDisposedException
      Console.WriteLine("Socketは閉じられています。")
      Exit Sub
    End Try

    Dim rcvMsg As String = Encoding.UTF8.GetString(rcvBytes)
    Dim sendStr As String
    sendStr = String.Format("{0} {1}", DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"), rcvMsg)
    ' This callback runs off the UI thread, so the text and the window state are handed to the
    ' form's thread with BeginInvoke.
    RichTextBox1.BeginInvoke(New Action(Of String)(AddressOf ShowReceivedString), sendStr)

    Me.BeginInvoke(New Action(Sub() Me.WindowState = FormWindowState.Normal))

    ' Re-arming after each datagram keeps the listener going; if this is skipped, only the first
    ' message is ever shown.
    udpC.BeginReceive(AddressOf ReceiveCallback, udpC)
  End Sub

  ''' <summary>
  ''' 受信した文字列をTextBoxに表示する。
  ''' </summary>
  ''' <param name="str">表示する文字列</param>
  Private Sub ShowReceivedString(ByVal str As String)
    ' Prepending keeps the newest message at the top.
    RichTextBox1.Text = str & ControlChars.NewLine & RichTextBox1.Text
  End Sub

  Private Sub frmReceiveErrorMessage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    'Closeする
    If udpClientR IsNot Nothing Then
      ' Closing the client ends the pending receive, which then reaches the
      ' ObjectDisposedException branch in ReceiveCallback.
      udpClientR.Close()
    End If
  End Sub

  Private Sub StatusStrip1_DoubleClick(sender As Object, e As EventArgs) Handles StatusStrip1.DoubleClick
    Dim port_num As Integer = 2001
    Dim msg As String = String.Empty
    Dim icon As MessageBoxIcon = MessageBoxIcon.None

    Try
      ' ポート番号の入力を求める
      msg = "ポート番号を入力してください。"
      If Integer.TryParse(InputBox(msg, Me.Text, lblPort.Text), port_num) = False OrElse port_num <= IPEndPoint.MinPort OrElse port_num > IPEndPoint.MaxPort Then
        ' キャンセルorエラー入力時は、終了
        msg = "入力したポート番号が不正です。" & vbCrLf & "プログラムを終了します。"
        Exit Try
      End If
      msg = String.Empty
      ' 入力されたポート番号を保存
      My.Settings.RECEIVE_PORT = port_num
      My.Settings.Save()

    Catch ex As Exception
      msg = "原因不明のエラーが発生しました。" & vbCrLf & "プログラムを終了します。"
    End Try

    If String.IsNullOrEmpty(msg) = False Then
      icon = MessageBoxIcon.Error
    Else
      msg = "ポート番号の変更を行いました。" & vbCrLf & "一旦プログラムを終了します。"
      icon = MessageBoxIcon.Information
    End If

    MessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, icon)
    ' The new port only takes effect on the next start because the socket is bound only in
    ' frmReceiveErrorMessage_Load.
    Me.Close()

  End Sub
End Class
