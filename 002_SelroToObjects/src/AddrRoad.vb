''' <summary>
''' Holds one address row, made up of street, number, zip, area and the columns nomos and perif,
''' plus a typed list of such rows. Each column is an untyped Object where Nothing means no value.
''' Every column property except Addr_ID pairs with an _IsNull test. Getters convert on read, zip
''' and Addr_ID to Long and the rest to String. Only Addr_ID catches conversion errors and returns
''' Nothing; the others throw when read. SelectStatement gives the column list and FROM clause for
''' the address table, and AddrRoadCollection gathers the loaded rows.
''' </summary>
<Serializable()> _
Public Class AddrRoad
    Implements Interfaces.IAddrRoad


#Region " Privates "

    Private _Addr_ID As Object
    Private _area As Object
    Private _no As Object
    Private _nomos As Object
    Private _perif As Object
    Private _street As Object
    Private _zip As Object

#End Region
#Region " Publics "
    Public Property area() As Object Implements Interfaces.IAddrRoad.area
        Get
            If area_IsNull Then Return Nothing
            Return CStr(_area)
        End Get
        Set(ByVal Value As Object)
            _area = Value
        End Set
    End Property
    Public ReadOnly Property area_IsNull() As Boolean Implements Interfaces.IAddrRoad.area_IsNull
        Get
            Return _area Is Nothing
        End Get
    End Property
    Public Property no() As Object Implements Interfaces.IAddrRoad.no
        Get
            If no_IsNull Then Return Nothing
            ' no is returned as a String rather than a number, so a stored value such as "12A"
            ' reads back unchanged.
            Return CStr(_no)
        End Get
        Set(ByVal Value As Object)
            _no = Value
        End Set
    End Property
    Public ReadOnly Property no_IsNull() As Boolean Implements Interfaces.IAddrRoad.no_IsNull
        Get
            Return _no Is Nothing
        End Get
    End Property
    Public Property nomos() As Object Implements Interfaces.IAddrRoad.nomos
        Get
            If nomos_IsNull Then Return Nothing
            Return CStr(_nomos)
        End Get
        Set(ByVal Value As Object)
            _nomos = Value
        End Set
    End Property
    Public ReadOnly Property nomos_IsNull() As Boolean Implements Interfaces.IAddrRoad.nomos_IsNull
        Get
            Return _nomos Is Nothing
        End Get
    End Property
    Public Property perif() As Object Implements Interfaces.IAddrRoad.perif
        Get
            If perif_IsNull Then Return Nothing
            Return CStr(_perif)
        End Get
        Set(ByVal Value As Object)
            _perif = Value
        End Set
    End Property
    Public ReadOnly Property perif_IsNull() As Boolean Implements Interfaces.IAddrRoad.perif_IsNull
        Get
            Return _perif Is Nothing
        End Get
    End Property
    Public Property street() As Object Implements Interfaces.IAddrRoad.street
        Get
            If street_IsNull Then Return Nothing
            Return CStr(_street)
        End Get
        Set(ByVal Value As Object)
            _street = Value
        End Set
    End Property
    Public ReadOnly Property street_IsNull() As Boolean Implements Interfaces.IAddrRoad.street_IsNull
        Get
            Return _street Is Nothing
        End Get
    End Property
    Public Property zip() As Object Implements Interfaces.IAddrRoad.zip
        Get
            If zip_IsNull Then Return Nothing
            ' CLng drops leading zeros, so a stored "01234" reads back as 1234, and a zip
            ' containing letters or spaces throws InvalidCastException.
            Return CLng(_zip)
        End Get
        Set(ByVal Value As Object)
            _zip = Value
        End Set
    End Property
    Public ReadOnly Property zip_IsNull() As Boolean Implements Interfaces.IAddrRoad.zip_IsNull
        Get
            Return _zip Is Nothing
        End Get
    End Property
#Region " Publics "

    Public Property Addr_ID() As Object Implements Interfaces.IAddrRoad.Addr_ID
        Get
            ' Any failure inside the Try, such as CLng on DBNull.Value, yields Nothing, so a bad
            ' Addr_ID reads like a missing one.
            Try
                If _Addr_ID Is Nothing Then Return Nothing
                Return CLng(_Addr_ID)
            Catch
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Addr_ID = Value
        End Set
    End Property

#End Region

#End Region

#Region " New "
    ''' <summary>
    ''' Assigns Nothing through every setter, so all _IsNull properties start True.
    ''' </summary>
    Sub New()
        Addr_ID = Nothing
        area = Nothing
        no = Nothing
        nomos = Nothing
        perif = Nothing
        street = Nothing
        zip = Nothing
    End Sub
#End Region

    ' This is used when selectiog values from DB
    Public Shared SelectStatement As String = _
                        " e.Addr_ID, e.street, e.no, e.zip, e.area, " & _
                        "e.nomos, e.perif from Torlafen_EltaAddress e"

End Class
''' <summary>
''' Add and Insert go through CollectionBase.List, whose default validation rejects a Nothing item
''' with ArgumentNullException. Insert also accepts an index equal to Count, which appends.
''' </summary>
<Serializable()> _
Public Class AddrRoadCollection
    Inherits System.Collections.CollectionBase

#Region "Methods"

    Default Public ReadOnly Property Item(ByVal index As Integer) As AddrRoad
        Get
            Return CType(List(index), AddrRoad)
        End Get
    End Property

    Public Sub Add(ByVal item As AddrRoad)
        List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As AddrRoad)
        List.Insert(index, item)
    End Sub

    Public Function ToArray() As AddrRoad()
        ' With Count 0 the bound is -1 and the result is an empty array; with Count 2 it holds
        ' indices 0 and 1.
        Dim objects(Count - 1) As AddrRoad
        Dim index As Integer

        For index = 0 To Count - 1
            objects(index) = Item(index)
        Next

        Return objects
    End Function

#End Region

End Class
