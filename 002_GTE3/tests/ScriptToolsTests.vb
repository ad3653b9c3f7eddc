''' <summary>
''' Each test starts a new document through the Neu item with a chosen selection, fills the editor's
''' dialog fields, clicks a script-tool item or button, and compares the inserted text in Ausgabe
''' character for character. Click first waits for the menu timer and fails on a disabled item;
''' PerformClick is used directly where no wait is needed. Field values such as Dia_Npc and Dia_name
''' are set once and then reused by the later templates in the same test, so their order matters.
''' </summary>
Public Class ScriptToolsTests

    'Neue Datei mit markiertem text
    Private Shared Sub Selected(ByVal text As String)
        ' The asserts on the whole Ausgabe text rely on Neu giving an empty document, into which
        ' text is then put as SelText.
        Click(Editor.NeuToolStripMenuItem)
        Editor.Ausgabe.SelText = text
    End Sub

    <Fact>
    Public Sub CommentToolsWrapTheSelectionAndMovePastIt()
        If Remote() Then Return
        Ui(Sub()
               ' Each tool frames the selection "Text" in its own way. The small box uses star
               ' lines of 62 characters and the middle box slash lines of 63.
               Dim cases As New Dictionary(Of ToolStripMenuItem, String) From {
                   {Editor.AuskommentierenToolStripMenuItem, "/*Text*/"},
                   {Editor.WinzigesKommentarToolStripMenuItem, "// -------- Text --------"},
                   {Editor.KleinesKommentarfeldToolStripMenuItem, "/" & New String("*"c, 62) & vbLf & vbTab & "Text" & vbLf & New String("*"c, 62) & "/" & vbLf},
                   {Editor.MittleresKommentarfeldToolStripMenuItem, New String("/"c, 63) & vbLf & "//" & vbTab & vbTab & "Text" & vbLf & New String("/"c, 63) & vbLf}}
               For Each c In cases
                   Selected("Text")
                   c.Key.PerformClick()
                   Assert.Equal(c.Value, Editor.Ausgabe.Text)
                   Assert.Equal(c.Value.Length, Editor.Ausgabe.SelStart)
               Next
               Selected("Text")
               Editor.GroßesKommentarfeldToolStripMenuItem.PerformClick()
               ' The large box is checked only for its text line followed by a "=====" rule, not
               ' in full.
               Assert.Contains("//" & vbTab & vbTab & "Text" & vbLf & "//" & vbTab & "=====", Editor.Ausgabe.Text)

               Dim file As String = TempFile("B_Bau.d", "")
               Editor.FileList.open(file)
               ' The script header takes the name of the file just opened, B_Bau.d, and the next
               ' assert expects today's long date in it.
               Editor.ScriptHeaderToolStripMenuItem.PerformClick()
               Assert.Contains("//" & vbTab & "B_Bau.d" & vbLf & "//" & vbTab & vbLf & "//" & vbTab & "Author: ", Editor.Ausgabe.Text)
               Assert.Contains("erstellt am: " & Date.Today.ToLongDateString, Editor.Ausgabe.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub DialogTemplatesUseNpcNameAndChoices()
        If Remote() Then Return
        Ui(Sub()
               Selected("")
               ' The space in "Bau 01" becomes an underscore in the generated names, as in
               ' DIA_Bau_01_Hallo.
               Editor.Dia_Npc.Text = "Bau 01"
               Editor.Dia_name.Text = "Hallo"
               ' With a choice count of 3, the text is expected to end with the function for the
               ' choice numbered 2.
               Editor.Dia_choiceCount.Text = "3"
               Editor.OUCount.Text = "5"
               Click(Editor.Dia_norm)
               Dim t As String = Editor.Ausgabe.Text
               Assert.StartsWith("INSTANCE DIA_Bau_01_Hallo (C_Info)" & vbLf, t)
               Assert.Contains(vbTab & "Info_ClearChoices   (DIA_Bau_01_Hallo);", t)
               Assert.Contains(vbTab & "Info_AddChoice      (DIA_Bau_01_Hallo,"""", DIA_Bau_01_Hallo_2 );", t)
               Assert.EndsWith("};" & vbLf & vbLf & "FUNC VOID DIA_Bau_01_Hallo_2 ()" & vbLf & "{" & vbLf & vbLf & "};" & vbLf, t)
               ' Inserting the dialog template resets the output counter OUCount from 5 to 0.
               Assert.Equal("0", Editor.OUCount.Text)

               Selected("")
               Editor.Dia_choiceCount.Text = "0"
               ' With 0 choices no choice calls are written, and the text ends with the _info
               ' function.
               Click(Editor.Dia_norm)
               Assert.DoesNotContain("Info_ClearChoices", Editor.Ausgabe.Text)
               Assert.EndsWith("FUNC VOID DIA_Bau_01_Hallo_info ()" & vbLf & "{" & vbLf & vbLf & "};" & vbLf, Editor.Ausgabe.Text)

               Selected("")
               ' The exit template reuses Dia_Npc "Bau 01" set above.
               Click(Editor.Dia_exit)
               Assert.StartsWith("INSTANCE DIA_Bau_01_Exit (C_Info)" & vbLf, Editor.Ausgabe.Text)
               Assert.Contains(vbTab & "description = DIALOG_ENDE;", Editor.Ausgabe.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub LehrerDialogGivesSectionsForTickedTalents()
        If Remote() Then Return
        Ui(Sub()
               Selected("")
               Editor.Dia_Npc.Text = "Lehrer"
               ' The handler ticks only the bow and strength talents and confirms with Button2.
               ' The asserts then expect sections for just these two, with nothing for crossbow or
               ' smithing.
               OnDialog(Sub(d)
                            Dim check As CheckedListBox = CType(d, Global.GTE3.LehrerDialog).Check
                            For i As Integer = 0 To check.Items.Count - 1
                                check.SetItemChecked(i, {"NPC_TALENT_BOW", "ATR_STRENGTH"}.Contains(check.Items(i).ToString))
                            Next
                            CType(d, Global.GTE3.LehrerDialog).Button2.PerformClick()
                        End Sub)
               Click(Editor.ToolStripButton2)
               Dim t As String = Editor.Ausgabe.Text
               Assert.StartsWith(New String("/"c, 60) & vbLf, t)
               Assert.Contains("INSTANCE Dia_Lehrer_Teach   (C_INFO)", t)
               Assert.Contains("const int Dia_Lehrer_Teach_Bow_max = 100;", t)
               Assert.Contains("const int Dia_Lehrer_Teach_Strength_max = 100;", t)
               Assert.DoesNotContain("Crossbow", t)
               Assert.DoesNotContain("(Schmieden)", t)

               ' Abbrechen fügt nichts ein
               Selected("")
               ' Cancelling through Button1 must leave the new document empty.
               OnDialog(Sub(d) CType(d, Global.GTE3.LehrerDialog).Button1.PerformClick())
               Click(Editor.ToolStripButton2)
               Assert.Equal("", Editor.Ausgabe.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub OutputButtonsCountOnAndCounterStaysAWholeNumber()
        If Remote() Then Return
        Ui(Sub()
               Selected("")
               Editor.Dia_Npc.Text = "Bau 01"
               Editor.Dia_name.Text = "Hallo"
               Editor.OUCount.Text = "3"
               ' Starting from counter 3, this button writes the NPC line numbered 3, and
               ' ToolStripButton3 then writes the hero line numbered 4. Each click raises OUCount
               ' by one, ending at 5.
               Click(Editor.ToolStripButton1)
               ' Der eingefügte Text bleibt markiert; der Benutzer setzt die Schreibmarke ans Ende
               Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
               Click(Editor.ToolStripButton3)
               Assert.Equal("AI_Output(self, other, ""DIA_Bau_01_Hallo_npc_3""); //" & vbLf &
                            "AI_Output(other, self, ""DIA_Bau_01_Hallo_hero_4""); //" & vbLf, Editor.Ausgabe.Text)
               Assert.Equal("5", Editor.OUCount.Text)
               ' A non-numeric entry is refused and the counter keeps 5, while " 7" with a leading
               ' space is taken and stored as "7".
               Editor.OUCount.Text = "fünf"
               Assert.Equal("5", Editor.OUCount.Text)
               Editor.OUCount.Text = " 7"
               Assert.Equal("7", Editor.OUCount.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub DialogisierenReplacesMarkersInOrder()
        If Remote() Then Return
        Ui(Sub()
               ' Lines starting "<//" are expected to become hero outputs (other, self) and lines
               ' starting ">//" NPC outputs (self, other). They are numbered on from OUCount 0 in
               ' the order they appear, with the tab indent kept.
               Selected(vbTab & "<//Hallo" & vbLf & vbTab & ">//Was willst du?" & vbLf & vbTab & "<//Nichts" & vbLf)
               Editor.Dia_Npc.Text = "Bau"
               Editor.Dia_name.Text = "Hallo"
               Editor.OUCount.Text = "0"
               Click(Editor.ToolStripButton7)
               Assert.Equal(vbTab & "AI_Output(other, self, ""DIA_Bau_Hallo_hero_0""); //Hallo" & vbLf &
                            vbTab & "AI_Output(self, other, ""DIA_Bau_Hallo_npc_1""); //Was willst du?" & vbLf &
                            vbTab & "AI_Output(other, self, ""DIA_Bau_Hallo_hero_2""); //Nichts" & vbLf, Editor.Ausgabe.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub KnowsInfoRechnenWaffeAndTagebuch()
        If Remote() Then Return
        Ui(Sub()
               Selected("return;")
               ' The selection is wrapped in an Npc_KnowsInfo check whose info argument is left
               ' empty.
               Click(Editor.ToolStripButton5)
               Assert.Equal("If Npc_KnowsInfo(other, )" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab & "return;" & vbLf & vbTab & "};", Editor.Ausgabe.Text)

               Selected("x = 1 + 2 + 3; y = 10+5;")
               ' Rechnen replaces each sum in the selection by its value, 1 + 2 + 3 by 6 and 10+5
               ' by 15, and keeps the rest of the text.
               Click(Editor.ToolStripButton6)
               Assert.Equal("x = 6; y = 15;", Editor.Ausgabe.Text)

               Selected("")
               ' The space in the weapon name becomes an underscore in the ItMw_ instance, its
               ' constants and its equip function.
               Editor.GOM.Text = "Alte Axt"
               Click(Editor.ToolStripButton8)
               Assert.Contains("CONST int ItMw_Alte_Axt_damage = 10;", Editor.Ausgabe.Text)
               Assert.Contains("INSTANCE ItMw_Alte_Axt (C_Item)", Editor.Ausgabe.Text)
               Assert.Contains("FUNC void Equip_Melee_Weapon_Alte_Axt ()", Editor.Ausgabe.Text)

               Selected("")
               Editor.TOPIC.Text = "TOPIC_Bauer"
               ' First creates the topic, sets it running and adds an entry; Next adds only an
               ' entry; Last sets success and adds an entry. After each click the caret is moved
               ' to the end, so the three blocks are appended in order.
               For Each item As ToolStripItem In {Editor.SD_LOG_First, Editor.SD_LOG_Next, Editor.SD_LOG_Last}
                   Click(item)
                   Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
               Next
               Assert.Equal("Log_CreateTopic (TOPIC_Bauer, LOG_MISSION);" & vbLf & vbTab & "Log_SetTopicStatus (TOPIC_Bauer, LOG_RUNNING);" & vbLf & vbTab & "B_LogEntry( TOPIC_Bauer, ""Eintrag"");" & vbLf &
                            "B_LogEntry( TOPIC_Bauer, ""Eintrag"");" & vbLf &
                            "Log_SetTopicStatus (TOPIC_Bauer, LOG_SUCCESS);" & vbLf & vbTab & "B_LogEntry( TOPIC_Bauer, ""Eintrag"");" & vbLf, Editor.Ausgabe.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub EigeneTexteInsertTheirFile()
        If Remote() Then Return
        Ui(Sub()
               Selected("")
               ' The button is found by its text "Gruss", and the expected insert is the content
               ' of the file that belongs to it.
               Dim button As ToolStripItem = Editor.ToolStrip2.Items.Cast(Of ToolStripItem).First(Function(b) b.Text = "Gruss")
               Click(button)
               Assert.Equal("B_GivePlayerXP (XP_Ambient);" & vbLf, Editor.Ausgabe.Text)
           End Sub)
    End Sub
End Class
