Imports System.Net
Imports System.IO
Public Class class_ftp_upload_neu
    Implements IDisposable

    Public Sub schreibe_FTP_wert(ByVal serverI As String, ByVal aliasI As String, ByVal kennI As String, ByVal portI As String, ByVal zielpfadI As String, ByVal bilderI As String, ByVal pfadMinuteI As String, ByVal pfadBilderI As String)

        ftpserver = serverI
        If ftpserver.IndexOf("ftp://") = -1 Then ftpserver = "ftp://" & ftpserver
        If ftpserver.Substring(ftpserver.Length - 1) = "/" Then ftpserver = ftpserver.Substring(0, ftpserver.Length - 1)
        If portI <> "21" Then ftpserver = ftpserver & ":" & portI
        If zielpfadI <> "" Then ftpserver = ftpserver & "/" & zielpfadI
        ftpanmeldename = aliasI
        ftpkennwort = kennI
        ftpport = portI
        ftpzielpfad = zielpfadI
        ftpBilder = bilderI
        ftpPfadMinute = pfadMinuteI
        ftpPfadBilder = pfadBilderI
    End Sub


    Public Sub Upload2(ByVal fileName As String, ByVal uploadUrl As String)
        Dim requestStream As Stream = Nothing
        Dim inputFile As FileStream = Nothing
        Dim response As FtpWebResponse = Nothing

        Try
            'create the ftp web request

            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(uploadUrl), FtpWebRequest)
            request.Method = WebRequestMethods.Ftp.UploadFile


            request.Credentials = New NetworkCredential(ftpanmeldename, ftpkennwort)
            request.Proxy = Nothing

            'copy the file specified into the upload stream

            requestStream = request.GetRequestStream()
            inputFile = File.Open(fileName, FileMode.Open)

            Const bufferLength As Integer = 1024
            Dim buffer(bufferLength) As Byte
            Dim count As Integer

            Do
                count = inputFile.Read(buffer, 0, buffer.Length)
                If count = 0 Then
                    Exit Do
                End If

                requestStream.Write(buffer, 0, count)
            Loop While True

            'make sure we flush and push out all the bytes (ensures we close correctly)
            requestStream.Close()

            'send the request/file and get the response back
            response = DirectCast(request.GetResponse(), FtpWebResponse)
            MsgBox("Test erfolgreich bestanden.")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            'make sure we tidy up correctly at the end whatever happens
            If response IsNot Nothing Then
                response.Close()
            End If
            If inputFile IsNot Nothing Then
                inputFile.Close()
            End If
            If requestStream IsNot Nothing Then
                requestStream.Close()
            End If
        End Try
    End Sub

    Public Function ladeFTP() As Boolean
        Try
            Dim ini_file As String = "webcam_ftp.ini"

            If Not FormEmail.checkIniVorhanden(ini_file) Then
                Return False
            End If


            Dim txtt As String = ""
            Using sr As New class_save_read()
                txtt = sr.leseIniKomplett(ini_file)

            End Using

            schreibeListe(FormEmail.listeFormularFTP, txtt)


            Using ss As New class_schreibe_combobox
                ss.schreibeBox(FormEmail.listeFormularFTP, FormEmail.GroupBox2)
            End Using

            If FormEmail.listeFormularFTP.Count = 0 Then
                Return False
            End If

            schreibeP("ladeFTP ini ok.")
            Return True
        Catch ex As Exception
            schreibeP("F ladeFTP " & ex.Message)
        End Try

    End Function

    Public ftpserver As String
    Public ftpanmeldename As String
    Public ftpkennwort As String
    Public ftpzielpfad As String
    Public ftpport As String
    Public ftpBilder As String
    Public ftpPfadMinute As String
    Public ftpPfadBilder As String

    ' Liest die Liste und deren einzelnen Worte des Formulars 1
    ' oder die Liste und deren einzelnen Worte für email.
    Private Sub schreibeListe(ByVal lb As SortedList, ByVal wort As String)
        Try
            lb.Clear()

            Dim strings As String() = wort.Split(New Char() {"|"c})
            Dim letzter As String = ""
            For Each part As String In strings
                ' Only the first "=" ends the name; a part without one is the rest of a value that held "|".
                Dim nameWert As String() = part.Split(New Char() {"="c}, 2)
                If nameWert.Length = 1 And part <> "" And letzter <> "" Then
                    lb(letzter) = lb(letzter) & "|" & part
                ElseIf nameWert.Length = 2 And nameWert(0) <> "" Then
                    lb.Add(nameWert(0), nameWert(1))
                    letzter = nameWert(0)
                End If

            Next
        Catch ex As Exception
            schreibeP("F classFTP schreibe Liste FTP " & ex.Message)
        End Try
    End Sub

    Private Sub schreibeP(ByVal textI As String)
        Dim pp As New class_write_protokoll
        pp.schreibeProtokoll(textI)
    End Sub

    Private ThisPropertyValue As Integer

    Public Property ThisProperty() As Integer
        Get
            CheckIfDisposed()
            Return ThisPropertyValue
        End Get
        Set(ByVal Value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = Value
        End Set
    End Property

    '///////////////////
    ' IDisposable 

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        FormEmail.ListBox2.Items.Add("ftp with Sub Dispose.")
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub

    Protected Overloads Overridable Sub Dispose(ByVal disposing As Boolean)
        FormEmail.ListBox2.Items.Add("ftp Sub Dispose overload.")
        If Not Me.disposed Then
            ' All managed and unmanaged resources would be released  
            If disposing Then
            End If 'End disposing statement
            ' Call the overriden version of the Finalize metehod
            MyBase.Finalize()

        End If 'End Not disposed

        disposed = True

    End Sub 'Dispose End


    Public Sub CheckIfDisposed()
        ' The Objects Disposed property is checked, if the object is already disposed, System.ObjectDisposedException will be thrown
        If Me.disposed Then Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")

    End Sub 'End CheckIfDisposed

    Private disposed As Boolean = False

End Class
