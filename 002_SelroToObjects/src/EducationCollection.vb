''' <summary>
''' Serializable list of Education objects on CollectionBase, with a typed indexer, Add and Insert,
''' and ToArray to copy them out in list order.
''' </summary>
<System.Serializable()> _
Public Class EducationCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Education
        Get
            Return CType(Me.List.Item(index), Education)
        End Get
    End Property

    Public Sub Add(ByVal item As Education)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Education)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Education()
        ' With Count 0 the bound is -1, which gives an empty array rather than Nothing.
        Dim items(Count - 1) As Education
        For Looper As Integer = 0 To Count - 1
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

End Class
