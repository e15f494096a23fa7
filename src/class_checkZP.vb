''' <summary>
''' Drives on/off status indicators from schedule settings held on FormEmail. checkZeit sets the
''' e-mail and FTP labels. checkZeit_aufz switches the form, picture and tray icons between two
''' images. check_einstellung_zp validates the chosen planning option before the form applies it.
''' The schedule checks read weekday keys with matching "_von" and "_bis" hour entries: they first
''' test whether yesterday's overnight window still covers the current time, then test today's
''' window, comparing "HHMM" strings. Each check catches its own exceptions and reports them through
''' anzeige_ListBox2_error, and the local anzeige flags are fixed at False, so the diagnostic output
''' they guard does not run.
''' </summary>
Public Class class_checkZP
    Implements IDisposable

    ''' <summary>
    ''' Value handed to the constructor and exposed through ThisProperty; nothing else in the class
    ''' reads it.
    ''' </summary>
    Private ThisPropertyValue As Integer
    ''' <summary>
    ''' Set by Dispose(Boolean); once True, CheckIfDisposed makes every ThisProperty access throw.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Shared by all instances: maps each source image object to the icon built from it, so
    ''' repeated aufz_on/aufz_off calls reuse one icon per image instead of creating a new handle
    ''' each time.
    ''' </summary>
    Private Shared icons As New Dictionary(Of Image, Icon)

    ''' <summary>
    ''' Stores SomeValue for ThisProperty; no other state is set up.
    ''' </summary>
    Public Sub New(ByVal SomeValue As Integer)
        ThisPropertyValue = SomeValue
    End Sub

    ''' <summary>
    ''' Updates Label32 (e-mail) and Label34 (FTP) to ON or OFF. "nichtaktiv" takes precedence over
    ''' "immeraktiv", which takes precedence over the time-window schedule. With "nichtaktiv" the
    ''' checkZP control is also disabled, and this method never enables it again.
    ''' </summary>
    Public Sub checkZeit()
        Dim anzeige As Boolean = False

        If anzeige Then
            FormEmail.anzeige_ListBox2_normal("n checkZP checkZeit")
        End If

        ' IndexOfKey returns -1 for a missing key, so each setting counts as on just by being
        ' present as a key in the list.
        If FormEmail.listeGrundeinstelungZP.IndexOfKey("nichtaktiv") > -1 Then
            email_off()
            ftp_off()
            FormEmail.checkZP.Enabled = False
        ElseIf FormEmail.listeGrundeinstelungZP.IndexOfKey("immeraktiv") > -1 Then
            ' With "immeraktiv" the schedule is ignored, and each label simply follows whether its
            ' service's flag is present.
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") > -1 Then
                email_on()
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") = -1 Then
                email_off()
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") > -1 Then
                ftp_on()
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") = -1 Then
                ftp_off()
            End If
        Else
            ' Indexed by DayOfWeek, which runs from Sunday = 0 to Saturday = 6, so Sunday must
            ' stay first; the strings must match the weekday keys stored in the schedule lists.
            Dim wochentagarray() As String = {"so", "mo", "di", "mi", "d", "fr", "sa"}
            Dim jetzt As Date = Now
            ' Yesterday's weekday is needed because a window whose start hour is greater than its
            ' end hour runs past midnight into the next day.
            Dim vortag As Date = Now.AddDays(-1)
            Dim jetzt_wochentag_string As String = wochentagarray(jetzt.DayOfWeek)
            Dim vortag_wochentag_string As String = wochentagarray(vortag.DayOfWeek)
            Dim ZP_von As String = ""
            Dim ZP_bis As String = ""
            ' Current time as a four-character "HHMM" string, e.g. 9:05 gives "0905"; the window
            ' tests below compare strings of this shape, which sort like the times they stand for
            ' because each part has two digits.
            Dim jetzt_ZPvergleich As String = zweiStellen(jetzt.Hour) & zweiStellen(jetzt.Minute)

            '-------------------------email------------------------------------------------------
            Try
                ' If e-mail is not enabled, the label goes OFF and Exit Try skips the whole
                ' schedule test.
                If FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") = -1 Then
                    email_off()
                    Exit Try
                End If


                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP checkZeit email " & FormEmail.listeFormularEmail_zp.IndexOfKey(vortag_wochentag_string).ToString)
                End If
                ' Yesterday's entry only matters when it is an overnight window (von > bis) whose
                ' end hour has not yet passed today.
                If FormEmail.listeFormularEmail_zp.IndexOfKey(vortag_wochentag_string) > -1 Then
                    If anzeige Then
                        FormEmail.anzeige_ListBox2_normal("n checkZP checkZeit email von " & FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_von") & " bis " & FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_bis"))
                    End If

                    '--------------------------------------------------
                    If anzeige And FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_von") > FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_bis") Then
                        MsgBox("test ok")
                    End If

                    ' 0 <= jetzt.Hour holds for every hour, so only von > bis and hour <= bis
                    ' decide. The covered span runs from midnight to the last minute before the
                    ' end hour: with bis = 6, ZP_bis becomes "0559", so 05:30 is inside and 06:10
                    ' is not.
                    If FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_von") > FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_bis") And 0 <= jetzt.Hour And jetzt.Hour <= FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_bis") Then
                        If anzeige Then
                            FormEmail.anzeige_ListBox2_normal("eMail variante 3 gestern und  von > bis und jetzt zwischen 0 und bis ")
                        End If
                        ZP_von = "0000"
                        ZP_bis = zweiStellen(CInt(FormEmail.listeFormularEmail_zp(vortag_wochentag_string & "_bis")) - 1) & "59"
                        If ZP_von <= jetzt_ZPvergleich And ZP_bis >= jetzt_ZPvergleich Then
                            email_on()

                            ' Being inside yesterday's overnight window is enough; Exit Try skips
                            ' today's check so it cannot switch the label back off.
                            Exit Try
                        Else
                            ' This OFF is provisional: today's window below can still set the
                            ' label ON.
                            email_off()
                        End If
                    Else
                        email_off()
                    End If
                Else
                    email_off()
                End If

                ' Today's window is either a same-day span (von < bis) or the evening part of an
                ' overnight span (von > bis, with now already past von).
                If FormEmail.listeFormularEmail_zp.IndexOfKey(jetzt_wochentag_string) > -1 Then
                    If FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_von") < FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_bis") Then
                        If anzeige Then
                            FormEmail.anzeige_ListBox2_normal("eMail variante 1 heute und normal also von < bis ")
                        End If
                        ' The end hour is exclusive: with von "08" and bis 17 the bounds are
                        ' "0800" to "1659", so 17:00 falls outside.
                        ZP_von = FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_von") & "00"
                        ZP_bis = zweiStellen(CInt(FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_bis")) - 1) & "59"
                    End If
                    ' For an overnight span, the evening part runs from von to 23:59. With von 22
                    ' and bis 6, 23:15 gives "2200" to "2359" and the label goes ON, while the
                    ' early morning was covered by yesterday's check. jetzt.Hour <= 24 always
                    ' holds.
                    If FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_von") > FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_bis") And FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_von") <= jetzt.Hour And jetzt.Hour <= 24 Then
                        If anzeige Then
                            FormEmail.anzeige_ListBox2_normal("eMail variante 2 heute und von > bis und jetzt zwischen von und 24Uhr ")
                        End If
                        ZP_von = FormEmail.listeFormularEmail_zp(jetzt_wochentag_string & "_von") & "00"
                        ZP_bis = "2359"
                    End If

                    ' If neither case matched (for instance von equal to bis, or an overnight span
                    ' before von), the bounds are still empty or left from yesterday's miss; an
                    ' empty ZP_bis is never >= a four-digit time, so the label goes OFF.
                    If ZP_von <= jetzt_ZPvergleich And ZP_bis >= jetzt_ZPvergleich Then
                        email_on()
                    Else
                        email_off()
                    End If
                Else
                    ' No entry for today means no window today, so OFF.
                    email_off()
                End If

                '#################email_ende################

            Catch ex As Exception
                ' An error, such as a bis value CInt cannot convert, is logged and leaves the
                ' label as last set; the FTP block below still runs.
                FormEmail.anzeige_ListBox2_error("F checZP Email " & ex.Message)
            End Try

            ' Same yesterday-then-today logic as the e-mail block. The FTP flag, window lists and
            ' Label34 are used instead, and the bounds start empty again.
            Try
                If FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") = -1 Then
                    ftp_off()
                    Exit Try
                End If
                ZP_von = ""
                ZP_bis = ""
                If FormEmail.listeFormularFTP_zp.IndexOfKey(vortag_wochentag_string) > -1 Then
                    If FormEmail.listeFormularFTP_zp(vortag_wochentag_string & "_von") > FormEmail.listeFormularFTP_zp(vortag_wochentag_string & "_bis") And 0 <= jetzt.Hour And jetzt.Hour <= FormEmail.listeFormularFTP_zp(vortag_wochentag_string & "_bis") Then
                        If anzeige Then
                            FormEmail.ListBox2.Items.Add("FTP variante 3 gestern und  von > bis und jetzt zwischen 0 und bis ")
                        End If
                        ZP_von = "0000"
                        ZP_bis = zweiStellen(CInt(FormEmail.listeFormularFTP_zp(vortag_wochentag_string & "_bis")) - 1) & "59"
                        If ZP_von <= jetzt_ZPvergleich And ZP_bis >= jetzt_ZPvergleich Then
                            ftp_on()

                            ' Same early exit as in the e-mail block, so today's FTP window cannot
                            ' override a match from yesterday's overnight window.
                            Exit Try
                        Else
                            ftp_off()
                        End If

                    Else
                        ftp_off()
                    End If
                Else
                    ftp_off()
                End If

                If FormEmail.listeFormularFTP_zp.IndexOfKey(jetzt_wochentag_string) > -1 Then
                    If FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_von") < FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_bis") Then
                        If anzeige Then
                            FormEmail.ListBox2.Items.Add("FTP variante 1 heute und normal also von < bis ")
                        End If
                        ZP_von = FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_von") & "00"
                        ZP_bis = zweiStellen(CInt(FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_bis")) - 1) & "59"
                    End If
                    If FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_von") > FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_bis") And FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_von") <= jetzt.Hour And jetzt.Hour <= 24 Then
                        If anzeige Then
                            FormEmail.ListBox2.Items.Add("FTP variante 2 heute und von > bis und jetzt zwischen von und 24Uhr ")
                        End If
                        ZP_von = FormEmail.listeFormularFTP_zp(jetzt_wochentag_string & "_von") & "00"
                        ZP_bis = "2359"
                    End If

                    ' If neither case above set the bounds, they are still empty or left from
                    ' yesterday's FTP check, and the test fails as in the e-mail block.
                    If ZP_von <= jetzt_ZPvergleich And ZP_bis >= jetzt_ZPvergleich Then
                        ftp_on()
                    Else
                        ftp_off()
                    End If
                Else
                    ftp_off()
                End If
            Catch ex As Exception
                ' Logged like the e-mail error; the e-mail label's state is not touched.
                FormEmail.anzeige_ListBox2_error("F checZP FTP " & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Label32 shows the e-mail state: blue ON, red OFF.
    ''' </summary>
    Private Sub email_on()
        FormEmail.Label32.Text = "ON"
        FormEmail.Label32.ForeColor = Color.Blue
    End Sub

    Private Sub email_off()
        FormEmail.Label32.Text = "OFF"
        FormEmail.Label32.ForeColor = Color.Red
    End Sub

    ''' <summary>
    ''' Label34 shows the FTP state with the same text and colours as the e-mail label.
    ''' </summary>
    Private Sub ftp_on()
        FormEmail.Label34.Text = "ON"
        FormEmail.Label34.ForeColor = Color.Blue
    End Sub

    Private Sub ftp_off()
        FormEmail.Label34.Text = "OFF"
        FormEmail.Label34.ForeColor = Color.Red
    End Sub

    ''' <summary>
    ''' Switches the form and tray icon to PictureBox9's image, shows that image in PictureBox10,
    ''' logs to ListBox1 and sets Aufz_aktiv; aufz_off does the same with PictureBox8 and False. If
    ''' the icon cannot be built, convBMPtoICO returns Nothing and that is what both icons receive.
    ''' </summary>
    Public Sub aufz_on()

        FormEmail.Icon = convBMPtoICO(FormEmail.PictureBox9.Image, New Size(16, 16))
        FormEmail.PictureBox10.Image = FormEmail.PictureBox9.Image
        ' Copies the form icon just set, so the tray icon always matches it.
        FormEmail.NotifyIcon1.Icon = FormEmail.Icon
        FormEmail.ListBox1.Items.Add("aufz_on")
        FormEmail.Aufz_aktiv = True
    End Sub
    Public Sub aufz_off()
        FormEmail.Icon = convBMPtoICO(FormEmail.PictureBox8.Image, New Size(16, 16))
        FormEmail.PictureBox10.Image = FormEmail.PictureBox8.Image
        FormEmail.NotifyIcon1.Icon = FormEmail.Icon
        FormEmail.ListBox1.Items.Add("aufz_off")
        FormEmail.Aufz_aktiv = False
    End Sub

    ''' <summary>
    ''' Builds an icon from the image's GDI icon handle. Returns Nothing if that fails, and callers
    ''' assign the result directly. The handle is never released, so each image gets its icon once
    ''' and keeps it.
    ''' </summary>
    Function convBMPtoICO(ByVal theBMP As Image, ByVal newSize As Size) As Icon
        Try
            ' The dictionary compares images by reference, so the same PictureBox image object
            ' hits the cache, while an equal-looking copy gets its own icon.
            If Not icons.ContainsKey(theBMP) Then
                ' Narrowing assignment from Image to Bitmap; an image of another kind throws here
                ' and ends in the Nothing result.
                Dim thumb As Bitmap = theBMP
                icons(theBMP) = Icon.FromHandle(thumb.GetHicon)
            End If
            convBMPtoICO = icons(theBMP)
        Catch ex As Exception
            ' Any failure, including a Nothing image rejected by the dictionary, jumps past Exit
            ' Function to return Nothing.
            GoTo quit_area
        End Try
        Exit Function
quit_area:
        convBMPtoICO = Nothing
    End Function

    ''' <summary>
    ''' Left-pads a one-character string with "0": 7 becomes "07", while "12", "123" and "" come
    ''' back unchanged. Integer arguments are converted to text implicitly, and the untyped result
    ''' is concatenated by callers into "HHMM" strings.
    ''' </summary>
    Function zweiStellen(ByVal wert As String)
        If wert.Length = 1 Then
            wert = "0" & wert
        End If
        Return wert
    End Function

    ''' <summary>
    ''' Left-pads with zeros until the length reaches anz: ("7", 3) gives "007"; a string already
    ''' that long or longer, or an anz of zero or less, leaves the value unchanged.
    ''' </summary>
    Function xStellen(ByVal wert As String, ByVal anz As Integer)
        While wert.Length < anz
            wert = "0" & wert
        End While

        Return wert
    End Function

    ''' <summary>
    ''' Checks whether the selected planning option fits the enabled services and returns False
    ''' after a message box when it does not. On rejection, lastClick_planer, which each accepted
    ''' path sets to the chosen option's control, is checked again, bringing back the last accepted
    ''' choice. With aktion False it only validates; with True it also reconfigures the planner
    ''' block, its captions and Button7.
    ''' </summary>
    Public Function check_einstellung_zp(ByVal aktion As Boolean) As Boolean
        Dim anzeige As Boolean = False
        ' No service enabled: only "nichtaktiv" is acceptable, and then control falls through to
        ' the final Return True without touching the form.
        If (FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") = -1 And FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") = -1) Then
            If anzeige Then
                FormEmail.ListBox2.Items.Add("keiner aktiv")
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("nichtaktiv") = -1 Then
                MsgBox("Bitte aktivieren Sie eMail oder/und FTP.")
                FormEmail.lastClick_planer.checked = True
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 0")
                End If
                Return False
            End If
        ElseIf (FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") > -1 And FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") > -1) Then
            If anzeige Then
                FormEmail.ListBox2.Items.Add("beide aktiv")
            End If
            ' With both services enabled, "einzelplanung" is rejected; the other options are
            ' tested in the order immeraktiv, extraplanen, gleichplanen, and the first one present
            ' wins.
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("einzelplanung") > -1 Then
                MsgBox("Diese Option geht nur bei eMail ODER FTP.")
                FormEmail.lastClick_planer.checked = True
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 1")
                End If
                Return False
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("immeraktiv") > -1 Then
                If Not aktion Then
                    Return True
                End If
                FormEmail.setzteBlockZeitplaner_deaktiv()
                FormEmail.lastClick_planer = FormEmail.immeraktiv
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 2")
                End If
                Return True
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("extraplanen") > -1 Then
                If Not aktion Then
                    Return True
                End If
                FormEmail.beschriftung_grobplaner_email()
                FormEmail.setzteBlockZeitplaner_aktiv()
                ' Button7 is shown only on this path; gleichplanen and einzelplanung hide it, and
                ' immeraktiv leaves it as it was.
                FormEmail.Button7.Visible = True
                FormEmail.lastClick_planer = FormEmail.extraplanen
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 3")
                End If
                Return True
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("gleichplanen") > -1 Then
                If Not aktion Then
                    Return True
                End If

                FormEmail.beschriftung_grobplaner_gleich()
                FormEmail.setzteBlockZeitplaner_aktiv()
                FormEmail.Button7.Visible = False
                FormEmail.lastClick_planer = FormEmail.gleichplanen
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 4")
                End If
                Return True
            End If
        ElseIf (FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") > -1 Or FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") > -1) Then
            If anzeige Then
                FormEmail.ListBox2.Items.Add("einer aktiv")
            End If
            ' With exactly one service enabled, the two joint options are rejected; exactly one of
            ' the two messages below appears, naming the service that is missing.
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("extraplanen") > -1 Or FormEmail.listeGrundeinstelungZP.IndexOfKey("gleichplanen") > -1 Then

                If FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") = -1 Then
                    MsgBox("Bitte wählen Sie eine andere Option.('immer aktiv' oder 'Einzelplanung')" & vbCrLf & vbTab & vbTab & "oder aktivieren Sie zusätzlich eMail.")
                End If
                If FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") = -1 Then
                    MsgBox("Bitte wählen Sie eine andere Option.('immer aktiv' oder 'Einzelplanung')" & vbCrLf & vbTab & vbTab & "oder aktivieren Sie zusätzlich FTP.")
                End If
                FormEmail.lastClick_planer.checked = True
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 5")
                End If
                Return False
            End If
            If FormEmail.listeGrundeinstelungZP.IndexOfKey("immeraktiv") > -1 Then
                If Not aktion Then
                    Return True
                End If
                FormEmail.setzteBlockZeitplaner_deaktiv()
                FormEmail.lastClick_planer = FormEmail.immeraktiv
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 6")
                End If
                Return True
            End If
            ' Any option other than immeraktiv, including none at all, is treated here as
            ' einzelplanung.
            If Not aktion Then
                Return True
            End If
            FormEmail.lastClick_planer = FormEmail.einzelplanung
            FormEmail.setzteBlockZeitplaner_aktiv()
            ' The planner captions follow whichever single service is enabled; one of these two
            ' branches always returns.
            If (FormEmail.listeGrundeinstelungZP.IndexOfKey("emailaktiv") > -1) Then
                FormEmail.beschriftung_grobplaner_email()
                FormEmail.Button7.Visible = False
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 7")
                End If
                Return True
            End If
            If (FormEmail.listeGrundeinstelungZP.IndexOfKey("ftpaktiv") > -1) Then
                FormEmail.beschriftung_grobplaner_ftp()
                FormEmail.Button7.Visible = False
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP check_einst 8")
                End If
                Return True
            End If
        End If
        ' Reached when no service is enabled and "nichtaktiv" is set, or when both are enabled and
        ' none of the three joint options is present.
        Return True

    End Function

    ''' <summary>
    ''' Applies the same schedule logic as checkZeit to the listeFormular_aufz_zp windows and to the
    ''' icon state, driven by the aufz_nichtaktiv and aufz_immeraktiv controls instead of the
    ''' settings list. It returns True when the state ends up active. The not-active case also turns
    ''' both labels OFF and disables checkZP, while the always-active case enables checkZP again.
    ''' </summary>
    Public Function checkZeit_aufz() As Boolean
        Dim anzeige As Boolean = False
        If FormEmail.aufz_nichtaktiv.Checked = True Then
            email_off()
            ftp_off()
            aufz_off()
            FormEmail.checkZP.Enabled = False
            Return False
        ElseIf FormEmail.aufz_immeraktiv.Checked = True Then
            aufz_on()
            FormEmail.checkZP.Enabled = True
            Return True
        Else
            Dim wochentagarray() As String = {"so", "mo", "di", "mi", "d", "fr", "sa"}
            Dim jetzt As Date = Now
            Dim vortag As Date = Now.AddDays(-1)
            Dim jetzt_wochentag_string As String = wochentagarray(jetzt.DayOfWeek)
            Dim vortag_wochentag_string As String = wochentagarray(vortag.DayOfWeek)
            Dim ZP_von As String = ""
            Dim ZP_bis As String = ""
            Dim jetzt_ZPvergleich As String = zweiStellen(jetzt.Hour) & zweiStellen(jetzt.Minute)

            '-------------------------aufz------------------------------------------------
            Try
                If anzeige Then
                    FormEmail.anzeige_ListBox2_normal("n checkZP checkZeit aufz " & FormEmail.listeFormular_aufz_zp.IndexOfKey(vortag_wochentag_string).ToString)
                End If
                If FormEmail.listeFormular_aufz_zp.IndexOfKey(vortag_wochentag_string) > -1 Then
                    If anzeige Then
                        FormEmail.anzeige_ListBox2_normal("n checkZP checkZeit AUFZ von " & FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_von") & " bis " & FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_bis"))
                    End If
                    '--------------------------------------------------
                    If anzeige And FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_von") > FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_bis") Then
                        MsgBox("test ok")
                    End If

                    If FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_von") > FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_bis") And 0 <= jetzt.Hour And jetzt.Hour <= FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_bis") Then

                        If anzeige Then
                            FormEmail.anzeige_ListBox2_normal("AUFZ variante 3 gestern und  von > bis und jetzt zwischen 0 und bis ")
                        End If

                        ZP_von = "0000"
                        ZP_bis = zweiStellen(CInt(FormEmail.listeFormular_aufz_zp(vortag_wochentag_string & "_bis")) - 1) & "59"
                        If ZP_von <= jetzt_ZPvergleich And ZP_bis >= jetzt_ZPvergleich Then
                            aufz_on()
                            ' A match in yesterday's overnight window returns at once; a miss
                            ' switches nothing off here and leaves today's check to decide.
                            Return True
                        End If
                    End If
                    ' As in the e-mail and FTP checks, today's window decides when yesterday's
                    ' does not cover now.

                Else
                    If anzeige Then
                        FormEmail.ListBox2.Items.Add("heute aufz_immeraktiv " & FormEmail.listeGrundeinstelungZP.IndexOfKey("aufz_nichtaktiv").ToString)
                    End If
                End If

                If FormEmail.listeFormular_aufz_zp.IndexOfKey(jetzt_wochentag_string) > -1 Then
                    If FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_von") < FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_bis") Then
                        If anzeige Then
                            FormEmail.anzeige_ListBox2_normal("AUFZ variante 1 heute und normal also von < bis ")
                        End If
                        ZP_von = FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_von") & "00"
                        ZP_bis = zweiStellen(CInt(FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_bis")) - 1) & "59"
                    End If
                    If FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_von") > FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_bis") And FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_von") <= jetzt.Hour And jetzt.Hour <= 24 Then
                        If anzeige Then
                            FormEmail.anzeige_ListBox2_normal("AUFZ variante 2 heute und von > bis und jetzt zwischen von und 24Uhr ")
                        End If
                        ZP_von = FormEmail.listeFormular_aufz_zp(jetzt_wochentag_string & "_von") & "00"
                        ZP_bis = "2359"
                    End If

                    ' Unlike checkZeit, the outcome is returned: True when now lies inside today's
                    ' window.
                    If ZP_von <= jetzt_ZPvergleich And ZP_bis >= jetzt_ZPvergleich Then

                        aufz_on()
                        Return True
                    Else
                        aufz_off()
                        Return False
                    End If
                Else
                    aufz_off()
                    Return False
                End If

                '#################aufz_ende################

            Catch ex As Exception
                FormEmail.anzeige_ListBox2_error("F checZP AUFZ " & ex.Message)
            End Try
        End If
        ' Only reached after an exception in the schedule check, since every other path returns
        ' earlier; the icons keep their last state and callers see the schedule as active.
        Return True
    End Function
    ''' <summary>
    ''' Reads and writes the constructor value; both directions throw ObjectDisposedException once
    ''' Dispose has run.
    ''' </summary>
    Public Property ThisProperty() As Integer
        Get
            CheckIfDisposed()
            Return ThisPropertyValue

        End Get
        Set(ByVal value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the shared cleanup with disposing = True and tells the garbage collector not to call
    ''' the finalizer for this object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If disposed = True Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), _
            "This object has been disposed.")
        End If
    End Sub

    ''' <summary>
    ''' The cleanup block runs at most once, guarded by disposed; the flag is set afterwards, so
    ''' later calls skip it and CheckIfDisposed starts throwing.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposed = False Then
            If disposing = True Then
                ' Dispose of managed resources.

            End If
            ' Dispose of unmanaged resources.

            MyBase.Finalize()
        End If
        disposed = True
    End Sub
End Class
