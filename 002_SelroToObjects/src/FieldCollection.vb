''' <summary>
''' Serializable list of Field objects on CollectionBase, which can be filled either with ready
''' Field instances or from the four strings that build one.
''' </summary>
<System.Serializable()> _
Public Class FieldCollection
    Inherits CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Field
        Get
            Return CType(Me.List.Item(index), Field)
        End Get
    End Property
    Public Sub Add(ByVal item As Field)
        Me.List.Add(item)
    End Sub
    ''' <summary>
    ''' The lookup type defaults to an empty string when omitted.
    ''' </summary>
    Public Sub Add(ByVal sName As String, ByVal sDisplayName As String, ByVal sType As String, Optional sLookupType As String = "")
        Me.List.Add(New Field(sName, sDisplayName, sType, sLookupType))
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Field)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As Field()
        ' An empty collection yields a zero-length array, since the upper bound is -1.
        Dim items(Count - 1) As Field
        For Looper As Integer = 0 To Count - 1
            items(Looper) = Item(Looper)
        Next
        Return items
    End Function

End Class
