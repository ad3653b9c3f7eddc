Partial Class Debug
    Inherits System.Windows.Forms.Form

    'Windows Form-Designer erfordert diese Methode
    Public Sub InitializeComponent()
        Me.Ausgabe = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'Ausgabe
        '
        Me.Ausgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ausgabe.Location = New System.Drawing.Point(0, 0)
        Me.Ausgabe.Name = "Ausgabe"
        Me.Ausgabe.Size = New System.Drawing.Size(292, 266)
        Me.Ausgabe.TabIndex = 0
        Me.Ausgabe.Text = ""
        '
        'Debug
        '
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Ausgabe)
        Me.Name = "Debug"
        Me.Text = "Debug"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Ausgabe As System.Windows.Forms.RichTextBox
End Class
