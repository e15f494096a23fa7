Public Class PlanerTests
    ''' <summary>
    ''' Indexed by Date.DayOfWeek, Sunday first, so Tage(DayOfWeek) gives the prefix of that day's
    ''' grid controls; for example, Wednesday (3) gives "mi", whose controls are mi, mi_von and
    ''' mi_bis.
    ''' </summary>
    Private Shared ReadOnly Tage() As String = {"so", "mo", "di", "mi", "d", "fr", "sa"}

    ''' <summary>Fills the weekly grid with one day, as the user does.</summary>
    Private Shared Sub Plane(ByVal f As FormEmail, ByVal tag As Date, ByVal von As String, ByVal bis As String)
        ' All seven days are cleared first, so only the given day is planned; otherwise a day left
        ' by an earlier test on the shared form would stay in the plan.
        For Each t As String In Tage
            f.grobplaner.Controls(t & "_von").Text = ""
            f.grobplaner.Controls(t & "_bis").Text = ""
            CType(f.grobplaner.Controls(t), CheckBox).Checked = False
        Next
        Dim k As String = Tage(tag.DayOfWeek)
        f.grobplaner.Controls(k & "_von").Text = von
        f.grobplaner.Controls(k & "_bis").Text = bis
        CType(f.grobplaner.Controls(k), CheckBox).Checked = True
    End Sub

    ''' <summary>
    ''' Sets the channel options as a user would for planning e-mail alone; lastClick_planer is set
    ''' by hand because it is assigned here directly, not through a click.
    ''' </summary>
    Private Shared Sub NurEmail(ByVal f As FormEmail)
        ' Resets the title, which aufz_extraplanen changes to the recording planner's title.
        f.grobplaner.Text = "Zeit-Planer"
        f.emailaktiv.Checked = True
        f.ftpaktiv.Checked = False
        f.einzelplanung.Checked = True
        f.lastClick_planer = f.einzelplanung
    End Sub

    <Fact>
    Public Sub SavedPlanIsEvaluatedToOnAndOff()
        ' Removes earlier ini files, so the ini read below can only come from this save.
        LoescheInis()
        ' The listener must be up before the click, because the save sends the settings to port
        ' 9400.
        Dim empfang = Empfange(9400)
        Dim jetzt As Date = Zeitpunkt()
        Ui.Run(Sub()
                   Dim f = Fe()
                   NurEmail(f)
                   ' Plans today from this hour to the next, which covers now; for example, at
                   ' 14:30 on a Tuesday this gives di_von=14 and di_bis=15. Zeitpunkt keeps the
                   ' hour from changing during the test.
                   Plane(f, jetzt, ZweiStellen(jetzt.Hour), ZweiStellen(jetzt.Hour + 1))
                   Klick(f.Button11)
                   Assert.Equal("ON", f.Label32.Text)
                   Assert.Equal("OFF", f.Label34.Text)
               End Sub)
        Assert.Contains("emailaktiv=True|", empfang.Result)
        Using cs As New class_save_read
            Assert.Contains(Tage(jetzt.DayOfWeek) & "_von=" & ZweiStellen(jetzt.Hour) & "|", CStr(cs.leseIniKomplett("webcam_zp_email.ini")))
        End Using
        ' A new listener is needed because Empfange stops its listener after the first connection.
        empfang = Empfange(9400)
        Ui.Run(Sub()
                   ' Plane clears today, and two days ahead at 08–12 never covers now, so e-mail
                   ' turns OFF.
                   Plane(Fe(), jetzt.AddDays(2), "08", "12")
                   Klick(Fe().Button11)
                   Assert.Equal("OFF", Fe().Label32.Text)
               End Sub)
        Assert.NotNull(empfang.Result)
    End Sub

    <Fact>
    Public Sub DayWithOnlyOneTimeIsRefused()
        Dim empfang = Empfange(9400)
        ' Started before the action, because the refusal's message box holds the action until it
        ' is answered.
        Dim meldung = Antworte("OK")
        Ui.Run(Sub()
                   NurEmail(Fe())
                   Plane(Fe(), Now, "08", "")
                   Klick(Fe().Button11)
                   ' The refused plan is not taken into the e-mail list.
                   Assert.Equal(0, Fe().listeFormularEmail_zp.Count)
               End Sub)
        Assert.Contains("prüfen Sie Ihre Auswahl", meldung.Result)
        Assert.NotNull(empfang.Result)
    End Sub

    <Fact>
    Public Sub WindowsOverMidnightAndFromTheDayBefore()
        Dim jetzt As Date = Zeitpunkt()
        Dim h As Integer = jetzt.Hour
        Dim heute As String = Tage(jetzt.DayOfWeek)
        Dim gestern As String = Tage(jetzt.AddDays(-1).DayOfWeek)
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' The lists are filled directly, bypassing the grid; checkZeit evaluates them
                   ' and writes Label32.
                   f.listeGrundeinstelungZP.Clear()
                   f.listeGrundeinstelungZP.Add("emailaktiv", True)
                   Dim pruefe = Function(tag As String, von As String, bis As String) As String
                                    f.listeFormularEmail_zp.Clear()
                                    f.listeFormularEmail_zp.Add(tag, True)
                                    f.listeFormularEmail_zp.Add(tag & "_von", von)
                                    f.listeFormularEmail_zp.Add(tag & "_bis", bis)
                                    Using cc As New class_checkZP(3)
                                        cc.checkZeit()
                                    End Using
                                    Return f.Label32.Text
                                End Function
                   ' Today from this hour until midnight (von > bis): now is in its evening part.
                   If h > 0 Then Assert.Equal("ON", pruefe(heute, ZweiStellen(h), "00"))
                   ' Yesterday 23 until today one hour from now.
                   If h < 22 Then Assert.Equal("ON", pruefe(gestern, "23", ZweiStellen(h + 1)))
                   ' Yesterday 23 until today at this full hour: over.
                   If h > 0 And h < 23 Then Assert.Equal("OFF", pruefe(gestern, "23", ZweiStellen(h)))
                   ' Today from the next hour on: not yet.
                   If h < 23 Then Assert.Equal("OFF", pruefe(heute, ZweiStellen(h + 1), "00"))
               End Sub)
    End Sub

    <Fact>
    Public Sub FtpFollowsItsOwnFlagAndWindow()
        Dim jetzt As Date = Zeitpunkt()
        Dim h As Integer = jetzt.Hour
        Dim heute As String = Tage(jetzt.DayOfWeek)
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' E-mail is planned for this hour, FTP as given.
                   Dim pruefe = Function(ftpAktiv As Boolean, von As String, bis As String) As String
                                    f.listeGrundeinstelungZP.Clear()
                                    f.listeGrundeinstelungZP.Add("emailaktiv", True)
                                    ' When FTP is off, the key is left out rather than stored as
                                    ' False.
                                    If ftpAktiv Then f.listeGrundeinstelungZP.Add("ftpaktiv", True)
                                    ' E-mail is always planned for this hour, so Label34 depends
                                    ' only on the FTP flag and window.
                                    For Each plan In {New With {.Liste = f.listeFormularEmail_zp, .Von = ZweiStellen(h), .Bis = ZweiStellen(h + 1)},
                                                      New With {.Liste = f.listeFormularFTP_zp, .Von = von, .Bis = bis}}
                                        plan.Liste.Clear()
                                        plan.Liste.Add(heute, True)
                                        plan.Liste.Add(heute & "_von", plan.Von)
                                        plan.Liste.Add(heute & "_bis", plan.Bis)
                                    Next
                                    Using cc As New class_checkZP(3)
                                        cc.checkZeit()
                                    End Using
                                    Return f.Label34.Text
                                End Function
                   Assert.Equal("ON", pruefe(True, ZweiStellen(h), ZweiStellen(h + 1)))
                   ' Switched off in the settings: off inside its window too.
                   Assert.Equal("OFF", pruefe(False, ZweiStellen(h), ZweiStellen(h + 1)))
                   ' From the next hour over midnight: not yet, though e-mail's window covers now.
                   If h < 23 Then Assert.Equal("OFF", pruefe(True, ZweiStellen(h + 1), "00"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PlannerOptionsThatDoNotFitTheChannelsAreRefused()
        ' Three refused combinations of channel and planner options, each with a fragment of its
        ' expected message.
        Dim faelle = {New With {.Liste = {"einzelplanung"}, .Text = "aktivieren Sie eMail oder/und FTP"},
                      New With {.Liste = {"emailaktiv", "ftpaktiv", "einzelplanung"}, .Text = "nur bei eMail ODER FTP"},
                      New With {.Liste = {"emailaktiv", "extraplanen"}, .Text = "zusätzlich FTP"}}
        For Each fall In faelle
            ' Each case needs its own answerer, because one answers only the next box that opens.
            Dim meldung = Antworte("OK")
            Ui.Run(Sub()
                       Dim f = Fe()
                       ' Each case starts with nichtaktiv as the last chosen planner option.
                       f.lastClick_planer = f.nichtaktiv
                       f.listeGrundeinstelungZP.Clear()
                       For Each s As String In fall.Liste
                           f.listeGrundeinstelungZP.Add(s, True)
                       Next
                       Using cc As New class_checkZP(3)
                           Assert.False(cc.check_einstellung_zp(False))
                       End Using
                   End Sub)
            Assert.Contains(fall.Text, meldung.Result)
        Next
        ' E-mail with immeraktiv is accepted: the grid is disabled and immeraktiv becomes the
        ' chosen option.
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.listeGrundeinstelungZP.Clear()
                   f.listeGrundeinstelungZP.Add("emailaktiv", True)
                   f.listeGrundeinstelungZP.Add("immeraktiv", True)
                   Using cc As New class_checkZP(3)
                       Assert.True(cc.check_einstellung_zp(True))
                   End Using
                   Assert.False(f.grobplaner.Enabled)
                   Assert.Same(f.immeraktiv, f.lastClick_planer)
               End Sub)
    End Sub

    <Fact>
    Public Sub RecordingOptionsSwitchRecording()
        Ui.Run(Sub() Klick(Fe().aufz_nichtaktiv))
        ' The test thread waits outside the window thread, so the window's loop stays free to
        ' carry out the change.
        Threading.Thread.Sleep(1800)
        Ui.Run(Sub()
                   Dim f = Fe()
                   Assert.False(f.Aufz_aktiv)
                   ' The newest entry in ListBox1 names the recording state.
                   Assert.Equal("aufz_off", f.ListBox1.Items(f.ListBox1.Items.Count - 1))
                   ' PictureBox10 shows PictureBox8's image when off and PictureBox9's when on.
                   Assert.Same(f.PictureBox8.Image, f.PictureBox10.Image)
                   Assert.False(f.checkZP.Enabled)
                   Klick(f.aufz_immeraktiv)
               End Sub)
        Threading.Thread.Sleep(1800)
        Ui.Run(Sub()
                   Dim f = Fe()
                   Assert.True(f.Aufz_aktiv)
                   Assert.Equal("aufz_on", f.ListBox1.Items(f.ListBox1.Items.Count - 1))
                   Assert.Same(f.PictureBox9.Image, f.PictureBox10.Image)
                   ' The window's icon for a state is made once and used again.
                   Dim symbol As Icon = f.Icon
                   Using cc As New class_checkZP(3)
                       cc.aufz_on()
                   End Using
                   Assert.Same(symbol, f.Icon)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtraRecordingPlanIsShownAndSavedOnItsOwn()
        LoescheInis()
        ' Sets the working directory to the program folder, where the ini files below are checked.
        Environment.CurrentDirectory = ProgrammOrdner()
        Dim jetzt As Date = Zeitpunkt()
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.emailaktiv.Checked = False
                   f.ftpaktiv.Checked = False
                   ' With no channel active, only the recording plan can be saved.
                   f.nichtaktiv.Checked = True
                   Klick(f.aufz_extraplanen)
                   Assert.Equal("Zeit-Planer für Bildaufzeichnung", f.grobplaner.Text)
                   Assert.True(f.grobplaner.Enabled)
                   Plane(f, jetzt, ZweiStellen(jetzt.Hour), ZweiStellen(jetzt.Hour + 1))
                   Klick(f.Button11)
                   Assert.True(f.listeFormular_aufz_zp.ContainsKey(Tage(jetzt.DayOfWeek)))
                   Using cc As New class_checkZP(3)
                       Assert.True(cc.checkZeit_aufz())
                   End Using
                   ' A daytime window yesterday leaves today's window to decide.
                   Dim gestern As String = Tage(jetzt.AddDays(-1).DayOfWeek)
                   ' Yesterday 08–12 ends before midnight, so today's window alone decides and the
                   ' result stays true.
                   f.listeFormular_aufz_zp.Add(gestern, True)
                   f.listeFormular_aufz_zp.Add(gestern & "_von", "08")
                   f.listeFormular_aufz_zp.Add(gestern & "_bis", "12")
                   Using cc As New class_checkZP(3)
                       Assert.True(cc.checkZeit_aufz())
                   End Using
                   f.aufz_immeraktiv.Checked = True
               End Sub)
        Assert.True(File.Exists(Path.Combine(ProgrammOrdner(), "webcam_zp_aufz.ini")))
        ' After LoescheInis, saving the recording plan has written no e-mail plan.
        Assert.False(File.Exists(Path.Combine(ProgrammOrdner(), "webcam_zp_email.ini")))
    End Sub

    <Fact>
    Public Sub RecordingAsPlannedTakesThePlanItsTextNames()
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.listeFormularFTP_zp.Clear()
                   ' The keys are added out of order (mo_bis before mo_von), and the ini below
                   ' expects exactly this order.
                   f.listeFormularFTP_zp.Add("mo", "True")
                   f.listeFormularFTP_zp.Add("mo_bis", "12")
                   f.listeFormularFTP_zp.Add("mo_von", "08")
                   ' With the e-mail plan emptied, only copying from the FTP plan, as the button
                   ' text names, yields mo_von=08.
                   f.listeFormularEmail_zp.Clear()
                   f.aufz_wieplanen.Text = "Planung wie FTP"
                   Klick(f.aufz_wieplanen)
                   Assert.Equal("08", f.listeFormular_aufz_zp("mo_von"))
                   Assert.True(f.checkZP.Enabled)
                   f.aufz_immeraktiv.Checked = True
               End Sub)
        Using cs As New class_save_read
            Assert.Equal("mo=True|mo_bis=12|mo_von=08|", cs.leseIniKomplett("webcam_zp_aufz.ini"))
        End Using
    End Sub
End Class
