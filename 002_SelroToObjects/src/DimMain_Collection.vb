''' <summary>
''' Strongly typed, serializable list of DimMain objects built on CollectionBase; items go in
''' through Add, Insert or AddArray and come out through the indexer or ToArray.
''' </summary>
<System.Serializable()> _
Public Class DimMain_Collection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As DimMain
        Get
            Return CType(Me.List.Item(index), DimMain)
        End Get
    End Property

    Public Sub Add(ByVal item As DimMain)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As DimMain)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As DimMain()
        Dim items(Count - 1) As DimMain
        For Looper As Integer = 0 To Count - 1
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

    ''' <summary>
    ''' AddRange on InnerList skips the CollectionBase OnInsert and OnValidate hooks that List.Add
    ''' runs.
    ''' </summary>
    Public Sub AddArray(objects As DimMain())
        InnerList.AddRange(objects)
    End Sub

End Class
