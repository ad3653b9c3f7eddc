''' <summary>
''' The quest diagram, shown by the hidden item Tools › Quest-Diagram. Its boxes are edited in
''' QuestPlaner_edit.
''' </summary>
Public Class QuestPlaner
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(758, 544)
        Me.Name = "QuestPlaner"
        Me.Text = "Quest-Diagram"
    End Sub
End Class
