Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests' window thread. The program's classes reach the window through the FormEmail
''' default instance of their own thread, so every test runs its form code on this one thread.
''' </summary>
Public Module Ui
    Private fenster As Control
    Private faden As Thread

    ''' <summary>
    ''' Runs the action on the window thread. A message box that no test answers holds the action:
    ''' after the limit the test fails and names the open boxes, and the run goes on.
    ''' </summary>
    Public Sub Run(ByVal aktion As Action)
        Bereit()
        Dim fehler As Exception = Nothing
        Dim lauf As IAsyncResult = fenster.BeginInvoke(Sub()
                                                           Try
                                                               aktion()
                                                           Catch ex As Exception
                                                               fehler = ex
                                                           End Try
                                                       End Sub)
        ' Measured by the clock, not by a timed wait, which faketime's clock cuts short.
        Dim ende As Date = Now.AddMilliseconds(Grenze)
        Do Until lauf.IsCompleted
            If Now > ende Then
                Dim offen As String = ""
                fenster.Invoke(Sub() offen = String.Join(" / ", Boxen().Select(AddressOf BoxText)))
                Throw New TimeoutException("Nach " & Grenze \ 1000 & " s noch offen: " & offen)
            End If
            Thread.Sleep(10)
        Loop
        If fehler IsNot Nothing Then Throw New Exception(fehler.Message, fehler)
    End Sub

    Private Const Grenze As Integer = 30000

    ''' <summary>The visible message boxes; only on the window thread.</summary>
    Private Function Boxen() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
    End Function

    Private Function BoxText(ByVal box As Form) As String
        Dim text As String = ""
        For Each feld In box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If feld.FieldType Is GetType(String) Then text &= CStr(feld.GetValue(box)) & "|"
        Next
        Return text
    End Function

    ''' <summary>
    ''' Runs a message loop of its own (the program's start) on the window thread, without waiting:
    ''' Mono's window system wants one window thread in a process.
    ''' </summary>
    Public Function StarteSchleife(ByVal aktion As Action) As Task
        Bereit()
        Dim fertig As New TaskCompletionSource(Of Boolean)
        fenster.BeginInvoke(Sub()
                                Try
                                    aktion()
                                    fertig.SetResult(True)
                                Catch ex As Exception
                                    fertig.SetException(ex)
                                End Try
                            End Sub)
        Return fertig.Task
    End Function

    Private Sub Bereit()
        If fenster Is Nothing OrElse fenster.IsDisposed OrElse Not faden.IsAlive Then
            Dim bereit As New ManualResetEventSlim()
            faden = New Thread(Sub()
                                   fenster = New Control()
                                   fenster.CreateControl()
                                   bereit.Set()
                                   ' A program's end quits this loop too (Mono sends the quit to the first window
                                   ' thread): it runs again, so that one thread with working timers stays.
                                   Do
                                       Application.Run()
                                   Loop
                               End Sub)
            faden.SetApartmentState(ApartmentState.STA)
            faden.IsBackground = True
            faden.Start()
            bereit.Wait()
        End If
    End Sub


    ''' <summary>The window of the calling thread, as the program's own classes see it.</summary>
    Public Function Fe() As FormEmail
        Return Global.WindowsApplication1.My.MyProject.Forms.FormEmail
    End Function

    Public Function Login() As LoginForm1
        Return Global.WindowsApplication1.My.MyProject.Forms.LoginForm1
    End Function

    ''' <summary>
    ''' Answers the next message box that opens after this call with the button of that text; the
    ''' task gives its message, or Nothing when none opened within the limit.
    ''' </summary>
    Public Function Antworte(ByVal knopf As String) As Task(Of String)
        Bereit()
        Dim alte As List(Of Form) = Nothing
        fenster.Invoke(Sub() alte = Boxen())
        Return Task.Run(Function() As String
                            Dim ende As Date = Now.AddMilliseconds(Grenze)
                            Do While Now < ende
                                Dim text As String = Nothing
                                ' Looked up on the window thread, which runs the message box's loop.
                                fenster.Invoke(Sub()
                                                   Dim box As Form = Boxen().FirstOrDefault(Function(f) Not alte.Contains(f))
                                                   If box Is Nothing Then Return
                                                   text = BoxText(box)
                                                   For Each c As Control In box.Controls
                                                       If TypeOf c Is Button AndAlso c.Text = knopf Then CType(c, Button).PerformClick()
                                                   Next
                                               End Sub)
                                If text IsNot Nothing Then Return text
                                Thread.Sleep(100)
                            Loop
                            Return Nothing
                        End Function)
    End Function

    ''' <summary>
    ''' Stands in for a helper: takes the first message sent to that port within the time, up to the
    ''' end of its connection.
    ''' </summary>
    Public Function Empfange(ByVal port As Integer) As Task(Of String)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Return Task.Run(Function() As String
                            Try
                                Dim annahme = listener.AcceptTcpClientAsync()
                                If Not annahme.Wait(15000) Then Return Nothing
                                Using tc As TcpClient = annahme.Result
                                    Dim s = tc.GetStream()
                                    s.ReadTimeout = 1000
                                    Dim puffer(65535) As Byte
                                    Dim daten As New MemoryStream
                                    Dim n As Integer
                                    Do
                                        n = s.Read(puffer, 0, puffer.Length)
                                        daten.Write(puffer, 0, n)
                                    Loop While n > 0
                                    Return Encoding.UTF8.GetString(daten.ToArray())
                                End Using
                            Finally
                                listener.Stop()
                            End Try
                        End Function)
    End Function

    Public Function Warte(Of T As Class)(ByVal pruefe As Func(Of T), Optional ByVal sekunden As Integer = 30) As T
        Dim ende As Date = Now.AddSeconds(sekunden)
        Do
            Dim wert As T = Nothing
            Try
                wert = pruefe()
            Catch ex As Exception
            End Try
            If wert IsNot Nothing Then Return wert
            Thread.Sleep(200)
        Loop While Now < ende
        Return Nothing
    End Function

    ''' <summary>The folder beside the program, where it keeps its ini files and helpers.</summary>
    Public Function ProgrammOrdner() As String
        Return Path.GetDirectoryName(Application.ExecutablePath)
    End Function

    Public Sub LoescheInis()
        For Each ini As String In Directory.GetFiles(ProgrammOrdner(), "webcam_*.ini")
            File.Delete(ini)
        Next
    End Sub

    Public Function NeuerOrdner() As String
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "ixtest_" & Guid.NewGuid().ToString("N").Substring(0, 6))
        Directory.CreateDirectory(ordner)
        Return ordner
    End Function
End Module

Public Module Werkzeug
    ''' <summary>Raises the control's Click as a user's click does, also on a window not shown.</summary>
    Public Sub Klick(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Public Sub Ereignis(ByVal c As Control, ByVal methode As String)
        GetType(Control).GetMethod(methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Now, and at least five seconds before the next full hour: a test that plans by the hour or the
    ''' day keeps its hour while it runs.
    ''' </summary>
    Public Function Zeitpunkt() As Date
        Dim rest As Integer = 3600 - (Now.Minute * 60 + Now.Second)
        If rest <= 5 Then Threading.Thread.Sleep((rest + 1) * 1000)
        Return Now
    End Function

    Public Function ZweiStellen(ByVal zahl As Integer) As String
        Return zahl.ToString("00")
    End Function

    ''' <summary>A program of Debian's or a stand-in, started for one test and ended with it.</summary>
    Public Function Starte(ByVal programm As String, ByVal argumente As String, ByVal port As Integer) As Process
        Dim p As Process = Process.Start(New ProcessStartInfo(programm, argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim ausgabe As New Text.StringBuilder
        Dim merke As DataReceivedEventHandler = Sub(s, e)
                                                    SyncLock ausgabe
                                                        ausgabe.AppendLine(e.Data)
                                                    End SyncLock
                                                End Sub
        AddHandler p.OutputDataReceived, merke
        AddHandler p.ErrorDataReceived, merke
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Ausgaben(p.Id) = ausgabe
        WarteAufPort(port)
        Return p
    End Function

    Public Sub WarteAufPort(ByVal port As Integer)
        Warte(Function()
                  Using tc As New Net.Sockets.TcpClient("127.0.0.1", port)
                      Return ""
                  End Using
              End Function, 20)
    End Sub

    Public Ausgaben As New Dictionary(Of Integer, Text.StringBuilder)

    Public Function Kamera(ByVal port As Integer) As Process
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "camera", "bin", "camera.exe"))
        Return Starte("mono", """" & exe & """ " & port & " admin geheim", port)
    End Function

    Public Sub Beende(ByVal p As Process)
        If Not p.HasExited Then p.Kill()
        p.WaitForExit(5000)
    End Sub
End Module
