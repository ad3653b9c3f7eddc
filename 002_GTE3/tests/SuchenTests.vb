Public Class SuchenTests

    <Fact>
    Public Sub SuchenInDateienListsHitsAndOpensFileAtLine()
        If Remote() Then Return
        Dim file As String = TempFile("DIA_Bau.d", "// Bauer" & vbLf & "func void DIA_Bau_Info()" & vbLf & "{" & vbLf & "};" & vbLf)
        Dim folder As String = Path.GetDirectoryName(file)
        Directory.CreateDirectory(Path.Combine(folder, "Story"))
        IO.File.WriteAllText(Path.Combine(folder, "Story", "B_Bau.d"), "var int Bau_Zähler;" & vbLf)
        Ui(Sub()
               Dim mark As Integer = LogMark()
               Settings.SuchenInDateien_Path = folder
               OnDialog(Sub(f)
                            Dim dlg As Global.GTE3.SuchenInDateien = f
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
               Raise(results, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal("DIA_Bau.d", Editor.TabControl1.SelectedTab.Text)
               Assert.Equal("func void DIA_Bau_Info()", Editor.Ausgabe.SelectedText)
               Global.GTE3.My.MyProject.Forms.SuchenInDateienErgebnisse.Close()
               NoFault(mark)
           End Sub)
    End Sub
End Class
