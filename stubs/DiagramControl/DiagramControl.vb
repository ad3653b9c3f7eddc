' Stand-in für die Diagramm-Bibliothek DiagramControl: nur die Member, die QuestPlaner_edit aufruft.
' Kästen, Streifen und Beziehungen werden gehalten, gezeichnet wird nichts.

'Ein Eintrag eines Streifens
Public Class StripeItem
    Public Property Content As Control
End Class

Public Class StripeItemList
    Inherits List(Of StripeItem)

    Public Overloads Function add(ByVal content As Control) As StripeItem
        Dim item As New StripeItem With {.Content = content}
        Add(item)
        Return item
    End Function
End Class

'Ein Streifen eines Kastens
Public Class Stripe
    Public Property Name As String
    Public ReadOnly Property Items As New StripeItemList
End Class

Public Class StripeList
    Inherits List(Of Stripe)

    Public Overloads Function add(ByVal name As String) As Stripe
        Dim item As New Stripe With {.Name = name}
        Add(item)
        Return item
    End Function
End Class

Public Class DiagramBoxList
    Inherits List(Of DiagramBox)

    Private _panel As DiagramPanel

    Public Sub New(ByVal panel As DiagramPanel)
        _panel = panel
    End Sub

    Public Overloads Function add(ByVal text As String) As DiagramBox
        Dim box As New DiagramBox(_panel) With {.Text = text}
        Add(box)
        Return box
    End Function
End Class

'Die Zeichenfläche mit ihren Kästen
Public Class DiagramPanel
    Inherits Panel

    Public ReadOnly Property Boxes As DiagramBoxList

    Public Sub New()
        Boxes = New DiagramBoxList(Me)
    End Sub

    Public Sub reinitialize()
        Invalidate()
    End Sub
End Class

'Ein Kasten (Quest) im Diagramm
Public Class DiagramBox
    Public Property Text As String
    Public Property Beschreibung As String
    Public ReadOnly Property Panel As DiagramPanel
    Public ReadOnly Property Stripes As New StripeList

    Public Sub New(ByVal panel As DiagramPanel)
        Me.Panel = panel
    End Sub
End Class

'Eine Beziehung zwischen zwei Kästen
Public Class DiagramBoxRelation
    Public Property Text As String
End Class
