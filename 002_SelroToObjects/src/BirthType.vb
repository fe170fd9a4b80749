' Represents one row of the Gardetro_BirthType table, made of an identifier and a description,
' together with a typed collection for sets of such rows. The fields are untyped Objects in which
' Nothing means absent, and values are converted to Long or String only inside the getters.
Imports System
Imports System.Collections

Imports SelroTo.Interfaces

<Serializable()> _
Public Class BirthType
    Implements SelroTo.Interfaces.IBirthType

    ''' <summary>
    ''' A two-column fragment with no SELECT keyword, listed in property order and aliased T1.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.BirthTypeID, T1.BirthTypeDescr FROM Gardetro_BirthType T1"

    Private _BirthTypeID As Object
    Public ReadOnly Property BirthTypeID_IsNull() As Boolean Implements SelroTo.Interfaces.IBirthType.BirthTypeID_IsNull
        Get
            Return Me._BirthTypeID Is Nothing
        End Get
    End Property
    Public Property BirthTypeID As Object Implements SelroTo.Interfaces.IBirthType.BirthTypeID
        Get
            If Me.BirthTypeID_IsNull Then
                Return Nothing
            Else
                ' Throws InvalidCastException if a non-numeric value such as DBNull.Value or "x"
                ' was stored, because the setter accepts anything.
                Return CType(Me._BirthTypeID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._BirthTypeID = Value
        End Set
    End Property
    
    Private _BirthTypeDescr As Object
    Public ReadOnly Property BirthTypeDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IBirthType.BirthTypeDescr_IsNull
        Get
            Return Me._BirthTypeDescr Is Nothing
        End Get
    End Property
    Public Property BirthTypeDescr As Object Implements SelroTo.Interfaces.IBirthType.BirthTypeDescr
        Get
            If Me.BirthTypeDescr_IsNull Then
                Return Nothing
            Else
                Return CType(Me._BirthTypeDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._BirthTypeDescr = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves both properties null, so BirthTypeID_IsNull and BirthTypeDescr_IsNull both start as
    ''' True.
    ''' </summary>
    Public Sub New()
        Me.BirthTypeID = Nothing
        Me.BirthTypeDescr = Nothing
    End Sub
End Class

<Serializable()> _
Public Class BirthTypeCollection
    Inherits System.Collections.CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As BirthType
        Get
            Return CType(MyBase.List(index), BirthType)
        End Get
    End Property

    Public Sub Add(ByVal item As BirthType)
        MyBase.List.Add(CType(item, Object))
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As BirthType)
        MyBase.List.Insert(index, CType(item, Object))
    End Sub

    Public Function ToArray() As BirthType()
        ' With zero items the bound is -1 and the result is an empty array. With three items the
        ' array has indices 0 to 2.
        Dim arr(Me.Count - 1) As BirthType
        Dim i As Integer
        For i = 0 To Me.Count - 1
            arr(i) = Me.Item(i)
        Next
        Return arr
    End Function

End Class
