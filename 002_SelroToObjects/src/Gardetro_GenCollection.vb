' Typed CollectionBase list of Gardetro_Gen objects, offering indexed access, add, insert, array
' copy-out and bulk append.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces


<Serializable()> Public Class Gardetro_GenCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As Gardetro_Gen
        Get
            Return CType(List.Item(index), Gardetro_Gen)
        End Get
    End Property
    Public Sub Add(ByVal item As Gardetro_Gen)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_Gen)
        List.Insert(index, item)
    End Sub
    Public Function ToArray() As Gardetro_Gen()
        Dim result(List.Count - 1) As Gardetro_Gen
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function
    ''' <summary>
    ''' Appends straight to InnerList and skips CollectionBase's validation and insert hooks, so it
    ''' accepts Nothing elements that Add would reject. A Nothing array throws
    ''' ArgumentNullException.
    ''' </summary>
    Public Sub AddArray(ByVal objects() As Gardetro_Gen)
        Me.InnerList.AddRange(objects)
    End Sub
End Class
