' Fills a combo box with the paper sizes reported by the named printer, rebuilding the list from a
' short-lived print document's settings each time PrinterName is assigned.
Imports System.Drawing.Printing
Public Class cctPaperSizeDropDownList
    Inherits cctComboBox

    Dim _PrinterName As String = String.Empty
    Friend Property PrinterName() As String
        Get
            Return _PrinterName
        End Get
        Set(ByVal Value As String)
            _PrinterName = Value
            SetPaperSize()
        End Set
    End Property
    Private Sub SetPaperSize()
        Using objPrintDoc = New PrintDocument
            Items.Clear()
            ' Entries are PaperSize objects, so each one shows by its PaperName.
            Me.DisplayMember = "PaperName"

            objPrintDoc.PrinterSettings.PrinterName = _PrinterName

            For Each objpapersz As PaperSize In objPrintDoc.PrinterSettings.PaperSizes
                Items.Add(objpapersz)
            Next

        End Using
    End Sub
End Class
