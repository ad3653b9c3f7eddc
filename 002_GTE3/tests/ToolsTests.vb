''' <summary>
''' Builds small Gothic script folders in the temp directory and runs the editor's tools on them:
''' the syntax filter over a Gothic.src, output filtering with the speech-file list, the external
''' ADOUSADS run, and the TGA-to-BMP converter. Dialog is the shared script, with one INSTANCE
''' header and an info function holding one NPC and one hero AI_Output line. Results are checked
''' both in the editor's lists and in the files the tools write, above all Cutscene\OU.CSL.
''' </summary>
Public Class ToolsTests

    Private Const Dialog As String = "INSTANCE DIA_Bau_Hallo (C_Info)" & vbLf & "{" & vbLf & "};" & vbLf &
        "FUNC VOID DIA_Bau_Hallo_info ()" & vbLf & "{" & vbLf &
        vbTab & "AI_Output(self, other, ""DIA_Bau_Hallo_15_00""); //Hallo Bauer" & vbLf &
        vbTab & "AI_Output(other, self, ""DIA_Bau_Hallo_01_01""); //Was willst du?" & vbLf & "};" & vbLf

    'Gothic-Ordner: Scripts\Content\Gothic.src nennt AI\Fight.src und Story\*.d, dazu Content\Cutscene
    Private Function MakeMod() As String
        ' Gothic.src lists AI\Fight.src and Story\*.d with CRLF line ends. Fight.src in turn lists
        ' *.d, so B_Fight.d is reached only through the nested .src.
        Dim src As String = TempFile("Gothic.src", "AI\Fight.src" & vbCrLf & "Story\*.d" & vbCrLf)
        Dim content As String = IO.Path.GetDirectoryName(src)
        Directory.CreateDirectory(IO.Path.Combine(content, "AI"))
        IO.File.WriteAllText(IO.Path.Combine(content, "AI", "Fight.src"), "*.d" & vbCrLf)
        ' B_Fight.d is written in Windows-1252; the OU.CSL check below reads it back in the same
        ' encoding to find "Bär".
        IO.File.WriteAllText(IO.Path.Combine(content, "AI", "B_Fight.d"), "FUNC VOID B_Fight ()" & vbLf & "{" & vbLf &
            vbTab & "AI_Output(self, other, ""B_Fight_15_00""); //Zieh, Bär!" & vbLf & "};" & vbLf, Text.Encoding.GetEncoding(1252))
        Directory.CreateDirectory(IO.Path.Combine(content, "Story"))
        ' Cutscene is created empty, as the folder where the tools write OU.CSL.
        Directory.CreateDirectory(IO.Path.Combine(content, "Cutscene"))
        IO.File.WriteAllText(IO.Path.Combine(content, "Story", "DIA_Bau.d"), Dialog)
        Return src
    End Function

    <Fact>
    Public Sub SyntaxfilterTakesDefinitionsAndWritesOuCsl()
        If Remote() Then Return
        Dim src As String = MakeMod()
        Ui(Sub()
               Dim mark As Integer = LogMark()
               Settings.FilterFile = src
               OnDialog(Sub(f)
                            Dim filter As Global.GTE3.Syntaxfilter = f
                            ' OU_List_check asks for OU.CSL as well, and start begins the run. A
                            ' second timer then presses abbort once its text has changed to
                            ' "Beenden", which closes the dialog after the run.
                            filter.OU_List_check.Checked = True
                            filter.start.PerformClick()
                            WhenTrue(Function() filter.abbort.Text = "Beenden", Sub() filter.abbort.PerformClick())
                        End Sub)
               Click(Editor.SyntaxfilterToolStripMenuItem)
               Assert.Contains("INSTANCE DIA_Bau_Hallo (C_Info) {", Editor.KeyWordListe.Items.Cast(Of String))
               Assert.Contains("FUNC VOID B_Fight () {", Editor.KeyWordListe.Items.Cast(Of String))
               NoFault(mark)
           End Sub)
        ' NumOfItems 3 counts three outputs: two from Dialog and one from B_Fight.
        Dim csl As String = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(src), "Cutscene", "OU.CSL"), Text.Encoding.GetEncoding(1252))
        Assert.Contains("NumOfItems=int:3" & vbLf, csl)
        Assert.Contains("text=string:Zieh, Bär!" & vbLf, csl)
        Assert.Contains("blockName=string:DIA_Bau_Hallo_15_00" & vbLf, csl)
        Assert.Contains("text=string:Was willst du?", csl)
    End Sub

    <Fact>
    Public Sub AusgabeFilternListsOutputsWithTheirSpeechFiles()
        If Remote() Then Return
        Dim file As String = TempFile("DIA_Bau.d", Dialog)
        ' Only DIA_Bau_Hallo_15_00.wav exists in the speech folder, so that output is expected as
        ' "ja" and DIA_Bau_Hallo_01_01 as "nein".
        Dim speech As String = IO.Path.GetDirectoryName(TempFile("DIA_Bau_Hallo_15_00.wav", ""))
        Ui(Sub()
               Dim mark As Integer = LogMark()
               Editor.FileList.open(file)
               Click(Editor.AusgabeFilternToolStripMenuItem)
               Assert.Contains("FUNC VOID DIA_Bau_Hallo_info () {", Editor.KeyWordListe.Items.Cast(Of String))
               NoFault(mark)

               Settings.Output_Path = speech
               Click(Editor.OutputListeToolStripMenuItem)
               ' Each row is read as "name|text|speech file present", keeping only this dialog's
               ' outputs.
               Dim rows = Global.GTE3.My.MyProject.Forms.Output_Liste.Ausgabe.Items.Cast(Of ListViewItem).
                   Where(Function(r) r.Text.StartsWith("DIA_Bau_Hallo_")).
                   Select(Function(r) r.Text & "|" & r.SubItems(1).Text & "|" & r.SubItems(2).Text).ToList()
               Global.GTE3.My.MyProject.Forms.Output_Liste.Close()
               Assert.Equal({"DIA_Bau_Hallo_01_01|Was willst du?|nein", "DIA_Bau_Hallo_15_00|Hallo Bauer|ja"}, rows.OrderBy(Function(r) r))
           End Sub)
    End Sub

    <Fact>
    Public Sub ExternRunsAdousadsOnTheScriptsFolder()
        If Remote() Then Return
        Dim game As String = Path.Combine(Path.GetTempPath(), "gte3_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(game, "Scripts", "Content", "Story"))
        Directory.CreateDirectory(Path.Combine(game, "Scripts", "Content", "Cutscene"))
        IO.File.WriteAllText(Path.Combine(game, "Scripts", "Content", "Story", "DIA_Bau.d"), Dialog)
        Dim src As String = Path.Combine(game, "Scripts", "Content", "Gothic.src")
        IO.File.WriteAllText(src, "Story\*.d" & vbCrLf)
        ' Under Mono the program's own location is the host's first command-line argument, so
        ' ADOUSADS.exe is put beside the test host as the build puts it beside GTE3.exe.
        Dim beside As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "ADOUSADS.exe")
        ' copied records whether this test placed the file, so the Finally deletes only its own
        ' copy.
        Dim copied As Boolean = Not IO.File.Exists(beside)
        If copied Then IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ADOUSADS.exe"), beside)
        Try
            Ui(Sub()
                   Dim mark As Integer = LogMark()
                   ' Ohne Scripts-Ordner in der Filterdatei: nur eine Meldung im Debugfenster
                   Settings.FilterFile = ""
                   Click(Editor.ExternToolStripMenuItem)
                   ' The message is looked for only in the log written since mark.
                   Assert.Contains("Kein Scripts-Ordner", Editor.DebugText.Substring(mark))
                   mark = LogMark()
                   Settings.FilterFile = src
                   Click(Editor.ExternToolStripMenuItem)
                   NoFault(mark)
               End Sub)
            Dim csl As String = Path.Combine(game, "Scripts", "Content", "Cutscene", "OU.CSL")
            ' ADOUSADS is checked outside the UI call. WaitFor polls on the UI thread 301 times at
            ' 100 ms, about 30 s, until OU.CSL exists and counts Dialog's two outputs.
            WaitFor(Function() IO.File.Exists(csl) AndAlso IO.File.ReadAllText(csl).Contains("NumOfItems=int:2"))
        Finally
            If copied Then IO.File.Delete(beside)
        End Try
    End Sub

    <Fact>
    Public Sub Form1ShowsTgaAndSavesBmp()
        If Remote() Then Return
        ' 2x1 Pixel, unkomprimiert, 24 Bit: blau, rot
        Dim tga As String = TempFile("bild.tga", "")
        IO.File.WriteAllBytes(tga, New Byte() {0, 0, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0, 2, 0, 1, 0, 24, 32, 255, 0, 0, 0, 0, 255})
        Dim bmp As String = IO.Path.ChangeExtension(tga, ".bmp")
        ' 2x1 Pixel, 8 Bit mit Palette aus zwei 15-Bit-Einträgen
        Dim pal15 As String = TempFile("pal15.tga", "")
        IO.File.WriteAllBytes(pal15, New Byte() {0, 1, 1, 0, 0, 2, 0, 15, 0, 0, 0, 0, 2, 0, 1, 0, 8, 32, &H1F, 0, &HE0, 3, 0, 1})
        Ui(Sub()
               Dim mark As Integer = LogMark()
               ' Each OnDialog is registered before the button that opens a file dialog.
               ' ChooseFile types the path into the dialog's editable combo box and presses its
               ' accept button.
               Click(Editor.TGANachBMPToolStripMenuItem)
               Dim form1 As Global.GTE3.Form1 = Global.GTE3.My.MyProject.Forms.Form1
               OnDialog(Sub(d) ChooseFile(d, tga))
               form1.Button1.PerformClick()
               ' The copy as a Bitmap lets GetPixel read the shown image: pixel (0,0) must be
               ' opaque blue and (1,0) opaque red.
               Dim shown As New Drawing.Bitmap(form1.PictureBox1.Image)
               Assert.Equal(Drawing.Color.FromArgb(255, 0, 0, 255).ToArgb, shown.GetPixel(0, 0).ToArgb)
               Assert.Equal(Drawing.Color.FromArgb(255, 255, 0, 0).ToArgb, shown.GetPixel(1, 0).ToArgb)
               OnDialog(Sub(d) ChooseFile(d, bmp))
               ' Button2 saves the shown image to the bmp path; the saved file is checked after Ui
               ' returns.
               form1.Button2.PerformClick()
               OnDialog(Sub(d) ChooseFile(d, pal15))
               form1.Button1.PerformClick()
               ' The palette image is checked only for its 2x1 size.
               Assert.Equal(New Drawing.Size(2, 1), form1.PictureBox1.Image.Size)
               form1.Close()
           End Sub)
        ' Using disposes the Bitmap, so the file is released once its size is read.
        Using saved As New Drawing.Bitmap(bmp)
            Assert.Equal(New Drawing.Size(2, 1), saved.Size)
        End Using
    End Sub
End Class
