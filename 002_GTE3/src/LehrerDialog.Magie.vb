' Appends the magic-teaching part of a generated dialog script to the text it is given, then hands
' the result on to TextPart_Addon. Two independent blocks can be written: magic circles when
' LearnMage() is true, and spell runes when LearnSpell() is true. Each generated menu entry and
' the handler function it names are written under the same checked item in Check, so a menu never
' names a handler that is absent from the output. Every generated name embeds the Npc value,
' including the Dia_<Npc>_Teach dialog whose choices these functions replace.
Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' T arrives as the text built so far and leaves extended. Strings are immutable and T is
    ''' passed ByVal, so each append builds a new string and the caller sees the result only through
    ''' the return value.
    ''' </summary>
    Private Function TextPart_Mage(ByVal T As String) As String
        ' The circle block is written only when LearnMage() is true. Nothing in the rune block
        ' refers to the Kreis functions, so skipping this block leaves the rune block complete on
        ' its own.
        If LearnMage() Then
            ' These lines are written into the output as a script comment banner. They are not
            ' comments in this program, and the trailing vbLf ends each output line with a bare
            ' line feed.
            T = T & "//*********************************************" & vbLf
            T = T & "//    Kreise" & vbLf
            T = T & "//*********************************************" & vbLf

            ' Generated circle menu. It clears the choices of Dia_<Npc>_Teach, adds a back choice,
            ' then adds the circle entries that fit the player's current level. Each Kreis_N
            ' handler below calls this function again, so the menu is rebuilt after every learning
            ' attempt.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreise ()" & vbLf
            T = T & "{" & vbLf
            ' Clearing first matters: Info_AddChoice only adds, so without this call the circle
            ' entries would be appended to whatever choices the teach dialog already showed.
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            ' The back choice points to DIA_<Npc>_Teach_Half_BACK rather than to a menu in this
            ' block. The per-circle rune menus further down go back to Teach_Spells instead.
            T = T & "	Info_AddChoice (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	    " & vbLf

            ' The If treats the check state as a Boolean, so only an unchecked item counts as
            ' false. Circle 1 is offered only while NPC_TALENT_MAGE is exactly 0, and each circle
            ' N tests for N-1, so at most one circle entry is ever shown. Example: at skill 2,
            ' only the circle 3 entry can appear. If NPC_TALENT_MAGE_3 is unchecked, the menu
            ' holds just the back choice.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_1")) Then
                T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) == 0) {" & vbLf
                ' B_BuildLearnString combines the label with the cost that B_GetLearnCostTalent
                ' returns for NPC_TALENT_MAGE at target level 1. Both are evaluated when the
                ' script runs, so the cost is not fixed here.
                T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (""1. Kreis der Magie lernen"", B_GetLearnCostTalent (other, NPC_TALENT_MAGE, 1)),Dia_" & Npc & "_Teach_Kreis_1);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Circle 2 needs skill exactly 1. A player at 0 with both MAGE_1 and MAGE_2 checked
            ' sees only the circle 1 entry, and sees circle 2 after learning circle 1.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_2")) Then
                T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) == 1) {" & vbLf
                T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (""2. Kreis der Magie lernen"", B_GetLearnCostTalent (other, NPC_TALENT_MAGE, 2)),Dia_" & Npc & "_Teach_Kreis_2);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Circle 3 needs skill exactly 2. Because every test is an equality, an unchecked
            ' middle circle blocks progress through this menu. With MAGE_3 unchecked, a player at
            ' 2 never sees circle 4 here.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_3")) Then
                T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) == 2) {" & vbLf
                T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (""3. Kreis der Magie lernen"", B_GetLearnCostTalent (other, NPC_TALENT_MAGE, 3)),Dia_" & Npc & "_Teach_Kreis_3);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Circle 4 needs skill exactly 3. The numbers in the label, in the cost call and in
            ' the handler name must all stay the target level, one above the tested skill.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_4")) Then
                T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) == 3) {" & vbLf
                T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (""4. Kreis der Magie lernen"", B_GetLearnCostTalent (other, NPC_TALENT_MAGE, 4)),Dia_" & Npc & "_Teach_Kreis_4);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Circle 5 needs skill exactly 4, following the same level-minus-one rule as the other
            ' circle entries.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_5")) Then
                T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) == 4) {" & vbLf
                T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (""5. Kreis der Magie lernen"", B_GetLearnCostTalent (other, NPC_TALENT_MAGE, 5)),Dia_" & Npc & "_Teach_Kreis_5);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Circle 6 is the highest level this menu handles. A player at skill 6 or more matches
            ' none of the tests and gets only the back choice.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_6")) Then
                T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) == 5) {   " & vbLf
                T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (""6. Kreis der Magie lernen"", B_GetLearnCostTalent (other, NPC_TALENT_MAGE, 6)),Dia_" & Npc & "_Teach_Kreis_6);" & vbLf
                T = T & "	};" & vbLf
            End If

            ' The circle menu function is closed here. Its handlers are written after it, in a
            ' separate pass over the same checkboxes.
            T = T & vbLf
            T = T & "};" & vbLf


            ' Each handler is written under exactly the same check as its menu entry above. Every
            ' Kreis_N named in the menu therefore exists in the output, and no handler is written
            ' for an unchecked circle.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_1")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreis_1 ()" & vbLf
                T = T & "{" & vbLf
                ' B_TeachMagicCircle is called as the condition of an if with an empty body. Its
                ' result changes nothing here, and the following line runs whether or not the
                ' learning succeeded.
                T = T & "	if B_TeachMagicCircle (self,other, 1){};" & vbLf
                ' Calling the menu function again rebuilds the choices from the player's level
                ' after the attempt. If learning raised the skill from 0 to 1, the circle 2 entry
                ' now replaces circle 1. If the skill is unchanged, the same entry appears again.
                T = T & "	Dia_" & Npc & "_Teach_Kreise();" & vbLf
                T = T & "};" & vbLf
            End If
            ' Same pattern for circle 2. Handler name, circle number passed to B_TeachMagicCircle
            ' and check name must agree with the menu entry for level 2.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_2")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreis_2 ()" & vbLf
                T = T & "{" & vbLf
                T = T & "	if B_TeachMagicCircle (self,other, 2){};" & vbLf
                T = T & "	Dia_" & Npc & "_Teach_Kreise();" & vbLf
                T = T & "};" & vbLf
            End If
            ' Circle 3 handler. It is written only if NPC_TALENT_MAGE_3 is checked, matching the
            ' menu entry that references it.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_3")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreis_3 ()" & vbLf
                T = T & "{" & vbLf
                T = T & "	if B_TeachMagicCircle (self,other, 3){};" & vbLf
                T = T & "	Dia_" & Npc & "_Teach_Kreise();" & vbLf
                T = T & "};" & vbLf
            End If
            ' Circle 4 handler, under the same check as its menu entry.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_4")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreis_4 ()" & vbLf
                T = T & "{" & vbLf
                T = T & "	if B_TeachMagicCircle (self,other, 4){};" & vbLf
                T = T & "	Dia_" & Npc & "_Teach_Kreise();" & vbLf
                T = T & "};" & vbLf
            End If
            ' Circle 5 handler, under the same check as its menu entry.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_5")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreis_5 ()" & vbLf
                T = T & "{" & vbLf
                T = T & "	if B_TeachMagicCircle (self,other, 5){};" & vbLf
                T = T & "	Dia_" & Npc & "_Teach_Kreise();" & vbLf
                T = T & "};" & vbLf
            End If
            ' Circle 6 handler. After learning, the rebuilt menu shows no circle entry, since no
            ' test matches skill 6.
            If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_MAGE_6")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Kreis_6 ()" & vbLf
                T = T & "{" & vbLf
                T = T & "	if B_TeachMagicCircle (self,other, 6){};" & vbLf
                T = T & "	Dia_" & Npc & "_Teach_Kreise();" & vbLf
                T = T & "};" & vbLf
            End If
            ' An empty output line separates the circle block from the rune block when both are
            ' written.
            T = T & vbLf
        End If

        ' The rune block does not depend on LearnMage(). It can be written when the circle block
        ' is not, and its menus test the player's circle level at run time rather than the circle
        ' checkboxes.
        If LearnSpell() Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    Runen" & vbLf
            T = T & "//*********************************************" & vbLf


            ' Generated rune dispatcher. It clears the teach dialog, adds a back choice and offers
            ' one entry per circle the player has reached. Each entry opens a per-circle menu of
            ' learnable runes.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            ' Like the circle menu, this back choice leads to DIA_<Npc>_Teach_Half_BACK, so
            ' leaving the rune list returns to the same place as leaving the circle list.
            T = T & "	Info_AddChoice (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf

            T = T & "	" & vbLf

            ' Entries are added from circle 6 down to 1 with >= tests, so a player at skill 3 gets
            ' the circle 3, 2 and 1 entries, and one at skill 0 gets only the back choice. No
            ' checkbox guards these six entries, so a circle whose spells are all unchecked still
            ' appears and opens a menu holding only a back choice.
            T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 6){" & vbLf
            T = T & "	    Info_AddChoice (Dia_" & Npc & "_Teach,""Runen 6. Kreis"",Dia_" & Npc & "_Teach_Spells_6);" & vbLf
            T = T & "	};" & vbLf
            ' A skill above 6 still passes every test, so all six circle entries are offered.
            T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 5){" & vbLf
            T = T & "	    Info_AddChoice (Dia_" & Npc & "_Teach,""Runen 5. Kreis"",Dia_" & Npc & "_Teach_Spells_5);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 4){" & vbLf
            T = T & "	    Info_AddChoice (Dia_" & Npc & "_Teach,""Runen 4. Kreis"",Dia_" & Npc & "_Teach_Spells_4);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 3){" & vbLf
            T = T & "	    Info_AddChoice (Dia_" & Npc & "_Teach,""Runen 3. Kreis"",Dia_" & Npc & "_Teach_Spells_3);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 2){" & vbLf
            T = T & "	    Info_AddChoice (Dia_" & Npc & "_Teach,""Runen 2. Kreis"",Dia_" & Npc & "_Teach_Spells_2);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (Npc_GetTalentSkill (other, NPC_TALENT_MAGE) >= 1){" & vbLf
            T = T & "	    Info_AddChoice (Dia_" & Npc & "_Teach,""Runen 1. Kreis"",Dia_" & Npc & "_Teach_Spells_1);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	" & vbLf
            T = T & "};" & vbLf
            ' From here on, the six per-circle menus are written unconditionally. Only the rune
            ' entries inside them depend on Check.
            T = T & "//**********************************************************" & vbLf
            T = T & "// Erster Kreis " & vbLf
            T = T & "//**********************************************************" & vbLf
            ' The circle 1 rune menu. It follows the same clear, back, add sequence as the
            ' dispatcher.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_1 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            ' This back choice returns to Dia_<Npc>_Teach_Spells, one level up, instead of leaving
            ' the rune section.
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach, DIALOG_BACK, Dia_" & Npc & "_Teach_Spells);" & vbLf
            T = T & "	" & vbLf
            ' A rune entry is written only when its item is checked in Check. The checked items
            ' are looked up by their text, so each quoted name must match an entry in that list.
            ' At run time, the entry shows only while PLAYER_TALENT_RUNES for that spell is FALSE,
            ' so a learned rune drops out of the list.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonGoblinSkeleton")) Then
                T = T & "	if  (PLAYER_TALENT_RUNES [SPL_SummonGoblinSkeleton] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                ' The label comes from the NAME_ constant of the spell. The cost comes from
                ' B_GetLearnCostTalent with NPC_TALENT_RUNES and the spell id as third argument,
                ' where the circle menu passes a level.
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_SummonGoblinSkeleton, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_SummonGoblinSkeleton)) ,Dia_" & Npc & "_Teach_Spells_SummonGoblinSkeleton);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' LightHeal follows the same pattern. The handler name suffix must match the function
            ' written for it in the handler section below.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_LightHeal")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_LightHeal] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_LightHeal, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_LightHeal)) ,Dia_" & Npc & "_Teach_Spells_LightHeal);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Zap entry, guarded by its own check and by its PLAYER_TALENT_RUNES slot.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Zap")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Zap] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Zap, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Zap)) ,Dia_" & Npc & "_Teach_Spells_Zap);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Firebolt entry. Which circle a spell belongs to is decided only by placing its block
            ' inside this function.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Firebolt")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Firebolt] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Firebolt, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Firebolt)) ,Dia_" & Npc & "_Teach_Spells_Firebolt);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' The check name here is written in upper case as SPL_LIGHT, and the same spelling is
            ' used for its handler check below.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_LIGHT")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_LIGHT] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_LIGHT, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_LIGHT)) ,Dia_" & Npc & "_Teach_Spells_LIGHT);" & vbLf
                T = T & "	};" & vbLf
            End If

            ' Closes the circle 1 menu. A circle with every spell unchecked still produces this
            ' function with only the clear and back lines.
            T = T & "};" & vbLf
            T = T & vbLf
            T = T & "//**********************************************************" & vbLf
            T = T & "// Zweiter Kreis " & vbLf
            T = T & "//--------------------------" & vbLf
            T = T & "//**********************************************************" & vbLf
            ' The circle 2 rune menu is written unconditionally, like all six per-circle menus, so
            ' the dispatcher entry that opens it always resolves.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_2()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach, DIALOG_BACK, Dia_" & Npc & "_Teach_Spells);" & vbLf
            T = T & "	" & vbLf
            ' InstantFireball is offered in circle 2. Moving a spell to another circle means
            ' moving this block into that circle's function. The handler block below does not need
            ' to move.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_InstantFireball")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_InstantFireball] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_InstantFireball, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_InstantFireball)) ,Dia_" & Npc & "_Teach_Spells_InstantFireball);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Icebolt entry, using the same guard and cost call as the other runes.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Icebolt")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Icebolt] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Icebolt, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Icebolt)) ,Dia_" & Npc & "_Teach_Spells_Icebolt);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' SummonWolf entry for circle 2.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonWolf")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_SummonWolf] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_SummonWolf, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_SummonWolf)) ,Dia_" & Npc & "_Teach_Spells_SummonWolf);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' SPL_WINDFIST keeps its upper-case spelling in the check name, the spell constant and
            ' the handler suffix. All three must change together.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_WINDFIST")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_WINDFIST] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_WINDFIST, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_WINDFIST)) ,Dia_" & Npc & "_Teach_Spells_WINDFIST);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Sleep is the last circle 2 entry. The order of these blocks is the order in which
            ' Info_AddChoice is called.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Sleep")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Sleep] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Sleep, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Sleep)) ,Dia_" & Npc & "_Teach_Spells_Sleep);" & vbLf
                T = T & "	};" & vbLf
            End If

            ' Closes circle 2. No blank output line follows here, unlike after circle 1; this only
            ' affects the layout of the generated text.
            T = T & "};" & vbLf
            T = T & "//**********************************************************" & vbLf
            T = T & "// Dritter Kreis " & vbLf
            T = T & "//--------------------------" & vbLf
            T = T & "//**********************************************************" & vbLf
            ' The circle 3 rune menu, reached from the dispatcher entry that needs skill of at
            ' least 3.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_3()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach, DIALOG_BACK, Dia_" & Npc & "_Teach_Spells);" & vbLf
            T = T & "	" & vbLf
            ' MediumHeal entry for circle 3.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_MediumHeal")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_MediumHeal] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_MediumHeal, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_MediumHeal)) ,Dia_" & Npc & "_Teach_Spells_MediumHeal);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' The menu label and learning state use SPL_ChargeZap, but the handler is called
            ' Dia_<Npc>_Teach_Spells_ThunderBall. The handler written further down uses the same
            ' name under the same check, so the two strings must be renamed together.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_ChargeZap")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_ChargeZap] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_ChargeZap, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_ChargeZap)) ,Dia_" & Npc & "_Teach_Spells_ThunderBall);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Firestorm entry for circle 3.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Firestorm")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Firestorm] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Firestorm, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Firestorm)) ,Dia_" & Npc & "_Teach_Spells_Firestorm);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' SummonSkeleton entry for circle 3.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonSkeleton")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_SummonSkeleton] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_SummonSkeleton, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_SummonSkeleton)) ,Dia_" & Npc & "_Teach_Spells_SummonSkeleton);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Fear entry for circle 3.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Fear")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Fear] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Fear, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Fear)) ,Dia_" & Npc & "_Teach_Spells_Fear);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' IceCube entry, the last for circle 3.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_IceCube")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_IceCube] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_IceCube, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_IceCube)) ,Dia_" & Npc & "_Teach_Spells_IceCube);" & vbLf
                T = T & "	};" & vbLf
            End If
            T = T & "};" & vbLf
            T = T & vbLf
            T = T & "//**********************************************************" & vbLf
            T = T & "// Vierter Kreis " & vbLf
            T = T & "//--------------------------" & vbLf
            T = T & "//**********************************************************" & vbLf
            ' The circle 4 rune menu. Its two blank output lines only affect layout.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_4()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach, DIALOG_BACK, Dia_" & Npc & "_Teach_Spells);" & vbLf
            T = T & "	" & vbLf
            T = T & "	" & vbLf
            ' SummonGolem entry for circle 4.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonGolem")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_SummonGolem] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_SummonGolem, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_SummonGolem)) ,Dia_" & Npc & "_Teach_Spells_SummonGolem);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' DestroyUndead entry for circle 4.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_DestroyUndead")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_DestroyUndead] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_DestroyUndead, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_DestroyUndead)) ,Dia_" & Npc & "_Teach_Spells_DestroyUndead);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' LightningFlash entry for circle 4.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_LightningFlash")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_LightningFlash] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_LightningFlash, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_LightningFlash)) ,Dia_" & Npc & "_Teach_Spells_LightningFlash);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' ChargeFireball entry, the last for circle 4.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_ChargeFireball")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_ChargeFireball] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_ChargeFireball, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_ChargeFireball)) ,Dia_" & Npc & "_Teach_Spells_ChargeFireball);" & vbLf
                T = T & "	};" & vbLf
            End If
            T = T & "};" & vbLf
            T = T & "//**********************************************************" & vbLf
            T = T & "// Fünfter Kreis " & vbLf
            T = T & "//--------------------------" & vbLf
            T = T & "//**********************************************************" & vbLf
            ' The circle 5 rune menu, opened from the dispatcher once skill is at least 5.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_5()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach, DIALOG_BACK, Dia_" & Npc & "_Teach_Spells);" & vbLf
            T = T & "	" & vbLf
            T = T & "	" & vbLf
            ' IceWave entry for circle 5.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_IceWave")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_IceWave] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_IceWave, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_IceWave)) ,Dia_" & Npc & "_Teach_Spells_IceWave);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' SummonDemon entry for circle 5.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonDemon")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_SummonDemon] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_SummonDemon, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_SummonDemon)) ,Dia_" & Npc & "_Teach_Spells_SummonDemon);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' FullHeal entry for circle 5.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_FullHeal")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_FullHeal] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_FullHeal, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_FullHeal)) ,Dia_" & Npc & "_Teach_Spells_FullHeal);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' Pyrokinesis entry, the last for circle 5.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Pyrokinesis")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Pyrokinesis] == FALSE) " & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Pyrokinesis, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Pyrokinesis)) ,Dia_" & Npc & "_Teach_Spells_Pyrokinesis);" & vbLf
                T = T & "	};" & vbLf
            End If

            T = T & "};" & vbLf
            T = T & "//**********************************************************" & vbLf
            T = T & "// Sechster Kreis " & vbLf
            T = T & "//--------------------------" & vbLf
            T = T & "//**********************************************************" & vbLf
            ' The circle 6 rune menu, the highest circle the dispatcher offers.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_6()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach, DIALOG_BACK, Dia_" & Npc & "_Teach_Spells);" & vbLf
            T = T & "	" & vbLf

            ' Firerain entry for circle 6.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Firerain")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Firerain] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Firerain, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Firerain)) ,Dia_" & Npc & "_Teach_Spells_Firerain);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' BreathOfDeath entry for circle 6.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_BreathOfDeath")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_BreathOfDeath] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_BreathOfDeath, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_BreathOfDeath)) ,Dia_" & Npc & "_Teach_Spells_BreathOfDeath);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' MassDeath entry for circle 6.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_MassDeath")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_MassDeath] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_MassDeath, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_MassDeath)) ,Dia_" & Npc & "_Teach_Spells_MassDeath);" & vbLf
                T = T & "	};" & vbLf
            End If
            ' ArmyOfDarkness entry for circle 6.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_ArmyOfDarkness")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_ArmyOfDarkness] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_ArmyOfDarkness, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_ArmyOfDarkness)) ,Dia_" & Npc & "_Teach_Spells_ArmyOfDarkness);" & vbLf
                T = T & "	};" & vbLf
            End If

            ' Shrink is placed in circle 6, so it can be learned only after the dispatcher shows
            ' the circle 6 entry.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Shrink")) Then
                T = T & "	if (PLAYER_TALENT_RUNES [SPL_Shrink] == FALSE)" & vbLf
                T = T & "	{" & vbLf
                T = T & "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_SPL_Shrink, B_GetLearnCostTalent (other, NPC_TALENT_RUNES, SPL_Shrink)) ,Dia_" & Npc & "_Teach_Spells_Shrink);" & vbLf
                T = T & "	};" & vbLf
            End If

            ' Closes the last per-circle menu. All rune handlers are written after this point.
            T = T & "};" & vbLf

            ' Rune handlers follow. Each is written under the same check as its menu entry, so
            ' every handler name used above exists in the output. Their order here differs from
            ' the menus, and each block depends only on its own check.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_LIGHT")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_LIGHT()" & vbLf
                T = T & "{" & vbLf
                ' The generated handler only calls B_TeachPlayerTalentRunes with self, other and
                ' the spell id. Unlike the circle handlers, it does not call a menu function
                ' afterwards.
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_LIGHT);  " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Firebolt")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Firebolt()" & vbLf
                T = T & "{" & vbLf
                ' The spell id passed here must be the same constant the menu entry used in its
                ' PLAYER_TALENT_RUNES test and cost call.
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Firebolt);   " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Zap")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Zap()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Zap);    " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_LightHeal")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_LightHeal()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_LightHeal);  " & vbLf
                T = T & "};" & vbLf
            End If
            ' SummonGoblinSkeleton is listed first in the circle 1 menu but after the other circle
            ' 1 handlers here. Order in this section does not depend on the menus.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonGoblinSkeleton")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_SummonGoblinSkeleton()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_SummonGoblinSkeleton);   " & vbLf
                T = T & "};" & vbLf
            End If
            ' Circle 2 handlers start here, in the order InstantFireball, Icebolt, SummonWolf,
            ' WINDFIST, Sleep.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_InstantFireball")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_InstantFireball()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_InstantFireball);    " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Icebolt")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Icebolt()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Icebolt);    " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonWolf")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_SummonWolf()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_SummonWolf); " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_WINDFIST")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_WINDFIST()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_WINDFIST);   " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Sleep")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Sleep()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Sleep);  " & vbLf
                T = T & "};" & vbLf
            End If
            ' MediumHeal handler. The circle 3 and 4 handlers are interleaved in this section,
            ' unlike in the menus.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_MediumHeal")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_MediumHeal()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_MediumHeal); " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_LightningFlash")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_LightningFlash()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_LightningFlash); " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_ChargeFireball")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_ChargeFireball()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_ChargeFireball); " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonSkeleton")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_SummonSkeleton()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_SummonSkeleton); " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Fear")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Fear()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Fear);   " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_IceCube")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_IceCube()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_IceCube);    " & vbLf
                T = T & "};" & vbLf
            End If
            ' This is the handler named ThunderBall that the SPL_ChargeZap menu entry calls. It
            ' teaches SPL_ChargeZap, so the rune learned matches the label shown.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_ChargeZap")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_ThunderBall()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_ChargeZap);      " & vbLf
                T = T & "};" & vbLf
            End If
            ' SummonGolem handler, under the same check as its circle 4 entry.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonGolem")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_SummonGolem()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_SummonGolem);        " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_DestroyUndead")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_DestroyUndead()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_DestroyUndead);      " & vbLf
                T = T & "};" & vbLf
            End If
            ' Pyrokinesis handler, placed among the circle 4 handlers here although its menu entry
            ' is in circle 5.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Pyrokinesis")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Pyrokinesis()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Pyrokinesis);        " & vbLf
                T = T & "};" & vbLf
            End If
            ' Firestorm handler, placed after the circle 4 and 5 blocks although its menu entry is
            ' in circle 3.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Firestorm")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Firestorm()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Firestorm);  " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_IceWave")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_IceWave()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_IceWave);    " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_SummonDemon")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_SummonDemon()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_SummonDemon);    " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_FullHeal")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_FullHeal()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_FullHeal);   " & vbLf
                T = T & "};" & vbLf
            End If
            ' Circle 6 handlers follow, in the same order as their menu entries.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Firerain")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Firerain()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Firerain);   " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_BreathOfDeath")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_BreathOfDeath()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_BreathOfDeath);  " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_MassDeath")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_MassDeath()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_MassDeath);  " & vbLf
                T = T & "};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("SPL_ArmyOfDarkness")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_ArmyOfDarkness()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_ArmyOfDarkness); " & vbLf
                T = T & "};" & vbLf
            End If
            ' Shrink handler, the last rune handler. It matches the final circle 6 menu entry.
            If Check.GetItemCheckState(Check.FindStringExact("SPL_Shrink")) Then
                T = T & "FUNC VOID Dia_" & Npc & "_Teach_Spells_Shrink()" & vbLf
                T = T & "{" & vbLf
                T = T & "	B_TeachPlayerTalentRunes (self, other, SPL_Shrink); " & vbLf
                T = T & "};" & vbLf
            End If
            ' An empty output line ends the rune block, so the text appended next starts on a
            ' fresh line.
            T = T & vbLf
        End If
        ' TextPart_Addon receives T whether or not either block was written. Its return value is
        ' this method's result, so the next part of the script is always appended after the magic
        ' part.
        Return TextPart_Addon(T)
    End Function
End Class
