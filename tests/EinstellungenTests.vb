''' <summary>
''' Tests the settings side of FormEmail: general, mail and FTP settings are saved and loaded again,
''' ini files are coded beside the program, FTP fields are tidied, and there are tests for the
''' protocol tab, the URL test window and purchase. The mail and FTP cases start Python's aiosmtpd
''' and pyftpdlib on the loopback ports that EmailFelder and FtpFelder fill in, and stop them in
''' Finally. Saving mail or FTP settings must send the values as name=value| to port 9400. Loading
''' them again must restore values that contain = and | from the ini in ProgrammOrdner, even from
''' another working directory. Where an action shows a message, the text captured by Antworte is
''' checked for its key words.
''' </summary>
Public Class EinstellungenTests

    ''' <summary>
    ''' Port 2525 is where TestMailReachesTheSmtpServer starts its server, and the subject is the
    ''' text that test looks for in the server's output.
    ''' </summary>
    Private Shared Sub EmailFelder(ByVal f As FormEmail)
        f.emailserver.Text = "127.0.0.1"
        f.emailport.Text = "2525"
        f.email_von.Text = "kamera@example.org"
        f.email_an.Text = "ich@example.org"
        f.emailanmeldename.Text = "u"
        f.emailkennwort.Text = "p"
        f.emailbetreff.Text = "Alarm der Kamera"
        f.emailinhalt.Text = "Hallo"
        f.emailbilder.Text = "alle"
    End Sub

    Private Shared Sub FtpFelder(ByVal f As FormEmail)
        ' Port 2121, user u and password p match the server started in
        ' TestFileReachesTheFtpServer; with an empty target path the upload lands in the folder
        ' that server serves.
        f.ftpserver.Text = "127.0.0.1"
        f.ftpport.Text = "2121"
        f.ftpanmeldename.Text = "u"
        f.ftpkennwort.Text = "p"
        f.ftpzielpfad.Text = ""
        f.ftpbilder.Text = "alle"
    End Sub

    <Fact>
    Public Sub GeneralSettingsAreSavedAndLoadedAgain_EmptyFieldIsRefused()
        LoescheInis()
        Dim ordner As String = NeuerOrdner()
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.TextBox1.Text = "http://127.0.0.1:8099/jpg/image.jpg?aufl=640"
                   f.TextBox3.Text = ordner
                   f.TextBox4.Text = ordner
                   f.Label52.Text = "37"
                   f.Label53.Text = "3"
                   f.ComboBox2.Text = "10"
                   f.ComboBox3.Text = "5"
                   ' The start tab is chosen by its text from the tab list.
                   Using c As New class_erstelle_combobox_seite1
                       c.erstelleBox()
                   End Using
                   ' ComboBox1 is set by the index of TabPage8, but the ini must store the tab's
                   ' text Protokoll, not the index.
                   f.ComboBox1.SelectedIndex = f.TabControl1.TabPages.IndexOf(f.TabPage8)
                   Klick(f.Button10)
                   Using cs As New class_save_read
                       Assert.Contains("ComboBox1=Protokoll|", CStr(cs.leseIniKomplett("webcam_ge.ini")))
                   End Using
                   ' Fields are blanked and the counter emptied, so loadGE has to put the saved
                   ' values back.
                   f.TextBox1.Text = ""
                   f.Label52.Text = ""
                   f.ComboBox2.Text = "1"
                   f.counter.Clear()
                   Using c As New class_erstelle_combobox_seite1
                       c.loadGE()
                   End Using
                   Assert.Equal("http://127.0.0.1:8099/jpg/image.jpg?aufl=640", f.TextBox1.Text)
                   Assert.Equal("37", f.Label52.Text)
                   Assert.Equal("10", f.ComboBox2.Text)
                   Assert.Equal(333, f.Timer1.Interval)
               End Sub)
        Assert.True(File.Exists(Path.Combine(ProgrammOrdner(), "webcam_ge.ini")))
        ' The ini is deleted so that the refusal below can be checked by its absence.
        File.Delete(Path.Combine(ProgrammOrdner(), "webcam_ge.ini"))
        Dim meldung = Antworte("OK")
        Ui.Run(Sub()
                   Fe().TextBox1.Text = ""
                   ' With TextBox1 empty, Button10 must show a message about all fields and write
                   ' no ini.
                   Klick(Fe().Button10)
               End Sub)
        Assert.Contains("alle Felder", meldung.Result)
        Assert.False(File.Exists(Path.Combine(ProgrammOrdner(), "webcam_ge.ini")))
    End Sub

    <Fact>
    Public Sub TestMailReachesTheSmtpServer()
        Dim smtp As Process = Starte("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:2525", 2525)
        Try
            Dim meldung = Antworte("OK")
            Ui.Run(Sub()
                       EmailFelder(Fe())
                       Fe().Timer1.Enabled = False
                       Klick(Fe().Button1)
                       ' The live view that was off stays off.
                       Assert.False(Fe().Timer1.Enabled)
                   End Sub)
            Assert.Contains("Test-Nachricht wurde gesendet", meldung.Result)
            ' Waits until the output Ausgaben holds for the server process contains the subject
            ' that EmailFelder set.
            Assert.NotNull(Warte(Function() If(Ausgaben(smtp.Id).ToString().Contains("Alarm der Kamera"), "", Nothing), 10))
        Finally
            Beende(smtp)
        End Try
        ' No server on the port: the user is told that the mail did not go out.
        Dim fehler = Antworte("OK")
        Ui.Run(Sub()
                   ' No server listens on 2526, so sending fails and the message must not report
                   ' success.
                   Fe().emailport.Text = "2526"
                   Klick(Fe().Button1)
               End Sub)
        Assert.NotNull(fehler.Result)
        Assert.DoesNotContain("gesendet", fehler.Result)
    End Sub

    <Fact>
    Public Sub TestFileReachesTheFtpServer()
        Dim ziel As String = NeuerOrdner()
        ' pyftpdlib serves ziel with write access for user u with password p on port 2121.
        Dim ftp As Process = Starte("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 2121 -w -u u -P p -d " & ziel, 2121)
        Try
            Dim meldung = Antworte("OK")
            Ui.Run(Sub()
                       FtpFelder(Fe())
                       Fe().Timer1.Enabled = False
                       Klick(Fe().Button6)
                       ' The live view that was off stays off.
                       Assert.False(Fe().Timer1.Enabled)
                   End Sub)
            Assert.Contains("Test erfolgreich bestanden", meldung.Result)
            Assert.True(File.Exists(Path.Combine(ziel, "ixriro_test_ftp.txt")))
            ' A port that is no number is reported, not thrown.
            Dim fehler = Antworte("OK")
            Ui.Run(Sub()
                       ' A port that is not a number: the click must end in a message without
                       ' "bestanden".
                       Fe().ftpport.Text = "abc"
                       Klick(Fe().Button6)
                   End Sub)
            Assert.NotNull(fehler.Result)
            Assert.DoesNotContain("bestanden", fehler.Result)
        Finally
            Beende(ftp)
        End Try
    End Sub

    <Fact>
    Public Sub SavingEmailHandsTheValuesToTheSendingHelper()
        LoescheInis()
        Dim empfang = Empfange(9400)
        Ui.Run(Sub()
                   Dim f = Fe()
                   EmailFelder(f)
                   FtpFelder(f)
                   f.TextBox3.Text = "/tmp/bilder"
                   f.emailaktiv.Checked = True
                   f.ftpaktiv.Checked = False
                   ' This password holds both = and |, the characters of the name=value| format.
                   f.emailkennwort.Text = "ge=heim|1"
                   Klick(f.Button2)
               End Sub)
        Dim werte As String = empfang.Result
        Assert.Contains("emailserver=127.0.0.1|", werte)
        Assert.Contains("emailport=2525|", werte)
        Assert.Contains("ftpport=2121|", werte)
        ' The picture folder, then the two active flags as True and False, must follow each other
        ' in this order.
        Assert.Contains("TextBox3=/tmp/bilder|emailaktiv=True|ftpaktiv=False|", werte)
        Assert.True(File.Exists(Path.Combine(ProgrammOrdner(), "webcam_email.ini")))
        ' Loaded again from beside the program, with the program started in another folder.
        Environment.CurrentDirectory = NeuerOrdner()
        Ui.Run(Sub()
                   Fe().emailkennwort.Text = ""
                   Using c As New class_sendEmail
                       Assert.True(c.ladeEmail())
                   End Using
                   ' The password comes back whole despite its = and |.
                   Assert.Equal("ge=heim|1", Fe().emailkennwort.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedFtpSettingsAreLoadedWhole()
        LoescheInis()
        Dim empfang = Empfange(9400)
        Ui.Run(Sub()
                   FtpFelder(Fe())
                   Fe().ftpkennwort.Text = "p=1|2"
                   Klick(Fe().Button5)
               End Sub)
        ' The message carries the password exactly as typed, followed by the | separator.
        Assert.Contains("ftpkennwort=p=1|2|", empfang.Result)
        Environment.CurrentDirectory = NeuerOrdner()
        Ui.Run(Sub()
                   Fe().ftpkennwort.Text = ""
                   Using c As New class_ftp_upload_neu
                       Assert.True(c.ladeFTP())
                   End Using
                   Assert.Equal("p=1|2", Fe().ftpkennwort.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FtpPathAndServerAreTidied()
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' Leaving the path field turns "/bilder\neu\" into "bilder/neu", while
                   ' "\bilder\neu" below stays as typed.
                   f.ftpzielpfad.Text = "/bilder\neu\"
                   Ereignis(f.ftpzielpfad, "OnLostFocus")
                   Assert.Equal("bilder/neu", f.ftpzielpfad.Text)
                   f.ftpzielpfad.Text = "\bilder\neu"
                   Ereignis(f.ftpzielpfad, "OnLostFocus")
                   Assert.Equal("\bilder\neu", f.ftpzielpfad.Text)
                   ' Leaving the server field drops the trailing slash.
                   f.ftpserver.Text = "ftp.example.org/"
                   Ereignis(f.ftpserver, "OnLeave")
                   Assert.Equal("ftp.example.org", f.ftpserver.Text)
                   ' An empty path stays empty.
                   f.ftpzielpfad.Text = ""
                   Ereignis(f.ftpzielpfad, "OnLostFocus")
                   Assert.Equal("", f.ftpzielpfad.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub IniFilesAreVernamCodedAndReadBack()
        Using cs As New class_save_read
            cs.schreibeIniKomplett("webcam_probe.ini", "TextBox1=http://x|Label52=37|")
            Dim roh As String = File.ReadAllText(Path.Combine(ProgrammOrdner(), "webcam_probe.ini"))
            ' The raw file must not show the field name, yet reading it back gives exactly the
            ' text that was written.
            Assert.DoesNotContain("TextBox1", roh)
            Assert.Equal("TextBox1=http://x|Label52=37|", cs.leseIniKomplett("webcam_probe.ini"))
            ' A missing ini reads as an empty string.
            Assert.Equal("", cs.leseIniKomplett("webcam_fehlt.ini"))
        End Using
        File.Delete(Path.Combine(ProgrammOrdner(), "webcam_probe.ini"))
    End Sub

    <Fact>
    Public Sub CodedValuesComeBackWhole()
        Ui.Run(Sub()
                   Using c As New class_crypt
                       ' Key 1 codes "]" as "\", the separator.
                       Assert.Equal("x]y", c.Decrypt("y\\\x\1"))
                       Dim geheim As String = c.crypt_decrypt2("crypt", "Kennwort 1", False)
                       ' Coding, then decoding with the same flag, must give back the original
                       ' text, space included.
                       Assert.Equal("Kennwort 1", c.crypt_decrypt2("decrypt", geheim, False))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ProtocolTabShowsTheNewestFile()
        Dim ordner As String = NeuerOrdner()
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.TextBox4.Text = ordner
                   ' TextBox4 and the saved vorgabe_pfad_protokoll both name the folder that
                   ' schreibeProtokoll writes into.
                   f.saveGE.save("vorgabe_pfad_protokoll", ordner)
                   Using p As New class_write_protokoll
                       p.schreibeProtokoll("Eintrag aus dem Test")
                   End Using
                   ' Right after schreibeProtokoll the folder holds one file, today's, so index 0
                   ' names it.
                   Dim heute As String = Path.GetFileName(Directory.GetFiles(ordner)(0))
                   ' Older days, written after today's file.
                   For tag As Integer = 1 To 4
                       ' Writes webcam_protokoll2020_01_01.txt to _04.txt, two lines each. These
                       ' have newer write times than today's file, so the assertions, which want
                       ' today's file, rule out a choice by write time.
                       File.WriteAllText(Path.Combine(ordner, "webcam_protokoll2020_01_0" & tag & ".txt"), "alt 1" & vbCrLf & "alt 2" & vbCrLf)
                   Next
                   Klick(f.Button16)
                   ' The first line of today's file must appear in ListBox4, and Label50 must end
                   ' with its name.
                   Assert.Contains(File.ReadAllLines(Path.Combine(ordner, heute))(0), f.ListBox4.Items.Cast(Of String))
                   Assert.EndsWith(heute, f.Label50.Text)
                   f.TextBox4.Text = ""
               End Sub)
    End Sub

    <Fact>
    Public Sub UrlTestOpensTheTestWindow_EmptyUrlIsRefused()
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.Timer1.Enabled = False
                   f.TextBox1.Text = "http://127.0.0.1:8099/jpg/image.jpg"
                   Klick(f.Button19)
                   ' The test window is found among the open forms by its title, and one of its
                   ' controls must show the URL.
                   Dim fenster As Form = Application.OpenForms.Cast(Of Form).First(Function(x) x.Text = "Testfenster für IPWebCam")
                   Assert.Contains(fenster.Controls.Cast(Of Control), Function(c) c.Text = "http://127.0.0.1:8099/jpg/image.jpg")
                   fenster.Close()
                   f.TextBox1.Text = ""
               End Sub)
        ' Timer1 stays off, so the default address that checkURL writes is never fetched.
        Dim meldung = Antworte("OK")
        ' With an empty URL, Button19 must refuse with a message asking for a URL first.
        Ui.Run(Sub() Klick(Fe().Button19))
        Assert.Contains("erst eine URL", meldung.Result)
        Ui.Run(Sub()
                   Assert.False(Fe().Timer1.Enabled)
                   Fe().TextBox1.Text = ""
               End Sub)
    End Sub

    <Fact>
    Public Sub PurchaseEndsInTheCodesOwnMessage()
        Dim meldung = Antworte("OK")
        Ui.Run(Sub()
                   Fe().TextBox2.Text = "kaeufer@example.org"
                   ' With a buyer address in TextBox2, Button9 must end in a message about the
                   ' Internet connection.
                   Klick(Fe().Button9)
               End Sub)
        Assert.Contains("Verbindung zum Internet", meldung.Result)
    End Sub
End Class
