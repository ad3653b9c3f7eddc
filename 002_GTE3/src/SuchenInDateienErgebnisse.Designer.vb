<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuchenInDateienErgebnisse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuchenInDateienErgebnisse))
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.btn_Exit = New System.Windows.Forms.Button
        Me.Ausgabe = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Zeile"
        Me.ColumnHeader3.Width = 48
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ZeilenText"
        Me.ColumnHeader4.Width = 355
        '
        'btn_Exit
        '
        Me.btn_Exit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Exit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn_Exit.Location = New System.Drawing.Point(683, 0)
        Me.btn_Exit.Name = "btn_Exit"
        Me.btn_Exit.Size = New System.Drawing.Size(75, 27)
        Me.btn_Exit.TabIndex = 0
        Me.btn_Exit.Text = "Beenden"
        Me.btn_Exit.UseVisualStyleBackColor = True
        '
        'Ausgabe
        '
        Me.Ausgabe.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.Ausgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ausgabe.Location = New System.Drawing.Point(0, 0)
        Me.Ausgabe.Name = "Ausgabe"
        Me.Ausgabe.Size = New System.Drawing.Size(758, 517)
        Me.Ausgabe.TabIndex = 1
        Me.Ausgabe.UseCompatibleStateImageBehavior = False
        Me.Ausgabe.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Datei"
        Me.ColumnHeader1.Width = 183
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Dateipfad"
        Me.ColumnHeader2.Width = 165
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn_Exit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 517)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(758, 27)
        Me.Panel1.TabIndex = 3
        '
        'SuchenInDateienErgebnisse
        '
        Me.AcceptButton = Me.btn_Exit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Exit
        Me.ClientSize = New System.Drawing.Size(758, 544)
        Me.Controls.Add(Me.Ausgabe)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SuchenInDateienErgebnisse"
        Me.Text = "Suchen (und Ersetzen) in Dateien - Ergebnisse"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_Exit As System.Windows.Forms.Button
    Friend WithEvents Ausgabe As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
