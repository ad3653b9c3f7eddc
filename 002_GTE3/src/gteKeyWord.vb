''' <summary>
''' Wraps one definition text and its keyword type, and lazily derives a name and a subclass from
''' that text. The first read of name parses the text according to the type and caches the name.
''' That read also fills the subclass as a side effect, so subclass reads name first. Instances sort
''' by name, either case-sensitively through CompareTo or case-insensitively through the Comparer
''' helper.
''' </summary>
Public Class gteKeyWord
    Implements IComparable

    Dim _type As KeywordType
    Dim _text As String
    ''' <summary>
    ''' Cache for the parsed name; once set, even to an empty string, the text is never parsed
    ''' again.
    ''' </summary>
    Dim _name As String
    ''' <summary>
    ''' Filled only while name parses; stays Nothing for the class and prototype types and for
    ''' unlisted types.
    ''' </summary>
    Dim _class As String


    Public Sub New(ByVal t As KeywordType, ByVal text As String)
        _type = t
        _text = text
    End Sub
    Public ReadOnly Property Type() As KeywordType
        Get
            Return _type
        End Get
    End Property
    Public ReadOnly Property name() As String
        Get
            Dim fullname = _text
            If Not _name Is Nothing Then Return _name

            ' Each branch skips a fixed-length prefix and cuts at delimiters, so a text without a
            ' following delimiter makes Substring throw. Unlisted types keep the whole text, which
            ' the final check then blanks if it contains any separator.
            Select Case _type
                Case KeywordType.typeClass
                    fullname = fullname.Substring(6).Trim
                    Dim del() As Char = {" "c, vbTab, vbLf, vbCr, "{"c}
                    fullname = fullname.Substring(0, fullname.IndexOfAny(del)).Trim

                Case KeywordType.typeConst
                    fullname = fullname.Substring(6).Trim
                    Dim del() As Char = {" "c, vbTab, vbLf, vbCr, "="c, "["c, ";"c}
                    ' For example, "const int X = 5;" becomes "int X = 5;", so the subclass is
                    ' "int", the rest "X = 5;" and the name "X". If the first delimiter is "=" or
                    ' "[", Trim keeps it and the name comes out empty.
                    _class = fullname.Substring(0, fullname.IndexOfAny(del))
                    fullname = fullname.Substring(fullname.IndexOfAny(del)).Trim
                    fullname = fullname.Substring(0, fullname.IndexOfAny(del)).Trim

                Case KeywordType.typeFunc
                    fullname = fullname.Substring(5).Trim
                    Dim del() As Char = {" "c, vbTab, vbLf, vbCr, "("c}
                    _class = fullname.Substring(0, fullname.IndexOfAny(del))
                    fullname = fullname.Substring(fullname.IndexOfAny(del)).Trim
                    fullname = fullname.Substring(0, fullname.IndexOfAny(del)).Trim

                Case KeywordType.typeInstance
                    fullname = fullname.Substring(9).Trim
                    ' The subclass is the text between the first "(" and the first ")".
                    _class = fullname.Substring(fullname.IndexOf("(") + 1, fullname.IndexOf(")") - fullname.IndexOf("(") - 1)
                    Dim del() As Char = {" "c, vbTab, vbLf, vbCr, "("c, ","c, "{"c}
                    fullname = fullname.Substring(0, fullname.IndexOfAny(del)).Trim

                Case KeywordType.typeOutput
                    ' A "//" at position 0 counts as absent, because only indexes above 0 pass.
                    ' Without it the subclass becomes a line feed.
                    If fullname.IndexOf("//") > 0 Then
                        _class = fullname.Substring(fullname.IndexOf("//"))
                        _class = _class.Substring(2, _class.Length - 2)
                    Else
                        _class = vbLf
                    End If
                    ' The name is whatever lies between the first and the last double quote.
                    fullname = fullname.Substring(fullname.IndexOf(""""c) + 1, fullname.LastIndexOf(""""c) - fullname.IndexOf(""""c) - 1).Trim

                Case KeywordType.typePrototype
                    fullname = fullname.Substring(10).Trim
                    Dim del() As Char = {" "c, vbTab, vbLf, vbCr, "{"c, "("c}
                    fullname = fullname.Substring(0, fullname.IndexOfAny(del)).Trim

                Case KeywordType.typeVar
                    fullname = fullname.Substring(4).Trim
                    Dim del() As Char = {" "c, vbTab, vbLf, vbCr, ";"c, "["c, ","c, ")"c}
                    _class = fullname.Substring(0, fullname.IndexOfAny(del))
                    fullname = fullname.Substring(fullname.IndexOfAny(del)).Trim
                    fullname = fullname.Substring(0, fullname.IndexOfAny(del)).Trim
            End Select

            Dim re() As Char = {" "c, vbTab, vbLf, vbCr, ";"c, ","c, "."c, "["c, "]"c, "("c, ")"c, "["c, "}"c}

            ' A result still holding whitespace or punctuation is rejected as an empty name.
            If fullname.IndexOfAny(re) >= 0 Then fullname = ""
            _name = fullname
            Return fullname
        End Get
    End Property
    Public ReadOnly Property Definition() As String
        Get
            Return _text
        End Get
    End Property

    Public ReadOnly Property subclass() As String
        Get
            ' Reading name forces the parse that sets _class.
            Dim name1 As Object = name
            Return _class
        End Get
    End Property
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim item As gteKeyWord = obj
        ' Both names go through the name property, which parses them on first read.
        Return String.Compare(name, item.name)
    End Function
    Private Class gteKeyWordCompareHelper
        Implements System.Collections.IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim temp1 As gteKeyWord = x
            Dim temp2 As gteKeyWord = y
            ' Upper-casing both names makes this ordering ignore case, unlike CompareTo.
            Return String.Compare(temp1.name.ToUpper, temp2.name.ToUpper)
        End Function
    End Class
    ''' <summary>
    ''' Returns a new case-insensitive comparer on every call, for sorting keyword lists.
    ''' </summary>
    Public Shared Function Comparer() As System.Collections.IComparer
        Return New gteKeyWordCompareHelper
    End Function
End Class
