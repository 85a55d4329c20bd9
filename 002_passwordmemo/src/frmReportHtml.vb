''' <summary>
''' Shows the bundled help pages in an embedded browser. On load, the form takes its opacity from a
''' percentage held in a combo box on Form and opens the overview page. After that, each selection
''' in the tree view looks up the node's caption and points the browser at the matching local HTML
''' file. All pages are resolved against the process's current working directory, under an HTML
''' subfolder. Any exception in either handler is swallowed, and the form stays as it was.
''' </summary>
Public Class frmReportHtml

    Private Sub frmReportHtml_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The combo box text is converted implicitly to a number and scaled to the 0–1 range
            ' that Opacity expects, so "80" gives 0.8. If the text is not numeric, the conversion
            ' throws and the catch also skips loading the first page below.
            Me.Opacity = Form.ToolStripComboBox3.Text / 100
            ' The path depends on the working directory at the moment of the call, not on the
            ' executable's folder, so a changed directory leads to a different HTML folder.
            Me.WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\1_1.html") '遷移先のURLを設定
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses a page by exact comparison of the selected node's caption, so a caption with no
    ''' matching branch leaves the current page on screen.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            Dim treenode As New TreeNode
            ' When no node is selected, SelectedNode is Nothing, the Name access below throws, and
            ' the catch ignores it.
            treenode = TreeView1.SelectedNode

            ' Only nodes whose Name is exactly this value are handled; any other node is ignored
            ' even if its caption matches a branch.
            If treenode.Name = "ノード1" Then
                If treenode.Text = "パスワードメモの概要" Then
                    ' Page files are named chapter_section, so "カテゴリーを変更する", the second category
                    ' topic, loads HTML\3_2.html.
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\1_1.html") '遷移先のURLを設定
                ElseIf treenode.Text = "パスワードメモを起動させる" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\2_1.html") '遷移先のURLを設定

                ElseIf treenode.Text = "カテゴリーを登録する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\3_1.html") '遷移先のURLを設定
                ElseIf treenode.Text = "カテゴリーを変更する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\3_2.html") '遷移先のURLを設定
                ElseIf treenode.Text = "カテゴリーを削除する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\3_3.html") '遷移先のURLを設定
                ElseIf treenode.Text = "カテゴリーを並び替える" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\3_4.html") '遷移先のURLを設定

                ElseIf treenode.Text = "レコードを登録する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\4_1.html") '遷移先のURLを設定
                ElseIf treenode.Text = "レコードを変更する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\4_2.html") '遷移先のURLを設定
                ElseIf treenode.Text = "レコードを削除する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\4_3.html") '遷移先のURLを設定
                ElseIf treenode.Text = "ランダムなパスワードを生成する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\4_4.html") '遷移先のURLを設定
                ElseIf treenode.Text = "自動ログインの設定をする" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\4_5.html") '遷移先のURLを設定
                ElseIf treenode.Text = "個人情報を自動入力する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\4_6.html") '遷移先のURLを設定

                ElseIf treenode.Text = "レコードを検索する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\5_1.html") '遷移先のURLを設定

                ElseIf treenode.Text = "レコードを印刷する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\6_1.html") '遷移先のURLを設定

                ElseIf treenode.Text = "最新の情報に更新する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\7_1.html") '遷移先のURLを設定

                ElseIf treenode.Text = "Webサイトに自動ログインをする" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\8_1.html") '遷移先のURLを設定

                ElseIf treenode.Text = "リンク切れのチェックをする" Then
                    ' This topic uses chapter 11 even though it sits before the chapter 9
                    ' branches; each caption here is distinct, so branch order does not change
                    ' which file loads.
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\11_1.html") '遷移先のURLを設定


                ElseIf treenode.Text = "マスターパスワードを設定する" Then
                    ' The four settings topics share chapter 9 and are told apart only by their
                    ' section number.
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\9_1.html") '遷移先のURLを設定
                ElseIf treenode.Text = "パスワード入力時の表示文字列(*)を設定する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\9_2.html") '遷移先のURLを設定
                ElseIf treenode.Text = "各種項目の表示を設定する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\9_3.html") '遷移先のURLを設定
                ElseIf treenode.Text = "パスワード入力画面の表示を設定する" Then
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\9_4.html") '遷移先のURLを設定

                ElseIf treenode.Text = "パスワードメモを終了させる" Then
                    ' The exit topic is the last branch checked and loads chapter 10.
                    WebBrowser1.Url = New Uri(System.IO.Directory.GetCurrentDirectory() & "\HTML\10_1.html") '遷移先のURLを設定
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
