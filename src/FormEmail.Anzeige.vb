' Toggles which controls the form shows, turns stored bytes back into images, and routes status
' and error lines to the message list and the error log.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Threading

Partial Public Class FormEmail
    Inherits System.Windows.Forms.Form

    Private Sub ContextMenuStrip1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Click
        Me.Visible = True
    End Sub

    Public Function BytesToImage(ByVal ByteArray() As Byte) As Image

        Dim ImageConverter As New ImageConverter
        ' ImageConverter decodes the encoded image bytes (such as PNG or JPEG) into an Image.
        Return CType(ImageConverter.ConvertFrom(ByteArray), Image)

    End Function

    Public Sub setztAnzeige(ByVal check As Boolean)


        ListBox1.Visible = check
        ListBox2.Visible = check
        ListBox5.Visible = check
        Button8.Visible = check
        Button14.Visible = check
        PictureBox8.Visible = check
        PictureBox9.Visible = check
        Button4.Visible = check
        Button15.Visible = check
        Button17.Visible = check

        ' The form is resized to 611 by 529 whether check is true or false.
        Me.Size = New Size(611, 529)

    End Sub

    ''' <summary>
    ''' Shows a line in ListBox2, the form's message list, while anzeigeListbox is set. The error
    ''' variant also writes it to the error log.
    ''' </summary>
    Public Sub anzeige_ListBox2_normal(ByVal text As String)
        If anzeigeListbox Then ListBox2.Items.Add(text)
    End Sub

    Public Sub anzeige_ListBox2_error(ByVal text As String)
        ' The list only gets the line while anzeigeListbox is set, but the log entry below is
        ' written either way.
        anzeige_ListBox2_normal(text)
        ' A new log writer is created for each message and disposed when the Using block ends.
        Using p As New class_write_protokoll
            p.schreibeError(text)
        End Using
    End Sub

End Class
