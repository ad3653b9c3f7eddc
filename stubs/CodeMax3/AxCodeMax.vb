' Stand-in für das CodeMax-3-Steuerelement (ActiveX-Wrapper AxCodeMax3.AxCodeMax), auf einer
' RichTextBox aufgebaut. Nur die Member, die der Editor aufruft; Färbung nach der Sprache entfällt.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32

Namespace Global.AxCodeMax3

    Public Class ICodeMaxEvents_KeyDownEvent
        Public keyCode As Short
        Public shift As Short
        Public Sub New(ByVal keyCode As Short, ByVal shift As Short)
            Me.keyCode = keyCode
            Me.shift = shift
        End Sub
    End Class

    Public Class ICodeMaxEvents_KeyUpEvent
        Public keyCode As Short
        Public shift As Short
        Public Sub New(ByVal keyCode As Short, ByVal shift As Short)
            Me.keyCode = keyCode
            Me.shift = shift
        End Sub
    End Class

    Public Class ICodeMaxEvents_KeyPressEvent
        Public keyAscii As Short
        Public Sub New(ByVal keyAscii As Short)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    Public Class AxCodeMax
        Inherits RichTextBox
        Implements ISupportInitialize

        Public Event Change As EventHandler
        Public Event PropsChange As EventHandler
        Public Event KeyDownEvent(ByVal sender As Object, ByVal e As ICodeMaxEvents_KeyDownEvent)
        Public Event KeyPressEvent(ByVal sender As Object, ByVal e As ICodeMaxEvents_KeyPressEvent)
        Public Event KeyUpEvent(ByVal sender As Object, ByVal e As ICodeMaxEvents_KeyUpEvent)

        Private _setting As Boolean
        Private _language As CodeMax3.Language

        Public Sub New()
            AcceptsTab = True
            WordWrap = False
            DetectUrls = False
            Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 10)
        End Sub

        ''' <summary>
        ''' In an AxHost wrapper, assigning OcxState loads the persisted state into the ActiveX
        ''' control. Here it is a plain property that nothing reads.
        ''' </summary>
        Public Property OcxState() As AxHost.State
        Public Property FindText() As String = ""
        Public Property DisplayWhitespace() As Boolean
        Public Property ExpandTabs() As Boolean

        Public Property Language() As CodeMax3.Language
            Get
                Return _language
            End Get
            Set(ByVal value As CodeMax3.Language)
                _language = value
            End Set
        End Property

        'Zuweisen des ganzen Textes ist keine Änderung und beginnt einen neuen Verlauf
        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                _setting = True
                Try
                    MyBase.Text = value
                Finally
                    _setting = False
                End Try
                _undo.Clear()
                _redo.Clear()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not _setting AndAlso Not _restoring AndAlso MyBase.Text <> _last Then
                _undo.Push(_last)
                _redo.Clear()
            End If
            _last = MyBase.Text
            If Not _setting Then RaiseEvent Change(Me, e)
        End Sub

        'Rückgängig und Wiederholen über Textstände
        Private _undo As New Stack(Of String)
        Private _redo As New Stack(Of String)
        Private _last As String = ""
        Private _restoring As Boolean

        Private Sub Restore(ByVal from As Stack(Of String), ByVal [to] As Stack(Of String))
            If from.Count = 0 Then Exit Sub
            [to].Push(MyBase.Text)
            _restoring = True
            Try
                MyBase.Text = from.Pop()
            Finally
                _restoring = False
            End Try
            [Select](MyBase.Text.Length, 0)
        End Sub

        Public Shadows Sub Undo()
            Restore(_undo, _redo)
        End Sub

        Public Shadows Sub Redo()
            Restore(_redo, _undo)
        End Sub

        Public Shadows ReadOnly Property CanUndo() As Boolean
            Get
                Return _undo.Count > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanRedo() As Boolean
            Get
                Return _redo.Count > 0
            End Get
        End Property

        'Gesetzter Text bleibt markiert
        Public Property SelText() As String
            Get
                Return SelectedText
            End Get
            Set(ByVal value As String)
                Dim start As Integer = SelectionStart
                SelectedText = value
                [Select](start, value.Length)
            End Set
        End Property

        Public Property SelStart() As Integer
            Get
                Return SelectionStart
            End Get
            Set(ByVal value As Integer)
                Dim ende As Integer = Math.Max(SelEnd, value)
                [Select](value, ende - value)
            End Set
        End Property

        Public Property SelEnd() As Integer
            Get
                Return SelectionStart + SelectionLength
            End Get
            Set(ByVal value As Integer)
                [Select](SelectionStart, Math.Max(0, value - SelectionStart))
            End Set
        End Property

        Public Property SelLength() As Integer
            Get
                Return SelectionLength
            End Get
            Set(ByVal value As Integer)
                SelectionLength = value
            End Set
        End Property

        Public Sub ReplaceSel(ByVal text As String)
            SelText = text
        End Sub

        Public ReadOnly Property CanCut() As Boolean
            Get
                Return Enabled AndAlso SelectionLength > 0
            End Get
        End Property

        Public ReadOnly Property CanCopy() As Boolean
            Get
                Return SelectionLength > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanPaste() As Boolean
            Get
                Return Enabled AndAlso Clipboard.ContainsText
            End Get
        End Property

        'Fügt den Text der Zwischenablage ein (ohne die Formatierung, die RichTextBox mitbrächte)
        Public Shadows Sub Paste()
            SelectedText = Clipboard.GetText()
        End Sub

        'Die Scripts sind ANSI-Text (Windows-1252) und werden Byte für Byte zurückgeschrieben, ohne BOM
        Public Sub OpenFile(ByVal path As String)
            Text = File.ReadAllText(path, System.Text.Encoding.GetEncoding(1252))
        End Sub

        Public Overloads Sub SaveFile(ByVal path As String, ByVal options As Integer)
            File.WriteAllText(path, MyBase.Text, System.Text.Encoding.GetEncoding(1252))
        End Sub

        Private Shared Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        Private Function WordStart(ByVal pos As Integer) As Integer
            Dim t As String = MyBase.Text
            While pos > 0 AndAlso IsWordChar(t(pos - 1))
                pos -= 1
            End While
            Return pos
        End Function

        'Wort (Buchstaben, Ziffern, _) an der Schreibmarke
        Public ReadOnly Property CurrentWord() As String
            Get
                Dim t As String = MyBase.Text
                Dim pos As Integer = Math.Min(SelectionStart, t.Length)
                Dim ende As Integer = pos
                While ende < t.Length AndAlso IsWordChar(t(ende))
                    ende += 1
                End While
                Dim start As Integer = WordStart(pos)
                Return t.Substring(start, ende - start)
            End Get
        End Property

        Public ReadOnly Property CurrentWordLength() As Integer
            Get
                Return CurrentWord.Length
            End Get
        End Property

        'Zeile (ab 0) markieren
        Public Sub SelectLine(ByVal line As Integer, ByVal makeVisible As Boolean)
            Dim t As String = MyBase.Text
            Dim start As Integer = 0
            For i As Integer = 1 To line
                start = t.IndexOf(vbLf, start) + 1
                If start = 0 Then start = t.Length : Exit For
            Next
            Dim ende As Integer = t.IndexOf(vbLf, start)
            If ende < 0 Then ende = t.Length
            [Select](start, ende - start)
            If makeVisible Then ScrollToCaret()
        End Sub

        Private Function Suche(ByVal forward As Boolean) As Boolean
            If FindText = "" Then Return False
            Dim t As String = MyBase.Text
            Dim pos As Integer
            If forward Then
                pos = t.IndexOf(FindText, SelEnd, StringComparison.CurrentCultureIgnoreCase)
                If pos < 0 Then pos = t.IndexOf(FindText, StringComparison.CurrentCultureIgnoreCase)
            Else
                pos = If(SelStart > 0, t.LastIndexOf(FindText, SelStart - 1, StringComparison.CurrentCultureIgnoreCase), -1)
                If pos < 0 Then pos = t.LastIndexOf(FindText, StringComparison.CurrentCultureIgnoreCase)
            End If
            If pos < 0 Then Return False
            [Select](pos, FindText.Length)
            ScrollToCaret()
            Return True
        End Function

        Public Sub ExecuteCmd(ByVal cmd As CodeMax3.cmCommand)
            Select Case cmd
                Case CodeMax3.cmCommand.cmSelectAll
                    SelectAll()
                Case CodeMax3.cmCommand.cmCmdWordLeft
                    Dim pos As Integer = WordStart(SelectionStart)
                    If pos = SelectionStart Then
                        While pos > 0 AndAlso Not IsWordChar(MyBase.Text(pos - 1))
                            pos -= 1
                        End While
                        pos = WordStart(pos)
                    End If
                    [Select](pos, 0)
                Case CodeMax3.cmCommand.cmCmdFindNext
                    Suche(True)
                Case CodeMax3.cmCommand.cmCmdFindPrev
                    Suche(False)
                Case CodeMax3.cmCommand.cmCmdFind
                    Dim s As String = InputBox("Suchen nach:", "Suchen", If(SelectedText <> "", SelectedText, FindText))
                    If s = "" Then Exit Sub
                    FindText = s
                    Suche(True)
                Case CodeMax3.cmCommand.cmCmdFindReplace
                    Dim s As String = InputBox("Suchen nach:", "Suchen und Ersetzen", If(SelectedText <> "", SelectedText, FindText))
                    If s = "" Then Exit Sub
                    Dim r As String = InputBox("Ersetzen durch:", "Suchen und Ersetzen")
                    FindText = s
                    Dim pos As Integer = MyBase.Text.IndexOf(s, StringComparison.CurrentCultureIgnoreCase)
                    While pos >= 0
                        [Select](pos, s.Length)
                        SelectedText = r
                        pos = MyBase.Text.IndexOf(s, pos + r.Length, StringComparison.CurrentCultureIgnoreCase)
                    End While
                Case CodeMax3.cmCommand.cmCmdProperties
                    Using dlg As New FontDialog
                        dlg.Font = Font
                        If dlg.ShowDialog = DialogResult.OK Then
                            Font = dlg.Font
                            RaiseEvent PropsChange(Me, EventArgs.Empty)
                        End If
                    End Using
            End Select
        End Sub

        Public Sub LoadSettingsFromRegistry(ByVal key As String)
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & key)
                If k Is Nothing Then Exit Sub
                Font = New Drawing.Font(CStr(k.GetValue("FontName", Font.Name)), CSng(k.GetValue("FontSize", Font.Size)), CType(CInt(k.GetValue("FontStyle", Font.Style)), Drawing.FontStyle))
                DisplayWhitespace = CBool(k.GetValue("DisplayWhitespace", DisplayWhitespace))
                ExpandTabs = CBool(k.GetValue("ExpandTabs", ExpandTabs))
            End Using
        End Sub

        Public Sub SaveSettingsToRegistry(ByVal key As String)
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\" & key)
                k.SetValue("FontName", Font.Name)
                k.SetValue("FontSize", Font.Size.ToString(Globalization.CultureInfo.InvariantCulture))
                k.SetValue("FontStyle", CInt(Font.Style))
                k.SetValue("DisplayWhitespace", DisplayWhitespace.ToString)
                k.SetValue("ExpandTabs", ExpandTabs.ToString)
            End Using
        End Sub

        Private Shared Function Shift(ByVal e As KeyEventArgs) As Short
            Return CShort(If(e.Shift, 1, 0) Or If(e.Control, 2, 0) Or If(e.Alt, 4, 0))
        End Function

        'Der Editor bekommt den Windows-Tastencode ohne Umschalttasten (KeyValue trägt sie unter Mono mit)
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            RaiseEvent KeyDownEvent(Me, New ICodeMaxEvents_KeyDownEvent(CShort(e.KeyCode), Shift(e)))
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            RaiseEvent KeyPressEvent(Me, New ICodeMaxEvents_KeyPressEvent(CShort(AscW(e.KeyChar))))
            If ExpandTabs AndAlso e.KeyChar = vbTab Then
                SelectedText = Space(4)
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            RaiseEvent KeyUpEvent(Me, New ICodeMaxEvents_KeyUpEvent(CShort(e.KeyCode), Shift(e)))
            MyBase.OnKeyUp(e)
        End Sub

        ''' <summary>
        ''' Both are empty here, whereas in an AxHost wrapper EndInit is where the ActiveX control
        ''' gets created once the form's initialization ends.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
