''' <summary>
''' Serializable list of Klinikes objects on CollectionBase, offering a typed indexer, Add, Insert
''' at a position, and ToArray to copy the items out in order.
''' </summary>
<System.Serializable()> _
Public Class KlinikesCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Klinikes
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return CType(Me.List.Item(index), Klinikes)
        End Get
    End Property

    Public Sub Add(ByVal item As Klinikes)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Klinikes)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Klinikes()
        Dim items(Count - 1) As Klinikes
        For Looper As Integer = 0 To Count - 1
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

End Class
