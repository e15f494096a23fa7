''' <summary>
''' Keeps one page of FormEmail's settings (URL, protocol path, live-image path and rate, alarm
''' image counts and sensitivity) in sync with the file webcam_ge.ini and lists the form's tab pages
''' in ComboBox1. loadGE reads the file into FormEmail.listeGE, restores the counter entry and lets
''' class_schreibe_combobox refill four group boxes from that list. saveGE writes the same controls
''' back as one pipe-separated "name=value|" string and then forwards the values to FormEmail.saveGE
''' through zoGE. checkGEFelder tests the same seven fields that zoGE forwards. All state is shared
''' through FormEmail; the class itself only holds the tab list and a disposed flag.
''' </summary>
Public Class class_erstelle_combobox_seite1
    Implements IDisposable
    Private bs As BindingSource
    ''' <summary>
    ''' Never cleared, so a second call to erstelleBox lists every tab twice.
    ''' </summary>
    Private tabSeiten As New List(Of class_tabSeite)

    Public Sub erstelleBox()
        For ii As Integer = 0 To FormEmail.TabControl1.TabCount - 1
            tabSeiten.Add(New class_tabSeite(FormEmail.TabControl1.TabPages(ii).Text, ii))
        Next

        ' Binding the combo box to class_tabSeite objects requires them to expose Text and Index,
        ' which DisplayMember and ValueMember name below.
        bs = New BindingSource(tabSeiten, Nothing)
        FormEmail.ComboBox1.DataSource = bs
        FormEmail.ComboBox1.DisplayMember = "Text"
        FormEmail.ComboBox1.ValueMember = "Index"
    End Sub
    Public Sub zoGE(ByVal ProtokollSchreiben As Boolean)
        With FormEmail
            .saveGE.save("vorgabe_url", .TextBox1.Text)
            .saveGE.save("vorgabe_pfad_protokoll", .TextBox4.Text)
            .saveGE.save("vorgabe_livebild_pfad_bilder", .TextBox3.Text)
            .saveGE.save("vorgabe_livebild_anzahl_bilder_sekunde", .Label53.Text)
            .saveGE.save("vorgabe_alarm_anzahl_bilder", .ComboBox2.Text)
            .saveGE.save("vorgabe_alarm_anzahl_bilder_sekunde", .ComboBox3.Text)
            .saveGE.save("vorgabe_alarm_empfindlichkeit", .Label52.Text)

        End With
    End Sub
    ''' <summary>
    ''' Reads Text and Name by late binding, so wertNew must be a control-like object; for example,
    ''' with wertOld "5", a control Label53 showing "7" and the flag set, it logs "wert Label53 von
    ''' 5 auf 7 geändert". In every case it returns the new text.
    ''' </summary>
    Private Function vergleichUndSpeicher(ByVal wertOld As Object, ByVal wertNew As Object, ByVal pp As class_write_protokoll, ByVal ProtokollSchreiben As Boolean)
        If wertOld <> wertNew.text And ProtokollSchreiben Then
            pp.schreibeProtokoll("wert " & wertNew.Name & " von " & wertOld & " auf " & wertNew.text & " geändert")
        End If
        Return wertNew.text
    End Function
    Public Sub loadGE()
        Dim sr As New class_save_read
        Dim txt As String = sr.leseIniKomplett("webcam_ge.ini")

        Dim ss As New class_schreibe_combobox
        ss.schreibeListe(FormEmail.listeGE, txt)


        ' Both "counter" and "count" must be in the file; the entry is keyed by the counter value
        ' and holds the count.
        If FormEmail.listeGE.IndexOfKey("counter") > -1 Then
            FormEmail.counter.Add(FormEmail.listeGE("counter"), FormEmail.listeGE("count"))
        End If

        ss.schreibeBox(FormEmail.listeGE, FormEmail.GroupBox6)
        ss.schreibeBox(FormEmail.listeGE, FormEmail.GroupBox7)
        ss.schreibeBox(FormEmail.listeGE, FormEmail.GroupBox4)
        ss.schreibeBox(FormEmail.listeGE, FormEmail.GroupBox5)

    End Sub
    ''' <summary>
    ''' Returns False if any of the seven fields is empty; the warning dialog appears only when
    ''' anzeigeMeldung is True.
    ''' </summary>
    Public Function checkGEFelder(ByVal anzeigeMeldung As Boolean) As Boolean
        Dim ge_vollstaendig As Boolean = True
        With FormEmail
            If .TextBox1.Text = "" Then ge_vollstaendig = False
            If .TextBox4.Text = "" Then ge_vollstaendig = False

            If .TextBox3.Text = "" Then ge_vollstaendig = False
            If .Label53.Text = "" Then ge_vollstaendig = False

            If .ComboBox2.Text = "" Then ge_vollstaendig = False
            If .ComboBox3.Text = "" Then ge_vollstaendig = False
            If .Label52.Text = "" Then ge_vollstaendig = False
        End With
        If Not ge_vollstaendig Then
            If Not anzeigeMeldung Then Return False
            Dim cc As New class_message_dialog()
            cc.achtung("Bitte füllen Sie alle Felder aus.")
            Return False

        End If
        Return True
    End Function
    Public Sub saveGE()
        Try
            Dim txt As String = ""
            ' The loop keeps only the last key enumerated, so just one counter entry is ever
            ' written to the file.
            If FormEmail.counter.Count > 0 Then
                For Each mykey As String In FormEmail.counter.Keys
                    txt = mykey
                Next

            End If

            Dim counterWert As String = ""
            If FormEmail.counter.Count > 0 Then
                ' Example: counter {"abc" → 3} gives "counter=abc|count=3|".
                counterWert = "counter=" & txt & "|" & "count=" & FormEmail.counter(txt).ToString & "|"
            End If
            ' Keys are the control names; RadioButton values are written as "True" or "False".
            txt = (counterWert & _
            "TextBox1=" & FormEmail.TextBox1.Text & "|" & _
            "TextBox4=" & FormEmail.TextBox4.Text & "|" & _
            "TextBox3=" & FormEmail.TextBox3.Text & "|" & _
            "Label53=" & FormEmail.Label53.Text & "|" & _
            "ComboBox2=" & FormEmail.ComboBox2.Text & "|" & _
                "ComboBox3=" & FormEmail.ComboBox3.Text & "|" & _
            "Label52=" & FormEmail.Label52.Text & "|" & _
                "ComboBox1=" & FormEmail.ComboBox1.Text & "|" & _
               "RadioButton1=" & FormEmail.RadioButton1.Checked & "|" & _
               "RadioButton2=" & FormEmail.RadioButton2.Checked & "|" _
            )

            Dim sr As New class_save_read
            sr.schreibeIniKomplett("webcam_ge.ini", txt)
            ' Runs only after the file is written; any exception from either step is logged to the
            ' protocol with the prefix "F seite1 saveGE" rather than shown to the user.
            zoGE(True)
        Catch ex As Exception
            Dim pp As New class_write_protokoll
            pp.schreibeProtokoll("F seite1 saveGE " & ex.Message)
        End Try
    End Sub

    Private ThisPropertyValue As Integer

    Public Property ThisProperty() As Integer
        Get
            ' Throws ObjectDisposedException once Dispose has run.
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
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub

    Protected Overloads Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            ' All managed and unmanaged resources would be released  
            If disposing Then
            End If 'End disposing statement
            ' Call the overriden version of the Finalize metehod
            MyBase.Finalize()

        End If 'End Not disposed

        ' Set on every call, so repeated Dispose calls skip the release block.
        disposed = True

    End Sub 'Dispose End


    Public Sub CheckIfDisposed()
        ' The Objects Disposed property is checked, if the object is already disposed, System.ObjectDisposedException will be thrown
        If Me.disposed Then Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")

    End Sub 'End CheckIfDisposed

    Private disposed As Boolean = False
End Class
