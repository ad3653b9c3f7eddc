''' <summary>
''' Searches every file under a chosen folder, including subfolders, for a case-insensitive regular
''' expression, and can replace each match and rewrite the file. A button click builds the full file
''' list, locks the inputs and starts the timer. Each tick takes files off the front of that list
''' and scans them line by line, pushing each hit into Suchen. An empty list ends the run and shows
''' the results form. The folder, pattern and file filter persist in the user settings.
''' </summary>
Public Class SuchenInDateien
    Private _searching As Boolean = False

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Suchen.clear()

        CreateList()

        ' The bar counts files, so it moves one step per file, not per line.
        PB.Maximum = _List.Count
        PB.Value = 0

        Button2.Enabled = False
        SuchWort.Enabled = False
        Filter.Enabled = False
        Button1.Enabled = False
        CheckBox1.Enabled = False
        TextBox2.Enabled = False

        ' The scan runs on timer ticks instead of one long loop, so the form keeps repainting and
        ' the cancel button still works.
        Timer.Enabled = True
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Stopping the timer first keeps a pending tick from scanning more files while the form
        ' closes.
        If Timer.Enabled Then Timer.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private _List As ArrayList

    Private Sub CreateList()
        Status.Text = "Liste mögliche Dateien auf."
        _List = New ArrayList
        SearchInFolder(Path.Text)
        Status.Text = "Durchsuche aufgelistete Dateien."
    End Sub

    Private Sub SearchInFolder(ByVal Folder As String)
        Try
            ' Subfolders are walked before Dir is called here, because Dir keeps a single shared
            ' enumeration and a nested call would reset this folder's listing.
            For Each Ordner As String In System.IO.Directory.GetDirectories(Folder)
                SearchInFolder(Ordner)
            Next

            Dim Datei As String = Dir(Folder & "\" & Filter.Text)

            While Datei <> ""
                _List.Add(Folder & "\" & Datei)
                Datei = Dir()
            End While

        Catch ex As Exception
            ' A folder that cannot be read shows its error and adds none of its own files. Its
            ' parent's Try is separate, so the parent still lists its files.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick

        ' Up to 51 files are handled per tick (0 to 50 inclusive).
        For i As Integer = 0 To 50
            ' A regex error in SearchInFile, or the finish branch below, turns the timer off, so
            ' the remaining iterations must stop.
            If Not Timer.Enabled Then Exit For
            If _List.Count = 0 Then
                ' The search is done: the timer stops until the next search starts it.
                Timer.Enabled = False
                SuchenInDateienErgebnisse.Show()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Dim Datei As String = _List.Item(0)
                _List.RemoveAt(0)
                SearchInFile(Datei)
                PB.Value += 1
            End If
        Next
    End Sub

    Private Sub SearchInFile(ByVal file As String)
        ' Scripts are Windows-1252 text, as the editor reads and saves them.
        Dim Reader As New IO.StreamReader(file, System.Text.Encoding.GetEncoding(1252))
        ' Starts at -1 so the first line read gets index 0.
        Dim i As Integer = -1
        Dim Zeile As String
        Dim File_neu As String = ""
        Dim Geaendert As Boolean

        ' Path.Text is a prefix of every listed file, so this shows the path relative to the
        ' search folder.
        Dim File_Short As String = file.Substring(Path.Text.Length)

        StatusFile.Text = File_Short

        While Not Reader.EndOfStream
            Zeile = Reader.ReadLine
            i += 1
            Dim Treffer_Text As Boolean = False
            Dim Treffer_Regex As System.Text.RegularExpressions.MatchCollection

            Try
                Treffer_Regex = System.Text.RegularExpressions.Regex.Matches(Zeile, SuchWort.Text, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Treffer_Text = Treffer_Regex.Count > 0
            Catch ex As Exception
                ' An invalid pattern fails on the first line read, so the whole run stops here
                ' with the controls unlocked. Files still in _List are not scanned.
                Timer.Enabled = False
                Reader.Close()
                Button2.Enabled = True
                PB.Value = 0
                Button2.Enabled = True
                SuchWort.Enabled = True
                Filter.Enabled = True
                Button1.Enabled = True
                CheckBox1.Enabled = True
                TextBox2.Enabled = True
                Debug.pushMsg(ex.Message, Debug.MsgType.Fault)
                Debug.Show()
                Exit Sub
            End Try

            Try
                If CheckBox1.Checked And Treffer_Text Then
                    ' Matches are replaced from last to first, so earlier indexes stay valid. For
                    ' "aXbX" with pattern X and "YY", index 3 becomes "aXbYY", then index 1 gives
                    ' "aYYbYY".
                    For n As Integer = Treffer_Regex.Count - 1 To 0 Step -1
                        Dim Treffer As System.Text.RegularExpressions.Match = Treffer_Regex(n)
                        Zeile = Zeile.Substring(0, Treffer.Index) & TextBox2.Text & Zeile.Substring(Treffer.Index + Treffer.Length)
                    Next
                    Geaendert = True
                End If
                If CheckBox1.Checked Then
                    ' Lines are rejoined with LF only, so a rewritten file gets LF line endings
                    ' and a trailing LF.
                    File_neu &= Zeile & vbLf
                End If
                If Treffer_Regex.Count > 0 Then
                    ' The hit stores the line as it is after any replacement, with its zero-based
                    ' index.
                    Suchen.push(New gteFoundItem(file, i, Zeile))
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End While
        Reader.Close()
        ' Unchanged files are never rewritten, even in replace mode.
        If CheckBox1.Checked And Geaendert Then
            Dim writer As New IO.StreamWriter(file, False, System.Text.Encoding.GetEncoding(1252))
            writer.Write(File_neu)
            writer.Close()
        End If
    End Sub

    Private Sub SuchenInDateien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button2.Enabled = True
        PB.Value = 0
        Button2.Enabled = True
        SuchWort.Enabled = True
        Filter.Enabled = True
        Button1.Enabled = True
        CheckBox1.Enabled = True
        TextBox2.Enabled = True
        Path.Text = My.Settings.SuchenInDateien_Path
        SuchWort.Text = My.Settings.SuchenInDateien_SuchWort
        Filter.Text = My.Settings.SuchenInDateien_Filter
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FolderBrowserDialog1.SelectedPath = Path.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Path.Text = FolderBrowserDialog1.SelectedPath
            My.Settings.SuchenInDateien_Path = Path.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub Filter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter.TextChanged
        ' Each keystroke saves the settings, so the last typed value is restored on the next load.
        My.Settings.SuchenInDateien_Filter = Filter.Text
        My.Settings.Save()
    End Sub

    Private Sub SuchWort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuchWort.TextChanged
        My.Settings.SuchenInDateien_SuchWort = SuchWort.Text
        My.Settings.Save()
    End Sub
End Class
