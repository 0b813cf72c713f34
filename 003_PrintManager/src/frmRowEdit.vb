Imports System.ComponentModel

''' <summary>
''' マスタや帳票の 1 行の追加・修正。呼び出す画面が使う項目を ShowField で出し（出した順に並ぶ）、一覧を要る項目には
''' Filling で値を入れ、保存は Saving で行う（Cancel にすると画面は開いたまま）。必須項目が空なら保存しない。
''' </summary>
Public Class frmRowEdit

    ''' <summary>画面を開くとき（コンボボックスの一覧と値を入れる）。</summary>
    Friend Event Filling As EventHandler

    ''' <summary>保存するとき。呼び出す画面が登録し、できなければ e.Cancel を True にする。</summary>
    Friend Event Saving As CancelEventHandler

    ''' <summary>
    ''' Holds the fields in the order ShowField was called; Load lays them out in this order and
    ''' cmdSave_Click checks only these for required values.
    ''' </summary>
    Private ReadOnly objFields As New List(Of Control)

    Friend Sub New(ByVal avTitle As String)
        InitializeComponent()
        Me.Text = avTitle
    End Sub

    ''' <summary>項目を見出し付きで出す（出した順に並べる）。</summary>
    Friend Sub ShowField(ByVal avField As Control, Optional ByVal avCaption As String = "")
        ' The label is found by name: "lbl" plus the field name after its three-letter prefix, so
        ' txtCode pairs with lblCode and numOrder with lblOrder; without such a label only the
        ' field is shown.
        Dim objLabel As Control() = Controls.Find("lbl" & avField.Name.Substring(3), False)

        avField.Visible = True
        If objLabel.Length > 0 Then
            ' Fields shown without a caption, such as chkInvalid, get an empty label text.
            objLabel(0).Text = avCaption
            objLabel(0).Visible = True
        End If
        ' A control shown twice is listed twice, and Load leaves it at the later position.
        objFields.Add(avField)
    End Sub

    ''' <summary>コード・名称・備考・順序・無効を出し、修正なら一覧の行の値を入れる（コードは変えない）。</summary>
    Friend Sub ShowCodeFields(ByVal avNameCaption As String, ByVal avRow As DataGridViewRow, Optional ByVal avCodeColumn As String = "コード")
        ShowField(txtCode, "コード")
        ShowField(txtName, avNameCaption)
        ShowField(txtRemark, "備考")
        ShowField(numOrder, "順序")
        ShowField(chkInvalid)
        ' With no row the form is in add mode: the fields keep their defaults and the code stays
        ' editable.
        If avRow Is Nothing Then Exit Sub

        ' In edit mode the code is made read-only, so an update always targets the row that was
        ' opened.
        txtCode.DefaultValue = avRow.Cells(avCodeColumn).Value.ToString()
        txtCode.ReadOnly = True
        ' The name caption is also the grid column the name is read from, so the caller's grid
        ' must have a column with that header.
        txtName.DefaultValue = avRow.Cells(avNameCaption).Value.ToString()
        txtRemark.DefaultValue = avRow.Cells("備考").Value.ToString()
        numOrder.DefaultValue = NullToZeroInteger(avRow.Cells("順序").Value)
        ' The flag is kept as the text "True" or "False", so it is compared as a string.
        chkInvalid.DefaultValue = (avRow.Cells("INVALID_FLG").Value.ToString() = "True")
    End Sub

    ''' <summary>行に共通の備考・順序・無効を出す。</summary>
    Friend Sub ShowRowFields()
        ShowField(txtRemark, "備考")
        ShowField(numOrder, "順序")
        ShowField(chkInvalid)
    End Sub

    ''' <summary>一覧の行（DataRow）の備考・順序・無効を入れる。</summary>
    Friend Sub FillRowFields(ByVal avRow As DataRow)
        txtRemark.Text = avRow("備考").ToString()
        numOrder.Value = CDec(avRow("順序"))
        chkInvalid.Checked = (avRow("INVALID_FLG").ToString() = "True")
    End Sub

    ''' <summary>備考・順序・無効を一覧の行（DataRow）に書く。</summary>
    Friend Sub SaveRowFields(ByVal avRow As DataRow)
        avRow("備考") = txtRemark.Text
        avRow("順序") = numOrder.Value
        ' The flag is written back as "True"/"False" text, and the display column 無効 gets the
        ' matching text from ConfigStringValue.
        avRow("INVALID_FLG") = chkInvalid.Checked.ToString()
        avRow("無効") = ConfigStringValue("INVALID_FLG", chkInvalid.Checked.ToString())
    End Sub

    ''' <summary>色（#RRGGBB）。色のボタンの背景に出す。</summary>
    Friend Property ColorValue As String
        Get
            ' Alpha is dropped; a button color of R=255, G=128, B=0 gives "#FF8000", and black
            ' gives "#000000".
            Return String.Format("#{0:X2}{1:X2}{2:X2}", cmdColor.BackColor.R, cmdColor.BackColor.G, cmdColor.BackColor.B)
        End Get
        Set(value As String)
            ' An empty or Nothing value shows black instead of being parsed.
            cmdColor.BackColor = If(String.IsNullOrEmpty(value), Color.Black, ColorTranslator.FromHtml(value))
        End Set
    End Property

    Private Sub frmRowEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fields start 15 pixels from the top and sit 28 apart; labels are 4 lower so they line up
        ' with the field text.
        Dim intTop As Integer = 15

        ' Filling is raised before layout so handlers can fill combo lists and values first;
        ' fields shown after Load are not placed.
        RaiseEvent Filling(Me, EventArgs.Empty)

        For Each objField As Control In objFields
            objField.Top = intTop
            For Each objLabel As Control In Controls.Find("lbl" & objField.Name.Substring(3), False)
                objLabel.Top = intTop + 4
            Next
            ' With three fields the rows sit at 15, 43 and 71, intTop ends at 99, the buttons go
            ' to 109 and the client height becomes 151.
            intTop += 28
        Next
        cmdSave.Top = intTop + 10
        cmdCancel.Top = intTop + 10
        Me.ClientSize = New Size(Me.ClientSize.Width, intTop + 52)
    End Sub

    Private Sub cmdColor_Click(sender As Object, e As EventArgs) Handles cmdColor.Click
        Using objDialog As New ColorDialog With {.Color = cmdColor.BackColor}
            If objDialog.ShowDialog(Me) = DialogResult.OK Then cmdColor.BackColor = objDialog.Color
        End Using
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim objCancel As New CancelEventArgs

        ' Text boxes are required only when IsRequired is set, but every shown combo box must have
        ' a selected code; on failure Saving is not raised.
        If objFields.OfType(Of cctTextBox)().Any(Function(t) t.IsRequired AndAlso String.IsNullOrEmpty(t.Text)) OrElse
           objFields.OfType(Of ComboBox)().Any(Function(c) String.IsNullOrEmpty(SelectedCode(c))) Then
            MessageBox.Show("必須項目を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        RaiseEvent Saving(Me, objCancel)
        ' Setting DialogResult closes the modal form; a handler that cancels keeps it open, and
        ' with no handler the form closes with OK.
        If Not objCancel.Cancel Then Me.DialogResult = DialogResult.OK
    End Sub

End Class
