''' <summary>
''' Runs the search-in-files dialog over a temporary folder that has a Story subfolder. It checks
''' the listed hits and the jump to a hit on double-click, then runs a replace and compares the
''' rewritten file byte for byte. B_Bau.d is written in Windows-1252 so the final check can show
''' that its umlaut survives the replace.
''' </summary>
Public Class SuchenTests

    <Fact>
    Public Sub SuchenInDateienListsHitsAndOpensFileAtLine()
        If Remote() Then Return
        Dim file As String = TempFile("DIA_Bau.d", "// Bauer" & vbLf & "func void DIA_Bau_Info()" & vbLf & "{" & vbLf & "};" & vbLf)
        Dim folder As String = Path.GetDirectoryName(file)
        Directory.CreateDirectory(Path.Combine(folder, "Story"))
        ' Scripts sind Windows-1252
        Dim ansi As Text.Encoding = Text.Encoding.GetEncoding(1252)
        Dim bBau As String = Path.Combine(folder, "Story", "B_Bau.d")
        IO.File.WriteAllText(bBau, "var int Bau_Zähler;" & vbLf, ansi)
        Ui(Sub()
               Dim mark As Integer = LogMark()
               Settings.SuchenInDateien_Path = folder
               OnDialog(Sub(f)
                            Dim dlg As Global.GTE3.SuchenInDateien = f
                            ' The hits expected below show the pattern matching "Bau_"
                            ' case-insensitively in both files. "// Bauer" is not a hit because no
                            ' underscore follows "Bau".
                            dlg.SuchWort.Text = "bau_\w+"
                            dlg.Filter.Text = "*.d"
                            dlg.Button2.PerformClick()
                        End Sub)
               Click(Editor.SuchenInDateienToolStripMenuItem)
               Dim results As ListView = Global.GTE3.My.MyProject.Forms.SuchenInDateienErgebnisse.Ausgabe
               Dim rows = results.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & "|" & r.SubItems(2).Text & "|" & r.SubItems(3).Text).OrderBy(Function(r) r).ToList()
               Assert.Equal({"B_Bau.d|0|var int Bau_Zähler;", "DIA_Bau.d|1|func void DIA_Bau_Info()"}, rows)

               Dim hit As ListViewItem = results.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "DIA_Bau.d")
               hit.Selected = True
               ' OnDoubleClick is protected, so Raise calls it through reflection, as a real
               ' double-click would.
               Raise(results, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal("DIA_Bau.d", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal("func void DIA_Bau_Info()", Editor.Ausgabe.SelectedText)
               Global.GTE3.My.MyProject.Forms.SuchenInDateienErgebnisse.Close()
               ' Die fertige Suche zeigt das geschlossene Ergebnisfenster nicht wieder
               Settle()
               Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is Global.GTE3.SuchenInDateienErgebnisse)

               ' Ersetzen behält die Umlaute der Datei
               OnDialog(Sub(f)
                            Dim dlg As Global.GTE3.SuchenInDateien = f
                            dlg.SuchWort.Text = "\bint\b"
                            ' CheckBox1 turns on replacing with TextBox2's text, so each whole
                            ' word int becomes float.
                            dlg.CheckBox1.Checked = True
                            dlg.TextBox2.Text = "float"
                            dlg.Button2.PerformClick()
                        End Sub)
               Click(Editor.SuchenInDateienToolStripMenuItem)
               ' The option is switched off again on the dialog's My.Forms default instance, the
               ' one the handler filled.
               Global.GTE3.My.MyProject.Forms.SuchenInDateien.CheckBox1.Checked = False
               Global.GTE3.My.MyProject.Forms.SuchenInDateienErgebnisse.Close()
               NoFault(mark)
           End Sub)
        ' After Ui returns, the file must hold exactly the Windows-1252 bytes of the replaced
        ' line, so ä is still a single byte.
        Assert.Equal(ansi.GetBytes("var float Bau_Zähler;" & vbLf), IO.File.ReadAllBytes(bBau))
    End Sub
End Class
