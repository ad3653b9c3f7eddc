Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends the script for every ticked attribute and fight skill to T in a fixed order:
    ''' strength, dexterity, mana, one-hand, two-hand, bow, crossbow. It then hands the result to
    ''' TextPart_Mage, so the mage part always comes after these blocks. With nothing ticked, T
    ''' passes through unchanged. Every generated line ends in vbLf alone, not vbCrLf. Npc is pasted
    ''' straight into identifiers, so it must be a fragment the script language accepts in a name,
    ''' without spaces or punctuation.
    ''' </summary>
    Private Function TextPart_Atr(ByVal T As String) As String


        ' FindStringExact returns -1 when no item matches, and GetItemCheckState then throws
        ' ArgumentOutOfRangeException. So the list must hold an item whose text is exactly
        ' ATR_STRENGTH (the match ignores case). CBool turns any non-zero CheckState into True, so
        ' an Indeterminate item counts as ticked just like a Checked one.
        If CBool(Check.GetItemCheckState(Check.FindStringExact("ATR_STRENGTH"))) Then
            ' Each block opens with a banner of script comments. It has no effect when the script
            ' runs and only divides the output by topic, so the banner text can change freely.
            T = T & "//*********************************************" & vbLf
            T = T & "//    Stärke" & vbLf
            T = T & "//*********************************************" & vbLf

            ' The menu function's name is Dia_ plus Npc plus _Teach_STR. With Npc set to Guard1
            ' this gives Dia_Guard1_Teach_STR. Each step function below calls this exact name to
            ' return to the menu, so any change here must be repeated in all four of them.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_STR ()" & vbLf
            T = T & "{" & vbLf
            ' The menu is rebuilt from scratch each time because every step function calls it
            ' again. Without the clear, the back and step choices would pile up with each
            ' purchase.
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            ' The back choice is added unconditionally, so the menu is never empty, even when the
            ' value has reached its maximum and every step below is hidden.
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            ' This writes a line holding only a tab. It only spaces out the generated source and
            ' changes nothing in the script's behaviour.
            T = T & "	" & vbLf

            ' A step is offered only if it cannot push the value past the maximum: value + n <=
            ' max, written as value <= max - n. With a maximum of 100 and strength 85, +20 is
            ' hidden (85 > 80) while +10, +5 and +1 appear. At 100 only the back choice is left.
            T = T & "	if (other.attribute[ATR_STRENGTH] <= Dia_" & Npc & "_Teach_Strength_max - 20) {" & vbLf

            ' The shown price is the one-point cost times the step size, taken when the menu is
            ' built. At a one-point cost of 5, this label shows 100. Because the menu is rebuilt
            ' after every purchase, prices are read again against the new value.
            T = T & "		 Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Stärke + 20""	    , B_GetLearnCostAttribute(other, ATR_STRENGTH)*20)      ,Dia_" & Npc & "_Teach_STR_20);" & vbLf
            ' Each guard is a separate if, not an else-if, so every step that still fits is added.
            ' The guards are nested: value <= max - 20 implies value <= max - 10, and so on. The
            ' steps shown are therefore always +1 alone, or +1 and +5, or +1 to +10, or all four.
            T = T & "	};" & vbLf
            ' With a maximum of 100 and strength 90, this guard is 90 <= 90, which is true, so +10
            ' still appears. At 91 it is hidden, because it would reach 101.
            T = T & "	if (other.attribute[ATR_STRENGTH] <= Dia_" & Npc & "_Teach_Strength_max - 10) {" & vbLf
            T = T & "		 Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Stärke + 10""	    , B_GetLearnCostAttribute(other, ATR_STRENGTH)*10)      ,Dia_" & Npc & "_Teach_STR_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.attribute[ATR_STRENGTH] <= Dia_" & Npc & "_Teach_Strength_max - 5) {" & vbLf
            ' The tabs and spaces after the closing quote of each label lie outside the quoted
            ' text. They only line up the generated source and never reach the label the player
            ' sees.
            T = T & "		 Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Stärke + 5""		      , B_GetLearnCostAttribute(other, ATR_STRENGTH)*5)       ,Dia_" & Npc & "_Teach_STR_5);" & vbLf
            T = T & "	};" & vbLf
            ' Because value <= max - 1 is the same as value < max, this last guard shows +1 while
            ' the value is below the maximum. Once the value is at the maximum, only the back
            ' choice is left.
            T = T & "	if (other.attribute[ATR_STRENGTH] <= Dia_" & Npc & "_Teach_Strength_max - 1) {" & vbLf
            ' The +1 step passes the one-point cost without a multiplier, which is the same
            ' formula as the other steps with n = 1.
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Stärke + 1""	         , B_GetLearnCostAttribute(other, ATR_STRENGTH))         ,Dia_" & Npc & "_Teach_STR_1);" & vbLf
            T = T & "	};" & vbLf


            ' This closes the menu function. The step functions that follow are separate top-level
            ' functions, not nested inside it, and each one is named by one of the four
            ' Info_AddChoice calls above.
            T = T & "};" & vbLf
            ' One function per step. Each passes its step size and the same maximum used in the
            ' menu's guard to B_TeachAttributePoints, then reopens the menu so the guards and
            ' prices are evaluated against the new value. The step sizes here must match the four
            ' guards and choice targets above, or a choice would name a function that is never
            ' generated.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_STR_1 ()" & vbLf
            T = T & "{" & vbLf

            ' The same Dia_<Npc>_Teach_Strength_max that gates the menu is passed as the limit
            ' here. Keeping one name for both stops the menu from offering a step that the
            ' teaching call is told not to allow.
            T = T & "	B_TeachAttributePoints (self, other, ATR_STRENGTH, 1, Dia_" & Npc & "_Teach_Strength_max);" & vbLf

            ' Calling the menu again keeps the player in the strength menu after buying. Without
            ' it, the choice list would still show the steps and prices from before the purchase.
            T = T & "	Dia_" & Npc & "_Teach_STR ();" & vbLf
            T = T & "};" & vbLf
            ' The +5 function has the same shape as +1; only the step number in the teaching call
            ' differs. The label string, the guard offset and this number must all say 5 for the
            ' choice to match what is taught.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_STR_5 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachAttributePoints (self, other, ATR_STRENGTH, 5, Dia_" & Npc & "_Teach_Strength_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_STR ();" & vbLf
            T = T & "};" & vbLf

            ' This is the +10 step. The suffix _10 in its name must be the same as the choice
            ' target in the menu guard for +10.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_STR_10 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachAttributePoints (self, other, ATR_STRENGTH, 10, Dia_" & Npc & "_Teach_Strength_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_STR ();" & vbLf
            T = T & "};" & vbLf

            ' This is the +20 step, the largest. It is offered only while the value is at least 20
            ' below the maximum. With a maximum of 100, that means strength 80 or less.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_STR_20 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachAttributePoints (self, other, ATR_STRENGTH, 20, Dia_" & Npc & "_Teach_Strength_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_STR ();" & vbLf
            T = T & "};" & vbLf

            ' A bare line feed leaves an empty line after the block, so the next block's banner
            ' starts apart from it in the output.
            T = T & vbLf
        End If

        '------------------------------------------------------------------------------------------------------------------------------------------

        If CBool(Check.GetItemCheckState(Check.FindStringExact("ATR_DEXTERITY"))) Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    Geschick" & vbLf
            T = T & "//*********************************************" & vbLf

            ' The menu function is Dia_<Npc>_Teach_DEX. All four DEX step functions call it again
            ' after teaching, so that the guards are checked against the raised dexterity.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_DEX ()" & vbLf
            T = T & "{" & vbLf
            ' The same shared choice menu, Dia_<Npc>_Teach, is cleared here as in every other
            ' block. Only one topic's choices are on screen at a time.
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	" & vbLf

            ' Take a dexterity maximum of 80 and dexterity 65. This guard is 65 <= 60, which is
            ' false, so +20 is hidden. The +10 guard (65 <= 70), the +5 guard (65 <= 75) and the
            ' +1 guard (65 <= 79) all pass.
            T = T & "	if (other.attribute[ATR_DEXTERITY] <= Dia_" & Npc & "_Teach_Dexterity_max - 20) {" & vbLf
            ' The price is the one-point cost from B_GetLearnCostAttribute for ATR_DEXTERITY,
            ' times 20. A one-point cost of 2 would show 40.
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Geschick + 20"", B_GetLearnCostAttribute(other, ATR_DEXTERITY)*20),Dia_" & Npc & "_Teach_DEX_20);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.attribute[ATR_DEXTERITY] <= Dia_" & Npc & "_Teach_Dexterity_max - 10) {" & vbLf
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Geschick + 10"", B_GetLearnCostAttribute(other, ATR_DEXTERITY)*10),Dia_" & Npc & "_Teach_DEX_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.attribute[ATR_DEXTERITY] <= Dia_" & Npc & "_Teach_Dexterity_max - 5) {" & vbLf
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Geschick + 5"", B_GetLearnCostAttribute(other, ATR_DEXTERITY)*5),Dia_" & Npc & "_Teach_DEX_5);" & vbLf
            T = T & "	};" & vbLf
            ' The +1 guard shows the choice while dexterity is below its maximum. Its label passes
            ' the one-point cost unmultiplied, which is the same as multiplying by 1.
            T = T & "	if (other.attribute[ATR_DEXTERITY] <= Dia_" & Npc & "_Teach_Dexterity_max - 1) {" & vbLf
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Geschick + 1"", B_GetLearnCostAttribute(other, ATR_DEXTERITY)),Dia_" & Npc & "_Teach_DEX_1);" & vbLf
            T = T & "	};" & vbLf


            ' This closes Dia_<Npc>_Teach_DEX. Unlike the fight-skill menus further down, the
            ' attribute menus emit no empty line before the closing brace.
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_DEX_1 ()" & vbLf
            T = T & "{" & vbLf

            ' The teaching call gets ATR_DEXTERITY, the step size and the dexterity maximum, in
            ' the same argument order as the strength steps.
            T = T & "	B_TeachAttributePoints (self, other, ATR_DEXTERITY, 1, Dia_" & Npc & "_Teach_Dexterity_max);" & vbLf

            ' Reopening the DEX menu after teaching re-checks the four guards. For example, with a
            ' maximum of 80, buying +10 at 65 brings dexterity to 75. Then only +5 (75 <= 75) and
            ' +1 remain.
            T = T & "	Dia_" & Npc & "_Teach_DEX ();" & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_DEX_5 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +5 dexterity step. Its number must match the +5 label and guard offset
            ' in Dia_<Npc>_Teach_DEX.
            T = T & "	B_TeachAttributePoints (self, other, ATR_DEXTERITY, 5, Dia_" & Npc & "_Teach_Dexterity_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_DEX ();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_DEX_10 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +10 dexterity step, reached from the choice the menu adds while
            ' dexterity is at least 10 below its maximum.
            T = T & "	B_TeachAttributePoints (self, other, ATR_DEXTERITY, 10, Dia_" & Npc & "_Teach_Dexterity_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_DEX ();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_DEX_20 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +20 dexterity step, offered only while dexterity is at least 20 below
            ' Dia_<Npc>_Teach_Dexterity_max.
            T = T & "	B_TeachAttributePoints (self, other, ATR_DEXTERITY, 20, Dia_" & Npc & "_Teach_Dexterity_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_DEX ();" & vbLf
            T = T & "};" & vbLf

            ' An empty line separates the dexterity block from whatever block follows.
            T = T & vbLf

        End If
        '--------------------------------------------------------------------------------------------------------------------------------------------
        If CBool(Check.GetItemCheckState(Check.FindStringExact("ATR_MANA"))) Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    Mana" & vbLf
            T = T & "//*********************************************" & vbLf

            ' Mana menu. The list item is named ATR_MANA, but the generated code reads and raises
            ' ATR_MANA_MAX and compares it with Dia_<Npc>_Teach_Mana_max.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_MANA ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	" & vbLf

            ' Take a mana maximum of 50 and ATR_MANA_MAX of 42. The +20 guard (42 <= 30) and the
            ' +10 guard (42 <= 40) fail. The +5 guard (42 <= 45) and the +1 guard (42 <= 49) pass,
            ' so two steps plus back are shown.
            T = T & "	if (other.attribute[ATR_MANA_MAX] <= Dia_" & Npc & "_Teach_Mana_max - 20) {" & vbLf
            ' The mana price uses B_GetLearnCostAttribute with ATR_MANA_MAX, the same index the
            ' guard reads, times the step size.
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Mana + 20"", B_GetLearnCostAttribute(other, ATR_MANA_MAX)*20),Dia_" & Npc & "_Teach_MANA_20);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.attribute[ATR_MANA_MAX] <= Dia_" & Npc & "_Teach_Mana_max - 10) {" & vbLf
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Mana + 10"", B_GetLearnCostAttribute(other, ATR_MANA_MAX)*10),Dia_" & Npc & "_Teach_MANA_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.attribute[ATR_MANA_MAX] <= Dia_" & Npc & "_Teach_Mana_max - 5) {" & vbLf
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Mana + 5"", B_GetLearnCostAttribute(other, ATR_MANA_MAX)*5),Dia_" & Npc & "_Teach_MANA_5);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.attribute[ATR_MANA_MAX] <= Dia_" & Npc & "_Teach_Mana_max - 1) {" & vbLf
            T = T & "	    Info_AddChoice    (Dia_" & Npc & "_Teach, B_BuildLearnString(""Mana + 1"", B_GetLearnCostAttribute(other, ATR_MANA_MAX)),Dia_" & Npc & "_Teach_MANA_1);" & vbLf
            T = T & "	};" & vbLf

            ' This closes Dia_<Npc>_Teach_MANA. The four step functions that follow share its
            ' naming stem, Dia_<Npc>_Teach_MANA_.
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_MANA_1 ()" & vbLf
            T = T & "{" & vbLf

            ' Mana steps raise ATR_MANA_MAX, with Dia_<Npc>_Teach_Mana_max as the limit. This is
            ' the same pair that the menu guards compare.
            T = T & "	B_TeachAttributePoints (self, other, ATR_MANA_MAX, 1, Dia_" & Npc & "_Teach_Mana_max);" & vbLf

            ' Returning to the MANA menu shows the choices again against the raised value. When
            ' the maximum is reached, only back remains.
            T = T & "	Dia_" & Npc & "_Teach_MANA ();" & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_MANA_5 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachAttributePoints (self, other, ATR_MANA_MAX, 5, Dia_" & Npc & "_Teach_Mana_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_MANA ();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_MANA_10 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +10 mana step. Its number, the guard offset 10 and the label Mana + 10
            ' go together.
            T = T & "	B_TeachAttributePoints (self, other, ATR_MANA_MAX, 10, Dia_" & Npc & "_Teach_Mana_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_MANA ();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_MANA_20 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachAttributePoints (self, other, ATR_MANA_MAX, 20, Dia_" & Npc & "_Teach_Mana_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_MANA ();" & vbLf
            T = T & "};" & vbLf
            ' An empty line closes the mana block in the output.
            T = T & vbLf
        End If
        '----------------------------------------------------------------------------------------------------------------------------------------------
        If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_1H"))) Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    1h" & vbLf
            T = T & "//*********************************************" & vbLf

            ' The fight skills follow the same menu-plus-steps pattern as the attributes. Here the
            ' guard compares other.HitChance for the talent instead of an attribute, and the steps
            ' call B_TeachFightTalentPercent.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_1H ()" & vbLf
            ' The 1h menu clears and refills the same Dia_<Npc>_Teach menu that the attribute
            ' menus use, with the same back target.
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	" & vbLf

            ' Take a 1h maximum of 60 and a 1h HitChance of 45. This guard is 45 <= 40, which is
            ' false, so +20 is hidden. The +10 guard (45 <= 50), the +5 guard (45 <= 55) and the
            ' +1 guard (45 <= 59) pass.
            T = T & "	if (other.HitChance[NPC_TALENT_1H] <= Dia_" & Npc & "_Teach_1h_max - 20){" & vbLf
            ' The talent price comes from B_GetLearnCostTalent with a fixed third argument of 1,
            ' multiplied by the step size as with the attributes. A one-point cost of 3 gives 60
            ' for +20, 30 for +10, 15 for +5 and 3 for +1.
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Einhand-Waffen + 20"" , B_GetLearnCostTalent(other, NPC_TALENT_1H, 1)*20)     ,Dia_" & Npc & "_Teach_1H_20);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_1H] <= Dia_" & Npc & "_Teach_1h_max - 10){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Einhand-Waffen + 10"" , B_GetLearnCostTalent(other, NPC_TALENT_1H, 1)*10)     ,Dia_" & Npc & "_Teach_1H_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_1H] <= Dia_" & Npc & "_Teach_1h_max - 5){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Einhand-Waffen + 5""  , B_GetLearnCostTalent(other, NPC_TALENT_1H, 1)*5)      ,Dia_" & Npc & "_Teach_1H_5);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_1H] <= Dia_" & Npc & "_Teach_1h_max - 1){" & vbLf
            ' The +1 label passes the talent cost without a multiplier. It stays visible until
            ' HitChance for the talent equals Dia_<Npc>_Teach_1h_max.
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Einhand-Waffen + 1""  , B_GetLearnCostTalent(other, NPC_TALENT_1H, 1))        ,Dia_" & Npc & "_Teach_1H_1);" & vbLf
            T = T & "	};" & vbLf

            ' The fight-skill menus add an empty line before the closing brace. This only changes
            ' the layout of the generated source.
            T = T & vbLf
            ' This closes Dia_<Npc>_Teach_1H. Each 1h step function below calls it by this name.
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_1H_1 ()" & vbLf
            T = T & "{" & vbLf

            ' Each step repeats the 1h maximum used in the menu guard. Keep both pointing at the
            ' same Dia_<Npc>_Teach_1h_max, or the offered steps and the taught limit no longer
            ' agree.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_1H, 1, Dia_" & Npc & "_Teach_1h_max);" & vbLf

            ' The call is written without a space before the parentheses, unlike in the attribute
            ' blocks. The whitespace differs, but the name called is the same menu function.
            T = T & "	Dia_" & Npc & "_Teach_1H();" & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_1H_5 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +5 1h step. The number must agree with the +5 guard and label in the 1h
            ' menu.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_1H, 5, Dia_" & Npc & "_Teach_1h_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_1H();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_1H_10 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +10 1h step, with the same talent constant and maximum as the guard that
            ' offers it.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_1H, 10, Dia_" & Npc & "_Teach_1h_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_1H();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_1H_20 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +20 1h step, reachable only while HitChance is at least 20 below the 1h
            ' maximum.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_1H, 20, Dia_" & Npc & "_Teach_1h_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_1H();" & vbLf
            T = T & "};" & vbLf

            ' After the 1h block comes an empty line and then a line holding only a tab. This
            ' extra spacing appears only after this block.
            T = T & vbLf
            T = T & vbTab & vbLf

        End If

        '------------------------------------------------------------------------------------------------------------------------
        If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_2H"))) Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    2H" & vbLf
            T = T & "//*********************************************" & vbLf

            ' The menu function is Dia_<Npc>_Teach_2H. Its step functions are named with the
            ' suffixes _2H_1, _2H_5, _2H_10 and _2H_20.
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_2H ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	" & vbLf

            ' With a 2h maximum of 30 and a 2h HitChance of 10, this guard is 10 <= 10, which is
            ' true, so every step, including +20, is offered.
            T = T & "	if (other.HitChance[NPC_TALENT_2H] <= Dia_" & Npc & "_Teach_2h_max - 20){" & vbLf
            ' The 2h price is B_GetLearnCostTalent for NPC_TALENT_2H with the fixed third argument
            ' 1, times 20. Its label text is Zweihand-Waffen + 20.
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Zweihand-Waffen + 20""	 , B_GetLearnCostTalent(other, NPC_TALENT_2H, 1)*20)     ,Dia_" & Npc & "_Teach_2H_20);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_2H] <= Dia_" & Npc & "_Teach_2h_max - 10){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Zweihand-Waffen + 10""	 , B_GetLearnCostTalent(other, NPC_TALENT_2H, 1)*10)     ,Dia_" & Npc & "_Teach_2H_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_2H] <= Dia_" & Npc & "_Teach_2h_max - 5){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Zweihand-Waffen + 5"" , B_GetLearnCostTalent(other, NPC_TALENT_2H, 1)*5)      ,Dia_" & Npc & "_Teach_2H_5);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_2H] <= Dia_" & Npc & "_Teach_2h_max - 1){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Zweihand-Waffen + 1"" , B_GetLearnCostTalent(other, NPC_TALENT_2H, 1))        ,Dia_" & Npc & "_Teach_2H_1);" & vbLf
            T = T & "	};" & vbLf

            T = T & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_2H_1 ()" & vbLf
            T = T & "{" & vbLf

            ' The 2h step passes NPC_TALENT_2H, the step size and the same 2h maximum that the
            ' menu guards use.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_2H, 1, Dia_" & Npc & "_Teach_2h_max);" & vbLf

            ' Reopening the 2h menu after each purchase rebuilds the guards and prices from the
            ' new HitChance.
            T = T & "	Dia_" & Npc & "_Teach_2H();" & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_2H_5 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_2H, 5, Dia_" & Npc & "_Teach_2h_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_2H();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_2H_10 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_2H, 10, Dia_" & Npc & "_Teach_2h_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_2H();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_2H_20 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +20 2h step, the counterpart of the first guard in Dia_<Npc>_Teach_2H.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_2H, 20, Dia_" & Npc & "_Teach_2h_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_2H();" & vbLf
            T = T & "};" & vbLf

            ' An empty line ends the 2h block.
            T = T & vbLf
        End If

        '-------------------------------------------------------------------------------------------------------------------------------------
        If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_BOW"))) Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    Bogen" & vbLf
            T = T & "//*********************************************" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_BOW ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	" & vbLf

            ' With a bow maximum of 30 and a bow HitChance already at 30, all four guards fail,
            ' from 30 <= 10 down to 30 <= 29. The menu then shows only the back choice.
            T = T & "	if (other.HitChance[NPC_TALENT_BOW] <= Dia_" & Npc & "_Teach_Bow_max - 20){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Bogen + 20""  , B_GetLearnCostTalent(other, NPC_TALENT_BOW, 1)*20)        ,Dia_" & Npc & "_Teach_BOW_20);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_BOW] <= Dia_" & Npc & "_Teach_Bow_max - 10){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Bogen + 10""  , B_GetLearnCostTalent(other, NPC_TALENT_BOW, 1)*10)        ,Dia_" & Npc & "_Teach_BOW_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_BOW] <= Dia_" & Npc & "_Teach_Bow_max - 5){" & vbLf
            ' The bow labels read Bogen + n. Their price is the bow talent cost times n, so a
            ' one-point cost of 4 shows 20 for +5.
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Bogen + 5""	, B_GetLearnCostTalent(other, NPC_TALENT_BOW, 1)*5)     ,Dia_" & Npc & "_Teach_BOW_5);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_BOW] <= Dia_" & Npc & "_Teach_Bow_max - 1){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Bogen + 1""	, B_GetLearnCostTalent(other, NPC_TALENT_BOW, 1))       ,Dia_" & Npc & "_Teach_BOW_1);" & vbLf
            T = T & "	};" & vbLf

            T = T & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_BOW_1 ()" & vbLf
            T = T & "{" & vbLf

            ' The bow steps call B_TeachFightTalentPercent with NPC_TALENT_BOW and the same
            ' Bow_max spelling as the guards.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_BOW, 1, Dia_" & Npc & "_Teach_Bow_max);" & vbLf

            ' Returning to Dia_<Npc>_Teach_BOW after teaching keeps the player in the bow menu
            ' with updated choices.
            T = T & "	Dia_" & Npc & "_Teach_BOW();" & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_BOW_5 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_BOW, 5, Dia_" & Npc & "_Teach_Bow_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_BOW();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_BOW_10 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_BOW, 10, Dia_" & Npc & "_Teach_Bow_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_BOW();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_BOW_20 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +20 bow step. Its step size and the guard offset 20 must stay equal.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_BOW, 20, Dia_" & Npc & "_Teach_Bow_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_BOW();" & vbLf
            T = T & "};" & vbLf
            T = T & vbLf
        End If

        '---------------------------------------------------------------------------------------------------------------------------------
        If CBool(Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_CROSSBOW"))) Then
            T = T & "//*********************************************" & vbLf
            T = T & "//    Armbrust" & vbLf
            T = T & "//*********************************************" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_CROSSBOW ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T = T & "	Info_AddChoice  (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T = T & "	" & vbLf

            ' With a crossbow maximum of 100 and a crossbow HitChance of 79, this guard is 79 <=
            ' 80, which is true, so +20 is offered. Buying it brings the value to 99, after which
            ' only +1 remains.
            T = T & "	if (other.HitChance[NPC_TALENT_CROSSBOW] <= Dia_" & Npc & "_Teach_Crossbow_max - 20){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Armbrust + 20""	, B_GetLearnCostTalent(other, NPC_TALENT_CROSSBOW, 1)*20)       ,Dia_" & Npc & "_Teach_CROSSBOW_20);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_CROSSBOW] <= Dia_" & Npc & "_Teach_Crossbow_max - 10){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Armbrust + 10""	, B_GetLearnCostTalent(other, NPC_TALENT_CROSSBOW, 1)*10)       ,Dia_" & Npc & "_Teach_CROSSBOW_10);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_CROSSBOW] <= Dia_" & Npc & "_Teach_Crossbow_max - 5){" & vbLf
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Armbrust + 5""	 , B_GetLearnCostTalent(other, NPC_TALENT_CROSSBOW, 1)*5)        ,Dia_" & Npc & "_Teach_CROSSBOW_5);" & vbLf
            T = T & "	};" & vbLf
            T = T & "	if (other.HitChance[NPC_TALENT_CROSSBOW] <= Dia_" & Npc & "_Teach_Crossbow_max - 1){" & vbLf
            ' The crossbow +1 choice uses the unmultiplied talent cost and targets
            ' Dia_<Npc>_Teach_CROSSBOW_1.
            T = T & "	    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString(""Armbrust + 1""	 , B_GetLearnCostTalent(other, NPC_TALENT_CROSSBOW, 1))      ,Dia_" & Npc & "_Teach_CROSSBOW_1);" & vbLf
            T = T & "	};" & vbLf

            T = T & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_CROSSBOW_1 ()" & vbLf
            T = T & "{" & vbLf

            ' The crossbow steps pass NPC_TALENT_CROSSBOW and Dia_<Npc>_Teach_Crossbow_max,
            ' matching the menu guards.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_CROSSBOW, 1, Dia_" & Npc & "_Teach_Crossbow_max);" & vbLf

            ' Each crossbow step calls Dia_<Npc>_Teach_CROSSBOW again, so the menu reflects the
            ' raised HitChance.
            T = T & "	Dia_" & Npc & "_Teach_CROSSBOW();" & vbLf
            T = T & "};" & vbLf
            T = T & "FUNC VOID Dia_" & Npc & "_Teach_CROSSBOW_5 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_CROSSBOW, 5, Dia_" & Npc & "_Teach_Crossbow_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_CROSSBOW();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_CROSSBOW_10 ()" & vbLf
            T = T & "{" & vbLf
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_CROSSBOW, 10, Dia_" & Npc & "_Teach_Crossbow_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_CROSSBOW();" & vbLf
            T = T & "};" & vbLf

            T = T & "FUNC VOID Dia_" & Npc & "_Teach_CROSSBOW_20 ()" & vbLf
            T = T & "{" & vbLf
            ' This is the +20 crossbow step, the last function this method emits before handing T
            ' on.
            T = T & "	B_TeachFightTalentPercent (self, other, NPC_TALENT_CROSSBOW, 20, Dia_" & Npc & "_Teach_Crossbow_max);" & vbLf
            T = T & "	Dia_" & Npc & "_Teach_CROSSBOW();" & vbLf
            T = T & "};" & vbLf

            ' An empty line ends the crossbow block, so the mage part appended next starts on its
            ' own line.
            T = T & vbLf
        End If

        'FightTalente Ende-------------------------------------------------------------------->

        Return TextPart_Mage(T)

    End Function
End Class
