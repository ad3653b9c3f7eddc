Public Class StartTests

    <Fact>
    Public Sub OpensFileInTabNamedAfterIt()
        Dim file As String = TempFile("DIA_Bau.d", "func void DIA_Bau_Info()" & vbLf & "{" & vbLf & "};" & vbLf)
        Ui(Sub()
               Editor.FileList.open(file)
               Assert.Equal("func void DIA_Bau_Info()" & vbLf & "{" & vbLf & "};" & vbLf, Editor.Ausgabe.Text)
               Assert.Equal("DIA_Bau.d", Editor.TabControl1.SelectedTab.Text)
               Assert.DoesNotContain("Fault", Editor.DebugText)
           End Sub)
    End Sub
End Class
