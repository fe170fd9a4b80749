' Holds one Nomos row, an ID and a description, in Object fields where Nothing means null,
' together with NomosCollection, a typed CollectionBase list of such rows. Setters store values
' unconverted and getters cast on each read, NomosID to Long and NomosDescr to String.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces

<Serializable()> Public Class Nomos
    Implements INomos
#Region " Constants "
    ''' <summary>
    ''' Column names are written literally, but the table name comes from Tables_Var.ListNomos and
    ''' is fixed when this Shared field is initialized.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.NomosID, T1.NomosDescr FROM " & Tables_Var.ListNomos & " T1"
#End Region
#Region " Variables "
    Private _NomosID As Object = Nothing
    Private _NomosDescr As Object = Nothing

#End Region
    Public ReadOnly Property NomosID_IsNull() As Boolean Implements INomos.NomosID_IsNull
        Get
            Return _NomosID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Long cast on read. CLng of an unset ID gives 0, the same as a stored 0, so check
    ''' NomosID_IsNull first.
    ''' </summary>
    Public Property NomosID() As Object Implements INomos.NomosID
        Get
            If Me.NomosID_IsNull Then
                Return Nothing
            End If
            Return CType(_NomosID, Long)
        End Get
        Set(ByVal Value As Object)
            _NomosID = Value
        End Set
    End Property

    Public ReadOnly Property NomosDescr_IsNull() As Boolean Implements INomos.NomosDescr_IsNull
        Get
            Return _NomosDescr Is Nothing
        End Get
    End Property

    Public Property NomosDescr() As Object Implements INomos.NomosDescr
        Get
            If Me.NomosDescr_IsNull Then
                Return Nothing
            End If
            Return CType(_NomosDescr, String)
        End Get
        Set(ByVal Value As Object)
            _NomosDescr = Value
        End Set
    End Property

    Public Sub New()
        NomosID = Nothing
        NomosDescr = Nothing
    End Sub

End Class

<Serializable()> Public Class NomosCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As Nomos
        Get
            Return CType(List.Item(index), Nomos)
        End Get
    End Property
    ''' <summary>
    ''' CollectionBase validation runs here, so a Nothing item throws ArgumentNullException.
    ''' </summary>
    Public Sub Add(ByVal item As Nomos)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Nomos)
        List.Insert(index, item)
    End Sub
    ''' <summary>
    ''' An empty list yields a zero-length array, and the elements are the same references the list
    ''' holds.
    ''' </summary>
    Public Function ToArray() As Nomos()
        Dim result(List.Count - 1) As Nomos
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function

End Class
