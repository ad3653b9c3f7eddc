''' <summary>
''' Checks the editor's state right after start. A file opened through FileList must show unchanged
''' in a tab named after the file without a new fault in the log, and every toolbar must lie inside
''' its panel with all items visible.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub OpensFileInTabNamedAfterIt()
        If Remote() Then Return
        Dim file As String = TempFile("DIA_Bau.d", "func void DIA_Bau_Info()" & vbLf & "{" & vbLf & "};" & vbLf)
        Ui(Sub()
               Dim mark As Integer = LogMark()
               Editor.FileList.open(file)
               Assert.Equal("func void DIA_Bau_Info()" & vbLf & "{" & vbLf & "};" & vbLf, Editor.Ausgabe.Text)
               Assert.Equal("DIA_Bau.d", Editor.TabControl1.SelectedTab.Text)
               NoFault(mark)
           End Sub)
    End Sub

    'Jede Leiste mit allen Elementen sichtbar in ihrem Bereich, das Suchfeld nicht 0 px breit
    <Fact>
    Public Sub ToolStripsShowAllItemsInTheirPanels()
        If Remote() Then Return
        Ui(Sub()
               For Each strip As ToolStrip In {Editor.ToolStrip1, Editor.ToolStrip3, Editor.ToolStrip4, Editor.ToolStrip2}
                   ' strip.Bounds is in the parent's coordinates, so it is tested against the
                   ' parent's client area. Item bounds are relative to the strip, so they are
                   ' tested against a rectangle of the strip's size placed at the origin.
                   Assert.True(strip.Parent.ClientRectangle.Contains(strip.Bounds), strip.Name & " " & strip.Bounds.ToString())
                   For Each item As ToolStripItem In strip.Items
                       Assert.True(item.Visible AndAlso New Drawing.Rectangle(Drawing.Point.Empty, strip.Size).Contains(item.Bounds), strip.Name & ": " & item.Text)
                   Next
               Next
               Assert.True(Editor.FindText.Width >= 100)
               Assert.True(Editor.GOM.Width >= 100)
           End Sub)
    End Sub
End Class
