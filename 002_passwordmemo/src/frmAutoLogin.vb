''' <summary>
''' 自動ログインの参照: loads the login page at the caller's URL (TextBox5) and lists its input
''' elements with their names and types; the chosen one becomes the caller's name「ID」(TextBox6),
''' name「パスワード」(TextBox7) or type「ログイン」(TextBox8), as Class1.ThreadAutoLogin reads them.
''' The caller is FormT (Form2) when intCheck2 is 1 and FormU (Form4) when it is 2.
''' </summary>
Public Class frmAutoLogin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each row is one input element of the page: its name attribute as the item text and its type
    ''' as the single subitem.
    ''' </summary>
    Friend WithEvents ListView1 As ListView
    Friend WithEvents Button1, Button2, Button3, Button4 As Button

    ''' <summary>
    ''' Builds the dialog in code. It has a two-column details list with single, full-row selection,
    ''' three buttons that copy the selected row into the calling form, and a close button.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ListView1 = New ListView With {.Location = New Point(12, 12), .Size = New Size(360, 200), .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        ListView1.Columns.Add("name", 180)
        ListView1.Columns.Add("type", 150)
        Button1 = New Button With {.Text = "name「ID」", .Location = New Point(12, 222), .Size = New Size(85, 23)}
        Button2 = New Button With {.Text = "name「パスワード」", .Location = New Point(103, 222), .Size = New Size(140, 23)}
        Button3 = New Button With {.Text = "type「ログイン」", .Location = New Point(249, 222), .Size = New Size(100, 23)}
        Button4 = New Button With {.Text = "閉じる", .Location = New Point(297, 252), .Size = New Size(75, 23)}
        Controls.AddRange(New Control() {ListView1, Button1, Button2, Button3, Button4})
        Me.ClientSize = New Size(384, 285)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "参照"
    End Sub

    ''' <summary>
    ''' Controls.Find also searches the child containers of the calling form. The name must exist on
    ''' that form, because taking item (0) of an empty result throws.
    ''' </summary>
    Private Function Target(ByVal name As String) As TextBox
        ' Any intCheck2 other than 1 falls through to FormU.
        Dim caller As Form = If(intCheck2 = 1, CType(FormT, Form), FormU)
        Return CType(caller.Controls.Find(name, True)(0), TextBox)
    End Function

    Private Sub frmAutoLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Navigate returns only after Load has set Busy back to False in its Finally, so the
            ' wait loop below ends at once.
            Dim objIE As New SHDocVw.InternetExplorer()
            objIE.Visible = False
            objIE.Navigate(Target("TextBox5").Text.Trim)
            Do While objIE.Busy
            Loop
            Dim objDocument As mshtml.HTMLDocument = objIE.Document
            For Each inputElem As mshtml.IHTMLElement In objDocument.getElementsByTagName("input")
                ' getAttribute returns Nothing for an absent name, so the If gives an empty item
                ' text. A missing type comes back as "text".
                Dim item As New ListViewItem(If(inputElem.getAttribute("name", 0), "").ToString)
                item.SubItems.Add(If(inputElem.getAttribute("type", 0), "").ToString)
                ListView1.Items.Add(item)
            Next
        Catch ex As Exception
            ' A bad URL or a failed download is logged under 参照画面 and leaves the list empty or
            ' partly filled.
            WriteLogu("参照画面", ex)
        End Try
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click
        ' Without a selected row the buttons do nothing.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        ' Buttons 1 and 2 copy the name column and button 3 copies the type column. For example,
        ' the row (login, submit) sent by Button3 puts "submit" into TextBox8.
        If sender Is Button1 Then Target("TextBox6").Text = item.Text
        If sender Is Button2 Then Target("TextBox7").Text = item.Text
        If sender Is Button3 Then Target("TextBox8").Text = item.SubItems(1).Text
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
