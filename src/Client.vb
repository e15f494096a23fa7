Imports System
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class Client
    Implements IDisposable
    '''' Reference to our TCP Client
    Dim fehlerArray As New SortedList
    Dim Tc As TcpClient

    'Byte is unsigned from 0 to 255
    'Create the byte object
    Dim ServerDaten(1024) As Byte
    'Create the counter to hold the number of bytes received
    Dim AnzahlDaten As Integer
    Dim ClientID As String
    Dim url As String = ""
    Dim lp As String = ""
    Dim ln As String = ""
    Dim leseWerte As New System.Collections.SortedList
    Dim ergWerte As New System.Collections.SortedList
    Public Sub uebertrageWerte(ByVal port, ByVal wert)

        Dim server As String = "localhost"
        'Create the new Tcp client and make a connection to the given port
        Try
            Tc = New TcpClient(server, port)
            SendServer(wert)
            ' One connection a message, closed once it is sent.
            Tc.Close()

        Catch ex As SocketException
            'Show the error.
            If checkFehler(ex.Message) Then
                MessageBox.Show(ex.Message, "Socket-Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As SystemException
            'Show the error.
            If checkFehler(ex.Message) Then
                MessageBox.Show(ex.Message)
            End If
        End Try

    End Sub
    'check if error already happened
    Private Function checkFehler(ByVal mess) As Boolean
        If Not fehlerArray.Contains(mess) Then
            fehlerArray.Add(mess, Now)
            Return True
        Else
            Return False
        End If
    End Function
    'Send the string over to the server
    Private Sub SendServer(ByVal Meldung As String)
        Try

            Dim Sw As New StreamWriter(Tc.GetStream())
            'Write out the string
            Sw.Write(Meldung)
            Sw.Flush()

        Catch ex As SystemException
            'Show the error.
            If checkFehler(ex.Message) Then
                MessageBox.Show(ex.Message)
            End If
        End Try
    End Sub

    'Make the buffer into ascii text
    Public Function ByteToText(ByVal Bytes() As Byte, ByVal Anzahl As Integer) As String
        'Create a StringBulider object
        Dim Daten As New StringBuilder
        'Create the counter variable
        Dim i As Integer
        'Loop through the bytes
        For i = 0 To Anzahl - 1
            'If the bytes equal 0 then stop
            If Bytes(i) = 0 Then Exit For
            'Add the byte(s) to the builder
            Daten.Append(Chr(Bytes(i)))
        Next
        'Return the builder in string form
        Return Daten.ToString
    End Function

    'This sub handles all incoming messages and reads them
    'into the server data.
    Private Sub DoRead(ByVal Ar As IAsyncResult)
        'Create a temporary variable
        Dim Anzahl As Integer
        'If the read has completed then do the following
        If Ar.IsCompleted Then
            Try
                'Store the number of bytes received
                Anzahl = Tc.GetStream.EndRead(Ar)
                'If the count is less than 1 then the 
                'connection is dead so stop.
                If Anzahl < 1 Then
                    Dim Buffer() As Byte
                    Buffer = System.Text.Encoding.Default.GetBytes("Server hat Verbindung beendet...")
                    BuildAusgabe(Buffer, 0, Buffer.Length)
                    Exit Sub
                End If
                'Start reading again so we can receive more messages
                Tc.GetStream.BeginRead(ServerDaten, 0, 1024, AddressOf DoRead, Nothing)
                'Build the string output
                BuildAusgabe(ServerDaten, 0, Anzahl)

            Catch ex As SocketException

            End Try
        End If

    End Sub

    Private Sub BuildAusgabe(ByVal Daten() As Byte, ByVal Start As Integer, ByVal Anzahl As Integer)

        Try

            'Get the text from the byte
            Dim Ausgabe As String = ByteToText(Daten, Anzahl)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub DatenAusgabe(ByVal Zeile As String)
        Dim b() As String = Zeile.Split("_")
        If ergWerte.IndexOfKey(b(0)) = -1 Then
            ergWerte(b(0)) = b(1)
            leseWerte.Remove(b(0))
        End If
    End Sub

#Region "IDisposable Support"
    Dim disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
