''' <summary>
''' Maps a font style integer onto four check boxes and back, and previews the checked combination
''' on a sample label. Setting the property splits the integer into flags from largest to smallest
''' and checks the matching boxes; reading it rebuilds the flags from the boxes. Each box's change
''' handler recomputes the style into the shared field and rebuilds the label font with it, keeping
''' the font's name and size.
''' </summary>
Public Class uctFontStyle
    ''' <summary>
    ''' Holds the last style built by GetFontStyle; the check-box handlers read it right after
    ''' calling that function.
    ''' </summary>
    Private objFontStyle As Drawing.FontStyle = Drawing.FontStyle.Regular

    Friend Property FontStyle As Integer
        Get
            Return GetFontStyle()
        End Get
        Set(ByVal avValue As Integer)
            SetFontStyle(avValue)
        End Set
    End Property

    Private Function GetFontStyle() As Integer
        ' Starts from Regular, which is zero, so each checked box adds its flag by OR; for
        ' example, Bold and Underline give 1 Or 4 = 5.
        objFontStyle = Drawing.FontStyle.Regular

        If chkBOLD.Checked Then
            If (objFontStyle = Drawing.FontStyle.Regular) Then
                objFontStyle = Drawing.FontStyle.Bold
            Else
                objFontStyle = objFontStyle Or Drawing.FontStyle.Bold
            End If
        End If

        If chkITALIC.Checked Then
            If (objFontStyle = Drawing.FontStyle.Regular) Then
                objFontStyle = Drawing.FontStyle.Italic
            Else
                objFontStyle = objFontStyle Or Drawing.FontStyle.Italic
            End If
        End If

        If chkUNDERLINE.Checked Then
            If (objFontStyle = Drawing.FontStyle.Regular) Then
                objFontStyle = Drawing.FontStyle.Underline
            Else
                objFontStyle = objFontStyle Or Drawing.FontStyle.Underline
            End If
        End If

        If chkSTRIKEOUT.Checked Then
            If (objFontStyle = Drawing.FontStyle.Regular) Then
                objFontStyle = Drawing.FontStyle.Strikeout
            Else
                objFontStyle = objFontStyle Or Drawing.FontStyle.Strikeout
            End If
        End If

        Return CInt(objFontStyle)

    End Function

    Private Sub SetFontStyle(ByVal avFontStyle As Integer)
        Dim lFontStyle As Integer = 0

        ' Subtracting flags from the largest down works because each flag is a power of two; for
        ' example, 11 clears Strikeout (8) to leave 3, skips Underline, then sets Italic and Bold.
        lFontStyle = avFontStyle
        ' --- 最初に取消し線の設定値を求める
        If Drawing.FontStyle.Strikeout <= lFontStyle Then
            chkSTRIKEOUT.Checked = True
            lFontStyle = lFontStyle - Drawing.FontStyle.Strikeout
        Else
            chkSTRIKEOUT.Checked = False
        End If

        ' --- 2番目に下線の設定値を求める
        If Drawing.FontStyle.Underline <= lFontStyle Then
            chkUNDERLINE.Checked = True
            lFontStyle = lFontStyle - Drawing.FontStyle.Underline
        Else
            chkUNDERLINE.Checked = False
        End If

        ' --- 3番目に斜体の設定値を求める
        If Drawing.FontStyle.Italic <= lFontStyle Then
            chkITALIC.Checked = True
            lFontStyle = lFontStyle - Drawing.FontStyle.Italic
        Else
            chkITALIC.Checked = False
        End If

        ' --- 4番目に太字の設定値を求める
        If Drawing.FontStyle.Bold <= lFontStyle Then
            chkBOLD.Checked = True
            lFontStyle = lFontStyle - Drawing.FontStyle.Bold
        Else
            chkBOLD.Checked = False
        End If
    End Sub

    Private Sub chkBOLD_CheckedChanged(sender As Object, e As EventArgs) Handles chkBOLD.CheckedChanged
        GetFontStyle()
        ' The label's font name and size are kept; only the style comes from the field
        ' GetFontStyle just refreshed.
        lblSAMPLE.Font = New Font(lblSAMPLE.Font.Name, lblSAMPLE.Font.Size, objFontStyle)
    End Sub

    Private Sub chkITALIC_CheckedChanged(sender As Object, e As EventArgs) Handles chkITALIC.CheckedChanged
        GetFontStyle()
        lblSAMPLE.Font = New Font(lblSAMPLE.Font.Name, lblSAMPLE.Font.Size, objFontStyle)
    End Sub

    Private Sub chkUNDERLINE_CheckedChanged(sender As Object, e As EventArgs) Handles chkUNDERLINE.CheckedChanged
        GetFontStyle()
        lblSAMPLE.Font = New Font(lblSAMPLE.Font.Name, lblSAMPLE.Font.Size, objFontStyle)
    End Sub

    Private Sub chkSTRIKEOUT_CheckedChanged(sender As Object, e As EventArgs) Handles chkSTRIKEOUT.CheckedChanged
        GetFontStyle()
        ' Same preview refresh as the other three handlers, so any box change, including one made
        ' by SetFontStyle, updates the sample.
        lblSAMPLE.Font = New Font(lblSAMPLE.Font.Name, lblSAMPLE.Font.Size, objFontStyle)
    End Sub
End Class
