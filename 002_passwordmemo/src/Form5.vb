Imports System.Data.OleDb

''' <summary>
''' 環境設定: shows and saves the settings row of ENVIRONMENT (ID=1), ordinals 1 to 25, and puts
''' them into effect at once: the Module1 globals and the ID and password column widths.
''' Ordinal 19, the global address, is stored as NULL when it is left empty (NULL means off).
''' </summary>
Public Class Form5
    Inherits System.Windows.Forms.Form
    ' The caption of each ordinal; "?" marks a check box, the rest are text boxes.
    Private ReadOnly Captions() As String = {"マスターパスワード", "マスターID", "?登録時にパスワードを伏せる", "?変更時にパスワードを伏せる", _
        "?IDを表示する", "?パスワードを表示する", "?印刷に第2パスワード", "?カテゴリーに第2パスワード", "?登録に第2パスワード", _
        "?変更に第2パスワード", "?削除に第2パスワード", "?検索に第2パスワード", "?環境設定に第2パスワード", "?個人情報に第2パスワード", _
        "?自動ログインに第2パスワード", "第2パスワード", "?IDのコピーを有効にする", "?パスワードのコピーを有効にする", _
        "グローバルアドレス", "グローバルID", "グローバルパスワード", "メール SMTP", "メール ID", "メール パスワード", "メール アドレス"}
    ''' <summary>
    ''' Settings has 26 slots. Slot 0 is unused, so Settings(i) lines up with ordinal i, with reader
    ''' column i on load, and with column PASS (i=1) or PASSi (i≥2) on save.
    ''' </summary>
    Friend Settings(25) As Control
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button

    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()
        For i As Integer = 1 To 25
            Dim caption As String = Captions(i - 1)
            ' Ordinals 1 to 15 fill the left column at x=12 and 16 to 25 the right column at
            ' x=372, each row 26 pixels apart. For example, i=16 gives (16-1) Mod 15 = 0, so y=12,
            ' the top of the right column; i=25 gives 9, so y=246.
            Dim x As Integer = If(i <= 15, 12, 372), y As Integer = 12 + 26 * ((i - 1) Mod 15)
            If caption.StartsWith("?") Then
                Settings(i) = New CheckBox With {.Text = caption.Substring(1), .Location = New Point(x, y), .Size = New Size(340, 20)}
            Else
                Controls.Add(New Label With {.Text = caption, .Location = New Point(x, y + 3), .AutoSize = True})
                Settings(i) = New TextBox With {.Location = New Point(x + 125, y), .Size = New Size(210, 19)}
                ' Only text boxes reach this line, so the masked fields are ordinals 1, 16, 21 and
                ' 24. The check boxes whose captions mention パスワード are not affected.
                If caption.Contains("パスワード") Then CType(Settings(i), TextBox).PasswordChar = "*"c
            End If
            Controls.Add(Settings(i))
        Next
        Button1 = New Button With {.Text = "保存", .Location = New Point(540, 400), .Size = New Size(75, 23)}
        Button2 = New Button With {.Text = "閉じる", .Location = New Point(621, 400), .Size = New Size(75, 23)}
        Controls.Add(Button1)
        Controls.Add(Button2)
        Me.ClientSize = New Size(710, 436)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "環境設定"
        Me.ResumeLayout(False)
    End Sub

    ' A check box is on for "ON" (3, 4), for ""/"表示" (5, 6), for ""/"有効" (17, 18), and for
    ' anything but ""/"非表示" (the second-password gates 7 to 15).
    Private Function IsOn(ByVal i As Integer, ByVal value As String) As Boolean
        ' IsOn is the inverse of Value, so a load followed by a save keeps each setting's meaning,
        ' though a blank may be rewritten. For example, an empty value at ordinal 5 shows checked
        ' and is saved back as "表示". At ordinal 7 an empty value shows unchecked and is saved as
        ' "非表示". At ordinal 17 an empty value shows checked and is saved as "有効".
        If i <= 4 Then Return value = "ON"
        If i <= 6 Then Return value = "" Or value = "表示"
        If i <= 15 Then Return Not (value = "" Or value = "非表示")
        Return value = "" Or value = "有効"
    End Function

    Private Function Value(ByVal i As Integer) As String
        ' Text boxes return their raw, untrimmed text, and that text is what gets stored and
        ' copied into the globals.
        If TypeOf Settings(i) Is TextBox Then Return Settings(i).Text
        Dim checked As Boolean = CType(Settings(i), CheckBox).Checked
        If i <= 4 Then Return If(checked, "ON", "")
        ' This branch also covers ordinals 5 and 6, which IsOn reads as 表示/非表示.
        If i <= 15 Then Return If(checked, "表示", "非表示")
        Return If(checked, "有効", "無効")
    End Function

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100
            OpenDatabase()
            ' Only row ID=1 is read. If it is missing, the controls keep their constructed state:
            ' empty text and unchecked boxes.
            oleCmd = New OleDbCommand("SELECT * FROM ENVIRONMENT WHERE ID=1", oleCn)
            oleReader = oleCmd.ExecuteReader()
            While oleReader.Read()
                For i As Integer = 1 To 25
                    ' Ordinal 0 is skipped and column i feeds Settings(i), so the SELECT * column
                    ' order must be the ID followed by PASS to PASS25. GetString requires those
                    ' columns to be text.
                    Dim v As String = If(oleReader.IsDBNull(i), "", oleReader.GetString(i))
                    If TypeOf Settings(i) Is TextBox Then Settings(i).Text = v Else CType(Settings(i), CheckBox).Checked = IsOn(i, v)
                Next
            End While
            oleCn.Close()
        Catch ex As Exception
            WriteLogu("環境設定画面", ex)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    '保存ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            OpenDatabase()
            ' This builds "PASS=?,PASS2=?,…,PASS25=?". The first column has no number, and the ?
            ' order matches the parameter loop below, which runs from 1 to 25.
            Dim names As String = "PASS=?"
            For i As Integer = 2 To 25
                names &= ",PASS" & i & "=?"
            Next
            oleCmd = New OleDbCommand("UPDATE ENVIRONMENT SET " & names & " WHERE ID=1", oleCn)
            For i As Integer = 1 To 25
                ' An empty ordinal 19 is written as NULL rather than "". Every other ordinal, even
                ' when empty, is written as its string.
                If i = 19 And Value(i) = "" Then
                    oleCmd.Parameters.AddWithValue("PASS19", DBNull.Value)
                Else
                    oleCmd.Parameters.AddWithValue("PASS" & i, Value(i))
                End If
            Next
            oleCmd.ExecuteNonQuery()
            oleCn.Close()

            ' The globals are updated only after the UPDATE succeeded, so the running program uses
            ' the new settings without a restart.
            strOpenPassword = Value(1)
            strOpenId = Value(2)
            strOpenTouroku = Value(3)
            strOpenUpdate = Value(4)
            strOpenIdVisible = Value(5)
            strOpenPassVisible = Value(6)
            strOpenPassIn1Visible = Value(7)
            strOpenPassIn2Visible = Value(8)
            strOpenPassIn3Visible = Value(9)
            strOpenPassIn4Visible = Value(10)
            strOpenPassIn5Visible = Value(11)
            strOpenPassIn6Visible = Value(12)
            strOpenPassIn7Visible = Value(13)
            strOpenPassIn8Visible = Value(14)
            strOpenPassIn9Visible = Value(15)
            strOpenPassword2 = Value(16)
            strOpenCbIdEnabled = Value(17)
            strOpenCbPassEnabled = Value(18)
            strOpenGrobalAddress = If(Value(19) = "", "...", String.Join(".", Value(19).Split("."c).Take(4)))
            strOpenGrobalId = Value(20)
            strOpenGroballPassword = Value(21)
            ' Each mail value is copied into two globals, strOpenMail… and strOpenBMail….
            strOpenMailSmtp = Value(22) : strOpenBMailSmtp = Value(22)
            strOpenMailId = Value(23) : strOpenBMailId = Value(23)
            strOpenMailPassword = Value(24) : strOpenBMailPassword = Value(24)
            strOpenMailAddress = Value(25) : strOpenBMailAddress = Value(25)

            ' Columns 3 and 4 hold ID (HOSUTO2) and password (HOSUTO3), as in Form8's column
            ' order. A width of 0 hides the column, and only "表示" shows it at 180. ListView2 is
            ' left unchanged.
            Dim idWidth As Integer = If(strOpenIdVisible = "表示", 180, 0)
            Dim passWidth As Integer = If(strOpenPassVisible = "表示", 180, 0)
            Form.ListView1.Columns.Item(3).Width = idWidth
            Form.ListView3.Columns.Item(3).Width = idWidth
            Form.ListView1.Columns.Item(4).Width = passWidth
            Form.ListView3.Columns.Item(4).Width = passWidth
            MsgBox("設定を保存しました。", MsgBoxStyle.OkOnly, "メッセージ")
        Catch ex As Exception
            WriteLogu("環境設定画面", ex)
        End Try
    End Sub
End Class
