' Appends a timestamped line, plus the message and stack trace of an optional exception, to a
' Shift-JIS log file named by the day of the month. The file sits under a Log folder beside the
' application. Every failure, from creating the folder to writing, is swallowed, so logging never
' throws to its caller.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.IO

Module modLog
    Public Sub WriteTraceLog(ByVal msg As String, Optional ByVal ex As Exception = Nothing)
        Try
            Dim dtmNow As DateTime = Now
            Dim strTraceDir As String = AppDomain.CurrentDomain.BaseDirectory & "Log"
            If Directory.Exists(strTraceDir) = False Then
                Directory.CreateDirectory(strTraceDir)
            End If
            Dim pathString As String = strTraceDir & "\TraceLog" & dtmNow.ToString("dd") & ".log"
            ' Deleting tomorrow's file, TraceLog15.log on the 14th, means the next day starts a
            ' fresh file instead of appending to last month's.
            Dim strDelFilePath As String = strTraceDir & "\TraceLog" & dtmNow.AddDays(1).ToString("dd") & ".log"
            If File.Exists(strDelFilePath) Then File.Delete(strDelFilePath)

            Dim strMsg As String = ""
            strMsg = dtmNow.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & msg

            If Not ex Is Nothing Then
                strMsg = strMsg & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            End If

            Dim sw As System.IO.StreamWriter = Nothing
            Try
                sw = New StreamWriter(pathString, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
                sw.WriteLine(strMsg)
            Catch ex2 As Exception
                'パス指定不正やアクセス権無し等、書込が失敗してもここでは何もしない。
            Finally
                If Not sw Is Nothing Then
                    sw.Close()
                End If
            End Try
        Catch ex3 As Exception
            'エラーが発生していても、なにもしない。
        End Try
    End Sub
End Module
