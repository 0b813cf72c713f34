''' <summary>
''' A user-control row that shows a report name and a colored status label. It builds a list of
''' caption and folder pairs from the first row of a folder table, using either the data-file ID or
''' the mail-merge report key. Once the status is Printed or OnError, clicking the label opens a
''' folder selector dialog with that list. An error status is sticky: after OnError, a later Printed
''' status leaves the error display in place.
''' </summary>
Public Class uctPrintRecord
    Friend Enum StatusNum
        Accept
        Suspend
        Printing
        Printed
        OnError
    End Enum
    ''' <summary>
    ''' Set only by the OnError status. Nothing in the shown code clears it, so it stays true for
    ''' the life of the control.
    ''' </summary>
    Private IsError As Boolean = False
    Private OpenFolderFlg As Boolean = False
    ''' <summary>
    ''' Starts as Nothing and grows one slot at a time through ReDim Preserve. It stays Nothing if
    ''' no pair is found.
    ''' </summary>
    Private Folders As frmFolderSelector.FolderStruction() = Nothing

    Friend Sub New(Optional ByVal avReportName As String = "")
        InitializeComponent()
        lblReportName.Text = avReportName

    End Sub

    Friend WriteOnly Property DataFileID As String
        Set(value As String)
            Dim keys As New clsDataFileTable.KeysStructure
            Dim dtFolders As DataTable = Nothing
            Dim lngIdx As Integer = 0
            Dim lngCnt As Integer = 0

            Try

                Dim objDataFile As New clsDataFileTable()

                keys.DATA_FILE_ID = value
                dtFolders = objDataFile.GetFolderList(keys)

                If dtFolders IsNot Nothing AndAlso dtFolders.Rows.Count > 0 Then
                    ' Reads five caption/folder column pairs (columns 0 to 9) from the first row
                    ' only. For lngIdx = 2, column 4 is the caption and column 5 is the folder
                    ' name.
                    For lngIdx = 0 To 4
                        ' A pair is kept only when its folder column is not DBNull. Skipped pairs
                        ' leave no gap because lngCnt advances only on a match.
                        If Not IsDBNull(dtFolders.Rows(0)(lngIdx * 2 + 1)) Then
                            ReDim Preserve Folders(lngCnt)
                            Folders(lngCnt).Caption = dtFolders.Rows(0)(lngIdx * 2).ToString()
                            Folders(lngCnt).FolderName = dtFolders.Rows(0)(lngIdx * 2 + 1).ToString
                            lngCnt += 1
                        End If
                    Next
                End If

            Finally

            End Try
        End Set
    End Property

    Friend WriteOnly Property ReportCode As clsMailMergeReportTable.KeysStructure
        Set(value As clsMailMergeReportTable.KeysStructure)
            Dim dtFolders As DataTable = Nothing
            Dim lngIdx As Integer = 0
            Dim lngCnt As Integer = 0

            Try

                Dim objMailMerge As New clsMailMergeReportTable()

                dtFolders = objMailMerge.GetFolderList(value)

                If dtFolders IsNot Nothing AndAlso dtFolders.Rows.Count > 0 Then
                    ' Same layout as DataFileID but with seven pairs, so columns 0 to 13 are read.
                    For lngIdx = 0 To 6
                        If Not IsDBNull(dtFolders.Rows(0)(lngIdx * 2 + 1)) Then
                            ReDim Preserve Folders(lngCnt)
                            Folders(lngCnt).Caption = dtFolders.Rows(0)(lngIdx * 2).ToString()
                            Folders(lngCnt).FolderName = dtFolders.Rows(0)(lngIdx * 2 + 1).ToString
                            lngCnt += 1
                        End If
                    Next
                End If

            Finally

            End Try
        End Set
    End Property

    Private _Status As StatusNum = StatusNum.Accept
    Friend WriteOnly Property Status As StatusNum
        Set(value As StatusNum)
            _Status = value

            Select Case value
                Case StatusNum.Accept
                    lblStatus.Text = "再開"
                    lblStatus.ForeColor = Color.White
                    lblStatus.BackColor = Color.DarkBlue
                Case StatusNum.Suspend
                    lblStatus.Text = "停止"
                    lblStatus.ForeColor = Color.White
                    lblStatus.BackColor = Color.DarkRed
                Case StatusNum.Printing
                    lblStatus.Text = "印刷中"
                    lblStatus.ForeColor = Color.Red
                    lblStatus.BackColor = Color.Yellow
                Case StatusNum.Printed
                    ' Exiting here keeps the error text and colors when Printed arrives after
                    ' OnError.
                    If IsError = True Then
                        Exit Select
                    End If
                    lblStatus.Text = "印刷済"
                    lblStatus.ForeColor = Color.DarkBlue
                    lblStatus.BackColor = Color.LightGray
                Case StatusNum.OnError
                    lblStatus.Text = "エラー"
                    lblStatus.ForeColor = Color.Yellow
                    lblStatus.BackColor = Color.Red
                    IsError = True
            End Select
            ' Repaints immediately rather than waiting for the next paint message, so the new
            ' status shows at once.
            Me.Refresh()
        End Set
    End Property

    Private Sub lblStatus_Click(sender As Object, e As EventArgs) Handles lblStatus.Click
        Try

            ' The dialog opens only for finished states. Clicks in any other state do nothing.
            If (_Status = StatusNum.Printed OrElse _Status = StatusNum.OnError) Then
                If OpenFolderFlg = False Then
                    OpenFolderFlg = True
                End If
                ' The dialog gets the same array reference, which may be Nothing if no folders
                ' were loaded.
                Dim frm As New frmFolderSelector With {
                    .ReportName = lblReportName.Text,
                    .Folders = Folders
                }
                frm.ShowDialog()
                ' The form is disposed after the modal dialog closes.
                frm.Dispose()
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
