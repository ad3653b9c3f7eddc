<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Syntaxfilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Syntaxfilter))
        Me.abbort = New System.Windows.Forms.Button
        Me.start = New System.Windows.Forms.Button
        Me.OpenFile = New System.Windows.Forms.Button
        Me.StatusCount = New System.Windows.Forms.Label
        Me.StatusFile = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.StatusMain = New System.Windows.Forms.Label
        Me.PBAll = New System.Windows.Forms.ProgressBar
        Me.PBFile = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SrcFileName = New System.Windows.Forms.Label
        Me.OU_List_check = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'abbort
        '
        Me.abbort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.abbort.Location = New System.Drawing.Point(718, 66)
        Me.abbort.Name = "abbort"
        Me.abbort.Size = New System.Drawing.Size(101, 26)
        Me.abbort.TabIndex = 3
        Me.abbort.Text = "Abbrechen"
        Me.abbort.UseVisualStyleBackColor = True
        '
        'start
        '
        Me.start.Location = New System.Drawing.Point(718, 12)
        Me.start.Name = "start"
        Me.start.Size = New System.Drawing.Size(101, 48)
        Me.start.TabIndex = 1
        Me.start.Text = "Filtern"
        Me.start.UseVisualStyleBackColor = True
        '
        'OpenFile
        '
        Me.OpenFile.Location = New System.Drawing.Point(7, 12)
        Me.OpenFile.Name = "OpenFile"
        Me.OpenFile.Size = New System.Drawing.Size(101, 26)
        Me.OpenFile.TabIndex = 2
        Me.OpenFile.Text = "Durchsuchen"
        Me.OpenFile.UseVisualStyleBackColor = True
        '
        'StatusCount
        '
        Me.StatusCount.AutoSize = True
        Me.StatusCount.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusCount.Location = New System.Drawing.Point(7, 82)
        Me.StatusCount.Name = "StatusCount"
        Me.StatusCount.Size = New System.Drawing.Size(84, 14)
        Me.StatusCount.TabIndex = 14
        Me.StatusCount.Text = "StatusCount"
        '
        'StatusFile
        '
        Me.StatusFile.AutoSize = True
        Me.StatusFile.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusFile.Location = New System.Drawing.Point(7, 64)
        Me.StatusFile.Name = "StatusFile"
        Me.StatusFile.Size = New System.Drawing.Size(77, 14)
        Me.StatusFile.TabIndex = 13
        Me.StatusFile.Text = "StatusFile"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Source File (*.src)|*.src|Daedalus Script (*.d)|*.d"
        Me.OpenFileDialog1.Multiselect = True
        '
        'StatusMain
        '
        Me.StatusMain.AutoSize = True
        Me.StatusMain.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusMain.Location = New System.Drawing.Point(7, 46)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.Size = New System.Drawing.Size(77, 14)
        Me.StatusMain.TabIndex = 12
        Me.StatusMain.Text = "StatusMain"
        '
        'PBAll
        '
        Me.PBAll.Location = New System.Drawing.Point(7, 128)
        Me.PBAll.Name = "PBAll"
        Me.PBAll.Size = New System.Drawing.Size(812, 23)
        Me.PBAll.TabIndex = 11
        '
        'PBFile
        '
        Me.PBFile.Location = New System.Drawing.Point(7, 99)
        Me.PBFile.Name = "PBFile"
        Me.PBFile.Size = New System.Drawing.Size(812, 23)
        Me.PBFile.TabIndex = 10
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'SrcFileName
        '
        Me.SrcFileName.AutoSize = True
        Me.SrcFileName.Location = New System.Drawing.Point(114, 19)
        Me.SrcFileName.Name = "SrcFileName"
        Me.SrcFileName.Size = New System.Drawing.Size(55, 13)
        Me.SrcFileName.TabIndex = 9
        Me.SrcFileName.Text = "Gothic.src"
        '
        'OU_List_check
        '
        Me.OU_List_check.AutoSize = True
        Me.OU_List_check.Location = New System.Drawing.Point(7, 157)
        Me.OU_List_check.Name = "OU_List_check"
        Me.OU_List_check.Size = New System.Drawing.Size(392, 17)
        Me.OU_List_check.TabIndex = 15
        Me.OU_List_check.Text = "OU.CSL aktualisieren (nur im Falle einer SRC und unter '.\Cutscene\OU.CSL')"
        Me.OU_List_check.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(586, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Wenn die OU.CSL geschrieben wird, wird die OU.BIN gelöscht. Beim Starten von Goth" & _
            "ic wird diese dann neu geschrieben."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(749, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Das Filtern von Outputs bezieht sich nur auf AI_Output Befehle. Die SVMs werden a" & _
            "us Geschwindigkeitsgründen vernachlässigt. Damit eignet es sich nur zur "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(805, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Entwicklungszeit. Beim Herausgeben des Mods sollte nocheinmal der Spacer benutzt w" & _
            "erden um alle Outputs zu erstellen und die Sonderzeichen korrekt zu übernehmen."
        '
        'Syntaxfilter
        '
        Me.AcceptButton = Me.start
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.abbort
        Me.ClientSize = New System.Drawing.Size(824, 224)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OU_List_check)
        Me.Controls.Add(Me.abbort)
        Me.Controls.Add(Me.start)
        Me.Controls.Add(Me.OpenFile)
        Me.Controls.Add(Me.StatusCount)
        Me.Controls.Add(Me.StatusFile)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.PBAll)
        Me.Controls.Add(Me.PBFile)
        Me.Controls.Add(Me.SrcFileName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Syntaxfilter"
        Me.Text = "SyntaxFilter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents abbort As System.Windows.Forms.Button
    Friend WithEvents start As System.Windows.Forms.Button
    Friend WithEvents OpenFile As System.Windows.Forms.Button
    Friend WithEvents StatusCount As System.Windows.Forms.Label
    Friend WithEvents StatusFile As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusMain As System.Windows.Forms.Label
    Friend WithEvents PBAll As System.Windows.Forms.ProgressBar
    Friend WithEvents PBFile As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SrcFileName As System.Windows.Forms.Label
    Friend WithEvents OU_List_check As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
