Imports GTE3

''' <summary>
''' Each row gives a definition line, the type it is parsed as, and the expected name and subclass.
''' The subclass is the declared type, the parent in brackets for an instance, or, for an output,
''' the comment after "//" including its line feed. It is Nothing for the class and prototype rows,
''' and an array size such as [4] stays out of the name.
''' </summary>
Public Class KeywordTests

    <Theory>
    <InlineData(KeywordType.typeClass, "class C_NPC {", "C_NPC", Nothing)>
    <InlineData(KeywordType.typeConst, "const string TOPIC_Bauer = ""Bauer"";", "TOPIC_Bauer", "string")>
    <InlineData(KeywordType.typeConst, "const int Anzahl;", "Anzahl", "int")>
    <InlineData(KeywordType.typeFunc, "func void AI_Wait(var c_npc n0, var float n1) {", "AI_Wait", "void")>
    <InlineData(KeywordType.typeInstance, "instance Bau_01 (Npc_Default) {", "Bau_01", "Npc_Default")>
    <InlineData(KeywordType.typeOutput, "AI_Output(self, other, ""DIA_Bau_01""); //Hallo" & vbLf, "DIA_Bau_01", "Hallo" & vbLf)>
    <InlineData(KeywordType.typePrototype, "prototype Mst_Wolf(C_Npc) {", "Mst_Wolf", Nothing)>
    <InlineData(KeywordType.typeVar, "var int Bau_Zähler;", "Bau_Zähler", "int")>
    <InlineData(KeywordType.typeVar, "var int liste[4];", "liste", "int")>
    Public Sub DefinitionsGiveNameAndClass(ByVal type As KeywordType, ByVal text As String, ByVal name As String, ByVal subclass As String)
        Dim kw As New gteKeyWord(type, text)
        Assert.Equal(name, kw.name)
        Assert.Equal(subclass, kw.subclass)
    End Sub

    <Fact>
    Public Sub NameWithSeparatorsIsEmpty()
        ' An output whose quoted name contains a space is expected to give an empty name, not the
        ' text up to the space.
        Assert.Equal("", New gteKeyWord(KeywordType.typeOutput, "AI_Output(self, other, ""DIA Bau""); //x" & vbLf).name)
    End Sub

    <Fact>
    Public Sub KeywordsSortByNameUnread()
        ' The keywords are added in reverse order. ArrayList.Sort uses each element's own
        ' IComparable comparison, so the assert holds only if gteKeyWord orders itself by name.
        Dim list As New ArrayList From {New gteKeyWord(KeywordType.typeFunc, "func void zz_Test() {"), New gteKeyWord(KeywordType.typeFunc, "func void aa_Test() {")}
        list.Sort()
        Assert.Equal("aa_Test", list(0).name)
    End Sub

    <Fact>
    Public Sub AusgabeFilternFillsLibraryNpcAndTopicLists()
        ' In the test's domain, Remote runs this same method inside the editor's domain and
        ' returns True, so the code below runs only there, where Remote returns False.
        If Remote() Then Return
        ' The file has an uppercase INSTANCE header spread over three lines, a const string and a
        ' commented-out instance. The asserts expect the header joined into one line ending in "
        ' {", Bau_01 and TOPIC_Bauer in the NPC and topic lists, and the line behind "//" ignored.
        Dim file As String = TempFile("B_Bau.d", "INSTANCE Bau_01 (Npc_Default)" & vbLf & "{" & vbLf & "};" & vbLf &
            "const string TOPIC_Bauer = ""Der Bauer"";" & vbLf & "// instance Alt_01 (Npc_Default) {" & vbLf)
        Ui(Sub()
               Editor.FileList.open(file)
               Click(Editor.AusgabeFilternToolStripMenuItem)
               Assert.Contains("INSTANCE Bau_01 (Npc_Default) {", Editor.KeyWordListe.Items.Cast(Of String))
               Assert.Contains("Bau_01", Editor.Dia_Npc.Items.Cast(Of String))
               Assert.DoesNotContain("Alt_01", Editor.Dia_Npc.Items.Cast(Of String))
               Assert.Contains("TOPIC_Bauer", Editor.TOPIC.Items.Cast(Of String))
           End Sub)
    End Sub

    <Fact>
    Public Sub SortOrdersByNameAndDropsCaseDuplicates()
        If Remote() Then Return
        Ui(Sub()
               Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match("func void zz_Test() {", ".*")
               ' The pattern ".*" matches the whole line, so push gets a Match over the full
               ' definition text.
               Syntax.KeyList.push(KeywordType.typeFunc, m)
               Syntax.KeyList.push(KeywordType.typeFunc, Text.RegularExpressions.Regex.Match("func int ZZ_TEST() {", ".*"))
               Syntax.KeyList.push(KeywordType.typeFunc, Text.RegularExpressions.Regex.Match("func int aa_Test() {", ".*"))
               ' ZZ_TEST differs from zz_Test only in case, so exactly one of the two may survive
               ' sort; the test does not fix which one.
               Syntax.KeyList.sort()
               Dim names As List(Of String) = Syntax.KeyList.item.Cast(Of gteKeyWord).Select(Function(k) k.name).ToList()
               Assert.Equal(1, names.Where(Function(n) n.ToUpper = "ZZ_TEST").Count)
               ' The order is checked by upper-cased name under the current culture, so aa_Test
               ' comes before the zz entry.
               Assert.Equal(names.OrderBy(Function(n) n.ToUpper, StringComparer.CurrentCulture).ToList(), names)
           End Sub)
    End Sub
End Class
