' passwordmemo starts on a copy of the shipped database as My.Application starts it.
<Collection("ui")>
Public Class StartTests
    <Fact>
    Public Sub StartCreatesTablesRecordsTheLoginAndFillsTheThreeLists()
        ' FreshDatabase is used rather than StartedDatabase, so this is the first start and has to
        ' create the tables itself.
        FreshDatabase()
        Dim main As Form1 = StartMain()
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO7,HOSUTO12) VALUES('Shop','me','pw','2026/01/01','','9999')")
        Sql("INSERT INTO PPP2(HOSUTO,HOSUTO5,HOSUTO6,HOSUTO12) VALUES('News','2026/01/01','http://news.example/','9999')")
        Sql("INSERT INTO PPP3(HOSUTO,HOSUTO5,HOSUTO12) VALUES('Bank','2026/01/01','9999')")
        Sql("INSERT INTO PPP3(HOSUTO,HOSUTO5,HOSUTO12) VALUES('Card','2026/01/01','9999')")
        Run(Sub() main.Close())

        For Each table As String In New String() {"PPP2", "PPP3", "KKK2", "KKK3", "RECORD", "AUTOANABOUT"}
            Assert.Single(Sql("SELECT name FROM sqlite_master WHERE name=?", table))
        Next
        ' The first start records one login row under this machine's host name, with HOSUTO6 set
        ' to '0'.
        Assert.Equal(New String() {Net.Dns.GetHostName()}, Sql("SELECT HOSUTO FROM RECORD WHERE HOSUTO6='0'"))

        main = StartMain()
        Run(Sub()
                Assert.Equal("1", main.Label2.Text)
                Assert.Equal("1", main.Label6.Text)
                Assert.Equal("2", main.Label9.Text)
                Assert.Equal("Shop", main.ListView1.Items(0).SubItems(2).Text)
                Assert.Equal("http://news.example/", main.ListView2.Items(0).SubItems(6).Text)
                main.Close()
            End Sub)
        ' Each of the two starts adds one RECORD row.
        Assert.Equal(2, Sql("SELECT ID FROM RECORD").Count)
        ' Neither start showed any message box.
        Assert.Empty(Messages)
    End Sub
End Class
