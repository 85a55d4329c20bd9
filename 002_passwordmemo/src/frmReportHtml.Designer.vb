<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportHtml
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ノード1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワードメモの概要")
        Dim ノード0 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワードメモの概要", New System.Windows.Forms.TreeNode() {ノード1})
        Dim ノード2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワードメモを起動させる")
        Dim ノード0Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワードメモを起動", New System.Windows.Forms.TreeNode() {ノード2})
        Dim ノード3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("カテゴリーを登録する")
        Dim ノード4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("カテゴリーを変更する")
        Dim ノード5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("カテゴリーを削除する")
        Dim ノード6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("カテゴリーを並び替える")
        Dim ノード0Ѐ0Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("カテゴリーの編集", New System.Windows.Forms.TreeNode() {ノード3, ノード4, ノード5, ノード6})
        Dim ノード7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードを登録する")
        Dim ノード8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードを変更する")
        Dim ノード9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードを削除する")
        Dim ノード10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("個人情報を自動入力する")
        Dim ノード11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ランダムなパスワードを生成する")
        Dim ノード12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("自動ログインの設定をする")
        Dim ノード0Ѐ1Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードの編集", New System.Windows.Forms.TreeNode() {ノード7, ノード8, ノード9, ノード10, ノード11, ノード12})
        Dim ノード13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードを検索する")
        Dim ノード0Ѐ2Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードの検索", New System.Windows.Forms.TreeNode() {ノード13})
        Dim ノード14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードを印刷する")
        Dim ノード0Ѐ3Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("レコードの印刷", New System.Windows.Forms.TreeNode() {ノード14})
        Dim ノード15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("最新の情報に更新する")
        Dim ノード0Ѐ4Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("最新の情報に更新", New System.Windows.Forms.TreeNode() {ノード15})
        Dim ノード16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Webサイトに自動ログインをする")
        Dim ノード0Ѐ5Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Webサイトに自動ログイン", New System.Windows.Forms.TreeNode() {ノード16})
        Dim ノード17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("リンク切れのチェックをする")
        Dim ノード0Ѐ6Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("リンク切れのチェック", New System.Windows.Forms.TreeNode() {ノード17})
        Dim ノード18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("マスターパスワードを設定する")
        Dim ノード19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワード入力時の表示文字列(*)を設定する")
        Dim ノード20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワード入力画面の表示を設定する")
        Dim ノード21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("各種項目の表示を設定する")
        Dim ノード0Ѐ7Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("環境設定", New System.Windows.Forms.TreeNode() {ノード18, ノード19, ノード20, ノード21})
        Dim ノード22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワードメモを終了させる")
        Dim ノード0Ѐ8Ѐ As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("パスワードメモを終了", New System.Windows.Forms.TreeNode() {ノード22})
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.Color.LightCyan
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        ノード1.Name = "ノード1"
        ノード1.Text = "パスワードメモの概要"
        ノード0.Name = "ノード0"
        ノード0.Text = "パスワードメモの概要"
        ノード2.Name = "ノード1"
        ノード2.Text = "パスワードメモを起動させる"
        ノード0Ѐ.Name = "ノード0"
        ノード0Ѐ.Text = "パスワードメモを起動"
        ノード3.Name = "ノード1"
        ノード3.Text = "カテゴリーを登録する"
        ノード4.Name = "ノード1"
        ノード4.Text = "カテゴリーを変更する"
        ノード5.Name = "ノード1"
        ノード5.Text = "カテゴリーを削除する"
        ノード6.Name = "ノード1"
        ノード6.Text = "カテゴリーを並び替える"
        ノード0Ѐ0Ѐ.Name = "ノード0"
        ノード0Ѐ0Ѐ.Text = "カテゴリーの編集"
        ノード7.Name = "ノード1"
        ノード7.Text = "レコードを登録する"
        ノード8.Name = "ノード1"
        ノード8.Text = "レコードを変更する"
        ノード9.Name = "ノード1"
        ノード9.Text = "レコードを削除する"
        ノード10.Name = "ノード1"
        ノード10.Text = "個人情報を自動入力する"
        ノード11.Name = "ノード1"
        ノード11.Text = "ランダムなパスワードを生成する"
        ノード12.Name = "ノード1"
        ノード12.Text = "自動ログインの設定をする"
        ノード0Ѐ1Ѐ.Name = "ノード0"
        ノード0Ѐ1Ѐ.Text = "レコードの編集"
        ノード13.Name = "ノード1"
        ノード13.Text = "レコードを検索する"
        ノード0Ѐ2Ѐ.Name = "ノード0"
        ノード0Ѐ2Ѐ.Text = "レコードの検索"
        ノード14.Name = "ノード1"
        ノード14.Text = "レコードを印刷する"
        ノード0Ѐ3Ѐ.Name = "ノード0"
        ノード0Ѐ3Ѐ.Text = "レコードの印刷"
        ノード15.Name = "ノード1"
        ノード15.Text = "最新の情報に更新する"
        ノード0Ѐ4Ѐ.Name = "ノード0"
        ノード0Ѐ4Ѐ.Text = "最新の情報に更新"
        ノード16.Name = "ノード1"
        ノード16.Text = "Webサイトに自動ログインをする"
        ノード0Ѐ5Ѐ.Name = "ノード0"
        ノード0Ѐ5Ѐ.Text = "Webサイトに自動ログイン"
        ノード17.Name = "ノード1"
        ノード17.Text = "リンク切れのチェックをする"
        ノード0Ѐ6Ѐ.Name = "ノード0"
        ノード0Ѐ6Ѐ.Text = "リンク切れのチェック"
        ノード18.Name = "ノード1"
        ノード18.Text = "マスターパスワードを設定する"
        ノード19.Name = "ノード1"
        ノード19.Text = "パスワード入力時の表示文字列(*)を設定する"
        ノード20.Name = "ノード1"
        ノード20.Text = "パスワード入力画面の表示を設定する"
        ノード21.Name = "ノード1"
        ノード21.Text = "各種項目の表示を設定する"
        ノード0Ѐ7Ѐ.Name = "ノード0"
        ノード0Ѐ7Ѐ.Text = "環境設定"
        ノード22.Name = "ノード1"
        ノード22.Text = "パスワードメモを終了させる"
        ノード0Ѐ8Ѐ.Name = "ノード0"
        ノード0Ѐ8Ѐ.Text = "パスワードメモを終了"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {ノード0, ノード0Ѐ, ノード0Ѐ0Ѐ, ノード0Ѐ1Ѐ, ノード0Ѐ2Ѐ, ノード0Ѐ3Ѐ, ノード0Ѐ4Ѐ, ノード0Ѐ5Ѐ, ノード0Ѐ6Ѐ, ノード0Ѐ7Ѐ, ノード0Ѐ8Ѐ})
        Me.TreeView1.Size = New System.Drawing.Size(273, 556)
        Me.TreeView1.TabIndex = 1
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(273, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(598, 556)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        '
        'frmReportHtml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(871, 556)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "frmReportHtml"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "パスワードメモ　ヘルプ"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser

End Class
