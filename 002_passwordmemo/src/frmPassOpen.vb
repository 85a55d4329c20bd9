Imports System.Data.OleDb

''' <summary>
''' Master login at start-up. The typed ID and password are compared with strOpenId and
''' strOpenPassword (the global ones when strComent is "②"); intOpenCheck is 1 on success and 2
''' on a failure, a cancel or closing the window, which ends the program. Each attempt is written
''' to RECORD with flag "0" (login) or "1" (failed). Form1_Load keeps oleCn open meanwhile.
''' </summary>
Public Class frmPassOpen

    Private Sub frmPassOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intOpenCheck = 2
        Label3.Text = strComent
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim ok As Boolean = TextBox1.Text = strOpenId And TextBox2.Text = strOpenPassword
            oleCmd = New OleDbCommand("INSERT INTO RECORD(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO4,HOSUTO5,HOSUTO6) VALUES(?,?,?,?,?,?)", oleCn)
            oleCmd.Parameters.AddWithValue("HOSUTO", strWebDataHosuName & "")
            oleCmd.Parameters.AddWithValue("HOSUTO2", strWebDataLocalIpAddress.ToString & "/" & strWebDataGrobalIpAddress)
            oleCmd.Parameters.AddWithValue("HOSUTO3", TextBox1.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO4", TextBox2.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(Date.Now))
            oleCmd.Parameters.AddWithValue("HOSUTO6", If(ok, "0", "1"))
            oleCmd.ExecuteNonQuery()
            If ok Then
                intOpenCheck = 1
            Else
                MsgBox("ID・パスワードが違います。", MsgBoxStyle.Exclamation, "メッセージ")
            End If
        Catch ex As Exception
            WriteLogu("ログイン画面", ex)
        End Try
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
