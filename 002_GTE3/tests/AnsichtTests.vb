''' <summary>
''' Checks that each of the four Ansicht menu items removes its toolbar from ToolStripContainer1 on
''' the first click and puts it back on the second, with items(i) paired to strips(i) by index.
''' Before each Checked assert the test raises OnMouseEnter on the Ansicht menu, and the check mark
''' is expected to match whether the toolbar is present.
''' </summary>
Public Class AnsichtTests

    <Fact>
    Public Sub ToolStripsToggleAndCheckMarksFollow()
        If Remote() Then Return
        Ui(Sub()
               Dim items As ToolStripMenuItem() = {Editor.DateileisteToolStripMenuItem, Editor.BearbeitenleisteToolStripMenuItem, Editor.SuchenleisteToolStripMenuItem, Editor.SimpleDialogToolStripMenuItem}
               Dim strips As ToolStrip() = {Editor.ToolStrip1, Editor.ToolStrip3, Editor.ToolStrip4, Editor.ToolStrip2}
               For i As Integer = 0 To 3
                   Click(items(i))
                   Assert.False(Editor.ToolStripContainer1.Contains(strips(i)))
                   Raise(Editor.AnsichtToolStripMenuItem, "OnMouseEnter", EventArgs.Empty)
                   Assert.False(items(i).Checked)
                   Click(items(i))
                   Assert.True(Editor.ToolStripContainer1.Contains(strips(i)))
                   Raise(Editor.AnsichtToolStripMenuItem, "OnMouseEnter", EventArgs.Empty)
                   Assert.True(items(i).Checked)
               Next
               ' ToolStrip2 must come back in the right-hand panel specifically, not just anywhere
               ' in the container.
               Assert.True(Editor.ToolStripContainer1.RightToolStripPanel.Contains(Editor.ToolStrip2))
           End Sub)
    End Sub
End Class
