''' <summary>
''' Checks the archive tree that class_archiv builds from a picture folder laid out as day folders,
''' series folders and .jpg files. Archiv makes a fresh folder with one day, one series and one
''' picture, empties the form's node lists and runs start(). Knoten then looks nodes up in
''' arrayGruppeNode by backslash-joined keys. Each case acts through the tree or the form's buttons
''' and then checks node colours, the SortedLists on FormEmail and the disk. Confirmations and
''' notices are captured with Antworte, and a selected series is expected on port 9300.
''' </summary>
Public Class ArchivTests
    ''' <summary>
    ''' A fixed day folder name, so every key and path in these tests is known in advance.
    ''' </summary>
    Private Const Tag As String = "tag20261215"

    ''' <summary>
    ''' A picture folder with one day and one series, loaded into the archive tree as start() does.
    ''' </summary>
    Private Shared Function Archiv() As String
        Dim ordner As String = NeuerOrdner()
        Directory.CreateDirectory(Path.Combine(ordner, Tag, "a120000_00001"))
        File.WriteAllBytes(Path.Combine(ordner, Tag, "a120000_00001", "bild_120000_0001.jpg"), New Byte() {1})
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' Reading Handle creates the window handles of the form and of the tree before
                   ' start() fills the tree; h only serves to make the reads.
                   Dim h = f.Handle
                   h = f.TreeView1.Handle
                   ' The five lists are emptied so that start() builds the tree from this folder
                   ' alone.
                   For Each liste As SortedList In {f.arrayGruppeNode, f.arrayChecked, f.arrayNewWatch, f.arrayExpandet, f.arrayGruppeBlau}
                       liste.Clear()
                   Next
                   f.TextBox3.Text = ordner
                   ' TextBox3 and the saved vorgabe_livebild_pfad_bilder both name the folder
                   ' before start() runs.
                   f.saveGE.save("vorgabe_livebild_pfad_bilder", ordner)
                   Using a As New class_archiv
                       a.start()
                   End Using
               End Sub)
        Return ordner
    End Function

    Private Shared Function Knoten(ByVal f As FormEmail, ByVal ordner As String, ByVal ParamArray teile() As String) As TreeNode
        ' Keys join the folder and its parts with backslashes on any platform: Knoten(f, "/tmp/x",
        ' Tag, "a120000_00001") reads the key "/tmp/x\tag20261215\a120000_00001".
        Return CType(f.arrayGruppeNode(ordner & "\" & String.Join("\", teile)), TreeNode)
    End Function

    <Fact>
    Public Sub ExpandingAFolderLoadsItsChildren()
        Dim ordner As String = Archiv()
        Ui.Run(Sub()
                   Dim f = Fe()
                   Dim tagKnoten As TreeNode = Knoten(f, ordner, Tag)
                   ' Expanding the day node must list its series, and expanding the series must
                   ' list its picture; the day's FullPath goes into arrayExpandet.
                   tagKnoten.Expand()
                   Assert.Equal({"a120000_00001"}, tagKnoten.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                   tagKnoten.Nodes(0).Expand()
                   Assert.Equal("bild_120000_0001.jpg", tagKnoten.Nodes(0).Nodes(0).Text)
                   Assert.True(f.arrayExpandet.ContainsKey(tagKnoten.FullPath))
               End Sub)
    End Sub

    <Fact>
    Public Sub RefreshPaintsNewPictureRedAndCountsItsFolders()
        Dim ordner As String = Archiv()
        Ui.Run(Sub()
                   Fe().FileSystemWatcher1.Path = ordner
                   Fe().FileSystemWatcher1.EnableRaisingEvents = True
               End Sub)
        Directory.CreateDirectory(Path.Combine(ordner, Tag, "a130000_00002"))
        ' The watcher takes up a new folder before the alarm helper's first picture arrives.
        Threading.Thread.Sleep(1000)
        File.WriteAllBytes(Path.Combine(ordner, Tag, "a130000_00002", "bild_130000_0001.jpg"), New Byte() {1})
        ' arrayNewWatch keys use backslashes like the tree keys, so this path is joined by hand
        ' and not with Path.Combine.
        Dim neu As String = ordner & "\" & Tag & "\a130000_00002\bild_130000_0001.jpg"
        ' This lambda runs outside Ui.Run, so the form is reached through Fe2; the new picture's
        ' key must turn up in arrayNewWatch.
        Assert.NotNull(Warte(Function() If(Fe2().arrayNewWatch.ContainsKey(neu), "", Nothing), 10))
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' The watcher is stopped first so that no further events change the lists while
                   ' the refresh is checked.
                   f.FileSystemWatcher1.EnableRaisingEvents = False
                   Klick(f.Button_aktuallisieren)
                   ' After the refresh, the day, the series and the picture are all red,
                   ' anzahlMinus holds 1 for the picture folder, and arrayNewWatch is empty.
                   Assert.Equal(Color.Red, Knoten(f, ordner, Tag).ForeColor)
                   Assert.Equal(Color.Red, Knoten(f, ordner, Tag, "a130000_00002").ForeColor)
                   Assert.Equal(Color.Red, Knoten(f, ordner, Tag, "a130000_00002", "bild_130000_0001.jpg").ForeColor)
                   Assert.Equal(1, CInt(f.anzahlMinus(ordner)))
                   Assert.Equal(0, f.arrayNewWatch.Count)
               End Sub)
    End Sub

    ''' <summary>The window of the tests' thread, read from another thread.</summary>
    Private Shared Function Fe2() As FormEmail
        Dim f As FormEmail = Nothing
        Ui.Run(Sub() f = Fe())
        Return f
    End Function

    <Fact>
    Public Sub DeletingACheckedSeriesRemovesItFromDiskAndTree()
        Dim ordner As String = Archiv()
        ' Yes answers the delete confirmation, whose text must contain "wirklich löschen".
        Dim frage = Antworte("Yes")
        Ui.Run(Sub()
                   Dim f = Fe()
                   Knoten(f, ordner, Tag).Expand()
                   ' The checked series must be gone from arrayGruppeNode, from arrayChecked and
                   ' from the disk after the delete.
                   Knoten(f, ordner, Tag, "a120000_00001").Checked = True
                   Klick(f.Button_loeschen)
                   Assert.False(f.arrayGruppeNode.ContainsKey(ordner & "\" & Tag & "\a120000_00001"))
                   Assert.Equal(0, f.arrayChecked.Count)
               End Sub)
        Assert.Contains("wirklich löschen", frage.Result)
        Assert.False(Directory.Exists(Path.Combine(ordner, Tag, "a120000_00001")))
    End Sub

    <Fact>
    Public Sub DeletingAFoldersOnlySubfolderKeepsTheFoldersBeside()
        Dim ordner As String = Archiv()
        ' A second series holding only the subfolder teil, beside the series that Archiv made.
        Directory.CreateDirectory(Path.Combine(ordner, Tag, "a120500_00002", "teil"))
        Dim frage = Antworte("Yes")
        Ui.Run(Sub()
                   Dim f = Fe()
                   Knoten(f, ordner, Tag).Expand()
                   Knoten(f, ordner, Tag, "a120500_00002").Expand()
                   ' Only teil is checked; after the delete its series is gone from the tree,
                   ' while the day and the other series stay.
                   Knoten(f, ordner, Tag, "a120500_00002", "teil").Checked = True
                   Klick(f.Button_loeschen)
                   ' The emptied series leaves the tree; its day stays with the other series.
                   Assert.False(f.arrayGruppeNode.ContainsKey(ordner & "\" & Tag & "\a120500_00002"))
                   Assert.True(f.arrayGruppeNode.ContainsKey(ordner & "\" & Tag))
                   Assert.Equal({"a120000_00001"}, Knoten(f, ordner, Tag).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
               End Sub)
        Assert.Contains("wirklich löschen", frage.Result)
        Assert.False(Directory.Exists(Path.Combine(ordner, Tag, "a120500_00002", "teil")))
    End Sub

    <Fact>
    Public Sub UncheckAllClearsEveryCheck()
        Dim ordner As String = Archiv()
        ' A second series, so that two checks can be counted.
        Directory.CreateDirectory(Path.Combine(ordner, Tag, "a120500_00002"))
        Ui.Run(Sub()
                   Dim f = Fe()
                   Knoten(f, ordner, Tag).Expand()
                   Knoten(f, ordner, Tag, "a120000_00001").Checked = True
                   Knoten(f, ordner, Tag, "a120500_00002").Checked = True
                   Assert.Equal(2, f.arrayChecked.Count)
                   ' Clicking CheckBox1 must uncheck both nodes and empty arrayChecked.
                   Klick(f.CheckBox1)
                   Assert.False(Knoten(f, ordner, Tag, "a120000_00001").Checked)
                   Assert.False(Knoten(f, ordner, Tag, "a120500_00002").Checked)
                   Assert.Equal(0, f.arrayChecked.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutCheckedBoxesDeleteAndUncheckTellTheUser()
        ' With nothing checked, both buttons only show a message, and the two texts tell the cases
        ' apart.
        Archiv()
        Dim loeschen = Antworte("OK")
        Ui.Run(Sub() Klick(Fe().Button_loeschen))
        Assert.Contains("keinen Eintrag markiert", loeschen.Result)
        Dim demarkieren = Antworte("OK")
        Ui.Run(Sub() Klick(Fe().CheckBox1))
        Assert.Contains("keine Checkboxen markiert", demarkieren.Result)
    End Sub

    <Fact>
    Public Sub SelectingASeriesHandsItToTheViewerAndMarksItsPicturesSeen()
        Dim ordner As String = Archiv()
        ' Selecting the series must send its backslash-joined path to port 9300.
        Dim empfang = Empfange(9300)
        Ui.Run(Sub()
                   Dim f = Fe()
                   Knoten(f, ordner, Tag).Expand()
                   f.TreeView1.SelectedNode = Knoten(f, ordner, Tag, "a120000_00001")
                   ' The series' picture turns blue, and arrayGruppeBlau holds 1 under the series
                   ' key.
                   Assert.Equal(Color.Blue, Knoten(f, ordner, Tag, "a120000_00001", "bild_120000_0001.jpg").ForeColor)
                   Assert.Equal(1, CInt(f.arrayGruppeBlau(ordner & "\" & Tag & "\a120000_00001")))
                   f.Timer1.Enabled = False
               End Sub)
        Assert.Equal(ordner & "\" & Tag & "\a120000_00001", empfang.Result)
        ' At the next start the tree opens down to what was seen.
        Ui.Run(Sub()
                   Dim f = Fe()
                   ' Unlike in Archiv, only arrayGruppeNode is emptied here, so arrayExpandet and
                   ' arrayGruppeBlau keep what the selection wrote and start() reopens the series.
                   f.arrayGruppeNode.Clear()
                   Using a As New class_archiv
                       a.start()
                   End Using
                   Assert.True(Knoten(f, ordner, Tag, "a120000_00001").IsExpanded)
               End Sub)
    End Sub
End Class
