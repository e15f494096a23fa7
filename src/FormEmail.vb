' Declares the state of a Windows Forms window. It holds the controls and components that make up
' the window, a set of timers, a file system watcher, a tray icon, public fields whose values last
' as long as the form instance, and two user32.dll functions for showing and reparenting native
' windows. The DesignerGenerated attribute marks the class as generated by the Windows Forms
' designer. The controls are declared WithEvents, so any method with a Handles clause is wired to
' each control stored in its field.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormEmail
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field rewires its Handles handlers on every assignment: storing a new
    ''' control detaches them from the old one and attaches them to the new one, and storing Nothing
    ''' detaches them. Friend access lets any code in the same assembly read or replace these
    ''' controls.
    ''' </summary>
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox5 As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents emailbilder As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents emailinhalt As System.Windows.Forms.TextBox
    Friend WithEvents labelbox2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents emailbetreff As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents emailport As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' di_von, di_bis, mo_von and mo_bis are ComboBoxes and are separate from the CheckBoxes that
    ''' share their prefixes; the CheckBoxes are declared further down.
    ''' </summary>
    Friend WithEvents di_bis As System.Windows.Forms.ComboBox
    Friend WithEvents di_von As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents mo_bis As System.Windows.Forms.ComboBox
    Friend WithEvents mo_von As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents mi As System.Windows.Forms.CheckBox
    Friend WithEvents d As System.Windows.Forms.CheckBox
    Friend WithEvents fr As System.Windows.Forms.CheckBox
    Friend WithEvents sa As System.Windows.Forms.CheckBox
    Friend WithEvents so As System.Windows.Forms.CheckBox
    Friend WithEvents di As System.Windows.Forms.CheckBox
    Friend WithEvents mo As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Button_aktuallisieren As System.Windows.Forms.Button
    Friend WithEvents Button_loeschen As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ImageList1 and ImageList2 are components, not controls, so they own image resources but have
    ''' no place in the layout.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' These are System.Windows.Forms timers, which raise Tick on the UI thread. Their handlers can
    ''' change controls directly, and a slow handler delays the next tick rather than running
    ''' alongside it.
    ''' </summary>
    Friend WithEvents timer_start As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents IpwebcamanzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgrammBeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents checkZP As System.Windows.Forms.Timer
    Friend WithEvents checkIP As System.Windows.Forms.Timer
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A NotifyIcon stays in the tray until it is hidden or disposed; if neither happens, the icon
    ''' lingers after the process exits until the pointer passes over it.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents countZeit As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Unless SynchronizingObject is set, FileSystemWatcher raises its events on thread-pool
    ''' threads, so a handler must marshal to the UI thread before it touches any control.
    ''' </summary>
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents timer_loginFenster As System.Windows.Forms.Timer
    Friend WithEvents Button19 As System.Windows.Forms.Button

#Region "Deklaration Globaler Variablen"

    ''' <summary>
    ''' Each Image holds GDI+ resources, and storing a new image here without disposing the old one
    ''' keeps those resources alive until finalization.
    ''' </summary>
    Public myIm1 As Image
    Public myIm2 As Image
    Public PfadDir As String

    ''' <summary>
    ''' A non-generic SortedList keeps its keys ordered by their comparer, and Add throws
    ''' ArgumentException on a duplicate key or a Nothing key. The field is Nothing until something
    ''' assigns a list.
    ''' </summary>
    Public arrayNodes As SortedList

    ''' <summary>
    ''' These public Integers start at 0 and keep their values between calls for the life of the
    ''' form, so any code holding the form can read or overwrite them.
    ''' </summary>
    Public i As Integer
    Public c10 As Integer
    Public c2 As Integer
    Public c11 As Integer
    Public c21 As Integer
    ''' <summary>
    ''' The Boolean starts as False.
    ''' </summary>
    Public check As Boolean
    Public erg As Integer
    ''' <summary>
    ''' The field is Nothing until assigned. A DirectoryInfo caches its attributes on first access,
    ''' so Refresh is needed to see later changes on disk.
    ''' </summary>
    Public dd As System.IO.DirectoryInfo

#End Region

#Region "Eigene Variablen"



    ''' <summary>
    ''' At class level, Dim makes these fields Private. They stay Nothing until an instance is
    ''' assigned.
    ''' </summary>
    Dim cRegler1 As class_regler

    Dim cRegler2 As class_regler

    ''' <summary>
    ''' Typed as Object, this field accepts any value, and member calls on it are resolved late at
    ''' run time.
    ''' </summary>
    Public lastClick_planer As Object

    Public lastUeberschriftZP As String

    ''' <summary>
    ''' Until assigned, a Date holds its default of 1 January 0001 at midnight. Subtracting that
    ''' from Now gives a span of roughly 2,000 years, not a short elapsed time.
    ''' </summary>
    Public zeitBegin As Date

#End Region


#Region "API Deklariat"

    ''' <summary>
    ''' ShowWindow returns nonzero if the window was visible before the call and zero if it was
    ''' hidden, so its result reports the previous state, not success.
    ''' </summary>
    Private Declare Function ShowWindow Lib "user32.dll" Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal flag As Integer) As IntPtr
    ''' <summary>
    ''' SetParent returns the previous parent handle, or IntPtr.Zero on failure. Passing IntPtr.Zero
    ''' as the new parent makes the desktop the parent again.
    ''' </summary>
    Private Declare Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

    ''' <summary>
    ''' These are the standard nCmdShow values: 1 shows the window in its normal size and position,
    ''' and 3 maximizes it.
    ''' </summary>
    Private Const SW_NORMAL As Integer = 1
    Private Const SW_MAXIMIZE As Integer = 3
    ''' <summary>
    ''' The handle starts as IntPtr.Zero. ShowWindow with that handle targets no window, and
    ''' SetParent with it as the child fails.
    ''' </summary>
    Dim h As IntPtr

#End Region


#Region "Deklaration der Variablen"

#End Region


    ''' <summary>
    ''' This public counter starts at 0 and, like the other public fields, can be changed by any
    ''' code holding the form.
    ''' </summary>
    Public count As Integer

End Class
