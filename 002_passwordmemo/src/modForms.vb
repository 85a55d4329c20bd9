Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' What the register, update, category, search, settings and login dialogs share: the log entry
''' every Catch writes, the category list of a tab and the category number of a name.
''' </summary>
Module modForms
    Public Const ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>"

    ' Writes "<time>[tag]" and the message to logu.txt in the working folder, then tells the user.
    Public Sub WriteLogu(ByVal tag As String, ByVal ex As Exception)
        oleCn.Close()
        TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
        TextFile.WriteLine(DateTime.Now.ToString & "[" & tag & "]")
        TextFile.WriteLine(ex.Message)
        TextFile.Close()
        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
    End Sub

    Public Sub OpenDatabase()
        oleCn.ConnectionString = String.Format(ConnectionString, AccessPath)
        oleCn.Open()
    End Sub

    ' A blank first entry lets a record have no category; the names follow in category order.
    Public Sub LoadKategori(ByVal table As String, ByVal combo As ComboBox)
        OpenDatabase()
        oleCmd = New OleDbCommand("SELECT * FROM " & table & " ORDER BY KATEGORINO", oleCn)
        oleReader = oleCmd.ExecuteReader()
        combo.Items.Add("")
        While oleReader.Read()
            If Not oleReader.IsDBNull(0) Then combo.Items.Add(oleReader.GetString(0))
        End While
        oleCn.Close()
    End Sub

    ' The number of the named category, 9999 when there is none; the connection must be open.
    Public Function KategoriNo(ByVal table As String, ByVal name As String) As Integer
        KategoriNo = 9999
        oleCmd = New OleDbCommand("SELECT * FROM " & table & " WHERE KATEGORI=?", oleCn)
        oleCmd.Parameters.AddWithValue("KATEGORI", name)
        oleReader = oleCmd.ExecuteReader()
        While oleReader.Read()
            KategoriNo = CInt(oleReader.GetString(1))
        End While
    End Function
End Module
