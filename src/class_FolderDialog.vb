Imports System.IO

''' <summary>
''' Only the currently selected folder moves between the dialog and the text box; no files are read
''' here.
''' </summary>
Public Class class_FolderDialog

    ''' <summary>
    ''' The dialog opens at the path already in tb when tb is not empty, and tb is overwritten only
    ''' when the user confirms with OK and the folder passes the check below; otherwise tb keeps its
    ''' text.
    ''' </summary>
    Sub holePfad(ByVal tb As TextBox)

        Dim selectFolderDialog As New FolderBrowserDialog
        With selectFolderDialog
            If tb.Text <> "" Then .SelectedPath = tb.Text
            Dim result As DialogResult = .ShowDialog()

            If result = DialogResult.OK Then
                Dim folder As String = selectFolderDialog.SelectedPath
                Try

                    ' The match is case-sensitive and finds "C:\Windows" anywhere in the path, so
                    ' "C:\Windows\Temp" is refused, while the root test refuses only exactly
                    ' "C:\".
                    If (folder = "C:\") Or (folder.IndexOf("C:\Windows") > -1) Then
                        MsgBox("Bitte wählen Sie ein anderes Verzeichnis." & vbNewLine & _
                                "Root C:\ und Verzeichnisse unter C:\Windows" & vbNewLine & _
                                "sind aus Sicherheitsgründen nicht erlaubt.")

                    Else
                        tb.Text = folder
                    End If

                Catch Ex As Exception
                    MessageBox.Show("An error occurred while attempting to load the file. The error is:" _
                       + Environment.NewLine + Ex.ToString() _
                       + Environment.NewLine)
                End Try
            End If
        End With
    End Sub
End Class
