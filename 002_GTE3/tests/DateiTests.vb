Imports SaveState = GTE3.gteFile.SaveState

''' <summary>
''' Tests the Datei menu and tab handling on temporary files: new, open, save, save as, close, close
''' all, exit, delete, drag and drop, the language picked per file extension and Windows-1252 bytes.
''' A file's state is read through gteFile.Saved and the tab title, where a trailing star marks
''' unsaved text and "neu" an unnamed file. Questions from the editor are answered by OnDialog
''' handlers queued before the click that triggers them, and disk contents are checked after Ui
''' returns.
''' </summary>
Public Class DateiTests

    ''' <summary>
    ''' Reads FileList.aktFile anew on every call, so asserts after a save or tab switch see the
    ''' current file.
    ''' </summary>
    Private Shared Function Akt() As Global.GTE3.gteFile
        Return Editor.FileList.aktFile
    End Function

    <Fact>
    Public Sub NewFileIsSavedThroughSpeichernUnter()
        If Remote() Then Return
        ' TempFile is called here only to learn the temporary folder; the save target Neu.d sits
        ' beside it.
        Dim target As String = Path.Combine(Path.GetDirectoryName(TempFile("x", "")), "Neu.d")
        Ui(Sub()
               Dim mark As Integer = LogMark()
               Click(Editor.NeuToolStripMenuItem)
               Assert.Equal("neu*", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal(SaveState.noName, Akt.Saved)
               Editor.Ausgabe.SelText = "var int x;"
               ' Typing into an unnamed file keeps the state noName instead of switching to
               ' changed.
               Assert.Equal(SaveState.noName, Akt.Saved)
               OnDialog(Sub(d) ChooseFile(d, target))
               ' Speichern on an unnamed file goes through the save-as dialog, whose handler picks
               ' target; afterwards the state is saved and the tab shows the plain file name.
               Click(Editor.SpeichernToolStripMenuItem)
               Assert.Equal(SaveState.saved, Akt.Saved)
               Assert.Equal("Neu.d", Editor.TabControl1.SelectedTab.Text)
               Click(Editor.SchließenToolStripMenuItem)
               NoFault(mark)
           End Sub)
        Assert.Equal("var int x;", IO.File.ReadAllText(target))
    End Sub

    <Fact>
    Public Sub TabsKeepTheirTextAndStarMarksChanges()
        If Remote() Then Return
        Dim a As String = TempFile("A.d", "// A" & vbLf)
        Dim b As String = TempFile("B.d", "// B" & vbLf)
        Ui(Sub()
               Settings.FilterFile = ""
               ' Two quoted paths in one file name string open both files, and the last one, B.d,
               ' ends up selected.
               OnDialog(Sub(d) ChooseFile(d, """" & a & """ """ & b & """"))
               Click(Editor.ÖffnenToolStripMenuItem)
               Assert.Equal("B.d", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal(SaveState.saved, Akt.Saved)
               Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
               Editor.Ausgabe.SelText = "var int b;"
               Assert.Equal("B.d*", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal(SaveState.changed, Akt.Saved)
               ' Noch einmal geöffnet behält B seine Änderung
               OnDialog(Sub(d) ChooseFile(d, b))
               Click(Editor.ÖffnenToolStripMenuItem)
               Assert.Equal("// B" & vbLf & "var int b;", Editor.Ausgabe.Text)

               Dim tabA As TabPage = Editor.TabControl1.TabPages.Cast(Of TabPage).First(Function(t) t.Text = "A.d")
               Editor.TabControl1.SelectedTab = tabA
               Assert.Equal("// A" & vbLf, Editor.Ausgabe.Text)
               ' Switching tabs by SelectedTab or by SelectedIndex swaps the editor text to that
               ' tab's file; the last index is B.d.
               Editor.TabControl1.SelectedIndex = Editor.TabControl1.TabCount - 1
               Assert.Equal("// B" & vbLf & "var int b;", Editor.Ausgabe.Text)

               ' Alle speichern writes B's edit to disk and drops the star from its title.
               Click(Editor.AlleSpeichernToolStripMenuItem)
               Assert.Equal("B.d", Editor.TabControl1.SelectedTab.Text)
           End Sub)
        Assert.Equal("// B" & vbLf & "var int b;", IO.File.ReadAllText(b))
    End Sub

    <Fact>
    Public Sub SchließenAsksForChangedFilesOnly()
        If Remote() Then Return
        Dim a As String = TempFile("A.d", "// A" & vbLf)
        Ui(Sub()
               Editor.FileList.closeAll()
               Editor.FileList.open(a)
               ' An unchanged file closes without any question, so no OnDialog handler is queued
               ' here.
               Click(Editor.SchließenToolStripMenuItem)
               Assert.Equal(0, Editor.TabControl1.TabCount)

               Editor.FileList.open(a)
               Editor.Ausgabe.SelText = "x"
               ' After an edit, Cancel keeps the tab, No closes it without writing, and Yes writes
               ' before closing; the caret sits at 0 after opening, so the saved text is "x// A"
               ' plus vbLf.
               OnDialog(Sub(d) Press(d, "Cancel"))
               Click(Editor.SchließenToolStripMenuItem)
               Assert.Equal(1, Editor.TabControl1.TabCount)
               OnDialog(Sub(d) Press(d, "No"))
               Click(Editor.SchließenToolStripMenuItem)
               Assert.Equal(0, Editor.TabControl1.TabCount)
               Assert.Equal("// A" & vbLf, IO.File.ReadAllText(a))

               Editor.FileList.open(a)
               Editor.Ausgabe.SelText = "x"
               OnDialog(Sub(d) Press(d, "Yes"))
               Click(Editor.SchließenToolStripMenuItem)
               Assert.Equal(0, Editor.TabControl1.TabCount)
               Assert.Equal("x// A" & vbLf, IO.File.ReadAllText(a))
           End Sub)
    End Sub

    <Fact>
    Public Sub AlleSchließenAndBeendenAskForEachUnsavedFile()
        If Remote() Then Return
        Dim a As String = TempFile("A.d", "// A" & vbLf)
        Dim b As String = TempFile("B.d", "// B" & vbLf)
        Ui(Sub()
               ' Beenden: Ja für eine neue Datei, Speichern unter abgebrochen, hält das Fenster offen
               Editor.FileList.closeAll()
               ' open() without an argument makes an unnamed file; answering Yes leads to the
               ' save-as dialog, and cancelling that stops Beenden, so the form stays visible with
               ' the neu* tab.
               Editor.FileList.open()
               Editor.Ausgabe.SelText = "n"
               OnDialog(Sub(d)
                            Press(d, "Yes")
                            OnDialog(Sub(d2) Press(d2, "Cancel"))
                        End Sub)
               Click(Editor.BeendenToolStripMenuItem)
               Assert.True(Editor.Visible)
               Assert.Equal("neu*", Editor.TabControl1.SelectedTab.Text)

               Editor.FileList.closeAll()
               Editor.FileList.open(a)
               Editor.Ausgabe.SelText = "a"
               Editor.FileList.open(b)
               Editor.Ausgabe.SelText = "b"
               ' Beenden: Nein für A, Abbrechen für B hält das Fenster offen
               OnDialog(Sub(d)
                            Press(d, "No")
                            OnDialog(Sub(d2) Press(d2, "Cancel"))
                        End Sub)
               ' Cancel for B stops Beenden, and A stays open too even though it was answered No,
               ' so both tabs remain.
               Click(Editor.BeendenToolStripMenuItem)
               Assert.True(Editor.Visible)
               Assert.Equal(2, Editor.TabControl1.TabCount)
               ' Alle Schließen: Ja für A, Nein für B
               OnDialog(Sub(d)
                            Press(d, "Yes")
                            OnDialog(Sub(d2) Press(d2, "No"))
                        End Sub)
               ' Alle schließen asks for A first, then B: Yes saves A as "a// A" plus vbLf, No
               ' leaves B's file as it was, and both tabs close.
               Click(Editor.AlleSchließenToolStripMenuItem)
               Assert.Equal(0, Editor.TabControl1.TabCount)
           End Sub)
        Assert.Equal("a// A" & vbLf, IO.File.ReadAllText(a))
        Assert.Equal("// B" & vbLf, IO.File.ReadAllText(b))
    End Sub

    <Fact>
    Public Sub DateiLöschenDeletesAfterConfirming()
        If Remote() Then Return
        Dim a As String = TempFile("A.d", "// A" & vbLf)
        Ui(Sub()
               Editor.FileList.open(a)
               ' OK confirms the delete; the file is gone from disk and no tab named A.d remains.
               OnDialog(Sub(d) Press(d, "OK"))
               Click(Editor.DateiLöschenToolStripMenuItem)
               Assert.False(IO.File.Exists(a))
               Assert.DoesNotContain("A.d", Editor.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
           End Sub)
    End Sub

    <Fact>
    Public Sub DroppedFilesAndConfigScriptOpenInTabs()
        If Remote() Then Return
        Dim a As String = TempFile("Drop.d", "// Drop" & vbLf)
        Ui(Sub()
               ' A FileDrop data object holding one path, raised as OnDragDrop on the form, opens
               ' that file in a selected tab.
               Dim data As New DataObject(DataFormats.FileDrop, New String() {a})
               Raise(Editor, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
               Assert.Equal("Drop.d", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal("// Drop" & vbLf, Editor.Ausgabe.Text)

               Click(Editor.NeuesKonfigurationsscriptiniToolStripMenuItem)
               Assert.Equal("neu*", Editor.TabControl1.SelectedTab.Text)
               ' A new configuration script starts as an unnamed file whose text contains a
               ' [FILES] line.
               Assert.Contains("[FILES]" & vbLf, Editor.Ausgabe.Text)
           End Sub)
    End Sub
    <Fact>
    Public Sub LanguageFollowsTheFileType()
        If Remote() Then Return
        Dim d As String = TempFile("A.d", "")
        ' The upper-case ".INI" is expected to select IniFile as well; Assert.Same below requires
        ' the very Syntax instance, not an equal one.
        Dim ini As String = TempFile("Mod.INI", "")
        Dim mds As String = TempFile("Humans.mds", "")
        Ui(Sub()
               Editor.FileList.open(ini)
               Assert.Same(Global.GTE3.Syntax.IniFile, Editor.Ausgabe.Language)
               Editor.FileList.open(mds)
               Assert.Same(Global.GTE3.Syntax.MdsFile, Editor.Ausgabe.Language)
               Editor.FileList.open(d)
               Assert.Same(Global.GTE3.Syntax.Daedalus, Editor.Ausgabe.Language)
               ' Save as with a .ini name switches the open tab's language from Daedalus to
               ' IniFile.
               OnDialog(Sub(dlg) ChooseFile(dlg, Path.ChangeExtension(d, ".ini")))
               Click(Editor.SpeichernUnterToolStripMenuItem)
               Assert.Same(Global.GTE3.Syntax.IniFile, Editor.Ausgabe.Language)
           End Sub)
    End Sub

    'Scripts sind Windows-1252: Umlaute bleiben beim Speichern dieselben Bytes, ohne BOM
    <Fact>
    Public Sub SpeichernKeepsWindows1252Umlauts()
        If Remote() Then Return
        Dim ansi As Text.Encoding = Text.Encoding.GetEncoding(1252)
        Dim a As String = TempFile("Umlaut.d", "")
        ' The text is written with code page 1252, so ö and ä are one byte each and the file has
        ' no BOM; opening must decode them back to the same characters.
        IO.File.WriteAllBytes(a, ansi.GetBytes("//Schön, Bär" & vbLf))
        Ui(Sub()
               Editor.FileList.open(a)
               Assert.Equal("//Schön, Bär" & vbLf, Editor.Ausgabe.Text)
               Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
               Editor.Ausgabe.SelText = "var int x;"
               Click(Editor.SpeichernToolStripMenuItem)
           End Sub)
        ' After saving, the file must equal byte for byte the 1252 encoding of the whole new text,
        ' with nothing prefixed.
        Assert.Equal(ansi.GetBytes("//Schön, Bär" & vbLf & "var int x;"), IO.File.ReadAllBytes(a))
    End Sub
End Class
