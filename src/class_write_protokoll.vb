Imports System.IO
Imports System.Text
''' <summary>
''' Appends time-stamped lines to one log file per day, plus a separate daily error file, under the
''' folder typed in FormEmail.TextBox4. It also shows the last lines of the newest log in
''' FormEmail.ListBox4.
''' </summary>
Public Class class_write_protokoll
    Implements IDisposable
    Private zeit As Date = New Date
    Private nameProtokoll As String

    Public Sub zeigeProtokoll()
        Try
            FormEmail.ListBox4.Items.Clear()
            Dim neusteDatei As String = ""
            ' The newest file is found by comparing full paths as strings. This works because file
            ' names carry the year, then the zero-padded month and day, so for example
            ' "..._09_..." sorts before "..._10_...".
            For Each Datei As IO.FileInfo In (New IO.DirectoryInfo(FormEmail.saveGE.load("vorgabe_pfad_protokoll")).GetFiles("*.txt"))
                If Datei.FullName > neusteDatei Then neusteDatei = Datei.FullName
            Next
            If neusteDatei <> "" Then
                ' Only the part after the last backslash, the bare file name, goes into the label.
                FormEmail.Label50.Text = neusteDatei.Substring(neusteDatei.LastIndexOf("\") + 1)
                Dim fiFileTest As New FileInfo(neusteDatei)
                If Not fiFileTest.Exists Then
                    Exit Sub
                End If

                Dim fs As New FileStream(neusteDatei, FileMode.Open)
                Dim sr As New StreamReader(fs)
                Dim eingabe As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()
                ' The split is on CRLF, matching the vbNewLine that the writers append. Because
                ' every entry ends with a newline, the last array element is empty.
                Dim zeilen() As String = eingabe.Split(New String() {vbCrLf}, StringSplitOptions.None)
                Dim anfangBei As Integer = zeilen.Length - 1
                ' The loop runs from the last line backwards over at most 31 lines, newest first.
                ' With 10 lines, endeBei is 9 − 9 = 0, so all are read. With 100 lines it runs
                ' from 99 down to 69. Empty lines are skipped but still use up a step.
                Dim endeBei As Integer = zeilen.Length - 1 - Math.Min(30, zeilen.Length - 1)
                For i As Integer = anfangBei To endeBei Step -1
                    If zeilen(i).Length > 0 Then
                        FormEmail.ListBox4.Items.Add(zeilen(i))
                    End If
                Next
            Else
                FormEmail.ListBox4.Items.Add("noch keine Datei vorhanden.")
            End If
        Catch ex As Exception
            MsgBox("F classP zeigeProtokoll " & ex.Message)
        End Try

    End Sub

    Private ThisPropertyValue As Integer
    Public Sub schreibeProtokoll(ByVal inpuText As String)
        ' Returns without writing when either the target folder or the text is empty.
        If FormEmail.TextBox4.Text = "" Or inpuText = "" Then
            Exit Sub
        End If
        Dim Pfad As String = FormEmail.TextBox4.Text

        Try

            ' Makes sure the path ends in a backslash before the folder is created.
            ' DirectoryInfo.FullName then supplies the separator used in the file name.
            If Pfad.Substring(Pfad.Length - 1) <> "\" Then
                Pfad = Pfad & "\"
            End If
            Dim DI2 As New IO.DirectoryInfo(Pfad)
            If DI2.Exists = False Then
                DI2.Create()

            End If
            zeit = Now
            ' One file per day means repeated calls on the same day append to the same file. For
            ' example, month 3 becomes "03" through fuelleNull2.
            nameProtokoll = DI2.FullName & "webcam_protokoll" & zeit.Year & "_" & fuelleNull2(zeit.Month) & "_" & fuelleNull2(zeit.Day) & ".txt"


            ' FileMode.Append creates the file if it is missing and positions writes at its end.
            Dim fs As New FileStream(nameProtokoll, FileMode.Append)
            AddText(fs, Now.ToString & "_" & inpuText & vbNewLine)
            fs.Close()
        Catch ex As Exception
            MsgBox("Fehler bei Protokoll" & ex.Message)
        End Try

    End Sub

    Private Shared Sub AddText(ByVal fs As FileStream, ByVal value As String)
        ' GetBytes returns only the encoded text without a byte-order mark, so appended lines add
        ' no extra marker bytes.
        Dim info As Byte() = New UTF8Encoding(True).GetBytes(value)
        fs.Write(info, 0, info.Length)
    End Sub


    ''' <summary>
    ''' Prepends zeros until the text has two characters. The month and day integers reach it
    ''' through implicit conversion, so 7 becomes "07" and 12 stays "12".
    ''' </summary>
    Private Function fuelleNull2(ByVal wert As String)
        Try
            While wert.Length < 2
                wert = "0" & wert
            End While

        Catch ex As Exception

        End Try
        Return wert
    End Function

    Public Sub schreibeError(ByVal inpuText As String)
        If FormEmail.TextBox4.Text = "" Or inpuText = "" Then
            Exit Sub
        End If
        Dim Pfad As String = FormEmail.TextBox4.Text

        Try

            If Pfad.Substring(Pfad.Length - 1) <> "\" Then
                Pfad = Pfad & "\"
            End If
            ' Errors go into an "error" subfolder of the same root, in a file named with the same
            ' date pattern.
            Pfad = Pfad & "error\"

            Dim DI2 As New IO.DirectoryInfo(Pfad)
            If DI2.Exists = False Then
                DI2.Create()

            End If
            zeit = Now
            nameProtokoll = DI2.FullName & "webcam_error" & zeit.Year & "_" & fuelleNull2(zeit.Month) & "_" & fuelleNull2(zeit.Day) & ".txt"


            Dim fs As New FileStream(nameProtokoll, FileMode.Append)
            AddText(fs, Now.ToString & "_" & inpuText & vbNewLine)
            fs.Close()
        Catch ex As Exception
            MsgBox("Fehler bei Protokoll" & ex.Message)
        End Try

    End Sub
    Public Property ThisProperty() As Integer
        Get
            ' Both accessors throw ObjectDisposedException once Dispose has run.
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
        ' The flag is set on every call, so CheckIfDisposed fails from then on.
        Me.disposed = True
    End Sub

#End Region

End Class
