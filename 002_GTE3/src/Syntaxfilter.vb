' Collects script files, scans each one with regular expressions for declarations and dialogue
' output calls, and passes every match to Syntax.KeyList. startProcess builds a queue of .d paths,
' expanding .src list files through FilterSource, and can append a sentinel entry at the end.
' Timer1 then works through that queue a few steps per tick. At the sentinel the state switches to
' oulist: the collected output keywords are sorted and de-duplicated, turned into text blocks on
' later ticks, and finally written to an OU.CSL file. status_main, Dateiliste, OuListe and the OU_
' counters are the state these stages share.
Imports System.Text.RegularExpressions
Imports System.IO

Public Class Syntaxfilter
    ''' <summary>
    ''' Stage that abbort_Click and Timer1_Tick branch on; none means idle or finished.
    ''' </summary>
    Dim status_main As MainStatus
    ''' <summary>
    ''' Work queue of file paths; the timer always takes and removes index 0, so entries are handled
    ''' in the order they were added.
    ''' </summary>
    Dim Dateiliste As ArrayList
    ''' <summary>
    ''' Keywords returned by push for output calls, kept for the OU.CSL stage.
    ''' </summary>
    Dim OuListe As New ArrayList
    ''' <summary>
    ''' Text blocks for the archive, one entry per handled keyword, written after the header in list
    ''' order.
    ''' </summary>
    Dim OU_t As ArrayList
    ''' <summary>
    ''' Next object number in the archive; each output item uses three numbers, so after two items
    ''' it is 7, and the header writes this final value.
    ''' </summary>
    Dim OU_objects As Integer = 1
    ''' <summary>
    ''' Count of output items, written to the header as NumOfItems.
    ''' </summary>
    Dim OU_itmcount As Integer
    Dim ou_file As String

    Friend keywordList As DataTable

    ''' <summary>
    ''' With several files selected, the text box shows them joined by " | "; the settings keep only
    ''' the first name the dialog reports.
    ''' </summary>
    Private Sub OpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFile.Click
        OpenFileDialog1.FileName = My.Settings.FilterFile
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            SrcFileName.Text = ""
            For Each s In OpenFileDialog1.FileNames
                If SrcFileName.Text <> "" Then SrcFileName.Text &= " | "
                SrcFileName.Text &= s
            Next
        End If
        My.Settings.FilterFile = OpenFileDialog1.FileName
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The progress maximum is the number of selected files, plus one for the OU step, which stays
    ''' on only when the main file ends in .SRC. keywordList starts empty and is keyed on Word, so
    ''' each word can occur only once.
    ''' </summary>
    Private Sub startProcess(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles start.Click
        status_main = MainStatus.listUpFiles
        StatusMain.Text = "Es wird eine Liste aller zu filternden Dateien aufgestellt"
        Dateiliste = New ArrayList
        OuListe = New ArrayList
        PBAll.Value = 0
        PBAll.Maximum = OpenFileDialog1.FileNames.Length
        If OU_List_check.Checked Then
            If OpenFileDialog1.FileName.ToUpper.EndsWith(".SRC") Then
                PBAll.Maximum += 1
            Else : OU_List_check.Checked = False
            End If
        End If
        OU_List_check.Enabled = False
        keywordList = New DataTable()
        keywordList.Columns.Add("Word")
        keywordList.PrimaryKey = New DataColumn() {keywordList.Columns(0)}
        keywordList.Columns.Add("Color")
        For Each file In OpenFileDialog1.FileNames
            ' A .d file is queued directly; a .src file is expanded at once, before the timer
            ' starts, so its entries come before later selections.
            If file.Substring(file.Length - 2).ToLower = ".d" Then
                Dateiliste.Add(file)
                StatusFile.Text = file
            ElseIf file.Substring(file.Length - 4).ToLower = ".src" Then
                FilterSource(file)
            End If
            PBAll.Value += 1
        Next

        ' The sentinel goes last so that OuListe is complete by the time the timer reaches it.
        If OU_List_check.Checked Then Dateiliste.Add("#Ou.csl schreiben")

        status_main = MainStatus.listUpFiles
        StatusMain.Text = "Dateien werden gefiltert."
        PBAll.Maximum = Dateiliste.Count
        PBAll.Value = 0
        Timer1.Enabled = True
    End Sub

    Private Enum MainStatus
        none
        listUpFiles
        filtern
        oulist

    End Enum

    ''' <summary>
    ''' In state none a click sorts and writes the keyword list and closes the form. During listing
    ''' or the OU stage it stops the timer and resets to none, so the next click closes.
    ''' </summary>
    Private Sub abbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abbort.Click
        Select Case status_main
            Case MainStatus.none
                Syntax.KeyList.sort()
                Syntax.KeyList.writeGTEKeyWordListe()
                OU_List_check.Enabled = True
                Me.Close()
            Case MainStatus.listUpFiles, MainStatus.oulist
                StatusMain.Text = "Abbrechen"
                status_main = MainStatus.none
                Timer1.Enabled = False
                OU_List_check.Enabled = True
        End Select
    End Sub


    ''' <summary>
    ''' Runs only after every item block exists, so the header's object and item counts are final.
    ''' The .BIN beside it with the same base name is deleted, e.g. OU.CSL gives OU.BIN.
    ''' </summary>
    Sub write_OU_CSL_write()
        ' Windows-1252, like the scripts the texts come from.
        Dim sw As New StreamWriter(ou_file, False, System.Text.Encoding.GetEncoding(1252))
        sw.Write("ZenGin Archive" & vbLf & "ver 1" & vbLf & "zCArchiverGeneric" & vbLf & "ASCII" & vbLf & "saveGame 0" & vbLf & "date " & Now & vbLf & "user gte3" & vbLf & "END" & vbLf & "objects " & OU_objects & vbLf & "END" & vbLf & vbLf & "[% zCCSLib 0 0]" & vbLf & vbTab & "NumOfItems=int:" & OU_itmcount & vbLf)
        For Each line As String In OU_t
            sw.Write(line)
        Next
        sw.Write("[]" & vbLf)
        sw.Close()
        File.Delete(ou_file.Substring(0, ou_file.Length - 4) & ".BIN")
    End Sub

    ''' <summary>
    ''' A keyword that is not of the output type adds an empty string but still moves the progress
    ''' bar. An output item nests a block, an atomic block and a message, numbered from OU_objects,
    ''' e.g. 1, 2 and 3 for the first item.
    ''' </summary>
    Sub write_OU_CSL_Item(ByVal itm As gteKeyWord)
        Dim ret As String = ""
        If itm.Type = KeywordType.typeOutput Then
            ret &= vbTab & "[% zCCSBlock 0 " & OU_objects & "]" & vbLf
            OU_objects += 1
            ret &= vbTab & vbTab & "blockName=string:" & itm.name & vbLf & vbTab & vbTab & "numOfBlocks=int:1" & vbLf & vbTab & vbTab & "subBlock0=float:0" & vbLf & vbTab & vbTab & "[% zCCSAtomicBlock 0 " & OU_objects & "]" & vbLf
            OU_objects += 1
            ret &= vbTab & vbTab & vbTab & "[% oCMsgConversation:oCNpcMessage:zCEventMessage 0 " & OU_objects & "]" & vbLf
            OU_objects += 1
            ret &= vbTab & vbTab & vbTab & vbTab & "subType=enum:0" & vbLf & vbTab & vbTab & vbTab & vbTab & "text=string:" & itm.subclass & vbTab & vbTab & vbTab & vbTab & "name=string:" & itm.name & ".WAV" & vbLf & vbTab & vbTab & vbTab & "[]" & vbLf & vbTab & vbTab & "[]" & vbLf & vbTab & "[]" & vbLf
            OU_itmcount += 1
        End If
        OU_t.Add(ret)
        PBFile.Value += 1
        StatusCount.Text = PBFile.Value
    End Sub

    Private Sub FilterSource(ByVal file As String)
        ' dirPath keeps its trailing separator. Each line is a file pattern relative to the list
        ' file. Dir returns bare names, so the line's own folder part is put back in front, e.g.
        ' "STORY\*.d" gives dirPath & "STORY\" & each match.
        Dim dirPath As String = file.Substring(0, file.LastIndexOfAny("\/".ToCharArray) + 1)
        Dim sr As New StreamReader(file)
        Dim str As String
        Dim datei As String
        While Not sr.EndOfStream
            str = sr.ReadLine
            If str.Trim <> "" Then
                If str.Substring(str.Length - 2).ToLower = ".d" Then
                    datei = Dir(dirPath & str)
                    Dim path As String = str.Substring(0, str.LastIndexOf("\") + 1)
                    Do While datei <> ""
                        Dateiliste.Add(dirPath & path & datei)
                        StatusFile.Text = str
                        datei = Dir()
                    Loop
                ElseIf str.Substring(str.Length - 4).ToLower = ".src" Then
                    datei = Dir(dirPath & str)
                    Dim path As String = str.Substring(0, str.LastIndexOf("\") + 1)
                    ' Dir has one enumeration for the whole program, so the matches are taken
                    ' before the nested source files are read recursively; their entries go into
                    ' the same list.
                    Dim nested As New List(Of String)
                    Do While datei <> ""
                        nested.Add(dirPath & path & datei)
                        datei = Dir()
                    Loop
                    For Each nestedFile As String In nested
                        FilterSource(nestedFile)
                    Next
                End If
            End If
        End While
        sr.Close()
    End Sub

    ''' <summary>
    ''' Reads the whole script at once and passes the text to FilterText.
    ''' </summary>
    Private Sub FilterD(ByVal file As String)
        ' Scripts are Windows-1252 text, as the editor reads and saves them.
        Dim sr As New StreamReader(file, System.Text.Encoding.GetEncoding(1252))
        Dim dateitext As String = sr.ReadToEnd()
        sr.Close()
        FilterText(dateitext)
    End Sub

    ''' <summary>
    ''' Comments are blanked first so that commented-out code yields no keywords. Each keyword
    ''' searched for contains c, a or p, so replacing those letters breaks it. The replacement keeps
    ''' the same length, so the indexes of later matches, taken from the original text, still line
    ''' up.
    ''' </summary>
    Sub FilterText(ByVal dateitext As String)
        Dim m As Match
        Dim mc As MatchCollection
        Dim ret As New ArrayList

        mc = Regex.Matches(dateitext, "\/\/[^\n]*(instance|class|var|const|func|prototype|ai_output|\*)[^\n]*(\n|$)", RegexOptions.IgnoreCase)
        For Each m In mc
            dateitext = dateitext.Substring(0, m.Index) & m.Value.Replace("c", " ").Replace("C", " ").Replace("a", " ").Replace("A", " ").Replace("p", " ").Replace("P", " ").Replace("*", " ") & dateitext.Substring(m.Index + m.Length)
        Next

        mc = Regex.Matches(dateitext, "\/\*([^\*]|[\*]+[^\/\*])*\*+\/")
        For Each m In mc
            dateitext = dateitext.Substring(0, m.Index) & m.Value.Replace("c", " ").Replace("C", " ").Replace("a", " ").Replace("A", " ").Replace("p", " ").Replace("P", " ") & dateitext.Substring(m.Index + m.Length)
        Next

        ' The seven collections are added in a fixed order, and the loops below rely on that order
        ' to pick the keyword type for each index.
        ret.Add(Regex.Matches(dateitext, "\binstance\s[^\{]*\{", RegexOptions.IgnoreCase))
        ret.Add(Regex.Matches(dateitext, "\bclass\s[^\{]*\{", RegexOptions.IgnoreCase))
        ' A var declaration ends at ;, comma or ), so parameters inside a func header match as
        ' well.
        ret.Add(Regex.Matches(dateitext, "\bvar\s[^\;\)\,]*(\;|\,|\))", RegexOptions.IgnoreCase))
        ret.Add(Regex.Matches(dateitext, "\bconst\s[^\;]*\;", RegexOptions.IgnoreCase))
        ret.Add(Regex.Matches(dateitext, "\bfunc\s[^\{]*\{", RegexOptions.IgnoreCase))
        ret.Add(Regex.Matches(dateitext, "\bprototype\s[^\{]*\{", RegexOptions.IgnoreCase))
        ' An output call must end in a newline, so a call on a last line without one is not
        ' matched.
        ret.Add(Regex.Matches(dateitext, "\bAI_Output(\s|\()[^\n]*\n", RegexOptions.IgnoreCase))
        ' The file bar's maximum is the total number of matches across all seven kinds.
        PBFile.Maximum = 0
        For Each mc In ret
            PBFile.Maximum += mc.Count
        Next
        PBFile.Value = 0
        For Each am In ret(0)
            m = CType(am, Match)
            Syntax.KeyList.push(KeywordType.typeInstance, m)
            PBFile.Value += 1
        Next
        For Each am In ret(1)
            m = CType(am, Match)
            Syntax.KeyList.push(KeywordType.typeClass, m)
            PBFile.Value += 1
        Next
        For Each am In ret(2)
            m = CType(am, Match)
            Syntax.KeyList.push(KeywordType.typeVar, m)
            PBFile.Value += 1
        Next
        For Each am In ret(3)
            m = CType(am, Match)
            Syntax.KeyList.push(KeywordType.typeConst, m)
            PBFile.Value += 1
        Next
        For Each am In ret(4)
            m = CType(am, Match)
            Syntax.KeyList.push(KeywordType.typeFunc, m)
            PBFile.Value += 1
        Next
        For Each am In ret(5)
            m = CType(am, Match)
            Syntax.KeyList.push(KeywordType.typePrototype, m)
            PBFile.Value += 1
        Next
        For Each am In ret(6)
            m = CType(am, Match)
            ' Only output matches keep push's result, for the OU.CSL stage.
            OuListe.Add(Syntax.KeyList.push(KeywordType.typeOutput, m))
            PBFile.Value += 1
        Next
        StatusCount.Text = Syntax.KeyList.count
    End Sub

    ''' <summary>
    ''' Each tick does up to 21 steps (0 To 20), each handling one file or one output keyword.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        For i As Integer = 0 To 20
            If status_main = MainStatus.oulist Then
                If OuListe.Count = 0 Then
                    write_OU_CSL_write()
                    status_main = MainStatus.none
                    StatusMain.Text = "Fertig"
                    abbort.Text = "Beenden"
                    StatusFile.Text = "Drücken Sie Beenden um alle gefilterten Daten zu übernehmen."
                    Timer1.Enabled = False
                    OU_List_check.Enabled = True
                Else
                    Dim kw As gteKeyWord = OuListe(0)
                    OuListe.RemoveAt(0)
                    StatusFile.Text = "Output: " & kw.name
                    write_OU_CSL_Item(kw)
                End If

            Else
                ' Stops the remaining steps once the queue has finished or abbort has stopped the
                ' timer.
                If Not Timer1.Enabled Then Exit For

                If Dateiliste.Count = 0 Then
                    status_main = MainStatus.none
                    StatusMain.Text = "Fertig"
                    abbort.Text = "Beenden"
                    StatusFile.Text = "Drücken Sie Beenden um alle gefilterten Daten zu übernehmen."
                    Timer1.Enabled = False
                    OU_List_check.Enabled = True
                Else
                    Dim str As String = Dateiliste(0)
                    Dateiliste.RemoveAt(0)
                    If str.EndsWith("#Ou.csl schreiben") Then
                        ' The file goes into a Cutscene folder next to the main selected file,
                        ' e.g. C:\Scripts\Content.src gives C:\Scripts\Cutscene\OU.CSL.
                        ou_file = OpenFileDialog1.FileName.Substring(0, OpenFileDialog1.FileName.LastIndexOfAny("\/".ToCharArray)) & "\Cutscene\OU.CSL"
                        status_main = MainStatus.oulist
                        StatusMain.Text = "schreibe " & ou_file
                        ' After sorting, a neighbour with the same name, ignoring case, is dropped
                        ' and the first entry is kept. Only adjacent duplicates are removed, so
                        ' this depends on the comparer's order.
                        OuListe.Sort(gteKeyWord.Comparer)
                        Dim pos As Integer = 0
                        Do While pos + 1 < OuListe.Count
                            If OuListe(pos).name.toupper = OuListe(pos + 1).name.toupper Then
                                OuListe.RemoveAt(pos + 1)
                            Else : pos += 1
                            End If
                        Loop
                        PBFile.Value = 0
                        PBFile.Maximum = OuListe.Count
                        OU_t = New ArrayList
                    Else
                        StatusFile.Text = "Datei: " & str.Trim
                        FilterD(str)
                        PBAll.Value += 1
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores the last chosen path into the dialog and the text box.
    ''' </summary>
    Private Sub Syntaxfilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StatusMain.Text = "Um eine Liste von Keywords zu filtern, geben sie im Menü nach 'Durchsuchen' ihre Gothic.src an."
        StatusFile.Text = "Mit einem Klick auf filtern wird eine Liste aller zu filternden Dateien erstellt und"
        StatusCount.Text = "es wird mit dem Filtern begonnen."
        OpenFileDialog1.FileName = My.Settings.FilterFile
        SrcFileName.Text = My.Settings.FilterFile
    End Sub

    ''' <summary>
    ''' The form reports OK however it is closed.
    ''' </summary>
    Private Sub Syntaxfilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
