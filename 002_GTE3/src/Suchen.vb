''' <summary>
''' Stores search results in a shared list and reads them back through a cursor. Call
''' getFirstElement first, check hasNextElement before each getNextElement, and call clear before a
''' new search.
''' </summary>
Module Suchen

    Private _List As New ArrayList
    Private _getingIndex As Long = 0

    Sub push(ByVal itm As gteFoundItem)
        _List.Add(itm)
    End Sub

    Function getFirstElement() As gteFoundItem
        _getingIndex = 0
        Return getNextElement()
    End Function

    Function getNextElement() As gteFoundItem
        ' The index is advanced before the read. After getFirstElement it equals the number of
        ' items returned so far, which is the value hasNextElement compares with.
        _getingIndex += 1
        Return CType(_List(_getingIndex - 1), gteFoundItem)
    End Function

    Function hasNextElement() As Boolean
        If _List.Count > _getingIndex Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub clear()
        _List.Clear()
        _getingIndex = 0
    End Sub

End Module
