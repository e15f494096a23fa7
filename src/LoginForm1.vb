''' <summary>
''' The camera login. OK keeps the user name, the password and whether the camera has none in
''' FormEmail, then starts the program (the first time) or the live view again.
''' </summary>
Public Class LoginForm1

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        FormEmail.camera_ln = UsernameTextBox.Text
        FormEmail.camera_lp = PasswordTextBox.Text
        FormEmail.camera_ohneKennwort = OhneKennwortCheckBox.Checked
        ' The condition FormEmail_Load tests: without name or password the window stays open.
        If (FormEmail.camera_ln = "" Or FormEmail.camera_lp = "") And FormEmail.camera_ohneKennwort = False Then
            Exit Sub
        End If
        Me.Hide()
        If FormEmail.checkStart = False Then
            FormEmail.start()
        Else
            Using c_lb As New class_livebild(FormEmail)
                If c_lb.start() = True Then FormEmail.Timer1.Enabled = True
            End Using
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        FormEmail.Close()
    End Sub

End Class
