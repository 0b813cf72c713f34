''' <summary>
''' 試用期間の案内。OK：そのまま使う（残り日数がある間だけ）、Yes（キー）：ライセンス登録、Cancel：終了。
''' </summary>
Public Class frmRemaind

    Friend Sub New(ByVal avRemaind As Integer)
        InitializeComponent()

        ' Any positive count shows the days left. Zero or a negative count shows that the trial is
        ' over.
        If avRemaind > 0 Then
            lblMessage.Text = String.Format("試用期間の残りは {0} 日です。", avRemaind)
        Else
            lblMessage.Text = "試用期間が終了しました。" & vbCrLf & "ライセンスキーを登録してください。"
        End If
        ' OK is enabled only while days remain, leaving registration or exit as the other choices.
        cmdOK.Enabled = avRemaind > 0
    End Sub

End Class
