''' <summary>
''' Tests the motion alarm of class_livebild on a FormEmail. Two frames are compared pixel by pixel,
''' and a change above the limit set by the saved sensitivity turns Timer2 on and sends the alarm
''' settings as one |-separated string to port 9100. The frames are 20 x 20 bitmaps with a chosen
''' number of white pixels, so the number of changed pixels is known exactly. Most cases call
''' Einstellen first, since it fills the fields the message is built from and switches Timer2 off.
''' The live-view cases start Werkzeug.Kamera on port 8099 and end it in Finally.
''' </summary>
Public Class AlarmTests
    Private Const Url As String = "http://127.0.0.1:8099/jpg/image.jpg"

    ''' <summary>A 20 x 20 black frame whose first pixels are white.</summary>
    Private Shared Function Bild(ByVal weiss As Integer) As Bitmap
        Dim b As New Bitmap(20, 20)
        ' Pixel i goes to column i Mod 20 and row i \ 20, so white fills rows from the top:
        ' Bild(50) whitens rows 0 and 1 and the first ten pixels of row 2, so against Bild(0)
        ' exactly 50 of the 400 pixels differ.
        For i As Integer = 0 To 399
            b.SetPixel(i Mod 20, i \ 20, If(i < weiss, Color.White, Color.Black))
        Next
        Return b
    End Function

    ''' <summary>
    ''' Timer2 and its simulator are switched off because the tests take Timer2.Enabled turning True
    ''' as the sign that an alarm was raised.
    ''' </summary>
    Private Shared Sub Einstellen(ByVal f As FormEmail, ByVal empfindlichkeit As String)
        f.TextBox1.Text = Url
        f.camera_ln = "admin"
        f.camera_lp = "geheim"
        f.TextBox3.Text = "/tmp/bilder"
        f.ComboBox2.Text = "5"
        f.ComboBox3.Text = "10"
        f.saveGE.save("vorgabe_alarm_empfindlichkeit", empfindlichkeit)
        f.Timer2.Enabled = False
        f.Timer2_simulator = False
    End Sub

    <Fact>
    Public Sub ChangedFrameSendsAlarmToHelper()
        Dim empfang = Empfange(9100)
        Ui.Run(Sub()
                   Dim f = Fe()
                   Einstellen(f, "100")
                   ' With the counter empty, the alarm number starts at 1, which is the last field
                   ' of the expected message.
                   f.counter.Clear()
                   Using lb As New class_livebild(f)
                       lb.vergleichePixel(Bild(0), Bild(80))
                   End Using
                   Assert.True(f.Timer2.Enabled)
                   Assert.Equal("countBilder 1", f.ListBox5.Items(f.ListBox5.Items.Count - 1))
                   f.Timer2.Enabled = False
               End Sub)
        ' The message follows the field order TextBox1, camera_ln, camera_lp, TextBox3, ComboBox2
        ' and ComboBox3, then the alarm number.
        Assert.Equal(Url & "|admin|geheim|/tmp/bilder|5|10|1", empfang.Result)
    End Sub

    <Fact>
    Public Sub SensitivitySetsHowManyPixelsMustChange()
        Dim empfang = Empfange(9100)
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' Sensitivity 100 needs more than 200 - 150 = 50 changed pixels.
                   Einstellen(f, "100")
                   Using lb As New class_livebild(f)
                       ' Bild(50) changes exactly 50 pixels, which is not more than 50, so no
                       ' alarm is raised; Bild(51) crosses the limit by one.
                       lb.vergleichePixel(Bild(0), Bild(50))
                       Assert.False(f.Timer2.Enabled)
                       lb.vergleichePixel(Bild(0), Bild(51))
                       Assert.True(f.Timer2.Enabled)
                   End Using
                   ' Sensitivity 40 needs more than 140.
                   Einstellen(f, "40")
                   Using lb As New class_livebild(f)
                       ' 140 changed pixels is not more than 140, so Timer2 stays off.
                       lb.vergleichePixel(Bild(0), Bild(140))
                       Assert.False(f.Timer2.Enabled)
                   End Using
               End Sub)
        Assert.NotNull(empfang.Result)
    End Sub

    <Fact>
    Public Sub LiveViewDownloadsFrames_Timer2HoldsOffTheNextAlarm()
        Dim kamera As Process = Werkzeug.Kamera(8099)
        Try
            Dim empfang = Empfange(9100)
            Ui.Run(Sub()
                       Dim f = Fe()
                       Einstellen(f, "10")
                       f.Aufz_aktiv = True
                       Dim zeilen As Integer = f.ListBox5.Items.Count
                       Dim weiss As New Bitmap(f.PictureBox4.Width, f.PictureBox4.Height)
                       Graphics.FromImage(weiss).Clear(Color.White)
                       f.myIm1 = weiss
                       f.myIm2 = Nothing
                       f.bildAktuell = 1
                       ' With Timer2 already on, the tick must still download a frame into myIm2
                       ' but add no line to ListBox5, so no alarm is raised while it runs.
                       f.Timer2.Enabled = True
                       Using lb As New class_livebild(f)
                           Assert.True(lb.UP_tick1())
                       End Using
                       Assert.NotNull(f.myIm2)
                       Assert.Equal(zeilen, f.ListBox5.Items.Count)
                       ' Once Timer2 is off, the next frame is compared with the white one again.
                       f.Timer2.Enabled = False
                       f.myIm1 = weiss
                       f.bildAktuell = 1
                       Dim vorher As Image = f.myIm2
                       Using lb As New class_livebild(f)
                           Assert.True(lb.UP_tick1())
                       End Using
                       ' The two new ListBox5 lines mark the alarm raised against the white frame.
                       Assert.Equal(zeilen + 2, f.ListBox5.Items.Count)
                       ' The frame it replaced is released.
                       Assert.Throws(Of ArgumentException)(Function() vorher.Width)
                       f.Timer2.Enabled = False
                       f.Aufz_aktiv = False
                   End Sub)
            Assert.StartsWith(Url & "|admin|geheim|", empfang.Result)
        Finally
            Beende(kamera)
        End Try
    End Sub

    <Fact>
    Public Sub WrongCameraPasswordShowsLoginAgain()
        Dim kamera As Process = Werkzeug.Kamera(8099)
        Try
            Dim meldung = Antworte("OK")
            Ui.Run(Sub()
                       Dim f = Fe()
                       Einstellen(f, "10")
                       ' This password differs from the "geheim" set by Einstellen; the assertions
                       ' expect start() to fail, the login window to show and the message to carry
                       ' 401.
                       f.camera_lp = "falsch"
                       Using lb As New class_livebild(f)
                           Assert.False(lb.start())
                       End Using
                       Assert.True(Login().Visible)
                       Login().Hide()
                   End Sub)
            Assert.Contains("401", meldung.Result)
        Finally
            Beende(kamera)
        End Try
    End Sub

    <Fact>
    Public Sub AlarmNumberStartsAgainOnANewDay()
        Ui.Run(Sub()
                   Dim f = Fe()
                   f.counter.Clear()
                   ' Yesterday's key holds 17, but erzeugeCount does not continue from it: it
                   ' gives 1, then 2. Afterwards the counter holds a single entry, today's
                   ' yyyyMMdd with 2, so the old day is dropped.
                   f.counter.Add(Zeitpunkt().AddDays(-1).ToString("yyyyMMdd"), "17")
                   Assert.Equal(1, f.erzeugeCount())
                   Assert.Equal(2, f.erzeugeCount())
                   Assert.Equal(2, f.count)
                   Assert.Equal(1, f.counter.Count)
                   Assert.Equal(2, CInt(f.counter(Now.ToString("yyyyMMdd"))))
               End Sub)
    End Sub
End Class
