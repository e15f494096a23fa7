' STAND-IN: replaces the IP camera (a device). It serves a JPEG frame on every request to
' http://127.0.0.1:PORT/jpg/image.jpg, asks for Basic authentication with the user and password
' from its command line, and draws the frames itself: a grey picture with a clock, and a bright
' block that shows for three seconds out of every six, so that the motion alarm has something to see.
'   camera.exe PORT USER PASSWORD
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Camera
    Sub Main(ByVal args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        Dim erwartet As String = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(args(1) & ":" & args(2)))
        listener.Start()
        Console.WriteLine("camera on http://127.0.0.1:" & args(0) & "/jpg/image.jpg")
        Do
            Using tc As TcpClient = listener.AcceptTcpClient(), s As NetworkStream = tc.GetStream()
                Try
                    ' Every answer closes the connection, so one request is read per connection.
                    Dim leser As New StreamReader(s, Encoding.ASCII)
                    Dim zeile As String = leser.ReadLine()
                    Dim anmeldung As String = ""
                    Do While zeile IsNot Nothing AndAlso zeile <> ""
                        If zeile.StartsWith("Authorization:", StringComparison.OrdinalIgnoreCase) Then anmeldung = zeile.Substring(14).Trim()
                        zeile = leser.ReadLine()
                    Loop
                    Dim kopf As String
                    Dim bild As Byte() = New Byte() {}
                    If anmeldung <> erwartet Then
                        kopf = "HTTP/1.1 401 Unauthorized" & vbCrLf & "WWW-Authenticate: Basic realm=""camera"""
                    Else
                        bild = zeichne()
                        kopf = "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: image/jpeg"
                    End If
                    Dim antwort As Byte() = Encoding.ASCII.GetBytes(kopf & vbCrLf & "Content-Length: " & bild.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                    s.Write(antwort, 0, antwort.Length)
                    s.Write(bild, 0, bild.Length)
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Function zeichne() As Byte()
        Using bmp As New Bitmap(320, 240), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.FromArgb(60, 60, 60))
            If (DateTime.Now.Second \ 3) Mod 2 = 0 Then g.FillRectangle(Brushes.White, 100, 60, 120, 120)
            g.DrawString(DateTime.Now.ToString("HH:mm:ss"), SystemFonts.DefaultFont, Brushes.Yellow, 4, 4)
            Using ms As New MemoryStream()
                bmp.Save(ms, ImageFormat.Jpeg)
                Return ms.ToArray()
            End Using
        End Using
    End Function
End Module
