Imports System.Drawing

Public Class ViewerTests

    'Legt ein eigenes xdg-open vorn in PATH, das seine Argumente in eine Datei schreibt
    Private Shared Function FakeXdgOpen() As String
        ' Uses the folder of a temp file as the script folder. The script appends one line per
        ' call to opened.txt there. Putting that folder first in this process's PATH means any
        ' later start of xdg-open from the process finds the script. Each call adds the folder to
        ' the front of PATH again.
        Dim dir As String = Path.GetDirectoryName(TempFile("opened.txt", ""))
        ' echo "$@" writes all arguments space-separated on one line, so the number of lines in
        ' the log equals the number of launches, which the link test relies on.
        IO.File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & dir & "/opened.txt""" & vbLf)
        ' WaitForExit makes sure the script is executable before anything can look it up through
        ' PATH.
        Diagnostics.Process.Start("chmod", "+x """ & Path.Combine(dir, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return Path.Combine(dir, "opened.txt")
    End Function

    'TGA-Datei: Kopf (Typ, Bits, Breite, Höhe, Descriptor) und Bilddaten
    Private Shared Function Tga(ByVal file As String, ByVal type As Byte, ByVal bits As Byte, ByVal w As Short, ByVal h As Short, ByVal descriptor As Byte, ByVal data As Byte()) As String
        ' Writes an 18-byte TGA header with no image ID and no colour map. The image type sits at
        ' offset 2 (2 raw, 10 RLE true-colour), width and height are little-endian at offsets 12
        ' and 14, depth is at 16 and the descriptor at 17. Descriptor 32 sets bit 5 for
        ' top-to-bottom rows, while 0 leaves the rows bottom-up. Example: w = 3 gives the bytes 3,
        ' 0.
        Dim head As Byte() = {0, 0, type, 0, 0, 0, 0, 0, 0, 0, 0, 0, CByte(w And 255), CByte(w >> 8), CByte(h And 255), CByte(h >> 8), bits, descriptor}
        IO.File.WriteAllBytes(file, head.Concat(data).ToArray())
        Return file
    End Function

    ''' <summary>
    ''' Row y = 0 is the top of the bitmap. Rows are joined with / and the pixels in a row with a
    ''' comma. Hex of ToArgb gives AARRGGBB, e.g. opaque red is FFFF0000 and half-transparent white
    ''' is 80FFFFFF.
    ''' </summary>
    Private Shared Function Pixels(ByVal bmp As Bitmap) As String
        Dim rows As New List(Of String)
        For y As Integer = 0 To bmp.Height - 1
            ' Copies y so the lambda captures a per-iteration local instead of the loop variable.
            Dim row As Integer = y
            rows.Add(String.Join(",", Enumerable.Range(0, bmp.Width).Select(Function(x) Hex(bmp.GetPixel(x, row).ToArgb))))
        Next
        Return String.Join("/", rows)
    End Function

    <Fact>
    Public Sub DecodesUncompressedAndRleTgas()
        If Remote() Then Return
        Dim dir As String = Path.GetDirectoryName(TempFile("x", ""))
        Ui(Sub()
               Dim viewer As New Global.GTE3.TextureViewer
               ' Calls the private instance method ConvertTga2Bmp by reflection with the file path
               ' and renders the returned Bitmap through Pixels. In the RLE case, descriptor 0
               ' means bottom-up, so the first packet fills bitmap row 1. &H82 is a run (high bit
               ' set) of 2 + 1 = 3 copies of B,G,R 0,0,255, which is red. &H02 is then a raw
               ' packet of 3 pixels for the top row.
               Dim decode = Function(f As String) Pixels(CType(GetType(Global.GTE3.TextureViewer).GetMethod("ConvertTga2Bmp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(viewer, {f}), Bitmap))
               ' 24 Bit RLE, 3x2, von unten nach oben: Wiederholung rot, dann blau grün blau roh
               Assert.Equal("FF0000FF,FF00FF00,FF0000FF/FFFF0000,FFFF0000,FFFF0000",
                            decode(Tga(Path.Combine(dir, "rle24.tga"), 10, 24, 3, 2, 0, {&H82, 0, 0, 255, &H2, 255, 0, 0, 0, 255, 0, 255, 0, 0})))
               ' 32 Bit RLE, 2x1, von oben: roh, halbdurchsichtig weiß und schwarz
               Assert.Equal("80FFFFFF,FF000000",
                            decode(Tga(Path.Combine(dir, "rle32.tga"), 10, 32, 2, 1, 32, {&H1, 255, 255, 255, 128, 0, 0, 0, 255})))
               ' 24 Bit unkomprimiert, 4x1, von oben
               Assert.Equal("FFFF0000,FF00FF00,FF0000FF,FFFFFFFF",
                            decode(Tga(Path.Combine(dir, "raw24.tga"), 2, 24, 4, 1, 32, {0, 0, 255, 0, 255, 0, 255, 0, 0, 255, 255, 255})))
               ' 32 Bit unkomprimiert, 1x2, von unten
               Assert.Equal("FF00FF00/FFFF0000",
                            decode(Tga(Path.Combine(dir, "raw32.tga"), 2, 32, 1, 2, 0, {0, 0, 255, 255, 0, 255, 0, 255})))
               ' 8 Bit mit Palette aus zwei 15-Bit-Einträgen, 2x1
               IO.File.WriteAllBytes(Path.Combine(dir, "pal15.tga"), {0, 1, 1, 0, 0, 2, 0, 15, 0, 0, 0, 0, 2, 0, 1, 0, 8, 32, &H1F, 0, &HE0, 3, 0, 1})
               ' The header here is written by hand: colour map type 1, image type 1, a map of 2
               ' entries of 15 bits starting at index 0, size 2x1, 8-bit indices, top-down. The
               ' entries &H001F and &H03E0 follow, then the indices 0 and 1. Only that one row of
               ' two pixels comes out is checked, not the colours.
               Assert.Equal(2, decode(Path.Combine(dir, "pal15.tga")).Split(","c).Length)
               viewer.Dispose()
           End Sub)
    End Sub

    <Fact>
    Public Sub ViewerShowsFolderTreeAndItsPictures()
        If Remote() Then Return
        Dim root As String = Path.GetDirectoryName(TempFile("Wand.tga", ""))
        Tga(Path.Combine(root, "Wand.tga"), 2, 24, 4, 1, 32, {0, 0, 255, 0, 255, 0, 255, 0, 0, 255, 255, 255})
        Directory.CreateDirectory(Path.Combine(root, "Boden"))
        Tga(Path.Combine(root, "Boden", "Gras.tga"), 10, 24, 3, 2, 0, {&H82, 0, 0, 255, &H2, 255, 0, 0, 0, 255, 0, 255, 0, 0})
        Tga(Path.Combine(root, "Boden", "Stein.tga"), 2, 32, 1, 2, 0, {0, 0, 255, 255, 0, 255, 0, 255})
        ' 15 Bit kann der Viewer nicht lesen: das Bild bleibt in der Liste
        Tga(Path.Combine(root, "Boden", "Alt.tga"), 2, 15, 4, 1, 32, {0, 0, 0, 0, 0, 0, 0, 0})
        ' Installed before the UI block so the double-click below reaches the script instead of a
        ' real program.
        Dim opened As String = FakeXdgOpen()
        Ui(Sub()
               Settings.TexturePath = root
               Click(Editor.TGAViewerToolStripMenuItem)
               Dim viewer As Global.GTE3.TextureViewer = Global.GTE3.My.MyProject.Forms.TextureViewer
               Dim top As TreeNode = viewer.List.Nodes(0)
               Assert.Equal(Path.GetFileName(root), top.Text)
               Assert.Equal("Boden", top.Nodes(0).Text)

               ' The asserts expect selecting a folder node to list that folder's .tga files in
               ' Ausgabe with one image each in IMG. Names are sorted because the listing order is
               ' not asserted, and Alt.tga counts even though it cannot be decoded.
               viewer.List.SelectedNode = top.Nodes(0)
               Assert.Equal({"Alt.tga", "Gras.tga", "Stein.tga"}, viewer.Ausgabe.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(n) n))
               Assert.Equal(3, viewer.IMG.Images.Count)
               ' Going back to the top node must show only Wand.tga, so Boden's files are neither
               ' pulled in from the subfolder nor left over from the previous selection.
               viewer.List.SelectedNode = top
               Assert.Equal({"Wand.tga"}, viewer.Ausgabe.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

               viewer.Ausgabe.Items(0).Selected = True
               ' OnDoubleClick is raised on the list while Wand.tga is selected, and the wait
               ' below expects xdg-open to receive its full path.
               Raise(viewer.Ausgabe, "OnDoubleClick", EventArgs.Empty)
               viewer.Close()
           End Sub)
        ' Checked after the UI block because the fake script writes its log from a separate
        ' process.
        WaitFor(Function() IO.File.ReadAllText(opened).Contains(Path.Combine(root, "Wand.tga")))
    End Sub

    <Fact>
    Public Sub LinksOpenTheBrowserAndHelpShowsTopics()
        If Remote() Then Return
        Dim opened As String = FakeXdgOpen()
        Ui(Sub()
               ' The order of these three clicks matches the URL order expected in the log at the
               ' end.
               Click(Editor.WorldOfGothicdeToolStripMenuItem)
               Click(Editor.EditingWikiToolStripMenuItem)
               Click(Editor.GothicOpenModToolStripMenuItem)

               ' Monos WebBrowser hat keine Seitendarstellung: die Seite selbst bleibt leer
               Click(Editor.HilfeToolStripMenuItem)
               Dim hilfe As Global.GTE3.Hilfe = Global.GTE3.My.MyProject.Forms.Hilfe
               Assert.True(hilfe.Visible)
               Assert.Equal({"Menü", "Dateileiste", "Wortergänzung", "KeyWord Bibliothek"}, hilfe.Content.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
               Assert.Equal("Datei", hilfe.Content.Nodes(0).Nodes(0).Text)
               ' Selecting every top-level node runs the help's selection handling. Since nothing
               ' is rendered, the test only shows that no exception occurs.
               For Each node As TreeNode In hilfe.Content.Nodes
                   hilfe.Content.SelectedNode = node
               Next
               hilfe.Close()
           End Sub)
        ' Exactly three lines means one per link item, so opening Hilfe must not start xdg-open.
        WaitFor(Function() IO.File.ReadAllLines(opened).Length = 3)
        Assert.Equal({"http://forum.worldofplayers.de/forum/forumdisplay.php?f=104", "http://wiki.worldofgothic.de/", "http://forum.worldofplayers.de/forum/forumdisplay.php?f=462"}, IO.File.ReadAllLines(opened))
    End Sub
End Class
