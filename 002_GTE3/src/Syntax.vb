' Builds syntax-highlighting language definitions with the CodeMax3 library for three kinds of
' text: Daedalus script, ini-style settings files and MDS model scripts. Each language is a
' LanguageClass filled with TokenSetClass objects, then registered with Register. The token sets
' cover bracket scopes, comments and strings with openers and closers, and keyword lists with
' colors and font styles. IniFile and MdsFile build their language on the first read and return
' the cached object after that. Daedalus is built only when the property is assigned, so reading
' it first returns Nothing, and each later assignment rebuilds the same object in place. In
' Daedalus and MDS, the bracket set Klammern appears in the ValidScopes of every set of that
' language, including its own.
Imports CodeMax3

Module Syntax
    ''' <summary>
    ''' Public instance created when the module is first used and shared by the whole program; no
    ''' member of this module reads or fills it.
    ''' </summary>
    Public KeyList As New gteKeyWordList

    ''' <summary>
    ''' Backing field for Daedalus. It stays Nothing until the first assignment to the property, and
    ''' from then on always holds the same LanguageClass instance, because the setter never replaces
    ''' an existing object.
    ''' </summary>
    Private Lang_Daedalus As Language
    ''' <summary>
    ''' Assigning to this property builds the language: the setter fills Lang_Daedalus with nine
    ''' token sets and registers it. The getter only hands back the field.
    ''' </summary>
    Public Property Daedalus() As Language
        Get

            ' Both branches return the field itself, so the getter yields Nothing before the first
            ' assignment and the registered language afterwards; callers must assign Daedalus once
            ' before they read it.
            If Lang_Daedalus Is Nothing Then
                Return Nothing
            Else
                Return Lang_Daedalus
            End If
        End Get
        Set(ByVal value As Language)
            ' The first assignment creates the language object. Later assignments reuse it,
            ' unregister it first and empty its token sets, so the Register call at the end of
            ' this setter runs on a language that is not already registered, with each set once.
            If Lang_Daedalus Is Nothing Then
                Lang_Daedalus = New LanguageClass
            Else
                Lang_Daedalus.Unregister()
                Lang_Daedalus.TokenSets.Clear()
            End If
            ' ts is a scratch variable reused for the line-comment set and the string set. Each
            ' use starts with a fresh TokenSetClass, so filling the string set leaves the
            ' line-comment set, already in TokenSets, untouched.
            Dim ts As TokenSet = Nothing
            Lang_Daedalus.Name = "Daedalus"

            ' Klammern
            Dim Klammern As TokenSet = New TokenSetClass
            ' The bracket set is built first because every later set of this language adds it to
            ' ValidScopes. It also lists itself there, so brackets are accepted inside brackets,
            ' and Nothing is added as the second entry, as in every other set of this language.
            With Klammern
                .Type = cmTokenSetType.cmScopeAndKeywords
                .Name = "Klammern"
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                .ForeColor = RGB(255, 0, 0)
                ' AutoIndent is switched on only for this set among the Daedalus sets, so only the
                ' bracket pairs take part in indentation.
                .AutoIndent = True
                ' Openers go to Tokens and closers to Tokens2 in the same order, so "{" pairs with
                ' "}", "[" with "]" and "(" with ")" by position. Inserting an opener without its
                ' closer at the same point would shift every later pair.
                .Tokens.Add("{")
                .Tokens2.Add("}")
                .Tokens.Add("[")
                .Tokens2.Add("]")
                .Tokens.Add("(")
                .Tokens2.Add(")")
            End With
            Lang_Daedalus.TokenSets.Add(Klammern)

            ' Only an opener, "//", is given and Tokens2 stays empty. The block comment below is
            ' the set that gets a closer.
            ts = New TokenSetClass
            With ts
                .Name = "Zeilen Kommentar"
                .Type = cmTokenSetType.cmScopeAndKeywords
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                ' The line-comment green RGB(0, 150, 64) and the block-comment green RGB(0, 150,
                ' 48) differ only in the blue part, so the two comment kinds look almost alike
                ' while remaining separate sets.
                .ForeColor = RGB(0, 150, 64)
                .FontStyle = cmFontStyle.cmFontStyleItalic
                .Tokens.Add("//")
            End With
            Lang_Daedalus.TokenSets.Add(ts)


            ' keywords

            Dim blockkom As TokenSet = New TokenSetClass
            With blockkom
                .Name = "Kommentar"
                .Type = cmTokenSetType.cmScopeAndKeywords
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                .ForeColor = RGB(0, 150, 48)
                .FontStyle = cmFontStyle.cmFontStyleItalic
                .Tokens.Add("/*")
                .Tokens2.Add("*/")
            End With
            Lang_Daedalus.TokenSets.Add(blockkom)

            ' Strings
            ts = New TokenSetClass
            With ts
                .Name = "Strings"
                .Type = cmTokenSetType.cmScopeAndKeywords
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                ' Strings share the italic style of both comment sets, so in Daedalus text they
                ' differ from comments only by this gray color.
                .ForeColor = RGB(138, 138, 138)
                .FontStyle = cmFontStyle.cmFontStyleItalic
                ' Chr(34) is the double quote character, used as both opener and closer, so a
                ' string is delimited by a pair of quotes.
                .Tokens.Add(Chr(34))
                .Tokens2.Add(Chr(34))
            End With
            Lang_Daedalus.TokenSets.Add(ts)


            ' Unlike the scope sets above, the keyword sets leave Type unset and fill only Tokens,
            ' with no closers. With CaseSensitive False, the mixed capitals here, such as ELSE
            ' beside void, do not restrict matching, so "else" and "VOID" are colored too.
            Dim mainkeys As TokenSet = New TokenSetClass
            With mainkeys
                .Name = "MainKeyWords"
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                .ForeColor = RGB(0, 0, 150)
                .FontStyle = cmFontStyle.cmFontStyleBold
                .CaseSensitive = False
                .Tokens.Add("ELSE")
                .Tokens.Add("FUNC")
                .Tokens.Add("INSTANCE")
                .Tokens.Add("CLASS")
                .Tokens.Add("PROTOTYPE")
                .Tokens.Add("IF")
                .Tokens.Add("VAR")
                .Tokens.Add("CONST")
                .Tokens.Add("RETURN")
                .Tokens.Add("void")
                .Tokens.Add("int")
                .Tokens.Add("float")
                .Tokens.Add("string")
                ' C_Npc, C_Info and C_Item are in the same bold blue list as the language words,
                ' so they are colored exactly like FUNC or VAR.
                .Tokens.Add("C_Npc")
                .Tokens.Add("C_Info")
                .Tokens.Add("C_Item")
            End With
            Lang_Daedalus.TokenSets.Add(mainkeys)

            ' The variable is named usertypes, but the set is registered under the Name
            ' "externals"; any lookup of sets by name must use "externals".
            Dim usertypes As TokenSet = New TokenSetClass

            With usertypes
                .Name = "externals"
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                .ForeColor = RGB(255, 128, 0)
                .CaseSensitive = False
                ' With CaseSensitive False, entries that differ only in letter case match the same
                ' words. Examples are AI_QuickLook and AI_Quicklook, AI_SetWalkMode and
                ' AI_SetWalkmode, and Mdl_ApplyOverlayMDS and Mdl_ApplyOverlayMds. Removing one
                ' entry of such a pair changes no coloring while the other stays.
                .Tokens.Add("AI_AimAt")
                .Tokens.Add("AI_AlignToFP")
                .Tokens.Add("AI_AlignToWP")
                .Tokens.Add("AI_Ask")
                .Tokens.Add("AI_AskText")
                .Tokens.Add("AI_Attack")
                .Tokens.Add("AI_CanSeeNpc")
                .Tokens.Add("AI_CombatReactToDamage")
                .Tokens.Add("AI_ContinueRoutine")
                .Tokens.Add("AI_Defend")
                .Tokens.Add("AI_Dodge")
                .Tokens.Add("AI_DrawWeapon")
                .Tokens.Add("AI_DropItem")
                .Tokens.Add("AI_DropMob")
                .Tokens.Add("AI_EquipArmor")
                .Tokens.Add("AI_EquipBestArmor")
                .Tokens.Add("AI_EquipBestMeleeWeapon")
                .Tokens.Add("AI_EquipBestRangedWeapon")
                .Tokens.Add("AI_FinishingMove")
                .Tokens.Add("AI_Flee")
                .Tokens.Add("AI_GotoFP")
                .Tokens.Add("AI_GotoItem")
                .Tokens.Add("AI_GotoNextFP")
                .Tokens.Add("AI_GotoNpc")
                .Tokens.Add("AI_GotoSound")
                .Tokens.Add("AI_GotoWP")
                .Tokens.Add("AI_LookAt")
                .Tokens.Add("AI_LookAtNpc")
                .Tokens.Add("AI_LookForItem")
                .Tokens.Add("AI_Output")
                .Tokens.Add("AI_OutputSVM")
                .Tokens.Add("AI_OutputSVM_Overlay")
                .Tokens.Add("AI_PlayAni")
                .Tokens.Add("AI_PlayAniBS")
                .Tokens.Add("AI_PlayCutscene")
                .Tokens.Add("AI_PlayFX")
                .Tokens.Add("AI_PointAt")
                .Tokens.Add("AI_PointAtNpc")
                .Tokens.Add("AI_PrintScreen")
                .Tokens.Add("AI_ProcessInfos")
                .Tokens.Add("AI_QuickLook")
                .Tokens.Add("AI_Quicklook")
                .Tokens.Add("AI_ReadyMeleeWeapon")
                .Tokens.Add("AI_ReadyRangedWeapon")
                .Tokens.Add("AI_ReadySpell")
                .Tokens.Add("AI_RemoveWeapon")
                .Tokens.Add("AI_SetNpcsToState")
                .Tokens.Add("AI_SetWalkMode")
                .Tokens.Add("AI_SetWalkmode")
                .Tokens.Add("AI_ShootAt")
                .Tokens.Add("AI_Snd_Play")
                .Tokens.Add("AI_Snd_Play3D")
                .Tokens.Add("AI_StandUp")
                .Tokens.Add("AI_StandUpQuick")
                .Tokens.Add("AI_StartState")
                .Tokens.Add("AI_StopAim")
                .Tokens.Add("AI_StopFX")
                .Tokens.Add("AI_StopLookAt")
                .Tokens.Add("AI_StopPointAt")
                .Tokens.Add("AI_StopProcessInfos")
                .Tokens.Add("AI_TakeItem")
                .Tokens.Add("AI_TakeMob")
                .Tokens.Add("AI_Teleport")
                .Tokens.Add("AI_TurnAway")
                .Tokens.Add("AI_TurnToNpc")
                .Tokens.Add("AI_TurnToSound")
                .Tokens.Add("AI_UnequipArmor")
                .Tokens.Add("AI_UnequipWeapons")
                .Tokens.Add("AI_UnreadySpell")
                .Tokens.Add("AI_UseItem")
                .Tokens.Add("AI_UseItemToState")
                .Tokens.Add("AI_UseMob")
                .Tokens.Add("AI_Wait")
                .Tokens.Add("AI_WaitForQuestion")
                .Tokens.Add("AI_WaitMS")
                .Tokens.Add("AI_WaitTillEnd")
                .Tokens.Add("AI_WhirlAround")
                .Tokens.Add("AI_WhirlAroundToSource")
                .Tokens.Add("Apply_Options_Audio")
                .Tokens.Add("Apply_Options_Controls")
                .Tokens.Add("Apply_Options_Game")
                .Tokens.Add("Apply_Options_Performance")
                .Tokens.Add("Apply_Options_Video")
                .Tokens.Add("ConcatStrings")
                .Tokens.Add("CreateInvItem")
                .Tokens.Add("CreateInvItems")
                .Tokens.Add("Doc_Create")
                .Tokens.Add("Doc_CreateMap")
                .Tokens.Add("Doc_Font")
                .Tokens.Add("Doc_MapCoordinates")
                .Tokens.Add("Doc_Open")
                .Tokens.Add("Doc_Print")
                .Tokens.Add("Doc_PrintLine")
                .Tokens.Add("Doc_PrintLines")
                .Tokens.Add("Doc_SetFont")
                .Tokens.Add("Doc_SetLevel")
                .Tokens.Add("Doc_SetLevelCoords")
                .Tokens.Add("Doc_SetMargins")
                .Tokens.Add("Doc_SetPage")
                .Tokens.Add("Doc_SetPages")
                .Tokens.Add("Doc_Show")
                .Tokens.Add("EquipItem")
                .Tokens.Add("ExitGame")
                .Tokens.Add("ExitSession")
                .Tokens.Add("FloatToInt")
                .Tokens.Add("FloatToString")
                .Tokens.Add("Game_InitEnglish")
                .Tokens.Add("Game_InitGerman")
                .Tokens.Add("Hlp_CutscenePlayed")
                .Tokens.Add("Hlp_GetInstanceID")
                .Tokens.Add("Hlp_GetNpc")
                .Tokens.Add("Hlp_IsItem")
                .Tokens.Add("Hlp_IsValidItem")
                .Tokens.Add("Hlp_IsValidNpc")
                .Tokens.Add("Hlp_Random")
                .Tokens.Add("Hlp_StrCmp")
                .Tokens.Add("InfoManager_HasFinished")
                .Tokens.Add("Info_AddChoice")
                .Tokens.Add("Info_ClearChoices")
                .Tokens.Add("IntToFloat")
                .Tokens.Add("IntToString")
                .Tokens.Add("IntroduceChapter")
                .Tokens.Add("Log_AddEntry")
                .Tokens.Add("Log_CreateTopic")
                .Tokens.Add("Log_SetTopicStatus")
                .Tokens.Add("Mdl_ApplyOverlayMDS")
                .Tokens.Add("Mdl_ApplyOverlayMDSTimed")
                .Tokens.Add("Mdl_ApplyOverlayMds")
                .Tokens.Add("Mdl_ApplyOverlayMdsTimed")
                .Tokens.Add("Mdl_ApplyRandomAni")
                .Tokens.Add("Mdl_ApplyRandomAniFreq")
                .Tokens.Add("Mdl_ApplyRandomFaceAni")
                .Tokens.Add("Mdl_RemoveOverlayMDS")
                .Tokens.Add("Mdl_SetModelFatness")
                .Tokens.Add("Mdl_SetModelScale")
                .Tokens.Add("Mdl_SetVisual")
                .Tokens.Add("Mdl_SetVisualBody")
                .Tokens.Add("Mdl_StartFaceAni")
                .Tokens.Add("Mis_AddMissionEntry")
                .Tokens.Add("Mis_GetStatus")
                .Tokens.Add("Mis_OnTime")
                .Tokens.Add("Mis_RemoveMission")
                .Tokens.Add("Mis_SetStatus")
                .Tokens.Add("Mob_CreateItems")
                .Tokens.Add("Mob_HasItems")
                ' The same case rule applies here: NPC_GiveInfo and Npc_GiveInfo further down
                ' stand for the same word when matching.
                .Tokens.Add("NPC_GiveInfo")
                .Tokens.Add("Npc_AreWeStronger")
                .Tokens.Add("Npc_CanSeeItem")
                .Tokens.Add("Npc_CanSeeNpc")
                .Tokens.Add("Npc_CanSeeNpcFreeLOS")
                .Tokens.Add("Npc_CanSeeSource")
                .Tokens.Add("Npc_ChangeAttribute")
                .Tokens.Add("Npc_CheckAvailableMission")
                .Tokens.Add("Npc_CheckInfo")
                .Tokens.Add("Npc_CheckOfferMission")
                .Tokens.Add("Npc_CheckRunningMission")
                .Tokens.Add("Npc_ClearAIQueue")
                .Tokens.Add("Npc_ClearInventory")
                .Tokens.Add("Npc_CreateSpell")
                .Tokens.Add("Npc_DeleteNews")
                .Tokens.Add("Npc_ExchangeRoutine")
                .Tokens.Add("Npc_GetActiveSpell")
                .Tokens.Add("Npc_GetActiveSpellCat")
                .Tokens.Add("Npc_GetActiveSpellIsScroll")
                .Tokens.Add("Npc_GetActiveSpellLevel")
                .Tokens.Add("Npc_GetAttitude")
                .Tokens.Add("Npc_GetBodyState")
                .Tokens.Add("Npc_GetComrades")
                .Tokens.Add("Npc_GetDetectedMob")
                .Tokens.Add("Npc_GetDistToItem")
                .Tokens.Add("Npc_GetDistToNpc")
                .Tokens.Add("Npc_GetDistToPlayer")
                .Tokens.Add("Npc_GetDistToWP")
                .Tokens.Add("Npc_GetEquippedArmor")
                .Tokens.Add("Npc_GetEquippedMeleeWeapon")
                .Tokens.Add("Npc_GetEquippedRangedWeapon")
                .Tokens.Add("Npc_GetGuildAttitude")
                .Tokens.Add("Npc_GetHeightToItem")
                .Tokens.Add("Npc_GetHeightToNpc")
                .Tokens.Add("Npc_GetInvItem")
                .Tokens.Add("Npc_GetInvItemBySlot")
                .Tokens.Add("Npc_GetLastHitSpellCat")
                .Tokens.Add("Npc_GetLastHitSpellID")
                .Tokens.Add("Npc_GetLookAtTarget")
                .Tokens.Add("Npc_GetNearestWP")
                .Tokens.Add("Npc_GetNewsOffender")
                .Tokens.Add("Npc_GetNewsVictim")
                .Tokens.Add("Npc_GetNewsWitness")
                .Tokens.Add("Npc_GetNextTarget")
                .Tokens.Add("Npc_GetNextWP")
                .Tokens.Add("Npc_GetPermAttitude")
                .Tokens.Add("Npc_GetPortalGuild")
                .Tokens.Add("Npc_GetPortalOwner")
                .Tokens.Add("Npc_GetReadiedWeapon")
                .Tokens.Add("Npc_GetStateTime")
                .Tokens.Add("Npc_GetTalentSkill")
                .Tokens.Add("Npc_GetTalentValue")
                .Tokens.Add("Npc_GetTarget")
                .Tokens.Add("Npc_GetTrueGuild")
                .Tokens.Add("Npc_GiveInfo")
                .Tokens.Add("Npc_GiveItem")
                .Tokens.Add("Npc_HasBodyFlag")
                .Tokens.Add("Npc_HasDetectedNpc")
                .Tokens.Add("Npc_HasEquippedArmor")
                .Tokens.Add("Npc_HasEquippedMeleeWeapon")
                .Tokens.Add("Npc_HasEquippedRangedWeapon")
                .Tokens.Add("Npc_HasEquippedWeapon")
                .Tokens.Add("Npc_HasFightTalent")
                .Tokens.Add("Npc_HasItems")
                .Tokens.Add("Npc_HasNews")
                .Tokens.Add("Npc_HasOffered")
                .Tokens.Add("Npc_HasRangedWeaponWithAmmo")
                .Tokens.Add("Npc_HasReadiedMeleeWeapon")
                .Tokens.Add("Npc_HasReadiedRangedWeapon")
                .Tokens.Add("Npc_HasReadiedWeapon")
                .Tokens.Add("Npc_HasSpell")
                .Tokens.Add("Npc_HasTalent")
                .Tokens.Add("Npc_IsAiming")
                .Tokens.Add("Npc_IsDead")
                .Tokens.Add("Npc_IsDetectedMobOwnedByGuild")
                .Tokens.Add("Npc_IsDetectedMobOwnedByNpc")
                .Tokens.Add("Npc_IsDrawingSpell")
                .Tokens.Add("Npc_IsDrawingWeapon")
                .Tokens.Add("Npc_IsInCutscene")
                .Tokens.Add("Npc_IsInFightMode")
                .Tokens.Add("Npc_IsInPlayersRoom")
                .Tokens.Add("Npc_IsInRoutine")
                .Tokens.Add("Npc_IsInState")
                .Tokens.Add("Npc_IsNear")
                .Tokens.Add("Npc_IsNewsGossip")
                .Tokens.Add("Npc_IsNextTargetAvailable")
                .Tokens.Add("Npc_IsOnFP")
                .Tokens.Add("Npc_IsPlayer")
                .Tokens.Add("Npc_IsPlayerInMyRoom")
                .Tokens.Add("Npc_IsVoiceActive")
                .Tokens.Add("Npc_IsWayBlocked")
                .Tokens.Add("Npc_KnowsInfo")
                .Tokens.Add("Npc_KnowsPlayer")
                .Tokens.Add("Npc_LearnSpell")
                .Tokens.Add("Npc_MemoryEntry")
                .Tokens.Add("Npc_MemoryEntryGuild")
                .Tokens.Add("Npc_OwnedByGuild")
                .Tokens.Add("Npc_OwnedByNpc")
                .Tokens.Add("Npc_PercDisable")
                .Tokens.Add("Npc_PercEnable")
                .Tokens.Add("Npc_PerceiveAll")
                .Tokens.Add("Npc_PlayAni")
                .Tokens.Add("Npc_RefuseTalk")
                .Tokens.Add("Npc_RemoveInvItem")
                .Tokens.Add("Npc_RemoveInvItems")
                .Tokens.Add("Npc_SendPassivePerc")
                .Tokens.Add("Npc_SendSinglePerc")
                .Tokens.Add("Npc_SetActiveSpellInfo")
                .Tokens.Add("Npc_SetAttitude")
                .Tokens.Add("Npc_SetKnowsPlayer")
                .Tokens.Add("Npc_SetPercTime")
                .Tokens.Add("Npc_SetRefuseTalk")
                .Tokens.Add("Npc_SetStateTime")
                .Tokens.Add("Npc_SetTalentSkill")
                .Tokens.Add("Npc_SetTalentValue")
                .Tokens.Add("Npc_SetTarget")
                .Tokens.Add("Npc_SetTeleportPos")
                .Tokens.Add("Npc_SetTempAttitude")
                .Tokens.Add("Npc_SetToFightMode")
                .Tokens.Add("Npc_SetToFistMode")
                .Tokens.Add("Npc_SetTrueGuild")
                .Tokens.Add("Npc_StartItemReactModules")
                .Tokens.Add("Npc_StopAni")
                .Tokens.Add("Npc_WasInState")
                .Tokens.Add("Npc_WasPlayerInMyRoom")
                .Tokens.Add("Perc_SetRange")
                .Tokens.Add("PlayVideo")
                .Tokens.Add("PlayVideoEx")
                .Tokens.Add("Print")
                .Tokens.Add("PrintDebug")
                .Tokens.Add("PrintDebugCh")
                .Tokens.Add("PrintDebugInst")
                .Tokens.Add("PrintDebugInstCh")
                .Tokens.Add("PrintDialog")
                .Tokens.Add("PrintMulti")
                .Tokens.Add("PrintScreen")
                .Tokens.Add("Rtn_Exchange")
                .Tokens.Add("SetPercentDone")
                .Tokens.Add("Snd_GetDistToSource")
                .Tokens.Add("Snd_IsSourceItem")
                .Tokens.Add("Snd_IsSourceNpc")
                .Tokens.Add("Snd_Play")
                .Tokens.Add("Snd_Play3D")
                .Tokens.Add("TA")
                .Tokens.Add("TA_BeginOverlay")
                .Tokens.Add("TA_CS")
                .Tokens.Add("TA_EndOverlay")
                .Tokens.Add("TA_Min")
                .Tokens.Add("TA_RemoveOverlay")
                .Tokens.Add("Tal_Configure")
                .Tokens.Add("Update_ChoiceBox")
                .Tokens.Add("Wld_AssignRoomToGuild")
                .Tokens.Add("Wld_AssignRoomToNpc")
                .Tokens.Add("Wld_DetectItem")
                .Tokens.Add("Wld_DetectNpc")
                .Tokens.Add("Wld_DetectNpcEx")
                .Tokens.Add("Wld_DetectNpcExAtt")
                .Tokens.Add("Wld_DetectPlayer")
                .Tokens.Add("Wld_ExchangeGuildAttitudes")
                .Tokens.Add("Wld_GetDay")
                .Tokens.Add("Wld_GetFormerPlayerPortalGuild")
                .Tokens.Add("Wld_GetFormerPlayerPortalOwner")
                .Tokens.Add("Wld_GetGuildAttitude")
                .Tokens.Add("Wld_GetMobState")
                .Tokens.Add("Wld_GetPlayerPortalGuild")
                .Tokens.Add("Wld_GetPlayerPortalOwner")
                .Tokens.Add("Wld_InsertItem")
                .Tokens.Add("Wld_InsertNpc")
                .Tokens.Add("Wld_InsertNpcAndRespawn")
                .Tokens.Add("Wld_InsertObject")
                ' Wld_IsFPAvailable and Wld_IsFpAvailable, and the two Wld_IsNextFP spellings
                ' below, are again case variants of one word.
                .Tokens.Add("Wld_IsFPAvailable")
                .Tokens.Add("Wld_IsFpAvailable")
                .Tokens.Add("Wld_IsMobAvailable")
                .Tokens.Add("Wld_IsNextFPAvailable")
                .Tokens.Add("Wld_IsNextFpAvailable")
                .Tokens.Add("Wld_IsRaining")
                .Tokens.Add("Wld_IsTime")
                .Tokens.Add("Wld_PlayEffect")
                .Tokens.Add("Wld_RemoveItem")
                .Tokens.Add("Wld_RemoveNpc")
                .Tokens.Add("Wld_SendTrigger")
                .Tokens.Add("Wld_SendUntrigger")
                .Tokens.Add("Wld_SetGuildAttitude")
                .Tokens.Add("Wld_SetMobRoutine")
                .Tokens.Add("Wld_SetObjectRoutine")
                .Tokens.Add("Wld_SetTime")
                .Tokens.Add("Wld_SpawnNpcRange")
                .Tokens.Add("Wld_StopEffect")
            End With
            Lang_Daedalus.TokenSets.Add(usertypes)
            ' Clearing the variable drops only this local reference; the set was passed to
            ' TokenSets.Add on the line before. The same is done for standarts and Constants
            ' below.
            usertypes = Nothing
            ' The short names slf, oth, itm and her are listed next to the full names self, other,
            ' item and hero, so both spellings get the same green.
            Dim standarts As TokenSet = New TokenSetClass
            With standarts
                .Name = "standarts"
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                .ForeColor = RGB(0, 187, 19)
                .CaseSensitive = False
                .Tokens.Add("self")
                .Tokens.Add("other")
                .Tokens.Add("item")
                .Tokens.Add("hero")
                .Tokens.Add("slf")
                .Tokens.Add("oth")
                .Tokens.Add("itm")
                .Tokens.Add("her")
            End With
            Lang_Daedalus.TokenSets.Add(standarts)
            standarts = Nothing
            Dim Constants As TokenSet = New TokenSetClass
            With Constants
                .Name = "constants"
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
                ' The constants use the same red as the Klammern set, RGB(255, 0, 0), so TRUE or
                ' DIALOG_ENDE is drawn in the bracket color.
                .ForeColor = RGB(255, 0, 0)
                .CaseSensitive = False
                .Tokens.Add("DIALOG_ENDE")
                .Tokens.Add("DIALOG_back")
                .Tokens.Add("TRUE")
                .Tokens.Add("FALSE")
                .Tokens.Add("LOOP_END")
                .Tokens.Add("DEFAULT")
                .Tokens.Add("LOOP_continue")
            End With
            Lang_Daedalus.TokenSets.Add(Constants)
            Constants = Nothing

            ' The last set has no tokens, color or font style, only the two scopes. It is added
            ' after every keyword list, and an identical empty set also closes the ini and MDS
            ' languages.
            Dim otherkeys As New TokenSetClass
            With otherkeys
                .Name = "normaler Text"
                .ValidScopes.Add(Klammern)
                .ValidScopes.Add(Nothing)
            End With
            Lang_Daedalus.TokenSets.Add(otherkeys)

            ' Register runs only after all nine sets are in TokenSets, so the registered language
            ' carries every set. On later assignments it pairs with the Unregister call at the top
            ' of the setter.
            Lang_Daedalus.Register()

        End Set
    End Property

    ''' <summary>
    ''' Backing field for IniFile. The first read of the property fills it, and every later read
    ''' returns it unchanged.
    ''' </summary>
    Private Lang_IniFile As Language
    Public ReadOnly Property IniFile() As Language
        Get

            ' Building happens once; later reads go straight to the Return. Edits to the token
            ' sets below therefore only affect a process that has not yet read IniFile.
            If Lang_IniFile Is Nothing Then

                Lang_IniFile = New LanguageClass
                Lang_IniFile.Name = "IniFileSyntax"

                ' keywords
                Dim Comment1 As New TokenSetClass
                With Comment1
                    ' Set names such as "Zeilen Kommentar", "Strings", "MainKeyWords" and
                    ' "normaler Text" recur in all three languages, so a set name is unique only
                    ' within one language.
                    .Name = "Zeilen Kommentar"
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(0, 150, 0)
                    ' A semicolon starts a comment set that has an opener and no closer.
                    .Tokens.Add(";")
                End With
                Lang_IniFile.TokenSets.Add(Comment1)

                Dim Comment2 As New TokenSetClass
                With Comment2
                    ' The equals sign is set up like the semicolon comment, as an opener without a
                    ' closer, in the same gray as the strings below.
                    .Name = "Zeilen Angaben"
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(100, 100, 100)
                    .Tokens.Add("=")
                End With
                Lang_IniFile.TokenSets.Add(Comment2)

                Dim Strings As TokenSet = New TokenSetClass
                With Strings
                    .Name = "Strings"
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(100, 100, 100)
                    .Tokens.Add(Chr(34))
                    .Tokens2.Add(Chr(34))
                End With
                Lang_IniFile.TokenSets.Add(Strings)

                ' Matching is case-insensitive, so "webpage" also covers Webpage or WEBPAGE. The
                ' list mixes section-like names such as Game, Menu and World with flag names such
                ' as show_Info and force_Subtitles.
                Dim mainkeys As TokenSet = New TokenSetClass
                With mainkeys
                    .Name = "MainKeyWords"
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(0, 0, 150)
                    .CaseSensitive = False
                    .Tokens.Add("Title")
                    .Tokens.Add("Description")
                    .Tokens.Add("Authors")
                    .Tokens.Add("Version")
                    .Tokens.Add("Icon")
                    .Tokens.Add("webpage")
                    .Tokens.Add("vdf")
                    .Tokens.Add("Game")
                    .Tokens.Add("FightAI")
                    .Tokens.Add("Menu")
                    .Tokens.Add("Camera")
                    .Tokens.Add("Music")
                    .Tokens.Add("SoundEffects")
                    .Tokens.Add("ParticleEffects")
                    .Tokens.Add("VisualEffects")
                    .Tokens.Add("OutputUnits")
                    .Tokens.Add("World")
                    .Tokens.Add("Player")
                    .Tokens.Add("force_parameters")
                    .Tokens.Add("force_Subtitles")
                    .Tokens.Add("show_Info")
                    .Tokens.Add("show_InfoX")
                    .Tokens.Add("show_InfoY")
                    .Tokens.Add("show_Version")
                    .Tokens.Add("show_VersionX")
                    .Tokens.Add("show_VersionY")
                    .Tokens.Add("show_Focus")
                    .Tokens.Add("show_FocusItm")
                    .Tokens.Add("show_FocusMob")
                    .Tokens.Add("show_FocusNpc")
                    .Tokens.Add("show_FocusBar")
                End With
                Lang_IniFile.TokenSets.Add(mainkeys)

                Dim Parameter As TokenSet = New TokenSetClass
                With Parameter
                    .Name = "KeyWordParts"
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(256, 0, 0)
                    .CaseSensitive = False
                    ' The section headers are listed as whole tokens including their square
                    ' brackets, since this language has no bracket set that would handle "[" on
                    ' its own.
                    .Tokens.Add("[OPTIONS]")
                    .Tokens.Add("[SETTINGS]")
                    .Tokens.Add("[FILES]")
                    .Tokens.Add("[INFO]")
                End With
                Lang_IniFile.TokenSets.Add(Parameter)

                Dim otherkeys As New TokenSetClass
                With otherkeys
                    .Name = "normaler Text"
                    .ValidScopes.Add(Nothing)
                End With
                Lang_IniFile.TokenSets.Add(otherkeys)

                Lang_IniFile.Register()

            End If

            Return Lang_IniFile

        End Get

    End Property

    ''' <summary>
    ''' Backing field for MdsFile, built once on the first read, the same way as Lang_IniFile.
    ''' </summary>
    Private Lang_Mds As Language
    Public ReadOnly Property MdsFile() As Language
        Get
            If Lang_Mds Is Nothing Then

                Lang_Mds = New LanguageClass
                Lang_Mds.Name = "MdsFileSyntax"

                ' keywords

                Dim Klammern As TokenSet = New TokenSetClass
                ' The MDS bracket set pairs only "{" with "}" and "(" with ")". Unlike the
                ' Daedalus set it has no square brackets, and it again names itself as a valid
                ' scope.
                With Klammern
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .Name = "Klammern"
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(255, 0, 0)
                    .AutoIndent = True
                    .Tokens.Add("{")
                    .Tokens2.Add("}")
                    .Tokens.Add("(")
                    .Tokens2.Add(")")
                End With
                Lang_Mds.TokenSets.Add(Klammern)

                ' Both MDS comment sets use the same green, RGB(0, 150, 0), and set no font style,
                ' whereas the Daedalus comment sets are italic.
                Dim Comment1 As New TokenSetClass
                With Comment1
                    .Name = "Zeilen Kommentar"
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(0, 150, 0)
                    .Tokens.Add("//")
                End With
                Lang_Mds.TokenSets.Add(Comment1)

                Dim Comment2 As New TokenSetClass
                With Comment2
                    .Name = "Kommentar"
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(0, 150, 0)
                    .Tokens.Add("/*")
                    .Tokens2.Add("*/")
                End With
                Lang_Mds.TokenSets.Add(Comment2)

                Dim Strings As TokenSet = New TokenSetClass
                With Strings
                    .Name = "Strings"
                    .Type = cmTokenSetType.cmScopeAndKeywords
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(100, 100, 100)
                    .Tokens.Add(Chr(34))
                    .Tokens2.Add(Chr(34))
                End With
                Lang_Mds.TokenSets.Add(Strings)

                Dim MainKeywords As TokenSet = New TokenSetClass
                With MainKeywords
                    .Name = "MainKeyWords"
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(0, 0, 150)
                    .CaseSensitive = False
                    ' These words are matched case-insensitively, so "ANI" or "Ani" count as well.
                    ' Entries beginning with an asterisk keep it as part of the token, so
                    ' *eventSFX is listed with its "*".
                    .Tokens.Add("meshAndTree")
                    .Tokens.Add("registerMesh")
                    .Tokens.Add("model")
                    .Tokens.Add("ani")
                    .Tokens.Add("aniEnum")
                    .Tokens.Add("modelTag")
                    .Tokens.Add("aniAlias")
                    .Tokens.Add("aniBlend")
                    .Tokens.Add("aniComb")
                    .Tokens.Add("*eventSFXGrnd")
                    .Tokens.Add("*eventSFX")
                    .Tokens.Add("*eventPFX")
                    .Tokens.Add("*eventMMStartAni")
                    .Tokens.Add("*eventPFXStop")
                    .Tokens.Add("*eventTag")
                End With
                Lang_Mds.TokenSets.Add(MainKeywords)



                ' This set does not assign CaseSensitive, unlike the other keyword sets in this
                ' module, so its words, including the one-letter F and R, are matched under
                ' whatever default TokenSetClass has.
                Dim ConstKeywords As TokenSet = New TokenSetClass
                With ConstKeywords
                    .Name = "ConstKeyWords"
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                    .ForeColor = RGB(150, 0, 0)
                    .Tokens.Add("ATTACH")
                    .Tokens.Add("DONT_USE_MESH")
                    .Tokens.Add("EMPTY_SLOT")
                    .Tokens.Add("F")
                    .Tokens.Add("R")
                End With
                Lang_Mds.TokenSets.Add(ConstKeywords)


                ' As in the other languages, the last set is empty apart from the two scopes.
                Dim otherkeys As New TokenSetClass
                With otherkeys
                    .Name = "normaler Text"
                    .ValidScopes.Add(Klammern)
                    .ValidScopes.Add(Nothing)
                End With
                Lang_Mds.TokenSets.Add(otherkeys)

                ' Register is called inside the If, once per process, after all seven MDS sets
                ' have been added.
                Lang_Mds.Register()


            End If

            ' Returns the cached language on every call, including the first call, which builds
            ' it.
            Return Lang_Mds

        End Get

    End Property

End Module
