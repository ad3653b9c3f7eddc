Imports System.Threading

''' <summary>
''' E1: the editor started with a file or -devmode on the command line. As an own process it runs
''' GTE3.exe through its entry point with this process's command line, which the editor reads, and
''' prints the open tab and whether the Debug window shows.
''' </summary>
Public Class Kommandozeile

    Public Shared Sub Main()
        Dim t As New Thread(Sub() AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GTE3.exe")))
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Dim result As String = Nothing
        For i As Integer = 0 To 300
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If TypeOf f Is Global.GTE3.GTE3 AndAlso f.IsHandleCreated Then
                    result = CStr(f.Invoke(New Func(Of String)(Function()
                                                                  Dim main As Global.GTE3.GTE3 = CType(f, Global.GTE3.GTE3)
                                                                  If main.FileList Is Nothing Then Return Nothing
                                                                  Return If(main.TabControl1.SelectedTab Is Nothing, "", main.TabControl1.SelectedTab.Text) & "|" &
                                                                      Application.OpenForms.Cast(Of Form).Any(Function(d) TypeOf d Is Global.GTE3.Debug AndAlso d.Visible)
                                                              End Function)))
                End If
            Next
            If result IsNot Nothing Then Exit For
            Thread.Sleep(100)
        Next
        Console.WriteLine(result)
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
