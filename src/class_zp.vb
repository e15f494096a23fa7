Imports System
Imports System.IO
''' <summary>
''' Loads settings files that sit next to the executable. Each file's text is passed through
''' class_crypt.VernamCode together with FormEmail.vorgabe_password, and the result is parsed into
''' one of FormEmail's SortedLists. All failures are reported as lines in FormEmail.ListBox2 rather
''' than thrown.
''' </summary>
Public Class class_zp
    Implements IDisposable

    ''' <summary>
    ''' A missing file makes the method return silently, leaving the target list unchanged.
    ''' </summary>
    Public Sub ladeGEZP()
        Try
            Dim filename As String = Path.GetDirectoryName(Application.ExecutablePath) & "\webcam_zp_allgemein.ini"
            Dim fiFileTest As New FileInfo(filename)

            If fiFileTest.Exists = False Then
                Exit Sub
            End If
            Dim fs As New FileStream(filename, FileMode.Open)
            Dim sr As New StreamReader(fs)
            Dim eingabe As String = sr.ReadToEnd()
            Dim verschl As New class_crypt
            ' The whole file content is decoded in one piece before any parsing, so entries are
            ' only recognisable after this step.
            Dim klartext As String = verschl.VernamCode(eingabe, FormEmail.vorgabe_password)
            schreibeListe(FormEmail.listeGrundeinstelungZP, klartext, "GE")
            sr.Close()
            fs.Close()

        Catch ex As Exception
            FormEmail.ListBox2.Items.Add("F ladeEmail " & ex.Message)
        End Try

    End Sub


    Public Sub saveEmailZP()
    End Sub

    Public Sub ladeEmailZP()
        Try
            Dim filename As String = Path.GetDirectoryName(Application.ExecutablePath) & "\webcam_zp_email.ini"
            Dim fiFileTest As New FileInfo(filename)

            If fiFileTest.Exists = False Then
                Exit Sub
            End If
            Dim fs As New FileStream(filename, FileMode.Open)
            Dim sr As New StreamReader(fs)
            Dim eingabe As String = sr.ReadToEnd()
            Dim verschl As New class_crypt
            Dim klartext As String = verschl.VernamCode(eingabe, FormEmail.vorgabe_password)
            ' The last argument is only a tag that appears in ListBox2 error messages.
            schreibeListe(FormEmail.listeFormularEmail_zp, klartext, "emailZP")
            sr.Close()
            fs.Close()


        Catch ex As Exception
            FormEmail.ListBox2.Items.Add("F ladeEmail " & ex.Message)
        End Try

    End Sub

    Public Sub ladeFTPZP()
        Try
            Dim filename As String = Path.GetDirectoryName(Application.ExecutablePath) & "\webcam_zp_ftp.ini"
            Dim fiFileTest As New FileInfo(filename)

            If fiFileTest.Exists = False Then
                Exit Sub
            End If
            Dim fs As New FileStream(filename, FileMode.Open)
            Dim sr As New StreamReader(fs)
            Dim eingabe As String = sr.ReadToEnd()

            Dim verschl As New class_crypt
            Dim klartext As String = verschl.VernamCode(eingabe, FormEmail.vorgabe_password)
            schreibeListe(FormEmail.listeFormularFTP_zp, klartext, "FTPZP")
            sr.Close()
            fs.Close()
        Catch ex As Exception
            FormEmail.ListBox2.Items.Add("F ladeFTP " & ex.Message)
        End Try

    End Sub

    Public Sub ladeAufzZP()
        Try
            Dim filename As String = Path.GetDirectoryName(Application.ExecutablePath) & "\webcam_zp_aufz.ini"
            Dim fiFileTest As New FileInfo(filename)

            If fiFileTest.Exists = False Then
                Exit Sub
            End If
            Dim fs As New FileStream(filename, FileMode.Open)
            Dim sr As New StreamReader(fs)
            Dim eingabe As String = sr.ReadToEnd()
            Dim verschl As New class_crypt
            Dim klartext As String = verschl.VernamCode(eingabe, FormEmail.vorgabe_password)
            ' This passes the same "FTPZP" tag as ladeFTPZP, so errors from both loaders carry
            ' that tag.
            schreibeListe(FormEmail.listeFormular_aufz_zp, klartext, "FTPZP")
            sr.Close()
            fs.Close()
        Catch ex As Exception
            FormEmail.ListBox2.Items.Add("F ladeAufz " & ex.Message)
        End Try

    End Sub


    Public Sub schreibeZPBox(ByVal lb As SortedList)
        ' ist erledigt wenn vorher bei ablauf parameter schreibeListe(
    End Sub
    ''' <summary>
    ''' Expects entries separated by "|", each split at its first "=" into key and value. For
    ''' example, "a=1|b=x=y" yields a→"1" and b→"x=y", so values may contain "=" but not "|".
    ''' </summary>
    Public Sub schreibeListe(ByVal lb As SortedList, ByVal wort As String, ByVal erk As String)
        ' Empty input returns before the list is cleared, so the previous contents stay.
        If wort = "" Then
            Exit Sub
        End If
        Try
            Dim parts() As String
            Dim part() As String
            ' Clearing first means a loaded file replaces every earlier entry rather than merging
            ' with them.
            lb.Clear()
            parts = wort.Split("|")
            For Each p As String In parts
                part = p.Split(New Char() {"="c}, 2)
                ' Pieces with an empty key, such as the one after a trailing "|", are skipped. A
                ' piece without "=" has no part(1), and a key that repeats makes SortedList.Add
                ' throw. Either case stops the loop, keeps only the entries added so far, and logs
                ' the error.
                If part(0) <> "" Then
                    lb.Add(part(0), part(1))
                End If
            Next

        Catch ex As Exception
            FormEmail.ListBox2.Items.Add("F schreibe Liste ZP " & erk & "  " & ex.Message)
        End Try


    End Sub
    Private ThisPropertyValue As Integer
    Public Property ThisProperty() As Integer
        Get
            ' Both accessors throw ObjectDisposedException after Dispose has run.
            CheckIfDisposed()
            Return ThisPropertyValue
        End Get
        Set(ByVal value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = value
        End Set
    End Property

#Region "IDisposable Support"

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private disposed As Boolean = False

    Public Sub CheckIfDisposed()
        If disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")
        End If
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
            End If
            MyBase.Finalize()
        End If
        ' Set on every call, so any later property access fails.
        Me.disposed = True
    End Sub

#End Region


End Class
