''' <summary>
''' Tests the file bar: Label1 names the chosen .src, FileView shows as a tree the files its lines
''' match, and double clicks open tree entries in tabs or make a listed .src the new bar.
''' Settings.FilterFile holds the chosen .src path, and each test brackets its steps with LogMark
''' and NoFault.
''' </summary>
Public Class DateileisteTests

    'Ein Scripts-Ordner mit einer .src, die ein Dialogscript und eine weitere .src nennt
    Private Function MakeScripts(ByVal srcName As String) As String
        ' Lines are joined with vbCrLf; Other.src itself lists DIA_Bau.d relative to its own Story
        ' folder, which the later switch to Other.src relies on.
        Dim src As String = TempFile(srcName, "Story\Dialoge\*.d" & vbCrLf & "Story\Other.src" & vbCrLf)
        Dim dir As String = IO.Path.GetDirectoryName(src)
        Directory.CreateDirectory(IO.Path.Combine(dir, "Story", "Dialoge"))
        IO.File.WriteAllText(IO.Path.Combine(dir, "Story", "Dialoge", "DIA_Bau.d"), "// Bauer" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(dir, "Story", "Other.src"), "Dialoge\DIA_Bau.d" & vbLf)
        Return src
    End Function

    <Fact>
    Public Sub ChoosesSrcShowsItsFilesAndOpensThem()
        If Remote() Then Return
        Dim src As String = MakeScripts("Bar1.src")
        Ui(Sub()
               Dim mark As Integer = LogMark()
               ' Noch keine .src: der Doppelklick trifft zuerst den Link, der nichts öffnet
               Settings.FilterFile = ""
               Dim tabs As Integer = Editor.TabControl1.TabCount
               Raise(Editor.Label1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Editor.Label1.Links(0)))
               Assert.Equal(tabs, Editor.TabControl1.TabCount)
               OnDialog(Sub(d) ChooseFile(d, src))
               ' The double click on the label asks for a .src through the file dialog; the label
               ' then shows "/" followed by the file name.
               Raise(Editor.Label1, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal("/Bar1.src", Editor.Label1.Text)
               ' Folders become nodes along their paths, with the Dialoge folder placed before the
               ' file Other.src under Story.
               Dim story As TreeNode = Editor.FileView.Nodes(0)
               Assert.Equal("Story", story.Text)
               Dim dialoge As TreeNode = story.Nodes(0)
               Assert.Equal("Dialoge", dialoge.Text)
               Assert.Equal("Other.src", story.Nodes(1).Text)

               ' Double-clicking the file node under Dialoge opens DIA_Bau.d in a selected tab.
               Raise(Editor.FileView, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(dialoge.Nodes(0), MouseButtons.Left, 2, 0, 0))
               Assert.Equal("DIA_Bau.d", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal("// Bauer" & vbLf, Editor.Ausgabe.Text)

               ' Once a .src is chosen, the link opens that .src itself in a tab.
               Raise(Editor.Label1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Editor.Label1.Links(0)))
               Assert.Equal("Bar1.src", Editor.TabControl1.SelectedTab.Text)

               ' Eine .src im Baum wird die neue Dateileiste
               Raise(Editor.FileView, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(story.Nodes(1), MouseButtons.Left, 2, 0, 0))
               ' FilterFile is built from the folder, "/", then the line as written with its
               ' backslash; the new tree starts at Dialoge because Other.src's line is relative to
               ' Story.
               Assert.Equal(IO.Path.GetDirectoryName(src) & "/Story\Other.src", Settings.FilterFile)
               Assert.Equal("Dialoge", Editor.FileView.Nodes(0).Text)
               NoFault(mark)
           End Sub)
    End Sub

    'Gleichnamige .src in einem anderen Ordner: der Baum zeigt deren Dateien; eine Zeile ohne Treffer gibt keinen Knoten
    <Fact>
    Public Sub SrcOfTheSameNameInAnotherFolderRebuildsTheTree()
        If Remote() Then Return
        Dim first As String = MakeScripts("Gothic.src")
        ' This Gothic.src lists Fehlt.d, which is created beside it, and *.tga, which matches
        ' nothing there.
        Dim second As String = TempFile("Gothic.src", "Fehlt.d" & vbCrLf & "*.tga" & vbCrLf)
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetDirectoryName(second), "Fehlt.d"), "")
        Ui(Sub()
               Dim mark As Integer = LogMark()
               OnDialog(Sub(d) ChooseFile(d, first))
               Raise(Editor.Label1, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal("Story", Editor.FileView.Nodes(0).Text)
               OnDialog(Sub(d) ChooseFile(d, second))
               Raise(Editor.Label1, "OnDoubleClick", EventArgs.Empty)
               ' The tree is rebuilt for the second file despite the same name and holds only
               ' Fehlt.d.
               Assert.Equal({"Fehlt.d"}, Editor.FileView.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
               NoFault(mark)
           End Sub)
    End Sub

    'Eine Datei, die es nicht mehr gibt, bekommt einen leeren, ungesicherten Tab
    <Fact>
    Public Sub MissingFileOfTheTreeOpensEmpty()
        If Remote() Then Return
        Dim src As String = TempFile("Weg.src", "Fehlt.d" & vbCrLf)
        Dim missing As String = IO.Path.Combine(IO.Path.GetDirectoryName(src), "Fehlt.d")
        IO.File.WriteAllText(missing, "// alt")
        Ui(Sub()
               Dim mark As Integer = LogMark()
               OnDialog(Sub(d) ChooseFile(d, src))
               Raise(Editor.Label1, "OnDoubleClick", EventArgs.Empty)
               ' The file is deleted after the tree is built, so its node still exists when
               ' double-clicked.
               IO.File.Delete(missing)
               Raise(Editor.FileView, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Editor.FileView.Nodes(0), MouseButtons.Left, 2, 0, 0))
               ' The tab gets the name with a star and empty text, not the old "// alt" content.
               Assert.Equal("Fehlt.d*", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal("", Editor.Ausgabe.Text)
               NoFault(mark)
           End Sub)
    End Sub
End Class
