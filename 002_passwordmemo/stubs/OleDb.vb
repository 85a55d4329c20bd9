' Stand-in for the Jet OLEDB (Access) provider, which this machine lacks: the OleDb members that
' passwordmemo calls, handing the work on to SQLite through Mono.Data.Sqlite. The database file
' named in "Data Source=" is an SQLite file; the Jet password in the connection string is ignored.
' Jet's DDL is translated: STRING and MEMO become TEXT (compared without case, as Jet compares),
' "ID AUTOINCREMENT" an autoincrement integer key, and "ADD a t,b t" one ADD per column in one
' transaction. A statement SQLite cannot take throws, as Jet's would.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""
        Friend Sqlite As SqliteConnection
        Friend ReadOnly Readers As New List(Of OleDbDataReader)

        Public Sub Open()
            Dim source As String = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            Sqlite = New SqliteConnection("Data Source=" & source)
            Sqlite.Open()
        End Sub

        ' Ends the readers still open on the connection; does nothing when it is already closed.
        Public Sub Close()
            For Each r As OleDbDataReader In Readers
                r.Reader.Close()
            Next
            Readers.Clear()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ' "?" placeholders bind by position, as in OleDb: the name is not used.
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly Sql As String
        Private ReadOnly Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Me.Sql = sql
            Me.Connection = connection
        End Sub

        Private Function Create(ByVal text As String) As SqliteCommand
            Dim cmd As SqliteCommand = Connection.Sqlite.CreateCommand()
            cmd.CommandText = text
            For Each v As Object In Parameters.Values
                cmd.Parameters.Add(New SqliteParameter With {.Value = v})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Dim statements As List(Of String) = Translate(Sql)
            If statements.Count = 1 Then Return Create(statements(0)).ExecuteNonQuery()
            Using tr As SqliteTransaction = Connection.Sqlite.BeginTransaction()
                For Each s As String In statements
                    Create(s).ExecuteNonQuery()
                Next
                tr.Commit()
            End Using
            Return 0
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim r As New OleDbDataReader(Create(Sql).ExecuteReader())
            Connection.Readers.Add(r)
            Return r
        End Function

        Friend Shared Function Translate(ByVal sql As String) As List(Of String)
            Dim result As New List(Of String)
            If Not Regex.IsMatch(sql, "^\s*(CREATE|ALTER)\s", RegexOptions.IgnoreCase) Then
                result.Add(sql)
                Return result
            End If
            sql = Regex.Replace(sql, "\b(STRING|MEMO)\b", "TEXT COLLATE NOCASE", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bAUTOINCREMENT\b", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Dim add As Match = Regex.Match(sql, "^\s*(ALTER\s+TABLE\s+\S+\s+ADD)\s+(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If add.Success Then
                For Each column As String In add.Groups(2).Value.Split(","c)
                    result.Add(add.Groups(1).Value & " " & column.Trim())
                Next
            Else
                result.Add(sql)
            End If
            Return result
        End Function
    End Class

    Public Class OleDbDataReader
        Friend ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return Reader.IsDBNull(i)
        End Function

        Public Function GetString(ByVal i As Integer) As String
            Return CStr(Reader.GetValue(i))
        End Function

        Public Function GetInt32(ByVal i As Integer) As Integer
            Return Convert.ToInt32(Reader.GetValue(i))
        End Function
    End Class

    Public Class OleDbException
        Inherits Exception
    End Class

End Namespace
