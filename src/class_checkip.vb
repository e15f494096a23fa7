Imports System.Net
Public Class class_checkip
    Implements IDisposable
    Private ThisPropertyValue As Integer

    ''' <summary>
    ''' Used for the single download in checkip, which then disposes it and sets it to Nothing, so
    ''' it is not available for a later call.
    ''' </summary>
    Public myWebClient As New WebClient
    Private meineip As String
    Public tageBisher As String

    Public Sub New(ByVal SomeValue As Integer)

        ThisPropertyValue = SomeValue
    End Sub

    Public Function checkip(ByVal lb As Label) As Boolean


        Dim jj As String = ""
        Dim j As Integer
        Dim ipCheck() As String
        Dim binaryData

        Dim mac As String

        Try

            ' The hardware address from class_physical_addres is the only value sent to the
            ' server; the helper is disposed in Finally even if getAddress throws.
            Dim myphysical_addres As New class_physical_addres(2)
            Try
                mac = myphysical_addres.getAddress()

            Finally
                If Not myphysical_addres Is Nothing Then
                    myphysical_addres.Dispose()
                End If
            End Try

            binaryData = myWebClient.DownloadData("http://www.vendor.example/AXIS/webcam/incom_user.php?mac=" & mac)
            ' Each response byte becomes one character via Chr, so the reply is read as
            ' single-byte text.
            For j = 0 To binaryData.length - 1
                jj = jj & Chr(binaryData(j))
            Next
            ipCheck = jj.Split("|"c)
            meineip = ipCheck(0)
            tageBisher = ipCheck(1)
            lb.Text = tageBisher

            ' A negative day count ends the trial: the message shows 33 minus the value (for -3
            ' that is 36), and End then stops the whole application.
            If CDbl(tageBisher) < 0 Then ' wenn ip nicht in datenbank

                My.Forms.FormEmail.checkIP.Enabled = False
                MsgBox("Sie haben das Programm jetzt " & (33 - CDbl(tageBisher)).ToString & " Tage getestet." & vbNewLine & "33 Tage ist der Testzeitraum. Bitte senden Sie " & vbNewLine & "an ipwebcam@vendor.example eine Email, dann können " & vbNewLine & "wir Sie als Nutzer eingetragen werden.")
                End

            End If

            myWebClient.Dispose()
            myWebClient = Nothing

        Catch ex As Exception
        End Try

        Try


            ' Passes only when there are exactly four dot-separated parts; if the download failed,
            ' meineip is Nothing, Split throws, and the empty Catch lets the function return
            ' False.
            Dim t() As String = meineip.Split("."c)
            If t.Length = 4 Then
                Return True
            End If
            Return False

        Catch ex As Exception

        End Try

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
#Region "IDisposable Support"
    ' Dient zur Erkennung von fehlerhaften Aufrufen von Dispose
    Private disposed As Boolean = False

    Public Sub Dispose() Implements IDisposable.Dispose


        'Dispose(True) dient als Bereinigungsmethode und kann daher mehrmals aufgerufen 
        'werden, ohne dabei irgendwelche Fehler zu verursachen

        Dispose(True)

        GC.SuppressFinalize(Me)

    End Sub

    ''' <summary>
    ''' Both accessors of ThisProperty call this first, so any use after Dispose raises an
    ''' ObjectDisposedException that names the type.
    ''' </summary>
    Public Sub CheckIfDisposed()

        'Eine ObjectDisposedException-Ausnahme wird ausgelöst, um den Verweis auf das entsorgte Objekt zu "blockieren"

        If Disposed Then

            Throw New ObjectDisposedException(Me.GetType().ToString(), _
                           "This object has been disposed.")

        End If

    End Sub
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        If Not (Disposed) Then

            'dispose managed resources
            If disposing Then

            End If

            'free native resources if there are any.
            MyBase.Finalize()

        End If

        Disposed = True


    End Sub
#End Region
End Class
