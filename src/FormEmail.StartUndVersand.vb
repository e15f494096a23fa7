' Startup and settings handling for the main form. FormEmail_Load first checks for leftover
' processes and busy ports, then either enables the login timer or calls start(). start() writes
' four embedded helper programs beside the executable and launches them, then loads the ini
' settings, sliders, archive, live picture timer, schedules and IP check in that order. The e-mail
' and FTP fields are validated by counting named controls in GroupBox1 and GroupBox2, saved as
' name=value| strings in ini files and passed to the sending helper on port 9400. The shared flags
' checkStart and resiz gate Load and Resize until start() has run, and the Timer1 live picture is
' paused while a test send or upload runs.
Partial Public Class FormEmail
    Inherits System.Windows.Forms.Form

    Public Sub start()
        ' Set before anything else, so that a second Load raised while start() hides the window
        ' returns at once.
        checkStart = True
        Try
            ' A failure anywhere in this block, from styling through the four launches, skips the
            ' remaining launches and leaves Panel5 visible; the message is shown and start()
            ' carries on with the second block.
            setzeStyle()
            Dim buffer As Byte() = My.Resources.alarm
            ' WriteAllBytes replaces any file of the same name from an earlier run. Process.Start
            ' does not wait, so each helper runs alongside this form.
            IO.File.WriteAllBytes(Application.StartupPath & "\ixriro_alarm.exe", buffer)
            Process.Start(Application.StartupPath & "\ixriro_alarm.exe")

            buffer = My.Resources.saveImage5
            IO.File.WriteAllBytes(Application.StartupPath & "\ixriro_saveimage.exe", buffer)
            Process.Start(Application.StartupPath & "\ixriro_saveimage.exe")

            buffer = My.Resources.archivBild2
            IO.File.WriteAllBytes(Application.StartupPath & "\ixriro_archivbild.exe", buffer)
            Process.Start(Application.StartupPath & "\ixriro_archivbild.exe")

            buffer = My.Resources.ixriro_senden
            IO.File.WriteAllBytes(Application.StartupPath & "\ixriro_nursenden.exe", buffer)
            Process.Start(Application.StartupPath & "\ixriro_nursenden.exe")

            ' Reached only when all four helpers were written and started.
            Panel5.Visible = False
        Catch ex As Exception
            MsgBox("f start programme " & ex.Message)
        End Try

        ' Enabled whatever happened in the launch block above.
        timer_start.Enabled = True

        ' A failure here skips every later start step and is shown.
        Try
            PictureBox10.Image = PictureBox9.Image
            ' The start time is kept in zeitBegin and shown in Label36.
            zeitBegin = Now
            Label36.Text = zeitBegin.ToString

            Using c_berg As New class_berechneOnlineZeit
                Label38.Text = c_berg.berechneOnlineZeit()
            End Using

            ' From here on FormEmail_Resize acts; resize events raised earlier in setup return at
            ' once.
            resiz = True
            With NotifyIcon1
                .Icon = Me.Icon
                .Text = "Rechte Mousetaste - Menü"
                .Visible = False
            End With

            ' With the general ini present, the window goes to the tray and the stored settings
            ' are loaded. Without it the sliders get the defaults 10 and 1, both combo boxes get
            ' 30 and Timer1 stays off.
            If checkIniVorhanden("webcam_ge.ini") = True Then
                ListBox2.Items.Add("lade ini Allg")
                Me.Visible = False
                Me.ShowInTaskbar = False 'False = versteckt
                NotifyIcon1.Visible = True
                Using ini_ge As New class_erstelle_combobox_seite1
                    ini_ge.loadGE()
                End Using
            Else
                ListBox2.Items.Add("keine ini Allg")
                Timer1.Enabled = False

                Label52.Text = 10
                Label53.Text = 1
                ComboBox2.Text = 30
                ComboBox3.Text = 30
            End If

            Dim test As Integer = 0

            If test = 0 Then
                ' Each slider is placed from its saved label value when save_pos_label1 or
                ' save_pos_label2 is above zero; otherwise its position is computed.
                cRegler1 = New class_regler(Me, Label51, Panel1, Label52, ListBox2)
                If save_pos_label1 > 0 Then
                    cRegler1.setPosLabel1(Label52.Text)
                Else
                    cRegler1.berechnePosLabel1()
                End If

                cRegler2 = New class_regler(Me, Label54, Panel2, Label53, ListBox2)
                If save_pos_label2 > 0 Then
                    cRegler2.setPosLabel30(Label53.Text)
                Else
                    cRegler2.berechnePosLabel30()
                End If
            End If

            Using ini_ge As New class_erstelle_combobox_seite1
                ini_ge.zoGE(False)
            End Using

            Using p As New class_write_protokoll
                p.schreibeProtokoll("START des PROGRAMMS")
            End Using


            ' The watcher path is changed only when a picture folder is stored; otherwise it keeps
            ' its designer value.
            If saveGE.load("vorgabe_livebild_pfad_bilder") IsNot Nothing Then FileSystemWatcher1.Path = CStr(saveGE.load("vorgabe_livebild_pfad_bilder"))

            Using c_eb As New class_erstelle_combobox_seite1
                c_eb.erstelleBox()
            End Using

            Using c_archiv As New class_archiv
                setztAnzeige(False)
                c_archiv.start()
            End Using

            If test = 99 Then
                If Label52.Text <> "" Then saveGE.save("vorgabe_alarm_empfindlichkeit", 200 - CDbl(Label52.Text) * 1.5)
                If Label53.Text <> "" Then
                    saveGE.save("vorgabe_livebild_anzahl_bilder_sekunde", 1000 / Math.Max(1, CInt(Label53.Text)))
                    Timer1.Interval = CInt(saveGE.load("vorgabe_livebild_anzahl_bilder_sekunde"))
                End If
            End If



            ' When the stored RadioButton1 setting is true, the tab whose caption equals the
            ' stored ComboBox1 text is selected and the window is shown instead of the tray icon.
            ' If no tab matches, the visibility set by the ini branch above stays as it was.
            If listeGE("RadioButton1") Then
                For i As Integer = 0 To TabControl1.TabPages.Count - 1
                    If TabControl1.Controls.Item(i).Text = listeGE("ComboBox1") Then
                        TabControl1.SelectTab(i)
                        ComboBox1.Text = listeGE("ComboBox1")
                        Me.Visible = True
                        NotifyIcon1.Visible = False
                        Exit For
                    End If
                Next
            Else
                NotifyIcon1.Visible = True
            End If

            Using c_lb As New class_livebild(Me)
                ' The live picture timer runs only when the live picture setup reports success.
                If c_lb.start() = True Then Timer1.Enabled = True
            End Using

            ' checkZP then ticks once a second, and checkZeit is also called once right away, so
            ' the first check does not wait a tick.
            Using cc As New class_checkZP(3)
                checkZP.Interval = 1000
                checkZP.Enabled = True
                cc.checkZeit()
            End Using
            ladeAllgemeinZP()

            ' A failure while loading the schedules is shown, but the rest of start() (size
            ' minima, IP check, protocol view) still runs.
            Try
                ' With e-mail active, the e-mail schedule is loaded and written to the planner,
                ' and the FTP schedule is loaded only if its ini exists. With e-mail off and FTP
                ' on, the FTP schedule is loaded and written instead. The recording schedule is
                ' loaded in every case.
                If emailaktiv.Checked Then
                    Using zpe_zp As New class_zp()
                        zpe_zp.ladeEmailZP()
                    End Using

                    Using cschreibe As New class_schreibe_combobox
                        cschreibe.schreibeBox(listeFormularEmail_zp, grobplaner)
                    End Using

                    If checkIniVorhanden("webcam_zp_ftp.ini") = True Then
                        Using zpe_zp As New class_zp()
                            zpe_zp.ladeFTPZP()
                        End Using
                    End If
                Else
                    If emailaktiv.Checked = False And ftpaktiv.Checked Then
                        Using zpe_zp As New class_zp()
                            zpe_zp.ladeFTPZP()
                        End Using
                        Using cschreibe As New class_schreibe_combobox
                            cschreibe.schreibeBox(listeFormularFTP_zp, grobplaner)
                        End Using

                    End If
                End If
                Using zpa_zp As New class_zp()
                    zpa_zp.ladeAufzZP()
                End Using
            Catch ex As Exception
                MsgBox("f FormEmail start:" & ex.Message)
            End Try
            ' The TabControl size after all loading becomes the minimum that FormEmail_Resize
            ' never goes below.
            mindesBreiteTabControll = TabControl1.Width
            mindesHoeheTabControll = TabControl1.Height

            Using c_checkip As New class_checkip(1)
                c_checkip.checkip(Label58)
            End Using

            ' The protocol is shown only when TextBox4 holds text.
            If TextBox4.Text <> "" Then
                Using p As New class_write_protokoll
                    p.zeigeProtokoll()
                End Using
            End If
        Catch ex As Exception
            MsgBox("f FormEmail start:" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Whether the ini file exists where class_save_read writes and reads it, beside the program.
    ''' </summary>
    Public Function checkIniVorhanden(ByVal nameIni As String) As Boolean
        ' GetDirectoryName returns the folder without a trailing separator, hence the added "\";
        ' "webcam_ge.ini" becomes <program folder>\webcam_ge.ini.
        Return IO.File.Exists(IO.Path.GetDirectoryName(Application.ExecutablePath) & "\" & nameIni)
    End Function

    ''' <summary>
    ''' The next alarm number. counter holds one entry: the day as key and that day's alarms as
    ''' value, so a new day starts again at 1.
    ''' </summary>
    Public Function erzeugeCount() As Integer
        ' Worked through: the first call of a day finds no key, clears counter and returns 1, and
        ' the next call that day reads 1 and returns 2. The first call on the following day clears
        ' the old entry and returns 1 again.
        Dim heute As String = Now.ToString("yyyyMMdd")
        If counter.IndexOfKey(heute) = -1 Then
            counter.Clear()
            count = 0
        Else
            count = CInt(counter(heute))
        End If
        count += 1
        counter(heute) = count
        Return count
    End Function

    ''' <summary>
    ''' Sets the white tab backgrounds and the fixed help texts of the five RichTextBoxes and makes
    ''' them read-only; start() runs it inside the launch block.
    ''' </summary>
    Private Sub setzeStyle()
        TabPage1.BackColor = Color.White
        TabPage2.BackColor = Color.White
        TabPage3.BackColor = Color.White
        TabPage4.BackColor = Color.White
        TabPage5.BackColor = Color.White
        TabPage7.BackColor = Color.White
        RichTextBox2.Text = "TIP" & vbNewLine & vbNewLine & "Die Planung kann in den nächsten Tag hinein er-folgen. z.B. Mittwoch von 23 bis 03. Dies bedeutet eine Aktivierung von Mittwoch 23 Uhr bis Donnerstag 03 Uhr. Auch wenn Donnerstag nicht angehakt ist."
        RichTextBox3.Text = "Diese Programm ist ein Produkt von www.webcam-software.example. Bei Fragen oder Hinweise zur Gestaltung oder beim Auftreten von Fehlern, senden Sie bitte eine eMail an: support@webcam-software.example. " & vbNewLine & vbNewLine & "Der Kauf erfolgt über die Eingabe Ihrer eMail im nachstehenden Feld und die Überweisung einer Bearbeitungsgebühr von 79,00 Euro auf das zugesendete Konto."
        RichTextBox4.Text = "Es werden die Dateien in den jeweiligen Unterverzeichnissen belassen. Sie müssen entsprechende Schreibrechte auf dem Server haben." & vbNewLine & vbNewLine & "ACHTUNG!" & vbNewLine & vbNewLine & "Erst 'speichern' dann 'TEST'." & vbNewLine & vbNewLine & "Nachstehendes Fenster würde bei erfolgreichem Test erscheinen."

        RichTextBox5.Text = "ACHTUNG!" & vbNewLine & vbNewLine & "Erst 'speichern' dann 'TEST'." & vbNewLine & vbNewLine & "Bedenken Sie, jede eMail hat eine Belastung des Netzes zur Folge." & vbNewLine & vbNewLine & "Nachstehendes Fenster würde bei erfolgreichem Test erscheinen."

        RichTextBox1.ReadOnly = True
        RichTextBox2.ReadOnly = True
        RichTextBox3.ReadOnly = True
        RichTextBox4.ReadOnly = True
        RichTextBox5.ReadOnly = True
        ' BackColor is set after ReadOnly so the boxes show white instead of the read-only default
        ' colour.
        RichTextBox1.BackColor = Color.White
        RichTextBox2.BackColor = Color.White
        RichTextBox3.BackColor = Color.White
        RichTextBox4.BackColor = Color.White
        RichTextBox5.BackColor = Color.White
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' checkEmailFelder also refills listeFormularEmail; here only its result is used.
        If checkEmailFelder() = False Then
            Using cm As New class_message_dialog
                cm.achtung("Füllen Sie bitte erst alle Felder aus.")
            End Using
            Exit Sub
        End If

        ' Timer1 is paused while sending and then left as it was before. If the send throws, it stays disabled.
        Dim livebildAn As Boolean = Timer1.Enabled
        Timer1.Enabled = False

        Using class_email As New class_sendEmail
            ' The values go straight from the fields, together with the protocol path stored in
            ' saveGE.
            class_email.schreibe_eMail_wert(emailserver.Text, email_an.Text, email_von.Text, emailanmeldename.Text, emailkennwort.Text, emailport.Text, emailbetreff.Text, emailinhalt.Text, emailbilder.Text, saveGE.load("vorgabe_pfad_protokoll"))
            class_email.email_senden(True)
        End Using

        Timer1.Enabled = livebildAn
    End Sub

    ''' <summary>
    ''' Counts every GroupBox1 control whose name contains "email" and, separately, those of them
    ''' that are non-empty. It returns True only when both counts match. For example, 8 such
    ''' controls with 7 filled gives False, with the 7 filled ones in listeFormularEmail. With no
    ''' such controls, 0 equals 0 and it returns True.
    ''' </summary>
    Private Function checkEmailFelder() As Boolean
        Dim anzahl As Integer = 0
        Dim anzahlgefüllt As Integer = 0
        ' Cleared first, so the list holds only the fields filled at this call.
        listeFormularEmail.Clear()
        For i As Integer = 0 To GroupBox1.Controls.Count - 1
            If GroupBox1.Controls(i).Name.LastIndexOf("email") > -1 Then
                anzahl += 1
            End If
            If GroupBox1.Controls(i).Name.LastIndexOf("email") > -1 And GroupBox1.Controls(i).Text <> "" Then
                anzahlgefüllt += 1
                listeFormularEmail.Add(GroupBox1.Controls(i).Name, GroupBox1.Controls(i).Text)
            End If
        Next
        If anzahl = anzahlgefüllt Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Works like checkEmailFelder for names containing "ftp", except that ftpzielpfad is skipped.
    ''' The target path may therefore be empty, and it never enters listeFormularFTP or
    ''' webcam_ftp.ini.
    ''' </summary>
    Private Function checkFTPFelder() As Boolean
        Dim anzahl As Integer = 0
        Dim anzahlgefüllt As Integer = 0
        listeFormularFTP.Clear()
        For i As Integer = 0 To GroupBox2.Controls.Count - 1
            If GroupBox2.Controls.Item(i).Name = "ftpzielpfad" Then

            Else
                If GroupBox2.Controls.Item(i).Name.LastIndexOf("ftp") > -1 Then
                    anzahl += 1
                End If
                If GroupBox2.Controls.Item(i).Name.LastIndexOf("ftp") > -1 And GroupBox2.Controls.Item(i).Text <> "" Then
                    anzahlgefüllt += 1
                    listeFormularFTP.Add(GroupBox2.Controls.Item(i).Name, GroupBox2.Controls.Item(i).Text)
                End If
            End If
        Next
        If anzahl = anzahlgefüllt Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Errors are written to the error protocol instead of being shown in a message box.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If checkEmailFelder() = False Then
                Using cm As New class_message_dialog
                    cm.achtung("Füllen Sie bitte erst alle Felder aus.")
                End Using
                Exit Sub
            End If

            Dim wert As String = ""
            For Each s As String In listeFormularEmail.Keys
                ' Builds a string such as "emailserver=a|emailport=25|", which schreibeIniKomplett
                ' writes as the whole of webcam_email.ini.
                wert = wert & s & "=" & listeFormularEmail.Item(s) & "|"
            Next
            Using cs As New class_save_read
                cs.schreibeIniKomplett("webcam_email.ini", wert)
            End Using

            ' Runs only after the ini was written, so the helper gets the same values that were
            ' saved.
            setWerte_nurSenden()
        Catch ex As Exception
            Using p As New class_write_protokoll
                p.schreibeError("f FormEmail Button2_Click:" & ex.Message)
            End Using
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The result of speicherFTP is not checked, so the current fields are forwarded to the
        ' helper even when they were incomplete and nothing was saved.
        speicherFTP()
        setWerte_nurSenden()
    End Sub
    ''' <summary>
    ''' Hands the e-mail and FTP settings to the sending helper (port 9400): the fields of GroupBox1
    ''' and GroupBox2 as name=value| pairs, the picture folder and whether e-mail and FTP are active.
    ''' </summary>
    Public Sub setWerte_nurSenden()
        Dim wert As String = ""
        For Each gb As GroupBox In New GroupBox() {GroupBox1, GroupBox2}
            For Each c As Control In gb.Controls
                ' Unlike the ini files, empty fields and ftpzielpfad are included here, and only
                ' TextBox and ComboBox controls count.
                If TypeOf c Is TextBox Or TypeOf c Is ComboBox Then
                    wert = wert & c.Name & "=" & c.Text & "|"
                End If
            Next
        Next
        ' Booleans are concatenated as "True" or "False", so the string ends like
        ' "|TextBox3=x|emailaktiv=True|ftpaktiv=False|".
        wert = wert & "TextBox3=" & TextBox3.Text & "|emailaktiv=" & emailaktiv.Checked & "|ftpaktiv=" & ftpaktiv.Checked & "|"
        Using q As New Client
            q.uebertrageWerte(9400, wert)
        End Using
    End Sub

    ''' <summary>
    ''' Returns False after showing the message and leaves webcam_ftp.ini untouched when a field is
    ''' empty. Otherwise it rewrites the whole file with the filled ftp fields.
    ''' </summary>
    Private Function speicherFTP() As Boolean
        If checkFTPFelder() = False Then
            Using cm As New class_message_dialog
                cm.achtung("Füllen Sie bitte erst alle Felder aus.")
            End Using
            Return False
        End If

        Dim wert As String = ""
        For Each s As String In listeFormularFTP.Keys
            wert = wert & s & "=" & listeFormularFTP.Item(s) & "|"
        Next
        Using cs As New class_save_read
            cs.schreibeIniKomplett("webcam_ftp.ini", wert)
        End Using
        Return True
    End Function
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If checkFTPFelder() = False Then
            Using cm As New class_message_dialog
                cm.achtung("Füllen Sie bitte erst alle Felder aus.")
            End Using
            Exit Sub
        End If
        ' Timer1 is paused while uploading and then left as it was before.
        Dim livebildAn As Boolean = Timer1.Enabled
        Timer1.Enabled = False

        ' A relative name resolves against the current directory. Create returns an open stream,
        ' which is closed at once so the upload can open the file.
        Dim f As New IO.FileInfo("ixriro_test_ftp.txt")
        If f.Exists = False Then
            f.Create().Close()
        End If
        Using class_ftp As New class_ftp_upload_neu
            class_ftp.schreibe_FTP_wert(ftpserver.Text, ftpanmeldename.Text, ftpkennwort.Text, ftpport.Text, ftpzielpfad.Text, ftpbilder.Text, "", TextBox3.Text)
            ' FileInfo.ToString gives the path as passed in, so the remote target is the server
            ' value followed by "/ixriro_test_ftp.txt".
            class_ftp.Upload2(f.ToString, class_ftp.ftpserver & "/" & f.ToString)
        End Using


        Timer1.Enabled = livebildAn
    End Sub
    Private Sub checkTrennerFTP(ByVal tb As TextBox)
        Dim ftpp As String = tb.Text
        ' Empty text returns early, since Substring(Length - 1) would fail on it.
        If ftpp = "" Then
            Exit Sub
        End If
        ' Backslashes are turned into slashes only when the text ends with one. For example,
        ' "/bilder\cam\" becomes "/bilder/cam/", and the step below then makes it "bilder/cam/".
        If ftpp.Substring(ftpp.Length - 1) = "\" Then
            ftpp = ftpp.Replace("\", "/")
        End If
        If ftpp.Substring(0, 1) = "/" Then
            ftpp = ftpp.Substring(1)
        End If
        tb.Text = ftpp

    End Sub

    Private Sub ftpzielpfad_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ftpzielpfad.LostFocus
        checkTrennerFTP(ftpzielpfad)
        ' Runs after checkTrennerFTP, so a trailing backslash has already become "/" and is
        ' removed here; "bilder/cam/" ends as "bilder/cam".
        removeLastSign(ftpzielpfad)
    End Sub

    Private Sub ftpserver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ftpserver.Leave
        removeLastSign(ftpserver)
    End Sub

    ''' <summary>
    ''' Drops one trailing "/" or "\", so that a path joined with "/" later has no empty segment.
    ''' </summary>
    Private Sub removeLastSign(ByVal tb As TextBox)
        ' Only one character goes: "a//" becomes "a/". Empty text is left as it is.
        If tb.Text.EndsWith("/") Or tb.Text.EndsWith("\") Then
            tb.Text = tb.Text.Substring(0, tb.Text.Length - 1)
        End If
    End Sub

    Private Sub FormEmail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every exception during shutdown is swallowed, so closing goes on even if ending
        ' processes or writing the protocol fails.
        Try
            Using cpu As New class_portsUndAnwendungen
                cpu.killPozesse()
            End Using

            Using cprot As New class_write_protokoll
                cprot.schreibeProtokoll("Programm-ENDE.")
            End Using
            NotifyIcon1.Visible = False
        Catch ex As Exception

        End Try

    End Sub

    Private Sub FormEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load once more when start() hides the window and takes it off the taskbar.
        If checkStart Then Exit Sub
        ' Start and online-time labels stay empty until start() fills them.
        Label36.Text = ""
        Label38.Text = ""
        Me.Text = "ixriro_ipWebCamRecorder"
        Me.ControlBox = False 'minimieren, maximieren und schließen vom Hauptfenster nicht möglich
        LoginForm1.Text = "Login " & "ipWebCam"
        LoginForm1.ControlBox = False 'minimieren, maximieren und schließen vom Hauptfenster nicht möglich
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink 'GrowAndShrink

        Dim port As String
        Dim killpr As Boolean = False
        Using cp As New class_portsUndAnwendungen
            ' If a process from an earlier run had to be ended, the user is asked to restart and
            ' the program ends here.
            killpr = CBool(cp.killPozesse())
            port = cp.checkPorts
        End Using
        If killpr = True Then
            MsgBox("Es war noch ein Prozess geöffnet, dieser wurde jetzt geschlossen." & vbNewLine & "Bitte starten Sie das Programm noch einmal.")
            End
        End If

        If port <> "" Then
            ' A non-empty port list ends the program; its last two characters are cut off before
            ' display.
            MsgBox("Die Anwendung benötigt folgende Ports," & vbNewLine & "welche z.Z. von anderen Anwendungen belegt sind:" & vbNewLine & port.Substring(0, port.Length - 2))
            End
        End If

        ' The login window is needed only when the camera requires a password and the name or
        ' password is missing; otherwise start() runs directly.
        If (camera_ln = "" Or camera_lp = "") And camera_ohneKennwort = False Then
            timer_loginFenster.Enabled = True
        Else
            start()
        End If

    End Sub

    Private Sub FormEmail_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize events are ignored until start() sets resiz.
        If Not resiz Then Exit Sub

        Try
            ' A margin of 0 means not yet measured, so each margin is taken on the first handled
            ' resize and kept after that.
            If untererAbstand = 0 Then
                untererAbstand = Me.Height - (TabControl1.Location.Y + TabControl1.Height)
            End If
            If rechterAbstand = 0 Then
                rechterAbstand = Me.Width - (TabControl1.Location.X + TabControl1.Width)
            End If
            ' For example, a form height of 600, a tab top of 50 and a bottom margin of 40 give
            ' 510, unless that is below the minimum taken in start().
            TabControl1.Height = Math.Max(mindesHoeheTabControll, Me.Height - (TabControl1.Location.Y + untererAbstand))
            TabControl1.Width = Math.Max(mindesBreiteTabControll, Me.Width - (TabControl1.Location.X + rechterAbstand))

            ' The panel keeps a 1.2 ratio to the tab width; a width of 500 gives a height of 600.
            Panel4.Height = CInt(TabControl1.Width * 1.2)
            Panel4.Width = TabControl1.Width
        Catch ex As Exception
            anzeige_ListBox2_error("f FormEmail FormEmail_Resize:" & ex.Message)
        End Try

    End Sub

    Private Sub schreibeEinstellungenInListeLP()
        Try
            ' The controls are late-bound, so every control in GroupBox3 must have a Checked
            ' property. The first one without it raises an exception, which ends the loop and is
            ' logged. The list then mirrors the checked names: a name is added with True when
            ' checked and absent, and removed when unchecked and present.
            For Each c In GroupBox3.Controls
                If c.checked And listeGrundeinstelungZP.IndexOfKey(c.Name) = -1 Then
                    listeGrundeinstelungZP.Add(c.name, True)
                End If
                If c.checked = False And listeGrundeinstelungZP.IndexOfKey(c.Name) > -1 Then
                    listeGrundeinstelungZP.Remove(c.name)
                End If
            Next
        Catch ex As Exception
            anzeige_ListBox2_error("f FormEmail FormEmail_Resize:" & ex.Message)
        End Try

    End Sub

End Class
