''' <summary>
''' Second-password gate before a command: intOpen2Check is 1 when the typed password equals
''' strOpenPassword2, and 2 when it does not or the dialog is cancelled or closed.
''' </summary>
Public Class frmPassOpen2

    Private Sub frmPassOpen2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intOpen2Check = 2
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text = strOpenPassword2 Then
            intOpen2Check = 1
        Else
            MsgBox("パスワードが違います。", MsgBoxStyle.Exclamation, "メッセージ")
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
