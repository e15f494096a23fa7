' Drives a folder-and-picture TreeView rooted at the configured picture folder held in
' FormEmail.PfadDir, and keeps the form's shared path-keyed collections in step with it. Because
' the root node's text is that folder, a node's FullPath is also its path on disk. start builds
' the root with a placeholder child, and expanding a node replaces such a placeholder with the
' real subfolders and .jpg files; expanded paths are tracked so that zeigeNodes can later reapply
' expansion, check marks and blue colouring. Checked paths collect in arrayChecked, which the
' delete handler uses to remove the folders and pictures from disk and their nodes from the tree
' and from arrayGruppeNode. The refresh handler adds nodes for the paths in arrayNewWatch, marks
' them red and lowers the per-folder counts in arrayGruppeBlau.
Option Strict Off
Public Class class_archiv
    Implements IDisposable
    ''' <summary>
    ''' Scratch set of node paths for up_CheckBox1_Click and demMarkiereCheckBox. It is cleared at
    ''' the start of each click. Only the keys matter; the values are just timestamps.
    ''' </summary>
    Dim delCB As New SortedList
    ''' <summary>
    ''' Walks upward from the node until it reaches the root path and reports whether any node
    ''' passed on the way, including the root, is checked. The start node's own state is ignored, so
    ''' the root itself gives False. The node must lie inside the root's subtree, because the climb
    ''' stops only on the root path.
    ''' </summary>
    Private Function checkParentCheckbox(ByVal inputNode As Object)
        Dim knoten As System.Windows.Forms.TreeNode = inputNode
        Dim gefunden As Boolean = False
        While knoten.FullPath <> FormEmail.PfadDir
            knoten = knoten.Parent
            If knoten.Checked = True Then
                gefunden = True
            End If
        End While
        Return gefunden
    End Function
    ''' <summary>
    ''' Checks every direct child but descends only into expanded children, so collapsed branches
    ''' keep their current state. Setting Checked raises the tree's AfterCheck event for each child
    ''' it changes.
    ''' </summary>
    Private Sub markiereUnterCheckboxen(ByVal node As TreeNode)
        For i = 0 To node.Nodes.Count - 1
            node.Nodes.Item(i).Checked = True
            If node.Nodes.Item(i).IsExpanded = True Then
                Call markiereUnterCheckboxen(node.Nodes.Item(i))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Handles a check-state change. A checked node also checks its expanded descendants. A checked
    ''' non-root node is stored in arrayChecked with its parent's path, and an unchecked node is
    ''' removed from it. The root is never stored: checking it only shows a warning, or it is
    ''' unchecked again when it has no children. That uncheck comes back as an uncheck event and
    ''' only calls entferneCheck, which finds nothing to remove.
    ''' </summary>
    Sub up_AfterCheck(ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim str_treeNodeParent_fullFath As String = ""
        ' Only the root has no parent; its parent path stays an empty string.
        If e.Node.Parent Is Nothing Then
        Else
            str_treeNodeParent_fullFath = e.Node.Parent.FullPath
        End If
        If e.Node.Checked = True Then
            If e.Node.IsExpanded = True Then
                Call markiereUnterCheckboxen(e.Node)
            End If
            If e.Node.FullPath = FormEmail.PfadDir Then
                If e.Node.Nodes.Count = 0 Then
                    MsgBox("Es sind keine Unterordner vorhanden, welche Sie löschen können.")
                    e.Node.Checked = False
                Else
                    MsgBox("Hiermit löschen Sie alle vorhandenen Bilder.")
                End If

                Exit Sub
            End If

            Call hinzufuegenCheck(e.Node.FullPath, str_treeNodeParent_fullFath)

            Exit Sub
        End If
        Call entferneCheck(e.Node.FullPath)
    End Sub
    ''' <summary>
    ''' Removes the path only if it is present, so unchecking a node that was never recorded (such
    ''' as the root) does nothing.
    ''' </summary>
    Private Sub entferneCheck(ByVal wert As Object)
        If FormEmail.arrayChecked.IndexOfKey(wert) > -1 Then
            FormEmail.arrayChecked.Remove(wert)
        End If
    End Sub
    ''' <summary>
    ''' Each path is stored at most once. A second check of the same node keeps the parent path
    ''' stored the first time.
    ''' </summary>
    Private Sub hinzufuegenCheck(ByVal wert As Object, ByVal wert2 As Object)
        If FormEmail.arrayChecked.IndexOfKey(wert) = -1 Then
            FormEmail.arrayChecked.Add(wert, wert2)
        End If
    End Sub
    Public Function gebeHauptPfad2()
        Return FormEmail.PfadDir
    End Function
    ''' <summary>
    ''' Rebuilds the tree from the configured picture folder and then re-expands the stored "blue"
    ''' paths. Nothing happens while TextBox3 is empty. Any failure is reported to the form's error
    ''' list, not thrown.
    ''' </summary>
    Sub start()
        If FormEmail.TextBox3.Text = "" Then
            Exit Sub
        End If
        FormEmail.setztAnzeige(False)
        Try

            FormEmail.PfadDir = FormEmail.saveGE.load("vorgabe_livebild_pfad_bilder")
            Call legeRootAn()
            Dim blauePfade As String = ""
            Using cs As New class_save_read
                blauePfade = cs.leseIniKomplett(tree_farbe.iniBlau)
            End Using
            ' Expanding the root raises AfterExpand, which swaps the root's placeholder for the
            ' real first level before the stored paths are walked.
            FormEmail.TreeView1.Nodes(0).Expand()
            ' The ini content is a "|"-separated list of full paths; each one is also shown in
            ' ListBox1.
            Dim arrayDerBaumErweiterungNodes() As String = blauePfade.Split("|")
            For Each VonNode_FullPath As String In arrayDerBaumErweiterungNodes
                FormEmail.ListBox1.Items.Add(VonNode_FullPath)
                Dim arrayNode_part_FullPathExp As String() = VonNode_FullPath.Split("\")
                Dim teilPfad As String = ""
                ' Builds the prefixes from short to long. For example, C:\a\b gives C:, then C:\a,
                ' then C:\a\b. Each ancestor is therefore expanded, and its children loaded,
                ' before the next deeper prefix is looked up in arrayGruppeNode.
                For Each teil As String In arrayNode_part_FullPathExp

                    teilPfad &= If(teilPfad = "", "", "\") & teil
                    If FormEmail.arrayGruppeNode.IndexOfKey(teilPfad) > -1 Then
                        FormEmail.arrayGruppeNode.Item(teilPfad).Expand()
                    Else
                        ' A prefix with no registered node only gets a new node that is never
                        ' added to the tree, so the visible tree does not change.
                        Dim tempNodes As New TreeNode(teilPfad)
                        Try
                            tempNodes.Expand()
                        Catch ex As Exception

                        End Try

                    End If
                Next
            Next

        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv start:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the tree and creates the root. The root's key and text are both PfadDir, with image
    ''' 0 normally and image 5 when selected, and the root is registered in arrayGruppeNode. The
    ''' placeholder child carries the same text. Its FullPath therefore ends in the same segment as
    ''' the root's; with PfadDir C:\a both end in "a", which is how up_AfterExpand recognises an
    ''' unloaded node.
    ''' </summary>
    Private Sub legeRootAn()
        FormEmail.TreeView1.Nodes.Clear()
        Dim rootnode As TreeNode = FormEmail.TreeView1.Nodes.Add(FormEmail.PfadDir, FormEmail.PfadDir, 0, 5)
        rootnode.ForeColor = Color.Red

        FormEmail.arrayGruppeNode.Add(FormEmail.PfadDir, rootnode)
        rootnode.Nodes.Add(FormEmail.PfadDir, FormEmail.PfadDir, 0, 5)
        rootnode.Expand()
    End Sub
    ''' <summary>
    ''' Fills a node with the contents of the folder pfad: first its subfolders, then its .jpg
    ''' files. Each part has its own Try, so a folder whose subfolders cannot be listed still gets
    ''' its pictures.
    ''' </summary>
    Private Sub schreibeTree(ByVal obj As TreeNode, ByVal pfad As String, ByVal woher As String)
        Try
            Dim objInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(pfad)
            Dim knoten As TreeNode
            Dim icon() As Integer
            For Each di As System.IO.DirectoryInfo In objInfo.GetDirectories
                icon = ZuordnungSymbole(di.Name)
                knoten = obj.Nodes.Add(di.Name, di.Name, icon(0), icon(1))
                ' A folder loaded under a checked parent starts checked, and its path is recorded
                ' in arrayUnterChecked with the time.
                If obj.Checked = True Then
                    knoten.Checked = True
                    FormEmail.arrayUnterChecked.Add(knoten.FullPath, Now())
                End If
                ' The placeholder child has the folder's own name, so the folder shows an expand
                ' button and is read from disk only when first opened.
                knoten.Nodes.Add(di.Name, di.Name, icon(0), icon(1))
                Using q As New tree_farbe
                    q.erfasseNode(pfad, di.FullName, knoten, 0)
                End Using

            Next
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv schreibeTree:" & ex.Message)
        End Try
        ' dateien
        Try
            Dim objInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(pfad)
            Dim knoten As TreeNode

            ' Picture nodes use image 3 and selected image 4 and get no placeholder. A picture
            ' already present under the same key is not added again.
            For Each di As System.IO.FileInfo In objInfo.GetFiles("*.jpg")
                If obj Is Nothing Then
                    If FormEmail.TreeView1.Nodes.IndexOfKey(di.Name) = -1 Then
                        knoten = FormEmail.TreeView1.Nodes.Add(di.Name, di.Name, 3, 4)
                    End If
                Else
                    If obj.Nodes.IndexOfKey(di.Name) = -1 Then knoten = obj.Nodes.Add(di.Name, di.Name, 3, 4)
                End If

                Using q As New tree_farbe
                    q.erfasseNode(pfad, di.FullName, knoten, 0)
                End Using

            Next

        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv schreibeTree:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the normal and selected image index for a node from the length of its name alone. A
    ''' 20-character name gives 3 and 4, an 11-character name gives 2 and 4, and any other name
    ''' gives 0 and 5; for example, "2019" gives 0 and 5. The array has three slots, but callers
    ''' read only the first two.
    ''' </summary>
    Private Function ZuordnungSymbole(ByVal name As String)
        Dim symbole(2) As Integer
        Select Case name.Length
            Case Is = 20
                symbole(0) = 3
                symbole(1) = 4
            Case Is = 11
                symbole(0) = 2
                symbole(1) = 4
            Case Else
                symbole(0) = 0
                symbole(1) = 5
        End Select
        Return symbole
    End Function

    ''' <summary>
    ''' The list is late-bound (Option Strict Off), so any object with an Items collection is
    ''' accepted. The text is always appended.
    ''' </summary>
    Private Sub schreibeListBox(ByVal inputObj As Object, ByVal inputText As Object)
        If inputObj.Items.Count > 20 Then
        End If
        inputObj.Items.Add(inputText)

    End Sub

    ''' <summary>
    ''' Forgets a collapsed node in arrayExpandet, so zeigeTree will not reopen it.
    ''' </summary>
    Sub up_AfterCollapse(ByVal e As System.Windows.Forms.TreeViewEventArgs)

        If FormEmail.arrayExpandet.IndexOfKey(e.Node.FullPath) > -1 Then
            FormEmail.arrayExpandet.Remove(e.Node.FullPath)
        End If
    End Sub

    ''' <summary>
    ''' Records the expanded path, then loads the node's contents the first time it opens. Later
    ''' expansions only reapply the stored state through zeigeNodes.
    ''' </summary>
    Sub up_AfterExpand(ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Try
            If FormEmail.arrayExpandet.IndexOfKey(e.Node.FullPath) = -1 Then
                FormEmail.arrayExpandet.Add(e.Node.FullPath, Now())
            End If
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv AfterExpand:" & ex.Message)
        End Try
        Dim pfad As String = e.Node.FullPath
        pfad = pfad.Substring(pfad.LastIndexOf("\") + 1)
        ' The node has at least one child here, because the placeholder or the loaded children
        ' give it one.
        Dim pfadUnter As String = e.Node.Nodes(0).FullPath
        pfadUnter = pfadUnter.Substring(pfadUnter.LastIndexOf("\") + 1)
        ' If the last segments match, the first child is the placeholder. For example, C:\a\x with
        ' first child C:\a\x\x gives "x" = "x", so the children are cleared and read from disk. A
        ' loaded first child C:\a\x\y gives "y", so only the display state is refreshed.
        If pfad = pfadUnter Then
            e.Node.Nodes.Clear()

            Call schreibeTree(e.Node, e.Node.FullPath, "2")
        Else
            Call zeigeNodes(e.Node)
        End If
        Exit Sub

    End Sub
    ''' <summary>
    ''' Reacts to a selection only on nodes deep enough in the tree. It sends a path to the Client
    ''' with Timer1 paused, colours the node blue, and for folders loads the children if needed and
    ''' lets tree_farbe colour them.
    ''' </summary>
    Sub up_AfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' The minimum length grows with the length of the configured picture path. With a
        ' 20-character setting the minimum is 46; with a 30-character setting it is 56.
        If e.Node.FullPath.Length < 46 + (FormEmail.saveGE.load("vorgabe_livebild_pfad_bilder").Length - 20) Then
            Exit Sub
        End If
        FormEmail.Timer1.Enabled = False
        ' Only two depths below the TextBox3 path, 26 and 47 characters longer, send anything. For
        ' the deeper one, the path is cut back to the 26-longer ancestor, so both depths send the
        ' same path.
        If e.Node.FullPath.Length - FormEmail.TextBox3.Text.Length = 26 Or e.Node.FullPath.Length - FormEmail.TextBox3.Text.Length = 47 Then
            If e.Node.FullPath.Length - FormEmail.TextBox3.Text.Length = 47 Then
                Dim pfadSerie As String = e.Node.FullPath.Substring(0, FormEmail.TextBox3.Text.Length + 26)
                Using q As New Client
                    q.uebertrageWerte(9300, pfadSerie)
                End Using
            Else
                Using q As New Client
                    q.uebertrageWerte(9300, e.Node.FullPath)
                End Using
            End If

        End If
        FormEmail.Timer1.Enabled = True
        e.Node.ForeColor = Color.Blue

        Dim bz As Integer = 0
        ' A selected picture stops here. Only folders go on to load and colour their children.
        Dim file1 As New System.IO.FileInfo(e.Node.FullPath)
        If file1.Exists Then
            Exit Sub
        End If
        Dim pfad As String = e.Node.FullPath
        pfad = pfad.Substring(pfad.LastIndexOf("\") + 1)
        If e.Node.Nodes.Count = 0 Then
            MsgBox("no Image")
        Else
            Dim pfadUnter As String = e.Node.Nodes(0).FullPath
            pfadUnter = pfadUnter.Substring(pfadUnter.LastIndexOf("\") + 1)
            ' Expand raises AfterExpand, which loads the folder from disk in place of the
            ' placeholder. The Collapse then closes it again, so selecting a folder fills it
            ' without leaving it open.
            If pfad = pfadUnter Then
                e.Node.Expand()
                e.Node.Collapse()
            End If
            Try
                For bz = 0 To e.Node.Nodes.Count - 1
                    Using q As New tree_farbe
                        q.setzeFarbeNode(e.Node.Nodes.Item(bz).FullPath)
                    End Using
                Next
            Catch ex As Exception
                FormEmail.anzeige_ListBox2_error("f archiv AfterSelect:" & ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Counts a path only once, using the timestamps in anzahlMinusErfasst, which nothing here
    ''' clears. Each new path adds 1 to the counter of its containing folder. For example, new
    ''' pictures C:\a\b\c.jpg and C:\a\b\d.jpg leave anzahlMinus("C:\a\b") = 2.
    ''' </summary>
    Private Sub functionMinusBlau(ByVal inputWert As Object)
        If FormEmail.anzahlMinusErfasst.IndexOfKey(inputWert) > -1 Then Exit Sub
        FormEmail.anzahlMinusErfasst.Add(inputWert, Now())


        Dim pfadAktBild As String = inputWert.Substring(0, inputWert.LastIndexOf("\"))
        Dim anzahl As Integer = 0
        If FormEmail.anzahlMinus.IndexOfKey(pfadAktBild) = -1 Then
            FormEmail.anzahlMinus.Add(pfadAktBild, 1)
        Else
            anzahl = FormEmail.anzahlMinus.Item(pfadAktBild)
            anzahl = anzahl + 1
            FormEmail.anzahlMinus.Item(pfadAktBild) = anzahl

        End If
    End Sub
    ''' <summary>
    ''' Returns every prefix of the path below the picture folder (the tree's root); for example with
    ''' the root C:\a, C:\a\b\c.jpg gives C:\a\b and C:\a\b\c.jpg.
    ''' </summary>
    Private Function erzeugeArrayAusFile(ByVal inputFile As Object) As SortedList
        Dim tempList As New SortedList
        Dim pfadTeile() As String = inputFile.Split("\")
        Dim teilPfad As String
        Try
            teilPfad = FormEmail.PfadDir
            ' Starts at the index just past the root's own segments. Being a SortedList, the
            ' result lists shorter prefixes of the same path before longer ones.
            For i = FormEmail.PfadDir.Split("\").Length To pfadTeile.Length - 1
                teilPfad = teilPfad & "\" & pfadTeile(i)
                tempList.Add(teilPfad, Now)
            Next
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv erzeugeArrayAusFile:" & ex.Message)
        End Try

        Return tempList
    End Function
    ''' <summary>
    ''' After a Yes/No confirmation that defaults to No, deletes every checked non-root path from
    ''' disk. It then prunes the matching nodes and arrayGruppeNode entries, lowers the blue count
    ''' of each deleted folder's parent, and finally clears arrayChecked.
    ''' </summary>
    Sub up_Button_loeschen_Click(ByVal e As EventArgs)
        Dim boolDebugSpeicher As Boolean = False
        If FormEmail.arrayChecked.Count = 0 Then
            MsgBox("Sie haben keinen Eintrag markiert.")
            Exit Sub
        End If
        Dim tempNodeParentDel As TreeNode = Nothing
        Dim dialogresultat As Integer = MessageBox.Show("Wollen Sie die " & FormEmail.arrayChecked.Count & " Verzeichnisse/Bilder mit allen enthaltenen Verzeichnissen/Bilder wirklich löschen?", "Anwendungsmeldung", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
        If dialogresultat = DialogResult.No Then
            Exit Sub
        End If
        Try

            ' The tree stays hidden while nodes are removed. It is shown again in the second Try,
            ' so it reappears even if the deletion loop fails.
            FormEmail.TreeView1.Visible = False
            If boolDebugSpeicher = True Then FormEmail.ListBox3.Items.Clear()
            For Each strKEY As String In FormEmail.arrayChecked.Keys
                If (boolDebugSpeicher = True) Then FormEmail.ListBox3.Items.Add("loeschen vorgesehen " & strKEY)

                ' The root is skipped here even if it were present in arrayChecked, so the picture
                ' folder itself is never deleted.
                If Not (strKEY = FormEmail.PfadDir) _
                Then
                    Dim fino As System.IO.FileInfo = New System.IO.FileInfo(strKEY)
                    If fino.Exists Then
                        fino.Delete()
                        If (boolDebugSpeicher = True) Then FormEmail.ListBox3.Items.Add("File Phys Del " & strKEY)

                        If (FormEmail.arrayGruppeNode.IndexOfKey(strKEY) > -1) Then
                            tempNodeParentDel = CType(FormEmail.arrayGruppeNode.Item(strKEY).parent, TreeNode)
                            ' When the picture is its folder's only node, the folder node is
                            ' removed along with it.
                            If tempNodeParentDel.Nodes.Count = 1 Then
                                FormEmail.arrayGruppeNode.Item(strKEY).Remove()
                                FormEmail.arrayGruppeNode.Remove(strKEY)
                                tempNodeParentDel.Remove()
                            Else
                                FormEmail.arrayGruppeNode.Item(strKEY).Remove()
                                FormEmail.arrayGruppeNode.Remove(strKEY)
                            End If
                        End If
                    End If
                    Dim direc As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strKEY)
                    If direc.Exists Then
                        ' Deletes the folder with all of its contents.
                        direc.Delete(True)
                        If (boolDebugSpeicher = True) Then FormEmail.ListBox3.Items.Add("Verz Phys Del " & strKEY)
                        If (FormEmail.arrayGruppeNode.IndexOfKey(strKEY) > -1) Then
                            tempNodeParentDel = CType(FormEmail.arrayGruppeNode.Item(strKEY).parent, TreeNode)
                            If tempNodeParentDel.Nodes.Count <= 1 Then
                                Dim deletePath As String = FormEmail.arrayGruppeNode.Item(strKEY).parent.fullpath
                                If (boolDebugSpeicher = True) Then FormEmail.ListBox3.Items.Add("blauDarueber " & deletePath)

                                ' The deleted folder's parent loses one from its count in
                                ' arrayGruppeBlau, which zeigeNodes uses to colour nodes blue.
                                Dim temp As Integer = CType(FormEmail.arrayGruppeBlau.Item(deletePath), Integer)
                                temp = temp - 1
                                FormEmail.arrayGruppeBlau.Item(deletePath) = temp
                                FormEmail.arrayGruppeNode.Item(strKEY).Remove()
                                FormEmail.arrayGruppeNode.Remove(strKEY)
                                Dim tempnode As TreeNode

                                ' Climbs and removes every ancestor left with no child once the one
                                ' below it is gone, stopping at the root.
                                While Not tempNodeParentDel.FullPath = FormEmail.PfadDir And tempNodeParentDel.Nodes.Count = 0
                                    tempnode = tempNodeParentDel
                                    tempNodeParentDel = tempNodeParentDel.Parent
                                    If FormEmail.arrayGruppeNode.IndexOfKey(tempnode.FullPath) > -1 Then FormEmail.arrayGruppeNode.Remove(tempnode.FullPath)
                                    tempnode.Remove()

                                End While
                            Else
                                Dim deletePath As String = FormEmail.arrayGruppeNode.Item(strKEY).parent.fullpath
                                If (boolDebugSpeicher = True) Then FormEmail.ListBox3.Items.Add("blauDarueber " & deletePath)


                                Dim temp As Integer = CType(FormEmail.arrayGruppeBlau.Item(deletePath), Integer)
                                temp = temp - 1
                                FormEmail.arrayGruppeBlau.Item(deletePath) = temp
                                FormEmail.arrayGruppeNode.Item(strKEY).Remove()
                                FormEmail.arrayGruppeNode.Remove(strKEY)
                            End If
                        End If


                    End If
                End If

            Next
            ' tempNodeParentDel holds the parent touched by the last deletion; that branch gets
            ' its check, expansion and colour state reapplied.
            If Not tempNodeParentDel.FullPath = FormEmail.PfadDir Then
                Call zeigeNodes(tempNodeParentDel) 'parent
            Else
                tempNodeParentDel.Checked = False

            End If

        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv Button_loeschen_Click:" & ex.Message)
        End Try
        Try
            FormEmail.TreeView1.Visible = True
            ' Matching keys are collected first and removed afterwards, because removing from
            ' arrayGruppeNode while enumerating its Keys would break the enumeration. A key is
            ' dropped when it contains any checked path, except the root.
            Dim delGruTree As New SortedList
            For Each loeschPfadAccesKey As String In FormEmail.arrayChecked.Keys
                For Each loeschPfadAccesKey2 As String In FormEmail.arrayGruppeNode.Keys

                    If loeschPfadAccesKey2.IndexOf(loeschPfadAccesKey) > -1 And Not loeschPfadAccesKey2 = FormEmail.PfadDir Then
                        If delGruTree.IndexOfKey(loeschPfadAccesKey2) = -1 Then
                            delGruTree.Add(loeschPfadAccesKey2, Now)
                        End If


                    End If

                Next
            Next
            For Each KEY As String In delGruTree.Keys
                FormEmail.ListBox3.Items.Add("---loesche " & KEY)

                FormEmail.arrayGruppeNode.Remove(KEY)

            Next
            delGruTree.Clear()

            FormEmail.arrayChecked.Clear()
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv Button_loeschen_Click:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Collapses the whole tree and reopens it from the remembered expanded set. The snapshot in
    ''' arrayExpandetAfter keeps that set intact while CollapseAll runs. The second loop puts back
    ''' any path that was dropped from arrayExpandet during the collapse, before zeigeNodes reopens
    ''' the tree from the root.
    ''' </summary>
    Private Sub zeigeTree()
        For Each pfad As String In FormEmail.arrayExpandet.Keys

            If FormEmail.arrayExpandetAfter.IndexOfKey(pfad) = -1 Then FormEmail.arrayExpandetAfter.Add(pfad, Now())
        Next
        FormEmail.TreeView1.CollapseAll()
        For Each pfad As String In FormEmail.arrayExpandetAfter.Keys
            If FormEmail.arrayExpandet.IndexOfKey(pfad) = -1 Then FormEmail.arrayExpandet.Add(pfad, Now())
        Next
        Call zeigeNodes(FormEmail.TreeView1.Nodes(0))

    End Sub
    ''' <summary>
    ''' Reapplies state depth-first to a node and its subtree. A node inherits its parent's check,
    ''' opens if its path is in arrayExpandetAfter, and turns blue if its own path or its parent's
    ''' path is in arrayGruppeBlau.
    ''' </summary>
    Private Sub zeigeNodes(ByVal n As TreeNode)
        Try
            ' The root has no parent, so this fails for the root; the separate Try only logs it to
            ' ListBox3.
            If n.Parent.Checked = True Then n.Checked = True

        Catch ex As Exception
            FormEmail.ListBox3.Items.Add("Fehler2 bei zeigeNodes " & ex.Message)

        End Try
        Try

            ' The node is expanded before its children are visited, so a folder still holding a
            ' placeholder is loaded before the recursion reaches it.
            If FormEmail.arrayExpandetAfter.IndexOfKey(n.FullPath) > -1 Then n.Expand()

            If FormEmail.arrayGruppeBlau.IndexOfKey(n.FullPath) > -1 Then
                n.ForeColor = Color.Blue
            End If
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv zeigeNodes:" & ex.Message)
        End Try
        Try
            For i As Integer = 0 To n.Nodes.Count - 1
                If Not n.Nodes.Item(i) Is Nothing Then
                    zeigeNodes(n.Nodes.Item(i))
                    If FormEmail.arrayGruppeBlau.IndexOfKey(n.FullPath) > -1 Then
                        n.Nodes.Item(i).ForeColor = Color.Blue
                    End If

                End If
            Next
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv zeigeNodes:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Unchecks every node recorded in arrayChecked together with its expanded descendants, then
    ''' resets CheckBox1 and the top node.
    ''' </summary>
    Sub up_CheckBox1_Click(ByVal e As EventArgs)
        If FormEmail.arrayChecked.Count = 0 Then
            MsgBox("Sie haben keine Checkboxen markiert.")
        Else

            ' Paths are gathered in delCB first and unchecked only afterwards. Each uncheck can
            ' remove a key from arrayChecked through the check handling, which would break the
            ' enumeration of arrayChecked.Keys.
            delCB.Clear()
            Try
                For Each KEY As String In FormEmail.arrayChecked.Keys
                    If FormEmail.arrayGruppeNode.IndexOfKey(KEY) > -1 Then
                        If delCB.IndexOfKey(KEY) = -1 Then delCB.Add(KEY, Now)
                        If FormEmail.arrayGruppeNode.Item(KEY).IsExpanded = True Then
                            Call demMarkiereCheckBox(FormEmail.arrayGruppeNode.Item(KEY))

                        End If
                    End If
                Next
                For Each KEY As String In delCB.Keys
                    FormEmail.arrayGruppeNode.Item(KEY).Checked = False
                Next


            Catch ex As Exception
                FormEmail.anzeige_ListBox2_error("f archiv CheckBox1_Click:" & ex.Message)
            End Try
        End If

        FormEmail.CheckBox1.Checked = False
        FormEmail.TreeView1.TopNode.Checked = False
    End Sub
    ''' <summary>
    ''' Collects the paths of all children and recurses into expanded ones. It walks the same part
    ''' of the tree that markiereUnterCheckboxen checks.
    ''' </summary>
    Private Sub demMarkiereCheckBox(ByVal node As TreeNode)

        For i = 0 To node.Nodes.Count - 1
            If delCB.IndexOfKey(node.Nodes.Item(i).FullPath) = -1 Then delCB.Add(node.Nodes.Item(i).FullPath, Now)
            If node.Nodes.Item(i).IsExpanded = True Then
                Call demMarkiereCheckBox(node.Nodes.Item(i))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Applies the paths gathered in arrayNewWatch. Every prefix below the root either marks its
    ''' existing node red or gets a new red node under its parent. The counts collected through
    ''' functionMinusBlau are then subtracted from arrayGruppeBlau, and arrayNewWatch is emptied
    ''' even if processing failed.
    ''' </summary>
    Sub up_Button_aktuallisieren_Click(ByVal e As EventArgs)
        Dim zaehler As Integer = 0
        Try
            Dim curNode As TreeNode
            Dim tempNodeName As String = ""
            FormEmail.anzahlMinus.Clear()
            For Each aktPath As String In FormEmail.arrayNewWatch.Keys
                ' The prefixes come in sorted order, so a folder is handled before the paths
                ' inside it.
                For Each pfadPart As String In erzeugeArrayAusFile(aktPath).Keys
                    If Not pfadPart = FormEmail.PfadDir Then
                        If FormEmail.arrayGruppeNode.IndexOfKey(pfadPart) > -1 Then

                            ' Nodes whose path length equals the depth threshold used in
                            ' up_AfterSelect are coloured but not expanded.
                            If pfadPart.Length <> 46 + (FormEmail.saveGE.load("vorgabe_livebild_pfad_bilder").Length - 20) Then FormEmail.arrayGruppeNode.Item(pfadPart).expand()
                            curNode = FormEmail.arrayGruppeNode.Item(pfadPart)
                            curNode.ForeColor = Color.Red

                            ' Every prefix level counts. A new C:\a\b\c.jpg under root C:\a, with
                            ' both nodes present, adds 1 to anzahlMinus("C:\a") and 1 to
                            ' anzahlMinus("C:\a\b").
                            Call functionMinusBlau(pfadPart)

                        Else
                            Dim pf As String

                            Try
                                ' The parent must already be in arrayGruppeNode. If the lookup
                                ' fails, the outer Catch logs the error and this prefix is
                                ' skipped.
                                pf = pfadPart.Substring(0, pfadPart.LastIndexOf("\"))
                                tempNodeName = pfadPart.Substring(pfadPart.LastIndexOf("\") + 1)
                                curNode = FormEmail.arrayGruppeNode.Item(pf)
                                Dim icon() As Integer = ZuordnungSymbole(tempNodeName)
                                Try
                                    Dim neuP As TreeNode = curNode.Nodes.Add(tempNodeName, tempNodeName, icon(0), icon(1))
                                    neuP.ForeColor = Color.Red
                                    Using q As New tree_farbe
                                        q.erfasseNode(pf, pfadPart, neuP, 1)
                                    End Using

                                Catch ex As Exception
                                    FormEmail.anzeige_ListBox2_error("f archiv Button_aktuallisieren_Click:" & ex.Message)
                                End Try
                            Catch ex As Exception
                                FormEmail.anzeige_ListBox2_error("f archiv Button_aktuallisieren_Click:" & ex.Message)
                            End Try
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv Button_aktuallisieren_Click:" & ex.Message)
        End Try
        FormEmail.arrayNewWatch.Clear()
        Try
            Dim pfadKey As String
            For Each pfadKey In FormEmail.anzahlMinus.Keys
                ' Lowers each folder's blue count by the number of new entries counted under it.
                ' For example, a count of 5 with 2 new entries becomes 3.
                zaehler = FormEmail.arrayGruppeBlau.Item(pfadKey)
                zaehler = zaehler - FormEmail.anzahlMinus.Item(pfadKey)
                FormEmail.arrayGruppeBlau.Item(pfadKey) = zaehler
            Next
        Catch ex As Exception
            FormEmail.anzeige_ListBox2_error("f archiv Button_aktuallisieren_Click:" & ex.Message)
        End Try
        FormEmail.setztAnzeige(False)
    End Sub
#Region " IDisposable Support "
    ''' <summary>
    ''' Set by Dispose; once it is set, ThisProperty throws ObjectDisposedException through
    ''' CheckIfDisposed.
    ''' </summary>
    Private disposed As Boolean = False    ' To detect redundant calls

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
    Private ThisPropertyValue As Integer

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")
        End If
    End Sub

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The class holds nothing to release, so disposing only sets the flag. That also makes
        ' repeated calls harmless.
        If Not Me.disposed Then
            If disposing Then
            End If

        End If
        Me.disposed = True
        MyBase.Finalize()
    End Sub
#End Region

End Class
