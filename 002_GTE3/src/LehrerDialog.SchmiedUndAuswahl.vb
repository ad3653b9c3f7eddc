' Builds the smithing part of a teacher's generated dialog script from the items ticked in the
' Check list, and runs the modal OK/Abort flow that decides whether any text is produced at all.
' getText shows the form modally, and only an OK result, set by Button2, leads on to CreateText.
' The Learn predicates each test a fixed group of item names in Check and report whether at least
' one of them is ticked. TextPart_Smith uses LearnSmith to skip its whole section and then reads
' each weapon's tick state again to emit matching menu choices and handler functions. Button3
' ticks every item, after which every predicate returns True.
Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the smithing script to T and returns it, leaving T unchanged when LearnSmith finds
    ''' no weapon ticked. Every emitted line ends with e and every generated identifier embeds Npc,
    ''' so both must be set before the call. The output has two parts: one menu function
    ''' Dia_&lt;Npc&gt;_Teach_Smith, then one handler function per ticked weapon. Each weapon's tick
    ''' state is read once for its menu choice and once for its handler, so a ticked weapon gets
    ''' both the choice and the function that choice names.
    ''' </summary>
    Private Function TextPart_Smith(ByVal T As String) As String
        If LearnSmith() Then
            'Wenn mindestens eins gelernt wird, dann kann er festgelegte schmieden.
            T &= "//*********************************************" & e
            T &= "//    Schmieden" & e
            T &= "//*********************************************" & e
            ' Every generated handler calls this menu function by name when it finishes, so
            ' renaming it here means changing all those calls as well.
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith ()" & e
            T &= "{" & e
            ' The choices are cleared before being added again because each handler below calls
            ' this function after teaching, and the menu is rebuilt from the player's current
            ' talents.
            T &= "	Info_ClearChoices   (Dia_" & Npc & "_Teach);" & e
            ' The back choice is added unconditionally, so even a menu with no lessons left to
            ' offer still has a way out.
            T &= "	Info_AddChoice      (Dia_" & Npc & "_Teach, DIALOG_BACK              , DIA_" & Npc & "_Teach_Half_BACK );" & e
            T &= "	" & e
            ' Gate inside the generated script: until the common smithing talent is learned, only
            ' that lesson is offered and the function returns. No special or Harad weapon can
            ' appear before it.
            T &= "	if (PLAYER_TALENT_SMITH[WEAPON_Common] == FALSE)" & e
            T &= "	{" & e
            ' GetItemCheckState returns a CheckState that is converted to Boolean here. Unchecked
            ' (0) becomes False, while Checked (1) and Indeterminate (2) both count as ticked.
            ' FindStringExact must find the name, because a missing item gives -1 and
            ' GetItemCheckState throws ArgumentOutOfRangeException for that index.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_Common"))) Then
                T &= "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString(" & Chr(34) & "Schmieden lernen " & Chr(34) & "	   , B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_Common))          ,Dia_" & Npc & "_Teach_Smith_Common);" & e
            End If
            ' The return is written whether or not WEAPON_Common is ticked. A player without the
            ' common talent therefore sees only the back choice from a teacher who does not offer
            ' it.
            T &= "	    return; //Wenn das noch nicht dann garnichts..." & e
            T &= "	};" & e
            T &= "	" & e
            ' Each block below emits a choice only when the weapon is ticked in this dialog and,
            ' at run time, the player still lacks that talent. The label pairs the weapon's NAME_
            ' constant with the cost from B_GetLearnCostTalent. Blocks run from Special 04 down to
            ' 01, then from Harad 04 down to 01.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_04"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Special_04] == FALSE) {" & e
                ' The last argument must match a handler name written further down, here
                ' _1hSpecial4 for WEAPON_1H_Special_04. Otherwise the script refers to a function
                ' that is never defined.
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_1H_Special_04, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Special_04))     ,Dia_" & Npc & "_Teach_Smith_1hSpecial4);" & e
                T &= "	};  " & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_04"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_2H_Special_04] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_2H_Special_04, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_2H_Special_04))     ,Dia_" & Npc & "_Teach_Smith_2hSpecial4);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_03"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Special_03] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_1H_Special_03, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Special_03))     ,Dia_" & Npc & "_Teach_Smith_1hSpecial3);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_03"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_2H_Special_03] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_2H_Special_03, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_2H_Special_03))     ,Dia_" & Npc & "_Teach_Smith_2hSpecial3);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_02"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Special_02] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_1H_Special_02, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Special_02))     ,Dia_" & Npc & "_Teach_Smith_1hSpecial2);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_02"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_2H_Special_02] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_2H_Special_02, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_2H_Special_02))     ,Dia_" & Npc & "_Teach_Smith_2hSpecial2);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_01"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Special_01] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_1H_Special_01 , B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Special_01))        ,Dia_" & Npc & "_Teach_Smith_1hSpecial1);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_01"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_2H_Special_01] == FALSE) {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_ItMw_2H_Special_01, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_2H_Special_01))     ,Dia_" & Npc & "_Teach_Smith_2hSpecial1);" & e
                T &= "	};" & e
            End If
            ' The Harad weapons take their labels from NAME_Addon_Harad_ constants rather than
            ' NAME_ItMw_ ones, but follow the same ticked-and-not-learned rule.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_04"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Harad_04] == FALSE)   {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_Addon_Harad_04, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Harad_04))       ,Dia_" & Npc & "_Teach_Smith_Harad04);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_03"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Harad_03] == FALSE)   {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_Addon_Harad_03, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Harad_03))       ,Dia_" & Npc & "_Teach_Smith_Harad03);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_02"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Harad_02] == FALSE)   {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_Addon_Harad_02, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Harad_02))       ,Dia_" & Npc & "_Teach_Smith_Harad02);" & e
                T &= "	};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_01"))) Then
                T &= "	if (PLAYER_TALENT_SMITH[WEAPON_1H_Harad_01] == FALSE)   {" & e
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(NAME_Addon_Harad_01, B_GetLearnCostTalent(other, NPC_TALENT_SMITH, WEAPON_1H_Harad_01))       ,Dia_" & Npc & "_Teach_Smith_Harad01);" & e
                T &= "	};" & e
            End If
            ' Closes the menu function; the handler definitions that its choices point to follow.
            T &= "	" & e
            T &= "};" & e

            ' Each handler is emitted under the same tick test as its choice above. It teaches the
            ' talent and then calls the menu function again, so the learned weapon drops out while
            ' the rest stay on offer. For example, once WEAPON_Common is learned the gate passes
            ' and every ticked special or Harad weapon not yet known appears.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_Common"))) Then
                T &= "func void Dia_" & Npc & "_Teach_Smith_Common()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_Common);  " & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If

            ' The handler order here, ascending from Harad01, differs from the descending order of
            ' the choices; only the names have to match, not the order.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_01"))) Then
                T &= "func void Dia_" & Npc & "_Teach_Smith_Harad01()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Harad_01); " & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_02"))) Then
                T &= "func void Dia_" & Npc & "_Teach_Smith_Harad02()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Harad_02); " & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_03"))) Then
                T &= "func void Dia_" & Npc & "_Teach_Smith_Harad03()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Harad_03); " & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_04"))) Then
                T &= "func void Dia_" & Npc & "_Teach_Smith_Harad04()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Harad_04); " & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            ' These handlers use the _1hSpecialN and _2hSpecialN suffixes that the choices above
            ' reference, so a change to a suffix must be made in both places.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_01"))) Then
                T &= "func VOID Dia_" & Npc & "_Teach_Smith_1hSpecial1 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Special_01);   " & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_01"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_2hSpecial1 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_2H_Special_01);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_02"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_1hSpecial2 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Special_02);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_02"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_2hSpecial2 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_2H_Special_02);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_03"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_1hSpecial3 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Special_03);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_03"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_2hSpecial3 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_2H_Special_03);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_04"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_1hSpecial4 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_1H_Special_04);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
            ' This is the last of the thirteen handler blocks, one for each name tested in
            ' LearnSmith.
            If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_04"))) Then
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Smith_2hSpecial4 ()" & e
                T &= "{" & e
                T &= "	B_TeachPlayerTalentSmith (self, other, WEAPON_2H_Special_04);" & e
                T &= "	Dia_" & Npc & "_Teach_Smith();" & e
                T &= "};" & e
            End If
        End If
        ' Returned in every case, with nothing appended when no weapon is ticked.
        Return T
    End Function

    ''' <summary>
    ''' Setting DialogResult on a form shown with ShowDialog closes it and hands this value back to
    ''' getText.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Abort makes getText return an empty string, as any result other than OK does.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    ''' <summary>
    ''' Blocks until the form closes. Only OK produces text, built by CreateText from npcName. Abort
    ''' from Button1, Cancel from closing the window and any other result return an empty string,
    ''' which callers can test for to detect a cancelled dialog.
    ''' </summary>
    Public Function getText(ByVal npcName As String) As String
        If (Me.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Return CreateText(npcName)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Returns True at the first ticked potion or charge name, so later lookups are skipped. The
    ''' order of the checks changes only how many lookups run, never the result. Each name that a
    ''' call reaches must exist in Check for the lookup to succeed.
    ''' </summary>
    Private Function LearnAlchemy() As Boolean
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Health_01"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Health_02"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Health_03"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Mana_01"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Mana_02"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Mana_03"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Speed"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Perm_STR"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Perm_DEX"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Perm_Mana"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Perm_Health"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_MegaDrink"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("CHARGE_Innoseye"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Mana_04"))) Then Return True
        If (Me.Check.GetItemCheckState(Me.Check.FindStringExact("POTION_Health_04"))) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Unlike LearnAlchemy, the conditions here are joined with Or, which does not short-circuit,
    ''' so all fourteen lookups run on every call. Or combines the CheckState values bitwise:
    ''' Checked (1) Or Indeterminate (2) gives 3, and any non-zero result converts to True.
    ''' </summary>
    Private Function LearnTrophy() As Boolean
        If ( _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_Teeth")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_Claws")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_Fur")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_Heart")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_ShadowHorn")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_FireTongue")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_BFWing")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_BFSting")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_Mandibles")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_CrawlerPlate")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_DrgSnapperHorn")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_DragonScale")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_DragonBlood")) Or _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("TROPHY_ReptileSkin")) _
        ) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Tests exactly the thirteen weapon names that TextPart_Smith writes, so a True result
    ''' guarantees that at least one lesson block is emitted there. A new weapon has to be added
    ''' both here and in TextPart_Smith.
    ''' </summary>
    Private Function LearnSmith() As Boolean
        If ( _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_Common")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_01")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_01")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_02")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_02")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_03")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_03")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Special_04")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_2H_Special_04")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_01")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_02")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_03")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("WEAPON_1H_Harad_04")) _
        ) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Uses the same all-lookups Or pattern over twenty-nine spell names; True means at least one
    ''' of them is ticked or indeterminate.
    ''' </summary>
    Private Function LearnSpell() As Boolean
        If ( _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_LIGHT")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Firebolt")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Zap")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_LightHeal")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_SummonGoblinSkeleton")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_InstantFireball")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Icebolt")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_SummonWolf")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_WINDFIST")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Sleep")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_MediumHeal")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_LightningFlash")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_ChargeFireball")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_SummonSkeleton")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Fear")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_IceCube")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_ChargeZap")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_SummonGolem")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_DestroyUndead")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Pyrokinesis")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Firestorm")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_IceWave")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_SummonDemon")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_FullHeal")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Firerain")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_BreathOfDeath")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_MassDeath")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_ArmyOfDarkness")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("SPL_Shrink")) _
        ) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Tests the six entries NPC_TALENT_MAGE_1 to NPC_TALENT_MAGE_6 with the same non-short-circuit
    ''' Or, so all six are looked up even when the first is ticked.
    ''' </summary>
    Private Function LearnMage() As Boolean
        If ( _
          Me.Check.GetItemCheckState(Me.Check.FindStringExact("NPC_TALENT_MAGE_1")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("NPC_TALENT_MAGE_2")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("NPC_TALENT_MAGE_3")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("NPC_TALENT_MAGE_4")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("NPC_TALENT_MAGE_5")) _
          Or Me.Check.GetItemCheckState(Me.Check.FindStringExact("NPC_TALENT_MAGE_6")) _
        ) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Ticks every item by index from 0 to Count - 1, and on an empty list the loop body never
    ''' runs. Afterwards every Learn predicate returns True and TextPart_Smith emits all thirteen
    ''' weapon blocks.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        For i As Integer = 0 To Me.Check.Items.Count - 1 Step 1
            Me.Check.SetItemChecked(i, True)
        Next
    End Sub

End Class
