' Shows printers in a combo box filled from objPrinter.GetPrinterList, and hands the selected name
' to objPrinter.SetDefaultPrinter. The IsLocked flag is raised around programmatic changes to the
' data source or text, so the SelectedIndexChanged handler skips those changes.
Imports System.Drawing.Printing
Imports System.Management
Public Class cctPrinterDropDownList
    Inherits cctComboBox
    Dim IsLocked As Boolean = False
    Dim objPrinter As clsPrinter = New clsPrinter

    Public Sub New()
    End Sub
    Dim _DefaultPrinter As String = String.Empty
    Friend Property DefaultPrinter() As String
        Get
            Return _DefaultPrinter
        End Get
        Set(ByVal Value As String)
            _DefaultPrinter = Value
            IsLocked = True
            SetDefaultPrinter(Value)
            IsLocked = False
        End Set
    End Property

    Friend Sub SetPrinterName()
        IsLocked = True
        Me.DataSource = Nothing
        Items.Clear()

        Me.DataSource = objPrinter.GetPrinterList(_DefaultPrinter)
        Me.Text = _DefaultPrinter
        IsLocked = False
    End Sub

    Friend Sub SetDefaultPrinter(avDefaultPrinter As String)
        objPrinter.SetDefaultPrinter(avDefaultPrinter)
        IsLocked = True
        Me.Text = avDefaultPrinter
        IsLocked = False

    End Sub

    Private Sub Me_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        If IsLocked Then Exit Sub
        ' An index of -1 means no entry is selected, so there is no printer to pass on.
        If Me.SelectedIndex = -1 Then Exit Sub
        Me.SetDefaultPrinter(Me.Text)
    End Sub
End Class
