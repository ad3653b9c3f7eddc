''' <summary>
''' One editor file bound to one TabPage. It holds the file's text while another file is shown in
''' the shared CodeMax control.
''' </summary>
Public Class gteFile

    Private _filepath As String
    Private _filename As String
    Private _text As String = ""
    Private _save As SaveState = SaveState.noName
    Private _tabPage As TabPage
    Private _DialogIndex As Integer
    Private _Language As SyntaxHighlightLanguage


    'Dateiname einer gteFile
    Public Property filename() As String
        Get
            Return _filename
        End Get
        Set(ByVal value As String)
            _filename = value
            ' The highlighting is chosen by extension, ignoring case. Any other name, including an
            ' empty one, gets Daedalus.
            If _filename.EndsWith(".ini", StringComparison.CurrentCultureIgnoreCase) Then
                Language = SyntaxHighlightLanguage.IniFile
            ElseIf _filename.EndsWith(".mds", StringComparison.CurrentCultureIgnoreCase) Then
                Language = SyntaxHighlightLanguage.MdsFile
            Else
                Language = SyntaxHighlightLanguage.Daedalus
            End If
        End Set
    End Property

    'Pfad einer gteFile
    Public Property filepath() As String
        Get
            Return _filepath
        End Get
        Set(ByVal value As String)
            _filepath = value
        End Set
    End Property

    'Dateiname mit Pfad
    Public Property file() As String
        Get
            Return _filepath & _filename
        End Get
        Set(ByVal value As String)
            ' Splits at the last backslash or slash, so the path keeps its trailing separator and
            ' file reads back as the same string. For example, C:\a\b.d gives "C:\a\" and "b.d".
            ' Without a separator the path is "".
            _filepath = value.Substring(0, value.LastIndexOfAny("\/".ToCharArray) + 1) 'Pfad ermitteln & filepath befüllen
            filename = value.Substring(value.LastIndexOfAny("\/".ToCharArray) + 1) 'Dateiname ermitteln & _filename befüllen
            ' _tabPage must already be set. Both constructors assign it before file.
            _tabPage.ToolTipText = _filepath & _filename
        End Set
    End Property

    'Text einer gteFile
    Public Property text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    'Datei gesichert?
    Public Property Saved() As SaveState
        Get
            Return _save
        End Get
        Set(ByVal value As SaveState)
            _save = value
            ' Every state change refreshes the tab caption.
            setTabpageText()
        End Set
    End Property

    'TabPage der gteFile
    Public ReadOnly Property TabPage() As TabPage
        Get
            Return _tabPage
        End Get
    End Property

    'Dialogindex
    Public Property Dialogindex() As Integer
        Get
            Return _DialogIndex
        End Get
        Set(ByVal value As Integer)
            _DialogIndex = value
        End Set
    End Property

    'Syntax Highlight Language
    Public Property Language() As SyntaxHighlightLanguage
        Get
            Return _Language
        End Get
        Set(ByVal value As SyntaxHighlightLanguage)
            _Language = value

        End Set
    End Property
    'Konstruktor für neue Datei
    Public Sub New(ByVal p As TabPage)
        _tabPage = p
        _text = ""
        _filepath = ""
        ' An empty name selects Daedalus and shows the tab as "neu*".
        filename = ""
    End Sub

    'Konstruktor für geöffnete Datei
    Public Sub New(ByVal p As TabPage, ByVal _file As String)
        _tabPage = p
        file = _file
        ' A path that does not exist yet stays noName, so it is shown as unsaved. This sets the
        ' field directly, so the caller has to refresh the caption.
        If Dir(_file) <> "" Then
            _save = SaveState.saved
        Else
            _save = SaveState.noName
        End If

    End Sub

    'Setzt den Text in TabPage
    Public Sub setTabpageText()
        ' A trailing "*" marks unsaved content.
        Select Case _save
            Case SaveState.changed
                _tabPage.Text = _filename & "*"
            Case SaveState.noName
                If _filename = "" Then
                    _tabPage.Text = "neu*"
                Else
                    _tabPage.Text = _filename & "*"
                End If
            Case SaveState.saved
                _tabPage.Text = _filename
        End Select
    End Sub

    'Gesichert
    Public Enum SaveState
        noName = 0
        saved = 1
        changed = 2
    End Enum

    Public Enum SyntaxHighlightLanguage
        Daedalus = 0
        IniFile = 1
        MdsFile = 2
    End Enum

End Class

'Klasse für die Files im Editor
Public Class gteFileList

    ''' <summary>
    ''' Holds gteFile objects. All tabs share the one CodeMax control, and _aktFile is the file
    ''' whose text it currently shows.
    ''' </summary>
    Private _List As New ArrayList
    Private _cmax As AxCodeMax3.AxCodeMax
    Private _tabControl As TabControl
    Private _aktFile As gteFile

    'Datei in die Liste und ein neues Tabpage dem TabControl hinzufügen
    Public Function push(ByVal _File As String) As gteFile
        Dim _tabPage As New TabPage
        ' The tab must exist before the gteFile, whose file setter writes the tab tooltip.
        _tabControl.TabPages.Add(_tabPage)
        _cmax.Enabled = True

        Dim _gteFile As New gteFile(_tabPage, _File)
        _gteFile.setTabpageText()
        _List.Add(_gteFile)

        Return _gteFile
    End Function

    'neue Datei in die Liste und ein neues TabPage hinzufügen
    Public Function push() As gteFile
        Dim _tabPage As New TabPage
        _tabControl.TabPages.Add(_tabPage)
        _cmax.Enabled = True

        Dim _gteFile As New gteFile(_tabPage)
        _gteFile.setTabpageText()
        _List.Add(_gteFile)

        Return _gteFile
    End Function

    'Sucht die gteFile mit dem Filepath _file und gibt sie zurück
    Public Function getFile(ByVal _file As String) As gteFile
        For Each fObj As gteFile In _List
            ' Compares whole path strings exactly, so the same file with different letter case
            ' gets a second tab.
            If fObj.file = _file Then
                Return fObj
            End If
        Next
        Return Nothing
    End Function

    'CodeMax-Instanz
    Public ReadOnly Property ausgabe() As AxCodeMax3.AxCodeMax
        Get
            Return _cmax
        End Get
    End Property

    'TabControl-Instanz
    Public ReadOnly Property TabControl() As TabControl
        Get
            Return _tabControl
        End Get
    End Property

    'Aktuelle Datei
    Public ReadOnly Property aktFile() As gteFile
        Get
            Return _aktFile
        End Get
    End Property

    'Konstruktor
    Public Sub New(ByVal a As AxCodeMax3.AxCodeMax, ByVal tc As TabControl)
        Debug.pushMsg("gteFileList new", Debug.MsgType.Info)
        _cmax = a
        _cmax.Text = ""
        ' The editor stays disabled until the first push.
        _cmax.Enabled = False
        _tabControl = tc
    End Sub

    'Eine Datei aus dem Filesystem laden
    Public Sub open(ByVal _file As String)
        Debug.pushMsg("gteFileList open file", Debug.MsgType.Info)
        ' A missing file still gets a tab, but nothing is loaded from disk.
        If Dir(_file) = "" Then
            openInvalidFile(_file)
            Exit Sub
        End If
        Dim _gteFile As gteFile = getFile(_file)
        If _gteFile Is Nothing Then
            _gteFile = push(_file)
        End If
        ' Switching first stores the outgoing file's text before OpenFile overwrites the control.
        ' A file already open with unsaved edits keeps them and is not read again.
        changeAktFile(_gteFile)
        If _gteFile.Saved <> gteFile.SaveState.changed Then _cmax.OpenFile(_gteFile.file)
    End Sub

    'Eine neue Datei anlegen
    Public Sub open()
        Debug.pushMsg("gteFileList open", Debug.MsgType.Info)
        Dim _gteFile As gteFile = push()
        changeAktFile(_gteFile)
    End Sub

    'Eine nicht existente Datei aus dem Filesystem laden
    Private Sub openInvalidFile(ByVal _file As String)
        Debug.pushMsg("gteFileList openInvalidFile", Debug.MsgType.Info)
        Dim _gteFile As gteFile = getFile(_file)
        If _gteFile Is Nothing Then
            _gteFile = push(_file)
        End If
        changeAktFile(_gteFile)
    End Sub

    'Zu einer (in der Liste bereits vorhandenen) Datei wechseln
    Public Sub changeAktFile(ByVal gFile As gteFile)
        Debug.pushMsg("gteFileList changeAktFile gFile", Debug.MsgType.Info)
        ' For the first file there is nothing to store. The next check then finds the same object
        ' and skips.
        If _aktFile Is Nothing Then
            _aktFile = gFile
            gFile.TabPage.Select()
            _cmax.Text = gFile.text
        End If
        If Not _aktFile.Equals(gFile) Then
            ' The editor text must be saved into the outgoing file before the incoming text
            ' replaces it, otherwise those edits are lost.
            _aktFile.text = _cmax.Text
            _aktFile = gFile
            _tabControl.SelectTab(gFile.TabPage)
            _cmax.Text = gFile.text
        End If
        setSyntaxLanguage()
    End Sub

    'zur Durch das den Benutzer gewählten Datei wechseln
    Public Sub changeAktFile()
        Debug.pushMsg("gteFileList changeAktFile", Debug.MsgType.Info)
        Dim sTempFObj As gteFile = Nothing
        For Each sTempFObj In _List
            If sTempFObj.TabPage.Equals(TabControl.SelectedTab) Then
                Exit For
            End If
        Next
        If sTempFObj Is Nothing Then Exit Sub

        If Not _aktFile.Equals(sTempFObj) Then
            _aktFile.text = _cmax.Text
            _aktFile = sTempFObj
            _tabControl.SelectTab(sTempFObj.TabPage)
            _cmax.Text = sTempFObj.text
        End If
        setSyntaxLanguage()
    End Sub

    'Eine Datei schließen
    Public Sub close()
        Debug.pushMsg("gteFileList close", Debug.MsgType.Info)
        Dim _fileObj As gteFile = _aktFile
        ' The focus goes to the editor first: under Mono, removing the tab page that holds the
        ' focus fails when it is the last one.
        _cmax.Select()
        ' Deselecting before Dispose lets the TabControl move to another tab. When none remains,
        ' the editor is cleared and disabled.
        TabControl.DeselectTab(_aktFile.TabPage)
        _fileObj.TabPage.Dispose()
        _List.Remove(_fileObj)
        If TabControl.SelectedTab Is Nothing Then
            _cmax.Text = ""
            _cmax.Enabled = False
        End If
    End Sub

    Public Sub closeAll()
        Debug.pushMsg("gteFileList close all", Debug.MsgType.Info)
        ' Drops all files and their unstored text without saving. The editor takes the focus
        ' first, as in close. The removed tab pages are disposed, as in close.
        _cmax.Select()
        Dim pages As New ArrayList(TabControl.TabPages)
        _List.Clear()
        TabControl.TabPages.Clear()
        For Each page As TabPage In pages
            page.Dispose()
        Next
        _cmax.Text = ""
        _cmax.Enabled = False
    End Sub

    'Eine Datei speichern
    Public Sub save()
        Debug.pushMsg("gteFileList save", Debug.MsgType.Info)
        ' Writes the control's content, which is the current text of the active file.
        _cmax.SaveFile(_aktFile.file, 0)
        _aktFile.Saved = gteFile.SaveState.saved
    End Sub

    'Eine Datei umbenennen & speichern
    Public Sub SaveCopy(ByVal _file As String)
        Debug.pushMsg("gteFileList savecopy", Debug.MsgType.Info)
        ' Renaming first makes save write to the new path and lets the filename setter pick the
        ' highlighting that is applied below.
        _aktFile.file = _file
        save()
        setSyntaxLanguage()
    End Sub

    'Eine Datei löschen
    Public Sub DeleteFile()
        Debug.pushMsg("gteFileList deleteFile", Debug.MsgType.Info)
        ' The reference is kept for its path because the tab is closed before the file is deleted.
        Dim _fileObj As gteFile = _aktFile
        close()
        My.Computer.FileSystem.DeleteFile(_fileObj.file)
    End Sub

    'Syntax Highlight ändern
    Public Sub setSyntaxLanguage()
        Debug.pushMsg("gteFileList setSyntaxLanguage", Debug.MsgType.Info)
        ' Leaves the highlighting unchanged while no file is active.
        If _aktFile Is Nothing Then Exit Sub
        If (_aktFile.Language = gteFile.SyntaxHighlightLanguage.IniFile) Then
            _cmax.Language = Syntax.IniFile
        ElseIf (_aktFile.Language = gteFile.SyntaxHighlightLanguage.MdsFile) Then
            _cmax.Language = Syntax.MdsFile
        Else
            _cmax.Language = Syntax.Daedalus
        End If
    End Sub

End Class

''' <summary>
''' One search hit: file path and name split as in gteFile, plus line number and line text. It
''' cannot be changed after construction.
''' </summary>
Public Class gteFoundItem
    Private _filepath As String
    Private _filename As String
    Private _line As Long
    Private _lineText As String

    Public ReadOnly Property filename() As String
        Get
            Return _filename
        End Get
        
    End Property

    Public ReadOnly Property filepath() As String
        Get
            Return _filepath
        End Get
        
    End Property

    Public Property file() As String
        Get
            Return _filepath & _filename
        End Get
        Private Set(ByVal value As String)
            _filepath = value.Substring(0, value.LastIndexOfAny("\/".ToCharArray) + 1) 'Pfad ermitteln & filepath befüllen
            _filename = value.Substring(value.LastIndexOfAny("\/".ToCharArray) + 1) 'Dateiname ermitteln & _filename befüllen
        End Set
    End Property

    Public ReadOnly Property Line() As Long
        Get
            Return _line
        End Get
    End Property


    Public ReadOnly Property LineText() As String
        Get
            Return _lineText
        End Get
    End Property


    Public Sub New(ByVal file_ As String, ByVal line_ As Long, ByVal lineText_ As String)
        file = file_
        _line = line_
        _lineText = lineText_
    End Sub
End Class
