''' <summary>
''' 印刷レコードのフォルダ選択。選んだフォルダをデスクトップの既定の処理で開く。
''' </summary>
Public Class frmFolderSelector

    ''' <summary>フォルダ（表示名とフォルダ名）</summary>
    Friend Structure FolderStruction
        ''' <summary>
        ''' Text shown for this entry in lstFolder.
        ''' </summary>
        Friend Caption As String
        ''' <summary>
        ''' Path handed to the desktop when this entry is opened.
        ''' </summary>
        Friend FolderName As String
    End Structure

    Friend Property ReportName As String = String.Empty

    ''' <summary>
    ''' Must be set before the form loads. List index i displays Folders(i), and cmdOpen_Click
    ''' relies on that match.
    ''' </summary>
    Friend Property Folders As FolderStruction() = Nothing

    Private Sub frmFolderSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblReportName.Text = ReportName
        lstFolder.Items.Clear()
        ' With no folders the list stays empty, so opening does nothing.
        If Folders Is Nothing Then Exit Sub
        For Each objFolder As FolderStruction In Folders
            lstFolder.Items.Add(objFolder.Caption)
        Next
    End Sub

    ''' <summary>
    ''' The button and a double-click on the list share this handler.
    ''' </summary>
    Private Sub cmdOpen_Click(sender As Object, e As EventArgs) Handles cmdOpen.Click, lstFolder.DoubleClick
        If lstFolder.SelectedIndex < 0 Then Exit Sub
        Dim strFolder As String = Folders(lstFolder.SelectedIndex).FolderName
        ' Mono のシェル実行はデスクトップの既定の処理に渡らないので、Unix では xdg-open に渡す。
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Quoting the folder keeps a path that contains spaces as one xdg-open argument.
            Process.Start("xdg-open", """" & strFolder & """")
        Else
            Process.Start(strFolder)
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
