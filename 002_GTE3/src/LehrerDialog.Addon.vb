' Builds parts of a game dialog script as plain text for one NPC, whose name in Npc is spliced
' into every generated function name. TextPart_Addon appends the script blocks for the two talents
' whose entries are checked in the Check list, then hands the accumulated text to TextPart_Animal
' and returns what that produces, so the parts are chained in a fixed order. Each generated talent
' block pairs a menu-building function with one learn function per option, and every learn
' function calls its menu builder again, so the choices are rebuilt after each attempt.
Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

#Region "Variablen"
#End Region

#Region "Text zusammensetzen"

#Region "Addon"
    ''' <summary>
    ''' Takes the script text built so far in T and returns it with the add-on talent blocks
    ''' appended, followed by whatever TextPart_Animal adds. The two talent sections are
    ''' independent, so any combination of checks works; with neither checked, T passes through
    ''' unchanged to TextPart_Animal.
    ''' </summary>
    Private Function TextPart_Addon(ByVal T As String) As String
        ' FindStringExact looks up the item by its exact text and returns -1 when nothing matches,
        ' which makes GetItemCheckState throw, so the list must contain this entry. The CheckState
        ' result converts to Boolean, so Checked and Indeterminate both count as selected and only
        ' Unchecked skips the block.
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_FOREIGNLANGUAGE")) Then
            ' Every generated line ends with a bare line feed, never a carriage-return pair.
            T &= "//*********************************************" & vbLf
            T &= "//    Die Sprache der Erbauer" & vbLf
            T &= "//*********************************************" & vbLf
            ' The menu builder clears and refills the choices of Dia_<Npc>_Teach and adds a back
            ' choice pointing to DIA_<Npc>_Teach_Half_BACK, so both names have to be defined in
            ' the same generated script for it to work.
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Language ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "Info_ClearChoices   (Dia_" & Npc & "_Teach);" & vbLf
            T &= vbTab & "Info_AddChoice      (Dia_" & Npc & "_Teach, DIALOG_BACK              , DIA_" & Npc & "_Teach_Half_BACK );" & vbLf
            T &= vbTab & "" & vbLf
            ' The else-if chain offers at most one language at a time, strictly in order: while
            ' language 1 is unlearned only it appears, once it is learned language 2 appears, then
            ' language 3, and after all three only the back choice remains.
            T &= vbTab & "if !PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_1]" & vbLf
            T &= vbTab & "{" & vbLf
            T &= vbTab & "    Info_AddChoice      (Dia_" & Npc & "_Teach, B_BuildLearnString (NAME_ADDON_LEARNLANGUAGE_1 , B_GetLearnCostTalent (other, NPC_TALENT_FOREIGNLANGUAGE, LANGUAGE_1)), Dia_" & Npc & "_Teach_Language_Bauer );" & vbLf
            T &= vbTab & "}else if !PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_2]" & vbLf
            T &= vbTab & "{" & vbLf
            T &= vbTab & "    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_LEARNLANGUAGE_2 , B_GetLearnCostTalent (other, NPC_TALENT_FOREIGNLANGUAGE, LANGUAGE_2)), Dia_" & Npc & "_Teach_Language_Krieger );" & vbLf
            T &= vbTab & "}else if !PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_3]" & vbLf
            T &= vbTab & "{" & vbLf
            T &= vbTab & "    Info_AddChoice      (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_LEARNLANGUAGE_3 , B_GetLearnCostTalent (other, NPC_TALENT_FOREIGNLANGUAGE, LANGUAGE_3)), Dia_" & Npc & "_Teach_Language_Priester );" & vbLf
            T &= vbTab & "};" & vbLf
            T &= vbTab & "" & vbLf
            T &= "};" & vbLf
            T &= "" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Language_Bauer ()" & vbLf
            T &= "{" & vbLf
            ' The learned flag is set only when the teach call reports success; on failure the
            ' flag stays false and the same language is offered again.
            T &= vbTab & "if (B_TeachPlayerTalentForeignLanguage  (self, other, LANGUAGE_1)){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_1] = TRUE;};" & vbLf
            ' Rebuilding the menu here is what moves the player along the chain: after learning
            ' language 1, the next menu immediately shows language 2.
            T &= vbTab & "Dia_" & Npc & "_Teach_Language();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Language_Krieger ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if (B_TeachPlayerTalentForeignLanguage  (self, other, LANGUAGE_2)){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_2] = TRUE;};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Language();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Language_Priester ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if (B_TeachPlayerTalentForeignLanguage  (self, other, LANGUAGE_3)){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_FOREIGNLANGUAGE[LANGUAGE_3] = TRUE;};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Language();" & vbLf
            T &= "};" & vbLf
            T &= "" & vbLf
        End If

        ' Same lookup rule as the language block: the exact entry text must exist in Check or the
        ' call throws.
        If Check.GetItemCheckState(Check.FindStringExact("NPC_TALENT_WISPDETECTOR")) Then
            T &= "//*********************************************" & vbLf
            T &= "//    Das suchende Irrlicht" & vbLf
            T &= "//*********************************************" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_Wisp ()" & vbLf
            T &= "{" & vbLf
            ' The menu is cleared and rebuilt only while at least one of the seven flags is still
            ' false.
            T &= vbTab & "if ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_NF]       == FALSE)" & vbLf
            T &= vbTab & "|| ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FF]       == FALSE)" & vbLf
            T &= vbTab & "|| ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_NONE]     == FALSE)   " & vbLf
            T &= vbTab & "|| ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_RUNE]     == FALSE)   " & vbLf
            T &= vbTab & "|| ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_MAGIC]    == FALSE)   " & vbLf
            T &= vbTab & "|| ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FOOD]     == FALSE)   " & vbLf
            T &= vbTab & "|| ( PLAYER_TALENT_WISPDETECTOR[WISPSKILL_POTIONS]  == FALSE)   " & vbLf
            T &= vbTab & "{                                            " & vbLf
            T &= vbTab & "    Info_ClearChoices (Dia_" & Npc & "_Teach);" & vbLf
            T &= vbTab & "    Info_AddChoice (Dia_" & Npc & "_Teach,DIALOG_BACK,DIA_" & Npc & "_Teach_Half_BACK);" & vbLf
            T &= vbTab & "    " & vbLf
            ' FF and NONE carry no level requirement, so they form the entry tier offered from the
            ' start.
            T &= vbTab & "    if (PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FF] == FALSE)" & vbLf
            T &= vbTab & "    {" & vbLf
            T &= vbTab & "        Info_AddChoice (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_WISPSKILL_FF, B_GetLearnCostTalent (other, NPC_TALENT_WISPDETECTOR, WISPSKILL_FF)),Dia_" & Npc & "_Teach_WISPSKILL_FF);" & vbLf
            T &= vbTab & "    };" & vbLf
            T &= vbTab & "    " & vbLf
            T &= vbTab & "    if (PLAYER_TALENT_WISPDETECTOR[WISPSKILL_NONE] == FALSE)" & vbLf
            T &= vbTab & "    {" & vbLf
            T &= vbTab & "        Info_AddChoice (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_WISPSKILL_NONE, B_GetLearnCostTalent (other, NPC_TALENT_WISPDETECTOR, WISPSKILL_NONE)),Dia_" & Npc & "_Teach_WISPSKILL_NONE);" & vbLf
            T &= vbTab & "    };" & vbLf
            T &= vbTab & "        " & vbLf
            ' RUNE and MAGIC also require WISPSKILL_LEVEL of at least 2, which the generated
            ' functions set only after FF or NONE is learned.
            T &= vbTab & "    if (PLAYER_TALENT_WISPDETECTOR[WISPSKILL_RUNE] == FALSE)" & vbLf
            T &= vbTab & "    && (WISPSKILL_LEVEL >= 2)" & vbLf
            T &= vbTab & "    {" & vbLf
            T &= vbTab & "        Info_AddChoice (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_WISPSKILL_RUNE, B_GetLearnCostTalent (other, NPC_TALENT_WISPDETECTOR, WISPSKILL_RUNE)),Dia_" & Npc & "_Teach_WISPSKILL_RUNE);" & vbLf
            T &= vbTab & "    };" & vbLf
            T &= vbTab & "    " & vbLf
            T &= vbTab & "    if (PLAYER_TALENT_WISPDETECTOR[WISPSKILL_MAGIC] == FALSE)" & vbLf
            T &= vbTab & "    && (WISPSKILL_LEVEL >= 2)" & vbLf
            T &= vbTab & "    {" & vbLf
            T &= vbTab & "        Info_AddChoice (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_WISPSKILL_MAGIC, B_GetLearnCostTalent (other, NPC_TALENT_WISPDETECTOR, WISPSKILL_MAGIC)),Dia_" & Npc & "_Teach_WISPSKILL_MAGIC);" & vbLf
            T &= vbTab & "    };" & vbLf
            T &= vbTab & "        " & vbLf
            ' FOOD and POTIONS require level 3, reached after RUNE or MAGIC is learned. Example:
            ' starting below 2, learning FF sets level 2 and the rebuilt menu adds RUNE and MAGIC;
            ' learning RUNE then sets level 3, and FOOD and POTIONS appear.
            T &= vbTab & "    if (PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FOOD] == FALSE)" & vbLf
            T &= vbTab & "    && (WISPSKILL_LEVEL >= 3)" & vbLf
            T &= vbTab & "    {" & vbLf
            T &= vbTab & "        Info_AddChoice (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_WISPSKILL_FOOD, B_GetLearnCostTalent (other, NPC_TALENT_WISPDETECTOR, WISPSKILL_FOOD)),Dia_" & Npc & "_Teach_WISPSKILL_FOOD);" & vbLf
            T &= vbTab & "    };" & vbLf
            T &= vbTab & "    " & vbLf
            T &= vbTab & "    if (PLAYER_TALENT_WISPDETECTOR[WISPSKILL_POTIONS] == FALSE)" & vbLf
            T &= vbTab & "    && (WISPSKILL_LEVEL >= 3)" & vbLf
            T &= vbTab & "    {" & vbLf
            T &= vbTab & "        Info_AddChoice (Dia_" & Npc & "_Teach,B_BuildLearnString (NAME_ADDON_WISPSKILL_POTIONS, B_GetLearnCostTalent (other, NPC_TALENT_WISPDETECTOR, WISPSKILL_POTIONS)),Dia_" & Npc & "_Teach_WISPSKILL_POTIONS);" & vbLf
            T &= vbTab & "    };" & vbLf
            T &= vbTab & "};" & vbLf
            T &= "};" & vbLf
            ' Each learn function follows one pattern: teach, set its flag only on success,
            ' possibly raise the level, then call Dia_<Npc>_Teach_Wisp to rebuild the menu whether
            ' or not the teaching succeeded.
            T &= "FUNC VOID Dia_" & Npc & "_Teach_WISPSKILL_FF ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if B_TeachPlayerTalentWispDetector  (self, other, WISPSKILL_FF){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FF] = TRUE;" & vbLf
            ' The less-than guard only ever raises the level: learning FF when the level is
            ' already 3 leaves it at 3 instead of lowering it to 2.
            T &= vbTab & "    if (WISPSKILL_LEVEL < 2){WISPSKILL_LEVEL = 2;};};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Wisp();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_WISPSKILL_NONE ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if B_TeachPlayerTalentWispDetector (self, other, WISPSKILL_NONE){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_WISPDETECTOR[WISPSKILL_NONE] = TRUE;" & vbLf
            T &= vbTab & "    if (WISPSKILL_LEVEL < 2){WISPSKILL_LEVEL = 2;};};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Wisp();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_WISPSKILL_RUNE ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if B_TeachPlayerTalentWispDetector (self, other, WISPSKILL_RUNE){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_WISPDETECTOR[WISPSKILL_RUNE] = TRUE;" & vbLf
            ' The second tier lifts the level to 3, which unlocks the third tier in the rebuilt
            ' menu.
            T &= vbTab & "    if (WISPSKILL_LEVEL < 3){WISPSKILL_LEVEL = 3;};};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Wisp();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_WISPSKILL_MAGIC ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if B_TeachPlayerTalentWispDetector (self, other, WISPSKILL_MAGIC){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_WISPDETECTOR[WISPSKILL_MAGIC] = TRUE;" & vbLf
            T &= vbTab & "    if (WISPSKILL_LEVEL < 3){WISPSKILL_LEVEL = 3;};};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Wisp();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_WISPSKILL_FOOD ()" & vbLf
            T &= "{" & vbLf
            ' The third-tier learn functions leave WISPSKILL_LEVEL unchanged, since no option
            ' checks for a level above 3.
            T &= vbTab & "if B_TeachPlayerTalentWispDetector (self, other, WISPSKILL_FOOD){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_WISPDETECTOR[WISPSKILL_FOOD] = TRUE;};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Wisp();" & vbLf
            T &= "};" & vbLf
            T &= "FUNC VOID Dia_" & Npc & "_Teach_WISPSKILL_POTIONS ()" & vbLf
            T &= "{" & vbLf
            T &= vbTab & "if B_TeachPlayerTalentWispDetector (self, other, WISPSKILL_POTIONS){" & vbLf
            T &= vbTab & "    PLAYER_TALENT_WISPDETECTOR[WISPSKILL_POTIONS] = TRUE;};" & vbLf
            T &= vbTab & "Dia_" & Npc & "_Teach_Wisp();" & vbLf
            T &= "};" & vbLf
            T &= "" & vbLf
        End If

        ' The accumulated text is passed on instead of returned directly, so the caller receives
        ' the add-on blocks followed by TextPart_Animal's additions in one string.
        Return TextPart_Animal(T)
    End Function
#End Region

#End Region

End Class
