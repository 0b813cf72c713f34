Imports System.Text.RegularExpressions

''' <summary>
''' 各画面の基本フォーム。画面タイトル、一覧グリッド、ステータスバーのメッセージと、終了・戻る・キーのボタンを持つ。
''' </summary>
Public Class frmBase

    ''' <summary>画面タイトル（フォームのタイトルにも表示する）</summary>
    Friend Property TitleString As String
        Get
            ' The title is kept only in lblTitle, so reading and writing it go through the label.
            Return lblTitle.Text
        End Get
        Set(value As String)
            lblTitle.Text = value
        End Set
    End Property

    Private Sub frmBase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On load the caption copies the title. An empty title leaves the caption set in the
        ' designer.
        If Not String.IsNullOrEmpty(lblTitle.Text) Then Me.Text = lblTitle.Text
    End Sub

    ''' <summary>ステータスバーにメッセージを表示する。</summary>
    Friend Sub SetMessage(ByVal avMessage As String)
        lblMessage.Text = avMessage
    End Sub

    ''' <summary>ステータスバーの表示形式（エラー：赤地に白、案内：紺の太字、どちらでもない：通常）</summary>
    Friend Sub SetStatusStyle(ByVal avIsError As Boolean, ByVal avIsGuide As Boolean)
        ' An error wins over a guide for the colours, but the bold style below still follows
        ' avIsGuide.
        If avIsError Then
            lblMessage.ForeColor = Color.White
            lblMessage.BackColor = Color.Red
        Else
            lblMessage.ForeColor = If(avIsGuide, Color.Navy, SystemColors.ControlText)
            lblMessage.BackColor = SystemColors.Control
        End If
        ' The new Font is built from the current one, so only the style changes. Family and size
        ' stay the same.
        lblMessage.Font = New Font(lblMessage.Font, If(avIsGuide, FontStyle.Bold, FontStyle.Regular))
    End Sub

    ''' <summary>一覧を表示する。表示名（別名）のない列（元の値、無効フラグ、_ORG 列）は隠す。</summary>
    Friend Shared Sub ShowList(ByVal avGrid As DataGridView, ByVal avTable As DataTable)
        ' Removing before adding keeps exactly one handler even when ShowList runs repeatedly on
        ' the same grid.
        RemoveHandler avGrid.ColumnAdded, AddressOf HideRawColumn
        AddHandler avGrid.ColumnAdded, AddressOf HideRawColumn
        ' Binding generates the columns, and each new column passes through HideRawColumn as it is
        ' added.
        avGrid.DataSource = avTable
    End Sub

    Private Shared Sub HideRawColumn(sender As Object, e As DataGridViewColumnEventArgs)
        ' Names made only of ASCII letters, digits and underscores, such as INVALID_FLG, are
        ' hidden. Aliases such as 無効 contain other characters and stay visible.
        e.Column.Visible = Not Regex.IsMatch(e.Column.Name, "^[A-Za-z0-9_]+$")
    End Sub

    ''' <summary>追加・削除ボタンを出し、グリッドの操作をステータスバーに案内する。</summary>
    Friend Sub ShowEditButtons()
        cmdAdd.Visible = True
        cmdDelete.Visible = True
        ' Guide style: navy bold text on the normal background.
        SetStatusStyle(False, True)
        SetMessage(DataGridViewEnterMessage)
    End Sub

    ''' <summary>選んだ行の削除を確かめる。</summary>
    Friend Function ConfirmDelete() As Boolean
        Return MessageBox.Show("選択した行を削除しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>グリッドで選んだ行の列の値（行が無ければ空）</summary>
    Friend Function SelectedCell(ByVal avGrid As DataGridView, ByVal avColumn As String) As String
        ' With no current row the result is empty, so callers can test for "" instead of Nothing.
        If avGrid.CurrentRow Is Nothing Then Return String.Empty
        ' A DBNull cell value gives empty text.
        Return avGrid.CurrentRow.Cells(avColumn).Value.ToString()
    End Function

    ''' <summary>コードが既にあることを伝える（保存を取り消すので True を返す）。</summary>
    Friend Shared Function DuplicateCode(ByVal avCaption As String) As Boolean
        MessageBox.Show("このコードは既に登録されています。", avCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Always returns True, so a Saving handler can assign the result straight to e.Cancel.
        Return True
    End Function

    ''' <summary>
    ''' Quit and Back both just close this form.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click, cmdBack.Click
        Me.Close()
    End Sub

End Class
