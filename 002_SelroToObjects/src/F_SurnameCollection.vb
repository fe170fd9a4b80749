''' <summary>
''' Serializable, typed list of F_Surname objects on CollectionBase. Add appends, Insert places an
''' item at an index, and ToArray copies the items out in order.
''' </summary>
<System.Serializable()> _
Public Class F_SurnameCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As F_Surname
        Get
            Return CType(Me.List.Item(index), F_Surname)
        End Get
    End Property

    Public Sub Add(ByVal item As F_Surname)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As F_Surname)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As F_Surname()
        ' For an empty collection the bound is -1, giving a zero-length array.
        Dim items(Count - 1) As F_Surname
        For Looper As Integer = 0 To Count - 1
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

End Class
