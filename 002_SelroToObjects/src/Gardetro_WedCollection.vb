''' <summary>
''' Keeps Gardetro_Wed items in a CollectionBase list: Add and Insert store them through the base
''' List, the indexer casts each entry back, and ToArray copies them in index order.
''' </summary>
<Serializable()> Public Class Gardetro_WedCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Int32) As Gardetro_Wed
        Get
            Return DirectCast(MyBase.List(index), Gardetro_Wed)
        End Get
    End Property

    Public Overloads Sub Add(ByVal item As Gardetro_Wed)

        MyBase.List.Add(item)

    End Sub

    Public Overloads Sub Insert(ByVal index As Int32, ByVal item As Gardetro_Wed)

        MyBase.List.Insert(index, item)

    End Sub
    Public Overloads Function ToArray() As Gardetro_Wed()

        ' With Count 0 the upper bound is -1, so an empty array is returned.
        Dim arr(Me.Count - 1) As Gardetro_Wed

        For i As Int32 = 0 To Me.Count - 1

            arr(i) = Me(i)

        Next

        Return arr

    End Function

End Class
