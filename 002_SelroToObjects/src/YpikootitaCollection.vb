''' <summary>
''' Wraps the CollectionBase list so that it takes and returns Ypikootita items. The indexer casts
''' each stored entry back, and ToArray copies the entries out in their current order.
''' </summary>
<Serializable()> _
Public Class YpikootitaCollection : Inherits CollectionBase
    Public Sub New()
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Ypikootita
        Get
            Return CType(List(index), Ypikootita)
        End Get
    End Property

    Public Sub Add(ByVal item As Ypikootita)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Ypikootita)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Ypikootita()
        ' With an empty collection the upper bound is -1, which gives a zero-length array instead
        ' of an error.
        Dim arr(Count - 1) As Ypikootita
        Dim i As Integer
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function

End Class
