' Represents one DD row, enriched with descriptive text from two joined tables, along with a typed
' collection of such rows. The shared SelectStatement reads seven columns from the DD table and
' one column each from the Ota and Nomos tables. Those table names are taken from Tables_Var when
' the field is initialized. Each value is held as an Object, with Nothing meaning absent, and is
' converted to Long, String or Boolean only when its property is read.
Imports System
Imports System.Collections

Imports SelroTo.Interfaces

<Serializable()> _
Public Class DD
    Implements SelroTo.Interfaces.IDD

    ''' <summary>
    ''' Because these are inner joins, a DD row is returned only if its OtaID matches a row in the
    ''' Ota table and that row's NomosID matches a row in the Nomos table. Unmatched rows are
    ''' dropped rather than returned with null descriptions. The nine columns line up in order with
    ''' the nine properties, and there is no SELECT keyword, so the text is appended after one.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.DDID, T1.OtaID, T1.DDDescr, T1.DDXaraktir, T1.DDPopul, T1.DDIsEdra, T1.DDIsDimos, T2.OtaDescr, N1.NomosDescr FROM " & Tables_Var.ListDD & " T1 INNER JOIN " & Tables_Var.ListOta & " T2 ON T1.OtaID=T2.OtaID INNER JOIN " & Tables_Var.ListNomos & " N1 on T2.NomosID = N1.NomosID"

    Private _DDID As Object
    Public ReadOnly Property DDID_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.DDID_IsNull
        Get
            Return Me._DDID Is Nothing
        End Get
    End Property
    Public Property DDID As Object Implements SelroTo.Interfaces.IDD.DDID
        Get
            If Me.DDID_IsNull Then
                Return Nothing
            Else
                ' A stored Integer widens to Long, and a Decimal 12.5 rounds to the even value 12.
                ' DBNull.Value throws InvalidCastException here, because it is not Nothing and so
                ' passes the null check.
                Return CType(Me._DDID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DDID = Value
        End Set
    End Property
    
    Private _OtaID As Object
    Public ReadOnly Property OtaID_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.OtaID_IsNull
        Get
            Return Me._OtaID Is Nothing
        End Get
    End Property
    Public Property OtaID As Object Implements SelroTo.Interfaces.IDD.OtaID
        Get
            If Me.OtaID_IsNull Then
                Return Nothing
            Else
                Return CType(Me._OtaID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._OtaID = Value
        End Set
    End Property
    
    Private _DDDescr As Object
    Public ReadOnly Property DDDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.DDDescr_IsNull
        Get
            Return Me._DDDescr Is Nothing
        End Get
    End Property
    Public Property DDDescr As Object Implements SelroTo.Interfaces.IDD.DDDescr
        Get
            If Me.DDDescr_IsNull Then
                Return Nothing
            Else
                Return CType(Me._DDDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DDDescr = Value
        End Set
    End Property
    
    Private _DDXaraktir As Object
    Public ReadOnly Property DDXaraktir_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.DDXaraktir_IsNull
        Get
            Return Me._DDXaraktir Is Nothing
        End Get
    End Property
    Public Property DDXaraktir As Object Implements SelroTo.Interfaces.IDD.DDXaraktir
        Get
            If Me.DDXaraktir_IsNull Then
                Return Nothing
            Else
                Return CType(Me._DDXaraktir, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DDXaraktir = Value
        End Set
    End Property
    
    Private _DDPopul As Object
    Public ReadOnly Property DDPopul_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.DDPopul_IsNull
        Get
            Return Me._DDPopul Is Nothing
        End Get
    End Property
    Public Property DDPopul As Object Implements SelroTo.Interfaces.IDD.DDPopul
        Get
            If Me.DDPopul_IsNull Then
                Return Nothing
            Else
                ' A value outside the Long range, such as a Double of 1E+20, throws
                ' OverflowException at this point instead of at assignment.
                Return CType(Me._DDPopul, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DDPopul = Value
        End Set
    End Property
    
    Private _DDIsEdra As Object
    Public ReadOnly Property DDIsEdra_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.DDIsEdra_IsNull
        Get
            Return Me._DDIsEdra Is Nothing
        End Get
    End Property
    Public Property DDIsEdra As Object Implements SelroTo.Interfaces.IDD.DDIsEdra
        Get
            If Me.DDIsEdra_IsNull Then
                Return Nothing
            Else
                ' VB conversion rules apply: a stored 0 reads as False and any other number reads
                ' as True. The strings "True" and "False" are parsed, and any other string throws
                ' InvalidCastException. DDIsDimos below behaves the same way.
                Return CType(Me._DDIsEdra, Boolean)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DDIsEdra = Value
        End Set
    End Property
    
    Private _DDIsDimos As Object
    Public ReadOnly Property DDIsDimos_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.DDIsDimos_IsNull
        Get
            Return Me._DDIsDimos Is Nothing
        End Get
    End Property
    Public Property DDIsDimos As Object Implements SelroTo.Interfaces.IDD.DDIsDimos
        Get
            If Me.DDIsDimos_IsNull Then
                Return Nothing
            Else
                Return CType(Me._DDIsDimos, Boolean)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._DDIsDimos = Value
        End Set
    End Property
    
    Private _OtaDescr As Object
    Public ReadOnly Property OtaDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IDD.OtaDescr_IsNull
        Get
            Return Me._OtaDescr Is Nothing
        End Get
    End Property
    Public Property OtaDescr As Object Implements SelroTo.Interfaces.IDD.OtaDescr
        Get
            If Me.OtaDescr_IsNull Then
                Return Nothing
            Else
                ' The value is filled from the joined table T2 and is stored independently.
                ' Setting OtaID later does not change it.
                Return CType(Me._OtaDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me._OtaDescr = Value
        End Set
    End Property
    
    ''' <summary>
    ''' Unlike the other columns, this one has no _IsNull companion, so callers compare NomosDescr
    ''' with Nothing directly. That comparison gives the same result a companion property would.
    ''' </summary>
    Private f_NomosDescr As Object
    Public Property NomosDescr As Object Implements SelroTo.Interfaces.IDD.NomosDescr
        Get
            If Me.f_NomosDescr Is Nothing Then
                Return Nothing
            Else
                Return CType(Me.f_NomosDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            Me.f_NomosDescr = Value
        End Set
    End Property


    Public Sub New()
        Me.DDID = Nothing
        Me.OtaID = Nothing
        Me.DDDescr = Nothing
        Me.DDXaraktir = Nothing
        Me.DDPopul = Nothing
        Me.DDIsEdra = Nothing
        Me.DDIsDimos = Nothing
        Me.OtaDescr = Nothing
        ' Every property starts as Nothing, including the two joined descriptions.
        Me.NomosDescr = Nothing
    End Sub
End Class

''' <summary>
''' Typed list of DD rows built on CollectionBase. It rejects Nothing and raises
''' ArgumentOutOfRangeException for bad indexes.
''' </summary>
<Serializable()> _
Public Class DDCollection
    Inherits System.Collections.CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As DD
        Get
            Return CType(MyBase.List(index), DD)
        End Get
    End Property

    Public Sub Add(ByVal item As DD)
        MyBase.List.Add(CType(item, Object))
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As DD)
        MyBase.List.Insert(index, CType(item, Object))
    End Sub

    Public Function ToArray() As DD()
        ' A Count of 0 gives arr(-1), an empty array, and the loop below then never runs.
        Dim arr(Me.Count - 1) As DD
        Dim i As Integer
        For i = 0 To Me.Count - 1
            arr(i) = Me.Item(i)
        Next
        Return arr
    End Function

End Class
