Imports System.Diagnostics
''' <summary>
''' Builds a small window on demand that shows the URL typed into FormEmail.TextBox1 as a clickable
''' link, with a mail link below it. The two LinkLabels are kept in fields so that the click
''' handlers can reach them.
''' </summary>
Public Class class_testFenster
    Implements IDisposable
    Private lnkUrl As LinkLabel
    Private lnkEmail As LinkLabel
    Private disposedValue As Boolean = False        ' To detect redundant calls


    ''' <summary>
    ''' When FormEmail.TextBox1 is empty, no window opens. Instead it shows a warning, fills the box
    ''' with a sample camera URL and focuses it, so the next call has something to open.
    ''' </summary>
    Public Sub checkURL()
        If FormEmail.TextBox1.Text = "" Then
            Using dialog As New class_message_dialog()
                dialog.achtung("Bitte erst eine URL eingeben.")
            End Using
            FormEmail.TextBox1.Text = "http://192.168.1.12/jpg/image.jpg"
            FormEmail.TextBox1.Focus()
        Else
            ' Each call replaces both fields with new labels, and the handlers read the fields, so
            ' they act on the labels of the most recently opened window.
            lnkUrl = New LinkLabel
            lnkUrl.Text = FormEmail.TextBox1.Text
            lnkUrl.Location = New Point(3, 25)
            lnkUrl.AutoSize = True
            lnkUrl.BorderStyle = Windows.Forms.BorderStyle.None
            ' A link area from 0 to the full text length makes the whole URL clickable.
            lnkUrl.LinkArea = New LinkArea(0, lnkUrl.Text.Length)
            AddHandler lnkUrl.LinkClicked, AddressOf lnkUrl_LinkClicked

            lnkEmail = New LinkLabel
            lnkEmail.Text = "mailto:hilfe@kamera-support.example"
            lnkEmail.Location = New Point(3, 110)
            lnkEmail.AutoSize = True
            lnkEmail.BorderStyle = Windows.Forms.BorderStyle.None
            ' Starting the link area at 7 skips the seven characters of "mailto:", so only the
            ' address is underlined. The click handler still passes the full text, prefix
            ' included.
            lnkEmail.LinkArea = New LinkArea(7, lnkEmail.Text.Length - 7)
            AddHandler lnkEmail.LinkClicked, AddressOf lnkEmail_LinkClicked


            Dim nachricht = New Form
            nachricht.Text = "Testfenster für IPWebCam"
            nachricht.Height = 170
            nachricht.Icon = FormEmail.Icon
            nachricht.Visible = True

            Dim txtin = New RichTextBox
            txtin.BorderStyle = Windows.Forms.BorderStyle.None
            txtin.Location = New Point(3, 5)
            ' Both text boxes are 20 pixels narrower than the form and take its background colour,
            ' so they look like plain labels. The Location values, not the order they are added
            ' in, set the top-to-bottom layout.
            txtin.Width = nachricht.Width - 20
            txtin.Height = 20
            txtin.BackColor = nachricht.BackColor
            txtin.Text = "Klicken Sie bitte auf nachstehenden Link:"

            Dim txt = New RichTextBox
            txt.BorderStyle = Windows.Forms.BorderStyle.None
            txt.Location = New Point(3, 45)
            txt.Width = nachricht.Width - 20
            txt.Height = 60
            txt.BackColor = nachricht.BackColor
            txt.Text = "Wenn das gewünschte Bild der WebCam erscheint, k" & _
                        "önnen Sie mit der Konfiguration fortfahren." & vbCrLf & vbCrLf & _
                        "Haben Sie Probleme, wir helfen " & _
                        "Ihnen gern kostenfrei."

            nachricht.Controls.Add(txtin)
            nachricht.Controls.Add(lnkUrl)
            nachricht.Controls.Add(txt)
            nachricht.Controls.Add(lnkEmail)
        End If
    End Sub
    Private Sub lnkUrl_LinkClicked(ByVal sender As Object, _
         ByVal e As LinkLabelLinkClickedEventArgs)
        ' Marks the clicked link as visited so it is drawn in the visited colour. The label holds
        ' a single link, so IndexOf finds it at position 0.
        lnkUrl.Links(lnkUrl.Links.IndexOf(e.Link)).Visited = True
        ' Process.Start hands the URL to the shell, which opens it with the default handler for
        ' that scheme.
        Process.Start(lnkUrl.Text)
    End Sub
    Private Sub lnkEmail_LinkClicked(ByVal sender As Object, _
         ByVal e As LinkLabelLinkClickedEventArgs)
        lnkEmail.Links(lnkEmail.Links.IndexOf(e.Link)).Visited = True
        ' Passing the text with its "mailto:" prefix makes the shell open the default mail
        ' program.
        Process.Start(lnkEmail.Text)
    End Sub

#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The class holds no disposable members, so only the flag changes.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
