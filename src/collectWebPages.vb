''' <summary>
''' Holds webpage objects in CollectionBase's inner list; Add appends, and the default indexer casts
''' entries back to webpage.
''' </summary>
Public Class collectWebPages
    Inherits CollectionBase

    Public Sub Add(ByVal objItemToAdd As webpage)
        List.Add(objItemToAdd)
    End Sub

    Default Public ReadOnly Property Item(ByVal iIndex As Integer) As webpage
        Get
            Return CType(List(iIndex), webpage)
        End Get
    End Property
End Class
