
Public Class StartTests

    Private Shared Function HelferLaufen() As Integer
        Dim namen() As String = {"ixriro_alarm", "ixriro_saveimage", "ixriro_archivbild", "ixriro_nursenden"}
        Return Process.GetProcesses().Count(Function(p) namen.Contains(p.ProcessName))
    End Function

    <Fact>
    Public Sub LoginStartsProgramAndHelpers_BeendenEndsThem()
        LoescheInis()
        StarteUndBeende(Nothing,
                        Sub(haupt)
                            Assert.True(haupt.checkStart)
                            Assert.Equal("admin", haupt.camera_ln)
                            Assert.DoesNotContain(haupt.ListBox2.Items.Cast(Of Object)(), Function(z) z.ToString().StartsWith("f ", StringComparison.OrdinalIgnoreCase))
                        End Sub)
    End Sub

    <Fact>
    Public Sub AStartStepThatFailsIsShown()
        LoescheInis()
        Dim meldung = Antworte("OK")
        ' A picture folder that is gone: the folder watcher refuses it.
        StarteUndBeende(Sub(haupt) haupt.TextBox3.Text = Path.Combine(NeuerOrdner(), "weg"),
                        Sub(haupt) Assert.True(haupt.checkStart))
        Assert.Contains("f FormEmail start:", meldung.Result)
    End Sub

    ''' <summary>
    ''' A program start with the login as the user does it, after vorher (if given) set up the window;
    ''' pruefe looks at the running window, then "Programm beenden" ends the program and its helpers.
    ''' </summary>
    Private Shared Sub StarteUndBeende(ByVal vorher As Action(Of FormEmail), ByVal pruefe As Action(Of FormEmail))
        Using cp As New class_portsUndAnwendungen
            cp.killPozesse()
        End Using
        Dim log As String = Path.Combine(ProgrammOrdner(), "ixriro_nursenden.log")
        If File.Exists(log) Then File.Delete(log)

        ' A new window, as at a program start.
        Ui.Run(Sub()
                   Global.WindowsApplication1.My.MyProject.Forms.FormEmail = Nothing
                   Global.WindowsApplication1.My.MyProject.Forms.LoginForm1 = Nothing
               End Sub)
        Dim app As New Global.WindowsApplication1.My.MyApplication()
        Dim laeuft As Task = Ui.StarteSchleife(Sub() app.Run(New String() {}))

        Dim login As LoginForm1 = Warte(Function() Application.OpenForms.OfType(Of LoginForm1)().FirstOrDefault(Function(f) f.Visible))
        Assert.NotNull(login)
        Dim haupt As FormEmail = Application.OpenForms.OfType(Of FormEmail)().First()
        login.Invoke(Sub()
                         login.UsernameTextBox.Text = "admin"
                         login.PasswordTextBox.Text = "geheim"
                         If vorher IsNot Nothing Then vorher(haupt)
                         login.OK.PerformClick()
                         ' timer_start hands the sending helper its values 500 ms after start(); the window
                         ' thread waits here until the helper stand-in listens, so the values reach it.
                         WarteAufPort(9400)
                     End Sub)
        ' The helper stand-in starts itself once more, and its first processes, children of this one, end.
        ' A process that ends while the list is read has no name: it is read once they are gone.
        Assert.NotNull(Warte(Function() If(Directory.GetDirectories("/proc/self/task").All(Function(t) File.ReadAllText(t & "/children") = ""), "", Nothing)))
        Assert.NotNull(Warte(Function() If(File.Exists(log) AndAlso File.ReadAllText(log).Contains("received"), "", Nothing)))
        Assert.Contains("emailaktiv=False|ftpaktiv=False|", File.ReadAllText(log))
        Assert.Equal(4, HelferLaufen())
        haupt.Invoke(Sub()
                         Assert.False(login.Visible)
                         pruefe(haupt)
                         Klick(haupt.Button3)
                     End Sub)
        Assert.True(laeuft.Wait(20000))
        Assert.NotNull(Warte(Function() If(HelferLaufen() = 0, "", Nothing), 10))
    End Sub

    <Fact>
    Public Sub LoginWithoutPasswordStaysOpen()
        Ui.Run(Sub()
                   Login().UsernameTextBox.Text = "admin"
                   Login().PasswordTextBox.Text = ""
                   Login().Show()
                   Login().OK.PerformClick()
                   Assert.True(Login().Visible)
                   Assert.False(Fe().checkStart)
                   Login().Hide()
               End Sub)
    End Sub
End Class
