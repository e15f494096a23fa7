' STAND-IN: replaces the four helper programs that FormEmail.start() writes out of My.Resources
' (ixriro_alarm, ixriro_saveimage, ixriro_archivbild, ixriro_nursenden). Those are outside code that
' can't be had; this one small program takes its role from its own file name, listens on 127.0.0.1 on
' that role's port and appends every message it receives to "<name>.log" beside itself.
'   ixriro_alarm      9100  "URL|login|password|picture folder|pictures|pictures per second|alarm number":
'                           downloads the pictures and saves them as folder\day (11)\series (13)\picture (20).
'   ixriro_saveimage  9200  only listens.
'   ixriro_archivbild 9300  a series folder: shows its pictures in a plain window.
'   ixriro_nursenden  9400  the e-mail and FTP settings as name=value|: mails and uploads each new picture.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Runs as one of four roles chosen by its own file name, each bound to a fixed loopback port, and
''' appends each step to a log beside itself. Main checks the role. When /proc/self/exe exists and
''' IXRIRO_ROLLE does not yet name the role, Main starts a copy of the runtime bearing that name and
''' returns. Otherwise it listens: the viewer role keeps a window thread in Application.Run and
''' accepts on a background thread, and the other roles accept on the main thread. Every non-empty
''' message is read as one UTF-8 string and worked on by its own background thread. The sending role
''' keeps the latest name=value settings and a per-folder picture count, each under a lock, and a
''' watcher whose Created events call sende.
''' </summary>
Module Helper
    Private rolle As String
    Private logDatei As String
    Private fenster As Control
    Private werte As New Dictionary(Of String, String)
    Private watcher As FileSystemWatcher
    Private bildNr As New Dictionary(Of String, Integer)

    Sub Main()
        Dim ort As String = lokal(Reflection.Assembly.GetEntryAssembly().Location)
        rolle = Path.GetFileNameWithoutExtension(ort)
        logDatei = Path.Combine(Path.GetDirectoryName(ort), rolle & ".log")
        Dim ports As New Dictionary(Of String, Integer) From {{"ixriro_alarm", 9100}, {"ixriro_saveimage", 9200}, {"ixriro_archivbild", 9300}, {"ixriro_nursenden", 9400}}
        If Not ports.ContainsKey(rolle) Then
            Console.Error.WriteLine("unknown role " & rolle & ": copy this program as one of " & String.Join(", ", ports.Keys))
            Environment.Exit(2)
        End If
        ' Under Mono every program is named after the runtime, and the main program finds (and ends)
        ' its helpers by process name: run once more from a copy of the runtime that bears the role's name.
        If File.Exists("/proc/self/exe") AndAlso Environment.GetEnvironmentVariable("IXRIRO_ROLLE") <> rolle Then
            Dim laeufer As String = Path.Combine(Path.GetDirectoryName(ort), rolle)
            If Not File.Exists(laeufer) Then File.Copy("/proc/self/exe", laeufer)
            Dim kopie As New ProcessStartInfo(laeufer, """" & ort & """") With {.UseShellExecute = False}
            kopie.EnvironmentVariables("IXRIRO_ROLLE") = rolle
            Process.Start(kopie)
            Return
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, ports(rolle))
        listener.Start()
        schreibeLog("listening on 127.0.0.1:" & ports(rolle))
        If rolle = "ixriro_archivbild" Then
            ' The viewer needs a window thread: messages come in on a second thread and are handed to it.
            fenster = New Control()
            fenster.CreateControl()
            Dim t As New Threading.Thread(Sub() empfange(listener)) With {.IsBackground = True}
            t.Start()
            Application.Run()
        Else
            empfange(listener)
        End If
    End Sub

    Private Sub empfange(ByVal listener As TcpListener)
        Do
            Dim tc As TcpClient = listener.AcceptTcpClient()
            Dim nachricht As String = lese(tc)
            tc.Close()
            If nachricht = "" Then Continue Do
            schreibeLog("received " & nachricht)
            Dim arbeit As New Threading.Thread(Sub() bearbeite(nachricht)) With {.IsBackground = True}
            arbeit.Start()
        Loop
    End Sub

    ' The sender writes one string and closes the connection; reading also stops at a pause.
    Private Function lese(ByVal tc As TcpClient) As String
        Dim s As NetworkStream = tc.GetStream()
        Dim puffer(4095) As Byte
        Dim daten As New MemoryStream
        s.ReadTimeout = 5000
        Try
            Do
                Dim n As Integer = s.Read(puffer, 0, puffer.Length)
                If n <= 0 Then Exit Do
                daten.Write(puffer, 0, n)
                s.ReadTimeout = 300
            Loop
        Catch ex As IOException
        End Try
        Return Encoding.UTF8.GetString(daten.ToArray())
    End Function

    Private Sub bearbeite(ByVal nachricht As String)
        Try
            Select Case rolle
                Case "ixriro_alarm" : alarm(nachricht.Split("|"c))
                Case "ixriro_archivbild" : fenster.BeginInvoke(Sub() zeigeSerie(nachricht))
                Case "ixriro_nursenden" : setzeWerte(nachricht)
            End Select
        Catch ex As Exception
            schreibeLog("error " & ex.Message)
        End Try
    End Sub

    Private Function lokal(ByVal pfad As String) As String
        Return pfad.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Private Sub alarm(ByVal teile() As String)
        Dim url As String = teile(0)
        Dim anzahl As Integer = CInt(teile(4))
        Dim proSekunde As Integer = Math.Max(1, CInt(teile(5)))
        Dim jetzt As Date = Now
        Dim serie As String = Path.Combine(lokal(teile(3)), "tag" & jetzt.ToString("yyyyMMdd"), "a" & jetzt.ToString("HHmmss") & "_" & (CInt(teile(6)) Mod 100000).ToString("00000"))
        Directory.CreateDirectory(serie)
        Using wc As New WebClient()
            If teile(1) <> "" Then wc.Credentials = New NetworkCredential(teile(1), teile(2))
            For i As Integer = 1 To anzahl
                Dim bild As Byte() = wc.DownloadData(url)
                Dim datei As String = Path.Combine(serie, "bild_" & Now.ToString("HHmmss") & "_" & i.ToString("0000") & ".jpg")
                File.WriteAllBytes(datei, bild)
                schreibeLog("saved " & datei)
                Threading.Thread.Sleep(1000 \ proSekunde)
            Next
        End Using
    End Sub

    Private Sub zeigeSerie(ByVal ordner As String)
        Dim bilder() As String = Directory.GetFiles(lokal(ordner), "*.jpg")
        Array.Sort(bilder)
        Dim f As New Form With {.Text = ordner & " - " & bilder.Length & " Bilder", .Width = 660, .Height = 520}
        Dim pb As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
        Dim nr As Integer = 0
        If bilder.Length > 0 Then pb.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(bilder(0))))
        ' A click shows the next picture of the series.
        AddHandler pb.Click, Sub()
                                 If bilder.Length = 0 Then Return
                                 nr = (nr + 1) Mod bilder.Length
                                 pb.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(bilder(nr))))
                             End Sub
        f.Controls.Add(pb)
        f.Show()
        schreibeLog("shown " & f.Text)
    End Sub

    Private Sub setzeWerte(ByVal nachricht As String)
        SyncLock werte
            werte.Clear()
            For Each paar As String In nachricht.Split("|"c)
                Dim i As Integer = paar.IndexOf("="c)
                If i > 0 Then werte(paar.Substring(0, i)) = paar.Substring(i + 1)
            Next
            If watcher IsNot Nothing Then watcher.Dispose()
            watcher = Nothing
            Dim ordner As String = lokal(wert("TextBox3"))
            If ordner = "" OrElse Not Directory.Exists(ordner) Then
                schreibeLog("no picture folder to watch")
                Return
            End If
            watcher = New FileSystemWatcher(ordner, "*.jpg") With {.IncludeSubdirectories = True}
            AddHandler watcher.Created, Sub(s, e) sende(e.FullPath)
            watcher.EnableRaisingEvents = True
            schreibeLog("watching " & ordner)
        End SyncLock
    End Sub

    Private Function wert(ByVal name As String) As String
        Return If(werte.ContainsKey(name), werte(name), "")
    End Function

    ' "keines", "alle", "das Erste", "jedes Zweite" ... of each series folder.
    Private Function nimmBild(ByVal auswahl As String, ByVal nr As Integer) As Boolean
        Select Case auswahl
            Case "keines" : Return False
            Case "das Erste" : Return nr = 1
            Case "jedes Zweite" : Return nr Mod 2 = 1
            Case "jedes Dritte" : Return nr Mod 3 = 1
            Case "jedes Vierte" : Return nr Mod 4 = 1
        End Select
        Return True
    End Function

    Private Sub sende(ByVal datei As String)
        Dim nr As Integer
        SyncLock bildNr
            Dim serie As String = Path.GetDirectoryName(datei)
            nr = If(bildNr.ContainsKey(serie), bildNr(serie), 0) + 1
            bildNr(serie) = nr
        End SyncLock
        Threading.Thread.Sleep(500)
        If wert("emailaktiv") = "True" And nimmBild(wert("emailbilder"), nr) Then
            Try
                Using mail As New Mail.MailMessage(wert("email_von"), wert("email_an"), wert("emailbetreff"), wert("emailinhalt"))
                    mail.Attachments.Add(New Mail.Attachment(datei))
                    Dim smtp As New Mail.SmtpClient(wert("emailserver"), CInt(wert("emailport")))
                    smtp.Credentials = New NetworkCredential(wert("emailanmeldename"), wert("emailkennwort"))
                    smtp.Send(mail)
                End Using
                schreibeLog("mailed " & datei)
            Catch ex As Exception
                schreibeLog("mail error " & datei & " " & ex.Message)
            End Try
        End If
        If wert("ftpaktiv") = "True" And nimmBild(wert("ftpbilder"), nr) Then
            Try
                Dim server As String = wert("ftpserver")
                If Not server.StartsWith("ftp://") Then server = "ftp://" & server
                server = server.TrimEnd("/"c)
                If wert("ftpport") <> "" And wert("ftpport") <> "21" Then server &= ":" & wert("ftpport")
                If wert("ftpzielpfad") <> "" Then server &= "/" & wert("ftpzielpfad")
                Using wc As New WebClient()
                    wc.Credentials = New NetworkCredential(wert("ftpanmeldename"), wert("ftpkennwort"))
                    wc.UploadFile(server & "/" & Path.GetFileName(datei), datei)
                End Using
                schreibeLog("uploaded " & datei)
            Catch ex As Exception
                schreibeLog("ftp error " & datei & " " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub schreibeLog(ByVal text As String)
        SyncLock logDatei
            File.AppendAllText(logDatei, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & text & Environment.NewLine)
        End SyncLock
    End Sub
End Module
