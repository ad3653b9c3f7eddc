Imports System.IO

Public Class Output_Liste

    ''' <summary>
    ''' Lists every AI_Output entry the syntax filter has pushed into Syntax.KeyList: its name, its
    ''' "//" text, and whether the speech file Output_Path\name.wav exists.
    ''' </summary>
    Private Sub Output_Liste_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Ausgabe.Items.Clear()
        For Each keyWord As gteKeyWord In Syntax.KeyList.item
            If keyWord.Type = KeywordType.typeOutput Then
                Dim hroot As New ListViewItem(keyWord.name)
                hroot.SubItems.Add(keyWord.subclass.Trim)
                hroot.SubItems.Add(If(File.Exists(My.Settings.Output_Path & "\" & keyWord.name & ".wav"), "ja", "nein"))
                Ausgabe.Items.Add(hroot)
            End If
        Next
    End Sub

    Private Sub btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Exit.Click
        Me.Close()
    End Sub
End Class
