''' <summary>
''' Keeps an ordered, serializable list of Gardetro_SS items that can be added or inserted by
''' position, read back by index, and copied into a typed array.
''' </summary>
<Serializable()> _
Public Class Gardetro_SSCollection
    Inherits CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As Gardetro_SS
        Get
            Return CType(Me.List(index), Gardetro_SS)

        End Get

    End Property
    Public Sub Add(ByVal item As Gardetro_SS)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_SS)
        List.Insert(index, item)
    End Sub
    Public Function ToArray() As Gardetro_SS()
        ' VB array bounds are inclusive, so Count - 1 gives exactly Count slots; an empty
        ' collection gives retval(-1), a zero-length array.
        Dim retval(Me.Count - 1) As Gardetro_SS
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retval(i) = Me.Item(i)
        Next
        Return retval
    End Function
End Class
