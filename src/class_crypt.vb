Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Security.Cryptography.DES
Public Class class_crypt
    Implements IDisposable

    Public Function crypt_decrypt(ByVal check As String, ByVal Wort As String, ByVal check2 As Boolean)
        If check = "crypt" Then
            Return crypt(Wort)
        ElseIf check = "decrypt" Then
            Return decrypt(Wort)
        End If
        Return ""

    End Function


    Public Function Crypt(ByVal str As String) As String
        If (str.Length = 0) Then Return ""
        Try
            Dim ch As Char
            Dim a As Integer, result As String = String.Empty
            Dim c() As Char = str.ToCharArray
            With New Random
                Dim b = .Next(0, 256)
                For Each ch In c
                    a = Asc(ch)

                    result &= Chr(a Xor b) & "\"
                Next

                result &= b.ToString
            End With
            Return result
        Catch ex As Exception
            WindowsApplication1.FormEmail.anzeige_ListBox2_error("f crypt Crypt:" & ex.Message)
        End Try
        Return ""
    End Function

    Public Function Decrypt(ByVal str As String) As String
        Dim codiert As String()
        If (str.IndexOf("\") = -1) Or (str.Length = 0) Then Return ""
        Try
            Dim ch As Char
            Dim a As Integer, result As String = String.Empty
            Dim b As Integer = Int32.Parse(str.Substring(str.LastIndexOf("\") + 1))
            str = str.Substring(0, str.LastIndexOf("\"))
            ' Every coded character is followed by one "\" and may be a "\" itself: it stands at every
            ' second place.
            codiert = str.Where(Function(c, i) i Mod 2 = 0).Select(Function(c) c.ToString).ToArray()


            For Each ch In codiert
                a = Asc(ch)
                result &= Chr(a Xor b)
            Next

            Return result
        Catch ex As Exception
            WindowsApplication1.FormEmail.anzeige_ListBox2_error("f crypt Decrypt:" & ex.Message)
        End Try
        Return ""
    End Function

    Public Function crypt_decrypt2(ByVal check As String, ByVal Wort As String, ByVal check2 As Boolean)
        If (check <> "crypt") And (check <> "decrypt") Then Return ""

        Dim sr As StreamReader, sw As StreamWriter, crm As CryptoStream

        Try
            'erstellt ein crypt-Objekt
            With DES.Create()
                .Key = Encoding.Default.GetBytes("KEY_HERE")
                .IV = Encoding.Default.GetBytes("KEY_HERE")
                'here we will encrypt the string
                Dim encrypt = .CreateEncryptor

                'this memory stream will hold the encrypted byte array
                Dim ms As New MemoryStream

                'this stream tranforms and copy stream using cryptographic transformation
                crm = New CryptoStream(ms, encrypt, CryptoStreamMode.Write)

                If check = "crypt" Then


                    'make the writer copy stream so we can write something on it
                    sw = New StreamWriter(crm)

                    'then we write the password to the streamwriter which is connected to the crypto stream
                    sw.WriteLine(Wort)

                    sw.Close()

                    'ms (memorystream) now holds the encrypted byte array of the password hence
                    'we will return it as string
                    ' Base64 keeps every byte of the cipher text, also line breaks, on the one line written.
                    Dim encStr As String = Convert.ToBase64String(ms.ToArray())
                    If check2 Then
                        sw = New StreamWriter("webcam_ge.ini")
                        sw.WriteLine(encStr)
                        sw.Close()
                    End If
                    ms = Nothing
                    Return encStr
                End If

                If check = "decrypt" Then
                    If check2 Then
                        sr = New StreamReader("webcam_ge.ini")
                        Wort = sr.ReadLine()
                        sr.Close()
                    End If

                    'and now we decrypt
                    Dim decrypt = .CreateDecryptor
                    'this memory stream will hold the password
                    ms = New MemoryStream(Convert.FromBase64String(Wort))

                    'the decrypted password will be stored in this stream
                    crm = New CryptoStream(ms, decrypt, CryptoStreamMode.Read)

                    Dim decStrR As New StreamReader(crm)

                    'the decrypted password is then stored to decstr from the streamreader which in turn 
                    'had gotten it from the cryptostream
                    Dim decStr As String = decStrR.ReadLine()
                    decStrR.Close()
                    ms = Nothing
                    Return decStr
                End If

            End With
        Catch ex As Exception
            WindowsApplication1.FormEmail.anzeige_ListBox2_error("f crypt crypt_decrypt2:" & ex.Message)

        End Try

        Return "" 'in case of any exception return empty string

    End Function


    Public Function VernamCode(ByVal sOriginal As String, ByVal sPassword As String) As String
        'Verschlüsseln:  Str = Vernam(Wort, CodeWort)
        'Entschlüsselung:Wort = Vernam(Str, CodeWort)
        Dim iCode As Long, iOriginal As Byte
        Dim iPassword As Byte, sCode As String
        Dim lIndex As Long
        If sPassword = "" Or sOriginal = "" Then
            VernamCode = ""
        Else
            VernamCode = ""
            sCode = ""
            iCode = 1
            For lIndex = Len(sPassword) + 1 To Len(sOriginal)
                sPassword = sPassword + Mid(sPassword, iCode, 1)
                iCode = iCode + 1
                If iCode > Len(sPassword) Then iCode = 1
            Next ' mit wiederholten Passwort so lange Verlängern, bis es so lang ist wie Text
            iCode = 1
            For lIndex = 1 To Len(sPassword)
                sCode = sCode + Chr(Asc(Mid(sPassword, lIndex, 1)) - iCode)
                iCode = iCode + 1
                If iCode = 29 Then iCode = 1
            Next ' sCode erzeugen
            For lIndex = 1 To Len(sOriginal)
                iOriginal = Asc(Mid(sOriginal, lIndex, 1))
                iPassword = Asc(Mid(sCode, lIndex, 1))
                If iOriginal = iPassword Then
                    ' Chr und Asc haben gleiche Wirkung
                    VernamCode = VernamCode + Chr(iOriginal)
                Else
                    VernamCode = VernamCode + Chr(iOriginal Xor iPassword)
                End If
            Next
        End If
    End Function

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

        disposed = True

    End Sub 'Dispose End


    Public Sub CheckIfDisposed()
        ' The Objects Disposed property is checked, if the object is already disposed, System.ObjectDisposedException will be thrown
        If Me.disposed Then Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")

    End Sub 'End CheckIfDisposed

    Private disposed As Boolean = False
End Class
