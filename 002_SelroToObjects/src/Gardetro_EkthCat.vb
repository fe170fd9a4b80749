''' <summary>
''' Certificate category with its template text. Like Gardetro_Doctors it has no _IsNull properties,
''' so a missing value is tested as Nothing.
''' </summary>
<Serializable()> Public Class Gardetro_EkthCat
    Implements SelroTo.Interfaces.IGardetro_EkthCat

    Private _EkthCat_ID As Object
    ''' <summary>
    ''' Converts on read: a stored Integer or the String "12" comes back as Long 12, and non-numeric
    ''' text throws InvalidCastException.
    ''' </summary>
    Public Property EkthCat_ID() As Object Implements Interfaces.IGardetro_EkthCat.EkthCat_ID
        Get
            If _EkthCat_ID Is Nothing Then Return Nothing Else Return CType(_EkthCat_ID, Long)
        End Get
        Set(ByVal Value As Object)
            _EkthCat_ID = Value
        End Set
    End Property

    Private _EkthCat_Descr As Object
    Public Property EkthCat_Descr() As Object Implements Interfaces.IGardetro_EkthCat.EkthCat_Descr
        Get
            If _EkthCat_Descr Is Nothing Then Return Nothing Else Return CType(_EkthCat_Descr, String)
        End Get
        Set(ByVal Value As Object)
            _EkthCat_Descr = Value
        End Set
    End Property

    Private _EkthCat_Template As Object
    Public Property EkthCat_Template() As Object Implements Interfaces.IGardetro_EkthCat.EkthCat_Template
        Get
            ' The template text is returned as stored; nothing in this class reads or fills it.
            If _EkthCat_Template Is Nothing Then Return Nothing Else Return CType(_EkthCat_Template, String)
        End Get
        Set(ByVal Value As Object)
            _EkthCat_Template = Value
        End Set
    End Property

    ''' <summary>
    ''' Named Select_Statement, with an underscore, unlike the SelectStatement fields of the other
    ''' classes. Its columns carry no T1 alias, it has a leading and a trailing space, and it has no
    ''' SELECT keyword.
    ''' </summary>
    Public Shared Select_Statement As String = _
    " EkthCat_ID, EkthCat_Descr, EkthCat_Template from Gardetro_EkthCat "

    ''' <summary>
    ''' Leaves all three values Nothing, the same state that Object fields start in.
    ''' </summary>
    Public Sub New()
        EkthCat_Descr = Nothing
        EkthCat_ID = Nothing
        EkthCat_Template = Nothing
    End Sub
End Class

''' <summary>
''' Typed collection of Gardetro_EkthCat. An empty collection gives a zero-length array from ToArray.
''' </summary>
<Serializable()> Public Class Gardetro_EkthCatCollection
    Inherits CollectionBase

    Public Default ReadOnly Property Item(ByVal index As Integer) As Gardetro_EkthCat
        Get
            Return CType(Me.List(index), Gardetro_EkthCat)
        End Get
    End Property

    ''' <summary>
    ''' Adding Nothing throws ArgumentNullException, and duplicates are accepted.
    ''' </summary>
    Public Sub Add(ByVal item As Gardetro_EkthCat)
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_EkthCat)
        Me.List.Insert(index, item)
    End Sub

    ''' <summary>
    ''' The upper bound Count-1 gives a zero-length array for Count 0, and the elements are shared
    ''' with the collection.
    ''' </summary>
    Public Function ToArray() As Gardetro_EkthCat()
        Dim arr((Count - 1)) As Gardetro_EkthCat
        Dim i As Integer
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function

End Class
