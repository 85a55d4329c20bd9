Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs the program's forms on one message-loop thread, answers the dialogs they open (in the
''' order the test expects each type; any other message box is closed and recorded), and gives each
''' test a fresh copy of the shipped database in its own working folder.
''' </summary>
Public Module Ui
    Private ReadOnly Ready As New ManualResetEvent(False)
    Private Host As Control
    Private ReadOnly Pending As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Failures As New List(Of Exception)

    Private Sub Start()
        If Host IsNot Nothing Then Exit Sub
        Dim t As New Thread(
            Sub()
                Host = New Control()
                Dim handle As IntPtr = Host.Handle
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf Poll
                timer.Start()
                Ready.Set()
                Application.Run()
            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Ready.WaitOne()
    End Sub

    Public Sub Run(ByVal action As Action)
        Start()
        Dim err As Exception = Nothing
        Host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              err = ex
                                          End Try
                                      End Sub))
        If err Is Nothing AndAlso Failures.Count > 0 Then err = Failures(0)
        Failures.Clear()
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
    End Sub

    ' The next dialog of type T gets this answer once it shows.
    Public Sub Expect(Of T As Form)(ByVal answer As Action(Of T))
        SyncLock Pending
            Pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) answer(CType(f, T))))
        End SyncLock
    End Sub

    ' The next message box is answered with the button of this text ("Yes", "No", "OK").
    Public Sub ExpectMessage(ByVal button As String)
        SyncLock Pending
            Pending.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(MessageBox), Sub(f) Click(f, button)))
        End SyncLock
    End Sub

    Private Sub Click(ByVal f As Form, ByVal text As String)
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then CType(c, Button).PerformClick() : Exit Sub
        Next
        f.Close()
    End Sub

    Private Function MessageText(ByVal f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    Private Sub Poll(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Not f.Visible OrElse f.Tag Is "answered" Then Continue For
            Dim isMessage As Boolean = f.GetType().Name = "MessageBoxForm"
            If Not isMessage AndAlso Not f.Modal Then Continue For
            Dim answer As Action(Of Form) = Nothing
            SyncLock Pending
                For i As Integer = 0 To Pending.Count - 1
                    If Pending(i).Key.IsInstanceOfType(f) Or (isMessage And Pending(i).Key Is GetType(MessageBox)) Then
                        answer = Pending(i).Value
                        Pending.RemoveAt(i)
                        Exit For
                    End If
                Next
            End SyncLock
            f.Tag = "answered"
            ' A dialog is not disposed after ShowDialog; Mono's finalizer of a form fails once the
            ' test process is shutting down.
            GC.SuppressFinalize(f)
            If isMessage Then Messages.Add(MessageText(f))
            If answer IsNot Nothing Then
                ' Answered after this tick returns, so the timer goes on ticking in the dialogs the
                ' answer opens.
                Host.BeginInvoke(New MethodInvoker(Sub()
                                                       Try
                                                           answer(f)
                                                       Catch ex As Exception
                                                           Failures.Add(ex)
                                                           f.Close()
                                                       End Try
                                                   End Sub))
            ElseIf isMessage Then
                f.Close()
            Else
                f.Tag = Nothing
            End If
        Next
    End Sub

    ' A new working folder with copies of the shipped database and help pages, made current.
    Public Sub FreshDatabase()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pm" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "HTML"))
        Dim bin As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        File.Copy(Path.Combine(bin, "access.mdb"), Path.Combine(dir, "access.mdb"))
        File.Copy(Path.Combine(bin, "autologin.mdb"), Path.Combine(dir, "autologin.mdb"))
        For Each page As String In Directory.GetFiles(Path.Combine(bin, "HTML"))
            File.Copy(page, Path.Combine(dir, "HTML", Path.GetFileName(page)))
        Next
        Directory.SetCurrentDirectory(dir)
        ' Module1 (and the forms it makes) first starts on the forms' thread, as in the program.
        Run(Sub()
                AccessPath = Path.Combine(dir, "access.mdb")
                AccessPath2 = Path.Combine(dir, "autologin.mdb")
            End Sub)
        SyncLock Pending
            Pending.Clear()
        End SyncLock
        Messages.Clear()
    End Sub

    ' Runs SQL on the test's database (outside the program), returning the first column of each row.
    Public Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As List(Of String)
        Dim rows As New List(Of String)
        Using cn As New SqliteConnection("Data Source=" & AccessPath)
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = text
                For Each v As Object In values
                    cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                Next
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        rows.Add(If(r.IsDBNull(0), Nothing, Convert.ToString(r.GetValue(0))))
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

    ' Starts Form1 as My.Application does and answers the start-up login history.
    Public Function StartMain() As Form1
        Dim main As Form1 = Nothing
        Expect(Of frmRecordAbout)(Sub(f) f.Close())
        ' Each start of the program is a new process, with its counters at zero.
        intCount = 0 : intCount2 = 0 : intCount3 = 0
        Run(Sub()
                main = New Form1()
                main.Show()
            End Sub)
        Return main
    End Function

    ' A fresh database that one start has brought to the program's schema.
    Public Sub StartedDatabase()
        FreshDatabase()
        Dim main As Form1 = StartMain()
        Run(Sub() main.Close())
    End Sub
End Module
