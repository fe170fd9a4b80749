<System.Serializable()> _
Public Class EpaggelmaCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Epaggelma
        Get
            ' The cast throws if a foreign object was added through the IList interface.
            Return CType(Me.List.Item(index), Epaggelma)
        End Get
    End Property

    Public Sub Add(ByVal item As Epaggelma)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Epaggelma)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Epaggelma()
        ' Count 0 gives bound -1 and an empty array; Count 2 gives items(1).
        Dim items(Count - 1) As Epaggelma
        For Looper As Integer = 0 To Count - 1
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

End Class
