''' <summary>
''' Holds a tab page's text and index as two strings, which are read and replaced through the Text
''' and Index properties.
''' </summary>
Public Class class_tabSeite
    ''' <summary>
    ''' Both arguments arrive as Object and are converted to String on assignment, so an index of 3
    ''' is stored as "3".
    ''' </summary>
    Sub New(ByVal textI As Object, ByVal indexI As Object)
        seitenText = textI
        seitenIndex = indexI
    End Sub
    Private seitenText As String
    Private seitenIndex As String

    Public Property Text() As String
        Get
            Return seitenText
        End Get
        Set(ByVal value As String)
            seitenText = value
        End Set
    End Property

    Public Property Index() As String
        Get
            Return seitenIndex
        End Get
        Set(ByVal value As String)
            seitenIndex = value
        End Set
    End Property
End Class
