' Registering and updating records on the three tabs, the password generator and the masks.
<Collection("ui")>
Public Class RecordTests
    ''' <summary>
    ''' Clicks a register button while a needed field is still empty. It checks that exactly one
    ''' more message box was recorded and that its text contains 未入力. Ui's poller records and closes
    ''' message boxes nobody expects, so the click returns with the dialog still open for the next
    ''' step.
    ''' </summary>
    Private Shared Sub Refused(ByVal register As Button)
        Dim before As Integer = Messages.Count
        register.PerformClick()
        Assert.Equal(before + 1, Messages.Count)
        Assert.Contains("未入力", Messages.Last)
    End Sub

    <Fact>
    Public Sub RegisterOnEachTabRefusesAMissingFieldThenStoresTheRecordWithItsCategoryNumber()
        StartedDatabase()
        ' Each tab fills its category combo from its own KKK table, so Mail with number 1002 goes
        ' into all three before the program starts.
        For Each kkk As String In New String() {"KKK", "KKK2", "KKK3"}
            Sql("INSERT INTO " & kkk & "(KATEGORI,KATEGORINO) VALUES('Mail','1002')")
        Next
        Dim main As Form1 = StartMain()
        ' Answers are queued before the clicks that open the dialogs. The poller gives each answer
        ' to the next modal form of that type as it shows.
        Expect(Of Form2)(Sub(f)
                             f.TextBox2.Text = "me"
                             f.TextBox3.Text = "pw"
                             ' With only TextBox2 and TextBox3 filled, the first click is refused.
                             ' After TextBox1 and the rest are filled, the second click stores the
                             ' record.
                             Refused(f.Button1)
                             f.TextBox1.Text = "Shop"
                             f.TextBox5.Text = "http://shop.example/login"
                             f.TextBox6.Text = "user"
                             f.ComboBox2.SelectedItem = "Mail"
                             f.Button1.PerformClick()
                             f.Close()
                         End Sub)
        Expect(Of frmTouroku2)(Sub(f)
                                   f.TextBox1.Text = "News"
                                   ' frmTouroku2 refuses with just TextBox1 filled and stores the
                                   ' record once TextBox5 has a URL.
                                   Refused(f.Button1)
                                   f.TextBox5.Text = "http://news.example/"
                                   f.Button1.PerformClick()
                                   f.Close()
                               End Sub)
        Expect(Of frmTouroku3)(Sub(f)
                                   f.TextBox1.Text = "Bank"
                                   ' frmTouroku3 refuses with just TextBox1 filled and stores the
                                   ' record once TextBox3 is filled.
                                   Refused(f.Button1)
                                   f.TextBox3.Text = "1234"
                                   f.ComboBox1.SelectedItem = "Mail"
                                   f.Button1.PerformClick()
                                   f.Close()
                               End Sub)
        ' ToolStripButton3 opens the register dialog of the selected tab. Selecting tabs 0, 1 and
        ' 2 in turn therefore opens Form2, frmTouroku2 and frmTouroku3, matching the queued
        ' answers.
        Run(Sub()
                For tab As Integer = 0 To 2
                    main.TabControl1.SelectedIndex = tab
                    main.ToolStripButton3.PerformClick()
                Next
            End Sub)
        ' Joining the columns with '|' compares a whole stored row as one string. HOSUTO12 holds
        ' the number of the chosen category, 1002 for Mail.
        Assert.Equal(New String() {"Shop|me|pw|http://shop.example/login|Mail|user|1002"}, Sql("SELECT HOSUTO||'|'||HOSUTO2||'|'||HOSUTO3||'|'||HOSUTO6||'|'||HOSUTO7||'|'||HOSUTO8||'|'||HOSUTO12 FROM PPP"))
        ' No category was chosen on the second tab, so HOSUTO7 is empty and HOSUTO12 is 9999.
        Assert.Equal(New String() {"News||http://news.example/||9999"}, Sql("SELECT HOSUTO||'|'||HOSUTO3||'|'||HOSUTO6||'|'||HOSUTO7||'|'||HOSUTO12 FROM PPP2"))
        ' No field filled HOSUTO6 on the third tab, so it is empty, while Mail still brings 1002.
        Assert.Equal(New String() {"Bank|1234||Mail|1002"}, Sql("SELECT HOSUTO||'|'||HOSUTO3||'|'||HOSUTO6||'|'||HOSUTO7||'|'||HOSUTO12 FROM PPP3"))
        Run(Sub()
                Assert.Equal("Shop", main.ListView1.Items(0).SubItems(2).Text)
                ' Label2, Label6 and Label9 count the records of the three tabs, one each after
                ' the registrations.
                Assert.Equal("1", main.Label2.Text)
                Assert.Equal("1", main.Label6.Text)
                Assert.Equal("1", main.Label9.Text)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateOnEachTabStoresTheChangeAndListsIt()
        StartedDatabase()
        ' Each table gets one seeded record with HOSUTO12 9999. KKK3 gets Money with 1001 so that
        ' the third update dialog can choose it.
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO7,HOSUTO12) VALUES('Shop','me','pw','2026/01/01','','9999')")
        Sql("INSERT INTO PPP2(HOSUTO,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO12) VALUES('News','2026/01/01','http://a.example/','','9999')")
        Sql("INSERT INTO PPP3(HOSUTO,HOSUTO3,HOSUTO5,HOSUTO7,HOSUTO12) VALUES('Bank','1','2026/01/01','','9999')")
        Sql("INSERT INTO KKK3(KATEGORI,KATEGORINO) VALUES('Money','1001')")
        Dim main As Form1 = StartMain()
        Expect(Of Form4)(Sub(f)
                             f.TextBox2.Text = "me2"
                             f.Button1.PerformClick()
                             f.Close()
                         End Sub)
        Expect(Of frmUpdate2)(Sub(f)
                                  f.TextBox5.Text = "http://b.example/"
                                  f.Button1.PerformClick()
                                  f.Close()
                              End Sub)
        Expect(Of frmUpdate3)(Sub(f)
                                  ' frmUpdate3 opens already filled from the selected record.
                                  Assert.Equal("Bank", f.TextBox1.Text)
                                  f.TextBox3.Text = "2"
                                  f.ComboBox2.SelectedItem = "Money"
                                  f.Button1.PerformClick()
                                  f.Close()
                              End Sub)
        Run(Sub()
                For tab As Integer = 0 To 2
                    main.TabControl1.SelectedIndex = tab
                    ' The array indexed by tab picks the list that belongs to the selected tab.
                    ' One of its items must be selected before ToolStripButton4 opens the update
                    ' dialog.
                    Dim list As ListView = New ListView() {main.ListView1, main.ListView2, main.ListView3}(tab)
                    list.Items(0).Selected = True
                    main.ToolStripButton4.PerformClick()
                Next
            End Sub)
        Assert.Equal(New String() {"me2"}, Sql("SELECT HOSUTO2 FROM PPP"))
        Assert.Equal(New String() {"http://b.example/"}, Sql("SELECT HOSUTO6 FROM PPP2"))
        ' Choosing Money stores its number 1001 in HOSUTO12 along with the name in HOSUTO7.
        Assert.Equal(New String() {"2|Money|1001"}, Sql("SELECT HOSUTO3||'|'||HOSUTO7||'|'||HOSUTO12 FROM PPP3"))
        Run(Sub()
                ' The lists are refreshed after each update, so the changed values show in
                ' SubItems 3, 6 and 1 of the three lists.
                Assert.Equal("me2", main.ListView1.Items(0).SubItems(3).Text)
                Assert.Equal("http://b.example/", main.ListView2.Items(0).SubItems(6).Text)
                Assert.Equal("Money", main.ListView3.Items(0).SubItems(1).Text)
                main.Close()
            End Sub)
        ' Every recorded message contains 完了, so no step raised any other message box.
        Assert.Empty(Messages.Where(Function(m) Not m.Contains("完了")))
    End Sub

    ' With two records selected, the No chosen in the update dialog is the record shown and saved.
    <Fact>
    Public Sub UpdateOfSeveralRecordsShowsAndSavesTheChosenNo()
        StartedDatabase()
        For Each name As String In New String() {"GoodMail", "MyBank"}
            ' The rows are inserted in order, so ORDER BY ID later yields GoodMail and then
            ' MyBank.
            Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO7,HOSUTO12) VALUES(?,?,'pw','2026/01/01','','9999')", name, name & "-id")
            Sql("INSERT INTO PPP2(HOSUTO,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO12) VALUES(?,'2026/01/01','http://a.example/','','9999')", name)
        Next
        Dim main As Form1 = StartMain()
        Dim shown As New List(Of String)
        Expect(Of Form4)(Sub(f)
                             ' With two records selected, ComboBox1 offers one No per record.
                             ' Index 1 picks the second, and TextBox1 is captured to prove the
                             ' dialog switched to MyBank.
                             f.ComboBox1.SelectedIndex = 1
                             shown.Add(f.TextBox1.Text)
                             f.TextBox3.Text = "new"
                             f.Button1.PerformClick()
                             f.Close()
                         End Sub)
        Expect(Of frmUpdate2)(Sub(f)
                                  f.ComboBox1.SelectedIndex = 1
                                  shown.Add(f.TextBox1.Text)
                                  f.TextBox5.Text = "http://b.example/"
                                  f.Button1.PerformClick()
                                  f.Close()
                              End Sub)
        Run(Sub()
                For tab As Integer = 0 To 1
                    main.TabControl1.SelectedIndex = tab
                    ' All items of the tab's list are selected before the click, so the dialog
                    ' gets both records.
                    For Each item As ListViewItem In New ListView() {main.ListView1, main.ListView2}(tab).Items
                        item.Selected = True
                    Next
                    main.ToolStripButton4.PerformClick()
                Next
                main.Close()
            End Sub)
        Assert.Equal(New String() {"MyBank", "MyBank"}, shown)
        ' Only the chosen record changes. GoodMail keeps pw and its old URL.
        Assert.Equal(New String() {"GoodMail|GoodMail-id|pw", "MyBank|MyBank-id|new"}, Sql("SELECT HOSUTO||'|'||HOSUTO2||'|'||HOSUTO3 FROM PPP ORDER BY ID"))
        Assert.Equal(New String() {"GoodMail|http://a.example/", "MyBank|http://b.example/"}, Sql("SELECT HOSUTO||'|'||HOSUTO6 FROM PPP2 ORDER BY ID"))
        Assert.Empty(Messages.Where(Function(m) Not m.Contains("完了")))
    End Sub

    <Fact>
    Public Sub TheGeneratedPasswordLandsInTheCallersFieldAndTheMaskFollowsTheSetting()
        StartedDatabase()
        ' PASS3 set to ON in the settings row is the setting under test. With it, TextBox3 of
        ' Form2 is expected to mask with '*'.
        Sql("UPDATE ENVIRONMENT SET PASS3='ON' WHERE ID=1")
        Sql("INSERT INTO PPP3(HOSUTO,HOSUTO3,HOSUTO5,HOSUTO12) VALUES('Bank','1','2026/01/01','9999')")
        Dim main As Form1 = StartMain()
        Dim generated As String = Nothing, registered As String = Nothing, updated As String = Nothing
        Dim masked As Char
        ' Two Form7 answers are queued: the first for the register dialog's generator and the
        ' second for the update dialog's. Each answer overwrites generated, so it holds the latest
        ' password when compared.
        For Each pass As Integer In New Integer() {1, 2}
            Expect(Of Form7)(Sub(f)
                                 f.Button1.PerformClick()
                                 f.RadioButton1.Checked = True
                                 generated = f.TextBox1.Text
                                 f.Close()
                             End Sub)
        Next
        Expect(Of Form2)(Sub(f)
                             masked = f.TextBox3.PasswordChar
                             ' Button3 opens Form7 modally. Form7's answer has run by the time the
                             ' next line reads TextBox3.
                             f.Button3.PerformClick()
                             registered = f.TextBox3.Text
                             f.Close()
                         End Sub)
        ' The whole register chain, Form2 and then Form7 inside it, runs within this call. After
        ' it, generated and registered both hold the first password.
        Run(Sub() main.ToolStripButton3.PerformClick())
        Assert.Equal("*"c, masked)
        Assert.Equal(generated, registered)
        Assert.NotEmpty(generated)

        Expect(Of frmUpdate3)(Sub(f)
                                  f.Button3.PerformClick()
                                  updated = f.TextBox3.Text
                                  f.Close()
                              End Sub)
        Run(Sub()
                main.TabControl1.SelectedIndex = 2
                main.ListView3.Items(0).Selected = True
                main.ToolStripButton4.PerformClick()
                main.Close()
            End Sub)
        ' The second Form7 run replaced generated, which must match what frmUpdate3 received.
        Assert.Equal(generated, updated)
    End Sub

    ' 参照 lists the inputs of the record's login page; the chosen ones become its auto-login names.
    <Fact>
    Public Sub TheLoginPageInputsFillTheAutoLoginNames()
        Dim site As New Site()
        ' The login page offers three inputs: a text input, a password input and an image input.
        site.Pages("/login") = "<form action=""/s""><input type=""text"" name=""user""><input type=""password"" name=""pw""><input type=""image"" name=""go""></form>"
        StartedDatabase()
        ' HOSUTO6 is the record's URL and points at the local site's /login.
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO6,HOSUTO12) VALUES('Shop','me','pw','2026/01/01',?,'9999')", site.Url & "/login")
        Dim main As Form1 = StartMain()
        Dim names As String = Nothing
        Expect(Of frmAutoLogin)(Sub(f)
                                    ' Each input in turn is selected alone and given to its own
                                    ' button. Buttons 1 to 3 fill TextBox6 to TextBox8 of Form4.
                                    ' For the image input, its type "image" ends up there rather
                                    ' than its name "go".
                                    For Each i As Integer In New Integer() {0, 1, 2}
                                        f.ListView1.Items(i).Selected = True
                                        Dim b As Button = New Button() {f.Button1, f.Button2, f.Button3}(i)
                                        b.PerformClick()
                                        f.ListView1.Items(i).Selected = False
                                    Next
                                    f.Close()
                                End Sub)
        Expect(Of Form4)(Sub(f)
                             ' Button4 opens frmAutoLogin, whose queued answer has run before the
                             ' text boxes are read.
                             f.Button4.PerformClick()
                             names = f.TextBox6.Text & " " & f.TextBox7.Text & " " & f.TextBox8.Text
                             f.Close()
                         End Sub)
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                main.ToolStripButton4.PerformClick()
                main.Close()
            End Sub)
        Assert.Equal("user pw image", names)
    End Sub
End Class
