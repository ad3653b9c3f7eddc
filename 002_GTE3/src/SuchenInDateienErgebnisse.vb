''' <summary>
''' Shows search results in a four-column list and lets a double-click jump to a hit in the main
''' window. On load, the columns get fixed shares of the list width, then LoadTable reads the Suchen
''' results into rows through pushTuple. A double-click sends the row's file path and line to GTE3,
''' which opens the file and selects that line.
''' </summary>
Public Class SuchenInDateienErgebnisse

    Private Sub SuchenInDateienErgebnisse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The shares add up to the full width, so a 500-pixel list gives columns of 100, 150, 50
        ' and 200 pixels.
        ColumnHeader1.Width = Ausgabe.Width * 0.2
        ColumnHeader2.Width = Ausgabe.Width * 0.3
        ColumnHeader3.Width = Ausgabe.Width * 0.1
        ColumnHeader4.Width = Ausgabe.Width * 0.4

        LoadTable()
        Me.Select()
    End Sub

    Public Sub LoadTable()

        ' getFirstElement comes before any getNextElement; rows are added while
        ' Suchen.hasNextElement stays True.
        If Suchen.hasNextElement Then
            pushTuple(Suchen.getFirstElement())
        End If
        While Suchen.hasNextElement
            pushTuple(Suchen.getNextElement())
        End While

    End Sub

    ''' <summary>
    ''' The column order must match the double-click handler, which reads subitem 1 as the file path
    ''' and subitem 2 as the line.
    ''' </summary>
    Public Sub pushTuple(ByVal itm As gteFoundItem)
        Dim hroot As New ListViewItem()

        hroot.Text = itm.filename
        hroot.SubItems.Add(New ListViewItem.ListViewSubItem(hroot, itm.file))
        hroot.SubItems.Add(New ListViewItem.ListViewSubItem(hroot, itm.Line))
        hroot.SubItems.Add(New ListViewItem.ListViewSubItem(hroot, itm.LineText))

        Ausgabe.Items.Add(hroot)
    End Sub

    Private Sub btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Exit.Click
        Me.Close()
    End Sub

    Private Sub Ausgabe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ausgabe.DoubleClick
        ' With no row selected, nothing is opened.
        If (Ausgabe.SelectedItems.Count > 0) Then
            'Open File
            GTE3.FileList.open(Ausgabe.SelectedItems(0).SubItems(1).Text)
            'Go to line
            GTE3.Ausgabe.SelectLine(Ausgabe.SelectedItems(0).SubItems(2).Text, True)
            'set Focus
            GTE3.Select()
            GTE3.Ausgabe.Select()
        End If
    End Sub
End Class
