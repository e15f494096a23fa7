' Handles the scheduling and event side of the main form: the general options for e-mail, FTP and
' picture recording are checked controls, mirrored in listeGrundeinstelungZP and written as
' "name=true|" text to webcam_zp_allgemein.ini by save_ZP_GE. The grid grobplaner shows one plan
' at a time (e-mail, FTP, shared or recording); its caption and Button7's text mark which one, and
' save_ZP reads those markers to pick the list and ini file that saveZP fills through
' checkZeitPlaner. Saving and option clicks restart checkZP at 1 s, and its first tick stretches
' the interval to 30 s before running the time checks. The other handlers pass timer ticks and
' tray, tab, slider, archive tree and file watcher events to helper classes or form state.
Partial Public Class FormEmail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the option controls from the stored general settings and picks the planning mode.
    ''' When several mode keys are present, the later If blocks win, so the order nichtaktiv,
    ''' immeraktiv, gleichplanen, einzelplanung decides lastClick_planer. Only nichtaktiv also
    ''' disables the grid, and only gleichplanen relabels it.
    ''' </summary>
    Private Sub ladeAllgemeinZP()
        Try
            ListBox1.Items.Clear()

            Using classzp As New class_zp
                classzp.ladeGEZP()
            End Using

            Using classInputComboBox As New class_schreibe_combobox
                classInputComboBox.schreibeBox(listeGrundeinstelungZP, Me.GroupBox3)
                classInputComboBox.schreibeBox(listeGrundeinstelungZP, Me.GroupBox8)
            End Using

            ' The label text is stored under its own key, which save_ZP_GE writes together with
            ' aufz_wieplanen, so the recording link gets back the wording it had when chosen.
            ' aufz_wieplanen_Click compares that wording.
            If listeGrundeinstelungZP.IndexOfKey("aufz_wieplanen") > -1 Then
                aufz_wieplanen.Text = listeGrundeinstelungZP.Item("aufz_wieplanentext")
            End If

            ' The e-mail and FTP settings are loaded only for a transfer marked as enabled; the
            ' return values are not used here.
            If listeGrundeinstelungZP.IndexOfKey("emailaktiv") > -1 Then
                Using classMail As New class_sendEmail
                    classMail.ladeEmail()
                End Using
            End If

            If listeGrundeinstelungZP.IndexOfKey("ftpaktiv") > -1 Then
                Using classFTP As New class_ftp_upload_neu
                    classFTP.ladeFTP()
                End Using
            End If


            ' With extraplanen checked, the other mode keys are not read, and the grid starts on
            ' the e-mail plan with Button7 offering the switch to FTP.
            If extraplanen.Checked = False Then
                Button7.Visible = False
                If listeGrundeinstelungZP.IndexOfKey("nichtaktiv") > -1 Then
                    Me.lastClick_planer = nichtaktiv
                    setzteBlockZeitplaner_deaktiv()
                End If

                If listeGrundeinstelungZP.IndexOfKey("immeraktiv") > -1 Then
                    Me.lastClick_planer = immeraktiv
                End If

                If listeGrundeinstelungZP.IndexOfKey("gleichplanen") > -1 Then
                    Me.lastClick_planer = gleichplanen
                    beschriftung_grobplaner_gleich()
                End If

                If listeGrundeinstelungZP.IndexOfKey("einzelplanung") > -1 Then
                    Me.lastClick_planer = einzelplanung
                End If
            Else
                Me.lastClick_planer = extraplanen
                beschriftung_grobplaner_email()
            End If

        Catch ex As Exception
            anzeige_ListBox2_error("f FormEmail FormEmail_Resize:" & ex.Message)
        End Try
    End Sub


    Private Sub set_listeGrundeinstelungZP()
        ' Rebuilt from scratch with only the checked controls, each mapped to True, so an
        ' unchecked option simply has no key; that is how the IndexOfKey tests in ladeAllgemeinZP
        ' read it. Checked is late-bound, so every control in GroupBox3 must have that property or
        ' the loop throws.
        listeGrundeinstelungZP.Clear()
        For Each obj As Object In GroupBox3.Controls
            If obj.Checked = True Then
                listeGrundeinstelungZP.Add(obj.Name, obj.Checked)
            End If
        Next
        ' An interval of 1000 makes checkZP fire within a second; checkZP_Tick then stretches it
        ' to 30 s.
        checkZP.Interval = 1000
        checkZP.Enabled = True
    End Sub


    ''' <summary>
    ''' Late-bound lookup of a grobplaner child by control name. Controls.Item returns Nothing for
    ''' an unknown name, and callers then fail on .checked or .text.
    ''' </summary>
    Private Function planerFeld(ByVal iName As String)
        Return grobplaner.Controls.Item(iName)
    End Function

    ''' <summary>
    ''' Refills sListe from the grid and returns True only if every checked field has both a _von
    ''' and a _bis text. counter(0) counts checked fields and counter(1) complete ones: three
    ''' checked and two complete give "3" against "2", so False. With nothing checked both stay "0",
    ''' the result is True and sListe stays empty.
    ''' </summary>
    Private Function checkZeitPlaner(ByVal sListe As SortedList) As Boolean
        If nichtaktiv.Checked = False Then
            checkZeitPlaner = True
        End If

        Dim counter(1) As String
        counter(0) = "0"
        counter(1) = "0"
        ' Cleared first because speicher_grobplaner uses Add, which throws on a key that is
        ' already present.
        sListe.Clear()

        If planerFeld("mo").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "mo")
        End If

        If planerFeld("di").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "di")
        End If

        If planerFeld("mi").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "mi")
        End If

        If planerFeld("d").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "d")
        End If

        If planerFeld("fr").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "fr")
        End If

        If planerFeld("sa").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "sa")
        End If

        If planerFeld("so").checked = True Then
            counter = speicher_grobplaner(sListe, counter, "so")
        End If

        If counter(0) = counter(1) Then
            checkZeitPlaner = True
        Else
            checkZeitPlaner = False
        End If
    End Function

    ''' <summary>
    ''' Counts one checked field and, only if both of its time boxes have text, adds three entries:
    ''' wt mapped to True, plus wt_von and wt_bis with the box texts. The array is passed as a
    ''' reference, so the increments already reach the caller's array. A field with just one time
    ''' filled adds nothing, and that makes checkZeitPlaner return False.
    ''' </summary>
    Private Function speicher_grobplaner(ByVal sListe As SortedList, ByVal counter As Array, ByVal wt As String)

        counter(0) += 1
        If planerFeld(wt & "_von").text <> "" And planerFeld(wt & "_bis").text <> "" Then
            sListe.Add(wt, True)
            sListe.Add(wt & "_von", planerFeld(wt & "_von").text)
            sListe.Add(wt & "_bis", planerFeld(wt & "_bis").text)
            counter(1) += 1
        End If
        Return counter
    End Function


    Public Sub setzteBlockZeitplaner_deaktiv()
        grobplaner.Enabled = False
        Button7.Enabled = False
    End Sub

    Public Sub setzteBlockZeitplaner_aktiv()
        grobplaner.Enabled = True
        Button7.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck, and in both cases it disables the grid and Button7.
    ''' </summary>
    Private Sub nichtaktiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nichtaktiv.CheckedChanged
        Me.lastClick_planer = nichtaktiv
        setzteBlockZeitplaner_deaktiv()
    End Sub

    ''' <summary>
    ''' Saves the recording option and evaluates it at once with the 1 s first tick of checkZP,
    ''' which checkZeit_aufz switches off under "nicht aktiv".
    ''' </summary>
    Private Sub aufz_nichtaktiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aufz_nichtaktiv.Click, aufz_immeraktiv.Click
        save_ZP_GE()
        checkZP.Interval = 1000
        checkZP.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the recording plan in the grid, so that Button11 saves it to webcam_zp_aufz.ini.
    ''' </summary>
    Private Sub aufz_extraplanen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aufz_extraplanen.Click
        grobplaner.Text = "Zeit-Planer für Bildaufzeichnung"
        loadZP(listeFormular_aufz_zp, "webcam_zp_aufz.ini")
        setzteBlockZeitplaner_aktiv()
        Button7.Visible = False
    End Sub

    ''' <summary>
    ''' Recording follows the plan the option's text names: the FTP plan for "Planung wie FTP",
    ''' otherwise the e-mail plan (which "Plan. wie eMail/FTP" shares with FTP).
    ''' </summary>
    Private Sub aufz_wieplanen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aufz_wieplanen.Click
        ' The e-mail plan is the default. Only the exact label "Planung wie FTP" selects the FTP
        ' plan, so the label strings in the beschriftung_grobplaner methods and this test must
        ' stay in step.
        Dim plan As SortedList = listeFormularEmail_zp
        If aufz_wieplanen.Text = "Planung wie FTP" Then plan = listeFormularFTP_zp
        Dim wert As String = ""
        ' Copies the chosen plan into the recording list and builds the same "key=value|" text
        ' that saveZP writes, so that the recording ini holds a copy of that plan.
        listeFormular_aufz_zp.Clear()
        For Each s As String In plan.Keys
            listeFormular_aufz_zp.Add(s, plan(s))
            wert = wert & s & "=" & plan(s) & "|"
        Next
        Using cs As New class_save_read
            cs.schreibeIniKomplett("webcam_zp_aufz.ini", wert)
        End Using
        ' Reuses the radio button handler to save the general options and restart checkZP.
        aufz_nichtaktiv_Click(sender, e)
    End Sub

    Private Sub immeraktiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles immeraktiv.Click
        pruefeAbhaengigkeitZP(True)
    End Sub

    Private Sub ftpaktiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ftpaktiv.Click
        ' When FTP is being switched on with incomplete fields, ladeFTP gets one chance. A True
        ' result leaves the box checked and skips pruefeAbhaengigkeitZP; otherwise the box is
        ' unchecked and the tab at index 3 is opened.
        If ftpaktiv.Checked = True And checkFTPFelder() = False Then
            Using class1 As New class_ftp_upload_neu
                If class1.ladeFTP() = True Then
                    Return
                End If
            End Using
            MsgBox("Füllen Sie bitte erst alle Felder der FTP-Einstellungen aus.")
            ftpaktiv.Checked = False
            TabControl1.SelectTab(3)
        Else
            pruefeAbhaengigkeitZP(True)
        End If
    End Sub

    Private Sub emailaktiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles emailaktiv.Click
        ' Same pattern as ftpaktiv_Click, using ladeEmail and the tab at index 2.
        If emailaktiv.Checked = True And Me.checkEmailFelder = False Then
            Using class1 As New class_sendEmail
                If class1.ladeEmail() = True Then
                    Return
                End If
            End Using
            MsgBox("Füllen Sie bitte erst alle Felder der eMail-Einstellungen aus.")
            emailaktiv.Checked = False
            TabControl1.SelectTab(2)
        Else
            pruefeAbhaengigkeitZP(True)
        End If
    End Sub

    Private Sub extraplanen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles extraplanen.Click
        pruefeAbhaengigkeitZP(True)
    End Sub

    Private Sub gleichplanen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gleichplanen.Click
        pruefeAbhaengigkeitZP(True)
    End Sub

    Private Sub einzelplanung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles einzelplanung.Click
        pruefeAbhaengigkeitZP(True)
    End Sub

    ''' <summary>
    ''' Unchecks emailaktiv and returns False when the e-mail fields are incomplete. On success it
    ''' enables the grid unless immeraktiv is checked.
    ''' </summary>
    Private Function check_ob_email_aktiv() As Boolean
        If checkEmailFelder() = False Then
            MsgBox("Füllen Sie bitte erst alle Felder der eMail-Einstellungen aus.")
            emailaktiv.Checked = False
            Return False
        End If
        If immeraktiv.Checked = False Then
            setzteBlockZeitplaner_aktiv()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same as check_ob_email_aktiv, for the FTP fields and ftpaktiv.
    ''' </summary>
    Private Function check_ob_ftp_aktiv() As Boolean
        If checkFTPFelder() = False Then
            MsgBox("Füllen Sie bitte erst alle Felder der FTP-Einstellungen aus.")
            ftpaktiv.Checked = False
            Return False
        End If
        If immeraktiv.Checked = False Then
            setzteBlockZeitplaner_aktiv()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Button7's text doubles as the marker that save_ZP reads: "zur FTP-Planung" means the grid
    ''' currently holds the e-mail plan. aufz_wieplanen's label follows only while that option is
    ''' unchecked, so a link that is already chosen keeps its target.
    ''' </summary>
    Public Sub beschriftung_grobplaner_email()
        grobplaner.Text = "Zeit-Planer für die eMail-Übertragung"
        Button7.Text = "zur FTP-Planung"
        Button7.Visible = True
        If aufz_wieplanen.Checked = False Then
            aufz_wieplanen.Text = "Planung wie eMail"
        End If
    End Sub

    ''' <summary>
    ''' "zur eMail-Planung" marks the grid as holding the FTP plan; "Planung wie FTP" is the exact
    ''' string that aufz_wieplanen_Click tests.
    ''' </summary>
    Public Sub beschriftung_grobplaner_ftp()
        grobplaner.Text = "Zeit-Planer für die FTP-Übertragung"
        Button7.Text = "zur eMail-Planung"
        Button7.Visible = True
        If aufz_wieplanen.Checked = False Then
            aufz_wieplanen.Text = "Planung wie FTP"
        End If
    End Sub

    ''' <summary>
    ''' A hidden Button7 makes save_ZP write the grid to both transfer plans.
    ''' </summary>
    Public Sub beschriftung_grobplaner_normal()
        grobplaner.Text = "Zeit-Planer"
        Button7.Visible = False
    End Sub

    Public Sub beschriftung_grobplaner_gleich()
        grobplaner.Text = "Zeit-Planer für eMail/FTP-Übertragung"
        Button7.Visible = False
        If aufz_wieplanen.Checked = False Then
            aufz_wieplanen.Text = "Plan. wie eMail/FTP"
        End If
    End Sub

    ''' <summary>
    ''' Resets only CheckBox and ComboBox children; other controls in grobplaner keep their state.
    ''' </summary>
    Private Sub leereAlleFelder_grobplaner()
        For Each obj As Object In grobplaner.Controls
            If TypeOf (obj) Is CheckBox Then
                obj.Checked = False
            End If
            If TypeOf (obj) Is ComboBox Then
                obj.Text = ""
            End If
        Next
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Stops with a note in ListBox2 when the dependency check fails. Otherwise it saves, and
        ' because wechsel is True the grid then switches to the other transfer plan.
        If pruefeAbhaengigkeitZP(False) = False Then
            ListBox2.Items.Add("Button 7 pruefe false")
            Return
        End If
        save_ZP(True)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If pruefeAbhaengigkeitZP(False) = False Then
            Return
        End If
        ' Saves without switching and runs the time check at once instead of waiting for checkZP.
        ' The sending values are refreshed only if at least one transfer is on.
        save_ZP(False)
        Using classZP As New class_checkZP(3)
            classZP.checkZeit()
        End Using
        If emailaktiv.Checked = False And ftpaktiv.Checked = False Then
            Return
        End If
        setWerte_nurSenden()
    End Sub

    Private Sub save_ZP_GE()
        ' Each checked option becomes "name=true|" and unchecked ones are left out. With e-mail
        ' on, gleichplanen and aufz_nichtaktiv the text is
        ' "emailaktiv=true|gleichplanen=true|aufz_nichtaktiv=true|".
        Dim iniText As String = ""
        If emailaktiv.Checked = True Then
            iniText += "emailaktiv=true|"
        End If
        If ftpaktiv.Checked = True Then
            iniText += "ftpaktiv=true|"
        End If

        If nichtaktiv.Checked = True Then
            iniText += "nichtaktiv=true|"
        End If
        If immeraktiv.Checked = True Then
            iniText += "immeraktiv=true|"
        End If
        If extraplanen.Checked = True Then
            iniText += "extraplanen=true|"
        End If
        If gleichplanen.Checked = True Then
            iniText += "gleichplanen=true|"
        End If
        If einzelplanung.Checked = True Then
            iniText += "einzelplanung=true|"
        End If

        If aufz_nichtaktiv.Checked = True Then
            iniText += "aufz_nichtaktiv=true|"
        End If
        If aufz_immeraktiv.Checked = True Then
            iniText += "aufz_immeraktiv=true|"
        End If
        If aufz_extraplanen.Checked = True Then
            iniText += "aufz_extraplanen=true|"
        End If

        If aufz_wieplanen.Checked = True Then
            iniText += "aufz_wieplanen=true|"
            ' The label text goes in as it is; the labels this file assigns contain no "=" or "|".
            iniText += "aufz_wieplanentext=" & aufz_wieplanen.Text & "|"
        End If
        Using classzp As New class_zp
            ' The same string updates listeGrundeinstelungZP through schreibeListe and is written
            ' to the ini file.
            classzp.schreibeListe(listeGrundeinstelungZP, iniText, "save_ZP_GE")
        End Using
        Using classSpeichern As New class_save_read
            classSpeichern.schreibeIniKomplett("webcam_zp_allgemein.ini", iniText)
        End Using
    End Sub

    Private Sub save_ZP(ByVal wechsel As Boolean)

        Dim pruefeEinstellZP As Boolean = True
        ' The recording caption, set by aufz_extraplanen_Click, sends the grid to the recording
        ' ini. On success, pruefeEinstellZP becomes False, which keeps the grid out of the e-mail
        ' and FTP plans below.
        If grobplaner.Text = "Zeit-Planer für Bildaufzeichnung" Then
            If saveZP(listeFormular_aufz_zp, "webcam_zp_aufz.ini", True) = False Then
                Return
            Else
                pruefeEinstellZP = False
            End If
        End If
        ' Written here as well as at the end, so the general options reach disk even when a plan
        ' save below returns early.
        save_ZP_GE()

        ' The grid holds the e-mail plan: it is saved first, and with wechsel set the FTP plan is
        ' loaded in its place.
        If Button7.Visible = True And Button7.Text = "zur FTP-Planung" Then
            If pruefeEinstellZP = True Then
                If saveZP(listeFormularEmail_zp, "webcam_zp_email.ini", True) = False Then
                    Return
                End If
            End If
            If wechsel = True Then
                beschriftung_grobplaner_ftp()
                loadZP(listeFormularFTP_zp, "webcam_zp_ftp.ini")

            End If
        ElseIf Button7.Visible = True And Button7.Text = "zur eMail-Planung" Then
            If pruefeEinstellZP = True Then
                If saveZP(listeFormularFTP_zp, "webcam_zp_ftp.ini", True) = False Then
                    Return
                End If
            End If
            If wechsel = True Then
                beschriftung_grobplaner_email()
                loadZP(listeFormularEmail_zp, "webcam_zp_email.ini")
            End If
        ElseIf Button7.Visible = False And pruefeEinstellZP = True Then
            If emailaktiv.Checked = True Then
                saveZP(listeFormularEmail_zp, "webcam_zp_email.ini", True)
            Else
                saveZP(listeFormularEmail_zp, "webcam_zp_email.ini", False)
            End If
            If ftpaktiv.Checked = True Then

                saveZP(listeFormularFTP_zp, "webcam_zp_ftp.ini", True)
            Else

                saveZP(listeFormularFTP_zp, "webcam_zp_ftp.ini", False)
            End If

        End If
        save_ZP_GE()

        checkZP.Interval = 1000
        checkZP.Enabled = True
    End Sub

    ''' <summary>
    ''' The fields are cleared first, so any entry missing from the file shows as empty instead of
    ''' keeping the previous plan's value.
    ''' </summary>
    Private Sub loadZP(ByVal sListe As SortedList, ByVal NameIni As String)
        leereAlleFelder_grobplaner()
        sListe.Clear()

        Dim sListeString As String
        Using classLesen As New class_save_read
            sListeString = classLesen.leseIniKomplett(NameIni)
        End Using

        Using classInputComboBox As New class_schreibe_combobox
            classInputComboBox.schreibeListe(sListe, sListeString)
            classInputComboBox.schreibeBox(sListe, grobplaner)
        End Using

    End Sub

    ''' <summary>
    ''' Returns False with a message when none of nichtaktiv, emailaktiv and ftpaktiv is checked, or
    ''' when checkZeitPlaner rejects the grid. With fuelleListe True the list is refilled and
    ''' written out; with False the list is cleared and empty text is written. Callers compare the
    ''' untyped result to False.
    ''' </summary>
    Private Function saveZP(ByVal sListe As SortedList, ByVal NameIni As String, ByVal fuelleListe As Boolean)
        If Me.nichtaktiv.Checked = False And Me.emailaktiv.Checked = False And Me.ftpaktiv.Checked = False Then
            MsgBox("Wählen Sie bitte eine eMail- oder FTP-Übertragung aus.")
            Return False
        End If

        Dim iniText As String = ""

        If fuelleListe = True Then

            If checkZeitPlaner(sListe) = False Then
                MsgBox("Bitte prüfen Sie Ihre Auswahl.")
                Return False
            End If
            Dim an As String
            For Each an In sListe.Keys
                ' SortedList yields keys in order, so the entries k=True, k_von=a and k_bis=b
                ' become "k=True|k_bis=b|k_von=a|".
                iniText += an & "=" & sListe.Item(an) & "|"
            Next an
        Else
            sListe.Clear()
        End If

        Using classSpeichern As New class_save_read
            classSpeichern.schreibeIniKomplett(NameIni, iniText)
        End Using
        Return True
    End Function


    ''' <summary>
    ''' Entering a start time ticks its field, so checkZeitPlaner counts it; the six handlers below
    ''' do the same for the other fields.
    ''' </summary>
    Private Sub mo_von_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mo_von.TextChanged
        planerFeld("mo").checked = True
    End Sub

    Private Sub di_von_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles di_von.TextUpdate
        planerFeld("di").checked = True
    End Sub

    Private Sub mi_von_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mi_von.TextChanged
        planerFeld("mi").checked = True
    End Sub

    Private Sub d_von_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles d_von.TextChanged
        planerFeld("d").checked = True
    End Sub

    Private Sub fr_von_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_von.TextChanged
        planerFeld("fr").checked = True
    End Sub

    Private Sub sa_von_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sa_von.TextChanged
        planerFeld("sa").checked = True
    End Sub

    Private Sub so_von_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles so_von.TextChanged
        planerFeld("so").checked = True
    End Sub


    Private Sub mo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mo.CheckedChanged
        If mo.Checked = False Then

        End If
    End Sub


    ''' <summary>
    ''' Logs the tick time with milliseconds and the timer state to ListBox1, then runs one live
    ''' picture step. Errors go to the ListBox2 error display and do not stop the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try
            ListBox1.Items.Add(Now.ToString & "." & Now.Millisecond.ToString)
            ListBox1.Items.Add("T1 " & Timer1.Interval.ToString & " T1 ON/OFF " & Timer1.Enabled.ToString)
            Using class1 As New class_livebild(Me)
                class1.UP_tick1()
            End Using
        Catch ex As Exception
            anzeige_ListBox2_error("f FormEmail Timer1_Tick:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' One shot: the timer switches itself off before showing the login window.
    ''' </summary>
    Private Sub timer_loginFenster_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_loginFenster.Tick
        timer_loginFenster.Enabled = False
        LoginForm1.Show()
    End Sub

    ''' <summary>
    ''' One shot after start(): the sending helper gets its values once it runs.
    ''' </summary>
    Private Sub timer_start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_start.Tick
        timer_start.Enabled = False
        setWerte_nurSenden()
    End Sub

    ''' <summary>
    ''' One shot that clears the Timer2_simulator flag.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        Timer2_simulator = False
    End Sub


    Private Sub checkZP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkZP.Tick
        Using classzp As New class_checkZP(3)
            ' An interval of 1000 is the "check now" signal set by the save paths, and the first
            ' tick turns it into 30000. A save at time t therefore gives a tick near t+1 s, then
            ' one near t+31 s.
            If checkZP.Interval = 1000 Then
                checkZP.Interval = 30000
            End If
            ' When the recording check returns False, checkZeit is skipped; both outcomes are
            ' noted in ListBox2.
            If classzp.checkZeit_aufz() = False Then
                ListBox2.Items.Add("aufz false")
                Return
            End If
            ListBox2.Items.Add("aufz true")
            classzp.checkZeit()
        End Using
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using classzp As New class_checkZP(3)
            classzp.checkZeit()
        End Using
    End Sub

    Private Sub checkIP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkIP.Tick
        Using classIP As New class_checkip(1)
            classIP.checkip(Label58)
        End Using
    End Sub

    Private Sub countZeit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles countZeit.Tick
        Using class1 As New class_berechneOnlineZeit
            Label38.Text = class1.berechneOnlineZeit
        End Using
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Warns about a missing picture URL when TextBox1 is empty and the user is leaving tab 0,
        ' or entering tab 1 from another tab. Going from 0 to 1 meets only the first test, so one
        ' message; 2 to 1 meets the second; 1 to 2 meets neither.
        If oldTabControllIndex = 0 And TextBox1.Text = "" Then
            meldungUrl()
        End If

        If oldTabControllIndex <> 0 And TabControl1.SelectedIndex = 1 And TextBox1.Text = "" Then
            meldungUrl()
        End If
        ' The new index becomes the "previous" one for the next change.
        oldTabControllIndex = TabControl1.SelectedIndex
    End Sub

    Public Sub meldungUrl()
        Using dia As New class_message_dialog
            dia.info("Sie haben keine URL für das Videobild 'Grundeinstellungen' hinterlegt.")
        End Using
    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        ' Any button on the tray icon hides the form; the right button then opens the menu at the
        ' cursor, and the left button closes it.
        Me.Visible = False
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(Cursor.Position)
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextMenuStrip1.Hide()
        End If
    End Sub


    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Dim meldung As New class_message_dialog
        meldung.info("Nach dem Speichern und nach dem Start des Programms, finden Sie es in der Taskleiste wieder.")
        ' Hides the window and leaves only the tray icon.
        Me.Visible = False
        NotifyIcon1.Visible = True
    End Sub

    Private Sub IpwebcamanzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IpwebcamanzeigenToolStripMenuItem.Click
        ' Brings the window back, removes the tray icon and selects RadioButton1.
        Me.Visible = True
        NotifyIcon1.Visible = False
        RadioButton1.Checked = True
    End Sub


    ''' <summary>
    ''' Closing the window runs FormEmail_FormClosing, which ends the helpers.
    ''' </summary>
    Private Sub ProgrammBeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgrammBeendenToolStripMenuItem.Click, Button3.Click
        Me.Close()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' VBilder is 1000 divided by Label53's number, rounded by CInt: "4" gives 250 and "6"
        ' gives 167. It is set before checkGEFelder runs, so it changes even when validation
        ' fails. Text in Label53 that is not a number makes CInt throw.
        If CInt(Label53.Text) > 0 Then
            VBilder = CInt(1000 / Math.Max(1, CInt(Label53.Text)))
        End If
        Using classGE As New class_erstelle_combobox_seite1
            If classGE.checkGEFelder(True) = False Then
                Return
            End If
            classGE.saveGE()
        End Using

        ' In tray mode the window hides after saving, and the tray icon takes the form's own icon.
        If RadioButton2.Checked = True Then
            Me.Visible = False
            NotifyIcon1.Visible = True
            NotifyIcon1.Icon = Me.Icon
        End If
    End Sub

    Private Function pruefeAbhaengigkeitZP(ByVal aktion As Boolean) As Boolean
        ' The general options are saved before the check, so they are written whatever the check
        ' returns.
        save_ZP_GE()
        Using classzp As New class_checkZP(3)
            Return classzp.check_einstellung_zp(aktion)
        End Using
    End Function

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim fcd As New class_FolderDialog
        fcd.holePfad(TextBox3)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim fcd As New class_FolderDialog
        fcd.holePfad(TextBox4)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Using ct As New class_testFenster
            ct.checkURL()
        End Using
    End Sub

    ' The slider knobs: cRegler1 (Label51) on the 1..100 scale, cRegler2 (Label54) on 1..30. Both
    ' exist once start() ran.
    Private Sub Label51_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label51.MouseDown
        ' The ?. operator skips the call while the knob object does not exist yet.
        cRegler1?.setMouse_down()
    End Sub

    Private Sub Label51_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label51.MouseUp
        cRegler1?.setMouse_up()
    End Sub

    Private Sub Label51_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label51.MouseMove
        cRegler1?.mouse_move(e)
    End Sub

    Private Sub Label54_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label54.MouseDown
        cRegler2?.setMouse_down()
    End Sub

    Private Sub Label54_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label54.MouseUp
        cRegler2?.setMouse_up()
    End Sub

    Private Sub Label54_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label54.MouseMove
        cRegler2?.mouse_move30(e)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Using p As New class_write_protokoll
            p.zeigeProtokoll()
        End Using
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim kauf As New class_sende_email_zum_kauf
        kauf.sendeEmail(TextBox2.Text)
    End Sub

    ''' <summary>
    ''' Each archive event gets a new class_archiv that is disposed after the call, so nothing in
    ''' this form keeps state between tree events.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        Using class1 As New class_archiv
            class1.up_AfterCheck(e)
        End Using

    End Sub

    Private Sub TreeView1_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterExpand
        Using class1 As New class_archiv
            class1.up_AfterExpand(e)
        End Using
    End Sub

    Private Sub TreeView1_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCollapse
        Using class1 As New class_archiv
            class1.up_AfterCollapse(e)
        End Using
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Using class1 As New class_archiv
            class1.up_AfterSelect(e)
        End Using
    End Sub

    Private Sub Button_aktuallisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_aktuallisieren.Click
        Using class1 As New class_archiv
            class1.up_Button_aktuallisieren_Click(e)
        End Using
    End Sub

    Private Sub Button_loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_loeschen.Click
        Using class1 As New class_archiv
            class1.up_Button_loeschen_Click(e)
        End Using
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        Using class1 As New class_archiv
            class1.up_CheckBox1_Click(e)
        End Using
    End Sub

    ''' <summary>
    ''' Records a new picture for "Anz. aktualisieren" under the path its tree node will have: the
    ''' root's text (the picture folder), then the names joined by "\".
    ''' </summary>
    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        ' e.Name is relative to the watched folder: "a/b.jpg" becomes PfadDir & "\a\b.jpg".
        Dim pfad As String = PfadDir & "\" & e.Name.Replace("/", "\")
        ' Only the first sighting is kept, with its time; repeats are ignored, so Add never meets
        ' a duplicate key.
        If arrayNewWatch.IndexOfKey(pfad) = -1 Then arrayNewWatch.Add(pfad, Now)
    End Sub



End Class
