' Holds the form-wide state of FormEmail as fields and supplies its constructor and disposal. Most
' of the state sits in public SortedList fields and class_save_variable objects, which are created
' along with the form object, next to flags, counters and layout values. The constructor then
' builds the designer controls, and Dispose releases the designer's component container before
' handing off to the base Form.
Imports System.Net.Mail
Partial Public Class FormEmail
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Public checkStart As Boolean = False
    Public bildAktuell As Integer = 1
    ''' <summary>
    ''' Each SortedList is created empty when the form object is built, so it is not Nothing until
    ''' something reassigns it.
    ''' </summary>
    Public arrayExpandet As New SortedList
    Public arrayExpandetAfter As New SortedList
    Public arrayChecked As New SortedList
    Public arrayUnterChecked As New SortedList
    Public arrayNewWatch As New SortedList
    Public anzahlMinus As New SortedList
    Public anzahlMinusErfasst As New SortedList
    Public arrayGruppeErfasst As New SortedList
    Public arrayGruppeGesamt As New SortedList
    Public arrayGruppeNode As New SortedList
    Public arrayGruppeBlau As New SortedList
    Public Timer2_simulator As Boolean = False
    Public listeGE As New SortedList
    Public listeFormularEmail As New SortedList
    Public listeFormularFTP As New SortedList
    Public listeFormularEmail_zp As New SortedList
    Public listeFormularFTP_zp As New SortedList
    Public listeFormular_aufz_zp As New SortedList
    Public listeGrundeinstelungZP As New SortedList
    Public listeZP As New SortedList
    Public vorgabe_password As String = "hallo"
    Public Aufz_aktiv As Boolean = False

    Dim resiz As Boolean = False
    Dim save_pos_label1 As Double = 53
    Dim save_pos_label2 As Double = 30
    Public camera_ln As String = ""
    Public camera_lp As String = ""
    Public camera_ohneKennwort As Boolean = False
    Dim VBilder As Integer = 1000
    ''' <summary>
    ''' Each of these fields gets its own class_save_variable instance, so none of them shares an
    ''' object with another.
    ''' </summary>
    Public saveGE As New class_save_variable
    Public saveEmail As New class_save_variable
    Public saveFTP As New class_save_variable
    Public saveGEZP As New class_save_variable
    Public saveEamilZP As New class_save_variable
    Public saveFTPZP As New class_save_variable
    Public saveAufzZP As New class_save_variable
    Private untererAbstand As Integer = 0
    Private rechterAbstand As Integer = 0
    Private mindesBreiteTabControll As Integer = 0
    Private mindesHoeheTabControll As Integer = 0
    Private cBegin As Integer = 0
    Private oldTabControllIndex As Integer = 0
    Public counter As New SortedList
    Private anzeigeListbox As Boolean = True
#Region " Windows Form-Designer generierter Code "

#End Region

    ''' <summary>
    ''' Field initializers have already run before InitializeComponent, so designer code may read
    ''' these fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is disposed even if disposing the components
        ' throws.
        Try
            ' When disposing is False the container is left alone and only the base class is
            ' called.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
