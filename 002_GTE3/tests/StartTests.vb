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
End Class
