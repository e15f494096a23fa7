''' <summary>
''' The archive tree's node registry and colours. Every node stands in FormEmail.arrayGruppeNode
''' under its TreeNode.FullPath. Paths the user has seen are painted blue and kept, "|"-separated,
''' in webcam_tree_blue.ini, which class_archiv.start reads back.
''' </summary>
Public Class tree_farbe
    Implements IDisposable

    Friend Const iniBlau As String = "webcam_tree_blue.ini"
    Private Shared gesehen As List(Of String)

    ''' <summary>
    ''' Records the node and paints it blue when its path was seen before. neu = 1 is a new picture
    ''' from the refresh, which stays red.
    ''' </summary>
    Public Sub erfasseNode(ByVal parentPath As String, ByVal fullPath As String, ByVal node As TreeNode, ByVal neu As Integer)
        If node Is Nothing Then Exit Sub
        FormEmail.arrayGruppeNode(node.FullPath) = node
        If neu = 0 And gesehenePfade().Contains(node.FullPath) Then node.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Marks the node at that path as seen: blue, and counted once in its parent folder's
    ''' arrayGruppeBlau entry.
    ''' </summary>
    Public Sub setzeFarbeNode(ByVal fullPath As String)
        If FormEmail.arrayGruppeNode.IndexOfKey(fullPath) = -1 Then Exit Sub
        CType(FormEmail.arrayGruppeNode(fullPath), TreeNode).ForeColor = Color.Blue
        If gesehenePfade().Contains(fullPath) Then Exit Sub
        Dim ordner As String = fullPath.Substring(0, fullPath.LastIndexOf("\"))
        FormEmail.arrayGruppeBlau(ordner) = CInt(FormEmail.arrayGruppeBlau(ordner)) + 1
        gesehen.Add(fullPath)
        Using cs As New class_save_read
            cs.schreibeIniKomplett(iniBlau, String.Join("|", gesehen))
        End Using
    End Sub

    Private Function gesehenePfade() As List(Of String)
        If gesehen Is Nothing Then
            Using cs As New class_save_read
                gesehen = New List(Of String)(CStr(cs.leseIniKomplett(iniBlau)).Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries))
            End Using
        End If
        Return gesehen
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
