' Stand-in für das CodeMax-3-Steuerelement (ActiveX, hier ohne COM nicht verfügbar).
' Nur die Member, die der Editor aufruft; Syntaxfärbung ist Sache des Renderers und entfällt,
' die Sprache wird nur gehalten.
Namespace Global.CodeMax3

    Public Enum cmCommand
        cmSelectAll = 11
        cmCmdWordLeft = 57
        cmCmdFind = 205
        cmCmdFindReplace = 206
        cmCmdFindNext = 207
        cmCmdFindPrev = 208
        cmCmdProperties = 224
    End Enum

    Public Enum cmTokenSetType
        cmKeywords = 0
        cmScopeAndKeywords = 1
    End Enum

    Public Enum cmFontStyle
        cmFontStyleNormal = 0
        cmFontStyleBold = 1
        cmFontStyleItalic = 2
    End Enum

    Public Interface TokenSet
        Property Name() As String
        Property Type() As cmTokenSetType
        ReadOnly Property ValidScopes() As List(Of TokenSet)
        Property ForeColor() As Integer
        Property FontStyle() As cmFontStyle
        Property AutoIndent() As Boolean
        Property CaseSensitive() As Boolean
        ReadOnly Property Tokens() As List(Of String)
        ReadOnly Property Tokens2() As List(Of String)
    End Interface

    Public Class TokenSetClass
        Implements TokenSet

        Private _scopes As New List(Of TokenSet)
        Private _tokens As New List(Of String)
        Private _tokens2 As New List(Of String)

        Public Property Name() As String Implements TokenSet.Name
        Public Property Type() As cmTokenSetType Implements TokenSet.Type
        Public Property ForeColor() As Integer Implements TokenSet.ForeColor
        Public Property FontStyle() As cmFontStyle Implements TokenSet.FontStyle
        Public Property AutoIndent() As Boolean Implements TokenSet.AutoIndent
        Public Property CaseSensitive() As Boolean = True Implements TokenSet.CaseSensitive

        Public ReadOnly Property ValidScopes() As List(Of TokenSet) Implements TokenSet.ValidScopes
            Get
                Return _scopes
            End Get
        End Property
        Public ReadOnly Property Tokens() As List(Of String) Implements TokenSet.Tokens
            Get
                Return _tokens
            End Get
        End Property
        Public ReadOnly Property Tokens2() As List(Of String) Implements TokenSet.Tokens2
            Get
                Return _tokens2
            End Get
        End Property
    End Class

    Public Interface Language
        Property Name() As String
        ReadOnly Property TokenSets() As List(Of TokenSet)
        Sub Register()
        Sub Unregister()
    End Interface

    Public Class LanguageClass
        Implements Language

        'Registrierte Sprachen, je Name eine
        Public Shared ReadOnly Registered As New List(Of Language)
        Private _sets As New List(Of TokenSet)

        Public Property Name() As String Implements Language.Name
        Public ReadOnly Property TokenSets() As List(Of TokenSet) Implements Language.TokenSets
            Get
                Return _sets
            End Get
        End Property
        Public Sub Register() Implements Language.Register
            If Registered.Exists(Function(l) l.Name = Name) Then Throw New InvalidOperationException("Sprache bereits registriert: " & Name)
            Registered.Add(Me)
        End Sub
        Public Sub Unregister() Implements Language.Unregister
            Registered.Remove(Me)
        End Sub
    End Class

End Namespace
