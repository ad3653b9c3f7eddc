<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextureViewer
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextureViewer))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Path = New System.Windows.Forms.TextBox
        Me.Durchsuchen = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.List = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Ausgabe = New System.Windows.Forms.ListView
        Me.IMG = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Path)
        Me.Panel1.Controls.Add(Me.Durchsuchen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(950, 24)
        Me.Panel1.TabIndex = 2
        '
        'Path
        '
        Me.Path.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Path.Location = New System.Drawing.Point(0, 0)
        Me.Path.Name = "Path"
        Me.Path.Size = New System.Drawing.Size(869, 20)
        Me.Path.TabIndex = 2
        '
        'Durchsuchen
        '
        Me.Durchsuchen.AutoSize = True
        Me.Durchsuchen.Dock = System.Windows.Forms.DockStyle.Right
        Me.Durchsuchen.Location = New System.Drawing.Point(869, 0)
        Me.Durchsuchen.Name = "Durchsuchen"
        Me.Durchsuchen.Size = New System.Drawing.Size(81, 24)
        Me.Durchsuchen.TabIndex = 1
        Me.Durchsuchen.Text = "Durchsuchen"
        Me.Durchsuchen.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.List)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Ausgabe)
        Me.SplitContainer1.Size = New System.Drawing.Size(950, 523)
        Me.SplitContainer1.SplitterDistance = 316
        Me.SplitContainer1.TabIndex = 1
        '
        'List
        '
        Me.List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List.Enabled = False
        Me.List.ImageIndex = 0
        Me.List.ImageList = Me.ImageList1
        Me.List.Location = New System.Drawing.Point(0, 0)
        Me.List.Name = "List"
        Me.List.SelectedImageIndex = 0
        Me.List.Size = New System.Drawing.Size(316, 523)
        Me.List.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Ausgabe
        '
        Me.Ausgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ausgabe.LargeImageList = Me.IMG
        Me.Ausgabe.Location = New System.Drawing.Point(0, 0)
        Me.Ausgabe.Name = "Ausgabe"
        Me.Ausgabe.Size = New System.Drawing.Size(630, 523)
        Me.Ausgabe.TabIndex = 0
        Me.Ausgabe.UseCompatibleStateImageBehavior = False
        '
        'IMG
        '
        Me.IMG.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.IMG.ImageSize = New System.Drawing.Size(128, 128)
        Me.IMG.TransparentColor = System.Drawing.Color.Transparent
        '
        'TextureViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(950, 547)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TextureViewer"
        Me.Text = "TGA Viewer"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents List As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Ausgabe As System.Windows.Forms.ListView
    Friend WithEvents IMG As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Path As System.Windows.Forms.TextBox
    Friend WithEvents Durchsuchen As System.Windows.Forms.Button
End Class
