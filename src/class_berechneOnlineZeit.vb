''' <summary>
''' Converts the time elapsed since FormEmail.zeitBegin into a "days, hours:minutes" text by taking
''' off whole days, then hours, then minutes from the total seconds. Each step is a private helper
''' that returns a class_rest holding the count of whole units and the leftover seconds, and the
''' leftover feeds the next step. class_rest is a plain pair of quotient and remainder. The Dispose
''' pattern only records a disposed flag and releases nothing.
''' </summary>
Public Class class_berechneOnlineZeit
    Implements IDisposable

    Public Function berechneOnlineZeit()

        Try

            Dim jetzt As Date = Now
            Dim differenz As TimeSpan = jetzt.Subtract(My.Forms.FormEmail.zeitBegin)
            ' TotalSeconds is fractional; each helper rounds its argument to the nearest whole
            ' second with CInt before dividing.
            Dim sekunden As Double = differenz.TotalSeconds

            Dim mytage As class_rest = Me.getTage(sekunden)
            Dim tage As Integer = mytage.getZahl

            sekunden = mytage.getRest

            Dim mystunden As class_rest = Me.getStunden(sekunden)
            Dim stunden As Integer = mystunden.getZahl

            sekunden = mystunden.getRest

            Dim myMinutes As class_rest = Me.getMinutes(sekunden)
            Dim minuten As Integer = myMinutes.getZahl

            sekunden = myMinutes.getRest ' letzte sekunden gehen da verloren

            ' Example: 90061 seconds gives 1 day with 3661 left, then 1 hour with 61 left, then 1
            ' minute with 1 left, so the text is "01 Tage, Std:Min 01:01" and the final second is
            ' dropped.
            Return tage.ToString("00") & _
             " Tage, Std:Min " & _
            stunden.ToString("00") & ":" & _
            minuten.ToString("00")
        Catch ex As Exception
            ' Errors are logged to the form's list box instead of being passed on, and the caller
            ' then receives an empty string.
            My.Forms.FormEmail.ListBox2.Items.Add("f FormEmail berechneOnline sekunden:" & ex.Message)


        End Try
        Return ""

    End Function
    Private Function getMinutes(ByVal sekI) As class_rest

        Dim sek As Integer = CInt(sekI)

        ' Subtracting the remainder first makes the division exact, so CInt here only converts the
        ' result and does not round it.
        Dim rest As Integer = sek Mod 60
        Return New class_rest(CInt((sek - rest) / 60), rest)
    End Function

    Private Function getStunden(ByVal sekI) As class_rest

        Dim sek As Integer = CInt(sekI)

        Dim rest As Integer = sek Mod 3600
        Return New class_rest(CInt((sek - rest) / 3600), rest)


    End Function

    Private Function getTage(ByVal sekI) As class_rest

        Dim sek As Integer = CInt(sekI)

        Dim rest As Integer = sek Mod 86400
        Return New class_rest(CInt((sek - rest) / 86400), rest)


    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Sub Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
Public Class class_rest
    Private zahl As Integer
    Private rest As Integer

    Public Sub New(ByVal zahlI As Integer, ByVal restI As Integer)
        zahl = zahlI
        rest = restI


    End Sub
    Public Property getZahl() As Integer
        Get
            Return zahl
        End Get
        Set(ByVal Value As Integer)
            zahl = Value
        End Set
    End Property

    Public Property getRest() As Integer
        Get
            Return rest
        End Get
        Set(ByVal Value As Integer)
            rest = Value
        End Set
    End Property

End Class
