' Holds one Nomarxia row, an ID and a description, in Object fields where Nothing means null,
' together with NomarxiaCollection, a typed CollectionBase list of such rows. Setters store values
' unconverted and getters cast on each read, NomarxID to Long and NomarxDescr to String.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces


<Serializable()> Public Class Nomarxia
    Implements INomarxia
#Region " Constants "
    ''' <summary>
    ''' Column and table names come from Tables_Var and are joined once, when this Shared field is
    ''' initialized, so later changes to those members leave this text as it was.
    ''' </summary>
    Public Shared SelectStatement As String = "T1." & Tables_Var.NomarxID & ", T1." & Tables_Var.NomarxDescr & " FROM " & Tables_Var.ListNomarxia & " T1"

#End Region
#Region " Variables "
    Private _NomarxID As Object = Nothing
    Private _NomarxDescr As Object = Nothing

#End Region
    Public ReadOnly Property NomarxID_IsNull() As Boolean Implements INomarxia.NomarxID_IsNull
        Get
            Return _NomarxID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Long cast on read. A stored "12" reads as 12, and non-numeric text throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property NomarxID() As Object Implements INomarxia.NomarxID
        Get
            If Me.NomarxID_IsNull Then
                Return Nothing
            End If
            Return CType(_NomarxID, Long)
        End Get
        Set(ByVal Value As Object)
            _NomarxID = Value
        End Set
    End Property

    Public ReadOnly Property NomarxDescr_IsNull() As Boolean Implements INomarxia.NomarxDescr_IsNull
        Get
            Return _NomarxDescr Is Nothing
        End Get
    End Property

    Public Property NomarxDescr() As Object Implements INomarxia.NomarxDescr
        Get
            If Me.NomarxDescr_IsNull Then
                Return Nothing
            End If
            Return CType(_NomarxDescr, String)
        End Get
        Set(ByVal Value As Object)
            _NomarxDescr = Value
        End Set
    End Property

    Public Sub New()
        NomarxID = Nothing
        NomarxDescr = Nothing
    End Sub

End Class

<Serializable()> Public Class NomarxiaCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As Nomarxia
        Get
            Return CType(List.Item(index), Nomarxia)
        End Get
    End Property
    ''' <summary>
    ''' CollectionBase validation runs here, so a Nothing item throws ArgumentNullException.
    ''' </summary>
    Public Sub Add(ByVal item As Nomarxia)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Nomarxia)
        List.Insert(index, item)
    End Sub
    ''' <summary>
    ''' An empty list yields a zero-length array, because the upper bound is -1.
    ''' </summary>
    Public Function ToArray() As Nomarxia()
        Dim result(List.Count - 1) As Nomarxia
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function


End Class
