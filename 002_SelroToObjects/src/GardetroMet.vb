' Holds one row of the Gardetro_M2M_Met join in loosely typed fields, together with a typed list
' of such rows. Every column sits in an Object field where Nothing means null. Setters store
' values unconverted, and getters convert on every read, so a value the target type cannot take is
' accepted when set and fails only when read. Ten columns pair a throwing cast with an _IsNull
' check, while MetPrint and SSID catch conversion errors and return Nothing. GardetroMetCollection
' keeps the rows in a CollectionBase list and copies them out with ToArray.
Imports System.Collections
Imports System
Imports SelroTo.Interfaces

<Serializable()> Public Class GardetroMet
    Implements IGardetroMet
#Region " Constants "
    ''' <summary>
    ''' The INNER JOIN drops every row whose MetID has no match in Gardetro_Metavoles. MetTitle and
    ''' MetType come from T2 and the rest from T1. The text starts at the column list, so SELECT
    ''' must precede it.
    ''' </summary>
    Public Shared SelectStatement As String = "T1.MetAA, T1.GenID, T1.WedID, T1.DeathID, T1.SSID, T1.MetID, " & _
"T1.MetText, T1.MetOrder, T1.MetDate, T1.MetPrint, T2.MetTitle, T2.MetType FROM Gardetro_M2M_Met T1 INNER JOIN Gardetro_Metavoles T2 " & _
"ON T1.MetID=T2.MetID"
#End Region
    ''' <summary>
    ''' Each field starts as Nothing. A stored DBNull.Value is not Nothing, so its _IsNull check
    ''' returns False and the typed getter then tries to convert it, which throws
    ''' InvalidCastException for the Integer columns.
    ''' </summary>
    Private _MetAA As Object = Nothing
    Private _GenID As Object = Nothing
    Private _WedID As Object = Nothing
    Private _DeathID As Object = Nothing
    Private f_SS_ID As Object = Nothing
    Private _MetID As Object = Nothing
    Private _MetText As Object = Nothing
    Private _MetOrder As Object = Nothing
    Private _MetDate As Object = Nothing
    Private _MetTitle As Object = Nothing
    Private _MetType As Object = Nothing
    Private f_MetPrint As Object = Nothing


    ''' <summary>
    ''' Tests only the field against Nothing, without converting it, so it never throws.
    ''' </summary>
    Public ReadOnly Property MetAA_IsNull() As Boolean Implements IGardetroMet.MetAA_IsNull
        Get
            Return _MetAA Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns a boxed Integer, or Nothing when unset, using VB conversion rules on each read: "42"
    ''' reads as 42, a Double 2.5 reads as 2 because halves round to even, and a Long above
    ''' Integer.MaxValue throws OverflowException.
    ''' </summary>
    Public Property MetAA() As Object Implements IGardetroMet.MetAA
        Get
            If Me.MetAA_IsNull Then
                Return Nothing
            End If
            Return CType(_MetAA, Integer)
        End Get
        Set(ByVal Value As Object)
            _MetAA = Value
        End Set
    End Property

    Public ReadOnly Property GenID_IsNull() As Boolean Implements IGardetroMet.GenID_IsNull
        Get
            Return _GenID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Converts like MetAA, so a non-numeric value set here throws InvalidCastException only when
    ''' GenID is read.
    ''' </summary>
    Public Property GenID() As Object Implements IGardetroMet.GenID
        Get
            If Me.GenID_IsNull Then
                Return Nothing
            End If
            Return CType(_GenID, Integer)
        End Get
        Set(ByVal Value As Object)
            _GenID = Value
        End Set
    End Property

    Public ReadOnly Property WedID_IsNull() As Boolean Implements IGardetroMet.WedID_IsNull
        Get
            Return _WedID Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' CInt(WedID) on an unset row gives 0, the same as a stored 0, so check WedID_IsNull to tell
    ''' the two apart.
    ''' </summary>
    Public Property WedID() As Object Implements IGardetroMet.WedID
        Get
            If Me.WedID_IsNull Then
                Return Nothing
            End If
            Return CType(_WedID, Integer)
        End Get
        Set(ByVal Value As Object)
            _WedID = Value
        End Set
    End Property

    Public ReadOnly Property DeathID_IsNull() As Boolean Implements IGardetroMet.DeathID_IsNull
        Get
            Return _DeathID Is Nothing
        End Get

    End Property

    Public Property DeathID() As Object Implements IGardetroMet.DeathID
        Get
            If Me.DeathID_IsNull Then
                Return Nothing
            End If
            Return CType(_DeathID, Integer)
        End Get
        Set(ByVal Value As Object)
            _DeathID = Value
        End Set
    End Property


    Public ReadOnly Property MetID_IsNull() As Boolean Implements IGardetroMet.MetID_IsNull
        Get
            Return _MetID Is Nothing
        End Get
    End Property

    Public Property MetID() As Object Implements IGardetroMet.MetID
        Get
            If Me.MetID_IsNull Then
                Return Nothing
            End If
            ' MetID is read as Integer here but as Long in GardetroMetavoles. A stored value above
            ' Integer.MaxValue throws OverflowException here.
            Return CType(_MetID, Integer)
        End Get
        Set(ByVal Value As Object)
            _MetID = Value
        End Set
    End Property

    Public ReadOnly Property MetText_IsNull() As Boolean Implements IGardetroMet.MetText_IsNull
        Get
            Return _MetText Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' CType to String turns non-string values into text, so an Integer 7 reads as "7". An empty
    ''' string is not Nothing, so MetText_IsNull is False for it.
    ''' </summary>
    Public Property MetText() As Object Implements IGardetroMet.MetText
        Get
            If Me.MetText_IsNull Then
                Return Nothing
            End If
            Return CType(_MetText, String)
        End Get
        Set(ByVal Value As Object)
            _MetText = Value
        End Set
    End Property

    Public ReadOnly Property MetOrder_IsNull() As Boolean Implements IGardetroMet.MetOrder_IsNull
        Get
            Return _MetOrder Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Integer cast like the IDs, so a stored 1.5 reads as 2.
    ''' </summary>
    Public Property MetOrder() As Object Implements IGardetroMet.MetOrder
        Get
            If Me.MetOrder_IsNull Then
                Return Nothing
            End If
            Return CType(_MetOrder, Integer)
        End Get
        Set(ByVal Value As Object)
            _MetOrder = Value
        End Set
    End Property

    Public ReadOnly Property MetDate_IsNull() As Boolean Implements IGardetroMet.MetDate_IsNull
        Get
            Return _MetDate Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Converts to DateTime on each read. A String value is parsed by VB date rules, which depend
    ''' on the current culture, so the same text can read differently, or throw, under another
    ''' culture.
    ''' </summary>
    Public Property MetDate() As Object Implements IGardetroMet.MetDate
        Get
            If Me.MetDate_IsNull Then
                Return Nothing
            End If
            Return CType(_MetDate, DateTime)
        End Get
        Set(ByVal Value As Object)
            _MetDate = Value
        End Set
    End Property

    Public ReadOnly Property MetTitle_IsNull() As Boolean Implements IGardetroMet.MetTitle_IsNull
        Get
            Return _MetTitle Is Nothing
        End Get
    End Property

    Public Property MetTitle() As Object Implements IGardetroMet.MetTitle
        Get
            If Me.MetTitle_IsNull Then
                Return Nothing
            End If
            Return CType(_MetTitle, String)
        End Get
        Set(ByVal Value As Object)
            _MetTitle = Value
        End Set
    End Property

    Public ReadOnly Property MetType_IsNull() As Boolean Implements IGardetroMet.MetType_IsNull
        Get
            Return _MetType Is Nothing
        End Get
    End Property

    Public Property MetType() As Object Implements IGardetroMet.MetType
        Get
            If Me.MetType_IsNull Then
                Return Nothing
            End If
            ' MetType is read as String here but as Integer in GardetroMetavoles, although it comes
            ' from that table through the join. Convert before comparing the two.
            Return CType(_MetType, String)
        End Get
        Set(ByVal Value As Object)
            _MetType = Value
        End Set
    End Property

    ''' <summary>
    ''' Has no _IsNull companion. Returns Nothing both when unset and when conversion fails, so a
    ''' bad value looks like a missing one. A stored 0 reads False and any other number True, "True"
    ''' and "False" parse, and text such as "yes" is caught and gives Nothing.
    ''' </summary>
    Public Property MetPrint() As Object Implements IGardetroMet.MetPrint
        Get
            Try
                If f_MetPrint Is Nothing Then Return Nothing
                Return CType(f_MetPrint, Boolean)
            Catch ex As System.Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_MetPrint = Value
        End Set
    End Property
    ''' <summary>
    ''' Read as Long, unlike the Integer IDs. A non-numeric or out-of-range value, such as a Double
    ''' 1E20, is caught and returned as Nothing rather than thrown.
    ''' </summary>
    Public Property SSID() As Object Implements IGardetroMet.SSID
        Get
            Try
                If f_SS_ID Is Nothing Then Return Nothing
                Return CType(f_SS_ID, Long)
            Catch ex As System.Exception
                Return Nothing
            End Try

        End Get
        Set(ByVal Value As Object)
            f_SS_ID = Value
        End Set
    End Property

    ''' <summary>
    ''' Every setter receives Nothing, matching the fields' initial values, so a new row reports
    ''' null for each column until values are assigned.
    ''' </summary>
    Public Sub New()
        MetAA = Nothing
        GenID = Nothing
        DeathID = Nothing
        WedID = Nothing
        MetID = Nothing
        MetText = Nothing
        MetOrder = Nothing
        MetDate = Nothing
        MetTitle = Nothing
        MetType = Nothing
        MetPrint = Nothing
        SSID = Nothing
    End Sub

End Class

''' <summary>
''' Item throws ArgumentOutOfRangeException for an index outside 0 to Count - 1. It throws
''' InvalidCastException if a non-GardetroMet object reached the list through the IList interface.
''' </summary>
<Serializable()> Public Class GardetroMetCollection
    Inherits System.Collections.CollectionBase
    Default Public ReadOnly Property Item(ByVal index As Integer) As GardetroMet
        Get
            Return CType(List.Item(index), GardetroMet)
        End Get
    End Property
    ''' <summary>
    ''' Passes through CollectionBase.List, so the base class's validation runs and a Nothing item
    ''' throws ArgumentNullException.
    ''' </summary>
    Public Sub Add(ByVal item As GardetroMet)
        List.Add(item)
    End Sub
    ''' <summary>
    ''' The index may run from 0 to Count. Insert(3, x) on a three-item list appends, and any index
    ''' outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As GardetroMet)
        List.Insert(index, item)
    End Sub
    ''' <summary>
    ''' An upper bound of Count - 1 gives a zero-length array, not Nothing, for an empty list. The
    ''' array holds the same object references as the list.
    ''' </summary>
    Public Function ToArray() As GardetroMet()
        Dim result(List.Count - 1) As GardetroMet
        Dim i As Integer
        For i = 0 To List.Count - 1
            result(i) = Item(i)
        Next i
        Return result
    End Function
End Class
