' Builds the teacher dialog: a fixed dialog window with a multi-column checked list of attribute,
' talent, potion, trophy, weapon and spell names, plus OK, "select all" and cancel buttons.
' CreateText turns the list's check marks into script source text for one NPC's teaching dialog.
' That text holds an INSTANCE block, a condition function, optional maximum constants, a main menu
' function that adds one choice per taught area, and two back functions. The NPC name is stored in
' the Npc field and spliced into every generated identifier. The finished text goes through
' TextPart_Atr, and whatever that returns is the result.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent below never assigns components, so this Nothing check is what keeps
        ' Dispose from failing; the base Dispose still runs in every case.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LehrerDialog))
        Me.Button2 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Check = New System.Windows.Forms.CheckedListBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(703, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 452)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(867, 41)
        Me.Panel1.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(596, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(101, 23)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Alles auswählen"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(784, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Abbrechen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Check
        '
        Me.Check.CheckOnClick = True
        Me.Check.ColumnWidth = 300
        Me.Check.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Check.FormattingEnabled = True
        Me.Check.Items.AddRange(New Object() {"ATR_STRENGTH", "ATR_DEXTERITY", "ATR_MANA", "NPC_TALENT_1H", "NPC_TALENT_2H", "NPC_TALENT_BOW", "NPC_TALENT_CROSSBOW", "NPC_TALENT_SNEAK", "NPC_TALENT_PICKLOCK", "NPC_TALENT_PICKPOCKET", "NPC_TALENT_FOREIGNLANGUAGE", "NPC_TALENT_WISPDETECTOR", "NPC_TALENT_MAGE_1", "NPC_TALENT_MAGE_2", "NPC_TALENT_MAGE_3", "NPC_TALENT_MAGE_4", "NPC_TALENT_MAGE_5", "NPC_TALENT_MAGE_6", "POTION_Health_01", "POTION_Health_02", "POTION_Health_03", "POTION_Mana_01", "POTION_Mana_02", "POTION_Mana_03", "POTION_Speed", "POTION_Perm_STR", "POTION_Perm_DEX", "POTION_Perm_Mana", "POTION_Perm_Health", "POTION_MegaDrink", "CHARGE_Innoseye", "POTION_Mana_04", "POTION_Health_04", "TROPHY_Teeth", "TROPHY_Claws", "TROPHY_Fur", "TROPHY_Heart", "TROPHY_ShadowHorn", "TROPHY_FireTongue", "TROPHY_BFWing", "TROPHY_BFSting", "TROPHY_Mandibles", "TROPHY_CrawlerPlate", "TROPHY_DrgSnapperHorn", "TROPHY_DragonScale", "TROPHY_DragonBlood", "TROPHY_ReptileSkin", "WEAPON_Common", "WEAPON_1H_Special_01", "WEAPON_2H_Special_01", "WEAPON_1H_Special_02", "WEAPON_2H_Special_02", "WEAPON_1H_Special_03", "WEAPON_2H_Special_03", "WEAPON_1H_Special_04", "WEAPON_2H_Special_04", "WEAPON_1H_Harad_01", "WEAPON_1H_Harad_02", "WEAPON_1H_Harad_03", "WEAPON_1H_Harad_04", "SPL_LIGHT", "SPL_Firebolt", "SPL_Zap", "SPL_LightHeal", "SPL_SummonGoblinSkeleton", "SPL_InstantFireball", "SPL_Icebolt", "SPL_SummonWolf", "SPL_WINDFIST", "SPL_Sleep", "SPL_MediumHeal", "SPL_LightningFlash", "SPL_ChargeFireball", "SPL_SummonSkeleton", "SPL_Fear", "SPL_IceCube", "SPL_ChargeZap", "SPL_SummonGolem", "SPL_DestroyUndead", "SPL_Pyrokinesis", "SPL_Firestorm", "SPL_IceWave", "SPL_SummonDemon", "SPL_FullHeal", "SPL_Firerain", "SPL_BreathOfDeath", "SPL_MassDeath", "SPL_ArmyOfDarkness", "SPL_Shrink"})
        Me.Check.Location = New System.Drawing.Point(0, 0)
        Me.Check.MultiColumn = True
        Me.Check.Name = "Check"
        Me.Check.Size = New System.Drawing.Size(867, 484)
        Me.Check.TabIndex = 3
        '
        'LehrerDialog
        '
        Me.AcceptButton = Me.Button2
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(867, 493)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Check)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "LehrerDialog"
        Me.Text = "Lehrer Dialog"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Button2 is the form's AcceptButton and Button1 carries DialogResult.Cancel and is the
    ''' CancelButton, so Enter and Escape map to them.
    ''' </summary>
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' CreateText finds items in Check by their exact text, so every string it searches for must
    ''' match one of the items added in InitializeComponent.
    ''' </summary>
    Friend WithEvents Check As System.Windows.Forms.CheckedListBox

    ''' <summary>
    ''' Line feed only, with no carriage return; every generated line ends with it.
    ''' </summary>
    Private Const e As Char = Chr(10)
    ''' <summary>
    ''' Double quote, used to wrap the script's string literals such as menu descriptions.
    ''' </summary>
    Private Const g As Char = Chr(34)
    ''' <summary>
    ''' CreateText sets Npc from its argument on every call, and every identifier it builds reads
    ''' this field.
    ''' </summary>
    Private Npc As String
    ''' <summary>
    ''' Returns the generated script for the NPC name given, based on the items currently checked in
    ''' Check.
    ''' </summary>
    Private Function CreateText(ByVal _npc As String) As String
        Npc = _npc
        ' The function name is used as the accumulating result variable: the first line assigns it
        ' and every later line appends with &=.
        CreateText = "////////////////////////////////////////////////////////////" & e
        CreateText &= "//                         Teach                          //" & e
        CreateText &= "////////////////////////////////////////////////////////////" & e
        ' For an NPC name "Abc" this produces "INSTANCE Dia_Abc_Teach   (C_INFO)". The condition,
        ' menu and back names all follow the same "Dia_" & Npc & suffix pattern, so they must stay
        ' in step with the functions emitted further down.
        CreateText &= "INSTANCE Dia_" & Npc & "_Teach   (C_INFO)" & e
        CreateText &= "{" & e
        CreateText &= vbTab & "npc     = " & Npc & ";" & e
        CreateText &= vbTab & "nr          = 998;" & e
        CreateText &= vbTab & "condition   =   Dia_" & Npc & "_Teach_condition;" & e
        CreateText &= vbTab & "information     = Dia_" & Npc & "_Teach_MainMenu;" & e
        CreateText &= vbTab & "important     =  FALSE;" & e
        CreateText &= vbTab & "permanent     = TRUE;" & e
        ' The g constants place the menu label inside script string quotes.
        CreateText &= vbTab & "description    = " & g & "(Unterrichte mich)" & g & ";" & e
        CreateText &= "};" & e
        CreateText &= "func int Dia_" & Npc & "_Teach_condition ()" & e
        CreateText &= "{" & e
        ' The generated condition is always TRUE, so the entry is offered whenever the NPC's
        ' dialog is open.
        CreateText &= vbTab & "return TRUE;" & e
        CreateText &= "};" & e
        CreateText &= e
        ' FindStringExact returns -1 when no item matches, and GetItemCheckState then throws. The
        ' CheckState result is used directly as a condition: Unchecked is False, while Checked or
        ' Indeterminate count as True.
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_CROSSBOW")) Then
            ' Each constant is written under the same check that later writes the matching
            ' HitChance or attribute comparison. The generated menu therefore references only the
            ' constants that were declared.
            CreateText &= "const int Dia_" & Npc & "_Teach_Crossbow_max = 100;" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_BOW")) Then
            CreateText &= "const int Dia_" & Npc & "_Teach_Bow_max = 100;" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_2H")) Then
            CreateText &= "const int Dia_" & Npc & "_Teach_2h_max = 100;" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_1H")) Then
            CreateText &= "const int Dia_" & Npc & "_Teach_1h_max = 100;" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("ATR_MANA")) Then
            CreateText &= "const int Dia_" & Npc & "_Teach_Mana_max = 100;" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("ATR_DEXTERITY")) Then
            CreateText &= "const int Dia_" & Npc & "_Teach_Dexterity_max = 100;" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("ATR_STRENGTH")) Then
            CreateText &= "const int Dia_" & Npc & "_Teach_Strength_max = 100;" & e
        End If
        CreateText &= e
        ' The main menu clears the choices, adds the back choice first, then adds one guarded
        ' choice per checked area.
        CreateText &= "FUNC VOID Dia_" & Npc & "_Teach_MainMenu ()" & e
        CreateText &= "{" & e
        CreateText &= vbTab & "Info_ClearChoices   (Dia_" & Npc & "_Teach);" & e
        CreateText &= vbTab & "Info_AddChoice      (Dia_" & Npc & "_Teach, DIALOG_BACK              , DIA_" & Npc & "_Teach_Main_BACK );" & e
        CreateText &= vbTab & e
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_WISPDETECTOR")) Then
            ' The six-way OR in the generated script offers the wisp choice while at least one
            ' wisp skill is still unlearned.
            CreateText &= vbTab & "if PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FF] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_WISPDETECTOR[WISPSKILL_NONE] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_WISPDETECTOR[WISPSKILL_RUNE] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_WISPDETECTOR[WISPSKILL_MAGIC] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FOOD] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_WISPDETECTOR[WISPSKILL_POTIONS] == FALSE" & e
            CreateText &= vbTab & "                                                    {   Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Suchendes Irrlicht)" & g & vbTab & ", Dia_" & Npc & "_Teach_Wisp );};" & e
            CreateText &= vbTab & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_FOREIGNLANGUAGE")) Then
            ' The language choice is offered only while LANGUAGE_3 is not yet learned.
            CreateText &= vbTab & "if !PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_3] {         Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Sprache der Erbauer)" & g & "  , Dia_" & Npc & "_Teach_Language );};" & e
            CreateText &= vbTab & e
        End If
        ' Or combines the three CheckState values, so the thief block is written if any one of the
        ' three talents is checked. The generated script still tests all three talents.
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_SNEAK")) _
                    Or Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKLOCK")) _
                    Or Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKPOCKET")) _
                    Then
            CreateText &= vbTab & "if Npc_GetTalentSkill (other, NPC_TALENT_PICKPOCKET) == FALSE" & e
            CreateText &= vbTab & "|| Npc_GetTalentSkill (other, NPC_TALENT_PICKLOCK) == FALSE" & e
            CreateText &= vbTab & "|| Npc_GetTalentSkill (other, NPC_TALENT_SNEAK) == FALSE " & e
            CreateText &= vbTab & "                                                    {   Info_AddChoice      (Dia_" & Npc & _
                    "_Teach, " & g & "(Diebestalente)" & g & ", Dia_" & Npc & "_Teach_Thief );};" & e
        End If
        ' LearnSmith, LearnAlchemy, LearnTrophy, LearnSpell and LearnMage decide whole blocks
        ' here. Their Boolean results alone decide whether each block is written.
        If LearnSmith() Then
            CreateText &= vbTab & "if PLAYER_TALENT_SMITH[WEAPON_1H_Special_04] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_2H_Special_04] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Special_03] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_2H_Special_03] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Special_02] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_2H_Special_02] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Special_01] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_2H_Special_01] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Harad_04] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Harad_03] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Harad_02] == FALSE" & e
            ' The last condition line also carries the choice call, so the smith choice appears
            ' while any of the twelve listed weapon talents is FALSE.
            CreateText &= vbTab & "|| PLAYER_TALENT_SMITH[WEAPON_1H_Harad_01] == FALSE" & " {   Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Schmieden)" & g & " , Dia_" & Npc & "_Teach_Smith );};" & e
            CreateText &= vbTab & e
        End If
        If LearnAlchemy() Then
            CreateText &= vbTab & "if PLAYER_TALENT_ALCHEMY[CHARGE_Innoseye] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Speed] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Perm_STR] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Perm_DEX] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Perm_Mana] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Mana_03] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Mana_02] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Mana_01] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Health_01] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Health_02] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Health_03] == FALSE" & e
            ' Like the smith block, the alchemy choice stays available while any of the twelve
            ' listed recipes is unlearned.
            CreateText &= vbTab & "|| PLAYER_TALENT_ALCHEMY[POTION_Perm_Health] == FALSE" & " { Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Alchemie)" & g & vbTab & "          , Dia_" & Npc & "_Teach_Alchemie );};" & e
            CreateText &= vbTab & e
        End If
        If LearnTrophy() Then
            CreateText &= vbTab & "if PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Teeth] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Claws] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Fur] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Heart] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_BFSting] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_BFWing] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_CrawlerPlate] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Mandibles] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_ShadowHorn] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_FireTongue] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_DrgSnapperHorn] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_DragonScale] == FALSE" & e
            CreateText &= vbTab & "|| PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_DragonBlood] == FALSE " & e
            ' The trophy choice stays available while any of the thirteen listed trophies is
            ' unlearned.
            CreateText &= vbTab & "                                                    {   Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Tiere ausweiden)" & g & vbTab & "   , Dia_" & Npc & "_Teach_Trophy );};" & e
            CreateText &= vbTab & e
        End If
        If LearnSpell() Then
            ' The rune choice needs the player's magic circle to be at least 1. The circle choice
            ' on the next block is offered only below 6.
            CreateText &= vbTab & "if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 1) { Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Runen)" & g & vbTab & "             , Dia_" & Npc & "_Teach_Spells );};" & e
        End If
        If LearnMage() Then
            CreateText &= vbTab & "if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) < 6) {  Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Kreise)" & g & vbTab & "        , Dia_" & Npc & "_Teach_Kreise );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_CROSSBOW")) Then
            ' The comparison uses the Crossbow_max constant written above, so this check and the
            ' one in the constant block must stay paired.
            CreateText &= vbTab & "if (other.HitChance[NPC_TALENT_CROSSBOW] < Dia_" & Npc & "_Teach_Crossbow_max){        Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Armbrustschießen)" & g & " , Dia_" & Npc & "_Teach_CROSSBOW );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_BOW")) Then
            CreateText &= vbTab & "if (other.HitChance[NPC_TALENT_BOW] < Dia_" & Npc & "_Teach_Bow_max){             Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Bogenschießen)" & g & vbTab & "         , Dia_" & Npc & "_Teach_BOW );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_2H")) Then
            CreateText &= vbTab & "if (other.HitChance[NPC_TALENT_2H] < Dia_" & Npc & "_Teach_2h_max) {             Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(zweihändiger Kampf)" & g & vbTab & "    , Dia_" & Npc & "_Teach_2H );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_1H")) Then
            CreateText &= vbTab & "if (other.HitChance[NPC_TALENT_1H] < Dia_" & Npc & "_Teach_1h_max) {             Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(einhändiger Kampf)" & g & vbTab & "     , Dia_" & Npc & "_Teach_1H );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("ATR_MANA")) Then
            ' Mana compares ATR_MANA_MAX against its maximum, while dexterity and strength compare
            ' the attribute itself.
            CreateText &= vbTab & "if (other.attribute[ATR_MANA_MAX] < Dia_" & Npc & "_Teach_Mana_max){            Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Mana)" & g & vbTab & "              , Dia_" & Npc & "_Teach_MANA );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("ATR_DEXTERITY")) Then
            CreateText &= vbTab & "if (other.attribute[ATR_DEXTERITY] < Dia_" & Npc & "_Teach_Dexterity_max) {           Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Geschick)" & g & vbTab & "          , Dia_" & Npc & "_Teach_DEX );};" & e
        End If
        If Check.GetItemCheckState(Check.FindStringExact("ATR_STRENGTH")) Then
            CreateText &= vbTab & "if (other.attribute[ATR_STRENGTH] < Dia_" & Npc & "_Teach_Strength_max) {            Info_AddChoice      (Dia_" & Npc & "_Teach, " & g & "(Stärke)" & g & vbTab & "                , Dia_" & Npc & "_Teach_STR );};" & e
        End If
        CreateText &= vbTab & e
        ' Closes the generated MainMenu function.
        CreateText &= "};" & e
        CreateText &= e
        CreateText &= "//*********************************************" & e
        CreateText &= "//    zurück zu den restlichen Dialogen" & e
        CreateText &= "//*********************************************" & e
        ' The generated Main_BACK clears the teach choices, leaving the menu.
        CreateText &= "FUNC VOID DIA_" & Npc & "_Teach_Main_BACK ()" & e
        CreateText &= "{" & e
        CreateText &= vbTab & "Info_ClearChoices   (Dia_" & Npc & "_Teach);" & e
        CreateText &= "};" & e
        CreateText &= e
        CreateText &= "//*********************************************" & e
        CreateText &= "//    zurück ins Hauptmenü" & e
        CreateText &= "//*********************************************" & e
        ' The generated Half_BACK calls MainMenu again, which clears and rebuilds the full choice
        ' list.
        CreateText &= "FUNC VOID DIA_" & Npc & "_Teach_Half_BACK ()" & e
        CreateText &= "{" & e
        CreateText &= vbTab & "Dia_" & Npc & "_Teach_MainMenu();" & e
        CreateText &= "};" & e
        CreateText &= e
        ' The assembled text is not returned directly. TextPart_Atr receives it, and its return
        ' value becomes CreateText's result.
        Return TextPart_Atr(CreateText)
    End Function
End Class
