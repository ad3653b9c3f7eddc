''' <summary>
''' Drives the option menu items on the editor's UI thread and checks that chosen values reach
''' MySettings and survive a reload. A dialog opened by a click is answered by an OnDialog handler
''' registered before that click, because the click blocks inside the modal dialog until the
''' handler's timer fires there and presses OK.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub AusgabefensterSettingsAreKeptAndRestored()
        If Remote() Then Return
        Ui(Sub()
               Dim mark As Integer = LogMark()
               OnDialog(Sub(d)
                            ' The size list is found by holding the item "14", not by name or
                            ' position.
                            Dim sizes As ListBox = d.Controls.OfType(Of ListBox).First(Function(l) l.Items.Contains("14"))
                            sizes.SelectedItem = "14"
                            Press(d, "OK")
                        End Sub)
               Click(Editor.AusgabefensterToolStripMenuItem)
               Assert.Equal(14, CInt(Editor.Ausgabe.Font.Size))
               ' Show Whitespace lädt die Einstellungen neu, wie ein Neustart
               Editor.Ausgabe.Font = New Drawing.Font(Editor.Ausgabe.Font.FontFamily, 9)
               ' Setting size 9 directly first means that a 14 after the toggle can only come from
               ' the reloaded settings.
               Dim before As Boolean = Editor.ShowWhiteSpaceToolStripMenuItem.Checked
               Click(Editor.ShowWhiteSpaceToolStripMenuItem)
               Assert.Equal(14, CInt(Editor.Ausgabe.Font.Size))
               Assert.Equal(Not before, Settings.ShowWhiteSpace)
               Assert.Equal(Not before, Editor.Ausgabe.DisplayWhitespace)
               Click(Editor.ShowWhiteSpaceToolStripMenuItem)
               Assert.Equal(before, Editor.Ausgabe.DisplayWhitespace)
               NoFault(mark)
           End Sub)
    End Sub

    <Fact>
    Public Sub DebugfensterSpeechordnerAndSplitters()
        If Remote() Then Return
        Dim speech As String = Path.GetDirectoryName(TempFile("x.wav", ""))
        Ui(Sub()
               Click(Editor.DebugfensterToolStripMenuItem)
               Assert.True(Global.GTE3.My.MyProject.Forms.Debug.Visible)
               Global.GTE3.My.MyProject.Forms.Debug.Hide()

               Settings.Output_Path = speech
               OnDialog(Sub(d)
                            Press(d, "OK")
                            ' The second handler is registered only after the first OK, so it
                            ' answers the message box that follows the folder dialog.
                            OnDialog(Sub(m) Press(m, "OK"))
                        End Sub)
               Click(Editor.SpeechordnerFestlegenToolStripMenuItem)
               Assert.Equal(speech, Settings.Output_Path)

               Editor.SplitContainer1.SplitterDistance = 222
               ' Settle runs the message loop so that the splitter move is written to
               ' Settings.Splitter1 before the assert.
               Settle()
               Assert.Equal(222, Settings.Splitter1)
           End Sub)
    End Sub
End Class
