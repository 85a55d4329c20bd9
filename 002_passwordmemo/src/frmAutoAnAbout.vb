Imports System.Data.OleDb

''' <summary>
''' 個人情報: shows and saves the user's personal information in the AUTOANABOUT row that
''' TableMake seeds (CODE41 = '1'), one field a column CODE1 to CODE40. 自動入力 hands the values in
''' this order to Module1.SetWebFormValue, which types them into the web page that is open in the
''' browser (intCheck3 = 0: the values are typed, each followed by Tab).
''' </summary>
Public Class frmAutoAnAbout
    Inherits System.Windows.Forms.Form
    Private ReadOnly Captions() As String = {"姓", "名", "姓(カナ)", "名(カナ)", "姓(ローマ字)", "名(ローマ字)", "ニックネーム", "性別", _
        "生年月日(年)", "生年月日(月)", "生年月日(日)", "郵便番号(上3桁)", "郵便番号(下4桁)", "都道府県", "市区町村", "番地", _
        "建物名", "住所(カナ)", "電話番号(市外局番)", "電話番号(市内局番)", "電話番号(加入者番号)", "携帯電話番号", "FAX番号", _
        "メールアドレス", "メールアドレス(確認)", "携帯メールアドレス", "職業", "会社名", "会社名(カナ)", "部署名", "役職", _
        "会社郵便番号", "会社住所", "会社電話番号", "ホームページURL", "血液型", "趣味", "秘密の質問", "秘密の質問の答え", "備考"}
    ''' <summary>
    ''' Codes(i) is loaded from reader ordinal i and saved to CODE(i+1). The round trip therefore
    ''' holds only when CODE1 to CODE40 are the table's first forty columns, in order.
    ''' </summary>
    Friend Codes(39) As TextBox
    Friend WithEvents Button1, Button2, Button3 As Button

    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()
        For i As Integer = 0 To 39
            ' There are 20 fields per column, 24 pixels apart. For example, i=20 starts the right
            ' column at x=352, y=12, and i=39 sits at y=468.
            Dim x As Integer = If(i < 20, 12, 352), y As Integer = 12 + 24 * (i Mod 20)
            Controls.Add(New Label With {.Text = Captions(i), .Location = New Point(x, y + 3), .AutoSize = True})
            Codes(i) = New TextBox With {.Location = New Point(x + 135, y), .Size = New Size(190, 19)}
            Controls.Add(Codes(i))
        Next
        Button1 = New Button With {.Text = "保存", .Location = New Point(440, 500), .Size = New Size(75, 23)}
        Button2 = New Button With {.Text = "自動入力", .Location = New Point(521, 500), .Size = New Size(75, 23)}
        Button3 = New Button With {.Text = "閉じる", .Location = New Point(602, 500), .Size = New Size(75, 23)}
        Controls.AddRange(New Control() {Button1, Button2, Button3})
        Me.ClientSize = New Size(690, 535)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "個人情報"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmAutoAnAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            OpenDatabase()
            ' If several rows match, the loop leaves the last one read in the boxes. If none
            ' match, the boxes stay empty.
            oleCmd = New OleDbCommand("SELECT * FROM AUTOANABOUT WHERE CODE41='1'", oleCn)
            oleReader = oleCmd.ExecuteReader()
            While oleReader.Read()
                For i As Integer = 0 To 39
                    Codes(i).Text = If(oleReader.IsDBNull(i), "", oleReader.GetString(i))
                Next
            End While
            oleCn.Close()
        Catch ex As Exception
            WriteLogu("個人情報画面", ex)
        End Try
    End Sub

    '保存
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' This builds "CODE1=?,…,CODE40=?", and the parameter loop below adds values in the
            ' same order.
            Dim names As String = "CODE1=?"
            For i As Integer = 2 To 40
                names &= ",CODE" & i & "=?"
            Next
            OpenDatabase()
            oleCmd = New OleDbCommand("UPDATE AUTOANABOUT SET " & names & " WHERE CODE41='1'", oleCn)
            For i As Integer = 0 To 39
                ' Values are trimmed on save, so text reloaded later shows no leading or trailing
                ' spaces.
                oleCmd.Parameters.AddWithValue("CODE" & (i + 1), Codes(i).Text.Trim)
            Next
            oleCmd.ExecuteNonQuery()
            oleCn.Close()
            MsgBox("保存しました。", MsgBoxStyle.OkOnly, "メッセージ")
        Catch ex As Exception
            WriteLogu("個人情報画面", ex)
        End Try
    End Sub

    '自動入力
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' A VB Collection is 1-based, so item 1 is 姓 and item 40 is 備考, in Captions order. The
            ' trimmed screen text is used, not the last saved values.
            Dim col As New Microsoft.VisualBasic.Collection
            For i As Integer = 0 To 39
                col.Add(Codes(i).Text.Trim)
            Next
            ' intCheck3 is a shared global that other code can change. It is reset on every click,
            ' immediately before SetWebFormValue reads it.
            intCheck3 = 0
            SetWebFormValue(col)
        Catch ex As Exception
            WriteLogu("個人情報画面", ex)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
End Class
