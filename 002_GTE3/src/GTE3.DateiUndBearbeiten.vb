' Runs the editor form's file commands (new, open, save, save as, close, close all, delete and
' exit with prompts for unsaved files), loads and stores view settings, keeps menu and toolbar
' states in step with the editor, and inserts script and comment templates at the editor's
' selection. All file commands act on FileList.aktFile. Loops that handle every file therefore
' select each tab in turn, and TabControl1_SelectedIndexChanged moves aktFile along with the
' selection. Load must create FileList before loadSettings runs, because loadSettings reads
' aktFile and sets the syntax language through FileList.
Imports CodeMax3
Partial Public Class GTE3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visits every tab before the form closes and asks about each file whose state is changed or
    ''' noName. Files already saved pass without a prompt. An answer other than Yes or Cancel leaves
    ''' that file as it is and moves on to the next tab. An exception is logged and shown, and the
    ''' form then closes unless e.Cancel was already set.
    ''' </summary>
    Private Sub GTE3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Debug.pushMsg("GTE3 closing", Debug.MsgType.Info)

            For Each tab As TabPage In TabControl1.TabPages
                ' Selecting the tab raises SelectedIndexChanged, whose handler calls
                ' FileList.changeAktFile, so FileList.aktFile below refers to this tab's file.
                TabControl1.SelectTab(tab)
                Select Case FileList.aktFile.Saved
                    Case gteFile.SaveState.changed, gteFile.SaveState.noName
                        Select Case MsgBox("Soll die Datei" & vbLf & FileList.aktFile.file & vbLf & "gespeichert werden?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel)
                            Case MsgBoxResult.Yes
                                ' Goes through save, so an untitled file (noName) gets the Save As
                                ' dialog instead of a direct write. A file still unsaved afterwards,
                                ' e.g. when that dialog is cancelled, keeps the form open.
                                save(sender, e)
                                If FileList.aktFile.Saved <> gteFile.SaveState.saved Then
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            ' Cancel stops the loop, so the tabs after this one are not asked
                            ' about, and the form stays open.
                            Case MsgBoxResult.Cancel
                                e.Cancel = True
                                Exit Sub
                        End Select
                End Select
            Next

        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub

    ''' <summary>
    ''' The order matters here. The debug window is set up first so that every later message is
    ''' recorded. FileList is built from the editor and the tab control before loadSettings, which
    ''' reads FileList.aktFile. Last, a file named on the command line is opened.
    ''' </summary>
    Private Sub GTE3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Debug.InitializeComponent()
            ' The flag is matched anywhere in the lower-cased argument string, so "-DevMode" also
            ' opens the debug window at start.
            If InStr(Command.ToLower, "-devmode") > 0 Then
                Debug.Show()
            End If
            Debug.pushMsg("InitializeComponent", Debug.MsgType.Info)
            InitializeComponent()
            Debug.pushMsg("InitializeComponent", Debug.MsgType.Info)
            loadSdText()
            FileList = New gteFileList(Ausgabe, TabControl1)
            loadSettings()

            ' Command() returns only the arguments after the program name, trimmed here before
            ' they are parsed.
            Dim cmdLine$ = Command().Trim
            If cmdLine IsNot Nothing Then
                ' With quotes, the path is the text between the first and the last quote, so "C:\a
                ' b\x.d" -devmode gives C:\a b\x.d. Without quotes, the whole trimmed argument
                ' string is used as the path.
                If cmdLine.IndexOf(""""c) >= 0 Then cmdLine = cmdLine.Substring(cmdLine.IndexOf(""""c) + 1, cmdLine.LastIndexOf(""""c) - cmdLine.IndexOf(""""c) - 1)
                ' Dir returns an empty string when no matching file exists, so only a path that
                ' exists is opened.
                If cmdLine.Trim <> "" Then If Dir(cmdLine) <> "" Then FileList.open(cmdLine)
            End If
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub


    ''' <summary>
    ''' The dialog can return several files, and each is opened in turn. Right after each open, the
    ''' chosen filter index is stored on FileList.aktFile, so a later Save As for that file starts
    ''' on the same filter.
    ''' </summary>
    Private Sub open(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click, ÖffnenToolStripButton.Click
        Try
            Dim rs As DialogResult = OpenFileDialog1.ShowDialog
            If rs = Windows.Forms.DialogResult.OK Then
                For Each file As String In OpenFileDialog1.FileNames
                    FileList.open(file)
                    FileList.aktFile.Dialogindex = OpenFileDialog1.FilterIndex
                Next
            End If
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Calls the overload of FileList.open that takes no argument, as opposed to the path overload
    ''' used when opening.
    ''' </summary>
    Private Sub Neu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem.Click, NeuToolStripButton.Click
        Try
            FileList.open()
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' An untitled file has no path yet, so it is routed through the Save As dialog. All other
    ''' files are written by FileList.save. Errors are logged here and not passed on, so callers
    ''' such as GTE3_FormClosing learn the outcome only from aktFile.Saved.
    ''' </summary>
    Private Sub save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click, SpeichernToolStripButton.Click
        Try
            If FileList.aktFile.Saved = gteFile.SaveState.noName Then
                saveCopy(sender, e)
            Else
                FileList.save()
            End If
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the dialog with the file's stored filter index and current name. Only OK writes the
    ''' file under the chosen name and stores the filter the user picked. Cancel changes nothing, so
    ''' an untitled file stays noName.
    ''' </summary>
    Private Sub saveCopy(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernUnterToolStripButton.Click, SpeichernUnterToolStripMenuItem.Click
        Try
            SaveFileDialog1.FilterIndex = FileList.aktFile.Dialogindex
            SaveFileDialog1.FileName = FileList.aktFile.file
            Dim rs As DialogResult = SaveFileDialog1.ShowDialog
            If rs = Windows.Forms.DialogResult.OK Then
                FileList.SaveCopy(SaveFileDialog1.FileName)
                FileList.aktFile.Dialogindex = SaveFileDialog1.FilterIndex
            End If
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Saves every tab by selecting it first, so that save acts on that tab's file, then selects
    ''' the starting tab again. An untitled file brings up Save As, and cancelling that dialog only
    ''' skips the file, because save reports no result.
    ''' </summary>
    Private Sub saveall(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleSpeichernToolStripButton.Click, AlleSpeichernToolStripMenuItem.Click
        Try
            Dim nTab As Object = TabControl1.SelectedTab
            For Each t As TabPage In TabControl1.TabPages
                TabControl1.SelectTab(t)
                save(sender, e)
            Next
            ' Reselecting the starting tab also sets aktFile back to it through
            ' SelectedIndexChanged.
            If nTab IsNot Nothing Then TabControl1.SelectTab(nTab)
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Closes the current file. A saved file closes at once. A changed or untitled file asks first.
    ''' Yes saves and then closes, No closes without saving, and Cancel or any other answer keeps
    ''' the tab open.
    ''' </summary>
    Private Sub schließen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchließenToolStripMenuItem.Click, SchließenToolStripButton.Click
        Try
            Select Case FileList.aktFile.Saved
                Case gteFile.SaveState.saved
                    FileList.close()
                Case gteFile.SaveState.changed, gteFile.SaveState.noName
                    Select Case MsgBox("Soll die Datei" & vbLf & FileList.aktFile.file & vbLf & "gespeichert werden?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel)
                        Case MsgBoxResult.Yes
                            ' Repeats the steps of saveCopy inline so that the file is closed only
                            ' when the dialog returns OK. Cancelling Save As therefore keeps the
                            ' tab and its text.
                            If FileList.aktFile.Saved = gteFile.SaveState.noName Then
                                SaveFileDialog1.FilterIndex = FileList.aktFile.Dialogindex
                                SaveFileDialog1.FileName = FileList.aktFile.file
                                Dim rs As DialogResult = SaveFileDialog1.ShowDialog
                                If rs = Windows.Forms.DialogResult.OK Then
                                    FileList.SaveCopy(SaveFileDialog1.FileName)
                                    FileList.aktFile.Dialogindex = SaveFileDialog1.FilterIndex
                                    FileList.close()
                                End If
                            Else
                                FileList.save()
                                FileList.close()
                            End If
                        Case MsgBoxResult.No
                            FileList.close()
                        Case MsgBoxResult.Cancel
                            Exit Sub
                    End Select
            End Select
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Works in two phases. First it visits each tab and asks about changed or untitled files. Only
    ''' when the loop finishes does it call FileList.closeAll. A Cancel in the prompt or in the Save
    ''' As dialog returns before closeAll, so no file is closed. Files saved earlier in the loop
    ''' stay saved.
    ''' </summary>
    Private Sub AlleSchließen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleSchließenToolStripMenuItem.Click
        Try
            For Each tab As TabPage In TabControl1.TabPages
                TabControl1.SelectTab(tab)
                If FileList.aktFile.Saved = gteFile.SaveState.changed Or FileList.aktFile.Saved = gteFile.SaveState.noName Then
                    Select Case MsgBox("Soll die Datei" & vbLf & FileList.aktFile.file & vbLf & "gespeichert werden?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel)
                        Case MsgBoxResult.Yes
                            If FileList.aktFile.Saved = gteFile.SaveState.noName Then
                                SaveFileDialog1.FilterIndex = FileList.aktFile.Dialogindex
                                SaveFileDialog1.FileName = FileList.aktFile.file
                                Select Case SaveFileDialog1.ShowDialog
                                    Case Windows.Forms.DialogResult.OK
                                        FileList.SaveCopy(SaveFileDialog1.FileName)
                                        FileList.aktFile.Dialogindex = SaveFileDialog1.FilterIndex
                                    ' Cancelling Save As for one file ends the whole operation,
                                    ' not just that file.
                                    Case DialogResult.Cancel, DialogResult.Abort
                                        Exit Sub
                                End Select
                            Else
                                FileList.save()
                            End If
                        ' No leaves this file unsaved and moves on to the next tab. The file is
                        ' then closed with the rest by closeAll.
                        Case MsgBoxResult.No
                        Case MsgBoxResult.Cancel
                            Exit Sub
                    End Select
                End If
            Next
            FileList.closeAll()
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text before the last backslash, so C:\a\b.d gives C:\a. A string with no
    ''' backslash makes LastIndexOf return -1, and Substring(0, -1) then throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function Onlypath(ByVal fileFullPath As String) As String
        Return fileFullPath.Substring(0, fileFullPath.LastIndexOf("\"))
    End Function
    ''' <summary>
    ''' Returns the text after the last backslash, so C:\a\b.d gives b.d. With no backslash, -1 + 1
    ''' is 0 and the whole string comes back.
    ''' </summary>
    Public Function Onlyname(Optional ByVal fileFullPath As String = Nothing) As String
        Return fileFullPath.Substring(fileFullPath.LastIndexOf("\") + 1)
    End Function

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        ' Close raises FormClosing, so leaving through this menu item goes through the same save
        ' prompts.
        Me.Close()
    End Sub
    Private Sub SyntaxfilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyntaxfilterToolStripMenuItem.Click
        Syntaxfilter.ShowDialog()
        ' The settings are reloaded after the modal dialog closes, so its changes to the syntax
        ' language and the filter file label take effect at once.
        loadSettings()
    End Sub

    ''' <summary>
    ''' Applies stored settings to the form: editor properties from the registry, the editor's
    ''' enabled state, the syntax language, splitter positions, tool strip layout, the whitespace
    ''' display and the filter file label. SettingsLoaded is set only if every step succeeds.
    ''' </summary>
    Private Sub loadSettings()
        Try
            Debug.pushMsg("GTE3 load settings", Debug.MsgType.Info)
            Try
                ' This call has a Try of its own, so a registry read that fails only adds a
                ' warning and the rest of the settings still load.
                Ausgabe.LoadSettingsFromRegistry("Codemax")
            Catch
                Debug.pushMsg("Einstellungen des Ausgabefensters konnten nicht geladen werden.", Debug.MsgType.Warning)
                Debug.Show()
            End Try
            ' With no current file the editor is disabled. MenuEnabled_Tick copies Ausgabe.Enabled
            ' to the file commands, so saving and closing are disabled as well.
            Ausgabe.Enabled = FileList.aktFile IsNot Nothing
            FileList.setSyntaxLanguage()
            Syntax.Daedalus = Nothing
            ' An exception in any step from here on lands in the outer Catch. The steps after it,
            ' including SettingsLoaded, are then skipped.
            SplitContainer1.SplitterDistance = My.Settings.Splitter1
            SplitContainer2.SplitterDistance = My.Settings.Splitter2
            SplitContainer3.SplitterDistance = My.Settings.Splitter3

            ToolStrip4.Location = New Point(327, 0)
            ToolStrip3.Location = New Point(159, 0)
            ToolStrip1.Location = New Point(3, 0)
            ' Setting Dock to None in InitializeComponent lays the right-hand strip out
            ' horizontally under Mono, where it would take the editor's whole width.
            ToolStrip2.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            ' Mono keeps the strip's horizontal width until the width is set again.
            ToolStrip2.Width = 113
            ' Mono sizes an empty tool strip text box by its text, down to 0 px.
            FindText.TextBox.MinimumSize = New Size(100, 0)
            GOM.TextBox.MinimumSize = New Size(109, 0)
            ' Mono gives each top strip a row of its own while the panel is still narrow at its
            ' first layout, and ignores Location; added again, the strips share one row.
            For Each strip As ToolStrip In New ToolStrip() {ToolStrip1, ToolStrip3, ToolStrip4}
                ' Only strips that are still in the top panel are removed and added again, in the
                ' order 1, 3, 4. A strip the user has moved to another panel stays where it is.
                If ToolStripContainer1.TopToolStripPanel.Contains(strip) Then
                    ToolStripContainer1.TopToolStripPanel.Controls.Remove(strip)
                    ToolStripContainer1.TopToolStripPanel.Controls.Add(strip)
                End If
            Next

            ' The stored value goes to both the menu check mark and the editor so they start in
            ' step. saveSettings later reads the value back from the check mark.
            ShowWhiteSpaceToolStripMenuItem.Checked = My.Settings.ShowWhiteSpace
            Ausgabe.DisplayWhitespace = My.Settings.ShowWhiteSpace

            ' Dir returns an empty string for a missing file, so the label changes only when the
            ' stored filter file exists. The Substring keeps the separator, so C:\f\x.flt shows as
            ' \x.flt.
            If My.Settings.FilterFile <> "" AndAlso Dir(My.Settings.FilterFile) <> "" Then
                Label1.Text = My.Settings.FilterFile.Substring(My.Settings.FilterFile.LastIndexOfAny("\/".ToCharArray))
            End If

            SettingsLoaded = True
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the editor properties under the same registry key that loadSettings reads, copies the
    ''' whitespace check mark into My.Settings, and persists them with Save. Exceptions are not
    ''' caught here, so they reach the caller, Ausgabe_PropsChange.
    ''' </summary>
    Private Sub saveSettings()
        Ausgabe.SaveSettingsToRegistry("Codemax")
        My.Settings.ShowWhiteSpace = ShowWhiteSpaceToolStripMenuItem.Checked
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Builds an exit dialog for the NPC named in Dia_Npc. Spaces become underscores and line
    ''' breaks and tabs are removed, so the name stays a single identifier. For example, "Old Man"
    ''' gives DIA_Old_Man_Exit with its _condition and _info functions.
    ''' </summary>
    Private Sub Dia_exit_Click(ByVal sender As System.Object, ByVal eva As System.EventArgs) Handles Dia_exit.Click
        Dim npc As String = Dia_Npc.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")
        Dim name As String = Dia_name.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")

        Dim text As String = _
                        "INSTANCE DIA_" & npc & "_Exit (C_Info)" & vbLf & _
                        "{" & vbLf & _
                        vbTab & "npc         = " & npc & ";" & vbLf & _
                        vbTab & "nr          = 999;" & vbLf & _
                        vbTab & "condition   = DIA_" & npc & "_Exit_condition;" & vbLf & _
                        vbTab & "information = DIA_" & npc & "_Exit_info;" & vbLf & _
                        vbTab & "permanent   = TRUE;" & vbLf & _
                        vbTab & "important   = FALSE;" & vbLf & _
                        vbTab & "description = DIALOG_ENDE;" & vbLf & _
                        "};" & vbLf & _
                        "FUNC INT DIA_" & npc & "_Exit_condition ()" & vbLf & _
                        "{" & vbLf & _
                        vbTab & "return TRUE;" & vbLf & _
                        "};" & vbLf & _
                        "FUNC VOID DIA_" & npc & "_Exit_info ()" & vbLf & _
                        "{" & vbLf & _
                        vbTab & "AI_StopProcessInfos(self);" & vbLf & _
                        "};" & vbLf

        ' Assigning SelText replaces the selection in the editor with the generated script.
        Ausgabe.SelText = text
    End Sub
    ''' <summary>
    ''' Builds a dialog from the NPC and dialog names and leaves the _info function open. Each
    ''' generated choice function closes the body before it. For Dia_choiceCount "2", the _info
    ''' function gets ClearChoices and AddChoice lines for _0 and _1. Then "};" closes _info and
    ''' opens _0, the next "};" closes _0 and opens _1, and the final "};" closes _1.
    ''' </summary>
    Private Sub Dia_norm_Click(ByVal sender As System.Object, ByVal eva As System.EventArgs) Handles Dia_norm.Click
        Dim npc As String = Dia_Npc.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")
        Dim name As String = Dia_name.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")

        Dim text As String = _
                        "INSTANCE DIA_" & npc & "_" & name & " (C_Info)" & vbLf & _
                        "{" & vbLf & _
                        vbTab & "npc         = " & npc & ";" & vbLf & _
                        vbTab & "nr          = 0;" & vbLf & _
                        vbTab & "condition   = DIA_" & npc & "_" & name & "_condition;" & vbLf & _
                        vbTab & "information = DIA_" & npc & "_" & name & "_info;" & vbLf & _
                        vbTab & "permanent   = FALSE;" & vbLf & _
                        vbTab & "important   = FALSE;" & vbLf & _
                        vbTab & "description = """";" & vbLf & _
                        "};" & vbLf & _
                        "FUNC INT DIA_" & npc & "_" & name & "_condition ()" & vbLf & _
                        "{" & vbLf & _
                        vbTab & "return TRUE;" & vbLf & _
                        "};" & vbLf & _
                        "FUNC VOID DIA_" & npc & "_" & name & "_info ()" & vbLf & _
                        "{" & vbLf & vbLf

        ' Only the exact texts "1" to "7" get choices, so the CInt calls below always receive a
        ' valid number. Any other text, such as "0", "8" or an empty box, gives a dialog with an
        ' empty _info body.
        If Dia_choiceCount.Text = "1" Or Dia_choiceCount.Text = "2" Or Dia_choiceCount.Text = "3" Or _
            Dia_choiceCount.Text = "4" Or Dia_choiceCount.Text = "5" Or Dia_choiceCount.Text = "6" Or _
            Dia_choiceCount.Text = "7" Then
            text &= vbTab & "Info_ClearChoices   (DIA_" & npc & "_" & name & ");" & vbLf
            For i As Integer = 0 To CInt(Dia_choiceCount.Text) - 1
                text &= vbTab & "Info_AddChoice      (DIA_" & npc & "_" & name & ",""" & """, DIA_" & npc & "_" & name & "_" & i & " );" & vbLf
            Next
            For i As Integer = 0 To CInt(Dia_choiceCount.Text) - 1
                text &= "};" & vbLf & vbLf & "FUNC VOID DIA_" & npc & "_" & name & "_" & i & " ()" & vbLf
                text &= "{" & vbLf & vbLf
            Next
        End If
        text &= "};" & vbLf

        Ausgabe.SelText = text
        OUCount.Text = "0"
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' The sanitised NPC name is passed on. An empty result leaves the editor unchanged.
        Dim text As String = LehrerDialog.getText(Dia_Npc.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, ""))
        If text <> "" Then
            Ausgabe.SelText = text
        End If
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' This keeps FileList.aktFile tied to the selected tab. The loops in this file that call
        ' SelectTab depend on it.
        FileList.changeAktFile()
    End Sub

    Private Sub Ausgabe_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ausgabe.Change
        ' An untitled file stays noName on edits, so save still sends it through the Save As
        ' dialog instead of FileList.save.
        If Not FileList.aktFile.Saved = gteFile.SaveState.noName Then
            FileList.aktFile.Saved = gteFile.SaveState.changed
        End If
        Ausgabe.ExpandTabs = True
    End Sub

    Private Sub DateiLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateiLöschenToolStripMenuItem.Click
        ' Only OK deletes, and FileList.DeleteFile acts on the current file shown in the prompt.
        If MsgBox("Wollen sie folgende Datei wirklich löschen?" & vbLf & FileList.aktFile.file, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = MsgBoxResult.Ok Then
            FileList.DeleteFile()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every timer tick to sync command states with the editor. The file commands change
    ''' only when Ausgabe.Enabled differs from the Save menu item, which serves as the marker for
    ''' the whole group. The clipboard, undo and redo states are updated on every tick. With On
    ''' Error Resume Next, a failing assignment is skipped and the tick carries on.
    ''' </summary>
    Private Sub MenuEnabled_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEnabled.Tick
        On Error Resume Next
        If Not Ausgabe.Enabled = SpeichernToolStripMenuItem.Enabled Then
            SpeichernToolStripMenuItem.Enabled = Ausgabe.Enabled
            SpeichernToolStripButton.Enabled = Ausgabe.Enabled
            SpeichernUnterToolStripMenuItem.Enabled = Ausgabe.Enabled
            SpeichernUnterToolStripButton.Enabled = Ausgabe.Enabled
            AlleSpeichernToolStripMenuItem.Enabled = Ausgabe.Enabled
            AlleSpeichernToolStripButton.Enabled = Ausgabe.Enabled
            SchließenToolStripMenuItem.Enabled = Ausgabe.Enabled
            SchließenToolStripButton.Enabled = Ausgabe.Enabled
            AlleSchließenToolStripMenuItem.Enabled = Ausgabe.Enabled
            DateiLöschenToolStripMenuItem.Enabled = Ausgabe.Enabled
            AllesAuswählenToolStripMenuItem.Enabled = Ausgabe.Enabled
        End If
        KopierenToolStripMenuItem.Enabled = Ausgabe.CanCopy
        ' Each toolbar button copies its menu item's state, so every pair always shows the same
        ' enabled state.
        KopierenToolStripButton.Enabled = KopierenToolStripMenuItem.Enabled
        AusschneidenToolStripMenuItem.Enabled = Ausgabe.CanCut
        AusschneidenToolStripButton.Enabled = AusschneidenToolStripMenuItem.Enabled
        EinfügenToolStripMenuItem.Enabled = Ausgabe.CanPaste
        EinfügenToolStripButton.Enabled = EinfügenToolStripMenuItem.Enabled
        RückgängigToolStripMenuItem.Enabled = Ausgabe.CanUndo
        RückgängigToolStripButton.Enabled = RückgängigToolStripMenuItem.Enabled
        WiederhohlenToolStripMenuItem.Enabled = Ausgabe.CanRedo()
        WiederhohlenToolStripButton.Enabled = WiederhohlenToolStripMenuItem.Enabled
    End Sub

    Private Sub RückgängigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RückgängigToolStripMenuItem.Click, RückgängigToolStripButton.Click
        Ausgabe.Undo()
    End Sub
    Private Sub WiederhohlenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WiederhohlenToolStripMenuItem.Click, WiederhohlenToolStripButton.Click
        Ausgabe.Redo()
    End Sub


    Private Sub AusgabefensterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AusgabefensterToolStripMenuItem.Click
        ' Opens the editor's own properties dialog. Changes made there raise PropsChange, which
        ' saves them through saveSettings.
        Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdProperties)
    End Sub

    Private Sub Ausgabe_PropsChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ausgabe.PropsChange
        ' Every property change is written to the registry and to My.Settings right away, not only
        ' when the form closes.
        saveSettings()
    End Sub

    Private Sub AllesAuswählenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllesAuswählenToolStripMenuItem.Click
        Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmSelectAll)
        ' Select gives keyboard focus back to the editor after the menu click, so typing continues
        ' in the text.
        Ausgabe.Select()
    End Sub
    Private Sub AusschneidenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AusschneidenToolStripMenuItem.Click, AusschneidenToolStripButton.Click
        Ausgabe.Cut()
        Ausgabe.Select()
    End Sub
    Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click, KopierenToolStripButton.Click
        Ausgabe.Copy()
        Ausgabe.Select()
    End Sub
    Private Sub EinfügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinfügenToolStripMenuItem.Click, EinfügenToolStripButton.Click
        Ausgabe.Paste()
        Ausgabe.Select()
    End Sub

    Private Sub ToolStrip4_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

    End Sub

    Private Sub AuskommentierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuskommentierenToolStripMenuItem.Click
        Ausgabe.SelText = "/*" & Ausgabe.SelText & "*/"
        Ausgabe.SelStart += Ausgabe.SelLength
    End Sub

    Private Sub KleinesKommentarfeldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KleinesKommentarfeldToolStripMenuItem.Click
        ' Puts the selection on a tab-indented line between two star rules that open and close one
        ' block comment.
        Ausgabe.SelText = "/**************************************************************" & vbLf _
                          & vbTab _
                          & Ausgabe.SelText _
                          & vbLf & "**************************************************************/" _
                          & vbLf
        Ausgabe.SelStart += Ausgabe.SelLength
    End Sub

    Private Sub MittleresKommentarfeldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MittleresKommentarfeldToolStripMenuItem.Click
        ' Frames the selection, indented by two tabs after //, between two slash rules, so each
        ' line is a line comment.
        Ausgabe.SelText = "///////////////////////////////////////////////////////////////" & vbLf _
                          & "//" & vbTab & vbTab _
                          & Ausgabe.SelText & vbLf _
                          & "///////////////////////////////////////////////////////////////" _
                          & vbLf
        Ausgabe.SelStart += Ausgabe.SelLength
    End Sub

    Private Sub WinzigesKommentarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinzigesKommentarToolStripMenuItem.Click
        ' Wraps the selection in a single line comment with dashes, for example "// -------- Setup
        ' --------".
        Ausgabe.SelText = "// -------- " _
                          & Ausgabe.SelText _
                          & " --------"
        Ausgabe.SelStart += Ausgabe.SelLength
    End Sub

    Private Sub GroßesKommentarfeldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroßesKommentarfeldToolStripMenuItem.Click
        ' Builds a large header: a slash rule, the selection as the title line, an underline of
        ' equals signs, four empty comment lines and a closing rule. Every line starts with //.
        Ausgabe.SelText = "////////////////////////////////////////////////////////////////////////////////////////////////////////////" _
                          & vbLf & "//" & vbTab & vbLf _
                          & "//" & vbTab & vbTab & Ausgabe.SelText & vbLf _
                          & "//" & vbTab & "===================================================================" & vbLf _
                          & "//" & vbTab & vbLf _
                          & "//" & vbTab & vbLf _
                          & "//" & vbTab & vbLf _
                          & "//" & vbTab & vbLf _
                          & "////////////////////////////////////////////////////////////////////////////////////////////////////////////" _
                          & vbLf
        Ausgabe.SelStart += Ausgabe.SelLength
    End Sub

    Private Sub ScriptHeaderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScriptHeaderToolStripMenuItem.Click
        ' Fills a header with the current file's filename and today's date in the long format of
        ' the current culture. The Author line is left empty.
        Ausgabe.SelText = "////////////////////////////////////////////////////////////////////////////////////////////////////////////" & vbLf _
                          & "//" & vbTab & vbLf _
                          & "//" & vbTab & FileList.aktFile.filename & vbLf _
                          & "//" & vbTab & vbLf _
                          & "//" & vbTab & "Author: " & vbLf _
                          & "//" & vbTab & "erstellt am: " & Date.Today.ToLongDateString & vbLf _
                          & "//" & vbTab & vbLf _
                          & "////////////////////////////////////////////////////////////////////////////////////////////////////////////" _
                          & vbLf

        Ausgabe.SelStart += Ausgabe.SelLength
    End Sub

    Private Sub AnsichtToolStripMenuItem_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnsichtToolStripMenuItem.MouseEnter
        ' Refreshes the View menu check marks each time the pointer enters the menu. Contains
        ' searches all nested controls, so a strip counts as shown in any panel of the container.
        DateileisteToolStripMenuItem.Checked = ToolStripContainer1.Contains(ToolStrip1)
        BearbeitenleisteToolStripMenuItem.Checked = ToolStripContainer1.Contains(ToolStrip3)
        SimpleDialogToolStripMenuItem.Checked = ToolStripContainer1.Contains(ToolStrip2)
        SuchenleisteToolStripMenuItem.Checked = ToolStripContainer1.Contains(ToolStrip4)
    End Sub
End Class
