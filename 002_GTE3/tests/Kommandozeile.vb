''' <summary>
''' The editor started with a file or -devmode on the command line. As an own process it starts
''' GTE3.exe as the tests do (Gui), with this process's command line, which the editor reads, and
''' prints the open tab and whether the Debug window shows.
''' </summary>
Public Class Kommandozeile

    Public Shared Sub Main()
        Console.WriteLine(Ui(Function() If(Editor.TabControl1.SelectedTab Is Nothing, "", Editor.TabControl1.SelectedTab.Text) & "|" &
                                 Global.GTE3.My.MyProject.Forms.Debug.Visible))
        Environment.Exit(0)
    End Sub

    <Fact>
    Public Sub FileOnTheCommandLineOpensAndDevmodeShowsDebug()
        Dim file As String = TempFile("DIA Bau.d", "// Bauer" & vbLf)
        Assert.Equal("DIA Bau.d|False", Run("""" & file & """"))
        Assert.Equal("|True", Run("-devmode"))
    End Sub

    Private Shared Function Run(ByVal args As String) As String
        Dim psi As New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GTE3.Tests.exe") & """ " & args) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
            ' Mono may print warnings first; the result is the last line.
            Dim output As String() = p.StandardOutput.ReadToEnd().Trim().Split(ChrW(10))
            p.WaitForExit()
            Return output.Last().Trim()
        End Using
    End Function
End Class
