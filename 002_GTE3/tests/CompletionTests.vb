Imports GTE3

''' <summary>
''' Tests completion fed from Syntax.KeyList: a typed word prefix fills Editor.WE's Items with
''' matching names, and F12 in the editor or a click raised on WE replaces the typed prefix with the
''' name in WE.Text. setWordList is also called directly with the list's first and last names and
''' with input that matches nothing.
''' </summary>
Public Class CompletionTests

    'Tippt text ans Ende des Editors, wie ein Benutzer: jede Taste endet mit KeyUp
    Private Shared Sub Type(ByVal text As String)
        ' The caret goes to the end both before and after inserting, so the KeyUp raised last sees
        ' it right after the typed text, as after a real keystroke.
        Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
        Editor.Ausgabe.SelText = text
        Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
        Raise(Editor.Ausgabe, "OnKeyUp", New KeyEventArgs(Keys.A))
    End Sub

    <Fact>
    Public Sub TypingListsKeywordsAndF12OrClickInserts()
        If Remote() Then Return
        Ui(Sub()
               Click(Editor.NeuToolStripMenuItem)
               Type("x = AI_Outp")
               ' The prefix "AI_Outp" yields exactly these three names in this order, and the
               ' first one becomes WE's text.
               Assert.Equal({"AI_Output", "AI_OutputSVM", "AI_OutputSVM_Overlay"}, Editor.WE.Items.Cast(Of String))
               Assert.Equal("AI_Output", Editor.WE.Text)
               ' F12 replaces the prefix "AI_Outp" with "AI_Output" instead of appending the rest
               ' after it.
               Raise(Editor.Ausgabe, "OnKeyDown", New KeyEventArgs(Keys.F12))
               Assert.Equal("x = AI_Output", Editor.Ausgabe.Text)

               ' The lowercase prefix "ai_outputs" on a new line is still replaced by the name put
               ' into WE.Text when WE's click is raised, and the first line stays untouched.
               Type(vbLf & "ai_outputs")
               Editor.WE.Text = "AI_OutputSVM_Overlay"
               Raise(Editor.WE, "OnClick", EventArgs.Empty)
               Assert.Equal("x = AI_Output" & vbLf & "AI_OutputSVM_Overlay", Editor.Ausgabe.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub LookupAtStartAndEndOfTheList()
        If Remote() Then Return
        Ui(Sub()
               Dim first As String = Syntax.KeyList(0).name
               Dim last As String = Syntax.KeyList(Syntax.KeyList.count - 1).name
               Syntax.KeyList.setWordList(first, Editor.WE)
               Assert.Equal(first, Editor.WE.Text)
               Syntax.KeyList.setWordList(last, Editor.WE)
               Assert.Equal(last, Editor.WE.Text)
               ' Looking up the last name lists a single entry, and a word after every entry lists
               ' none.
               Assert.Equal(1, Editor.WE.Items.Count)
               Syntax.KeyList.setWordList("ZZZZ_nichts", Editor.WE)
               Assert.Equal(0, Editor.WE.Items.Count)
               ' Input of only spaces leaves WE.Text empty.
               Syntax.KeyList.setWordList("  ", Editor.WE)
               Assert.Equal("", Editor.WE.Text)
           End Sub)
    End Sub

    'Mit Umschalttaste (Großbuchstaben, _) bekommt der Editor den reinen Tastencode
    <Fact>
    Public Sub KeysWithShiftReachTheEditor()
        If Remote() Then Return
        Ui(Sub()
               Click(Editor.NeuToolStripMenuItem)
               Editor.Ausgabe.SelText = "x = AI_Outp"
               Editor.Ausgabe.SelStart = Editor.Ausgabe.Text.Length
               ' Both KeyDown and KeyUp carry the Shift modifier; the asserts expect the same
               ' completion and F12 result as without it.
               Raise(Editor.Ausgabe, "OnKeyDown", New KeyEventArgs(Keys.Shift Or Keys.P))
               Raise(Editor.Ausgabe, "OnKeyUp", New KeyEventArgs(Keys.Shift Or Keys.P))
               Assert.Equal("AI_Output", Editor.WE.Text)
               Raise(Editor.Ausgabe, "OnKeyDown", New KeyEventArgs(Keys.Shift Or Keys.F12))
               Raise(Editor.Ausgabe, "OnKeyUp", New KeyEventArgs(Keys.Shift Or Keys.F12))
               Assert.Equal("x = AI_Output", Editor.Ausgabe.Text)
           End Sub)
    End Sub
End Class
