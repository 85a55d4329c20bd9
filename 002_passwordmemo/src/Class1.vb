' Runs password-memo actions on background threads. MainAutoLogin and MainAutoLoginT open an
' Internet Explorer window, fill the user ID and password inputs and click a login control.
' MainWebOpen and MainWebOpenT open a URL through the shell. WebDataGet reads the host name, a
' local address and a public address read from a web page. The entry points pass data to the
' thread bodies only through shared fields (strId, strUrl, the T-suffixed set and so on), so those
' fields must be set before a thread starts, and every thread body swallows its own exceptions.
Imports System.Threading
Imports SHDocVw
Imports mshtml
Public Class Class1
    ''' <summary>
    ''' Walks the selected ListView1 rows from index zero up to intListViewCount, copying columns 3,
    ''' 4, 6, 7, 8 and 9 into the shared login fields; a count of zero makes the loop exit at once.
    ''' </summary>
    Public Shared Sub MainAutoLogin()
        Dim c As Class1 = new Class1
        Dim count As Integer
        Do Until intListViewCount = count
            strId             = Form.ListView1.SelectedItems(count).SubItems(3).Text
            strPass           = Form.ListView1.SelectedItems(count).SubItems(4).Text
            strUrl            = Form.ListView1.SelectedItems(count).SubItems(6).Text
            strInputId        = Form.ListView1.SelectedItems(count).SubItems(7).Text
            strInputPass      = Form.ListView1.SelectedItems(count).SubItems(8).Text
            strInputLogin     = Form.ListView1.SelectedItems(count).SubItems(9).Text
            ' Comparing a String with Nothing treats Nothing as an empty string, so a row whose
            ' URL cell is empty is skipped as well.
            If strUrl <> Nothing Then
                Dim p As Thread
                p = new Thread(AddressOf c.ThreadAutoLogin)
                p.Start()
                ' With a single row the loop ends right after this start, so the caller returns
                ' without waiting; with several rows the join runs them one at a time, so the next
                ' row's values reach the shared fields only after the current login has finished.
                If intListViewCount = 1 Then
                Else
                    p.Join()
                End If
            End If
            count = count + 1
        Loop
    End Sub
    ''' <summary>
    ''' Starts one login thread on the strIdT / strUrlT field set without joining, so those fields
    ''' must be filled before the call.
    ''' </summary>
    Public Shared Sub MainAutoLoginT()
        Dim t As Thread
        Dim c As Class1 = new Class1
        t = new Thread(AddressOf c.ThreadAutoLoginT)
        t.Start()
    End Sub
    ''' <summary>
    ''' Same row walk as MainAutoLogin but over ListView2, using only column 6, with each URL opened
    ''' by ThreadWebOpen.
    ''' </summary>
    Public Shared Sub MainWebOpen()
        Dim c As Class1 = new Class1
        Dim count As Integer
        Do Until intListViewCount = count
            strUrl             = Form.ListView2.SelectedItems(count).SubItems(6).Text
            If strUrl <> Nothing Then
                Dim p As Thread
                p = new Thread(AddressOf c.ThreadWebOpen)
                p.Start()
                If intListViewCount = 1 Then
                Else
                    p.Join()
                End If
            End If
            count = count + 1
        Loop
    End Sub
    Public Shared Sub MainWebOpenT()
        Dim c As Class1 = new Class1
        Dim t As Thread
        t = new Thread(AddressOf c.ThreadWebOpenT)
        t.Start()
    End Sub
    ''' <summary>
    ''' Joins the worker, so the strWebData fields are settled when this returns; on a failure,
    ''' fields written before it keep their new value and the rest keep their old one.
    ''' </summary>
    Public Shared Sub WebDataGet()
        Dim c As Class1 = new Class1
        dim th as Thread
        th = new Thread(AddressOf c.ThreadWebDataGet)
        th.Start()
        th.Join()
    End Sub
    ''' <summary>
    ''' Drives a visible browser through one login in three passes over the page's input elements:
    ''' ID, password, then the login control. An empty setting falls back to matching by type
    ''' ("text", "password", "submit" or "image"); otherwise an input matches when its name or type
    ''' equals the setting.
    ''' </summary>
    Private Sub ThreadAutoLogin()
        Try
            ' The shared fields are copied at once, so later writes by the caller do not change
            ' this run.
            Dim get_input_id As String          = strInputId
            Dim get_input_pass As String        = strInputPass
            Dim get_input_login As String       = strInputLogin
            Dim Id As String                    = strId
            Dim Pass As String                  = strPass
            Dim strUrlM As String               = strUrl
            Dim inputElem As IHTMLElement
            Dim type As String
            Dim objCollection As IHTMLElementCollection
            Dim objDocument As HTMLDocument
            Dim objIE As InternetExplorer             = New InternetExplorer()
            objIE.Visible = True
            objIE.Navigate(strUrlM)
            ' Spins on Busy, with no sleep, twice before the document is read; the input lookups
            ' run against whatever Document holds after both waits.
            Do While objIE.Busy
            Loop
            Do While objIE.Busy
            Loop
            objDocument = objIE.Document
            objCollection = objDocument.getElementsByTagName("input")
            ' Only inputs that carry a name attribute are considered here and in the password
            ' pass.
            For Each inputElem In objCollection
                If Not inputElem.getAttribute("name", 0) Is Nothing Then
                    type = inputElem.getAttribute("type", 0).ToString
                    ' With no configured ID field, every named text input gets the ID, because
                    ' this branch never jumps out of the loop.
                    If get_input_id = Nothing Then
                        If type = "text" Then
                            inputElem.setAttribute("value", Id)
                        End If
                    Else
                        ' Name is tested before type on each element, so the first input in
                        ' document order whose name or type equals the setting takes the ID; a
                        ' setting of "email" hits name="email", or on the same element
                        ' type="email".
                        type = inputElem.getAttribute("name", 0).ToString
                        If type = get_input_id Then
                            inputElem.setAttribute("value", Id)
                            GoTo exit_ID
                        End If
                        type = inputElem.getAttribute("type", 0).ToString
                        If type = get_input_id Then
                            inputElem.setAttribute("value", Id)
                            GoTo exit_ID
                        End If
                    End If
                End If
            Next
' Reached either by a jump after a match or by finishing the loop without one; the password pass
' starts again from the first input.
exit_ID:
            For Each inputElem In objCollection
                If not inputElem.getAttribute("name", 0) Is Nothing Then
                    type = inputElem.getAttribute("type", 0).ToString
                    ' Unlike the ID pass, only the first password input is filled before moving
                    ' on.
                    If get_input_pass = Nothing Then
                        If type = "password" Then
                            inputElem.setAttribute("value", Pass)
                            GoTo exit_PASS
                        End If
                    Else
                        type = inputElem.getAttribute("name", 0).ToString
                        If type = get_input_pass Then
                            inputElem.setAttribute("value", Pass)
                            GoTo exit_PASS
                        End If
                        type = inputElem.getAttribute("type", 0).ToString
                        If type = get_input_pass Then
                            inputElem.setAttribute("value", Pass)
                            GoTo exit_PASS
                        End If
                    End If
                End If
            Next
exit_PASS:
            ' This pass requires a type attribute rather than a name, and a configured value is
            ' compared with the type only, never the name.
            For Each inputElem In objCollection
                If not inputElem.getAttribute("type", 0) Is Nothing Then
                    type = inputElem.getAttribute("type", 0).ToString
                    If get_input_login = Nothing Then
                        If type = "submit" Then
                            inputElem.click
                            GoTo exit_LOGIN
                        ElseIf type = "image" Then
                            inputElem.click
                            GoTo exit_LOGIN
                        End If
                    Else
                        ' A setting of "exit" fills the fields but clicks nothing.
                        If Not get_input_login = "exit" Then
                            If type = get_input_login Then
                                inputElem.click
                                GoTo exit_LOGIN
                            End If
                        Else
                        End If
                    End If
                End If
            Next
exit_LOGIN:
            ' Waits while the page loaded by the click is busy; the window is not closed here.
            Do While objIE.Busy
            Loop
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same three-pass fill as ThreadAutoLogin, reading the T-suffixed shared fields instead.
    ''' </summary>
    Private Sub ThreadAutoLoginT()
        Try
            Dim get_input_id As String             = strInputIdT
            Dim get_input_pass As String           = strInputPassT
            Dim get_input_login As String          = strInputLoginT
            Dim Id As String                    = strIdT
            Dim Pass As String                  = strPassT
            Dim strUrlM As String                  = strUrlT
            Dim inputElem As IHTMLElement
            Dim type As String
            Dim objCollection As IHTMLElementCollection
            Dim objDocument As HTMLDocument
            Dim objIE As InternetExplorer          = New InternetExplorer()
            objIE.Visible = True
            objIE.Navigate(strUrlM)
            Do While objIE.Busy
            Loop
            Do While objIE.Busy
            Loop
            objDocument = objIE.Document
            objCollection = objDocument.getElementsByTagName("input")
            For Each inputElem In objCollection
                If Not inputElem.getAttribute("name", 0) Is Nothing Then
                    type = inputElem.getAttribute("type", 0).ToString
                    If get_input_id = Nothing Then
                        If type = "text" Then
                            inputElem.setAttribute("value", Id)
                        End If
                    Else
                        type = inputElem.getAttribute("name", 0).ToString
                        If type = get_input_id Then
                            inputElem.setAttribute("value", Id)
                            GoTo exit_ID
                        End If
                        type = inputElem.getAttribute("type", 0).ToString
                        If type = get_input_id Then
                            inputElem.setAttribute("value", Id)
                            GoTo exit_ID
                        End If
                    End If
                End If
            Next
exit_ID:
            For Each inputElem In objCollection
                If not inputElem.getAttribute("name", 0) Is Nothing Then
                    type = inputElem.getAttribute("type", 0).ToString
                    If get_input_pass = Nothing Then
                        If type = "password" Then
                            inputElem.setAttribute("value", Pass)
                            GoTo exit_PASS
                        End If
                    Else
                        type = inputElem.getAttribute("name", 0).ToString
                        If type = get_input_pass Then
                            inputElem.setAttribute("value", Pass)
                            GoTo exit_PASS
                        End If
                        type = inputElem.getAttribute("type", 0).ToString
                        If type = get_input_pass Then
                            inputElem.setAttribute("value", Pass)
                            GoTo exit_PASS
                        End If
                    End If
                End If
            Next
exit_PASS:
            For Each inputElem In objCollection
                If not inputElem.getAttribute("type", 0) Is Nothing Then
                    type = inputElem.getAttribute("type", 0).ToString
                    If get_input_login = Nothing Then
                        If type = "submit" Then
                            inputElem.click
                            GoTo exit_LOGIN
                        ElseIf type = "image" Then
                            inputElem.click
                            GoTo exit_LOGIN
                        End If
                    Else
                        if Not get_input_login = "exit"
                            If type = get_input_login Then
                                inputElem.click
                                GoTo exit_LOGIN
                            End If
                        Else
                        End If
                    End If
                End If
            Next
exit_LOGIN:
            Do While objIE.Busy
            Loop
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Process.Start with a URL hands it to the shell, which opens the system's default handler for
    ''' it; errors such as an empty URL are swallowed.
    ''' </summary>
    Private Sub ThreadWebOpen()
        Try
            Process.Start(strUrl)
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens strUrlT the same way; MainWebOpenT starts this without waiting for it.
    ''' </summary>
    Private Sub ThreadWebOpenT()
        Try
            Process.Start(strUrlT)
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the host name, a local address and a public address, the last read from a page loaded
    ''' in a hidden browser.
    ''' </summary>
    Private Sub ThreadWebDataGet()
        Dim objIE As InternetExplorer = Nothing
        Try
            strWebDataHosuName = System.Net.Dns.GetHostName()
            Dim ips As System.Net.IPHostEntry = System.Net.Dns.GetHostByName(strWebDataHosuName)
            ' Takes the first entry of the resolved address list, so on a machine with several
            ' adapters the result depends on the order the resolver returns; an empty list raises
            ' and ends the method here.
            strWebDataLocalIpAddress = ips.AddressList(0)
            Dim inputElem As IHTMLElement
            Dim type As String
            Dim objCollection As IHTMLElementCollection
            Dim objDocument As HTMLDocument
            objIE = New InternetExplorer()
            objIE.Visible = False
            objIE.Navigate("http://ipcheck.example/x/passwordmemo.cgi")
            Do While objIE.Busy
            Loop
            Do While objIE.Busy
            Loop
            objDocument = objIE.Document
            objCollection = objDocument.getElementsByTagName("input")
            ' The first input with a value attribute supplies the public address. Exit Sub then
            ' skips the final wait.
            For Each inputElem In objCollection
                If Not inputElem.getAttribute("value") Is Nothing Then
                    strWebDataGrobalIpAddress = inputElem.getAttribute("value").ToString
                    Exit Sub
                End If
            Next
            ' Reached only when no input had a value attribute, which leaves the public address
            ' unchanged.
            Do While objIE.Busy
            Loop
        Catch e As Exception
        Finally
            ' The hidden browser is ended on every path, Exit Sub included.
            If objIE IsNot Nothing Then objIE.Quit()
        End Try
    End Sub
End Class
