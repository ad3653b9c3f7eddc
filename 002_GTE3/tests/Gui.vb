Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the editor once per test run as a user starts it: GTE3.exe runs through its own entry
''' point in an application domain of its own, so that it is the entry assembly and finds its
''' files (ADOUSADS.exe, SdTexte) beside itself. Each test runs itself in that domain (Remote),
''' and Ui runs code on the editor's UI thread, where My.Forms gives the running forms.
''' </summary>
Friend Module Gui
    Private _main As Form
    Private _agent As Agent
    Private ReadOnly _lock As New Object
    'Wartende Dialog-Antworten und schon beantwortete Dialoge
    Private ReadOnly _pending As New List(Of Windows.Forms.Timer)
    Private ReadOnly _answered As New List(Of Form)

    'Im Editor-Domain: führt eine Testmethode aus und gibt den Fehler als Text zurück
    Public Class Agent
        Inherits MarshalByRefObject

        Public Function Run(ByVal type As String, ByVal method As String) As String
            Try
                Dim t As Type = Reflection.Assembly.GetExecutingAssembly().GetType(type)
                t.GetMethod(method).Invoke(Activator.CreateInstance(t), Nothing)
                Return Nothing
            Catch ex As Reflection.TargetInvocationException
                Return ex.InnerException.ToString()
            End Try
        End Function
    End Class

    ''' <summary>
    ''' In the test's own domain, runs the calling test method in the editor's domain and returns
    ''' True; there it returns False, and the test goes on.
    ''' </summary>
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Public Function Remote() As Boolean
        If AppDomain.CurrentDomain.FriendlyName = "GTE3" Then Return False
        Dim m As Reflection.MethodBase = New Diagnostics.StackFrame(1).GetMethod()
        SyncLock _lock
            If _agent Is Nothing Then
                Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory,
                    .ConfigurationFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GTE3.exe.config")}
                Dim domain As AppDomain = AppDomain.CreateDomain("GTE3", Nothing, setup)
                _agent = CType(domain.CreateInstanceAndUnwrap(GetType(Agent).Assembly.FullName, GetType(Agent).FullName), Agent)
            End If
        End SyncLock
        Dim err As String = _agent.Run(m.DeclaringType.FullName, m.Name)
        If err IsNot Nothing Then Throw New Xunit.Sdk.XunitException(err)
        Return True
    End Function

    Private ReadOnly Property Main() As Form
        Get
            SyncLock _lock
                If _main Is Nothing Then
                    Dim t As New Thread(Sub() AppDomain.CurrentDomain.ExecuteAssembly(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GTE3.exe")))
                    t.SetApartmentState(ApartmentState.STA)
                    t.IsBackground = True
                    t.Start()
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
                                  ' Every dialog a test waits for has come while action ran.
                                  If _pending.Count > 0 Then Throw New Exception("Erwarteter Dialog kam nicht")
                              Catch ex As Exception
                                  err = ex
                              Finally
                                  For Each t As Windows.Forms.Timer In _pending
                                      t.Dispose()
                                  Next
                                  _pending.Clear()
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

    'Die Einstellungen des Editors
    Public ReadOnly Property Settings() As Global.GTE3.My.MySettings
        Get
            Return Global.GTE3.My.MySettings.Default
        End Get
    End Property

    'Beantwortet den nächsten modalen Dialog, sobald er offen ist
    Public Sub OnDialog(ByVal answer As Action(Of Form))
        WhenTrue(Function() NewDialog() IsNot Nothing,
                 Sub()
                     Dim dialog As Form = NewDialog()
                     _answered.Add(dialog)
                     answer(dialog)
                 End Sub)
    End Sub

    'Der offene modale Dialog, der noch keine Antwort hat
    Private Function NewDialog() As Form
        ' A dialog shown again (the designer's file dialogs are reused) is new once it was hidden.
        _answered.RemoveAll(Function(f) Not f.Visible)
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not _answered.Contains(f))
    End Function

    'Lässt die Nachrichtenschleife laufen, damit der Timer MenuEnabled die Menüs freigibt
    Public Sub Settle()
        Dim until As Date = Now.AddMilliseconds(300)
        While Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    'Klickt einen Menüpunkt oder Knopf, wie ein Benutzer ihn anklickt, sobald er freigegeben ist
    Public Sub Click(ByVal item As ToolStripItem)
        Settle()
        Assert.True(item.Enabled, item.Text & " ist gesperrt")
        item.PerformClick()
    End Sub

    'Führt action aus, sobald cond gilt
    Public Sub WhenTrue(ByVal cond As Func(Of Boolean), ByVal action As Action)
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If cond() Then
                                   t.Dispose()
                                   _pending.Remove(t)
                                   action()
                               End If
                           End Sub
        _pending.Add(t)
        t.Start()
    End Sub

    'Klickt im Dialog den Knopf mit dem Text
    Public Sub Press(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then CType(c, Button).PerformClick() : Exit Sub
        Next
        Throw New ArgumentException("Kein Knopf " & text)
    End Sub

    'Trägt im Datei-Dialog den Dateinamen ein und bestätigt
    Public Sub ChooseFile(ByVal dialog As Form, ByVal file As String)
        For Each c As Control In dialog.Controls
            If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = file
        Next
        CType(dialog.AcceptButton, Button).PerformClick()
    End Sub

    'Löst ein Ereignis eines Steuerelements aus, wie Windows es täte (z. B. OnDoubleClick)
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    'Wartet (mit laufender Nachrichtenschleife), bis cond gilt
    Public Sub WaitFor(ByVal cond As Func(Of Boolean))
        For i As Integer = 0 To 300
            If Ui(cond) Then Exit Sub
            Thread.Sleep(100)
        Next
        Throw New TimeoutException()
    End Sub

    'Stand des Debug-Protokolls, um danach neue Fehler zu prüfen
    Public Function LogMark() As Integer
        Return If(Editor.DebugText, "").Length
    End Function

    Public Sub NoFault(ByVal mark As Integer)
        Assert.DoesNotContain("Fault", If(Editor.DebugText, "").Substring(mark))
    End Sub

    'Eine Datei mit Inhalt in einem neuen Testordner
    Public Function TempFile(ByVal name As String, ByVal text As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "gte3_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function
End Module
