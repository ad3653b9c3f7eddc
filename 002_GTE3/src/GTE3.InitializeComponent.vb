Imports System.Data.OleDb
Imports System.Diagnostics.Process

Partial Public Class GTE3
    Inherits System.Windows.Forms.Form

#Region "  - deklarationen - "

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GTE3))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NeuToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ÖffnenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SpeichernToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SpeichernUnterToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AlleSpeichernToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SchließenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.RückgängigToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.WiederhohlenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AusschneidenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.KopierenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.EinfügenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.AuskommentierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WinzigesKommentarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KleinesKommentarfeldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MittleresKommentarfeldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroßesKommentarfeldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScriptHeaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.AusgabeFilternToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SyntaxfilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AusgabeFilternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OutputListeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuestDiagramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TGAViewerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TGANachBMPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimpleDialogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenleisteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuchenleisteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DebugfensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AusgabefensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeechordnerFestlegenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowWhiteSpaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WorldOfGothicdeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditingWikiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LinksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GothicOpenModToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.FindText = New System.Windows.Forms.ToolStripTextBox
        Me.VorigesSuchenToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.SuchenToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SuchenUndErsetzenToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.SuchenInDateienToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.MenuEnabled = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.DateileisteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuesKonfigurationsscriptiniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernUnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlleSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.SchließenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlleSchließenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DateiLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RückgängigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WiederhohlenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.AusschneidenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllesAuswählenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.SuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuchenUndErsetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuchenInDateienToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NächstesVorkommenSuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VorherigesVorkommenSuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SymbolleistenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Dia_norm = New System.Windows.Forms.ToolStripButton
        Me.Dia_exit = New System.Windows.Forms.ToolStripButton
        Me.Dia_choiceCount = New System.Windows.Forms.ToolStripComboBox
        Me.WE = New System.Windows.Forms.ComboBox
        Me.KeyWordListe = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.Ausgabe = New AxCodeMax3.AxCodeMax
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.Dia_name = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.Dia_Npc = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.OUCount = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel
        Me.GOM = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel
        Me.TOPIC = New System.Windows.Forms.ToolStripComboBox
        Me.SD_LOG_First = New System.Windows.Forms.ToolStripButton
        Me.SD_LOG_Next = New System.Windows.Forms.ToolStripButton
        Me.SD_LOG_Last = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.FileView = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.LinkLabel
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ExternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.RightToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.Ausgabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripButton, Me.ÖffnenToolStripButton, Me.SpeichernToolStripButton, Me.SpeichernUnterToolStripButton, Me.AlleSpeichernToolStripButton, Me.ToolStripSeparator1, Me.SchließenToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 50)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(156, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'NeuToolStripButton
        '
        Me.NeuToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NeuToolStripButton.Image = CType(resources.GetObject("NeuToolStripButton.Image"), System.Drawing.Image)
        Me.NeuToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NeuToolStripButton.Name = "NeuToolStripButton"
        Me.NeuToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NeuToolStripButton.Text = "Neu"
        Me.NeuToolStripButton.ToolTipText = "Eine neu Datei erstellen."
        '
        'ÖffnenToolStripButton
        '
        Me.ÖffnenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ÖffnenToolStripButton.Image = CType(resources.GetObject("ÖffnenToolStripButton.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ÖffnenToolStripButton.Name = "ÖffnenToolStripButton"
        Me.ÖffnenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ÖffnenToolStripButton.Text = "ToolStripButton1"
        Me.ÖffnenToolStripButton.ToolTipText = "Eine Datei öffnen"
        '
        'SpeichernToolStripButton
        '
        Me.SpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernToolStripButton.Image = CType(resources.GetObject("SpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripButton.Name = "SpeichernToolStripButton"
        Me.SpeichernToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SpeichernToolStripButton.Text = "ToolStripButton4"
        Me.SpeichernToolStripButton.ToolTipText = "Die Datei speichern"
        '
        'SpeichernUnterToolStripButton
        '
        Me.SpeichernUnterToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernUnterToolStripButton.Image = CType(resources.GetObject("SpeichernUnterToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernUnterToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernUnterToolStripButton.Name = "SpeichernUnterToolStripButton"
        Me.SpeichernUnterToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SpeichernUnterToolStripButton.Text = "ToolStripButton5"
        Me.SpeichernUnterToolStripButton.ToolTipText = "Die Datei unter anderem Namen speichern"
        '
        'AlleSpeichernToolStripButton
        '
        Me.AlleSpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlleSpeichernToolStripButton.Image = CType(resources.GetObject("AlleSpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.AlleSpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlleSpeichernToolStripButton.Name = "AlleSpeichernToolStripButton"
        Me.AlleSpeichernToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AlleSpeichernToolStripButton.Text = "ToolStripButton6"
        Me.AlleSpeichernToolStripButton.ToolTipText = "Alle geöffneten Dateien speichern"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'SchließenToolStripButton
        '
        Me.SchließenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SchließenToolStripButton.Image = CType(resources.GetObject("SchließenToolStripButton.Image"), System.Drawing.Image)
        Me.SchließenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SchließenToolStripButton.Name = "SchließenToolStripButton"
        Me.SchließenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SchließenToolStripButton.Text = "ToolStripButton7"
        Me.SchließenToolStripButton.ToolTipText = "Datei schließen"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RückgängigToolStripButton, Me.WiederhohlenToolStripButton, Me.ToolStripSeparator2, Me.AusschneidenToolStripButton, Me.KopierenToolStripButton, Me.EinfügenToolStripButton, Me.ToolStripSeparator3, Me.ToolStripDropDownButton1, Me.ToolStripSeparator4, Me.AusgabeFilternToolStripButton})
        Me.ToolStrip3.Location = New System.Drawing.Point(3, 25)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(197, 25)
        Me.ToolStrip3.TabIndex = 3
        '
        'RückgängigToolStripButton
        '
        Me.RückgängigToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RückgängigToolStripButton.Image = CType(resources.GetObject("RückgängigToolStripButton.Image"), System.Drawing.Image)
        Me.RückgängigToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RückgängigToolStripButton.Name = "RückgängigToolStripButton"
        Me.RückgängigToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RückgängigToolStripButton.Text = "ToolStripButton8"
        Me.RückgängigToolStripButton.ToolTipText = "Den letzten Schritt rückgängig machen"
        '
        'WiederhohlenToolStripButton
        '
        Me.WiederhohlenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WiederhohlenToolStripButton.Image = CType(resources.GetObject("WiederhohlenToolStripButton.Image"), System.Drawing.Image)
        Me.WiederhohlenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WiederhohlenToolStripButton.Name = "WiederhohlenToolStripButton"
        Me.WiederhohlenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.WiederhohlenToolStripButton.Text = "ToolStripButton9"
        Me.WiederhohlenToolStripButton.ToolTipText = "Den rückgängig gemachten Schritt wiederhohlen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'AusschneidenToolStripButton
        '
        Me.AusschneidenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AusschneidenToolStripButton.Image = CType(resources.GetObject("AusschneidenToolStripButton.Image"), System.Drawing.Image)
        Me.AusschneidenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AusschneidenToolStripButton.Name = "AusschneidenToolStripButton"
        Me.AusschneidenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AusschneidenToolStripButton.Text = "ToolStripButton10"
        Me.AusschneidenToolStripButton.ToolTipText = "Markierten Text ausschneiden"
        '
        'KopierenToolStripButton
        '
        Me.KopierenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KopierenToolStripButton.Image = CType(resources.GetObject("KopierenToolStripButton.Image"), System.Drawing.Image)
        Me.KopierenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripButton.Name = "KopierenToolStripButton"
        Me.KopierenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.KopierenToolStripButton.Text = "ToolStripButton11"
        Me.KopierenToolStripButton.ToolTipText = "Markierten Text in die Zwischenablage kopieren"
        '
        'EinfügenToolStripButton
        '
        Me.EinfügenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EinfügenToolStripButton.Image = CType(resources.GetObject("EinfügenToolStripButton.Image"), System.Drawing.Image)
        Me.EinfügenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EinfügenToolStripButton.Name = "EinfügenToolStripButton"
        Me.EinfügenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.EinfügenToolStripButton.Text = "ToolStripButton12"
        Me.EinfügenToolStripButton.ToolTipText = "Text aus der Zwischenablage an die markierte Position im Text einfügen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuskommentierenToolStripMenuItem, Me.WinzigesKommentarToolStripMenuItem, Me.KleinesKommentarfeldToolStripMenuItem, Me.MittleresKommentarfeldToolStripMenuItem, Me.GroßesKommentarfeldToolStripMenuItem, Me.ScriptHeaderToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        '
        'AuskommentierenToolStripMenuItem
        '
        Me.AuskommentierenToolStripMenuItem.Name = "AuskommentierenToolStripMenuItem"
        Me.AuskommentierenToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.AuskommentierenToolStripMenuItem.Text = "auskommentieren ( /* */ )"
        '
        'WinzigesKommentarToolStripMenuItem
        '
        Me.WinzigesKommentarToolStripMenuItem.Name = "WinzigesKommentarToolStripMenuItem"
        Me.WinzigesKommentarToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.WinzigesKommentarToolStripMenuItem.Text = "winziges Kommentar (//----- -----)"
        '
        'KleinesKommentarfeldToolStripMenuItem
        '
        Me.KleinesKommentarfeldToolStripMenuItem.Name = "KleinesKommentarfeldToolStripMenuItem"
        Me.KleinesKommentarfeldToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.KleinesKommentarfeldToolStripMenuItem.Text = "kleines Kommentarfeld (//*****)"
        '
        'MittleresKommentarfeldToolStripMenuItem
        '
        Me.MittleresKommentarfeldToolStripMenuItem.Name = "MittleresKommentarfeldToolStripMenuItem"
        Me.MittleresKommentarfeldToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.MittleresKommentarfeldToolStripMenuItem.Text = "mittleres Kommentarfeld (//////)"
        '
        'GroßesKommentarfeldToolStripMenuItem
        '
        Me.GroßesKommentarfeldToolStripMenuItem.Name = "GroßesKommentarfeldToolStripMenuItem"
        Me.GroßesKommentarfeldToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.GroßesKommentarfeldToolStripMenuItem.Text = "großes Kommentarfeld"
        '
        'ScriptHeaderToolStripMenuItem
        '
        Me.ScriptHeaderToolStripMenuItem.Name = "ScriptHeaderToolStripMenuItem"
        Me.ScriptHeaderToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.ScriptHeaderToolStripMenuItem.Text = "Script Header"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'AusgabeFilternToolStripButton
        '
        Me.AusgabeFilternToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AusgabeFilternToolStripButton.Image = CType(resources.GetObject("AusgabeFilternToolStripButton.Image"), System.Drawing.Image)
        Me.AusgabeFilternToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AusgabeFilternToolStripButton.Name = "AusgabeFilternToolStripButton"
        Me.AusgabeFilternToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AusgabeFilternToolStripButton.Text = "Ausgabe filtern"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SyntaxfilterToolStripMenuItem, Me.AusgabeFilternToolStripMenuItem, Me.OutputListeToolStripMenuItem, Me.QuestDiagramToolStripMenuItem, Me.TGAViewerToolStripMenuItem, Me.TGANachBMPToolStripMenuItem, Me.ToolStripSeparator9, Me.ExternToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'SyntaxfilterToolStripMenuItem
        '
        Me.SyntaxfilterToolStripMenuItem.Image = CType(resources.GetObject("SyntaxfilterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SyntaxfilterToolStripMenuItem.Name = "SyntaxfilterToolStripMenuItem"
        Me.SyntaxfilterToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SyntaxfilterToolStripMenuItem.Text = "&Syntaxfilter"
        '
        'AusgabeFilternToolStripMenuItem
        '
        Me.AusgabeFilternToolStripMenuItem.Image = CType(resources.GetObject("AusgabeFilternToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AusgabeFilternToolStripMenuItem.Name = "AusgabeFilternToolStripMenuItem"
        Me.AusgabeFilternToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.AusgabeFilternToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AusgabeFilternToolStripMenuItem.Text = "Ausgabe filtern"
        '
        'OutputListeToolStripMenuItem
        '
        Me.OutputListeToolStripMenuItem.Name = "OutputListeToolStripMenuItem"
        Me.OutputListeToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.OutputListeToolStripMenuItem.Text = "Output-Liste"
        '
        'QuestDiagramToolStripMenuItem
        '
        Me.QuestDiagramToolStripMenuItem.Name = "QuestDiagramToolStripMenuItem"
        Me.QuestDiagramToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.QuestDiagramToolStripMenuItem.Text = "Quest-Diagram"
        Me.QuestDiagramToolStripMenuItem.Visible = False
        '
        'TGAViewerToolStripMenuItem
        '
        Me.TGAViewerToolStripMenuItem.Name = "TGAViewerToolStripMenuItem"
        Me.TGAViewerToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.TGAViewerToolStripMenuItem.Text = "TGA-Viewer"
        '
        'TGANachBMPToolStripMenuItem
        '
        Me.TGANachBMPToolStripMenuItem.Name = "TGANachBMPToolStripMenuItem"
        Me.TGANachBMPToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.TGANachBMPToolStripMenuItem.Text = "TGA nach BMP"
        '
        'SimpleDialogToolStripMenuItem
        '
        Me.SimpleDialogToolStripMenuItem.Name = "SimpleDialogToolStripMenuItem"
        Me.SimpleDialogToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SimpleDialogToolStripMenuItem.Text = "SimpleDialog"
        '
        'BearbeitenleisteToolStripMenuItem
        '
        Me.BearbeitenleisteToolStripMenuItem.Name = "BearbeitenleisteToolStripMenuItem"
        Me.BearbeitenleisteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.BearbeitenleisteToolStripMenuItem.Text = "Bearbeitenleiste"
        '
        'SuchenleisteToolStripMenuItem
        '
        Me.SuchenleisteToolStripMenuItem.Name = "SuchenleisteToolStripMenuItem"
        Me.SuchenleisteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SuchenleisteToolStripMenuItem.Text = "Suchenleiste"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DebugfensterToolStripMenuItem, Me.AusgabefensterToolStripMenuItem, Me.SpeechordnerFestlegenToolStripMenuItem, Me.ShowWhiteSpaceToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'DebugfensterToolStripMenuItem
        '
        Me.DebugfensterToolStripMenuItem.Name = "DebugfensterToolStripMenuItem"
        Me.DebugfensterToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.DebugfensterToolStripMenuItem.Text = "Debugfenster"
        '
        'AusgabefensterToolStripMenuItem
        '
        Me.AusgabefensterToolStripMenuItem.Image = CType(resources.GetObject("AusgabefensterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AusgabefensterToolStripMenuItem.Name = "AusgabefensterToolStripMenuItem"
        Me.AusgabefensterToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.AusgabefensterToolStripMenuItem.Text = "Ausgabefenster"
        '
        'SpeechordnerFestlegenToolStripMenuItem
        '
        Me.SpeechordnerFestlegenToolStripMenuItem.Name = "SpeechordnerFestlegenToolStripMenuItem"
        Me.SpeechordnerFestlegenToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.SpeechordnerFestlegenToolStripMenuItem.Text = "Speechordner festlegen"
        '
        'ShowWhiteSpaceToolStripMenuItem
        '
        Me.ShowWhiteSpaceToolStripMenuItem.CheckOnClick = True
        Me.ShowWhiteSpaceToolStripMenuItem.Name = "ShowWhiteSpaceToolStripMenuItem"
        Me.ShowWhiteSpaceToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ShowWhiteSpaceToolStripMenuItem.Text = "Show Whitespace"
        '
        'WorldOfGothicdeToolStripMenuItem
        '
        Me.WorldOfGothicdeToolStripMenuItem.Name = "WorldOfGothicdeToolStripMenuItem"
        Me.WorldOfGothicdeToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.WorldOfGothicdeToolStripMenuItem.Text = "Editing-Forum"
        '
        'EditingWikiToolStripMenuItem
        '
        Me.EditingWikiToolStripMenuItem.Name = "EditingWikiToolStripMenuItem"
        Me.EditingWikiToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.EditingWikiToolStripMenuItem.Text = "Editing-Wiki"
        '
        'LinksToolStripMenuItem
        '
        Me.LinksToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorldOfGothicdeToolStripMenuItem, Me.EditingWikiToolStripMenuItem, Me.HilfeToolStripMenuItem, Me.GothicOpenModToolStripMenuItem})
        Me.LinksToolStripMenuItem.Name = "LinksToolStripMenuItem"
        Me.LinksToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        Me.LinksToolStripMenuItem.Text = "Links"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'GothicOpenModToolStripMenuItem
        '
        Me.GothicOpenModToolStripMenuItem.Name = "GothicOpenModToolStripMenuItem"
        Me.GothicOpenModToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.GothicOpenModToolStripMenuItem.Text = "Gothic OpenMod"
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindText, Me.VorigesSuchenToolStripButton3, Me.ToolStripButton4, Me.SuchenToolStripButton1, Me.SuchenUndErsetzenToolStripButton5, Me.SuchenInDateienToolStripButton})
        Me.ToolStrip4.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(229, 25)
        Me.ToolStrip4.TabIndex = 4
        '
        'FindText
        '
        Me.FindText.Name = "FindText"
        Me.FindText.Size = New System.Drawing.Size(100, 25)
        '
        'VorigesSuchenToolStripButton3
        '
        Me.VorigesSuchenToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.VorigesSuchenToolStripButton3.Image = CType(resources.GetObject("VorigesSuchenToolStripButton3.Image"), System.Drawing.Image)
        Me.VorigesSuchenToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VorigesSuchenToolStripButton3.Name = "VorigesSuchenToolStripButton3"
        Me.VorigesSuchenToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.VorigesSuchenToolStripButton3.Text = "vorhergehendes Vorkommen Suchen"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "nächstes Suchen"
        '
        'SuchenToolStripButton1
        '
        Me.SuchenToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuchenToolStripButton1.Image = CType(resources.GetObject("SuchenToolStripButton1.Image"), System.Drawing.Image)
        Me.SuchenToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SuchenToolStripButton1.Name = "SuchenToolStripButton1"
        Me.SuchenToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.SuchenToolStripButton1.Text = "Suchen"
        '
        'SuchenUndErsetzenToolStripButton5
        '
        Me.SuchenUndErsetzenToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuchenUndErsetzenToolStripButton5.Image = CType(resources.GetObject("SuchenUndErsetzenToolStripButton5.Image"), System.Drawing.Image)
        Me.SuchenUndErsetzenToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SuchenUndErsetzenToolStripButton5.Name = "SuchenUndErsetzenToolStripButton5"
        Me.SuchenUndErsetzenToolStripButton5.Size = New System.Drawing.Size(23, 22)
        Me.SuchenUndErsetzenToolStripButton5.Text = "Suchen und Ersetzen"
        '
        'SuchenInDateienToolStripButton
        '
        Me.SuchenInDateienToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuchenInDateienToolStripButton.Image = CType(resources.GetObject("SuchenInDateienToolStripButton.Image"), System.Drawing.Image)
        Me.SuchenInDateienToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SuchenInDateienToolStripButton.Name = "SuchenInDateienToolStripButton"
        Me.SuchenInDateienToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SuchenInDateienToolStripButton.Text = "Suchen (und Ersetzen) in Dateien"
        '
        'MenuEnabled
        '
        Me.MenuEnabled.Enabled = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Daedalus Script (*.d)|*.d|Animations Script (*.mds)|*.mds|Konfigurations Script (" & _
            "*.ini)|*.ini|Source Datei (*.src)|*.src|Alle Dateien|*"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Daedalus Script (*.d)|*.d|Animations Script (*.mds)|*.mds|Konfigurations Script (" & _
            "*.ini)|*.ini|Source Datei (*.src)|*.src|Alle Dateien|*"
        Me.OpenFileDialog1.Multiselect = True
        '
        'IconList
        '
        Me.IconList.ImageStream = CType(resources.GetObject("IconList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconList.Images.SetKeyName(0, "folder.png")
        Me.IconList.Images.SetKeyName(1, "script.png")
        '
        'DateileisteToolStripMenuItem
        '
        Me.DateileisteToolStripMenuItem.Name = "DateileisteToolStripMenuItem"
        Me.DateileisteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.DateileisteToolStripMenuItem.Text = "Dateileiste"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton2.Text = "Lehrer Dialog"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.AnsichtToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.LinksToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1276, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripMenuItem, Me.NeuesKonfigurationsscriptiniToolStripMenuItem, Me.ÖffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.SpeichernUnterToolStripMenuItem, Me.AlleSpeichernToolStripMenuItem, Me.ToolStripMenuItem2, Me.SchließenToolStripMenuItem, Me.AlleSchließenToolStripMenuItem, Me.DateiLöschenToolStripMenuItem, Me.ToolStripMenuItem1, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Image = CType(resources.GetObject("NeuToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NeuToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.NeuToolStripMenuItem.Text = "&Neu"
        '
        'NeuesKonfigurationsscriptiniToolStripMenuItem
        '
        Me.NeuesKonfigurationsscriptiniToolStripMenuItem.Image = CType(resources.GetObject("NeuesKonfigurationsscriptiniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NeuesKonfigurationsscriptiniToolStripMenuItem.Name = "NeuesKonfigurationsscriptiniToolStripMenuItem"
        Me.NeuesKonfigurationsscriptiniToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.NeuesKonfigurationsscriptiniToolStripMenuItem.Text = "Neues Konfigurationsscript (*.ini)"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.Image = CType(resources.GetObject("ÖffnenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.ÖffnenToolStripMenuItem.Text = "Ö&ffnen"
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Image = CType(resources.GetObject("SpeichernToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.SpeichernToolStripMenuItem.Text = "&Speichern"
        '
        'SpeichernUnterToolStripMenuItem
        '
        Me.SpeichernUnterToolStripMenuItem.Image = CType(resources.GetObject("SpeichernUnterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SpeichernUnterToolStripMenuItem.Name = "SpeichernUnterToolStripMenuItem"
        Me.SpeichernUnterToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SpeichernUnterToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.SpeichernUnterToolStripMenuItem.Text = "Speichern &unter"
        '
        'AlleSpeichernToolStripMenuItem
        '
        Me.AlleSpeichernToolStripMenuItem.Image = CType(resources.GetObject("AlleSpeichernToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlleSpeichernToolStripMenuItem.Name = "AlleSpeichernToolStripMenuItem"
        Me.AlleSpeichernToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.AlleSpeichernToolStripMenuItem.Text = "&Alle Speichern"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(275, 6)
        '
        'SchließenToolStripMenuItem
        '
        Me.SchließenToolStripMenuItem.Image = CType(resources.GetObject("SchließenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SchließenToolStripMenuItem.Name = "SchließenToolStripMenuItem"
        Me.SchließenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.SchließenToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.SchließenToolStripMenuItem.Text = "S&chließen"
        '
        'AlleSchließenToolStripMenuItem
        '
        Me.AlleSchließenToolStripMenuItem.Name = "AlleSchließenToolStripMenuItem"
        Me.AlleSchließenToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.AlleSchließenToolStripMenuItem.Text = "Alle Sc&hließen"
        '
        'DateiLöschenToolStripMenuItem
        '
        Me.DateiLöschenToolStripMenuItem.Image = CType(resources.GetObject("DateiLöschenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DateiLöschenToolStripMenuItem.Name = "DateiLöschenToolStripMenuItem"
        Me.DateiLöschenToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.DateiLöschenToolStripMenuItem.Text = "Datei &löschen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(275, 6)
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Image = CType(resources.GetObject("BeendenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RückgängigToolStripMenuItem, Me.WiederhohlenToolStripMenuItem, Me.ToolStripMenuItem3, Me.AusschneidenToolStripMenuItem, Me.KopierenToolStripMenuItem, Me.EinfügenToolStripMenuItem, Me.AllesAuswählenToolStripMenuItem, Me.ToolStripMenuItem4, Me.SuchenToolStripMenuItem, Me.SuchenUndErsetzenToolStripMenuItem, Me.SuchenInDateienToolStripMenuItem, Me.NächstesVorkommenSuchenToolStripMenuItem, Me.VorherigesVorkommenSuchenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.BearbeitenToolStripMenuItem.Text = "&Bearbeiten"
        '
        'RückgängigToolStripMenuItem
        '
        Me.RückgängigToolStripMenuItem.Image = CType(resources.GetObject("RückgängigToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RückgängigToolStripMenuItem.Name = "RückgängigToolStripMenuItem"
        Me.RückgängigToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.RückgängigToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.RückgängigToolStripMenuItem.Text = "Rückgängig"
        '
        'WiederhohlenToolStripMenuItem
        '
        Me.WiederhohlenToolStripMenuItem.Image = CType(resources.GetObject("WiederhohlenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WiederhohlenToolStripMenuItem.Name = "WiederhohlenToolStripMenuItem"
        Me.WiederhohlenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.WiederhohlenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.WiederhohlenToolStripMenuItem.Text = "Wiederhohlen"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(267, 6)
        '
        'AusschneidenToolStripMenuItem
        '
        Me.AusschneidenToolStripMenuItem.Image = CType(resources.GetObject("AusschneidenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AusschneidenToolStripMenuItem.Name = "AusschneidenToolStripMenuItem"
        Me.AusschneidenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.AusschneidenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.AusschneidenToolStripMenuItem.Text = "Ausschneiden"
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Image = CType(resources.GetObject("KopierenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.KopierenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.KopierenToolStripMenuItem.Text = "&Kopieren"
        '
        'EinfügenToolStripMenuItem
        '
        Me.EinfügenToolStripMenuItem.Image = CType(resources.GetObject("EinfügenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EinfügenToolStripMenuItem.Name = "EinfügenToolStripMenuItem"
        Me.EinfügenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.EinfügenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.EinfügenToolStripMenuItem.Text = "Einfügen"
        '
        'AllesAuswählenToolStripMenuItem
        '
        Me.AllesAuswählenToolStripMenuItem.Name = "AllesAuswählenToolStripMenuItem"
        Me.AllesAuswählenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AllesAuswählenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.AllesAuswählenToolStripMenuItem.Text = "&Alles Auswählen"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(267, 6)
        '
        'SuchenToolStripMenuItem
        '
        Me.SuchenToolStripMenuItem.Image = CType(resources.GetObject("SuchenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuchenToolStripMenuItem.Name = "SuchenToolStripMenuItem"
        Me.SuchenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.SuchenToolStripMenuItem.Text = "Suchen"
        '
        'SuchenUndErsetzenToolStripMenuItem
        '
        Me.SuchenUndErsetzenToolStripMenuItem.Image = CType(resources.GetObject("SuchenUndErsetzenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuchenUndErsetzenToolStripMenuItem.Name = "SuchenUndErsetzenToolStripMenuItem"
        Me.SuchenUndErsetzenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.SuchenUndErsetzenToolStripMenuItem.Text = "Suchen und Ersetzen"
        '
        'SuchenInDateienToolStripMenuItem
        '
        Me.SuchenInDateienToolStripMenuItem.Image = CType(resources.GetObject("SuchenInDateienToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SuchenInDateienToolStripMenuItem.Name = "SuchenInDateienToolStripMenuItem"
        Me.SuchenInDateienToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.SuchenInDateienToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.SuchenInDateienToolStripMenuItem.Text = "Suchen (und Ersetzen) in Dateien"
        '
        'NächstesVorkommenSuchenToolStripMenuItem
        '
        Me.NächstesVorkommenSuchenToolStripMenuItem.Image = CType(resources.GetObject("NächstesVorkommenSuchenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NächstesVorkommenSuchenToolStripMenuItem.Name = "NächstesVorkommenSuchenToolStripMenuItem"
        Me.NächstesVorkommenSuchenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.NächstesVorkommenSuchenToolStripMenuItem.Text = "nächstes Vorkommen suchen"
        '
        'VorherigesVorkommenSuchenToolStripMenuItem
        '
        Me.VorherigesVorkommenSuchenToolStripMenuItem.Image = CType(resources.GetObject("VorherigesVorkommenSuchenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VorherigesVorkommenSuchenToolStripMenuItem.Name = "VorherigesVorkommenSuchenToolStripMenuItem"
        Me.VorherigesVorkommenSuchenToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.VorherigesVorkommenSuchenToolStripMenuItem.Text = "vorheriges Vorkommen suchen"
        '
        'AnsichtToolStripMenuItem
        '
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SymbolleistenToolStripMenuItem, Me.SimpleDialogToolStripMenuItem})
        Me.AnsichtToolStripMenuItem.Name = "AnsichtToolStripMenuItem"
        Me.AnsichtToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.AnsichtToolStripMenuItem.Text = "Ansicht"
        '
        'SymbolleistenToolStripMenuItem
        '
        Me.SymbolleistenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateileisteToolStripMenuItem, Me.BearbeitenleisteToolStripMenuItem, Me.SuchenleisteToolStripMenuItem})
        Me.SymbolleistenToolStripMenuItem.Name = "SymbolleistenToolStripMenuItem"
        Me.SymbolleistenToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SymbolleistenToolStripMenuItem.Text = "Symbolleisten"
        '
        'Dia_norm
        '
        Me.Dia_norm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Dia_norm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Dia_norm.Name = "Dia_norm"
        Me.Dia_norm.Size = New System.Drawing.Size(111, 17)
        Me.Dia_norm.Text = "Normaler Dialog"
        Me.Dia_norm.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'Dia_exit
        '
        Me.Dia_exit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Dia_exit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Dia_exit.Name = "Dia_exit"
        Me.Dia_exit.Size = New System.Drawing.Size(111, 17)
        Me.Dia_exit.Text = "ENDE-Dialog"
        Me.Dia_exit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'Dia_choiceCount
        '
        Me.Dia_choiceCount.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.Dia_choiceCount.Name = "Dia_choiceCount"
        Me.Dia_choiceCount.Size = New System.Drawing.Size(109, 21)
        Me.Dia_choiceCount.Text = "0"
        '
        'WE
        '
        Me.WE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.WE.Location = New System.Drawing.Point(0, 0)
        Me.WE.MaxDropDownItems = 20
        Me.WE.Name = "WE"
        Me.WE.Size = New System.Drawing.Size(580, 187)
        Me.WE.TabIndex = 0
        '
        'KeyWordListe
        '
        Me.KeyWordListe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KeyWordListe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.KeyWordListe.Location = New System.Drawing.Point(0, 0)
        Me.KeyWordListe.Name = "KeyWordListe"
        Me.KeyWordListe.Size = New System.Drawing.Size(499, 187)
        Me.KeyWordListe.Sorted = True
        Me.KeyWordListe.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(970, 22)
        Me.TabControl1.TabIndex = 3
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Ausgabe)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(970, 705)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanel.Controls.Add(Me.ToolStrip2)
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1083, 780)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip4)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip3)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'Ausgabe
        '
        Me.Ausgabe.AllowDrop = True
        Me.Ausgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Ausgabe.Location = New System.Drawing.Point(0, 22)
        Me.Ausgabe.Name = "Ausgabe"
        Me.Ausgabe.OcxState = CType(resources.GetObject("Ausgabe.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Ausgabe.Size = New System.Drawing.Size(970, 683)
        Me.Ausgabe.TabIndex = 4
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel7, Me.ToolStripLabel2, Me.Dia_name, Me.ToolStripLabel3, Me.Dia_Npc, Me.Dia_exit, Me.ToolStripLabel5, Me.Dia_choiceCount, Me.Dia_norm, Me.ToolStripButton2, Me.ToolStripSeparator5, Me.ToolStripLabel4, Me.ToolStripLabel6, Me.OUCount, Me.ToolStripButton1, Me.ToolStripButton3, Me.ToolStripButton5, Me.ToolStripButton7, Me.ToolStripButton6, Me.ToolStripSeparator8, Me.ToolStripLabel10, Me.GOM, Me.ToolStripButton8, Me.ToolStripSeparator7, Me.ToolStripLabel9, Me.TOPIC, Me.SD_LOG_First, Me.SD_LOG_Next, Me.SD_LOG_Last, Me.ToolStripSeparator6, Me.ToolStripLabel8})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(113, 563)
        Me.ToolStrip2.TabIndex = 0
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(111, 15)
        Me.ToolStripLabel1.Text = "Simple Dialog"
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel7.Text = "Dialoge"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel2.Text = "Dialogname:"
        '
        'Dia_name
        '
        Me.Dia_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Dia_name.Name = "Dia_name"
        Me.Dia_name.Size = New System.Drawing.Size(109, 21)
        Me.Dia_name.Text = "DialogName"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel3.Text = "Npc:"
        '
        'Dia_Npc
        '
        Me.Dia_Npc.MaxDropDownItems = 20
        Me.Dia_Npc.Name = "Dia_Npc"
        Me.Dia_Npc.Size = New System.Drawing.Size(109, 21)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel5.Text = "Choice-Anzahl:"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel4.Text = "Methoden"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel6.Text = "Ou - Count"
        '
        'OUCount
        '
        Me.OUCount.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.OUCount.Name = "OUCount"
        Me.OUCount.Size = New System.Drawing.Size(109, 21)
        Me.OUCount.Text = "0"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton1.Text = "AI_Output(self..."
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton3.Text = "AI_Output(other..."
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton5.Text = "IF Npc_KnowsInfo"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton7.Text = "Dialogiesieren(<//)"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton6.Text = "rechnen"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel10.Text = "Gothic - OpenMod"
        '
        'GOM
        '
        Me.GOM.Name = "GOM"
        Me.GOM.Size = New System.Drawing.Size(109, 21)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripButton8.Text = "Waffe"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel9.Text = "Tagebuch"
        '
        'TOPIC
        '
        Me.TOPIC.Name = "TOPIC"
        Me.TOPIC.Size = New System.Drawing.Size(109, 21)
        '
        'SD_LOG_First
        '
        Me.SD_LOG_First.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SD_LOG_First.Image = CType(resources.GetObject("SD_LOG_First.Image"), System.Drawing.Image)
        Me.SD_LOG_First.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SD_LOG_First.Name = "SD_LOG_First"
        Me.SD_LOG_First.Size = New System.Drawing.Size(111, 17)
        Me.SD_LOG_First.Text = "erster Log-Eintrag"
        '
        'SD_LOG_Next
        '
        Me.SD_LOG_Next.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SD_LOG_Next.Image = CType(resources.GetObject("SD_LOG_Next.Image"), System.Drawing.Image)
        Me.SD_LOG_Next.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SD_LOG_Next.Name = "SD_LOG_Next"
        Me.SD_LOG_Next.Size = New System.Drawing.Size(111, 17)
        Me.SD_LOG_Next.Text = "weiterer Log-Eintag"
        '
        'SD_LOG_Last
        '
        Me.SD_LOG_Last.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SD_LOG_Last.Image = CType(resources.GetObject("SD_LOG_Last.Image"), System.Drawing.Image)
        Me.SD_LOG_Last.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SD_LOG_Last.Name = "SD_LOG_Last"
        Me.SD_LOG_Last.Size = New System.Drawing.Size(111, 17)
        Me.SD_LOG_Last.Text = "letzter Log-Eintrag"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(111, 6)
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(111, 13)
        Me.ToolStripLabel8.Text = "eigene Texte"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FileView)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1276, 971)
        Me.SplitContainer1.SplitterDistance = 189
        Me.SplitContainer1.TabIndex = 2
        '
        'FileView
        '
        Me.FileView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileView.ImageIndex = 0
        Me.FileView.ImageList = Me.IconList
        Me.FileView.Location = New System.Drawing.Point(0, 13)
        Me.FileView.Name = "FileView"
        Me.FileView.SelectedImageIndex = 0
        Me.FileView.Size = New System.Drawing.Size(189, 958)
        Me.FileView.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(189, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.TabStop = True
        Me.Label1.Text = "doppelt klicken um Src auszuwählen"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStripContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(1083, 971)
        Me.SplitContainer2.SplitterDistance = 780
        Me.SplitContainer2.TabIndex = 2
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.KeyWordListe)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.WE)
        Me.SplitContainer3.Size = New System.Drawing.Size(1083, 187)
        Me.SplitContainer3.SplitterDistance = 499
        Me.SplitContainer3.TabIndex = 2
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(174, 6)
        '
        'ExternToolStripMenuItem
        '
        Me.ExternToolStripMenuItem.Name = "ExternToolStripMenuItem"
        Me.ExternToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ExternToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ExternToolStripMenuItem.Text = "Extern - ADOUSADS.exe"
        '
        'GTE3
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1276, 995)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GTE3"
        Me.Text = "Gothic Text Editor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.RightToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.RightToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.Ausgabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
