''' <summary>
''' Gives a serializable, strongly typed list of F_Name items on top of CollectionBase's untyped
''' list, with typed get, add, insert and an ordered copy to an array.
''' </summary>
<System.Serializable()> _
Public Class F_NameCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As F_Name
        Get
            ' An index outside 0 to Count - 1 throws rather than returning Nothing.
            Return CType(Me.List.Item(index), F_Name)
        End Get
    End Property

    Public Sub Add(ByVal item As F_Name)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As F_Name)
        ' An index equal to Count appends at the end.
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As F_Name()
        ' An empty collection gives bound -1, a zero-length array rather than Nothing.
        Dim items(Count - 1) As F_Name
        For Looper As Integer = 0 To Count - 1
            ' Copies in index order, so the array matches the list's current order.
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

End Class
