' Keeps database rows and typed lists of them: Gardetro_Death_Child and Gardetro_Death_Dil hold
' one row each as Object fields where Nothing marks a missing value, and three CollectionBase
' wrappers give typed lists of Gardetro_Death, Gardetro_Death_Child and Gardetro_Death_Dil. Each
' setter stores its value unchanged, and the getter converts it to Long, String or DateTime only
' when read, so a value that cannot convert fails on read, not on write. Each row class also
' carries a shared SelectStatement text with its column list and FROM clause but no SELECT
' keyword. The constructors leave every field Nothing, so a new object reports each of its _IsNull
' properties as True.
Imports SelroTo.Interfaces
Imports SelroTo.Objects.Tables_Var

''' <summary>
''' Typed wrapper over CollectionBase for Gardetro_Death records. The typed Add and Insert accept
''' only Gardetro_Death, so the cast in Item holds for anything added through them.
''' </summary>
<Serializable()> Public Class Gardetro_DeathCollection
    Inherits CollectionBase

    ''' <summary>
    ''' The index must lie in 0 to Count-1; any other index makes the List indexer of CollectionBase
    ''' throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal index As Integer) As Gardetro_Death
        Get
            ' Items placed through the untyped IList view of CollectionBase are not checked
            ' here, and a non-Gardetro_Death item makes this cast throw InvalidCastException.
            Return CType(Me.List(index), Gardetro_Death)
        End Get
    End Property

    ''' <summary>
    ''' Goes through CollectionBase.List, so its validation runs and adding Nothing throws
    ''' ArgumentNullException. Duplicates are not checked, so the same object added twice sits at
    ''' two indexes.
    ''' </summary>
    Public Sub Add(ByVal item As Gardetro_Death)
        Me.List.Add(item)
    End Sub

    ''' <summary>
    ''' The index may be 0 to Count, and Count appends: with 2 items, Insert(2, x) puts x last,
    ''' while Insert(0, x) shifts both existing items up by one. A negative or larger index throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_Death)
        Me.List.Insert(index, item)
    End Sub

    Public Function ToArray() As Gardetro_Death()
        ' The upper bound is Count-1, so Count 3 gives slots 0 to 2, and Count 0 gives bound -1, a
        ' zero-length array, with the loop below not running.
        Dim arr((Count - 1)) As Gardetro_Death
        Dim i As Integer
        For i = 0 To Count - 1
            ' Only references are copied, so the array and the collection share the item objects,
            ' but a later Add or Remove does not change the length of an array already returned.
            arr(i) = Item(i)
        Next
        Return arr
    End Function
End Class

''' <summary>
''' One Gardetro_Death_Child row as the five columns of SelectStatement. The properties are typed
''' Object, so a Long or DateTime column with no value comes back as Nothing rather than as 0 or a
''' default date.
''' </summary>
<Serializable()> Public Class Gardetro_Death_Child
    Implements IGardetro_Death_Child

    ''' <summary>
    ''' Only Nothing counts as missing. DBNull.Value is not Nothing, so it makes DChildID_IsNull
    ''' False and the Long conversion in the getter then throws InvalidCastException; a caller has
    ''' to store Nothing for a database NULL.
    ''' </summary>
    Private _DChildID As Object
    Public ReadOnly Property DChildID_IsNull() As Boolean Implements IGardetro_Death_Child.DChildID_IsNull
        Get
            Return _DChildID Is Nothing
        End Get
    End Property
    Public Property DChildID() As Object Implements IGardetro_Death_Child.DChildID
        Get
            ' Converts on every read: a stored Integer 42 or String "42" comes back as a boxed
            ' Long 42, and non-numeric text such as "x" throws InvalidCastException.
            If DChildID_IsNull Then Return Nothing Else Return CType(_DChildID, Long)
        End Get
        Set(ByVal Value As Object)
            _DChildID = Value
        End Set
    End Property

    Private _DeathID As Object
    Public ReadOnly Property DeathID_IsNull() As Boolean Implements IGardetro_Death_Child.DeathID_IsNull
        Get
            Return _DeathID Is Nothing
        End Get
    End Property
    Public Property DeathID() As Object Implements IGardetro_Death_Child.DeathID
        Get
            ' Uses the same Long conversion as DChildID, so the same stored values pass or throw.
            If DeathID_IsNull Then Return Nothing Else Return CType(_DeathID, Long)
        End Get
        Set(ByVal Value As Object)
            _DeathID = Value
        End Set
    End Property

    Private _DChild_Name As Object
    Public ReadOnly Property DChild_Name_IsNull() As Boolean Implements IGardetro_Death_Child.DChild_Name_IsNull
        Get
            Return _DChild_Name Is Nothing
        End Get
    End Property
    Public Property DChild_Name() As Object Implements IGardetro_Death_Child.DChild_Name
        Get
            ' A non-string value is turned into its text on read, for example a stored Long 5
            ' reads as "5".
            If DChild_Name_IsNull Then Return Nothing Else Return CType(_DChild_Name, String)
        End Get
        Set(ByVal Value As Object)
            _DChild_Name = Value
        End Set
    End Property

    Private _DChild_BirthDate As Object
    Public ReadOnly Property DChild_BirthDate_IsNull() As Boolean Implements IGardetro_Death_Child.DChild_BirthDate_IsNull
        Get
            Return _DChild_BirthDate Is Nothing
        End Get
    End Property
    Public Property DChild_BirthDate() As Object Implements IGardetro_Death_Child.DChild_BirthDate
        Get
            ' A stored DateTime is returned as it is. A String is parsed as a date under the
            ' current culture, so the same text can read differently on machines with other
            ' settings, and text that is not a date throws InvalidCastException.
            If DChild_BirthDate_IsNull Then Return Nothing Else Return CType(_DChild_BirthDate, DateTime)
        End Get
        Set(ByVal Value As Object)
            _DChild_BirthDate = Value
        End Set
    End Property

    Private _DChild_BirthPlace As Object
    Public ReadOnly Property DChild_BirthPlace_IsNull() As Boolean Implements IGardetro_Death_Child.DChild_BirthPlace_IsNull
        Get
            Return _DChild_BirthPlace Is Nothing
        End Get
    End Property
    Public Property DChild_BirthPlace() As Object Implements IGardetro_Death_Child.DChild_BirthPlace
        Get
            If DChild_BirthPlace_IsNull Then Return Nothing Else Return CType(_DChild_BirthPlace, String)
        End Get
        Set(ByVal Value As Object)
            _DChild_BirthPlace = Value
        End Set
    End Property

    ''' <summary>
    ''' Lists the five columns in the same order as the properties above and starts straight at the
    ''' first column with no leading space. It is Public Shared and not ReadOnly, so any code can
    ''' reassign it, and every later reader sees the new text.
    ''' </summary>
    Public Shared SelectStatement As String _
        = "T1.DChildID, T1.DeathID, T1.DChild_Name, T1.DChild_BirthDate, T1.DChild_BirthPlace" _
        & " FROM Gardetro_Death_Child T1"

    ''' <summary>
    ''' Each assignment goes through its setter, so every field ends as Nothing and each _IsNull
    ''' property reads True. Object fields already start as Nothing, so these lines leave a new
    ''' object unchanged.
    ''' </summary>
    Public Sub New()
        DChildID = Nothing
        DeathID = Nothing
        DChild_Name = Nothing
        DChild_BirthDate = Nothing
        DChild_BirthPlace = Nothing

    End Sub

End Class

''' <summary>
''' Same typed-collection rules as Gardetro_DeathCollection, for Gardetro_Death_Child. ToArray on an empty
''' collection returns a zero-length array.
''' </summary>
<Serializable()> Public Class Gardetro_Death_ChildCollection
    Inherits CollectionBase

    Public Default ReadOnly Property Item(ByVal index As Integer) As Gardetro_Death_Child
        Get
            Return CType(Me.List(index), Gardetro_Death_Child)
        End Get
    End Property

    Public Sub Add(ByVal item As Gardetro_Death_Child)
        ' Follows the same Nothing and duplicate rules as Gardetro_DeathCollection.Add.
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_Death_Child)
        Me.List.Insert(index, item)
    End Sub

    Public Function ToArray() As Gardetro_Death_Child()
        Dim arr((Count - 1)) As Gardetro_Death_Child
        Dim i As Integer
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function
End Class

''' <summary>
''' The person declaring a death. Each field is stored as Object, with Nothing for a missing
''' value. D_EpagDescr is not a column of Gardetro_Death_Dil; its value comes from the joined jobs
''' table in SelectStatement.
''' </summary>
<Serializable()> Public Class Gardetro_Death_Dil
    Implements IGardetro_Death_Dil

    Private _Dil_Death_ID As Object
    Public ReadOnly Property Dil_Death_ID_IsNull() As Boolean Implements IGardetro_Death_Dil.Dil_Death_ID_IsNull
        Get
            Return _Dil_Death_ID Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' Read back as Long, with the same conversion rules as DChildID.
    ''' </summary>
    Public Property Dil_Death_ID() As Object Implements IGardetro_Death_Dil.Dil_Death_ID
        Get
            If Dil_Death_ID_IsNull Then Return Nothing Else Return CType(_Dil_Death_ID, Long)
        End Get
        Set(ByVal Value As Object)
            _Dil_Death_ID = Value
        End Set
    End Property

    Private _D_LName As Object
    Public ReadOnly Property D_LName_IsNull() As Boolean Implements IGardetro_Death_Dil.D_LName_IsNull
        Get
            Return _D_LName Is Nothing
        End Get
    End Property
    Public Property D_LName() As Object Implements IGardetro_Death_Dil.D_LName
        Get
            If D_LName_IsNull Then Return Nothing Else Return CType(_D_LName, String)
        End Get
        Set(ByVal Value As Object)
            _D_LName = Value
        End Set
    End Property

    Private _D_FName As Object
    Public ReadOnly Property D_FName_IsNull() As Boolean Implements IGardetro_Death_Dil.D_FName_IsNull
        Get
            Return _D_FName Is Nothing
        End Get
    End Property
    Public Property D_FName() As Object Implements IGardetro_Death_Dil.D_FName
        Get
            If D_FName_IsNull Then Return Nothing Else Return CType(_D_FName, String)
        End Get
        Set(ByVal Value As Object)
            _D_FName = Value
        End Set
    End Property

    Private _D_EpagID As Object
    Public ReadOnly Property D_EpagID_IsNull() As Boolean Implements IGardetro_Death_Dil.D_EpagID_IsNull
        Get
            Return _D_EpagID Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' This is the value the SelectStatement join compares with the job table key. It reads back as
    ''' Long, so a stored "7" becomes 7.
    ''' </summary>
    Public Property D_EpagID() As Object Implements IGardetro_Death_Dil.D_EpagID
        Get
            If D_EpagID_IsNull Then Return Nothing Else Return CType(_D_EpagID, Long)
        End Get
        Set(ByVal Value As Object)
            _D_EpagID = Value
        End Set
    End Property

    Private _D_Age As Object
    Public ReadOnly Property D_Age_IsNull() As Boolean Implements IGardetro_Death_Dil.D_Age_IsNull
        Get
            Return _D_Age Is Nothing
        End Get
    End Property
    Public Property D_Age() As Object Implements IGardetro_Death_Dil.D_Age
        Get
            ' The age is read back as a whole number: a stored String "42" becomes Long 42, and
            ' non-numeric text throws InvalidCastException.
            If D_Age_IsNull Then Return Nothing Else Return CType(_D_Age, Long)
        End Get
        Set(ByVal Value As Object)
            _D_Age = Value
        End Set
    End Property

    Private _D_Sex As Object
    Public ReadOnly Property D_Sex_IsNull() As Boolean Implements IGardetro_Death_Dil.D_Sex_IsNull
        Get
            Return _D_Sex Is Nothing
        End Get
    End Property
    Public Property D_Sex() As Object Implements IGardetro_Death_Dil.D_Sex
        Get
            If D_Sex_IsNull Then Return Nothing Else Return CType(_D_Sex, String)
        End Get
        Set(ByVal Value As Object)
            _D_Sex = Value
        End Set
    End Property

    Private _D_ADT As Object
    Public ReadOnly Property D_ADT_IsNull() As Boolean Implements IGardetro_Death_Dil.D_ADT_IsNull
        Get
            Return _D_ADT Is Nothing
        End Get
    End Property
    Public Property D_ADT() As Object Implements IGardetro_Death_Dil.D_ADT
        Get
            ' D_FullName reads this value and puts it in parentheses whenever its text is not
            ' empty.
            If D_ADT_IsNull Then Return Nothing Else Return CType(_D_ADT, String)
        End Get
        Set(ByVal Value As Object)
            _D_ADT = Value
        End Set
    End Property

    Private _D_ADT_Ekdosi As Object
    Public ReadOnly Property D_ADT_Ekdosi_IsNull() As Boolean Implements IGardetro_Death_Dil.D_ADT_Ekdosi_IsNull
        Get
            Return _D_ADT_Ekdosi Is Nothing
        End Get
    End Property
    Public Property D_ADT_Ekdosi() As Object Implements IGardetro_Death_Dil.D_ADT_Ekdosi
        Get
            If D_ADT_Ekdosi_IsNull Then Return Nothing Else Return CType(_D_ADT_Ekdosi, String)
        End Get
        Set(ByVal Value As Object)
            _D_ADT_Ekdosi = Value
        End Set
    End Property

    Private _D_ADT_Date As Object
    Public ReadOnly Property D_ADT_Date_IsNull() As Boolean Implements IGardetro_Death_Dil.D_ADT_Date_IsNull
        Get
            Return _D_ADT_Date Is Nothing
        End Get
    End Property
    Public Property D_ADT_Date() As Object Implements IGardetro_Death_Dil.D_ADT_Date
        Get
            ' Converts like DChild_BirthDate: a DateTime is returned unchanged, and a String is
            ' parsed under the current culture.
            If D_ADT_Date_IsNull Then Return Nothing Else Return CType(_D_ADT_Date, DateTime)
        End Get
        Set(ByVal Value As Object)
            _D_ADT_Date = Value
        End Set
    End Property

    Private _D_AddrRoad As Object
    Public ReadOnly Property D_AddrRoad_IsNull() As Boolean Implements IGardetro_Death_Dil.D_AddrRoad_IsNull
        Get
            Return _D_AddrRoad Is Nothing
        End Get
    End Property
    Public Property D_AddrRoad() As Object Implements IGardetro_Death_Dil.D_AddrRoad
        Get
            If D_AddrRoad_IsNull Then Return Nothing Else Return CType(_D_AddrRoad, String)
        End Get
        Set(ByVal Value As Object)
            _D_AddrRoad = Value
        End Set
    End Property

    Private _D_AddrNo As Object
    Public ReadOnly Property D_AddrNo_IsNull() As Boolean Implements IGardetro_Death_Dil.D_AddrNo_IsNull
        Get
            Return _D_AddrNo Is Nothing
        End Get
    End Property
    Public Property D_AddrNo() As Object Implements IGardetro_Death_Dil.D_AddrNo
        Get
            If D_AddrNo_IsNull Then Return Nothing Else Return CType(_D_AddrNo, String)
        End Get
        Set(ByVal Value As Object)
            _D_AddrNo = Value
        End Set
    End Property

    Private _D_AddrCity As Object
    Public ReadOnly Property D_AddrCity_IsNull() As Boolean Implements IGardetro_Death_Dil.D_AddrCity_IsNull
        Get
            Return _D_AddrCity Is Nothing
        End Get
    End Property
    Public Property D_AddrCity() As Object Implements IGardetro_Death_Dil.D_AddrCity
        Get
            If D_AddrCity_IsNull Then Return Nothing Else Return CType(_D_AddrCity, String)
        End Get
        Set(ByVal Value As Object)
            _D_AddrCity = Value
        End Set
    End Property

    Private _D_AddrNomos As Object
    Public ReadOnly Property D_AddrNomos_IsNull() As Boolean Implements IGardetro_Death_Dil.D_AddrNomos_IsNull
        Get
            Return _D_AddrNomos Is Nothing
        End Get
    End Property
    Public Property D_AddrNomos() As Object Implements IGardetro_Death_Dil.D_AddrNomos
        Get
            If D_AddrNomos_IsNull Then Return Nothing Else Return CType(_D_AddrNomos, String)
        End Get
        Set(ByVal Value As Object)
            _D_AddrNomos = Value
        End Set
    End Property

    Private _D_AddrCountry As Object
    Public ReadOnly Property D_AddrCountry_IsNull() As Boolean Implements IGardetro_Death_Dil.D_AddrCountry_IsNull
        Get
            Return _D_AddrCountry Is Nothing
        End Get
    End Property
    Public Property D_AddrCountry() As Object Implements IGardetro_Death_Dil.D_AddrCountry
        Get
            If D_AddrCountry_IsNull Then Return Nothing Else Return CType(_D_AddrCountry, String)
        End Get
        Set(ByVal Value As Object)
            _D_AddrCountry = Value
        End Set
    End Property

    Public ReadOnly Property D_FullName() As String Implements IGardetro_Death_Dil.D_FullName
        Get
            ' Rebuilt on each read from three properties, with "" & turning Nothing into empty
            ' text. With D_LName "LN", D_FName "FN" and D_ADT "A1" the result is "LN FN  (A1)".
            ' With D_ADT Nothing the test ""="" picks the empty branch, giving "LN FN  " with two
            ' trailing spaces. IIf evaluates both branches each time, but both are plain
            ' concatenations, so a Nothing D_ADT does not fail.
            Return "" & D_LName & " " & D_FName & "  " & IIf("" & D_ADT = "", "", "(" & D_ADT & ")")
        End Get
    End Property
    Private f_D_Grafeio As Object
    ''' <summary>
    ''' Unlike the fields above, this has no _IsNull property and reads through CStr, so callers
    ''' test it against Nothing directly. Its value is the 15th column of SelectStatement.
    ''' </summary>
    Public Property D_Grafeio() As Object Implements IGardetro_Death_Dil.D_Grafeio
        Get
            If f_D_Grafeio Is Nothing Then Return Nothing Else Return CStr(f_D_Grafeio)
        End Get
        Set(ByVal Value As Object)
            f_D_Grafeio = Value
        End Set
    End Property
    Private f_D_Grafeio_Phone As Object
    Public Property D_Grafeio_Phone() As Object Implements IGardetro_Death_Dil.D_Grafeio_Phone
        Get
            ' The 16th column of SelectStatement. CStr returns text, so a stored Long 123 reads
            ' back as "123".
            If f_D_Grafeio_Phone Is Nothing Then Return Nothing Else Return CStr(f_D_Grafeio_Phone)
        End Get
        Set(ByVal Value As Object)
            f_D_Grafeio_Phone = Value
        End Set
    End Property

    Private _D_EpagDescr As Object
    Public ReadOnly Property D_EpagDescr_IsNull() As Boolean Implements IGardetro_Death_Dil.D_EpagDescr_IsNull
        Get
            Return _D_EpagDescr Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' Set separately from D_EpagID, and nothing in this class checks that the two agree.
    ''' </summary>
    Public Property D_EpagDescr() As Object Implements IGardetro_Death_Dil.D_EpagDescr
        Get
            If D_EpagDescr_IsNull Then Return Nothing Else Return CType(_D_EpagDescr, String)
        End Get
        Set(ByVal Value As Object)
            _D_EpagDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' Built once, when the shared field is first initialized, from the Tables_Var names
    ''' JobDescr, ListJobs and JobID. The LEFT OUTER JOIN keeps declarants whose D_EpagID is
    ''' NULL or matches no job; for them the 17th column, the job description, comes back NULL.
    ''' There is no SELECT keyword or leading space, as in Gardetro_Death_Child.
    ''' </summary>
    Public Shared SelectStatement As String _
        = "T1.Dil_Death_ID, T1.D_LName, T1.D_FName, T1.D_EpagID, T1.D_Age, T1.D_Sex, T1.D_ADT, T1.D_ADT_Ekdosi," _
        & " T1.D_ADT_Date, T1.D_AddrRoad, T1.D_AddrNo, T1.D_AddrCity, T1.D_AddrNomos, T1.D_AddrCountry," _
        & " T1.D_Grafeio, T1.D_Grafeio_Phone, T2." & JobDescr _
        & " FROM Gardetro_Death_Dil T1" _
        & " LEFT OUTER JOIN " & ListJobs & " T2 ON T1.D_EpagID=T2." & JobID

    ''' <summary>
    ''' Clears all 17 stored values through their setters. D_FullName has no field, so on a new
    ''' object it reads as three spaces: the " " between the names plus the "  " before the empty
    ''' ADT part.
    ''' </summary>
    Public Sub New()
        Dil_Death_ID = Nothing
        D_LName = Nothing
        D_FName = Nothing
        D_EpagID = Nothing
        D_Age = Nothing
        D_Sex = Nothing
        D_ADT = Nothing
        D_ADT_Ekdosi = Nothing
        D_ADT_Date = Nothing
        D_AddrRoad = Nothing
        D_AddrNo = Nothing
        D_AddrCity = Nothing
        D_AddrNomos = Nothing
        D_AddrCountry = Nothing
        D_Grafeio = Nothing
        D_Grafeio_Phone = Nothing
        D_EpagDescr = Nothing

    End Sub

End Class

''' <summary>
''' Typed collection of Gardetro_Death_Dil, with the same rules as Gardetro_DeathCollection. An empty
''' collection gives a zero-length array from ToArray.
''' </summary>
<Serializable()> Public Class Gardetro_Death_DilCollection
    Inherits CollectionBase

    Public Default ReadOnly Property Item(ByVal index As Integer) As Gardetro_Death_Dil
        Get
            Return CType(Me.List(index), Gardetro_Death_Dil)
        End Get
    End Property

    Public Sub Add(ByVal item As Gardetro_Death_Dil)
        ' Follows the same Nothing and duplicate rules as Gardetro_DeathCollection.Add.
        Me.List.Add(item)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_Death_Dil)
        Me.List.Insert(index, item)
    End Sub

    ''' <summary>
    ''' Builds a new array on each call, in index order, holding the same item objects as the
    ''' collection.
    ''' </summary>
    Public Function ToArray() As Gardetro_Death_Dil()
        Dim arr((Count - 1)) As Gardetro_Death_Dil
        Dim i As Integer
        For i = 0 To Count - 1
            arr(i) = Item(i)
        Next
        Return arr
    End Function
End Class
