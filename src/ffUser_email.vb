Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.ComponentModel

''' <summary>
''' Writes text files and reads them back. schreibeIniKomplett and leseIniKomplett both pass the
''' text through class_crypt.VernamCode with FormEmail.vorgabe_password, so a file written by the
''' one is read by the other with the same key.
''' </summary>
Public Class class_save_read
    Implements IDisposable

    Public Sub schreibeIniKomplett(ByVal nameIni As String, ByVal inpuText As String)

        Dim path As String
        ' The file sits in the directory of the running executable, so nameIni is a bare file name
        ' and not a full path.
        path = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) + "\" + nameIni


        Dim codiert As String = ""

        Using oEncrypt As New class_crypt
            ' Only the encoded text reaches the disk; the plain input is not written.
            codiert = oEncrypt.VernamCode(inpuText, FormEmail.vorgabe_password)
        End Using

        ' File.Create truncates an existing file, so the earlier content is replaced and not
        ' appended to.
        Using fs As FileStream = File.Create(path)

            ' Add text to the file.
            AddText(fs, codiert)

        End Using

    End Sub



    ''' <summary>
    ''' Unlike schreibeIniKomplett, nameIni is used as given, so a relative name resolves against
    ''' the current working directory, and the text is stored unencoded.
    ''' </summary>
    Public Sub schreibeIniK(ByVal nameIni As String, ByVal inpuText As String)

        Using fs As FileStream = File.Create(nameIni)

            ' Add text to the file.
            AddText(fs, inpuText)

        End Using

    End Sub
    ''' <summary>
    ''' UTF8Encoding.GetBytes emits no preamble, so only the text bytes are written even though the
    ''' encoding is built with the byte-order-mark flag. Any exception is caught and discarded, so
    ''' callers get no sign of a partial write.
    ''' </summary>
    Private Shared Sub AddText(ByVal fs As FileStream, ByVal value As String)
        Try
            Dim info As Byte() = New UTF8Encoding(True).GetBytes(value)
            fs.Write(info, 0, info.Length)

            ' Closing the stream here flushes the bytes before AddText returns.
            fs.Dispose()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns "" when the file does not exist, so a missing file and an empty one look the same to
    ''' the caller. Otherwise it returns the decoded content.
    ''' </summary>
    Public Function leseIniKomplett(ByVal nameIni As String)

        Dim path As String
        path = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) + "\" + nameIni


        Dim file As New System.IO.FileInfo(path)

        If file.Exists = False Then
            Return ""
        End If

        Dim klartext As String = ""

        ' StreamReader reads UTF-8 by default, which matches the encoding AddText uses.
        Using fs As New FileStream(path, FileMode.Open)
            Using orig As New StreamReader(fs)
                Dim gelesen As String = orig.ReadToEnd()
                Using oEncrypt As New class_crypt
                    ' This is the same VernamCode call with the same key as in
                    ' schreibeIniKomplett, applied to the text read back.
                    klartext = oEncrypt.VernamCode(gelesen, FormEmail.vorgabe_password)
                End Using

            End Using
        End Using

        Return klartext

    End Function

#Region "IDisposable Support"

    ''' <summary>
    ''' Set by Dispose(Boolean) and checked by CheckIfDisposed.
    ''' </summary>
    Private disposed As Boolean = False

    Private ThisPropertyValue As Integer

    ''' <summary>
    ''' Both accessors throw ObjectDisposedException once Dispose has run.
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

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")
        End If
    End Sub

    ''' <summary>
    ''' The disposing branch is empty because this class holds no disposable fields. Setting the
    ''' flag after the block makes repeated calls skip the body.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
            End If

            MyBase.Finalize()
        End If
        Me.disposed = True
    End Sub
#End Region

End Class

''' <summary>
''' Keeps name/value pairs in a SortedList. When a stored value changes and FormEmail.TextBox4 has
''' text, it logs the change through class_write_protokoll. The frame-rate entry also sets
''' FormEmail.Timer1.Interval.
''' </summary>
Public Class class_save_variable

    Private saveListe As New System.Collections.SortedList

    ''' <summary>
    ''' The first save of a name adds it without a log entry. Later saves with a different value log
    ''' the old and new values, then replace the old one. An equal value changes nothing.
    ''' </summary>
    Public Sub save(ByVal inputName As Object, ByVal inputWert As Object)

        If saveListe.IndexOfKey(inputName) = -1 Then
            saveListe.Add(inputName, inputWert)
            If inputName = "vorgabe_livebild_anzahl_bilder_sekunde" Then
                ' Converts frames per second to milliseconds. For example, 4 gives 1000/4 = 250, 3
                ' gives 333.33, rounded to 333, and 0 or a negative value is clamped to 1, giving
                ' 1000. CInt throws if the value is not numeric.
                FormEmail.Timer1.Interval = CInt(Math.Round(1000 / Math.Max(1, CInt(inputWert))))
            End If
        Else
            If saveListe(inputName) <> inputWert Then
                If inputName = "vorgabe_livebild_anzahl_bilder_sekunde" Then
                    If saveListe(inputName) = inputWert Then
                        Exit Sub
                    End If
                    FormEmail.Timer1.Interval = CInt(Math.Round(1000 / Math.Max(1, CInt(inputWert))))
                    ' The log entry depends on TextBox4 having text, but the value is stored
                    ' either way.
                    If FormEmail.TextBox4.Text <> "" Then
                        Using oWP As New class_write_protokoll
                            ' The message is built before the assignment below, so it still holds
                            ' the old value from the list.
                            oWP.schreibeProtokoll("wert " & inputName & " von " & saveListe(inputName) & " auf " & inputWert & " geändert")
                        End Using
                    End If
                    saveListe(inputName) = inputWert
                ElseIf inputName = "vorgabe_alarm_empfindlichkeit" Then
                    If FormEmail.TextBox4.Text <> "" Then
                        Using oWP As New class_write_protokoll
                            oWP.schreibeProtokoll("wert " & inputName & " von " & saveListe(inputName) & " auf " & inputWert & " geändert")
                        End Using
                    End If
                    saveListe(inputName) = inputWert
                Else
                    If FormEmail.TextBox4.Text <> "" Then
                        Using oWP As New class_write_protokoll
                            oWP.schreibeProtokoll("wert " & inputName & " von " & saveListe(inputName) & " auf " & inputWert & " geändert")
                        End Using
                    End If
                    saveListe(inputName) = inputWert
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns "" for unknown names. Because wert is a String, a stored non-string value is
    ''' converted on return; for example, an Integer 5 comes back as "5".
    ''' </summary>
    Public Function load(ByVal inputName As Object) As Object

        Dim wert As String = ""
        If saveListe.IndexOfKey(inputName) > -1 Then wert = saveListe(inputName)
        Return wert

    End Function

End Class

''' <summary>
''' Parses "name=value|..." strings into a SortedList and copies those values into the controls of a
''' container, matching keys to control names.
''' </summary>
Public Class class_schreibe_combobox
    Implements IDisposable


    ''' <summary>
    ''' Walks only the direct children of obj. CheckBox and RadioButton controls whose name is a key
    ''' get checked, whatever the stored value is. TextBox and Label get the value as text. ComboBox
    ''' gets it as text when the value is a String or Integer. Controls without a key are left as
    ''' they are, so a checkbox is never unchecked here.
    ''' </summary>
    Public Sub schreibeBox(ByVal lb As SortedList, ByVal obj As Object)


        For Each ctrl In obj.Controls
            Try
                ' And evaluates both operands. A failure in the late-bound assignment is logged
                ' through schreibeError, and the loop continues.
                If lb.IndexOfKey(ctrl.Name) > -1 And (TypeOf ctrl Is CheckBox Or TypeOf ctrl Is RadioButton) Then
                    ctrl.Checked = True
                End If
            Catch ex As Exception

                Using oWP As New class_write_protokoll
                    oWP.schreibeError("f cSCB schreibeBox " & ex.Message)
                End Using
            End Try

            ' This step is outside any Try, so an exception here leaves the loop and propagates to
            ' the caller.
            If lb.IndexOfKey(ctrl.Name) > -1 And (TypeOf ctrl Is TextBox Or TypeOf ctrl Is Label) Then
                ctrl.Text = lb(ctrl.Name)
            End If


            If lb.IndexOfKey(ctrl.Name) > -1 And TypeOf ctrl Is ComboBox Then


                Try
                    If TypeOf lb(ctrl.Name) Is String Then
                        ctrl.Text = lb(ctrl.Name)
                    End If

                Catch ex As Exception
                End Try

                Try
                    ' schreibeListe stores only Strings, so this branch matters only for lists
                    ' filled some other way.
                    If TypeOf lb(ctrl.Name) Is Integer Then
                        ctrl.Text = lb(ctrl.Name)
                    End If

                Catch ex As Exception
                End Try
            End If
        Next


    End Sub
    ''' <summary>
    ''' Example: "a=1|b=x=y|c=p|q" splits into "a=1", "b=x=y", "c=p" and "q". The part "q" has no
    ''' "=", so it is appended to the last name, c, giving a:"1", b:"x=y", c:"p|q". Empty parts,
    ''' parts before any name and parts with an empty name are skipped. A continuation that itself
    ''' contains "=" is read as a new name.
    ''' </summary>
    Public Sub schreibeListe(ByVal lb As SortedList, ByVal wort As String)

        Try

            ' Clearing first makes the list hold only what this string contains.
            lb.Clear()
            Dim strings As String() = wort.Split(New Char() {"|"c})
            Dim part As String
            Dim letzter As String = ""
            For Each part In strings
                ' Only the first "=" ends the name; a part without one is the rest of a value that held "|".
                Dim nameWert As String() = part.Split(New Char() {"="c}, 2)
                If nameWert.Length = 1 And part <> "" And letzter <> "" Then
                    lb(letzter) = lb(letzter) & "|" & part
                ElseIf nameWert.Length = 2 And nameWert(0) <> "" Then
                    ' A repeated name makes Add throw. The Catch logs the error, and the entries
                    ' added so far remain.
                    lb.Add(nameWert(0), nameWert(1))
                    letzter = nameWert(0)
                End If
            Next

        Catch ex As Exception
            Using oWP As New class_write_protokoll
                oWP.schreibeError("f cSCB schreibeListe " & ex.Message)
            End Using
        End Try

    End Sub

#Region "IDisposable Support"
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

    Private ThisPropertyValue As Integer

    ''' <summary>
    ''' Set by Dispose(Boolean); ThisProperty throws once it is True.
    ''' </summary>
    Private disposed As Boolean = False

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")
        End If
    End Sub

    ''' <summary>
    ''' Nothing to release when disposing; the flag makes later calls skip the body.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
            End If

            MyBase.Finalize()
        End If
        Me.disposed = True
    End Sub
#End Region

End Class

''' <summary>
''' Sends an email address, together with a hardware-address string from class_physical_addres, as
''' query parameters of an HTTP GET.
''' </summary>
Public Class class_sende_email_zum_kauf

    ''' <summary>
    ''' Created with the instance and disposed at the end of a successful sendeEmail call.
    ''' </summary>
    Public myWebClient As New System.Net.WebClient()

    Public Sub New()

    End Sub

    Public Sub sendeEmail(ByVal email As String)

        Try
            Dim macCode As String
            Using adresse As New class_physical_addres(2)
                macCode = adresse.getAddress()
            End Using

            ' DownloadData blocks until the response arrives. The returned bytes are not examined,
            ' so only an exception counts as failure.
            Dim test = myWebClient.DownloadData("http://www.ixriro.de/AXIS/webcam/incom_user_kauf.php?mac=" + macCode + "&email=" + email)
            myWebClient.Dispose()

        Catch ex As Exception
            ' Every exception lands here, including ones that are not network errors, and each
            ' shows the same message.
            MsgBox("Achtung! Sie brauchen eine Verbindung zum Internet.")
        End Try

    End Sub

End Class


''' <summary>
''' Holds SMTP settings set by schreibe_eMail_wert and sends a message with them in email_senden.
''' ladeEmail fills FormEmail.listeFormularEmail and the controls of FormEmail.GroupBox1 from the
''' encoded settings file.
''' </summary>
Public Class class_sendEmail
    Implements IDisposable

    Dim emailserver As String
    Dim emailanmeldename As String
    Dim emailkennwort As String
    Dim email_an As String
    Dim email_von As String
    Dim emailport As String
    Dim emailbetreff As String
    Dim emailinhalt As String
    Dim emailbilder As String
    Dim vorgabe_pfad_protokoll As String


    ''' <summary>
    ''' Only the keys are read, and they are used as attachment file paths.
    ''' </summary>
    Dim listeDateien As New System.Collections.SortedList

    Dim oMail As System.Net.Mail.MailMessage
    ''' <summary>
    ''' Kept as a field so that Dispose(True) can dispose the client created by the last
    ''' email_senden call.
    ''' </summary>
    Dim oSMTP As System.Net.Mail.SmtpClient
    Public Sub New()
    End Sub

    Private WithEvents BackgroundWorker1 As BackgroundWorker


    ''' <summary>
    ''' Stores the settings that email_senden checks; this call must come first. Object arguments
    ''' are converted to String implicitly.
    ''' </summary>
    Public Sub schreibe_eMail_wert(ByVal serverI As Object, ByVal anI As Object, ByVal vonI As Object, ByVal aliasI As Object, _
                            ByVal kennI As Object, ByVal portI As Object, ByVal betreffI As Object, ByVal inhaltI As Object, _
                            ByVal bilderI As Object, ByVal vorgabe_pfad_protokollI As Object)

        emailserver = serverI
        email_an = anI
        email_von = vonI
        emailanmeldename = aliasI
        emailkennwort = kennI
        emailport = portI
        emailbetreff = betreffI
        emailinhalt = inhaltI
        emailbilder = bilderI
        vorgabe_pfad_protokoll = vorgabe_pfad_protokollI
    End Sub


    ''' <summary>
    ''' With test True, no attachments are added, and both success and failure show a message box.
    ''' With test False, the files in listeDateien are attached unless emailbilder is "keines", and
    ''' errors only go to FormEmail's error list.
    ''' </summary>
    Public Sub email_senden(ByVal test As Boolean)

        ' In Visual Basic, a Nothing string compares equal to "", so calling this before
        ' schreibe_eMail_wert also stops here.
        If emailserver = "" Or email_an = "" Or email_von = "" Or emailanmeldename = "" Or _
        emailkennwort = "" Or emailport = "" Or emailbetreff = "" Or emailinhalt = "" Or emailbilder = "" Then
            MsgBox("Bitte laden Sie erst die Werte.")
            Exit Sub
        End If

        If ValidateEmail(email_an) = False Then
            MsgBox("Prüfen Sie bitte die eMail-Adresse des Empfängers.")
            Exit Sub
        End If

        If ValidateEmail(email_von) = False Then
            MsgBox("Prüfen Sie bitte die eMail-Adresse des Absender.")
            Exit Sub
        End If

        ' wirft an dieser Stelle ein Problem auf, wenn die MailAdresse falsch ist. Dann wird die Exception nicht aufgefangen
        Using oMail = New System.Net.Mail.MailMessage(email_von, email_an)

            Try
                oSMTP = New System.Net.Mail.SmtpClient()
                With oSMTP
                    .Host = emailserver
                    ' emailport is text that is converted to Integer here; non-numeric text throws
                    ' and is handled by the Catch below.
                    .Port = emailport
                    .UseDefaultCredentials = False
                    .DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
                    .Credentials = New Net.NetworkCredential(emailanmeldename, emailkennwort)
                End With

                With oMail
                    .Subject = emailbetreff
                    .IsBodyHtml = False
                    .Body = emailinhalt
                    If test = False And emailbilder <> "keines" Then
                        For Each sFile As String In listeDateien.Keys
                            ' The Attachment constructor opens the file. A missing path throws,
                            ' and then no mail is sent.
                            .Attachments.Add(New System.Net.Mail.Attachment(sFile))
                        Next
                    End If
                    .Priority = Net.Mail.MailPriority.Normal
                End With
                ' Send is synchronous and blocks the calling thread until the server responds or
                ' fails.
                oSMTP.Send(oMail)

                If test = True Then
                    MsgBox("Test-Nachricht wurde gesendet.")
                End If

            Catch ex As Exception
                FormEmail.anzeige_ListBox2_error("F c_email email_senden " & ex.Message)
                If test = True Then
                    MsgBox(ex.Message)
                End If
            End Try

        End Using

    End Sub

    Public Function ValidateEmail(ByVal sEmail As String) As Boolean


        Dim strRegex As String = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"

        Dim re As System.Text.RegularExpressions.Regex = _
        New System.Text.RegularExpressions.Regex(strRegex)

        Dim m As System.Text.RegularExpressions.Match
        m = re.Match(Trim(sEmail))

        If m.Success Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Reads webcam_email.ini through class_save_read, parses it and fills the form. It returns
    ''' False when the file check fails or nothing was parsed. After a logged exception, it returns
    ''' the Boolean default, False.
    ''' </summary>
    Public Function ladeEmail() As Boolean

        Try

            Dim strPfadEmail = "webcam_email.ini"

            ' A False result from FormEmail.checkIniVorhanden ends the load before the file is
            ' read.
            If FormEmail.checkIniVorhanden(strPfadEmail) = False Then
                Return False
            End If

            Dim gelesenINI As String = ""

            Using cs As New class_save_read()
                gelesenINI = cs.leseIniKomplett(strPfadEmail)
            End Using


            ' Uses this class's private parser, so parse errors go to FormEmail's error list
            ' rather than to schreibeError.
            Me.schreibeListe(FormEmail.listeFormularEmail, gelesenINI)

            Using oBox As New class_schreibe_combobox
                oBox.schreibeBox(FormEmail.listeFormularEmail, FormEmail.GroupBox1)
            End Using

            ' This check comes after the controls are filled. An empty or undecodable file gives
            ' an empty list and False.
            If FormEmail.listeFormularEmail.Count = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("F c_email ladeEmail " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Parses exactly like class_schreibe_combobox.schreibeListe; only the error reporting differs.
    ''' </summary>
    Private Sub schreibeListe(ByVal lb As SortedList, ByVal wort As String)

        Try

            lb.Clear()
            Dim strings As String() = wort.Split(New Char() {"|"c})
            Dim part As String
            Dim letzter As String = ""
            For Each part In strings
                ' Only the first "=" ends the name; a part without one is the rest of a value that held "|".
                Dim nameWert As String() = part.Split(New Char() {"="c}, 2)
                ' combobox und listbox wert einsetzen
                If nameWert.Length = 1 And part <> "" And letzter <> "" Then
                    lb(letzter) = lb(letzter) & "|" & part
                ElseIf nameWert.Length = 2 And nameWert(0) <> "" Then
                    lb.Add(nameWert(0), nameWert(1))
                    letzter = nameWert(0)
                End If
            Next

        Catch ex As Exception
            ' schreibe Error-Text in LISTBOX
            FormEmail.anzeige_ListBox2_error("F c_email schreibeListe " & ex.Message)
        End Try

    End Sub

#Region "IDisposable Support"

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

    Private ThisPropertyValue As Integer

    Private disposed As Boolean = False

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), _
                                                   "This object has been disposed.")
        End If
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' Releases the SmtpClient left by the last send, if one was created.
                If oSMTP IsNot Nothing Then oSMTP.Dispose()
            End If

            MyBase.Finalize()
        End If
        Me.disposed = True
    End Sub
#End Region

End Class
