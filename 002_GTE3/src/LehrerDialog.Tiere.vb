' Builds game dialog script text for a teaching NPC, namely the section that lets the player learn
' to take trophies from animals. TextPart_Animal receives the script built so far and appends a
' choice-menu function plus one handler function per trophy ticked in the Check list. It then
' hands the text on to TextPart_Alchemy, so sections are produced as a chain in which each part
' adds its text and calls the next. The Npc value is spliced into every generated function name.
' The trophy selection is read from Check twice, once for the menu and once for the handlers, and
' the two reads must agree.
Partial Public Class LehrerDialog
    Inherits System.Windows.Forms.Form

#Region "Dialoge"
    ''' <summary>
    ''' T holds the script produced by earlier parts. The result is T plus this section plus
    ''' whatever TextPart_Alchemy and later parts append, so callers must use the return value,
    ''' since T is passed ByVal.
    ''' </summary>
    Private Function TextPart_Animal(ByVal T As String) As String
        ' When LearnTrophy() is False, the whole section is skipped and T reaches TextPart_Alchemy
        ' unchanged.
        If LearnTrophy() Then

            ' These banner lines are script comments and only mark the section for someone reading
            ' the generated file.
            T += "//*********************************************" & vbLf
            T += "//    Tiere ausweiden" & vbLf
            T += "//*********************************************" & vbLf
            ' Emits the menu function. With Npc = "Hunter" it is named Dia_Hunter_Teach_Trophy,
            ' and every handler emitted below calls it by that exact name, so both spellings must
            ' stay identical.
            T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy ()" & vbLf
            T += "{" & vbLf
            ' The choices of Dia_<Npc>_Teach are cleared first because each handler re-enters this
            ' menu after teaching. Without the clear, every re-entry would stack another copy of
            ' the same choices.
            T += "	Info_ClearChoices   (Dia_" & Npc & "_Teach);" & vbLf
            ' The Back entry points at DIA_<Npc>_Teach_Half_BACK, so the generated script needs a
            ' function of that name for Back to work.
            T += "	Info_AddChoice      (Dia_" & Npc & "_Teach, DIALOG_BACK              , DIA_" & Npc & "_Teach_Half_BACK );" & vbLf
            T += "	" & vbLf
            ' FindStringExact finds the item by its exact text, and GetItemCheckState reads its
            ' box. If "TROPHY_Teeth" is not an item, the index is -1 and the call throws, so every
            ' trophy name used here must exist in Check. The CheckState converts to Boolean, so
            ' both Checked and Indeterminate count as selected.
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Teeth")) Then
                ' This script-side guard hides a trophy the player already knows, so after
                ' learning, the rebuilt menu drops that entry.
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Teeth] == FALSE)" & vbLf
                T += "	{ " & vbLf
                ' B_BuildLearnString combines the German label with the cost from
                ' B_GetLearnCostTalent, and the choice calls the matching handler emitted further
                ' down. The doubled quotes in VB become single quotes in the script.
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Zähne reissen"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_Teeth)),  Dia_" & Npc & "_Teach_Trophy_Teeth);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Claws")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Claws] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Klauen hacken"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_Claws)),  Dia_" & Npc & "_Teach_Trophy_Claws);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Fur")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Fur] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Fell abziehen"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_Fur)),  Dia_" & Npc & "_Teach_Trophy_Fur);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Heart")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Heart] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Herzen nehmen"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_Heart)),  Dia_" & Npc & "_Teach_Trophy_Heart);" & vbLf
                T += "	};" & vbLf
            End If
            ' The remaining trophies follow the same four-line pattern. To add a trophy, copy one
            ' block here and one handler block below, using the same item text in both.
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_BFSting")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_BFSting] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Blutfliegenstachel"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_BFSting)),  Dia_" & Npc & "_Teach_Trophy_BFSting);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_BFWing")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_BFWing] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Blutfliegenflügel"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_BFWing)),  Dia_" & Npc & "_Teach_Trophy_BFWing);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_CrawlerPlate")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_CrawlerPlate] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Crawlerplatten nehmen"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_CrawlerPlate)),  Dia_" & Npc & "_Teach_Trophy_CrawlerPlate    );" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Mandibles")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_Mandibles] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Zangen rausschneiden"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_Mandibles)),  Dia_" & Npc & "_Teach_Trophy_Mandibles   );" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_ShadowHorn")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_ShadowHorn] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Horn des Schattenläufers"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_ShadowHorn)),  Dia_" & Npc & "_Teach_Trophy_ShadowHorn );" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_FireTongue")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_FireTongue] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Feuerzunge"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_FireTongue)),  Dia_" & Npc & "_Teach_Trophy_FireTongue);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_DrgSnapperHorn")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_DrgSnapperHorn] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Drachensnapperhorn"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_DrgSnapperHorn)),  Dia_" & Npc & "_Teach_Trophy_DrgSnapperHorn);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_DragonScale")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_DragonScale] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Drachenschuppen ziehen"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_DragonScale)),  Dia_" & Npc & "_Teach_Trophy_DragonScale);" & vbLf
                T += "	};" & vbLf
            End If
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_DragonBlood")) Then
                T += "	if (PLAYER_TALENT_TAKEANIMALTROPHY [TROPHY_DragonBlood] == FALSE)" & vbLf
                T += "	{ " & vbLf
                T += "	    Info_AddChoice  (Dia_" & Npc & "_Teach, B_BuildLearnString (""Drachenblut zapfen"",B_GetLearnCostTalent (other,NPC_TALENT_TAKEANIMALTROPHY, TROPHY_DragonBlood)),  Dia_" & Npc & "_Teach_Trophy_DragonBlood);" & vbLf
                T += "	};" & vbLf
            End If

            ' Closes the menu function. If nothing is ticked, the menu still exists and offers
            ' only the Back choice.
            T += "};" & vbLf
            T += "//--------------------------------------------" & vbLf

            ' This second pass repeats exactly the same check tests as the menu pass, so each
            ' Info_AddChoice above has a handler of the referenced name. Changing a test in only
            ' one pass would make the script call a function that is never emitted, or emit one
            ' that nothing calls. Example: with only TROPHY_Teeth and TROPHY_Fur ticked and Npc =
            ' "Hunter", the menu gets two guarded choices and this pass emits only
            ' Dia_Hunter_Teach_Trophy_Teeth and Dia_Hunter_Teach_Trophy_Fur.
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Teeth")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_Teeth ()" & vbLf
                T += "{" & vbLf
                ' self and other are passed through as script variables, and the trophy constant
                ' selects which talent B_TeachPlayerTalentTakeAnimalTrophy grants.
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_Teeth);" & vbLf
                ' Calling the menu again after teaching shows the updated list. That is why the
                ' menu clears its choices first and guards each entry with the FALSE test.
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Claws")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_Claws ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_Claws);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Fur")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_Fur ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_Fur);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Heart")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_Heart ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_Heart);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_BFSting")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_BFSting ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_BFSting);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_BFWing")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_BFWing ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_BFWing);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            ' The crawler-plate and mandibles handlers follow the same pattern; their names must
            ' match the extra-spaced references in the menu above, and the spaces before the
            ' parenthesis only pad the choice line.
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_CrawlerPlate")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_CrawlerPlate ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_CrawlerPlate);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_Mandibles")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_Mandibles ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_Mandibles);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_ShadowHorn")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_ShadowHorn ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_ShadowHorn);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_FireTongue")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_FireTongue ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_FireTongue);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_DrgSnapperHorn")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_DrgSnapperHorn ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_DrgSnapperHorn);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_DragonScale")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_DragonScale ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_DragonScale);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            ' This is the last handler block; a new trophy's handler would go after it and before
            ' the closing blank line.
            If Check.GetItemCheckState(Check.FindStringExact("TROPHY_DragonBlood")) Then
                T += "FUNC VOID Dia_" & Npc & "_Teach_Trophy_DragonBlood ()" & vbLf
                T += "{" & vbLf
                T += "	B_TeachPlayerTalentTakeAnimalTrophy (self, other, TROPHY_DragonBlood);" & vbLf
                T += "	Dia_" & Npc & "_Teach_Trophy();" & vbLf
                T += "};" & vbLf
            End If

            ' The blank line separates this section from the text that TextPart_Alchemy appends
            ' next.
            T += vbLf
        End If
        ' Reached in both branches, so the chain of sections continues whether or not the trophy
        ' section was written.
        Return TextPart_Alchemy(T)
    End Function

#End Region
End Class
