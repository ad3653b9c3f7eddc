' Builds the teaching part of a game dialog script as text, one talent group at a time, for the
' NPC whose name is held in Npc. Each TextPart function takes the script built so far and appends
' its section only when the matching entries in the Check list are ticked. It then hands the
' result to the next part, so alchemy comes before thief talents and the text then passes to
' TextPart_Smith. Every section holds a menu function that clears the dialog's choices and adds
' one choice per ticked talent. Each choice has a handler that teaches the talent and calls the
' menu function again to rebuild it.
Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the alchemy section to T when LearnAlchemy() returns true and otherwise leaves T
    ''' unchanged; either way the result goes through TextPart_Thief, so callers get alchemy, thief
    ''' and later sections in one string. Each check-box name is tested twice, once for the menu
    ''' entry and once for its handler, so a ticked potion gets both and an unticked one gets
    ''' neither.
    ''' </summary>
    Private Function TextPart_Alchemy(ByVal T As String) As String
        If LearnAlchemy() Then


            ' Banner comment lines are written into the generated script itself, marking where the
            ' alchemy section starts.
            T &= "//*********************************************" & vbLf
            T &= "//    Alchemie" & vbLf
            T &= "//*********************************************" & vbLf

            ' The menu function first clears all choices of Dia_<Npc>_Teach and re-adds the back
            ' choice, so calling it again from a handler redraws the list from scratch instead of
            ' stacking duplicate entries.
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie ()" & vbLf
            T &= "{" & vbLf
            T &= "	Info_ClearChoices   (Dia_" & Npc & "_Teach);" & vbLf
            T &= "	Info_AddChoice      (Dia_" & Npc & "_Teach, DIALOG_BACK              , DIA_" & Npc & "_Teach_Half_BACK );" & vbLf
            T &= "	" & vbLf

            ' GetItemCheckState returns a CheckState, and CBool turns any non-zero value into
            ' True, so both Checked and Indeterminate count as ticked. FindStringExact returns -1
            ' when no item has exactly this text, and GetItemCheckState then throws
            ' ArgumentOutOfRangeException, so every name tested here must be an item of the list.
            If CBool(Check.GetItemCheckState(Check.FindStringExact("CHARGE_Innoseye"))) Then

                ' The generated test reads the player's alchemy flag when the script runs, so a
                ' potion already learned is left out of the menu even though it was ticked here;
                ' the tick only decides whether this code is written at all.
                T &= "	if ( PLAYER_TALENT_ALCHEMY[CHARGE_Innoseye] == FALSE)" & vbLf
                T &= "	{" & vbLf
                ' The last argument names the handler function emitted further down, so the ticked
                ' state that writes this entry must also write that handler.
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Auge aufladen"",   B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, CHARGE_Innoseye)), Dia_" & Npc & "_Teach_Alchemie_Charge_InnosEye);" & vbLf
                T &= "	};" & vbLf
            End If

            ' Example: with only POTION_Speed and POTION_Perm_STR ticked, the menu function gets
            ' the back choice and two guarded entries, and below it exactly two handlers are
            ' written, Dia_<Npc>_Teach_Alchemie_POTION_Speed and
            ' Dia_<Npc>_Teach_Alchemie_POTION_Perm_STR.
            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Speed"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Speed] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Trank der Geschwindigkeit""	 ,   B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Speed)), Dia_" & Npc & "_Teach_Alchemie_POTION_Speed);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_STR"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Perm_STR] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Elixier der Stärke""	    ,   B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Perm_STR)), Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_STR);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_DEX"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Perm_DEX] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Geschicklichkeitstrank""	    ,   B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Perm_DEX)), Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_DEX);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_Mana"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Perm_Mana] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Permanenter Manatrank""	 ,   B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Perm_Mana)), Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_Mana);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Mana_03"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Mana_03] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Manaelixier"", B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Mana_03)), Dia_" & Npc & "_Teach_Alchemie_POTION_Mana_03);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Mana_02"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Mana_02] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Manaextrakt"", B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Mana_02)), Dia_" & Npc & "_Teach_Alchemie_POTION_Mana_02);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Mana_01"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Mana_01] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Manaessenz"", B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Mana_01)), Dia_" & Npc & "_Teach_Alchemie_POTION_Mana_01);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Health_01"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Health_01] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Essenz der Heilung"", B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Health_01)), Dia_" & Npc & "_Teach_Alchemie_POTION_Health_01);      " & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Health_02"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Health_02] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Extrakt der Heilung"", B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Health_02)), Dia_" & Npc & "_Teach_Alchemie_POTION_Health_02);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Health_03"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Health_03] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Elixier der Heilung"", B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Health_03)), Dia_" & Npc & "_Teach_Alchemie_POTION_Health_03);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_Health"))) Then

                T &= "	if ( PLAYER_TALENT_ALCHEMY[POTION_Perm_Health] == FALSE)" & vbLf
                T &= "	{" & vbLf
                T &= "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString (""Permanenter Heiltrank"",   B_GetLearnCostTalent (other, NPC_TALENT_ALCHEMY, POTION_Perm_Health)), Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_Health);" & vbLf
                T &= "	};" & vbLf
            End If

            ' Closes the menu function; the handlers follow it, each guarded by the same check box
            ' as its menu entry.
            T &= "	" & vbLf
            T &= "};" & vbLf
            T &= vbLf


            ' Each handler teaches one potion through B_TeachPlayerTalentAlchemy for self and
            ' other, then calls the menu function. That call clears and re-adds the choices, and
            ' the re-added entries pass through their == FALSE tests again, so an entry stays only
            ' while its flag is FALSE.
            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Health_01"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Health_01 ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Health_01);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Health_02"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Health_02 ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Health_02);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Health_03"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Health_03 ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Health_03);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_Health"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_Health ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Perm_Health);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Mana_01"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Mana_01 ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Mana_01);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Mana_02"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Mana_02 ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Mana_02);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Mana_03"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Mana_03 ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Mana_03);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_Mana"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_Mana ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Perm_Mana);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Speed"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Speed ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Speed); " & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_STR"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_STR ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Perm_STR);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("POTION_Perm_DEX"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_POTION_Perm_DEX ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, POTION_Perm_DEX);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("CHARGE_Innoseye"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Alchemie_CHARGE_INNOSEYE ()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachPlayerTalentAlchemy (self, other, CHARGE_Innoseye);" & vbLf
                ' The flag is set in the generated text itself, and it is the value the menu's ==
                ' FALSE test reads, so the entry drops out when the next line rebuilds the menu.
                T &= "	PLAYER_TALENT_ALCHEMY[CHARGE_Innoseye] = TRUE;" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Alchemie ();" & vbLf
                T &= "};" & vbLf
            End If


            ' A blank line separates this section from whatever TextPart_Thief appends next.
            T &= vbLf
        End If
        ' The call happens whether or not alchemy was written, so the thief and later parts do not
        ' depend on LearnAlchemy().
        Return TextPart_Thief(T)
    End Function

    ''' <summary>
    ''' Appends the thief-talent section when at least one of the sneak, picklock or pickpocket
    ''' boxes is ticked, then passes the text on to TextPart_Smith. The layout mirrors the alchemy
    ''' part: a menu function Dia_&lt;Npc&gt;_Teach_Thief plus one handler per ticked talent, each
    ''' handler calling the menu again.
    ''' </summary>
    Private Function TextPart_Thief(ByVal T As String) As String
        ' Or, not OrElse, so all three lookups always run; each of the three names must therefore
        ' exist in the list even when an earlier one is already ticked, or GetItemCheckState
        ' throws on the -1 index.
        If (CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_SNEAK"))) Or CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKLOCK"))) Or CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKPOCKET")))) Then
            T &= "//*********************************************" & vbLf
            T &= "//    Diebestalente" & vbLf
            T &= "//*********************************************" & vbLf

            T &= "FUNC VOID Dia_" & Npc & "_Teach_Thief ()" & vbLf
            T &= "{" & vbLf
            ' As in the alchemy menu, clearing first lets the handlers call this function
            ' repeatedly without piling up choices.
            T &= "	Info_ClearChoices   (Dia_" & Npc & "_Teach);" & vbLf
            T &= "	Info_AddChoice      (Dia_" & Npc & "_Teach, DIALOG_BACK              , DIA_" & Npc & "_Teach_Half_BACK );" & vbLf
            T &= "	" & vbLf


            If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKPOCKET"))) Then

                ' When the script runs, the entry is offered only while the player's skill for
                ' this talent compares equal to FALSE; once learned, the handler's redraw leaves
                ' it out.
                T &= "	if Npc_GetTalentSkill (other, NPC_TALENT_PICKPOCKET) == FALSE{" & vbLf
                ' The cost is looked up with the fixed value 1 for all three thief talents, while
                ' the alchemy entries pass the potion constant instead.
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Taschendiebstahl""	 , B_GetLearnCostTalent(other, NPC_TALENT_PICKPOCKET, 1))        ,Dia_" & Npc & "_Teach_Thief_Pickpocket);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_SNEAK"))) Then

                T &= "	if Npc_GetTalentSkill (other, NPC_TALENT_SNEAK) == FALSE{" & vbLf
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Schleichen""  , B_GetLearnCostTalent(other, NPC_TALENT_SNEAK, 1))     ,Dia_" & Npc & "_Teach_Thief_Sneak);" & vbLf
                T &= "	};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKLOCK"))) Then

                T &= "	if Npc_GetTalentSkill (other, NPC_TALENT_PICKLOCK) == FALSE{" & vbLf
                T &= "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Schlösser knacken""	, B_GetLearnCostTalent(other, NPC_TALENT_PICKLOCK, 1))      ,Dia_" & Npc & "_Teach_Thief_Picklock);" & vbLf
                T &= "	};" & vbLf
            End If

            ' Closes the thief menu; its handlers follow directly without a blank line between.
            T &= "};" & vbLf

            If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKLOCK"))) Then

                ' Each thief handler calls B_TeachThiefTalent with the talent constant and then
                ' the menu function again, the same teach-then-redraw pattern as the alchemy
                ' handlers.
                T &= "FUNC VOID Dia_" & Npc & "_Teach_Thief_Picklock()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachThiefTalent (self, other, NPC_TALENT_PICKLOCK);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Thief();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_PICKPOCKET"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Thief_Pickpocket()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachThiefTalent (self, other, NPC_TALENT_PICKPOCKET); " & "   " & vbLf
                T &= "	Dia_" & Npc & "_Teach_Thief();" & vbLf
                T &= "};" & vbLf
            End If

            If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_SNEAK"))) Then

                T &= "FUNC VOID Dia_" & Npc & "_Teach_Thief_Sneak()" & vbLf
                T &= "{" & vbLf
                T &= "	B_TeachThiefTalent (self, other, NPC_TALENT_SNEAK);" & vbLf
                T &= "	Dia_" & Npc & "_Teach_Thief();" & vbLf
                T &= "};" & vbLf
            End If

            ' Blank line separating this section from the smith part.
            T &= vbLf
        End If

        ' The hand-off runs even when no thief box is ticked, so the smith part is appended after
        ' whatever this part wrote.
        Return TextPart_Smith(T)
    End Function
End Class
