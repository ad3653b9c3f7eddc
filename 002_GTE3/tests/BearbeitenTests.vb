''' <summary>
''' Drives the Bearbeiten menu and the search commands through menu clicks on the editor's Ausgabe
''' control, asserting text, selection and clipboard after each step. A command's dialogs are
''' answered by handlers registered with OnDialog before the Click that opens them, with one nested
''' handler per dialog when a command shows two in a row.
''' </summary>
Public Class BearbeitenTests

    <Fact>
    Public Sub EditCommandsFollowTheEditorState()
        If Remote() Then Return
        Ui(Sub()
               ' With every file closed, Alles auswählen is expected to be disabled; a fresh file
               ' then has no selection and nothing to undo, so Kopieren and Rückgängig stay
               ' disabled too.
               Editor.FileList.closeAll()
               Settle()
               Assert.False(Editor.AllesAuswählenToolStripMenuItem.Enabled)
               Click(Editor.NeuToolStripMenuItem)
               Settle()
               Assert.False(Editor.KopierenToolStripMenuItem.Enabled)
               Assert.False(Editor.RückgängigToolStripMenuItem.Enabled)

               Editor.Ausgabe.SelText = "Hallo Welt"
               ' Select(0, 5) covers "Hallo", so cutting leaves " Welt" and pasting at the end
               ' gives " WeltHallo"; undo and redo then switch between exactly those two texts.
               Editor.Ausgabe.Select(0, 5)
               Click(Editor.AusschneidenToolStripMenuItem)
               Assert.Equal(" Welt", Editor.Ausgabe.Text)
               Editor.Ausgabe.Select(Editor.Ausgabe.Text.Length, 0)
               Click(Editor.EinfügenToolStripMenuItem)
               Assert.Equal(" WeltHallo", Editor.Ausgabe.Text)
               Click(Editor.RückgängigToolStripMenuItem)
               Assert.Equal(" Welt", Editor.Ausgabe.Text)
               Click(Editor.WiederhohlenToolStripMenuItem)
               Assert.Equal(" WeltHallo", Editor.Ausgabe.Text)

               Click(Editor.AllesAuswählenToolStripMenuItem)
               Assert.Equal(" WeltHallo", Editor.Ausgabe.SelectedText)
               Click(Editor.KopierenToolStripMenuItem)
               Assert.Equal(" WeltHallo", Clipboard.GetText())
           End Sub)
    End Sub

    <Fact>
    Public Sub SuchenErsetzenAndSearchBox()
        If Remote() Then Return
        Ui(Sub()
               Click(Editor.NeuToolStripMenuItem)
               Editor.Ausgabe.SelText = "var int a;" & vbLf & "var int b;" & vbLf & "var int c;"
               Editor.Ausgabe.Select(0, 0)

               OnDialog(Sub(d)
                            d.Controls.OfType(Of TextBox).First().Text = "int b"
                            CType(d.AcceptButton, Button).PerformClick()
                        End Sub)
               Click(Editor.SuchenToolStripMenuItem)
               ' Each line is 10 characters plus vbLf, so line two starts at 11 and "int b" after
               ' "var " starts at 15.
               Assert.Equal(15, Editor.Ausgabe.SelStart)

               ' Enter im Suchfeld sucht das nächste Vorkommen
               Editor.FindText.Text = "var"
               Raise(Editor.FindText, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
               ' From the match at 15, the next "var" is the start of line three at 22; previous
               ' then goes back to 11 and next returns to 22.
               Assert.Equal(22, Editor.Ausgabe.SelStart)
               Click(Editor.VorherigesVorkommenSuchenToolStripMenuItem)
               Assert.Equal(11, Editor.Ausgabe.SelStart)
               Click(Editor.NächstesVorkommenSuchenToolStripMenuItem)
               Assert.Equal(22, Editor.Ausgabe.SelStart)

               ' The outer handler gives the search text and the nested one answers the second
               ' dialog with the replacement; every "int" becomes "float", and the tab keeps the
               ' star of a changed new file.
               OnDialog(Sub(d)
                            d.Controls.OfType(Of TextBox).First().Text = "int"
                            CType(d.AcceptButton, Button).PerformClick()
                            OnDialog(Sub(d2)
                                         d2.Controls.OfType(Of TextBox).First().Text = "float"
                                         CType(d2.AcceptButton, Button).PerformClick()
                                     End Sub)
                        End Sub)
               Click(Editor.SuchenUndErsetzenToolStripMenuItem)
               Assert.Equal("var float a;" & vbLf & "var float b;" & vbLf & "var float c;", Editor.Ausgabe.Text)
               Assert.Equal("neu*", Editor.TabControl1.SelectedTab.Text)
           End Sub)
    End Sub
End Class
