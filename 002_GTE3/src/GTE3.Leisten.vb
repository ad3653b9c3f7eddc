' Handles the menus, toolbars and side panels of the main editor form, and most handlers act on
' the editor control Ausgabe. A source list whose path is stored in My.Settings.FilterFile fills
' the FileView tree: Label1 shows the list's name, a change to its text rebuilds the tree through
' the recursive FileViewAddLineStatement, and double-clicking a leaf either opens that file or
' switches to another list. Key events on Ausgabe share the flags AusgabeWEprovozieren and
' AusgabeWEunterdrücken to decide when the word suggestion in WE is refreshed and when F12 inserts
' it. Splitter positions are saved once SettingsLoaded is true, and getOutput_hero builds numbered
' dialogue lines from OUCount.
Partial Public Class GTE3
	Inherits System.Windows.Forms.Form


#Region "Menüleisten"

	''' <summary>
	''' Toggles ToolStrip2 on or off: whichever of the four panels holds it loses it, and a strip
	''' found in no panel is docked on the right. A strip the user dragged to the left panel is
	''' therefore hidden by one click and comes back on the right at the next.
	''' </summary>
	Private Sub SimpleDialogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleDialogToolStripMenuItem.Click
		If Me.ToolStripContainer1.RightToolStripPanel.Contains(ToolStrip2) Then
			Me.ToolStripContainer1.RightToolStripPanel.Controls.Remove(ToolStrip2)

		ElseIf Me.ToolStripContainer1.TopToolStripPanel.Contains(ToolStrip2) Then
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip2)

		ElseIf Me.ToolStripContainer1.LeftToolStripPanel.Contains(ToolStrip2) Then
			Me.ToolStripContainer1.LeftToolStripPanel.Controls.Remove(ToolStrip2)

		ElseIf Me.ToolStripContainer1.BottomToolStripPanel.Contains(ToolStrip2) Then
			Me.ToolStripContainer1.BottomToolStripPanel.Controls.Remove(ToolStrip2)

		Else
			Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(ToolStrip2)
		End If
	End Sub

	''' <summary>
	''' Same toggle as the handler above for ToolStrip1, which is re-added to the top panel rather
	''' than the right one.
	''' </summary>
	Private Sub DateileisteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateileisteToolStripMenuItem.Click
		If Me.ToolStripContainer1.RightToolStripPanel.Contains(ToolStrip1) Then
			Me.ToolStripContainer1.RightToolStripPanel.Controls.Remove(ToolStrip1)

		ElseIf Me.ToolStripContainer1.TopToolStripPanel.Contains(ToolStrip1) Then
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip1)

		ElseIf Me.ToolStripContainer1.LeftToolStripPanel.Contains(ToolStrip1) Then
			Me.ToolStripContainer1.LeftToolStripPanel.Controls.Remove(ToolStrip1)

		ElseIf Me.ToolStripContainer1.BottomToolStripPanel.Contains(ToolStrip1) Then
			Me.ToolStripContainer1.BottomToolStripPanel.Controls.Remove(ToolStrip1)

		Else
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
		End If
	End Sub

	''' <summary>
	''' Same toggle for ToolStrip3, re-added to the top panel.
	''' </summary>
	Private Sub BearbeitenleisteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BearbeitenleisteToolStripMenuItem.Click
		If Me.ToolStripContainer1.RightToolStripPanel.Contains(ToolStrip3) Then
			Me.ToolStripContainer1.RightToolStripPanel.Controls.Remove(ToolStrip3)

		ElseIf Me.ToolStripContainer1.TopToolStripPanel.Contains(ToolStrip3) Then
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip3)

		ElseIf Me.ToolStripContainer1.LeftToolStripPanel.Contains(ToolStrip3) Then
			Me.ToolStripContainer1.LeftToolStripPanel.Controls.Remove(ToolStrip3)

		ElseIf Me.ToolStripContainer1.BottomToolStripPanel.Contains(ToolStrip3) Then
			Me.ToolStripContainer1.BottomToolStripPanel.Controls.Remove(ToolStrip3)

		Else
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip3)
		End If
	End Sub

	''' <summary>
	''' Same toggle for ToolStrip4, re-added to the top panel.
	''' </summary>
	Private Sub SuchenleisteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuchenleisteToolStripMenuItem.Click
		If Me.ToolStripContainer1.RightToolStripPanel.Contains(ToolStrip4) Then
			Me.ToolStripContainer1.RightToolStripPanel.Controls.Remove(ToolStrip4)

		ElseIf Me.ToolStripContainer1.TopToolStripPanel.Contains(ToolStrip4) Then
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Remove(ToolStrip4)

		ElseIf Me.ToolStripContainer1.LeftToolStripPanel.Contains(ToolStrip4) Then
			Me.ToolStripContainer1.LeftToolStripPanel.Controls.Remove(ToolStrip4)

		ElseIf Me.ToolStripContainer1.BottomToolStripPanel.Contains(ToolStrip4) Then
			Me.ToolStripContainer1.BottomToolStripPanel.Controls.Remove(ToolStrip4)

		Else
			Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip4)
		End If
	End Sub

	''' <summary>
	''' Builds a commented INI template with the sections INFO, FILES, SETTINGS and OPTIONS and
	''' writes it into Ausgabe. Lines end in vbLf only, with no vbCr.
	''' </summary>
	Private Sub NeuesKonfigurationsscriptiniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuesKonfigurationsscriptiniToolStripMenuItem.Click
		' FileList.open() runs before the text is assigned, so the template ends up in the editor
		' after whatever that call sets up.
		FileList.open()
		Dim config As String = ""
		config &= vbLf
		config &= ";===============================================" & vbLf
		config &= ";" & vbLf
		config &= "; Konfigurationsdatei " & vbLf
		config &= ";" & vbLf
		config &= ";===============================================" & vbLf
		config &= "" & vbLf
		config &= "" & vbLf
		config &= ";-----------------------------------------------" & vbLf
		config &= ";" & vbLf
		config &= "; Informationen (GothicStarter)" & vbLf
		config &= ";" & vbLf
		config &= ";-----------------------------------------------" & vbLf
		config &= "" & vbLf
		config &= "" & vbLf
		config &= "[INFO]" & vbLf
		config &= vbLf
		config &= "Title=" & vbLf
		config &= vbLf
		config &= "; Info: Name der Modifikation" & vbLf
		config &= "; Format: <Text>" & vbLf
		config &= "; Hinweise: Der umgekehrten Schrägstrich '\' sollte nicht verwendet werden." & vbLf
		config &= vbLf
		config &= "Version=" & vbLf
		config &= vbLf
		config &= "; Info: Version der Modifikation" & vbLf
		config &= "; Format: <Text>" & vbLf
		config &= "; Hinweise: Der umgekehrten Schrägstrich '\' sollte nicht verwendet werden." & vbLf
		config &= vbLf
		config &= "Authors=" & vbLf
		config &= vbLf
		config &= "; Info: Autoren der Modifikation" & vbLf
		config &= "; Format: <Text>" & vbLf
		config &= "; Hinweise: Der umgekehrten Schrägstrich '\' sollte nicht verwendet werden." & vbLf
		config &= vbLf
		config &= "Webpage=" & vbLf
		config &= vbLf
		config &= "; Info: Webseite der Modifikation" & vbLf
		config &= "; Format: <Text>" & vbLf
		config &= "; Hinweise: Der umgekehrten Schrägstrich '\' sollte nicht verwendet werden." & vbLf
		config &= vbLf
		config &= "Description=" & vbLf
		config &= vbLf
		config &= "; Info: Beschreibung der Modifikation" & vbLf
		config &= "; Format: <Text>|<RichText>|<SymLink>" & vbLf
		config &= "; Hinweise: Wenn der Wert mit ""{\rtf1"" beginnt, wird er als RTF interpretiert." & vbLf
		config &= "; Wenn der Wert mit ""!<symlink>"" beginnt, wird der folgende Text als Dateiname" & vbLf
		config &= "; interpretiert und der Inhalt der Datei als Beschreibung angezeigt (RTF-Daten" & vbLf
		config &= "; werden ebenfalls an ""{\rtf1"" erkannt). Ansonsten wird es als Text eingelesen." & vbLf
		config &= "; (BTW, der GothicStarter liesst bei den INI-Werten maximal 4096 Zeichen aus.)" & vbLf
		config &= vbLf
		config &= "Icon=GothicStarter.exe" & vbLf
		config &= vbLf
		config &= "; Info: Angezeigtes Symbol" & vbLf
		config &= "; Format: <Dateipfad>[,<Index>]" & vbLf
		config &= "; Hinweise: Beim Dateinamen kann es sich um eine ausführbare Datei (.exe), eine" & vbLf
		config &= "; dynamisch ladbare Bibliothek (.dll) oder ein Icon (.ico) handeln. Die Pfadan-" & vbLf
		config &= "; gabe erfolgt relativ zum System-Verzeichnis von Gothic II.  Optional kann der" & vbLf
		config &= "; Index des Symbols angegeben werden (Standard = 0).  Bei einem positiven Index" & vbLf
		config &= "; wird (bei 0 beginnend) das <Index>-te Symbol aus der Datei verwendet. Bei ei-" & vbLf
		config &= "; nem negativen Index wird die Ressource mit der entsprechenden ID verwendet." & vbLf
		config &= vbLf
		config &= "" & vbLf
		config &= ";-------------------------------------------------------------------------------" & vbLf
		config &= ";" & vbLf
		config &= "; Volumes/Skripte (GothicStarter/Engine)" & vbLf
		config &= ";" & vbLf
		config &= ";-------------------------------------------------------------------------------" & vbLf
		config &= "" & vbLf
		config &= "" & vbLf
		config &= "[FILES]" & vbLf
		config &= vbLf
		' VDF= stays in the template even though it is empty, because the template's own comment
		' text says the key has to exist for the file to be accepted.
		config &= "VDF=" & vbLf
		config &= vbLf
		config &= "; Wert: VDFS-Volume(s)" & vbLf
		config &= "; Format: <Dateiname>[  <Dateiname>[  ...]]" & vbLf
		config &= "; Hinweise: Der Dateiname muss ohne Pfad und mit Dateiendung angegeben werden." & vbLf
		config &= "; Bei mehreren Dateien werden diese jeweils mit zwei Leerzeichen '  ' getrennt." & vbLf
		config &= "; Der GothicStarter kopiert vor dem Starten einer Modifikation alle angegebenen" & vbLf
		config &= "; Dateien von [G2ADDON]/Data/modvdf/ nach [G2ADDON]/Data/ (nachdem er zuvor" & vbLf
		config &= "; alle [G2ADDON]/Data/*.mod nach [G2ADDON]/Data/modvdf/ verschoben hat)." & vbLf
		config &= "; [Achtung] Der Wert ""VDF"" muss existieren (selbst wenn er leer ist), damit der" & vbLf
		config &= "; GothicStarter die INI akzeptiert. Mit dem speziellen Wert ""!<invalid>"" kann" & vbLf
		config &= "; das Einlesen durch den GothicStarter expliziet deaktiviert werden." & vbLf
		config &= vbLf
		config &= "Game=Content\Gothic" & vbLf
		config &= "FightAI=Content\Fight" & vbLf
		config &= "Menu=System\Menu" & vbLf
		config &= "Camera=System\Camera" & vbLf
		config &= "Music=System\Music" & vbLf
		config &= "SoundEffects=System\SFX" & vbLf
		config &= "ParticleEffects=System\ParticleFX" & vbLf
		config &= "VisualEffects=System\VisualFX" & vbLf
		config &= vbLf
		config &= "; Wert: Skriptdateien" & vbLf
		config &= "; Format: <Dateipfad>" & vbLf
		config &= "; Hinweise: Die Dateinamen der Quellen (.src) für die jeweiligen Skripte muss" & vbLf
		config &= "; OHNE Erweiterung angegeben werden. Die Pfadangabe ist relativ zu DIR_SCRIPTS" & vbLf
		config &= "; (die Engine-Verzeichnisse werden in [G2ADDON]/System/Paths.d definiert)." & vbLf
		config &= "; Mit dem Dateinamen (ohne Pfad) wird auch der Dateiname der kompilierten Ver-" & vbLf
		config &= "; sion der Skripte festgelegt (DIR_COMPILED_SCRIPTS/<Dateiname>.DAT)." & vbLf
		config &= vbLf
		config &= "OutputUnits=OU" & vbLf
		config &= vbLf
		config &= "; Wert: Sprachausgabe/Untertitel" & vbLf
		config &= "; Format: <Dateipfad>" & vbLf
		config &= "; Hinweise: Der Dateiname der Sprachausgabe/Untertitel-Datenbank (.BIN) muss" & vbLf
		config &= "; OHNE Erweiterung angegeben werden. Die Angabe ist relativ zu DIR_OUTPUTUNITS." & vbLf
		config &= vbLf
		config &= "" & vbLf
		config &= ";-------------------------------------------------------------------------------" & vbLf
		config &= ";" & vbLf
		config &= "; Startwelt/Spieler (Engine)" & vbLf
		config &= ";" & vbLf
		config &= ";-------------------------------------------------------------------------------" & vbLf
		config &= "" & vbLf
		config &= "" & vbLf
		config &= "[SETTINGS]" & vbLf
		config &= vbLf
		config &= "World=NewWorld\NewWorld.zen" & vbLf
		config &= vbLf
		config &= "; Wert: Startwelt" & vbLf
		config &= "; Format: <Dateipfad>" & vbLf
		config &= "; Hinweise: Der Dateiname der Startwelt (Neues Spiel) muss inklusive der Datei-" & vbLf
		config &= "; endung (.zen) angegeben werden. Die Pfadangabe erfolgt relativ zu DIR_WORLD." & vbLf
		config &= vbLf
		config &= "Player=PC_Hero" & vbLf
		config &= vbLf
		config &= "; Wert: Spieler" & vbLf
		config &= "; Format: <Instanz>" & vbLf
		config &= "; Hinweise: Der Name der Instanz, die für den Spielercharakter verwendet wird." & vbLf
		config &= vbLf
		config &= "" & vbLf
		config &= ";-------------------------------------------------------------------------------" & vbLf
		config &= ";" & vbLf
		config &= ";  Einstellungen (Engine)" & vbLf
		config &= ";" & vbLf
		config &= ";-------------------------------------------------------------------------------" & vbLf
		config &= "" & vbLf
		config &= "" & vbLf
		config &= "[OPTIONS]" & vbLf
		config &= vbLf
		config &= "show_Info=0" & vbLf
		config &= "show_InfoX=800" & vbLf
		config &= "show_InfoY=7200" & vbLf
		config &= vbLf
		config &= "; Mit show_Info=0 wird die Anzeige des Spieltitels in den Menüs deaktiviert." & vbLf
		config &= "; Mittels show_InfoX und show_InfoY kann die Position angepasst werden." & vbLf
		config &= vbLf
		config &= "show_Version=1" & vbLf
		config &= "show_VersionX=6500" & vbLf
		config &= "show_VersionY=7200" & vbLf
		config &= vbLf
		config &= "; Mit show_Version=0 wird die Anzeige der Version in den Menüs deaktiviert." & vbLf
		config &= "; Mittels show_VersionX und show_VersionY kann die Position angepasst werden." & vbLf
		config &= vbLf
		config &= "show_Focus=1" & vbLf
		config &= "show_FocusItm=1" & vbLf
		config &= "show_FocusMob=1" & vbLf
		config &= "show_FocusNpc=1" & vbLf
		config &= "show_FocusBar=1" & vbLf
		config &= vbLf
		config &= "; Mit show_Focus=0 kann die Anzeige des Spielerfokus deaktiviert werden." & vbLf
		config &= "; Mit show_FocusXxx=0 lassen sich die Fokusbeschreibungen einzeln steuern:" & vbLf
		config &= "; Itm = Beschreibung von Gegenständen, Mob = Beschreibung von interaktiven" & vbLf
		config &= "; Gegenständen, Npc = Namen von Personen und Monstern, Bar = Lebensbalken." & vbLf
		config &= vbLf
		config &= "force_Subtitles=1" & vbLf
		config &= vbLf
		config &= "; Mit force_Subtitles=1 kann die Anzeige der Untertitel erzwungen werden." & vbLf
		config &= vbLf
		config &= "force_Parameters=" & vbLf
		config &= vbLf
		config &= "; Mit force_Parameters werden zusätzliche Engine-Parameter angegeben." & vbLf
		config &= "; (zum Beispiel ""-time:17:05"" damit ein neues Spiel um 17:05 beginnt)" & vbLf

		' Assigning Text replaces the whole editor content at once instead of inserting at the
		' caret.
		Ausgabe.Text = config
	End Sub

#End Region

	''' <summary>
	''' Find and Find/Replace are handed to the editor control's built-in commands, so the control
	''' owns their dialogs.
	''' </summary>
	Private Sub SuchenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuchenToolStripButton1.Click, SuchenToolStripMenuItem.Click
		Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdFind)
	End Sub

	Private Sub SuchenUndErsetzenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuchenUndErsetzenToolStripButton5.Click, SuchenUndErsetzenToolStripMenuItem.Click
		Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdFindReplace)
	End Sub

	Private Sub FindText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FindText.KeyPress
		' Enter in the search box runs find-next.
		If e.KeyChar = ControlChars.Cr Then
			ToolStripButton4_Click(sender, e)
		End If
	End Sub

	''' <summary>
	''' Copies the search box text into the editor's find term and gives the editor focus before
	''' find-next runs. FindText_KeyPress also calls this with key-press arguments, which the
	''' handler never reads.
	''' </summary>
	Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click, NächstesVorkommenSuchenToolStripMenuItem.Click
		Ausgabe.FindText = FindText.Text
		Ausgabe.Select()
		Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdFindNext)
	End Sub

	''' <summary>
	''' Mirrors find-next with the same term copy and focus step, but runs find-previous.
	''' </summary>
	Private Sub VorigesSuchenToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VorigesSuchenToolStripButton3.Click, VorherigesVorkommenSuchenToolStripMenuItem.Click
		Ausgabe.FindText = FindText.Text
		Ausgabe.Select()
		Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdFindPrev)
	End Sub

	Private Sub WorldOfGothicdeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorldOfGothicdeToolStripMenuItem.Click
		' Passes a fixed web address to openExtern.
		openExtern("http://forum.worldofplayers.de/forum/forumdisplay.php?f=104")
	End Sub

	Private Sub EditingWikiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditingWikiToolStripMenuItem.Click
		' Passes a fixed web address to openExtern.
		openExtern("http://wiki.worldofgothic.de/")
	End Sub

	Private Sub SuchenInDateienToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuchenInDateienToolStripMenuItem.Click, SuchenInDateienToolStripButton.Click
		' Closes any earlier results window before the search dialog opens. Only an OK result
		' brings the results window forward with Select.
		SuchenInDateienErgebnisse.Close()
		If SuchenInDateien.ShowDialog = Windows.Forms.DialogResult.OK Then
			SuchenInDateienErgebnisse.Select()
		End If
	End Sub


#Region " FileBrowser- und Filter- Beschreibungszeile "

	''' <summary>
	''' Lets the user pick a .src list, starting the file dialog at the stored one if there is one.
	''' The choice is saved to My.Settings before Label1 changes, because Label1_TextChanged reads
	''' the path from the settings.
	''' </summary>
	Private Sub Label1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
		Dim DFile As New OpenFileDialog
		DFile.Filter = "Source File (*.src)|*.src"
		If Not My.Settings.FilterFile = "" Then
			DFile.FileName = My.Settings.FilterFile
		End If
		If (DFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
			' Compares full paths, so a list with the same name in another folder counts as a
			' different list.
			Dim otherFolder As Boolean = DFile.FileName <> My.Settings.FilterFile
			My.Settings.FilterFile = DFile.FileName
			My.Settings.Save()
			' Substring from LastIndexOf keeps the leading backslash, for example
			' "C:\Mod\Gothic.src" gives "\Gothic.src". If the label already shows that name, it
			' raises no TextChanged, so a list of that name in another folder rebuilds the tree here;
			' the same list again leaves the tree as it is.
			If Label1.Text = DFile.FileName.Substring(DFile.FileName.LastIndexOfAny("\/".ToCharArray)) Then
				If otherFolder Then Label1_TextChanged(sender, e)
				Exit Sub
			End If
			' Setting a new label text raises Label1_TextChanged, which rebuilds the tree from the
			' list just saved.
			Label1.Text = DFile.FileName.Substring(DFile.FileName.LastIndexOfAny("\/".ToCharArray))
		End If
	End Sub

	''' <summary>
	''' Opens the stored list itself in the editor, but only when a path is set and Dir finds the
	''' file. Any exception goes to the Debug window, which is then shown.
	''' </summary>
	Private Sub Label1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label1.LinkClicked
		Try
			If My.Settings.FilterFile = "" Then Exit Sub
			If Not Dir(My.Settings.FilterFile) = "" Then
				FileList.open(My.Settings.FilterFile)
			End If
		Catch ex As Exception
			Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
			Debug.Show()
		End Try
	End Sub

	''' <summary>
	''' Rebuilds FileView from the stored list. An empty path leaves the tree untouched, and so does
	''' a path whose file Dir can't find.
	''' </summary>
	Private Sub Label1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
		If My.Settings.FilterFile = "" Then
		ElseIf Dir(My.Settings.FilterFile) = "" Then
			Exit Sub
		Else
			FileView.Nodes.Clear()
			With Me.FileView
				.Nodes.Clear()

				' Each non-blank line goes in untrimmed, together with the list's folder including
				' its trailing separator. For example, "C:\Mod\Gothic.src" gives "C:\Mod\".
				Using stream As New System.IO.StreamReader(My.Settings.FilterFile)
				Dim line As String = ""
				While Not stream.EndOfStream
					line = stream.ReadLine()
					If Not line.Trim = "" Then
						FileViewAddLineStatement(My.Settings.FilterFile.Substring(0, My.Settings.FilterFile.LastIndexOfAny("\/".ToCharArray) + 1), line)
					End If
				End While
				End Using

				' Sorting once after all lines are read orders every level of the tree
				' alphabetically.
				.Sort()
			End With
		End If
	End Sub

	''' <summary>
	''' Turns one list line into tree nodes. The text before the first backslash becomes a folder
	''' node (image 0), which is reused if a sibling already has the same name ignoring case, and
	''' the rest of the line is handled recursively one level deeper with path extended. Only a
	''' backslash splits the line; a forward slash stays part of the name.
	''' </summary>
	Private Sub FileViewAddLineStatement(ByVal path As String, ByVal statement As String, Optional ByVal parent As TreeNode = Nothing)
		' Worked example: path "C:\Mod\" with "Story\Dialog\*.d" gives spath "Story\", then a
		' recursion with "C:\Mod\Story\" and "Dialog\*.d", then one with "C:\Mod\Story\Dialog\"
		' and "*.d", which finally reaches Dir.
		Dim spath As String = statement.Substring(0, statement.IndexOf("\") + 1)
		Dim node As TreeNode
		If Not spath = "" Then
			node = Nothing
			If parent Is Nothing Then
				For Each tn As TreeNode In FileView.Nodes
					' When several siblings match, the last one wins, and the trailing backslash
					' of spath is cut off before comparing.
					If tn.Text.ToUpper = spath.Substring(0, spath.Length - 1).ToUpper Then
						node = tn
					End If
				Next
				If node Is Nothing Then
					node = New TreeNode(spath.Substring(0, spath.Length - 1), 0, 0)
					FileView.Nodes.Add(node)
				End If
			Else
				For Each tn As TreeNode In parent.Nodes
					If tn.Text.ToUpper = spath.Substring(0, spath.Length - 1).ToUpper Then
						node = tn
					End If
				Next
				If node Is Nothing Then
					node = New TreeNode(spath.Substring(0, spath.Length - 1), 0, 0)
					parent.Nodes.Add(node)
				End If
			End If
			' A folder node is created before Dir runs, so it stays in the tree even when its
			' pattern matches no file.
			FileViewAddLineStatement(path & spath, statement.Substring(statement.IndexOf("\") + 1), node)
		Else
			' Dir() without arguments continues the last pattern, so no other Dir call may run
			' inside this loop. Dir gives "" once no file is left, or when none matches.
			Dim file As String = Dir(path & statement)
			Do Until file = ""
				' Each match becomes a leaf (image 1) under parent, or at the root when the line
				' has no folder part. A name that is already there ignoring case is skipped, so
				' lines that overlap add no duplicates.
				If Not parent Is Nothing Then
					Dim ctn As TreeNode = Nothing
					For Each tn As TreeNode In parent.Nodes
						If tn.Text.ToUpper = file.ToUpper Then
							ctn = tn
						End If
					Next
					If ctn Is Nothing Then
						ctn = New TreeNode(file, 1, 1)
						parent.Nodes.Add(ctn)
					End If
				Else
					Dim ctn As TreeNode = Nothing
					For Each tn As TreeNode In FileView.Nodes
						If tn.Text.ToUpper = file.ToUpper Then
							ctn = tn
						End If
					Next
					If ctn Is Nothing Then
						ctn = New TreeNode(file, 1, 1)
						FileView.Nodes.Add(ctn)
					End If
				End If
				file = Dir()
			Loop
		End If
	End Sub

	''' <summary>
	''' Image index tells leaves from folders: 1 is a file, 0 a folder.
	''' </summary>
	Private Sub FileView_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles FileView.NodeMouseDoubleClick
		If e.Node.ImageIndex = 1 Then
			Dim s As String = e.Node.Text
			Dim tn As TreeNode = e.Node.Parent
			' Rebuilds the relative path from the ancestor node texts and then puts the list's
			' folder in front. Leaf "B.d" under "Story" in list "C:\Mod\Gothic.src" becomes
			' "C:\Mod\Story\B.d".
			While Not tn Is Nothing
				s = tn.Text & "\" & s
				tn = tn.Parent
			End While
			s = My.Settings.FilterFile.Substring(0, My.Settings.FilterFile.LastIndexOfAny("\/".ToCharArray) + 1) & s
			' A .src leaf, matched ignoring case, becomes the new list. Because its label text
			' differs from the current one, TextChanged rebuilds the tree from it, relative to
			' that list's own folder. Any other file opens in the editor.
			If e.Node.Text.ToUpper.EndsWith(".SRC") Then
				My.Settings.FilterFile = s
				My.Settings.Save()
				Label1.Text = e.Node.Text
			Else
				FileList.open(s)
			End If
		ElseIf e.Node.ImageIndex = 0 Then
			e.Node.Expand()
		End If
	End Sub

#End Region

	''' <summary>
	''' Replaces the word at the caret with the suggestion in WE, and does nothing when WE is blank.
	''' Word-left moves to the word start, SelEnd is pushed by the word length to select the word,
	''' and ReplaceSel swaps it out.
	''' </summary>
	Private Sub WE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WE.Click
		If WE.Text.Trim = "" Then Exit Sub
		Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdWordLeft)
		Ausgabe.SelEnd += Ausgabe.CurrentWordLength
		Ausgabe.ReplaceSel(WE.Text)
		' Moving SelStart past the inserted text and setting SelEnd to it leaves a plain caret
		' instead of a selection.
		Ausgabe.SelStart += WE.Text.Length
		Ausgabe.SelEnd = Ausgabe.SelStart
	End Sub

	''' <summary>
	''' Key codes follow the Windows virtual keys, as in Keys. Backspace makes
	''' the next KeyPress return early, so the following KeyUp refreshes the suggestions. F12
	''' inserts the current suggestion and suppresses the next KeyUp refresh, so the list isn't
	''' rebuilt over the inserted word.
	''' </summary>
	Private Sub Ausgabe_KeyDownEvent(ByVal sender As Object, ByVal e As AxCodeMax3.ICodeMaxEvents_KeyDownEvent) Handles Ausgabe.KeyDownEvent
		' Backspace sets only the early-return flag, so KeyUp still refreshes the suggestion after
		' the character is deleted.
		If e.keyCode = Keys.Back Then
			AusgabeWEprovozieren = True
		End If
		If e.keyCode = Keys.F12 Then
			AusgabeWEprovozieren = True
			AusgabeWEunterdrücken = True
			WE_Click(sender, New System.EventArgs)
		End If
	End Sub

	''' <summary>
	''' A pending early-return flag is used up here, which also skips the letter test below.
	''' </summary>
	Private Sub Ausgabe_KeyPressEvent(ByVal sender As Object, ByVal e As AxCodeMax3.ICodeMaxEvents_KeyPressEvent) Handles Ausgabe.KeyPressEvent
		If AusgabeWEprovozieren Then
			AusgabeWEprovozieren = False
			Exit Sub
		End If
		' Only ASCII letters A–Z and a–z allow the KeyUp refresh. Digits, punctuation, space and
		' Enter suppress it, so typing "a_" refreshes after "a" but not after "_".
		If ((e.keyAscii >= 65 And e.keyAscii <= 90) Or (e.keyAscii >= 97 And e.keyAscii <= 122)) = False Then
			AusgabeWEunterdrücken = True
		End If
	End Sub

	''' <summary>
	''' A suppression set by KeyPress or F12 holds for exactly one KeyUp and is cleared there.
	''' </summary>
	Private Sub Ausgabe_KeyUpEvent(ByVal sender As Object, ByVal e As AxCodeMax3.ICodeMaxEvents_KeyUpEvent) Handles Ausgabe.KeyUpEvent
		If AusgabeWEunterdrücken Then
			AusgabeWEunterdrücken = False
			Exit Sub
		End If
		' Clears WE first, so a stale suggestion never stays in the box if setWordList adds
		' nothing.
		WE.Text = ""
		Dim pos0
		Dim pos1
		' The selection is saved before word-left and restored after it, so the caret and
		' selection end up where the user left them before the current word is read.
		pos0 = Ausgabe.SelStart
		pos1 = Ausgabe.SelEnd
		Ausgabe.ExecuteCmd(CodeMax3.cmCommand.cmCmdWordLeft)

		Ausgabe.SelStart = pos0
		Ausgabe.SelEnd = pos1
		Syntax.KeyList.setWordList(Ausgabe.CurrentWord, WE)
	End Sub

	''' <summary>
	''' SplitterMoved can fire while the stored layout is still being applied, so positions are only
	''' saved after SettingsLoaded is true. The two handlers below work the same way for the other
	''' splitters.
	''' </summary>
	Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
		If SettingsLoaded Then
			My.Settings.Splitter1 = SplitContainer1.SplitterDistance
			My.Settings.Save()
		End If
	End Sub
	Private Sub SplitContainer2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved
		If SettingsLoaded Then
			My.Settings.Splitter2 = SplitContainer2.SplitterDistance
			My.Settings.Save()
		End If
	End Sub
	Private Sub SplitContainer3_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer3.SplitterMoved
		If SettingsLoaded Then
			My.Settings.Splitter3 = SplitContainer3.SplitterDistance
			My.Settings.Save()
		End If
	End Sub


	Private Sub HilfeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem.Click
		Hilfe.Show()
	End Sub

	''' <summary>
	''' Passes the editor text to Syntaxfilter.FilterText, then sorts the keyword list and only
	''' after that writes it out, so the written list is the sorted one.
	''' </summary>
	Private Sub AusgabeFilternToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AusgabeFilternToolStripMenuItem.Click, AusgabeFilternToolStripButton.Click
		Syntaxfilter.FilterText(Ausgabe.Text)
		Syntax.KeyList.sort()
		Syntax.KeyList.writeGTEKeyWordListe()
	End Sub

	Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		OUCount.Text = "0"
	End Sub

	''' <summary>
	''' Assigning SelText replaces any selected text at the caret with the generated line and a
	''' vbLf.
	''' </summary>
	Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
		Ausgabe.SelText = getOutput_npc() & vbLf
	End Sub

	Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
		Ausgabe.SelText = getOutput_hero() & vbLf
	End Sub

	''' <summary>
	''' Spaces in the NPC and dialogue name fields become underscores, and line feeds, carriage
	''' returns and tabs are removed. NPC "Guard 1", name "Hello" and counter "3" give
	''' AI_Output(other, self, "DIA_Guard_1_Hello_hero_3"); //
	''' </summary>
	Public Function getOutput_hero() As String
		Dim hero As String, npc As String
		npc = Dia_Npc.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")
		hero = Dia_name.Text.Replace(" ", "_").Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")

		Dim HeroOutput As String = "AI_Output(other, self, ""DIA_" & npc & "_" & hero & "_hero_" & OUCount.Text & """); //"
		' The line is built with the current number before the counter goes up, so the next call
		' uses 4. CInt throws when OUCount holds text that isn't a number.
		OUCount.Text = CStr(CInt(OUCount.Text) + 1)
		Return HeroOutput
	End Function
End Class
