Option Explicit On
Imports System.IO
Imports System.Text.RegularExpressions
''' <summary>
''' Holds the built-in definitions of the scripting language as gteKeyWord entries. After sort()
''' they are ordered by gteKeyWord.Comparer, with no two names equal ignoring case. That order is
''' what prefix lookup and the editor lists depend on. The default member lets callers write
''' list(i).
''' </summary>
<System.Reflection.DefaultMember("item")>
Friend Class gteKeyWordList

    ''' <summary>
    ''' Single backing store for every entry, created in the constructor before any other member can
    ''' run. Its order is whatever sort() last produced plus anything appended since. The lookups,
    ''' the file writer and the editor lists all read it in that order.
    ''' </summary>
    Private _List As ArrayList

    ''' <summary>
    ''' Counts entries that are in the list now. Right after construction it is therefore the number
    ''' of distinct names left after sort(), not the number of Add calls in the constructor.
    ''' </summary>
    Public ReadOnly Property count() As Integer
        Get
            ' Reads the live count, so the value drops whenever sort() removes duplicates.
            Return _List.Count
        End Get
    End Property

    ''' <summary>
    ''' Each stored element must be a gteKeyWord, or this cast throws. The class itself only ever
    ''' adds gteKeyWord objects.
    ''' </summary>
    Public Property item(ByVal index As Integer) As gteKeyWord
        Get
            ' Index is zero-based. An index below 0, or at or above count, makes ArrayList throw
            ' ArgumentOutOfRangeException.
            Return CType(_List(index), gteKeyWord)
        End Get
        Set(ByVal Value As gteKeyWord)
            ' Replacing an entry neither re-sorts nor dedupes. A value with a different name can
            ' break the sorted order that setWordList's BinarySearch relies on, and the order
            ' stays broken until sort() runs again.
            _List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the internal ArrayList itself, not a copy. Adding or changing entries through it
    ''' bypasses sort() and the dedupe.
    ''' </summary>
    Public ReadOnly Property item() As ArrayList
        Get
            ' Callers holding this reference see every later change, including the entries sort()
            ' removes.
            Return _List
        End Get
    End Property

    ''' <summary>
    ''' Appends without re-sorting or removing duplicates. Call sort() afterwards, or the
    ''' BinarySearch in setWordList works on an unsorted list, and writeGTEKeyWordListe fills the
    ''' editor lists out of order.
    ''' </summary>
    Public Function push(ByVal typ As KeywordType, ByVal match As Match) As gteKeyWord
        ' Only the full matched text, match.Value, becomes the definition, and capture groups are
        ' ignored. Passing Nothing for match throws here, before anything is added, so the list is
        ' unchanged.
        Dim keyWord As New gteKeyWord(typ, match.Value)
        ' The entry goes on the end. Until sort() runs, it sits outside the sorted order and may
        ' duplicate a name already present.
        _List.Add(keyWord)
        ' Returning the new entry lets the caller use it without searching the list, a search that
        ' would be unreliable before sort().
        Return keyWord
    End Function

    ''' <summary>
    ''' Several definitions here share a name that differs only in case, or not at all. Examples:
    ''' class void, Doc_Open, AI_QuickLook/AI_Quicklook and Wld_IsFPAvailable/Wld_IsFpAvailable.
    ''' sort() keeps only one entry per such name.
    ''' </summary>
    Public Sub New()
        ' The entries below are added in a fixed, partly alphabetical order, but that order has no
        ' effect. sort() at the end reorders everything, so a new built-in definition can be
        ' inserted anywhere in this block.
        _List = New ArrayList
        ' Entries are built directly with the gteKeyWord constructor instead of through push,
        ' because push needs a regex Match and here there is only literal text.
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class void {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class int {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class float {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class string {"))
        ' Eight instance entries of type C_NPC follow, four with full names and four with short
        ' names. Each is stored as its own entry with its own name.
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance self (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance other (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance item (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance hero (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance slf (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance oth (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance itm (C_NPC) {"))
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "instance her (C_NPC) {"))
        ' The two string constants hold their values inside doubled quotes, which is how Visual
        ' Basic writes a quote character within a string literal. The stored definition contains
        ' single quote characters.
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const string DIALOG_ENDE = ""ENDE"";"))
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const string DIALOG_BACK = ""zurück"";"))
        ' The int constants carry their values only as part of the definition text. Nothing in
        ' this class parses or evaluates them.
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const int TRUE = 1;"))
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const int FALSE = 0;"))
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const int LOOP_CONTINUE = 0;"))
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const int LOOP_END = 1;"))
        _List.Add(New gteKeyWord(KeywordType.typeConst, "const int DEFAULT = 0;"))
        ' Unlike the other instance lines, this one starts with upper-case INSTANCE and has a
        ' space after the opening brace. It is the only built-in definition whose parenthesised
        ' part reads NPC_DEFAULT, the value writeGTEKeyWordListe compares subclass against when
        ' filling Dia_Npc.
        _List.Add(New gteKeyWord(KeywordType.typeInstance, "INSTANCE PC_HERO (NPC_DEFAULT) { "))
        ' These class entries register the language's own keywords, such as ELSE, IF and RETURN,
        ' under KeywordType.typeClass. They then sort, complete and appear in KeyWordListe like
        ' any other definition.
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class ELSE {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class FUNC {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class INSTANCE {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class CLASS {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class PROTOTYPE {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class IF {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class VAR {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class CONST {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class RETURN {"))
        ' Second copies of void, int, float and string start here. Each copy has exactly the same
        ' text as the first, so it does not matter which one sort() keeps.
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class void {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class int {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class float {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class string {"))
        ' C_NPC and C_Item are the types named in many of the func parameter lists below, where
        ' they are written in lower case.
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class C_NPC {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class C_Info {"))
        _List.Add(New gteKeyWord(KeywordType.typeClass, "class C_Item {"))
        ' From here to the end of the block, every entry is KeywordType.typeFunc. The definition
        ' text is stored verbatim, so parameter names such as n0 or s1 in some lines are exactly
        ' what KeyWordListe shows.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_AimAt(var c_npc attacker, var c_npc target) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_AlignToFP(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_AlignToWP(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Ask(var c_npc self, var func anseryes, var func answerno) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_AskText(var c_npc self, var func funcyes, var func funcno, var string stryes, var string strno) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Attack(var c_npc self) {"))
        ' Some definitions type a parameter as var instance rather than as a class name. The text
        ' is kept as given, with no attempt to unify the forms.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_CanSeeNpc(var instance n0, var instance n1, var func f2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_CombatReactToDamage(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_ContinueRoutine(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Defend(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Dodge(var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_DrawWeapon(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_DropItem(var c_npc self, var int itemid) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_DropMob(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_EquipArmor(var c_npc owner, var c_item armor_from_owners_inventory) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_EquipBestArmor(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_EquipBestMeleeWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_EquipBestRangedWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_FinishingMove(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Flee(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_GotoFP(var c_npc self, var string fpname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_GotoItem(var c_npc self, var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_GotoNextFP(var c_npc self, var string fpname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_GotoNpc(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_GotoSound(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_GotoWP(var c_npc n0, var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_LookAt(var c_npc self, var string name) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_LookAtNpc(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_LookForItem(var c_npc self, var int instance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Output(var c_npc self, var c_npc target, var string outputname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_OutputSVM(var c_npc self, var c_npc target, var string svmname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_OutputSVM_Overlay(var c_npc self, var c_npc target, var string svmname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_PlayAni(var c_npc n0, var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_PlayAniBS(var c_npc npc, var string aniname, var int bodystate) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_PlayCutscene(var c_npc self, var string csname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_PlayFX(var instance n0, var instance n1, var string s2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_PointAt(var c_npc self, var string name) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_PointAtNpc(var c_npc self, var c_npc other) {"))
        ' Return types in this block include void, int, string, float, c_npc, c_item and instance.
        ' The return type exists only inside the stored text and plays no part in sorting or in
        ' the list filters.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int AI_PrintScreen(var string s0, var int i1, var int i2, var string s3, var int i4) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_ProcessInfos(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_QuickLook(var instance n0, var instance n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Quicklook(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_ReadyMeleeWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_ReadyRangedWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_ReadySpell(var c_npc self, var int spellid, var int investmana) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_RemoveWeapon(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_SetNpcsToState(var c_npc self, var func aistatefunc, var int radius) {"))
        ' AI_SetWalkMode and AI_SetWalkmode on the next line differ only in the case of one letter
        ' and in their parameter lists. Only one survives sort(), and its parameter list is the
        ' one KeyWordListe shows.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_SetWalkMode(var instance n0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_SetWalkmode(var c_npc n, var int n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_ShootAt(var c_npc attacker, var c_npc target) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Snd_Play(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Snd_Play3D(var instance n0, var instance n1, var string s2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StandUp(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StandUpQuick(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StartState(var c_npc self, var func what, var int statebehaviour, var string wpname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StopAim(var c_npc attacker) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StopFX(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StopLookAt(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StopPointAt(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_StopProcessInfos(var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_TakeItem(var c_npc self, var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_TakeMob(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Teleport(var c_npc self, var string waypoint) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_TurnAway(var c_npc n0, var c_npc n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_TurnToNpc(var c_npc n0, var c_npc n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_TurnToSound(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_UnequipArmor(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_UnequipWeapons(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_UnreadySpell(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_UseItem(var c_npc self, var int iteminstance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_UseItemToState(var c_npc self, var int iteminstance, var int state) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int AI_UseMob(var c_npc self, var string schemename, var int targetstate) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_Wait(var c_npc n0, var float n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_WaitForQuestion(var c_npc self, var func scriptfunc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_WaitMS(var instance n0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_WaitTillEnd(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_WhirlAround(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void AI_WhirlAroundToSource(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Apply_Options_Audio() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Apply_Options_Controls() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Apply_Options_Game() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Apply_Options_Performance() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Apply_Options_Video() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func string ConcatStrings(var string str1, var string str2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void CreateInvItem(var c_npc n0, var int n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void CreateInvItems(var c_npc n0, var int n1, var int n2) {"))
        ' Doc_Create and Doc_CreateMap return int, and most Doc_ definitions below take an int
        ' parameter named document.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Doc_Create() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Doc_CreateMap() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Font(var string s0) {"))
        ' This Doc_MapCoordinates takes eight floats named r1 to r8. The same name is defined
        ' again a few lines below with descriptive parameter names.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_MapCoordinates(var string s0, var float r1, var float r2, var float r3, var float r4, var float r5, var float r6, var float r7, var float r8) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Open(var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Print(var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_PrintLine(var int document, var int page, var string text) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_PrintLines(var int document, var int page, var string text) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_SetFont(var int document, var int page, var string font) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_SetLevel(var int document, var string level) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_SetLevelCoords(var int document, var int left, var int top, var int right, var int bottom) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_SetMargins(var int document, var int page, var int left, var int top, var int right, var int bottom, var int pixels) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_SetPage(var int document, var int page, var string texture, var int scale) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_SetPages(var int document, var int count) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Show(var int document) {"))
        ' This line and the next three repeat Doc_Open, Doc_Font, Doc_Print and Doc_MapCoordinates
        ' with a space before the parenthesis and different parameter names. Whichever copy sort()
        ' keeps decides which parameter names the editor shows.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Open (var string Texture) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Font (var string Font) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_Print (var string Text) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Doc_MapCoordinates (var string Level, var float GameX1, var float GameY1, var float PixelX1, var float PixelY1, var float GameX2, var float GameY2, var float PixelX2, var float PixelY2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void EquipItem(var c_npc n0, var int n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void ExitGame() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void ExitSession() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int FloatToInt(var float x) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func string FloatToString(var float r0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Game_InitEnglish() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Game_InitGerman() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_CutscenePlayed(var string csname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_GetInstanceID(var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_npc Hlp_GetNpc(var int instancename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_IsItem(var c_item item, var int instancename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_IsValidItem(var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_IsValidNpc(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_Random(var int n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Hlp_StrCmp(var string s1, var string s2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int InfoManager_HasFinished() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Info_AddChoice(var int i0, var string s1, var func f2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Info_ClearChoices(var int i0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func float IntToFloat(var int x) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func string IntToString(var int x) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void IntroduceChapter(var string titel, var string untertitel, var string texture, var string sound, var int waittime) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Log_AddEntry(var string topic, var string entry) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Log_CreateTopic(var string name, var int section) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Log_SetTopicStatus(var string name, var int status) {"))
        ' Mdl_ApplyOverlayMDS and Mdl_ApplyOverlayMDSTimed come back two lines down as
        ' Mdl_ApplyOverlayMds and Mdl_ApplyOverlayMdsTimed, with partly different parameter types.
        ' Each pair is subject to the same case-only dedupe in sort().
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyOverlayMDS(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyOverlayMDSTimed(var c_npc self, var string overlayname, var float timeticks) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyOverlayMds(var c_npc n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyOverlayMdsTimed(var instance n0, var string s1, var int i2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyRandomAni(var c_npc n0, var string s1, var string s2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyRandomAniFreq(var c_npc n0, var string s1, var float f2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_ApplyRandomFaceAni(var c_npc self, var string name, var float timemin, var float timeminvar, var float timemax, var float timemaxvar, var float probmin) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_RemoveOverlayMDS(var c_npc self, var string overlayname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_SetModelFatness(var c_npc self, var float fatness) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_SetModelScale(var c_npc self, var float x, var float y, var float z) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_SetVisual(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_SetVisualBody(var instance n0, var string s1, var int i2, var int i3, var string s4, var int i5, var int i6, var int i7) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mdl_StartFaceAni(var c_npc self, var string name, var float intensity, var float holdtime) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mis_AddMissionEntry(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Mis_GetStatus(var int missionname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Mis_OnTime(var int missionname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mis_RemoveMission(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mis_SetStatus(var int missionname, var int newstatus) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Mob_CreateItems(var string mobname, var int iteminstance, var int amount) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Mob_HasItems(var string mobname, var int iteminstance) {"))
        ' NPC_GiveInfo differs from Npc_GiveInfo further down only in case, so the two names are
        ' also subject to the case-only dedupe.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int NPC_GiveInfo(var c_npc npc, var int important) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_AreWeStronger(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CanSeeItem(var c_npc npc1, var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CanSeeNpc(var c_npc npc1, var c_npc npc2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CanSeeNpcFreeLOS(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CanSeeSource(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_ChangeAttribute(var c_npc self, var int atr, var int value) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CheckAvailableMission(var c_npc npc, var int missionstate, var int important) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CheckInfo(var c_npc npc, var int important) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CheckOfferMission(var c_npc npc, var int important) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_CheckRunningMission(var c_npc npc, var int important) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_ClearAIQueue(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_ClearInventory(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_CreateSpell(var c_npc self, var int spellnr) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_DeleteNews(var instance n0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_ExchangeRoutine(var c_npc self, var string routinename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetActiveSpell(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetActiveSpellCat(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetActiveSpellIsScroll(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetActiveSpellLevel(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetAttitude(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetBodyState(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetComrades(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func string Npc_GetDetectedMob(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetDistToItem(var c_npc npc, var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetDistToNpc(var c_npc npc1, var c_npc npc2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetDistToPlayer(var c_npc npc1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetDistToWP(var c_npc self, var string wpname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_item Npc_GetEquippedArmor(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_item Npc_GetEquippedMeleeWeapon(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_item Npc_GetEquippedRangedWeapon(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetGuildAttitude(var c_npc npc, var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetHeightToItem(var instance n0, var instance n1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetHeightToNpc(var c_npc npc1, var c_npc npc2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_item Npc_GetInvItem(var c_npc self, var int iteminstance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetInvItemBySlot(var c_npc self, var int category, var int slotnr) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetLastHitSpellCat(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetLastHitSpellID(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func instance Npc_GetLookAtTarget(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func string Npc_GetNearestWP(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_npc Npc_GetNewsOffender(var c_npc self, var int newsnumber) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_npc Npc_GetNewsVictim(var c_npc self, var int newsnumber) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_npc Npc_GetNewsWitness(var c_npc self, var int newsnumber) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetNextTarget(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func string Npc_GetNextWP(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetPermAttitude(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetPortalGuild(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func instance Npc_GetPortalOwner(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_item Npc_GetReadiedWeapon(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetStateTime(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetTalentSkill(var instance n0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetTalentValue(var instance n0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetTarget(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GetTrueGuild(var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_GiveInfo(var instance n0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_GiveItem(var c_npc n0, var c_item n1, var c_npc n2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasBodyFlag(var c_npc self, var int bodyflag) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasDetectedNpc(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasEquippedArmor(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasEquippedMeleeWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasEquippedRangedWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasEquippedWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasFightTalent(var c_npc self, var int tal) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasItems(var c_npc n0, var int iteminstance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasNews(var c_npc self, var int newsid, var c_npc offender, var c_npc victim) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasOffered(var c_npc self, var c_npc other, var int iteminstance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasRangedWeaponWithAmmo(var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasReadiedMeleeWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasReadiedRangedWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasReadiedWeapon(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasSpell(var c_npc self, var int spellid) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_HasTalent(var c_npc self, var int tal) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsAiming(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsDead(var c_npc n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsDetectedMobOwnedByGuild(var c_npc user, var int ownerguild) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsDetectedMobOwnedByNpc(var c_npc user, var c_npc owner) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsDrawingSpell(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsDrawingWeapon(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsInCutscene(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsInFightMode(var c_npc self, var int fmode) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsInPlayersRoom(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsInRoutine(var c_npc self, var func state) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsInState(var c_npc self, var func state) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsNear(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsNewsGossip(var c_npc self, var int newsnumber) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsNextTargetAvailable(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsOnFP(var c_npc self, var string name) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsPlayer(var c_npc player) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsPlayerInMyRoom(var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsVoiceActive(var instance n0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_IsWayBlocked(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_KnowsInfo(var c_npc self, var int infoinstance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_KnowsPlayer(var c_npc self, var c_npc player) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_LearnSpell(var c_npc self, var int spellnr) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_MemoryEntry(var c_npc self, var int source, var c_npc offender, var int newsid, var c_npc victim) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_MemoryEntryGuild(var c_npc self, var int source, var c_npc offender, var int newsid, var c_npc victimguild) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_OwnedByGuild(var c_item item, var int guild) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_OwnedByNpc(var c_item item, var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_PercDisable(var c_npc self, var int percid) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_PercEnable(var c_npc self, var int percid, var func function) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_PerceiveAll(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_PlayAni(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_RefuseTalk(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_RemoveInvItem(var c_npc owner, var int iteminstance) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_RemoveInvItems(var c_npc owner, var int iteminstance, var int amount) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SendPassivePerc(var c_npc npc1, var int perc_type, var c_npc npc2, var c_npc npc3) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SendSinglePerc(var c_npc self, var c_npc target, var int percid) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_SetActiveSpellInfo(var c_npc npc, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetAttitude(var c_npc self, var int att) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetKnowsPlayer(var c_npc self, var c_npc player) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetPercTime(var c_npc self, var float seconds) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetRefuseTalk(var c_npc self, var int timesec) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetStateTime(var c_npc self, var int seconds) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetTalentSkill(var instance n0, var int i1, var int i2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetTalentValue(var instance n0, var int i1, var int i2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetTarget(var c_npc self, var c_npc other) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetTeleportPos(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetTempAttitude(var c_npc self, var int att) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetToFightMode(var c_npc self, var int weapon) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_SetToFistMode(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_SetTrueGuild(var c_npc npc, var int guildid) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_StartItemReactModules(var c_npc self, var c_npc other, var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Npc_StopAni(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_WasInState(var c_npc self, var func state) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Npc_WasPlayerInMyRoom(var c_npc npc) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Perc_SetRange(var int percid, var int range) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int PlayVideo(var string filename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int PlayVideoEx(var string filename, var int screenblend, var int exitsession) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Print(var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void PrintDebug(var string s) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void PrintDebugCh(int ch, string text) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void PrintDebugInst(string text) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void PrintDebugInstCh(int ch, string text) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int PrintDialog(var int i0, var string s1, var int i2, var int i3, var string s4, var int i5) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void PrintMulti(var string s0, var string s1, var string s2, var string s3, var string s4) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void PrintScreen(var int dialognr, var string msg, var int posx, var int posy, var string font, var int timesec) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Rtn_Exchange(var string oldroutine, var string newroutine) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void SetPercentDone(var int percentdone) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Snd_GetDistToSource(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Snd_IsSourceItem(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Snd_IsSourceNpc(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Snd_Play(var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Snd_Play3D(var c_npc n0, var string s1) {"))
        ' TA is a prefix of every TA_ name below. setWordList tests with StartsWith, so typing TA
        ' matches TA and all the TA_ entries, up to the drop-down limit.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void TA(var c_npc self, var int start_h, var int stop_h, var func state, var string waypoint) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void TA_BeginOverlay(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void TA_CS(var c_npc self, var string csname, var string rolename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void TA_EndOverlay(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void TA_Min(var c_npc self, var int start_h, var int start_m, var int stop_h, var int stop_m, var func state, var string waypoint) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void TA_RemoveOverlay(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Tal_Configure(var int i0, var int i1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Update_ChoiceBox(var string s0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_AssignRoomToGuild(var string s0, var int guild) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_AssignRoomToNpc(var string s0, var c_npc roomowner) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_DetectItem(var c_npc self, var int flags) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_DetectNpc(var c_npc self, var int instance, var func aistate, var int guild) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_DetectNpcEx(var instance n0, var int i1, var func f2, var int i3, var int i4) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_DetectNpcExAtt(var instance n0, var int i1, var func f2, var int i3, var int i4, var int i5) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_DetectPlayer(var c_npc self) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_ExchangeGuildAttitudes(var string name) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_GetDay() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_GetFormerPlayerPortalGuild() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_npc Wld_GetFormerPlayerPortalOwner() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_GetGuildAttitude(var int guild1, var int guild2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_GetMobState(var c_npc self, var string schemename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_GetPlayerPortalGuild() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func c_npc Wld_GetPlayerPortalOwner() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_InsertItem(var int iteminstance, var string spawnpoint) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_InsertNpc(var int npcinstance, var string spawnpoint) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_InsertNpcAndRespawn(var int instance, var string spawnpoint, var float spawndelay) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_InsertObject(var string s0, var string s1) {"))
        ' This pair, and the NextFP/NextFp pair after it, differ only in case. Within each pair
        ' the parameter types differ as well.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsFPAvailable(var c_npc self, var string fpname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsFpAvailable(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsMobAvailable(var c_npc self, var string schemename) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsNextFPAvailable(var c_npc self, var string fpname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsNextFpAvailable(var instance n0, var string s1) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsRaining() {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_IsTime(var int hour1, var int min1, var int hour2, var int min2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_PlayEffect(var string effectinstance, var int originvob, var int targetvob, var int effectlevel, var int damage, var int damagetype, var int bisprojectile) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func int Wld_RemoveItem(var c_item item) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_RemoveNpc(var int i0) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SendTrigger(var string vobname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SendUntrigger(var string vobname) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SetGuildAttitude(var int guild1, var int attitude, var int guild2) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SetMobRoutine(var int hour1, var int min1, var string objname, var int state) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SetObjectRoutine(var int hour1, var int min1, var string objname, var int state) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SetTime(var int hour, var int min) {"))
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_SpawnNpcRange(var instance n0, var int i1, var int i2, var float r3) {"))
        ' Last built-in entry. Nothing reaches the editor lists until the two calls that follow.
        _List.Add(New gteKeyWord(KeywordType.typeFunc, "func void Wld_StopEffect(var string s0) {"))
        ' Sorting must come before the editor lists are filled, so they appear in sorted order
        ' without duplicate names.
        sort()
        ' This fills controls on the default GTE3 form. Constructing the list therefore touches
        ' that form and belongs on the UI thread.
        writeGTEKeyWordListe()
    End Sub

    ''' <summary>
    ''' Overwrites the file if it exists, writing UTF-8 through StreamWriter's default encoding.
    ''' Each definition is followed by a line of plus signs, in the list's current order.
    ''' </summary>
    Public Sub writeFile(ByVal file As String)
        Dim keyWord As gteKeyWord
        ' If the path cannot be opened, for example because its folder does not exist, this line
        ' throws before anything is written.
        Dim writer As New StreamWriter(file)
        ' Entries are written in the list's current order. Called after sort(), the file therefore
        ' matches the order of the editor lists, and it includes typeOutput entries that
        ' KeyWordListe leaves out.
        For Each keyWord In _List
            ' The definition is written unchanged, keeping the line breaks and tabs that
            ' writeGTEKeyWordListe flattens for display.
            writer.WriteLine(keyWord.Definition)
            ' The separator line divides definitions, since a definition may itself span several
            ' lines.
            writer.WriteLine("++++++++++++++++++++++++++")
        Next
        ' Close flushes the buffered text and releases the file. Until it runs, the file may not
        ' yet hold every line written above.
        writer.Close()
    End Sub

    ''' <summary>
    ''' Sorts, then removes entries whose names are equal ignoring case, keeping the first of each
    ''' run. Example: names A, a, A, B become A, B. This only catches case variants that the
    ''' comparer places side by side.
    ''' </summary>
    Public Sub sort()
        ' If the comparer ranks two entries as equal, ArrayList.Sort is not stable. Insertion
        ' order then does not decide which one the dedupe keeps.
        _List.Sort(gteKeyWord.Comparer())
        ' Position of the entry being compared with its successor. The list is already sorted at
        ' this point, so only neighbours need comparing.
        Dim index As Integer = 0
        ' index advances only when no entry was removed, so runs of three or more collapse to one.
        ' An empty or one-entry list skips the loop.
        Do While index + 1 < _List.Count
            ' _List holds Object, so .name and .toupper here are resolved at run time. That needs
            ' Option Strict Off for this file.
            If _List(index).name.toupper = _List(index + 1).name.toupper Then
                ' RemoveAt shifts every later entry down by one. index + 1 then holds the next
                ' candidate and the same index is tested again. Each removal costs time in
                ' proportion to the number of entries after it.
                _List.RemoveAt(index + 1)
            Else
                ' Reached only when the two names differ, so once index passes an entry, that
                ' entry differs from its right-hand neighbour ignoring case.
                index += 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Fills combobox with the names that start with WordStart, ignoring case, and sets its text to
    ''' the first of them. The position comes from this instance's _List, but the names are read
    ''' from Syntax.KeyList._List. Both must be the same list for the positions to line up.
    ''' </summary>
    Public Sub setWordList(ByVal WordStart As String, ByVal combobox As ComboBox)
        ' Any run-time error, including reading before the start or past the end of the list, is
        ' swallowed, and execution continues with the next statement instead of leaving the
        ' method.
        On Error Resume Next
        ' A blank or whitespace-only prefix empties the drop-down and its text instead of listing
        ' every entry.
        If WordStart.Trim() = "" Then
            ' Items and Text are cleared together, so no suggestion from an earlier prefix stays
            ' visible.
            combobox.Items.Clear()
            combobox.Text = ""
            Exit Sub
        End If
        ' BinarySearch needs _List sorted by gteKeyWord.Comparer, as sort() leaves it. The probe
        ' is a throwaway var entry whose definition wraps the upper-cased prefix, so it lands
        ' where that prefix would sort.
        Dim index As Integer = _List.BinarySearch(New gteKeyWord(KeywordType.typeVar, "var typ " & WordStart.ToUpper() & ";"), gteKeyWord.Comparer())
        ' The drop-down is emptied before any match is checked, so every path below starts from an
        ' empty item list.
        combobox.Items.Clear()
        If index < 0 Then
            ' A miss returns the bitwise complement of the insertion point, -(p + 1). Negating it
            ' gives p + 1, not p. Example: insertion point 5 gives -6, so index becomes 6, and the
            ' checks below look at 5, 6 and 7. A hit keeps the found index unchanged.
            index = index * -1
        End If
        ' Offset from the first match while the drop-down is filled.
        Dim i As Integer
        ' Three positions are tried because of the offset above: the first match is usually at
        ' index - 1 after a miss, and at index after a hit. The empty middle branch keeps index
        ' when the entry at index itself matches. All tests are case-insensitive on both sides.
        ' Positions outside the list are skipped: On Error Resume Next would go on inside the
        ' branch whose test failed.
        If index > 0 AndAlso index - 1 < _List.Count AndAlso Syntax.KeyList._List(index - 1).name.toupper.startswith(WordStart.ToUpper()) Then
            ' Starts one position back when the entry there already has the prefix. Example: with
            ' sorted names A, B, C, D and a prefix that sorts between B and C, the miss returns
            ' -3. index becomes 3, and C at position 2 is tested here first.
            index = index - 1
        ElseIf index < _List.Count AndAlso Syntax.KeyList._List(index).name.toupper.startswith(WordStart.ToUpper()) Then
        ElseIf index + 1 < _List.Count AndAlso Syntax.KeyList._List(index + 1).name.toupper.startswith(WordStart.ToUpper()) Then
            ' Moves ahead one position when only the entry after index has the prefix.
            index = index + 1
        Else
            ' None of the three positions matches, so the drop-down stays empty and its text is
            ' cleared. The result is the same as for a blank prefix.
            combobox.Items.Clear()
            combobox.Text = ""
            Exit Sub
        End If
        ' The loop runs from 0 to MaxDropDownItems inclusive, so it adds up to MaxDropDownItems +
        ' 1 names. With a value of 8 that is up to 9 names. It stops at the first non-match,
        ' because sorting keeps all names with the same prefix next to each other.
        For i = 0 To combobox.MaxDropDownItems
            ' index + i can pass the end of the list. The read then raises an error, and On Error
            ' Resume Next carries on with the following statements. That position adds nothing,
            ' and the loop runs on to its last step. Example: with MaxDropDownItems 8 and five
            ' matching names starting at position 20, i = 0 to 4 add five names, and i = 5 meets a
            ' non-match and leaves the loop.
            If Syntax.KeyList._List(index + i).name.toupper.startswith(WordStart.ToUpper()) Then
                ' Only the name is listed, not the full definition, so each suggestion is just the
                ' word itself.
                combobox.Items.Add(Syntax.KeyList._List(index + i).name)
            Else
                ' The first non-matching name ends the list, so no entry after it is examined.
                Exit For
            End If
        Next
        ' The text shows the first match, the entry at the adjusted index, not whatever the user
        ' typed.
        combobox.Text = Syntax.KeyList._List(index).name
    End Sub

    ''' <summary>
    ''' Rebuilds three editor lists from scratch on every call. KeyWordListe gets every definition
    ''' except output entries. Dia_Npc gets names whose subclass is NPC_DEFAULT. TOPIC gets string
    ''' entries whose name starts with TOPIC_.
    ''' </summary>
    Public Sub writeGTEKeyWordListe()
        Dim keyWord As gteKeyWord
        Dim text As String
        ' The With target is KeyWordListe.Items, so the bare .Add further down goes to
        ' KeyWordListe. The other two lists are always named in full.
        With My.Forms.GTE3.KeyWordListe.Items
            ' All three lists are cleared before refilling, so repeated calls do not add the
            ' entries twice.
            My.Forms.GTE3.KeyWordListe.Items.Clear()
            My.Forms.GTE3.Dia_Npc.Items.Clear()
            My.Forms.GTE3.TOPIC.Items.Clear()
            ' One pass over the current order fills all three lists, so each list shows its
            ' entries in the order sort() produced, or in insertion order for anything pushed
            ' since.
            For Each keyWord In _List
                ' Output entries stay out of KeyWordListe only. They still take part in the
                ' Dia_Npc and TOPIC checks below.
                If Not keyWord.Type = KeywordType.typeOutput Then
                    ' KeyWordListe shows the definition, not the name, so each item carries the
                    ' full signature text.
                    text = keyWord.Definition
                    ' Each definition becomes one line. A line feed or tab turns into a space and
                    ' a carriage return is dropped, so CRLF yields a single space. Example: "X("
                    ' CR LF Tab "var" becomes "X(  var" and then "X( var". Leading and trailing
                    ' spaces stay.
                    text = text.Replace(vbLf, " ")
                    text = text.Replace(vbTab, " ")
                    text = text.Replace(vbCr, "")
                    ' The loop is needed because one Replace pass only halves each run of spaces.
                    ' Three spaces become two, then one.
                    Do While InStr(text, "  ") <> 0
                        text = text.Replace("  ", " ")
                    Loop
                    ' The text is added after flattening, so each KeyWordListe item is a single
                    ' line of text with no runs of spaces inside it.
                    .Add(text)
                End If
                ' Entries with no subclass are skipped for both lists. The comparisons ignore
                ' case.
                If Not keyWord.subclass Is Nothing Then
                    ' Dia_Npc receives the bare name, the same form setWordList offers. The match
                    ' is on the whole subclass, so a subclass that only contains NPC_DEFAULT as
                    ' part of a longer word is not listed.
                    If keyWord.subclass.ToUpper() = "NPC_DEFAULT" Then My.Forms.GTE3.Dia_Npc.Items.Add(keyWord.name)
                End If
                ' The subclass is checked for Nothing again because the If above covers only the
                ' Dia_Npc test, and calling ToUpper on Nothing would throw.
                If Not keyWord.subclass Is Nothing Then
                    ' And evaluates both sides, so name must be set whenever subclass is set.
                    If keyWord.subclass.ToUpper() = "STRING" And keyWord.name.ToUpper().StartsWith("TOPIC_") Then My.Forms.GTE3.TOPIC.Items.Add(keyWord.name)
                End If
            Next
        End With
    End Sub

End Class
