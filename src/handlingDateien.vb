Public Class class_livebild
    Implements IDisposable
    Private counterPhase As Integer
    Dim pfad As IO.DirectoryInfo
    Dim pfad2 As IO.DirectoryInfo
    Dim fe As Object
    Private pf As String
    Private pf2 As String
    Dim mF As FormEmail
    Public t As Threading.Thread
    Private anzeigePixel As Boolean
    ''' <summary>
    ''' Keys are exception messages and values the time each was first seen; checkFehler uses this
    ''' list so that each distinct download error is shown only once per instance.
    ''' </summary>
    Private fehlerArray As New SortedList
    Private myByteArray() As Byte
    Private newThread As Threading.Thread
    Private MyImage As Bitmap
    Public Delegate Sub SetT2Callback(ByVal t2 As Object)
    Public Delegate Sub SetTextCallback(ByVal [text] As String)

    ''' <summary>
    ''' vergleichePixel reads settings, timers and list boxes through this stored form, while
    ''' UP_tick1, start and the other helpers go through FormEmail directly.
    ''' </summary>
    Sub New(ByVal mFI As FormEmail)
        mF = mFI
    End Sub
    ''' <summary>
    ''' ImageConverter decodes encoded image bytes, such as a camera snapshot, into an Image;
    ''' undecodable bytes throw, and UP_tick1's Catch handles that.
    ''' </summary>
    Function BytesToImage(ByVal ByteArray As Byte()) As Drawing.Image
        Dim Converter As New ImageConverter
        Return Converter.ConvertFrom(ByteArray)
    End Function
    ''' <summary>
    ''' Counts pixels whose red channel differs by more than 50 between the two frames. The first
    ''' time the count passes maxCount, it raises one alarm and returns: it enables Timer2, takes a
    ''' new alarm number, logs it, sends a record and shows Panel5. If Timer2_simulator is set, the
    ''' alarm fires on the very first pixel.
    ''' </summary>
    Sub vergleichePixel(ByVal imLiv1 As Drawing.Image, ByVal imLiv2 As Drawing.Image)

        Try


            ' A zero-sized frame, or one whose size cannot be read, ends the comparison without
            ' logging anything.
            If (imLiv1.Width = 0) Or (imLiv1.Height = 0) Or (imLiv2.Width = 0) Or (imLiv2.Height = 0) Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        Dim fullsizeImage As Bitmap = Nothing
        Dim fullsizeImage2 As Bitmap = Nothing
        Try
            ' Both frames are copied into Bitmaps so that GetPixel works whatever Image type was
            ' passed in; the Finally disposes the copies.
            fullsizeImage = New Bitmap(imLiv1)
            fullsizeImage2 = New Bitmap(imLiv2)
            Dim x, y As Integer
            Dim anzahlPixel, maxCount As Integer
            Dim farbe As Drawing.Color
            Dim farbe2 As Drawing.Color
            Dim alarmNummer As String

            anzahlPixel = 0
            ' Example: a sensitivity of 100 gives |200 − 150| = 50 pixels, 0 gives 200, and 160
            ' gives |200 − 240| = 40. Because of Math.Abs, values above about 133 raise the
            ' threshold again.
            maxCount = Math.Round(Math.Abs(200 - (mF.saveGE.load("vorgabe_alarm_empfindlichkeit") * 1.5)))

            ' The loop uses the first frame's size. If the second frame is smaller, GetPixel
            ' throws and the Catch ends the comparison with an error line.
            For x = 0 To imLiv1.Width - 1
                For y = 0 To imLiv1.Height - 1
                    farbe = fullsizeImage.GetPixel(x, y)
                    farbe2 = fullsizeImage2.GetPixel(x, y)
                    ' CInt makes the subtraction run in Integer, so a negative difference such as
                    ' 10 − 80 gives −70 (|−70| = 70 > 50) instead of overflowing Byte arithmetic.
                    ' Only red is compared, so changes in green or blue alone never count.
                    If Math.Abs((CInt(farbe.R) - farbe2.R)) > 50 Or mF.Timer2_simulator Then
                        ' The count runs across the whole frame and is never reset per row, so
                        ' scattered small changes add up to one total.
                        anzahlPixel = anzahlPixel + 1
                        If anzahlPixel > maxCount Or mF.Timer2_simulator Then
                            ' Clearing the simulator flag makes a forced alarm fire once, not on
                            ' every tick.
                            mF.Timer2_simulator = False
                            ' Timer2 being enabled acts as the hold-off: UP_tick1 compares frames
                            ' only while Timer2.Enabled is False.
                            mF.Timer2.Enabled = True

                            Dim count As Integer = mF.erzeugeCount()

                            alarmNummer = count.ToString
                            mF.ListBox5.Items.Add("start_now " & Now.ToString & " " & Now.Millisecond.ToString & " " & mF.Timer2.Enabled.ToString & " " & mF.Timer2.Interval.ToString)
                            mF.ListBox5.Items.Add("countBilder " & alarmNummer)

                            anzahlPixel = 0

                            Using ue As New Client
                                With ue
                                    ' The record passes port 9100 and joins the camera URL, login,
                                    ' password, TextBox3, both combo texts and the alarm number
                                    ' with "|", in that order.
                                    .uebertrageWerte(9100, mF.TextBox1.Text & "|" & mF.camera_ln & "|" & mF.camera_lp & "|" & mF.TextBox3.Text & "|" & mF.ComboBox2.Text & "|" & mF.ComboBox3.Text & "|" & alarmNummer)
                                End With
                            End Using

                            mF.Panel5.Visible = True
                            ' Leaving here still runs the Using disposal and the Finally that
                            ' disposes both bitmap copies.
                            Exit Sub
                        End If
                    End If

                Next
            Next

        Catch ex As Exception
            ' An alarm that did not go out holds off no further comparison.
            mF.Timer2.Enabled = False
            mF.anzeige_ListBox2_error("f livebild vergleichePixel " & ex.Message)
        Finally
            If fullsizeImage IsNot Nothing Then fullsizeImage.Dispose()
            If fullsizeImage2 IsNot Nothing Then fullsizeImage2.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Returns True and records the time the first time a message appears, and False for every
    ''' repeat. Example: the same timeout on every tick produces one message box, not one per tick.
    ''' </summary>
    Private Function checkFehler(ByVal inFehler) As Boolean
        If fehlerArray.Contains(inFehler) = True Then
            Return False
        End If
        fehlerArray.Add(inFehler, Now)
        Return True
    End Function
    ''' <summary>
    ''' Fills the two frame slots in turn: when bildAktuell is 2, the new frame goes into myIm1 and
    ''' bildAktuell becomes 1; any other value fills myIm2 and sets 2. The latest frame is therefore
    ''' always compared with the one before it. Returns False if downloading, decoding or scaling
    ''' fails, and True otherwise.
    ''' </summary>
    Function UP_tick1() As Boolean
        Try
            Dim wc As New System.Net.WebClient()
            Try
                If FormEmail.bildAktuell = 2 Then
                    If FormEmail.camera_ln <> "" And FormEmail.camera_lp <> "" Then
                        ' Credentials are set only when both login and password are non-empty;
                        ' otherwise the request goes out without them.
                        wc.Credentials = New Net.NetworkCredential(FormEmail.camera_ln, FormEmail.camera_lp)
                    End If
                    myByteArray = wc.DownloadData(FormEmail.TextBox1.Text)

                    Dim roh As Image = BytesToImage(myByteArray)
                    ' The old frame is taken before the slot is overwritten so it can be disposed
                    ' once the new one is in place.
                    Dim alt As Image = FormEmail.myIm1

                    FormEmail.bildAktuell = 1
                    ' Scaling to PictureBox4's size keeps both slots the same size as long as the
                    ' box does not resize between ticks, which the pixel loop depends on.
                    FormEmail.myIm1 = ShowMyImage(FormEmail.PictureBox4, roh)
                    ' The decoded picture and the frame this one replaces are no longer needed.
                    roh.Dispose()
                    If alt IsNot Nothing Then alt.Dispose()
                Else
                    If FormEmail.camera_ln <> "" And FormEmail.camera_lp <> "" Then
                        wc.Credentials = New Net.NetworkCredential(FormEmail.camera_ln, FormEmail.camera_lp)
                    End If
                    myByteArray = wc.DownloadData(FormEmail.TextBox1.Text)

                    Dim roh As Image = BytesToImage(myByteArray)
                    Dim alt As Image = FormEmail.myIm2
                    FormEmail.bildAktuell = 2
                    FormEmail.myIm2 = ShowMyImage(FormEmail.PictureBox4, roh)
                    roh.Dispose()
                    If alt IsNot Nothing Then alt.Dispose()
                End If
            Finally
                If Not wc Is Nothing Then wc.Dispose()
            End Try
        Catch ex As Exception
            If checkFehler(ex.Message) = True Then
                ' MsgBox blocks the calling thread until the user dismisses it.
                MsgBox("timer1 " & ex.Message)
            End If
            Return False
        End Try
        ' Frames are compared only while recording is active, no alarm is pending and both slots
        ' hold a frame, so the first successful tick never compares.
        If FormEmail.Aufz_aktiv = True And FormEmail.Timer2.Enabled = False And (Not FormEmail.myIm1 Is Nothing) And (Not FormEmail.myIm2 Is Nothing) Then
            vergleichePixel(FormEmail.myIm1, FormEmail.myIm2)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns a new Bitmap stretched to the box's width and height without keeping the aspect
    ''' ratio; the caller owns it and must dispose it.
    ''' </summary>
    Function ShowMyImage(ByVal obj As PictureBox, ByVal imageToDisplay As Image)
        Return New Bitmap(imageToDisplay, obj.Width, obj.Height)
    End Function
    ''' <summary>
    ''' Reading e.Result throws if the asynchronous download failed or was cancelled.
    ''' </summary>
    Private Sub ergBild1(sender As Object, e As System.Net.DownloadDataCompletedEventArgs)
        FormEmail.myIm1 = BytesToImage(e.Result)

    End Sub
    Private Sub ergBild2(sender As Object, e As System.Net.DownloadDataCompletedEventArgs)
        FormEmail.myIm2 = BytesToImage(e.Result)

    End Sub


    ''' <summary>
    ''' Keeps the list at no more than 21 entries. With 21 items, the oldest is removed (leaving 20)
    ''' before the new one is added.
    ''' </summary>
    Private Sub schreibeListBox(ByVal inputObj, ByVal inputText)

        If inputObj.Items.Count > 20 Then
            inputObj.Items.RemoveAt(0)
        End If
        inputObj.Items.Add(inputText)
    End Sub

    ''' <summary>
    ''' Checks that a URL is set and login data is usable, then downloads once to test the
    ''' connection. With no URL, or with incomplete credentials when a password is required, it
    ''' returns False without any network request. A failed download shows the error and brings up
    ''' LoginForm1.
    ''' </summary>
    Function start() As Boolean
        If FormEmail.TextBox1.Text = "" Then

            Return False
        End If
        Try
            Dim wc As New System.Net.WebClient()
            Try
                If FormEmail.camera_ln <> "" And FormEmail.camera_lp <> "" Then
                    wc.Credentials = New Net.NetworkCredential(FormEmail.camera_ln, FormEmail.camera_lp)
                ElseIf (FormEmail.camera_ln = "" Or FormEmail.camera_lp = "") And Not FormEmail.camera_ohneKennwort Then

                    FormEmail.timer_loginFenster.Enabled = True
                    ' Returning inside the inner Try still runs its Finally, so the WebClient is
                    ' disposed.
                    Return False
                End If
                myByteArray = wc.DownloadData(FormEmail.TextBox1.Text)

            Finally
                If Not wc Is Nothing Then wc.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
            LoginForm1.Visible = True
            LoginForm1.BringToFront()
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Left-pads with zeros to at least two characters: "7" becomes "07", and "12" or "123" are
    ''' returned unchanged. A Nothing input throws on Length, is logged, and comes back as Nothing.
    ''' </summary>
    Private Function fuelleNull2(ByVal wert As String)
        Try
            Do While wert.Length < 2
                wert = "0" & wert
            Loop
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f livebild fuelleNull2" & ex.Message)
        End Try
        Return wert
    End Function
    ''' <summary>
    ''' Get and Set both throw ObjectDisposedException once Dispose has run.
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
    Private disposed As Boolean = False
    Private ThisPropertyValue As Integer

    ''' <summary>
    ''' Dispose(True) sets the disposed flag, after which CheckIfDisposed fails every property
    ''' access.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.[GetType]().ToString(), "This object has been disposed.")
        End If
    End Sub


    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        '  Check to see if Dispose has already been called.
        If Not Me.disposed Then
            If disposing Then
            End If

            MyBase.Finalize()
        End If
        disposed = True
    End Sub

End Class
Public Class class_message_dialog
    Implements IDisposable
    ''' <summary>
    ''' Returns the DialogResult as an Integer (Yes = 6, No = 7). An empty question returns 0
    ''' without showing a dialog.
    ''' </summary>
    Public Function frage_ja_nein(ByVal anfrage As String) As Integer

        If anfrage = "" Then
            Return 0
        End If
        Return MessageBox.Show(anfrage, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
    Public Sub info(info)
        ' This informational box shows the Question icon, not the Information icon.
        MessageBox.Show(info, "", MessageBoxButtons.OK, MessageBoxIcon.Question)
    End Sub
    Public Sub achtung(info)
        MessageBox.Show(info, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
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
    Private disposed As Boolean = False
    Private ThisPropertyValue As Integer

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.[GetType]().ToString(), "This object has been disposed.")
        End If
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        '  Check to see if Dispose has already been called.
        If Not Me.disposed Then
            If disposing Then
            End If

            MyBase.Finalize()
        End If
        disposed = True
    End Sub
End Class
Public Class class_physical_addres
    Implements IDisposable

    ''' <summary>
    ''' The constructor value seeds ThisProperty.
    ''' </summary>
    Public Sub New(ByVal SomeValue As Integer)
        MyBase.New()
        ThisPropertyValue = SomeValue
    End Sub
    ''' <summary>
    ''' Returns the hardware address of the first interface that is neither loopback nor tunnel, in
    ''' the order GetAllNetworkInterfaces lists them and whether or not that interface is up. The
    ''' address is written as hex digits without separators, and the result is "" if no interface
    ''' qualifies.
    ''' </summary>
    Function getAddress() As String

        Dim nics() As System.Net.NetworkInformation.NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        Dim nic As System.Net.NetworkInformation.NetworkInterface
        For Each nic In nics
            With nic
                If .NetworkInterfaceType = System.Net.NetworkInformation.NetworkInterfaceType.Loopback OrElse .NetworkInterfaceType = System.Net.NetworkInformation.NetworkInterfaceType.Tunnel Then Continue For
                Return .GetPhysicalAddress().ToString
            End With
        Next
        Return ""

    End Function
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
    Private disposed As Boolean = False
    Private ThisPropertyValue As Integer

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.[GetType]().ToString(), "This object has been disposed.")
        End If
    End Sub


    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        '  Check to see if Dispose has already been called.
        If Not Me.disposed Then
            If disposing Then
            End If

            MyBase.Finalize()
        End If
        disposed = True
    End Sub

End Class
Public Class class_portsUndAnwendungen
    Implements IDisposable
    ''' <summary>
    ''' These are the ports checkPorts probes; 9100 is also the port the alarm record is sent to.
    ''' </summary>
    Private arrayPorts() As Integer = {9100, 9200, 9300, 9400}
    Private errorArray As New SortedList
    ''' <summary>
    ''' Returns the busy ports as a comma-separated text with a trailing separator, for example
    ''' "9100, 9300, "; an empty string means every port could be bound.
    ''' </summary>
    Function checkPorts() As String
        Dim Port As Integer
        Dim errorString As String = ""

        For Each Port In arrayPorts

            Try


                ' Start the server on the specified port
                Dim ipAddress As System.Net.IPAddress = System.Net.Dns.GetHostEntry("localhost").AddressList(0)
                ' Binds to whichever localhost address the resolver lists first.
                Dim tcpListener As New System.Net.Sockets.TcpListener(ipAddress, Port)
                tcpListener.Start()
                ' Starting and stopping at once only tests whether the port can be bound; a
                ' SocketException from Start marks the port as busy.
                tcpListener.Stop()

            Catch exc As System.Net.Sockets.SocketException
                errorArray.Add(Port, Now)
                errorString = errorString & Port.ToString & ", "
            End Try
        Next
        Return errorString
    End Function
    ''' <summary>
    ''' Ends every running process whose name matches one of the five listed names, and returns True
    ''' if at least one was killed. An exception from Kill is not caught here.
    ''' </summary>
    Function killPozesse()

        Dim gestartet As Boolean = False

        For Each EinzelProzess As Process In Process.GetProcesses
            If EinzelProzess.ProcessName = "ixriro_alarm" Then
                EinzelProzess.Kill()
                gestartet = True
            End If
            If EinzelProzess.ProcessName = "ixriro_nurlivebild" Then
                EinzelProzess.Kill()
                gestartet = True
            End If
            If EinzelProzess.ProcessName = "ixriro_saveimage" Then
                EinzelProzess.Kill()
                gestartet = True
            End If
            If EinzelProzess.ProcessName = "ixriro_archivbild" Then
                EinzelProzess.Kill()
                gestartet = True
            End If
            If EinzelProzess.ProcessName = "ixriro_nursenden" Then
                EinzelProzess.Kill()
                gestartet = True
            End If
        Next

        Return gestartet
    End Function
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
Public Class class_regler
    ''' <summary>
    ''' Drives a slider: a Label dragged horizontally inside a Panel, whose usable track runs from 0
    ''' to the panel width minus 11 pixels, mapped to a 0–30 or 0–100 scale.
    ''' </summary>
    Private form As Object

    Private regler As Label
    Private regler_ug As Panel
    Private anzeige As Label
    Private anzeige2 As ListBox
    Private mouse_down As Boolean = False
    Sub New(ByVal formI As Object, ByVal reglerI As Label, ByVal regler_ugI As Panel, ByVal anzeigeI As Label, ByVal anzeige2I As ListBox)
        form = formI
        regler = reglerI
        regler_ug = regler_ugI
        anzeige = anzeigeI
        anzeige2 = anzeige2I
        regler.Cursor = Cursors.Hand
    End Sub
    Sub setPosLabel30(ByVal inputPosI As Object)
        ' Example: with a 311-pixel panel the track is 300, so a value of 15 gives 15 × 300 / 30 =
        ' 150 pixels. The Double result is rounded to Integer for the Point.
        regler.Location = New Point(inputPosI * (regler_ug.Width - 11) / 30, regler.Location.Y)
        anzeige.Text = inputPosI
    End Sub
    Sub berechnePosLabel30()
        ' This is the inverse of setPosLabel30: x = 150 on a 300-pixel track shows 15. Math.Max
        ' makes the left end show 1 instead of 0, and Math.Round rounds halves to the even number
        ' (2.5 becomes 2).
        anzeige.Text = Math.Max(1, Math.Round(regler.Location.X * 30 / (regler_ug.Width - 11)))
    End Sub
    Sub setPosLabel1(ByVal inputPosI As Object)
        ' Works like setPosLabel30 but on a 0–100 scale: value 50 on a 300-pixel track gives 150
        ' pixels.
        regler.Location = New Point(inputPosI * (regler_ug.Width - 11) / 100, regler.Location.Y)
        anzeige.Text = inputPosI
    End Sub
    Sub berechnePosLabel1()
        anzeige.Text = Math.Max(1, Math.Round(regler.Location.X * 100 / (regler_ug.Width - 11)))
    End Sub
    Sub setMouse_down()
        mouse_down = True

    End Sub
    Sub setMouse_up()
        mouse_down = False
    End Sub
    ''' <summary>
    ''' e.X is relative to the label, so adding it to the label's X moves the label by the pointer's
    ''' offset inside it. A move that would leave the track is ignored. If the label is already
    ''' outside the track, it is clamped to the nearest end and the drag ends.
    ''' </summary>
    Sub mouse_move(ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left And mouse_down And regler.Location.X >= 0 And regler.Location.X <= regler_ug.Width - 11 Then
            Dim pos As Integer = regler.Location.X
            If regler.Location.X + e.X >= 0 And regler.Location.X + e.X <= regler_ug.Width - 11 Then
                pos = regler.Location.X + e.X
                regler.Location = New Point(pos, regler.Location.Y)
                berechnePosLabel1()
            End If
        ElseIf regler.Location.X < 0 Then
            regler.Location = New Point(0, regler.Location.Y)
            mouse_down = False
        ElseIf regler.Location.X > regler_ug.Width - 11 Then
            regler.Location = New Point(regler_ug.Width - 11, regler.Location.Y)
            mouse_down = False
        End If
    End Sub
    ''' <summary>
    ''' Identical to mouse_move except that the readout uses the 0–30 scale.
    ''' </summary>
    Sub mouse_move30(ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left And mouse_down And regler.Location.X >= 0 And regler.Location.X <= regler_ug.Width - 11 Then
            Dim pos As Integer = regler.Location.X
            If regler.Location.X + e.X >= 0 And regler.Location.X + e.X <= regler_ug.Width - 11 Then
                pos = regler.Location.X + e.X
                regler.Location = New Point(pos, regler.Location.Y)
                berechnePosLabel30()
            End If
        ElseIf regler.Location.X < 0 Then
            regler.Location = New Point(0, regler.Location.Y)
            mouse_down = False
        ElseIf regler.Location.X > regler_ug.Width - 11 Then
            regler.Location = New Point(regler_ug.Width - 11, regler.Location.Y)
            mouse_down = False
        End If
    End Sub
End Class
