Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the editor once per test run as My.MyApplication starts it, on its own UI thread, and
''' runs test code on that thread, where My.Forms gives the running forms.
''' </summary>
Public Module Gui
    Private _main As Form
    Private ReadOnly _lock As New Object

    Private ReadOnly Property Main() As Form
        Get
            SyncLock _lock
                If _main Is Nothing Then
                    Dim started As New ManualResetEvent(False)
                    Dim t As New Thread(Sub()
                                            AddHandler Global.GTE3.My.MyProject.Application.Startup, Sub() started.Set()
                                            Global.GTE3.My.MyProject.Application.Run(New String() {})
                                        End Sub)
                    t.SetApartmentState(ApartmentState.STA)
                    t.IsBackground = True
                    t.Start()
                    started.WaitOne(30000)
                    ' Wait until the main form has run its Load handler.
                    For i As Integer = 0 To 300
                        For Each f As Form In Application.OpenForms
                            If TypeOf f Is Global.GTE3.GTE3 AndAlso f.IsHandleCreated AndAlso f.Controls.Count > 0 Then _main = f
                        Next
                        If _main IsNot Nothing AndAlso CBool(_main.Invoke(New Func(Of Boolean)(Function() Editor.FileList IsNot Nothing))) Then Exit For
                        Thread.Sleep(100)
                    Next
                End If
                Return _main
            End SyncLock
        End Get
    End Property

    'Führt Code auf dem UI-Thread des Editors aus
    Public Sub Ui(ByVal action As Action)
        Dim err As Exception = Nothing
        Main.Invoke(CType(Sub()
                              Try
                                  action()
                              Catch ex As Exception
                                  err = ex
                              End Try
                          End Sub, MethodInvoker))
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Public Function Ui(Of T)(ByVal func As Func(Of T)) As T
        Dim result As T
        Ui(Sub() result = func())
        Return result
    End Function

    'Der Editor, wie My.Forms ihn auf dem UI-Thread liefert
    Public ReadOnly Property Editor() As Global.GTE3.GTE3
        Get
            Return Global.GTE3.My.MyProject.Forms.GTE3
        End Get
    End Property

    'Eine Datei mit Inhalt in einem neuen Testordner
    Public Function TempFile(ByVal name As String, ByVal text As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "gte3_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function
End Module
