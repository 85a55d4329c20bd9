' Start-up login, the second-password gate, settings and the login history.
<Collection("ui")>
Public Class LoginTests
    ''' <summary>
    ''' The ID goes to PASS2 and the password to PASS of ENVIRONMENT row 1. The values are bound by
    ''' position, so the password is passed first to match the order of the placeholders.
    ''' </summary>
    Private Shared Sub SetMaster(ByVal id As String, ByVal password As String)
        Sql("UPDATE ENVIRONMENT SET PASS=?, PASS2=? WHERE ID=1", password, id)
    End Sub

    ''' <summary>
    ''' The login runs while Form1 starts. A refused login closes the form, so callers check
    ''' IsDisposed on the form that comes back.
    ''' </summary>
    Private Shared Function StartWithLogin(ByVal id As String, ByVal password As String) As Form1
        Dim main As Form1 = Nothing
        Expect(Of frmPassOpen)(Sub(f)
                                   f.TextBox1.Text = id
                                   f.TextBox2.Text = password
                                   f.Button1.PerformClick()
                               End Sub)
        ' The three shared counters are set to zero so that each start begins the same way,
        ' whatever an earlier test left in them.
        intCount = 0 : intCount2 = 0 : intCount3 = 0
        Run(Sub()
                main = New Form1()
                Try
                    main.Show()
                Catch ex As NullReferenceException
                    ' Mono's Form cannot finish showing a form that its Load has closed.
                End Try
            End Sub)
        Return main
    End Function

    <Fact>
    Public Sub WrongLoginEndsTheProgramAndTheRightOneOpensItWithBothAttemptsInTheHistory()
        StartedDatabase()
        SetMaster("admin", "secret")
        Dim refused As Form1 = StartWithLogin("admin", "wrong")
        Assert.True(refused.IsDisposed)
        ' The refused attempt is logged with the typed password in HOSUTO4 and "1" in HOSUTO6.
        Assert.Equal(New String() {"wrong"}, Sql("SELECT HOSUTO4 FROM RECORD WHERE HOSUTO6='1'"))

        Dim red As Boolean = False
        ' The history opens during the second start and lists the newest row first: this login,
        ' then the refused one in red, then the database's first row. This is why Items(1) must be
        ' red and Items(0) must not be.
        Expect(Of frmRecordAbout)(Sub(f)
                                      red = f.ListView1.Items(1).ForeColor = Drawing.Color.Red And f.ListView1.Items(0).ForeColor <> Drawing.Color.Red
                                      Assert.Equal(3, f.ListView1.Items.Count)
                                      f.Close()
                                  End Sub)
        Dim opened As Form1 = StartWithLogin("admin", "secret")
        Assert.False(opened.IsDisposed)
        Assert.True(red)
        ' HOSUTO6 is "1" for the refused attempt and "0" for the accepted one.
        Assert.Equal(New String() {"1", "0"}, Sql("SELECT HOSUTO6 FROM RECORD WHERE HOSUTO3='admin' ORDER BY ID"))
        Run(Sub() opened.Close())
    End Sub

    <Fact>
    Public Sub TheDeleteGateAsksForTheSecondPasswordAndAWrongOneCancels()
        StartedDatabase()
        ' PASS11 and PASS16 set up the second-password gate on delete, with "two" as the second
        ' password.
        Sql("UPDATE ENVIRONMENT SET PASS11='表示', PASS16='two' WHERE ID=1")
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO12) VALUES('Shop','2026/01/01','9999')")
        Dim main As Form1 = StartMain()
        Expect(Of frmPassOpen2)(Sub(f)
                                    f.TextBox1.Text = "bad"
                                    f.Button1.PerformClick()
                                End Sub)
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                main.ToolStripButton5.PerformClick()
            End Sub)
        ' The wrong second password cancels the delete, so the one PPP row is still there.
        Assert.Single(Sql("SELECT ID FROM PPP"))

        Expect(Of frmPassOpen2)(Sub(f)
                                    f.TextBox1.Text = "two"
                                    f.Button1.PerformClick()
                                End Sub)
        ' After the right password, the delete asks for confirmation, and that question is
        ' answered Yes.
        ExpectMessage("Yes")
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                main.ToolStripButton5.PerformClick()
            End Sub)
        Assert.Empty(Sql("SELECT ID FROM PPP"))
        Run(Sub()
                Assert.Equal(0, main.ListView1.Items.Count)
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ASettingTakesEffectAtOnceAndIsReadBackByTheNextStart()
        FreshDatabase()
        Dim main As Form1 = StartMain()
        Expect(Of Form5)(Sub(f)
                             ' Clearing Settings(5) hides column 3 by setting its width to 0 and
                             ' stores 非表示 in PASS5. Settings(22) is the SMTP server, which the
                             ' next start reads into strOpenMailSmtp.
                             CType(f.Settings(5), CheckBox).Checked = False
                             f.Settings(19).Text = ""
                             f.Settings(22).Text = "smtp.example"
                             f.Button1.PerformClick()
                             f.Close()
                         End Sub)
        Run(Sub()
                main.ToolStripButton8.PerformClick()
                Assert.Equal(0, main.ListView1.Columns(3).Width)
                Assert.Equal(180, main.ListView1.Columns(4).Width)
                main.Close()
            End Sub)
        Assert.Equal(New String() {"非表示"}, Sql("SELECT PASS5 FROM ENVIRONMENT WHERE ID=1"))
        ' The emptied Settings(19) is stored as NULL, not as "". The global-address test treats
        ' these two values differently.
        Assert.Equal(New String() {Nothing}, Sql("SELECT PASS19 FROM ENVIRONMENT WHERE ID=1"))

        main = StartMain()
        Run(Sub()
                Assert.Equal(0, main.ListView1.Columns(3).Width)
                Assert.Equal("smtp.example", strOpenMailSmtp)
                main.Close()
            End Sub)
    End Sub

    ' A row without an ID keeps its key in the hidden column, on opening and after a delete.
    <Fact>
    Public Sub AHistoryRowIsDeletedAfterTheQuestion()
        StartedDatabase()
        ' The started database already holds one history row, with ID 1.
        Assert.Single(Sql("SELECT ID FROM RECORD"))
        Sql("INSERT INTO RECORD(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO4,HOSUTO5,HOSUTO6) VALUES('old','',NULL,'pw','2026/01/01','0')")
        Expect(Of frmRecordAbout)(Sub(f)
                                      ' The history lists the newest row first, [3,2,1], so the
                                      ' row inserted without an ID sits at Items(1) and shows key
                                      ' 2 in its hidden column. Deleting Items(2) removes ID 1 and
                                      ' leaves that key in place.
                                      Assert.Equal("2", f.ListView1.Items(1).SubItems(5).Text)
                                      f.ListView1.Items(2).Selected = True
                                      f.Button2.PerformClick()
                                      Assert.Equal(2, f.ListView1.Items.Count)
                                      Assert.Equal("2", f.ListView1.Items(1).SubItems(5).Text)
                                      f.Close()
                                  End Sub)
        ExpectMessage("Yes")
        Dim main As Form1 = Nothing
        Run(Sub()
                main = New Form1()
                main.Show()
                main.Close()
            End Sub)
        ' ID 1 is gone. The old row 2 and row 3, added by this start, remain.
        Assert.Equal(New String() {"2", "3"}, Sql("SELECT ID FROM RECORD"))
    End Sub

    ' The stored global address (column 19) turns the login to the global ID and password when the
    ' address the check page reports differs; NULL turns the check off, while '' is an address.
    <Fact>
    Public Sub TheGlobalAddressRuleAndTheNullVersusEmptyColumn()
        Dim site As New Site()
        site.Pages("/x/passwordmemo.cgi") = "<html><body><input type=""text"" value=""203.0.113.9""></body></html>"
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(site.Url)
        Try
            StartedDatabase()
            ' With PASS19 NULL, no login dialog is expected. The reported address is still read,
            ' and strComent is ①.
            Sql("UPDATE ENVIRONMENT SET PASS19=NULL, PASS20='gid', PASS21='gpw' WHERE ID=1")
            Dim main As Form1 = StartMain()
            Assert.Equal("①", strComent)
            Assert.Equal("203.0.113.9", strWebDataGrobalIpAddress)
            Run(Sub() main.Close())

            For Each stored As String In New String() {"", "198.51.100.1"}
                Sql("UPDATE ENVIRONMENT SET PASS19=? WHERE ID=1", stored)
                Dim shown As String = Nothing
                Expect(Of frmPassOpen)(Sub(f)
                                           shown = f.Label3.Text
                                           f.TextBox1.Text = "gid"
                                           f.TextBox2.Text = "gpw"
                                           f.Button1.PerformClick()
                                       End Sub)
                Expect(Of frmRecordAbout)(Sub(f) f.Close())
                Run(Sub()
                        main = New Form1()
                        main.Show()
                    End Sub)
                Assert.Equal("②", shown)
                Assert.False(main.IsDisposed)
                Run(Sub() main.Close())
            Next

            ' A stored value that begins with the reported address is treated like a match: no
            ' login dialog is expected, and strComent is ①.
            Sql("UPDATE ENVIRONMENT SET PASS19='203.0.113.9.7' WHERE ID=1")
            main = StartMain()
            Assert.Equal("①", strComent)
            Run(Sub() main.Close())
        Finally
            ' A direct proxy is restored so that later tests do not send their requests to this
            ' site.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy()
        End Try
    End Sub
End Class
