' This partial class of the main editor form holds toolbar and menu handlers that write generated
' script text into the selection of the Ausgabe editor. That text includes AI_Output lines with a
' running counter, quest log calls, condition blocks, a weapon template and sums of number pairs.
' loadSdText puts up to ten standard text blocks from the SdTexte folder on a toolbar, and one
' shared click handler inserts them. Dropped files go to FileList.open. OUCount holds the counter
' that getOutput_npc and the marker replacement advance, and OUCount_TextChanged keeps that
' counter an integer. Other items open external tools, forms, a forum page or settings.
Imports DiagramControl
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Diagnostics
Imports GTE3.GTE3

Partial Public Class GTE3
    Inherits System.Windows.Forms.Form


#Region "Toolstrip-Daten"
 #End Region

    ''' <summary>
    ''' Spaces in the NPC and dialog names become underscores, and line breaks and tabs are removed.
    ''' For example, NPC "Diego Alt", name "Hallo" and count 3 give AI_Output(self, other,
    ''' "DIA_Diego_Alt_Hallo_npc_3"); // and the counter becomes 4. The trailing // turns the rest
    ''' of the line into a script comment.
    ''' </summary>
    Public Function getOutput_npc() As String
        Dim dnpc As String = Dia_Npc.Text.Replace(" ", "_")
        dnpc = dnpc.Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")
        Dim dname As String = Dia_name.Text.Replace(" ", "_")
        dname = dname.Replace(vbLf, "").Replace(vbCr, "").Replace(vbTab, "")
        Dim ret = "AI_Output(self, other, ""DIA_" & dnpc & "_" & dname & "_npc_" & OUCount.Text & """); //"
        ' Assigning the integer writes its text back and raises OUCount_TextChanged, which keeps
        ' the text numeric so the next CInt succeeds.
        OUCount.Text = CInt(OUCount.Text) + 1
        Return ret
    End Function

    ''' <summary>
    ''' Each "&lt;//" in the selection becomes hero output and each "&gt;//" becomes NPC output.
    ''' Markers are handled from left to right, so the numbers follow their order in the text.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Dim s As String = Ausgabe.SelText
        While InStr(s, "<//") > 0 Or InStr(s, ">//") > 0
            ' VB binds And before Or, so the hero branch is taken when "<//" comes first or when
            ' there is no ">//" at all. For example, "a>//b<//" is handled NPC first.
            If InStr(s, "<//") < InStr(s, ">//") And InStr(s, "<//") > 0 Or InStr(s, ">//") = 0 Then
                ' InStr is 1-based. Substring(0, pos - 1) keeps the text before the marker, and
                ' Substring(pos + 2) resumes after its three characters.
                s = s.Substring(0, InStr(s, "<//") - 1) & getOutput_hero() & s.Substring(InStr(s, "<//") + 2)
            Else
                s = s.Substring(0, InStr(s, ">//") - 1) & getOutput_npc() & s.Substring(InStr(s, ">//") + 2)
            End If
        End While
        Ausgabe.SelText = s
    End Sub

#Region "Menu"

    'Debugfenster anzeigen
    Private Sub DebugfensterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DebugfensterToolStripMenuItem.Click
        Debug.Show()
    End Sub

#End Region

#Region "Standart-Textbausteine laden"

    ''' <summary>
    ''' The first Dir call, with a pattern, starts the listing of *.d files, and each parameterless
    ''' Dir() returns the next match. The matches fill sdText0 to sdText9 in the order found, so at
    ''' most ten buttons appear and any further files are ignored. A Nothing or empty result ends
    ''' the listing, and layout stays suspended while items are added.
    ''' </summary>
    Private Sub loadSdText()
        Me.SuspendLayout()
        'SD-Textbausteine laden
        Dim sdFile As String = Dir(My.Application.Info.DirectoryPath & "\SdTexte\*.d")
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        ' Removing the last two characters strips ".d", so "Gruss.d" shows as "Gruss". The click
        ' handler rebuilds the path from this text.
        sdText0 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText1 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText2 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText3 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText4 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText5 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText6 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText7 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText8 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))
        sdFile = Dir()
        If sdFile Is Nothing Then GoTo Ende
        If sdFile = "" Then GoTo Ende
        sdText9 = Me.ToolStrip2.Items.Add(sdFile.Substring(0, sdFile.Length - 2))

' Every early exit jumps here, so each SuspendLayout is matched by ResumeLayout.
Ende:
        Me.ResumeLayout()
    End Sub

    'Standart-Textbausteine einfügen
    Private Sub sdText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sdText0.Click, sdText1.Click, sdText2.Click, sdText3.Click, sdText4.Click, sdText5.Click, sdText6.Click, sdText7.Click, sdText8.Click, sdText9.Click
        Try
            ' The path is the button text plus ".d" in the SdTexte folder, read as code page 1252.
            ' Any exception, such as a missing file, is reported in the Debug window instead of
            ' being raised.
            Dim reader As New StreamReader(CStr(My.Application.Info.DirectoryPath & "\SdTexte\" & sender.Text & ".d"), System.Text.Encoding.GetEncoding(1252))
            Ausgabe.SelText = reader.ReadToEnd
            reader.Close()
        Catch ex As Exception
            Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub

#End Region

#Region "Drag&DROP"

    'In die Ausgabe-Fenster soll auch was reingezogen werden können
    Private Sub GTE3_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Handle FileDrop Data
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Assign array of file names
            Dim files As String() = _
            CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' Open each dropped file
            For Each file As String In files
                ' open checks whether the path exists: a missing file still gets a tab through
                ' openInvalidFile, and a file already in the list is switched to rather than added
                ' twice.
                FileList.open(file)
            Next file
        End If
    End Sub

    ' Allow copying when files are dragged onto the form
    Private Sub GTE3_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Check for File or FileDrop type
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only a file list gets the Copy effect. With None the drop is refused and DragDrop is
            ' not raised.
            Dim files As String() = _
              CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Check for files else do nothing.
            If files IsNot Nothing Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
#End Region

#Region "Sonstiges"
    ''' <summary>
    ''' Opens an address or a file with the program the system assigns to it. Mono cannot hand a
    ''' document or URL to the desktop itself, so there xdg-open does it, with a file path's
    ''' backslashes turned into slashes.
    ''' </summary>
    Public Shared Sub openExtern(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & target.Replace("\", "/") & """")
        Else
            Process.Start(target)
        End If
    End Sub

    Private Sub GothicOpenModToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GothicOpenModToolStripMenuItem.Click
        ' The page opens in the system's default handler through openExtern, on Windows and Unix
        ' alike.
        openExtern("http://forum.worldofplayers.de/forum/forumdisplay.php?f=462")
    End Sub

    ''' <summary>
    ''' Valid text is normalised, so " 07" becomes "7", and stored in Tag as the last good value.
    ''' Invalid text reverts to that value. Setting Text raises this event again, but the second
    ''' pass already finds a valid number.
    ''' </summary>
    Private Sub OUCount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OUCount.TextChanged
        Try
            Dim t As Integer = CInt(OUCount.Text)
            OUCount.Text = t
            OUCount.Tag = OUCount.Text
        Catch ex As Exception
            Try
                ' Only a Tag that converts to an integer is restored. Otherwise the box falls back
                ' to "0".
                Dim t As Integer = CInt(OUCount.Tag)
                OUCount.Text = CStr(OUCount.Tag)
            Catch ex2 As Exception
                OUCount.Text = "0"
            End Try
        End Try
    End Sub

#End Region

#Region "SD Log-Funktionen"
    Private Sub SD_LOG_First_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SD_LOG_First.Click
        ' TOPIC.Text is inserted unchanged as the topic constant, and "Eintrag" is a placeholder
        ' entry text. The lines after the first start with a tab so they line up inside a function
        ' body.
        Ausgabe.SelText = "Log_CreateTopic (" & TOPIC.Text & ", LOG_MISSION);" & vbLf & "" & vbTab & "Log_SetTopicStatus (" & TOPIC.Text & ", LOG_RUNNING);" & vbLf & vbTab & "B_LogEntry( " & TOPIC.Text & ", ""Eintrag"");" & vbLf
    End Sub

    Private Sub SD_LOG_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SD_LOG_Next.Click
        Ausgabe.SelText = "B_LogEntry( " & TOPIC.Text & ", ""Eintrag"");" & vbLf
    End Sub

    Private Sub SD_LOG_Last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SD_LOG_Last.Click
        ' Closes the topic as LOG_SUCCESS and adds one last placeholder entry.
        Ausgabe.SelText = "Log_SetTopicStatus (" & TOPIC.Text & ", LOG_SUCCESS);" & vbLf & vbTab & "B_LogEntry( " & TOPIC.Text & ", ""Eintrag"");" & vbLf
    End Sub
#End Region

#Region "Toolstrip-Functions"

    Private Sub ToolStripButton5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Wraps the selection in an If block whose Npc_KnowsInfo second argument is left empty to
        ' be filled in. An empty selection gives an empty block.
        Ausgabe.SelText = ("If Npc_KnowsInfo(other, )" & vbLf & vbTab & "{" & vbLf & vbTab & vbTab) & Ausgabe.SelText & (vbLf & vbTab & "};")
    End Sub

    Private Sub OutputListeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputListeToolStripMenuItem.Click
        Output_Liste.Show()
    End Sub

    Private Sub SpeechordnerFestlegenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeechordnerFestlegenToolStripMenuItem.Click
        Dim ordner As New FolderBrowserDialog
        ordner.Description = "Geben Sie den Ordner an, in dem sich die Speech Files befinden" & _
         vbLf & "z.B. DIA_Npc_Dialog_0_15.wav"
        ' The dialog starts at the last chosen folder, and only OK stores the new one.
        ordner.SelectedPath = My.Settings.Output_Path
        If ordner.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Output_Path = ordner.SelectedPath
            MsgBox("Ordner festgelegt:" & vbLf & ordner.SelectedPath, MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Ausgabe_HScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ausgabe.HScroll

    End Sub

    Private Sub QuestDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestDiagramToolStripMenuItem.Click
        QuestPlaner.Show()
    End Sub

#End Region

#Region "Zusammenrechen von Zahlen"
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' The loop finds the first "a + b" of up to ten digits each, replaces it with the sum and
        ' searches again, so chains fold from left to right: "1+2+3" gives "3+3", then "6". CLng
        ' is used because two ten-digit operands do not fit in an Integer.
        Dim p As MatchCollection = Regex.Matches(Ausgabe.SelText, "\b\d{1,10}\s*\+\s*\d{1,10}\b", RegexOptions.IgnoreCase)
        While p.Count > 0
            ' The pair pattern guarantees exactly two numbers here, the left and the right
            ' operand.
            Dim q As MatchCollection = Regex.Matches(p(0).Value, "\b\d{1,10}\b", RegexOptions.IgnoreCase)
            Ausgabe.SelText = Ausgabe.SelText.Substring(0, p(0).Index) & (CLng(q(0).Value) + CLng(q(1).Value)).ToString & Ausgabe.SelText.Substring(p(0).Index + p(0).Length)
            p = Regex.Matches(Ausgabe.SelText, "\b\d{1,10}\s*\+\s*\d{1,10}\b", RegexOptions.IgnoreCase)
        End While
    End Sub
#End Region

#Region "Other Functions"

    Private Sub ShowWhiteSpaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowWhiteSpaceToolStripMenuItem.Click
        ' The checked state is saved at once, and loadSettings applies it to the editor.
        My.Settings.ShowWhiteSpace = ShowWhiteSpaceToolStripMenuItem.Checked
        My.Settings.Save()
        loadSettings()
    End Sub

    ''' <summary>
    ''' Builds a weapon template from GOM.Text with spaces turned into underscores, so "Rostiges
    ''' Schwert" gives ItMw_Rostiges_Schwert. Damage, condition, range and value become constants
    ''' with the defaults 10, 10, 100 and 0. Name and visual are empty strings, and script comments
    ''' list other flag and text choices. The equip functions set equipedItem before calling the
    ''' shared melee routines.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        'baut einen Waffenprototyp
        Dim waffe As String = GOM.Text.Replace(" ", "_")
        Dim st As String = "//" & vbLf
        st = st & "CONST int ItMw_" & waffe & "_damage = 10;" & vbLf
        st = st & "CONST int ItMw_" & waffe & "_condition = 10;" & vbLf
        st = st & "CONST int ItMw_" & waffe & "_range = 100;" & vbLf
        st = st & "CONST int ItMw_" & waffe & "_value = 0; " & vbLf
        st += vbLf
        st += "/********************************************************************************/" & vbLf
        st = st & "INSTANCE ItMw_" & waffe & " (C_Item){mainflag 			=	ITEM_KAT_NF;	flags 				=	ITEM_2HD_AXE;		material 			=	MAT_METAL;    damagetype 			=	DAM_EDGE;	cond_atr[2]   		=	ATR_STRENGTH;" & vbLf
        st += "// ITEM_2HD_AXE  ITEM_2HD_SWD  ITEM_AXE  ITEM_SWD" & vbLf
        st += ("	name 				=	""""" & ";") & vbLf
        st += vbLf
        st = st & "	value 				=	ItMw_" & waffe & "_value;" & vbLf
        st = st & "	damageTotal  		= 	ItMw_" & waffe & "_damage;" & vbLf
        st = st & "	range    			=  	ItMw_" & waffe & "_range;" & vbLf
        st = st & "	cond_value[2]  		=	ItMw_" & waffe & "_condition;" & vbLf
        st += vbLf
        st += ("	visual 				=	""""" & ";") & vbLf
        st += vbLf
        st = st & "	on_equip			=	Equip_Melee_Weapon_" & waffe & "; on_unequip			=	Unequip_Melee_Weapon_" & waffe & "; description			= name;	TEXT[2]				= NAME_Damage;					COUNT[2]	= damageTotal;	TEXT[3] 			= NAME_Str_needed;				COUNT[3]	= cond_value[2];	TEXT[4] 			= NAME_TwoHanded;	TEXT[5]				= NAME_Value;					COUNT[5]	= value;};" & vbLf
        st += "// NAME_OneHanded  NAME_TwoHanded" & vbLf
        st = st & "FUNC void Equip_Melee_Weapon_" & waffe & " () { equipedItem = ItMw_" & waffe & "; Equip_Melee_Weapon(); }; FUNC void Unequip_Melee_Weapon_" & waffe & " () { equipedItem = ItMw_" & waffe & "; Unequip_Melee_Weapon(); };" & vbLf
        Ausgabe.SelText = st
    End Sub

    Private Sub TGAViewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TGAViewerToolStripMenuItem.Click
        TextureViewer.Show()
    End Sub

    Private Sub TGANachBMPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TGANachBMPToolStripMenuItem.Click
        Form1.Show()
    End Sub

    Private Sub ExternToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExternToolStripMenuItem.Click
        ' Takes the executable's folder, including its trailing separator, with either slash
        ' accepted. The tool is expected beside the executable.
        Dim path As String = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.LastIndexOfAny("\/".ToCharArray) + 1)
        path += "ADOUSADS.exe"
        ' Passes the FilterFile path up to and including the last "\Scripts" (8 characters),
        ' quoted so that spaces survive. For example, D:\Mod\Scripts\Content\Gothic.src gives
        ' "D:\Mod\Scripts". Without a Scripts folder in it there is nothing to pass.
        Dim scripts As Integer = My.Settings.FilterFile.Replace("/", "\").LastIndexOf("\Scripts")
        If scripts < 0 Then
            Debug.pushMsg("Kein Scripts-Ordner in:" & vbLf & My.Settings.FilterFile, Debug.MsgType.Fault)
            Debug.Show()
            Exit Sub
        End If
        Dim arg As String = """" + My.Settings.FilterFile.Substring(0, scripts + 8) + """"
        Try
            ' If the start fails, for example because the executable is missing, the full command
            ' line and the error go to the Debug window.
            Process.Start(path, arg)
        Catch ex As Exception
            Debug.pushMsg("Aufruf von:" & vbLf & path & " " & arg & vbLf & "Fehlerausgabe: " & ex.Message, Debug.MsgType.Fault)
            Debug.Show()
        End Try
    End Sub
#End Region

End Class
