''' <summary>
''' Serves as the screen shown after login. Loading it hides the Login form, and Button1 hides it
''' again and shows Login reset, with empty status and server fields and the login button enabled.
''' Button2 shows the debug form, and closing this form ends the whole application.
''' </summary>
Public Class overview
    Private Sub overview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub overview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Login.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Visible = False
        Login.LoginStatus1.Text = ""
        Login.LoginStatus2.Text = ""
        Login.Visible = True
        Login.LoginButton.Enabled = True
        Login.VCSERVER.Text = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        debug.Visible = True
    End Sub
End Class
