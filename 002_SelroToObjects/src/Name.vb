' Holds one row of Torlafen_M_Name, an ID and a description, in Object fields where Nothing means
' null, together with NameCollection, a typed CollectionBase list of such rows. Setters store
' values unconverted and getters cast on each read, NameID to Long and NameDescr to String.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces

<Serializable()> Public Class Name
    Implements INames
#Region " Constants "
    ''' <summary>
    ''' Starts at the column list, so SELECT must be put in front. Later clauses can refer to the
    ''' alias T1.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.NameID, T1.NameDescr FROM Torlafen_M_Name T1"

#End Region
#Region " Variables "
    Private _NameID As Object = Nothing
    Private _NameDescr As Object = Nothing

#End Region
    Public ReadOnly Property NameID_IsNull() As Boolean Implements INames.NameID_IsNull
        Get
            Return _NameID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' A non-numeric value set here is stored without complaint and throws InvalidCastException
    ''' only when NameID is read.
    ''' </summary>
    Public Property NameID() As Object Implements INames.NameID
        Get
            If Me.NameID_IsNull Then
                Return Nothing
            End If
            Return CType(_NameID, Long)
        End Get
        Set(ByVal Value As Object)
            _NameID = Value
        End Set
    End Property

    Public ReadOnly Property NameDescr_IsNull() As Boolean Implements INames.NameDescr_IsNull
        Get
            Return _NameDescr Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' An empty string is not Nothing, so NameDescr_IsNull is False for it.
    ''' </summary>
    Public Property NameDescr() As Object Implements INames.NameDescr
        Get
            If Me.NameDescr_IsNull Then
                Return Nothing
            End If
            Return CType(_NameDescr, String)
        End Get
        Set(ByVal Value As Object)
            _NameDescr = Value
        End Set
    End Property

    Public Sub New()
        NameID = Nothing
        NameDescr = Nothing
    End Sub

End Class

<Serializable()> Public Class NameCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As Name
        Get
            Return CType(List.Item(index), Name)
        End Get
    End Property
    Public Sub Add(ByVal item As Name)
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Name)
        List.Insert(index, item)
    End Sub
    ''' <summary>
    ''' An empty list yields a zero-length array, not Nothing.
    ''' </summary>
    Public Function ToArray() As Name()
        Dim result(List.Count - 1) As Name
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function

End Class
