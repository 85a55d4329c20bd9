''' <summary>
''' Shows a fixed Japanese description of the program's features, takes its window opacity from the
''' main form's percentage combo box, and closes when OK is clicked.
''' </summary>
Public NotInheritable Class frmHerupu

    Private Sub frmHerupu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Same percentage-to-opacity conversion as the print form, so "80" gives 0.8.
        Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100

        Me.TextBoxDescription.Text = "説明：" & ControlChars.CrLf & ControlChars.CrLf & _
            "Webサイトでログインに利用するID・パスワード、" & ControlChars.CrLf & _
            "お気に入りのWebサイトなどを管理する為の管理ツール。" & ControlChars.CrLf & _
            "履歴機能・紙への印刷機能・カテゴリー機能・パスワード生成機能・検索機能・" & ControlChars.CrLf & _
            "Webページへの自動入力機能・Webサイトへの自動ログイン機能なども備えており、" & ControlChars.CrLf & _
            "パスワード生成で生成桁数は4～25桁まで指定可能で、" & ControlChars.CrLf & _
            "使用文字列は数字+ローマ字・数字・ローマ字のパスワードを生成できます。" & ControlChars.CrLf & _
            "マスターパスワードによるアクセス規制をかけることも可能です。"

    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
