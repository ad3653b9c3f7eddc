''' <summary>
''' A form that edits one diagram element, which is kept in Element. A box gets the full layout and
''' a relation gets a reduced layout with only a name field. Each text change is written back to the
''' element straight away. For boxes, the form can also add a new quest box to the same panel. The
''' description editor keeps its RTF in the fourth stripe of the box.
''' </summary>
Public Class QuestPlaner_edit

    ''' <summary>
    ''' This is declared as Object, so Text and Beschreibung are resolved at run time for whichever
    ''' element type was passed in.
    ''' </summary>
    Friend Element As Object

    Public Sub New()

        InitializeComponent()
    End Sub

    Public Sub New(ByVal Box As DiagramControl.DiagramBox)

        Element = Box
        InitializeComponent()
    End Sub

    Public Sub New(ByVal Box As DiagramControl.DiagramBoxRelation)

        Element = Box
        InitializeComponent_small()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent_small()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name: "
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(116, 12)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(327, 20)
        Me.TextBox1.TabIndex = 1
        '
        'QuestPlaner_edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 476)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "QuestPlaner_edit"
        Me.Text = "QuestPlaner_edit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        Try
            ' The cast only tests the type: if Element is not a relation, the cast throws and the
            ' name is copied unchanged.
            Dim box As DiagramControl.DiagramBoxRelation = CType(Me.Element, DiagramControl.DiagramBoxRelation)
        Catch ex As Exception
            Me.Element.Text = Me.TextBox1.Text
            Return
        End Try
        ' For relations, a typed two-character sequence \n becomes a line feed, so "A\nB" shows as
        ' A and B on separate lines.
        Me.Element.Text = Me.TextBox1.Text.Replace("\n", vbLf)
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Me.Element.Beschreibung = Me.TextBox2.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim subquest As DiagramControl.DiagramBox

        Try
            subquest = CType(Me.Element, DiagramControl.DiagramBox)
        Catch ex As Exception
            Return
        End Try


        ' The new box is added to the panel of the edited box, not nested inside it.
        Dim newsubquest As DiagramControl.DiagramBox = subquest.Panel.Boxes.add("neuer Quest")

        newsubquest.Stripes.add("NPCs")
        newsubquest.Stripes.add("Orte")
        newsubquest.Stripes.add("Gegenstände")
        ' The stripe order matters because Description_TextChanged reaches the description through
        ' index 3.
        newsubquest.Stripes.add("Beschreibung")
        subquest.Panel.reinitialize()

    End Sub

    Private Sub Description_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Description.TextChanged

        Dim box As DiagramControl.DiagramBox

        Try
            box = CType(Me.Element, DiagramControl.DiagramBox)
        Catch ex As Exception
            Return
        End Try

        ' The RichTextBox holding the description is created the first time text is entered, and
        ' later edits reuse it.
        If box.Stripes(3).Items.Count = 0 Then
            Dim newStripe As New System.Windows.Forms.RichTextBox
            newStripe.Size = New Size(250, 250)
            box.Stripes(3).Items.add(newStripe)
        End If


        Dim rtf As RichTextBox = CType(box.Stripes(3).Items(0).Content, RichTextBox)
        ' The whole RTF is copied on each change, so formatting is kept as well as the text.
        rtf.Rtf = Description.Rtf
    End Sub

    Private Sub QuestPlaner_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Dia_Npc holds the NPC names as text.
        Dim itm As Object
        ' The reduced layout of a relation has no ComboBox1.
        If Me.ComboBox1 Is Nothing Then Return
        For Each itm In GTE3.Dia_Npc.Items
            Me.ComboBox1.Items.Add(itm)
        Next
    End Sub
End Class
