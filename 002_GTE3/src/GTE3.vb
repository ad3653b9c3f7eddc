' A Windows Forms window class that declares its menus, toolbars, editor and tree controls, plus a
' few flags and shared values, as fields. Every control field is declared WithEvents, so Handles
' clauses in any part of this partial class can attach event handlers to it. None of the fields is
' given a value here; the constructor adds nothing, so each field keeps its default until it is
' assigned.
Partial Public Class GTE3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public, so code outside the form can read or replace the file list; it is Nothing until
    ''' assigned.
    ''' </summary>
    Public FileList As gteFileList
    ''' <summary>
    ''' Dim at class level makes a field Private, and a Boolean field starts as False, so this flag
    ''' and the two below are off until set.
    ''' </summary>
    Dim AusgabeWEunterdrücken As Boolean
    Dim AusgabeWEprovozieren As Boolean
    Dim AusgabeReturnUnterdrücken As Boolean
    ''' <summary>
    ''' Starts as False, the same as the flags above.
    ''' </summary>
    Dim SettingsLoaded As Boolean
    ''' <summary>
    ''' A Public String field with no initializer starts as Nothing, not as a zero-length string, so
    ''' any code reading it must handle Nothing.
    ''' </summary>
    Public DebugText As String

    ''' <summary>
    ''' The body is empty, so creating the form runs only the implicit base Form constructor; every
    ''' control field below stays Nothing until something creates and assigns it.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Private and typed as IContainer, which disposes the components added to it when it is
    ''' disposed itself; it is Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these fields visible throughout the assembly. WithEvents lets a method declared
    ''' with Handles on one of these fields receive that control's events, and reassigning the field
    ''' moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents DebugfensterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GothicOpenModToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A combo box hosted in a tool strip rather than a free-standing ComboBox control.
    ''' </summary>
    Friend WithEvents OUCount As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SD_LOG_First As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BearbeitenleisteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuchenleisteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorldOfGothicdeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditingWikiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents SuchenToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents VorigesSuchenToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents FindText As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents SuchenUndErsetzenToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' A Timer raises Tick at its Interval only while Enabled is True; WithEvents lets a Handles
    ''' method react to each Tick.
    ''' </summary>
    Friend WithEvents MenuEnabled As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' An ImageList holds images by index or key so other controls can share them.
    ''' </summary>
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    Friend WithEvents DateileisteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuesKonfigurationsscriptiniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernUnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateiLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RückgängigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WiederhohlenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AusschneidenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllesAuswählenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuchenUndErsetzenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuchenInDateienToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NächstesVorkommenSuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VorherigesVorkommenSuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnsichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolleistenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Dia_norm As System.Windows.Forms.ToolStripButton
    Friend WithEvents Dia_exit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Dia_choiceCount As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' A plain ComboBox placed on the form itself, unlike the ToolStripComboBox fields declared
    ''' elsewhere in this list.
    ''' </summary>
    Friend WithEvents WE As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Dia_name As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The only control here whose type comes from outside System.Windows.Forms, from the
    ''' AxCodeMax3 namespace.
    ''' </summary>
    Friend WithEvents Ausgabe As AxCodeMax3.AxCodeMax
    Friend WithEvents SuchenInDateienToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Declared as a LinkLabel despite its name, so it can raise LinkClicked as well as ordinary
    ''' label events.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' A TreeView shows nodes in a hierarchy and raises events such as AfterSelect when the user
    ''' picks a node.
    ''' </summary>
    Friend WithEvents FileView As System.Windows.Forms.TreeView
    Friend WithEvents KeyWordListe As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Dia_Npc As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AusgabeFilternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AusgabeFilternToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' These ten numbered fields are typed as the base ToolStripItem, so any kind of tool strip
    ''' item can be assigned to them, but only members of the base class are reachable without a
    ''' cast.
    ''' </summary>
    Friend WithEvents sdText0 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText1 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText2 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText3 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText4 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText5 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText6 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText7 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText8 As System.Windows.Forms.ToolStripItem
    Friend WithEvents sdText9 As System.Windows.Forms.ToolStripItem

End Class
