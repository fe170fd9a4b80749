' Holds one row of the Gardetro_Death table, together with descriptions looked up from related
' tables, and exposes each column as an Object property behind the IGardetro_Death interface. The
' shared SelectStatement supplies the column list and a FROM clause that joins the base table to
' fifteen lookup tables. Its result columns carry the same names as most of the properties. Each
' property keeps its raw value in a private Object field, stores whatever it is given, and
' converts it only when read, so a value of the wrong type fails on read rather than on write.
' Nothing means "no value", and a freshly constructed instance has every field at Nothing.
Imports SelroTo.Interfaces

''' <summary>
''' Marked Serializable, so binary serialization copies the private backing fields and Table_Name,
''' but not the shared SelectStatement. Any value placed in a property must itself be serializable
''' for that to succeed. Each public property is bound to an IGardetro_Death member through its
''' Implements clause, so renaming or retyping one means changing the interface as well.
''' </summary>
<Serializable()> Public Class Gardetro_Death
    Implements IGardetro_Death

    ''' <summary>
    ''' Holds the column list and FROM clause only: a caller has to put SELECT in front and may
    ''' append WHERE or ORDER BY after the last join. The FROM clause opens fifteen parentheses and
    ''' each of the fifteen LEFT OUTER JOINs closes one, so adding or removing a join means changing
    ''' that count too. Every join is outer, so a T1 row is kept even when a lookup finds no match,
    ''' and only that description comes back null. The string is built once, when the class's shared
    ''' fields are initialized, so the Tables_Var names in effect at that moment are fixed into it.
    ''' </summary>
    Public Shared SelectStatement As String = _
    "T1.DeathID, " & _
    "T1.ID_Etos, " & _
    "T1.ID_Tomos, " & _
    "T1.ID_ArTomos, " & _
    "T1.ID_OTADD_ID, " & _
    "T12.DDDescr, " & _
    "T1.LixiarxeioAddress, " & _
    "T1.LixiarxosID, " & _
    "T1.DilD_Date, " & _
    "T1.DilD_Time, " & _
    "T1.D_ArProtokGardetro, " & _
    "T1.DilD_LName, " & _
    "T1.DilD_FName, " & _
    "T1.DilD_EpagID, " & _
    "T1.DilD_Age, " & _
    "T1.DilD_Sex, " & _
    "T1.DilD_ADT, " & _
    "T1.DilD_ADT_Ekdosi, " & _
    "T1.DilD_ADT_Date, " & _
    "T1.DilD_AddrRoad, " & _
    "T1.DilD_AddrNo, " & _
    "T1.DilD_AddrCity, " & _
    "T1.DilD_AddrNomos, " & _
    "T1.DilD_AddrCountry, " & _
    "T1.Dead_Lname, " & _
    "T1.Dead_Fname, " & _
    "T1.Dead_Sex, " & _
    "T1.Dead_Genos, " & _
    "T1.Dead_EpagID, " & _
    "T1.Dead_MarStatus, " & _
    "T1.Dead_BirthDate, " & _
    "T1.Dead_BirthYear, " & _
    "T1.Dead_BirthPlace, " & _
    "T1.Dead_ThriskID, " & _
    "T1.Dead_YpikID, " & _
    "T1.Dead_AddrRoad, " & _
    "T1.Dead_AddrNo, " & _
    "T1.Dead_AddrCity, " & _
    "T1.Dead_AddrNomos, " & _
    "T1.Dead_AddrCountry, " & _
    "T1.Dead_Dim_OTA_Pre, " & _
    "T1.Dead_Dim_OtaID, " & _
    "T1.Dead_Dim_DDID, " & _
    "T1.Dead_Dim_No, " & _
    "T1.Dead_Mar_OTA_Pre, " & _
    "T1.Dead_Mar_OtaID, " & _
    "T1.Dead_Mar_DDID, " & _
    "T1.Dead_Mar_No, " & _
    "T1.DFA_FName, " & _
    "T1.DFA_LName, " & _
    "T1.DMA_FName, " & _
    "T1.DMA_LNAme, " & _
    "T1.DSyz_FName, " & _
    "T1.DSyz_LName, " & _
    "T1.DSyz_Genos, " & _
    "T1.Death_Place, " & _
    "T1.Death_PlaceSpec, " & _
    "T1.Death_Date, " & _
    "T1.Death_Time, " & _
    "T1.Death_Cause, " & _
    "T1.DD_Name, " & _
    "T1.DD_Location, " & _
    "T1.DD_CertDate, " & _
    "T1.Death_Comments, " & _
    "T1.Dead_Mar_Etos, " & _
    "T1.Stat_Syz_Age, " & _
    "T1.Stat_Death_OtaID, " & _
    "T1.Stat_Death_DDID, " & _
    "T1.Stat_Death_Place, " & _
    "T1.DilD_Grafeio, " & _
    "T1.DilD_Grafeio_Phone, " & _
    "T1.Stat_Death_Certification, " & _
    "T1.Dead_Dim_OtaKALID, " & _
    "T1.Dead_Mar_OtaKALID, " & _
    "T1.Stat_Death_OtaKALID, " & _
    "T2.LixiarxosName, " & _
    "T3." & Tables_Var.JobDescr & " AS DilD_EpagDescr, " & _
    "T4." & Tables_Var.JobDescr & " AS Dead_EpagDescr, " & _
    "T5." & Tables_Var.ThriskDescr & ", " & _
    "T6." & Tables_Var.YpikDescr & ", " & _
    "T7.OtaDescr AS Dead_Dim_OtaDescr, " & _
    "T8.DDDescr AS Dead_Dim_DDDescr, " & _
    "T9.OtaDescr AS Dead_Mar_OtaDescr, " & _
    "T10.DDDescr AS Dead_Mar_DDDescr, " & _
    "T13.OtaDescr AS Stat_Death_OtaDescr, " & _
    "T14.DDDescr AS Stat_Death_DDDescr, " & _
    "T15.OtaDescr AS Dead_Dim_OtaKALID_Descr, " & _
    "T16.OtaDescr AS Dead_Mar_OtaKALID_Descr, " & _
    "T17.OtaDescr AS Stat_Death_OtaKALID_Descr " & _
    "FROM (((((((((((((((" & _
    "Gardetro_Death T1 " & _
    "LEFT OUTER JOIN Gardetro_Lixiarxos T2 ON T1.LixiarxosID=T2.LixiarxosID) " & _
    "LEFT OUTER JOIN " & Tables_Var.ListJobs & " T3 ON T1.DilD_EpagID=T3." & Tables_Var.JobID & ") " & _
    "LEFT OUTER JOIN " & Tables_Var.ListJobs & " T4 ON T1.Dead_EpagID=T4." & Tables_Var.JobID & ") " & _
    "LEFT OUTER JOIN " & Tables_Var.ListThrisk & " T5 ON T1.Dead_ThriskID=T5." & Tables_Var.ThriskID & ") " & _
    "LEFT OUTER JOIN " & Tables_Var.ListYpikoot & " T6 ON T1.Dead_YpikID=T6." & Tables_Var.YpikID & ") " & _
    " LEFT OUTER JOIN " & Tables_Var.ListOta & " T7 ON T1.Dead_Dim_OtaID=T7.OtaID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListDD & " T8 ON T1.Dead_Dim_DDID=T8.DDID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListOta & " T9 ON T1.Dead_Mar_OtaID=T9.OtaID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListDD & " T10 ON T1.Dead_Mar_DDID=T10.DDID)" & _
    " LEFT OUTER JOIN " & Tables_Var.ListDD & " T12 on T1.ID_OTADD_ID=T12.DDID)" & _
    " LEFT OUTER JOIN " & Tables_Var.ListOta & " T13 ON T1.Stat_Death_OtaID=T13.OtaID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListDD & " T14 ON T1.Stat_Death_DDID=T14.DDID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListOta & " T15 ON T1.Dead_Dim_OtaKALID=T15.OtaID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListOta & " T16 ON T1.Dead_Mar_OtaKALID=T16.OtaID) " & _
    " LEFT OUTER JOIN " & Tables_Var.ListOta & " T17 ON T1.Stat_Death_OtaKALID=T17.OtaID) "

    ''' <summary>
    ''' Names the same base table that SelectStatement aliases as T1. Unlike SelectStatement it is
    ''' an instance field, so it travels with each serialized object and could differ between
    ''' instances if reassigned.
    ''' </summary>
    Public Table_Name As String = "Gardetro_Death"


#Region "Class properties"
    ''' <summary>
    ''' Tests only for Nothing. A DBNull.Value stored through the setter makes this False, yet the
    ''' getter's CType would then throw InvalidCastException, so database nulls have to be turned
    ''' into Nothing before they are assigned.
    ''' </summary>
    Public ReadOnly Property DeathID_IsNull() As Boolean Implements IGardetro_Death.DeathID_IsNull
        Get
            Return _DeathID Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' Raw storage for DeathID. The setter writes into it unconverted, so it may hold an Integer,
    ''' Decimal, String or any other object until the getter casts it.
    ''' </summary>
    Private _DeathID As Object
    ''' <summary>
    ''' Returns Nothing while unset; otherwise it returns the stored value converted to Long by
    ''' Visual Basic conversion rules. An Integer 5 widens to 5, the string "42" parses to 42, a
    ''' Double 7.5 rounds to even giving 8 while 6.5 gives 6, a Boolean True becomes -1, and
    ''' non-numeric text throws InvalidCastException. Because the property type is Object, the unset
    ''' path yields a null reference, not 0.
    ''' </summary>
    Public Property DeathID() As Object Implements IGardetro_Death.DeathID
        Get
            If DeathID_IsNull Then
                Return Nothing
            Else
                Return CType(_DeathID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            ' No validation or conversion happens on assignment, so an unconvertible value is
            ' accepted here and only fails the next time DeathID is read.
            _DeathID = Value
        End Set
    End Property

    Public ReadOnly Property ID_Etos_IsNull() As Boolean Implements IGardetro_Death.ID_Etos_IsNull
        Get
            Return _ID_Etos Is Nothing
        End Get
    End Property
    Private _ID_Etos As Object
    ''' <summary>
    ''' Uses the same Long conversion as DeathID. A stored value outside the Long range, such as the
    ''' Double 1E20, throws OverflowException on read instead of being clipped.
    ''' </summary>
    Public Property ID_Etos() As Object Implements IGardetro_Death.ID_Etos
        Get
            If ID_Etos_IsNull Then
                Return Nothing
            Else
                Return CType(_ID_Etos, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _ID_Etos = Value
        End Set
    End Property

    Public ReadOnly Property ID_Tomos_IsNull() As Boolean Implements IGardetro_Death.ID_Tomos_IsNull
        Get
            Return _ID_Tomos Is Nothing
        End Get
    End Property
    Private _ID_Tomos As Object
    ''' <summary>
    ''' Unlike ID_Etos and ID_ArTomos on either side, this value is read back as String. CType turns
    ''' a stored number into its text, so a stored Integer 12 reads as "12", and leading zeros
    ''' survive only if they were stored as text.
    ''' </summary>
    Public Property ID_Tomos() As Object Implements IGardetro_Death.ID_Tomos
        Get
            If ID_Tomos_IsNull Then
                Return Nothing
            Else
                Return CType(_ID_Tomos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _ID_Tomos = Value
        End Set
    End Property

    Public ReadOnly Property ID_ArTomos_IsNull() As Boolean Implements IGardetro_Death.ID_ArTomos_IsNull
        Get
            Return _ID_ArTomos Is Nothing
        End Get
    End Property
    Private _ID_ArTomos As Object
    ''' <summary>
    ''' Long conversion as for DeathID. Because the value sits next to the text-typed ID_Tomos, a
    ''' number stored there and here compares differently: here 12 equals 12.0, while ID_Tomos would
    ''' give "12".
    ''' </summary>
    Public Property ID_ArTomos() As Object Implements IGardetro_Death.ID_ArTomos
        Get
            If ID_ArTomos_IsNull Then
                Return Nothing
            Else
                Return CType(_ID_ArTomos, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _ID_ArTomos = Value
        End Set
    End Property

    Public ReadOnly Property ID_OTADD_ID_IsNull() As Boolean Implements IGardetro_Death.ID_OTADD_ID_IsNull
        Get
            Return _ID_OTADD_ID Is Nothing
        End Get
    End Property
    Private _ID_OTADD_ID As Object
    ''' <summary>
    ''' SelectStatement matches this value against the DDID column of the Tables_Var.ListDD lookup,
    ''' aliased T12, and that row's description is what OTA_DDDescr is meant to hold. When no lookup
    ''' row matches, the description column is null.
    ''' </summary>
    Public Property ID_OTADD_ID() As Object Implements IGardetro_Death.ID_OTADD_ID
        Get
            If ID_OTADD_ID_IsNull Then
                Return Nothing
            Else
                Return CType(_ID_OTADD_ID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _ID_OTADD_ID = Value
        End Set
    End Property

    Public ReadOnly Property OTA_DDDescr_IsNull() As Boolean Implements IGardetro_Death.OTA_DDDescr_IsNull
        Get
            Return _OTA_DDDescr Is Nothing
        End Get
    End Property
    Private _OTA_DDDescr As Object
    ''' <summary>
    ''' SelectStatement returns this description under the plain column name DDDescr rather than
    ''' OTA_DDDescr, so anything that fills properties by matching column names has to map this one
    ''' explicitly. The constructor does not assign it, but as an Object field it already starts as
    ''' Nothing.
    ''' </summary>
    Public Property OTA_DDDescr() As Object Implements IGardetro_Death.OTA_DDDescr
        Get
            If OTA_DDDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_OTA_DDDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _OTA_DDDescr = Value
        End Set
    End Property


    Public ReadOnly Property LixiarxeioAddress_IsNull() As Boolean Implements IGardetro_Death.LixiarxeioAddress_IsNull
        Get
            Return _LixiarxeioAddress Is Nothing
        End Get
    End Property
    Private _LixiarxeioAddress As Object
    ''' <summary>
    ''' Read from T1 as text. It does not come from the T2 join that supplies LixiarxosName, so the
    ''' two can disagree.
    ''' </summary>
    Public Property LixiarxeioAddress() As Object Implements IGardetro_Death.LixiarxeioAddress
        Get
            If LixiarxeioAddress_IsNull Then
                Return Nothing
            Else
                Return CType(_LixiarxeioAddress, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _LixiarxeioAddress = Value
        End Set
    End Property


    Public ReadOnly Property LixiarxosID_IsNull() As Boolean Implements IGardetro_Death.LixiarxosID_IsNull
        Get
            Return _LixiarxosID Is Nothing
        End Get
    End Property
    Private _LixiarxosID As Object
    Public Property LixiarxosID() As Object Implements IGardetro_Death.LixiarxosID
        Get
            If LixiarxosID_IsNull Then
                Return Nothing
            Else
                ' This ID is joined to Gardetro_Lixiarxos as T2. An empty or unmatched value leaves
                ' LixiarxosName null in the query result.
                Return CType(_LixiarxosID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _LixiarxosID = Value
        End Set
    End Property

    Public ReadOnly Property DilD_Date_IsNull() As Boolean Implements IGardetro_Death.DilD_Date_IsNull
        Get
            Return _DilD_Date Is Nothing
        End Get
    End Property
    Private _DilD_Date As Object
    ''' <summary>
    ''' Converted with CType to Date. A stored Date passes through unchanged. A stored String is
    ''' parsed using the current culture, so the day-versus-month order of a text date depends on
    ''' the machine's settings, and unparsable text throws InvalidCastException.
    ''' </summary>
    Public Property DilD_Date() As Object Implements IGardetro_Death.DilD_Date
        Get
            If DilD_Date_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_Date, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_Date = Value
        End Set
    End Property

    Public ReadOnly Property DilD_Time_IsNull() As Boolean Implements IGardetro_Death.DilD_Time_IsNull
        Get
            Return _DilD_Time Is Nothing
        End Get
    End Property
    Private _DilD_Time As Object
    ''' <summary>
    ''' Held as a full Date value, so the getter returns whatever date part was stored along with
    ''' the time, and code that needs only the clock time must take TimeOfDay itself. DilD_Date and
    ''' DilD_Time are separate fields, and nothing in this class combines them.
    ''' </summary>
    Public Property DilD_Time() As Object Implements IGardetro_Death.DilD_Time
        Get
            If DilD_Time_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_Time, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_Time = Value
        End Set
    End Property


    Public ReadOnly Property D_ArProtokGardetro_IsNull() As Boolean Implements IGardetro_Death.D_ArProtokGardetro_IsNull
        Get
            Return _D_ArProtokGardetro Is Nothing
        End Get
    End Property
    Private _D_ArProtokGardetro As Object
    ''' <summary>
    ''' Read as String even when a number was stored, so a stored 1234 comes back as "1234". Any
    ''' comparison on the result is textual, where "100" orders before "99".
    ''' </summary>
    Public Property D_ArProtokGardetro() As Object Implements IGardetro_Death.D_ArProtokGardetro
        Get
            If D_ArProtokGardetro_IsNull Then
                Return Nothing
            Else
                Return CType(_D_ArProtokGardetro, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _D_ArProtokGardetro = Value
        End Set
    End Property


    Public ReadOnly Property DilD_LName_IsNull() As Boolean Implements IGardetro_Death.DilD_LName_IsNull
        Get
            Return _DilD_LName Is Nothing
        End Get
    End Property
    Private _DilD_LName As Object
    ''' <summary>
    ''' Text properties like this one apply no trimming or casing, and the value comes back exactly
    ''' as it was stored.
    ''' </summary>
    Public Property DilD_LName() As Object Implements IGardetro_Death.DilD_LName
        Get
            If DilD_LName_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_LName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_LName = Value
        End Set
    End Property


    Public ReadOnly Property DilD_FName_IsNull() As Boolean Implements IGardetro_Death.DilD_FName_IsNull
        Get
            Return _DilD_FName Is Nothing
        End Get
    End Property
    Private _DilD_FName As Object
    Public Property DilD_FName() As Object Implements IGardetro_Death.DilD_FName
        Get
            If DilD_FName_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_FName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_FName = Value
        End Set
    End Property

    Public ReadOnly Property DilD_EpagID_IsNull() As Boolean Implements IGardetro_Death.DilD_EpagID_IsNull
        Get
            Return _DilD_EpagID Is Nothing
        End Get
    End Property
    Private _DilD_EpagID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListJobs as T3 and returns that row's
    ''' description aliased DilD_EpagDescr. The same lookup table joins again as T4 for Dead_EpagID,
    ''' which is why each description needs its own alias.
    ''' </summary>
    Public Property DilD_EpagID() As Object Implements IGardetro_Death.DilD_EpagID
        Get
            If DilD_EpagID_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_EpagID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_EpagID = Value
        End Set
    End Property

    Public ReadOnly Property DilD_Age_IsNull() As Boolean Implements IGardetro_Death.DilD_Age_IsNull
        Get
            Return _DilD_Age Is Nothing
        End Get
    End Property
    Private _DilD_Age As Object
    ''' <summary>
    ''' Long conversion as for DeathID, with no range check, so a negative or zero age stored here
    ''' is returned as is.
    ''' </summary>
    Public Property DilD_Age() As Object Implements IGardetro_Death.DilD_Age
        Get
            If DilD_Age_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_Age, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_Age = Value
        End Set
    End Property

    Public ReadOnly Property DilD_Sex_IsNull() As Boolean Implements IGardetro_Death.DilD_Sex_IsNull
        Get
            Return _DilD_Sex Is Nothing
        End Get
    End Property
    Private _DilD_Sex As Object
    ''' <summary>
    ''' Stored and returned as text. The getter does not restrict the value to any set of codes, so
    ''' a stored Char or number is simply converted to its string form.
    ''' </summary>
    Public Property DilD_Sex() As Object Implements IGardetro_Death.DilD_Sex
        Get
            If DilD_Sex_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_Sex, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_Sex = Value
        End Set
    End Property


    Public ReadOnly Property DilD_ADT_IsNull() As Boolean Implements IGardetro_Death.DilD_ADT_IsNull
        Get
            Return _DilD_ADT Is Nothing
        End Get
    End Property
    Private _DilD_ADT As Object
    ''' <summary>
    ''' Held as String, so letters and leading zeros survive only if the value was stored as text. A
    ''' numeric value such as the Integer 123 reads back as "123".
    ''' </summary>
    Public Property DilD_ADT() As Object Implements IGardetro_Death.DilD_ADT
        Get
            If DilD_ADT_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_ADT, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_ADT = Value
        End Set
    End Property

    Public ReadOnly Property DilD_ADT_Ekdosi_IsNull() As Boolean Implements IGardetro_Death.DilD_ADT_Ekdosi_IsNull
        Get
            Return _DilD_ADT_Ekdosi Is Nothing
        End Get
    End Property
    Private _DilD_ADT_Ekdosi As Object
    Public Property DilD_ADT_Ekdosi() As Object Implements IGardetro_Death.DilD_ADT_Ekdosi
        Get
            If DilD_ADT_Ekdosi_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_ADT_Ekdosi, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_ADT_Ekdosi = Value
        End Set
    End Property

    Public ReadOnly Property DilD_ADT_Date_IsNull() As Boolean Implements IGardetro_Death.DilD_ADT_Date_IsNull
        Get
            Return _DilD_ADT_Date Is Nothing
        End Get
    End Property
    Private _DilD_ADT_Date As Object
    ''' <summary>
    ''' Uses the same Date conversion as DilD_Date. An unset value returns Nothing rather than
    ''' Date.MinValue, because the early Return Nothing skips the conversion and the property type
    ''' is Object.
    ''' </summary>
    Public Property DilD_ADT_Date() As Object Implements IGardetro_Death.DilD_ADT_Date
        Get
            If DilD_ADT_Date_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_ADT_Date, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_ADT_Date = Value
        End Set
    End Property


    Public ReadOnly Property DilD_AddrRoad_IsNull() As Boolean Implements IGardetro_Death.DilD_AddrRoad_IsNull
        Get
            Return _DilD_AddrRoad Is Nothing
        End Get
    End Property
    Private _DilD_AddrRoad As Object
    Public Property DilD_AddrRoad() As Object Implements IGardetro_Death.DilD_AddrRoad
        Get
            If DilD_AddrRoad_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_AddrRoad, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_AddrRoad = Value
        End Set
    End Property

    Public ReadOnly Property DilD_AddrNo_IsNull() As Boolean Implements IGardetro_Death.DilD_AddrNo_IsNull
        Get
            Return _DilD_AddrNo Is Nothing
        End Get
    End Property
    Private _DilD_AddrNo As Object
    ''' <summary>
    ''' Text rather than a number, so a value such as "12A" is kept whole. A stored Integer reads
    ''' back as its decimal text.
    ''' </summary>
    Public Property DilD_AddrNo() As Object Implements IGardetro_Death.DilD_AddrNo
        Get
            If DilD_AddrNo_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_AddrNo, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_AddrNo = Value
        End Set
    End Property

    Public ReadOnly Property DilD_AddrCity_IsNull() As Boolean Implements IGardetro_Death.DilD_AddrCity_IsNull
        Get
            Return _DilD_AddrCity Is Nothing
        End Get
    End Property
    Private _DilD_AddrCity As Object
    Public Property DilD_AddrCity() As Object Implements IGardetro_Death.DilD_AddrCity
        Get
            If DilD_AddrCity_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_AddrCity, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_AddrCity = Value
        End Set
    End Property

    Public ReadOnly Property DilD_AddrNomos_IsNull() As Boolean Implements IGardetro_Death.DilD_AddrNomos_IsNull
        Get
            Return _DilD_AddrNomos Is Nothing
        End Get
    End Property
    Private _DilD_AddrNomos As Object
    ''' <summary>
    ''' Free text stored on T1. SelectStatement joins no lookup table for this column, so there is
    ''' no matching description property.
    ''' </summary>
    Public Property DilD_AddrNomos() As Object Implements IGardetro_Death.DilD_AddrNomos
        Get
            If DilD_AddrNomos_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_AddrNomos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_AddrNomos = Value
        End Set
    End Property

    Public ReadOnly Property DilD_AddrCountry_IsNull() As Boolean Implements IGardetro_Death.DilD_AddrCountry_IsNull
        Get
            Return _DilD_AddrCountry Is Nothing
        End Get
    End Property
    Private _DilD_AddrCountry As Object
    Public Property DilD_AddrCountry() As Object Implements IGardetro_Death.DilD_AddrCountry
        Get
            If DilD_AddrCountry_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_AddrCountry, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_AddrCountry = Value
        End Set
    End Property


    ''' <summary>
    ''' True only for Nothing. An empty string assigned to Dead_Lname makes this False, and "" is
    ''' returned, so blank and missing are two different states for every text property in this
    ''' class.
    ''' </summary>
    Public ReadOnly Property Dead_Lname_IsNull() As Boolean Implements IGardetro_Death.Dead_Lname_IsNull
        Get
            Return _Dead_Lname Is Nothing
        End Get
    End Property
    Private _Dead_Lname As Object
    Public Property Dead_Lname() As Object Implements IGardetro_Death.Dead_Lname
        Get
            If Dead_Lname_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Lname, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Lname = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Fname_IsNull() As Boolean Implements IGardetro_Death.Dead_Fname_IsNull
        Get
            Return _Dead_Fname Is Nothing
        End Get
    End Property
    Private _Dead_Fname As Object
    Public Property Dead_Fname() As Object Implements IGardetro_Death.Dead_Fname
        Get
            If Dead_Fname_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Fname, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Fname = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Sex_IsNull() As Boolean Implements IGardetro_Death.Dead_Sex_IsNull
        Get
            Return _Dead_Sex Is Nothing
        End Get
    End Property
    Private _Dead_Sex As Object
    Public Property Dead_Sex() As Object Implements IGardetro_Death.Dead_Sex
        Get
            If Dead_Sex_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Sex, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Sex = Value
        End Set
    End Property

    Public ReadOnly Property Dead_Genos_IsNull() As Boolean Implements IGardetro_Death.Dead_Genos_IsNull
        Get
            Return _Dead_Genos Is Nothing
        End Get
    End Property
    Private _Dead_Genos As Object
    ''' <summary>
    ''' Text as stored, with no conversion beyond CType to String. A DBNull.Value here throws on
    ''' read, like the other getters that lack a Try block.
    ''' </summary>
    Public Property Dead_Genos() As Object Implements IGardetro_Death.Dead_Genos
        Get
            If Dead_Genos_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Genos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Genos = Value
        End Set
    End Property


    Public ReadOnly Property Dead_EpagID_IsNull() As Boolean Implements IGardetro_Death.Dead_EpagID_IsNull
        Get
            Return _Dead_EpagID Is Nothing
        End Get
    End Property
    Private _Dead_EpagID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListJobs a second time, as T4, and its
    ''' description comes back aliased Dead_EpagDescr, separate from the declarant's lookup through
    ''' T3.
    ''' </summary>
    Public Property Dead_EpagID() As Object Implements IGardetro_Death.Dead_EpagID
        Get
            If Dead_EpagID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_EpagID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_EpagID = Value
        End Set
    End Property

    Public ReadOnly Property Dead_MarStatus_IsNull() As Boolean Implements IGardetro_Death.Dead_MarStatus_IsNull
        Get
            Return _Dead_MarStatus Is Nothing
        End Get
    End Property
    Private _Dead_MarStatus As Object
    ''' <summary>
    ''' Returned as text, and the getter enforces no allowed set of values.
    ''' </summary>
    Public Property Dead_MarStatus() As Object Implements IGardetro_Death.Dead_MarStatus
        Get
            If Dead_MarStatus_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_MarStatus, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_MarStatus = Value
        End Set
    End Property

    Public ReadOnly Property Dead_BirthDate_IsNull() As Boolean Implements IGardetro_Death.Dead_BirthDate_IsNull
        Get
            Return _Dead_BirthDate Is Nothing
        End Get
    End Property
    Private _Dead_BirthDate As Object
    ''' <summary>
    ''' Same Date conversion as DilD_Date. It is kept apart from Dead_BirthYear, and nothing here
    ''' derives one from the other.
    ''' </summary>
    Public Property Dead_BirthDate() As Object Implements IGardetro_Death.Dead_BirthDate
        Get
            If Dead_BirthDate_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_BirthDate, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_BirthDate = Value
        End Set
    End Property

    Public ReadOnly Property Dead_BirthYear_IsNull() As Boolean Implements IGardetro_Death.Dead_BirthYear_IsNull
        Get
            Return _Dead_BirthYear Is Nothing
        End Get
    End Property
    Private _Dead_BirthYear As Object
    ''' <summary>
    ''' Stored independently of Dead_BirthDate, so a record can carry a year with no full date,
    ''' both, or neither, and the two can disagree. It is read as Long, so the text "1950" converts
    ''' to 1950.
    ''' </summary>
    Public Property Dead_BirthYear() As Object Implements IGardetro_Death.Dead_BirthYear
        Get
            If Dead_BirthYear_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_BirthYear, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_BirthYear = Value
        End Set
    End Property


    Public ReadOnly Property Dead_BirthPlace_IsNull() As Boolean Implements IGardetro_Death.Dead_BirthPlace_IsNull
        Get
            Return _Dead_BirthPlace Is Nothing
        End Get
    End Property
    Private _Dead_BirthPlace As Object
    ''' <summary>
    ''' Free text; SelectStatement joins no lookup table for it.
    ''' </summary>
    Public Property Dead_BirthPlace() As Object Implements IGardetro_Death.Dead_BirthPlace
        Get
            If Dead_BirthPlace_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_BirthPlace, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_BirthPlace = Value
        End Set
    End Property


    Public ReadOnly Property Dead_ThriskID_IsNull() As Boolean Implements IGardetro_Death.Dead_ThriskID_IsNull
        Get
            Return _Dead_ThriskID Is Nothing
        End Get
    End Property
    Private _Dead_ThriskID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListThrisk as T5, on the column named by
    ''' Tables_Var.ThriskID. That row's description is the source for Dead_ThriskDescr.
    ''' </summary>
    Public Property Dead_ThriskID() As Object Implements IGardetro_Death.Dead_ThriskID
        Get
            If Dead_ThriskID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_ThriskID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_ThriskID = Value
        End Set
    End Property

    Public ReadOnly Property Dead_YpikID_IsNull() As Boolean Implements IGardetro_Death.Dead_YpikID_IsNull
        Get
            Return _Dead_YpikID Is Nothing
        End Get
    End Property
    Private _Dead_YpikID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListYpikoot as T6, on the column named by
    ''' Tables_Var.YpikID. That row's description is the source for Dead_YpikDescr.
    ''' </summary>
    Public Property Dead_YpikID() As Object Implements IGardetro_Death.Dead_YpikID
        Get
            If Dead_YpikID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_YpikID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_YpikID = Value
        End Set
    End Property

    Public ReadOnly Property Dead_AddrRoad_IsNull() As Boolean Implements IGardetro_Death.Dead_AddrRoad_IsNull
        Get
            Return _Dead_AddrRoad Is Nothing
        End Get
    End Property
    Private _Dead_AddrRoad As Object
    ''' <summary>
    ''' Each of the Dead_Addr properties holds plain text from T1 and is independent of the matching
    ''' DilD_Addr properties.
    ''' </summary>
    Public Property Dead_AddrRoad() As Object Implements IGardetro_Death.Dead_AddrRoad
        Get
            If Dead_AddrRoad_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_AddrRoad, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_AddrRoad = Value
        End Set
    End Property

    Public ReadOnly Property Dead_AddrNo_IsNull() As Boolean Implements IGardetro_Death.Dead_AddrNo_IsNull
        Get
            Return _Dead_AddrNo Is Nothing
        End Get
    End Property
    Private _Dead_AddrNo As Object
    Public Property Dead_AddrNo() As Object Implements IGardetro_Death.Dead_AddrNo
        Get
            If Dead_AddrNo_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_AddrNo, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_AddrNo = Value
        End Set
    End Property

    Public ReadOnly Property Dead_AddrCity_IsNull() As Boolean Implements IGardetro_Death.Dead_AddrCity_IsNull
        Get
            Return _Dead_AddrCity Is Nothing
        End Get
    End Property
    Private _Dead_AddrCity As Object
    Public Property Dead_AddrCity() As Object Implements IGardetro_Death.Dead_AddrCity
        Get
            If Dead_AddrCity_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_AddrCity, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_AddrCity = Value
        End Set
    End Property

    Public ReadOnly Property Dead_AddrNomos_IsNull() As Boolean Implements IGardetro_Death.Dead_AddrNomos_IsNull
        Get
            Return _Dead_AddrNomos Is Nothing
        End Get
    End Property
    Private _Dead_AddrNomos As Object
    Public Property Dead_AddrNomos() As Object Implements IGardetro_Death.Dead_AddrNomos
        Get
            If Dead_AddrNomos_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_AddrNomos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_AddrNomos = Value
        End Set
    End Property

    Public ReadOnly Property Dead_AddrCountry_IsNull() As Boolean Implements IGardetro_Death.Dead_AddrCountry_IsNull
        Get
            Return _Dead_AddrCountry Is Nothing
        End Get
    End Property
    Private _Dead_AddrCountry As Object
    Public Property Dead_AddrCountry() As Object Implements IGardetro_Death.Dead_AddrCountry
        Get
            If Dead_AddrCountry_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_AddrCountry, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_AddrCountry = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Dim_OTA_Pre_IsNull() As Boolean Implements IGardetro_Death.Dead_Dim_OTA_Pre_IsNull
        Get
            Return _Dead_Dim_OTA_Pre Is Nothing
        End Get
    End Property
    Private _Dead_Dim_OTA_Pre As Object
    ''' <summary>
    ''' Text; SelectStatement joins no lookup table for it.
    ''' </summary>
    Public Property Dead_Dim_OTA_Pre() As Object Implements IGardetro_Death.Dead_Dim_OTA_Pre
        Get
            If Dead_Dim_OTA_Pre_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Dim_OTA_Pre, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Dim_OTA_Pre = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Dim_OtaID_IsNull() As Boolean Implements IGardetro_Death.Dead_Dim_OtaID_IsNull
        Get
            Return _Dead_Dim_OtaID Is Nothing
        End Get
    End Property
    Private _Dead_Dim_OtaID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListOta as T7, and the description comes back
    ''' as Dead_Dim_OtaDescr. A second OTA key, Dead_Dim_OtaKALID, is joined separately as T15, so
    ''' the two can point at different rows.
    ''' </summary>
    Public Property Dead_Dim_OtaID() As Object Implements IGardetro_Death.Dead_Dim_OtaID
        Get
            If Dead_Dim_OtaID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Dim_OtaID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Dim_OtaID = Value
        End Set
    End Property

    Public ReadOnly Property Dead_Dim_DDID_IsNull() As Boolean Implements IGardetro_Death.Dead_Dim_DDID_IsNull
        Get
            Return _Dead_Dim_DDID Is Nothing
        End Get
    End Property
    Private _Dead_Dim_DDID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListDD as T8, and the description comes back as
    ''' Dead_Dim_DDDescr. Nothing checks that it belongs to the OTA chosen in Dead_Dim_OtaID.
    ''' </summary>
    Public Property Dead_Dim_DDID() As Object Implements IGardetro_Death.Dead_Dim_DDID
        Get
            If Dead_Dim_DDID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Dim_DDID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Dim_DDID = Value
        End Set
    End Property

    Public ReadOnly Property Dead_Dim_No_IsNull() As Boolean Implements IGardetro_Death.Dead_Dim_No_IsNull
        Get
            Return _Dead_Dim_No Is Nothing
        End Get
    End Property
    Private _Dead_Dim_No As Object
    ''' <summary>
    ''' Read as String, so a stored number returns as its text, and leading zeros survive only when
    ''' stored as text.
    ''' </summary>
    Public Property Dead_Dim_No() As Object Implements IGardetro_Death.Dead_Dim_No
        Get
            If Dead_Dim_No_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Dim_No, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Dim_No = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Mar_OTA_Pre_IsNull() As Boolean Implements IGardetro_Death.Dead_Mar_OTA_Pre_IsNull
        Get
            Return _Dead_Mar_OTA_Pre Is Nothing
        End Get
    End Property
    Private _Dead_Mar_OTA_Pre As Object
    ''' <summary>
    ''' Text; SelectStatement joins no lookup table for it, unlike the two IDs that follow.
    ''' </summary>
    Public Property Dead_Mar_OTA_Pre() As Object Implements IGardetro_Death.Dead_Mar_OTA_Pre
        Get
            If Dead_Mar_OTA_Pre_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_OTA_Pre, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_OTA_Pre = Value
        End Set
    End Property

    Public ReadOnly Property Dead_Mar_OtaID_IsNull() As Boolean Implements IGardetro_Death.Dead_Mar_OtaID_IsNull
        Get
            Return _Dead_Mar_OtaID Is Nothing
        End Get
    End Property
    Private _Dead_Mar_OtaID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListOta as T9, and the description comes back
    ''' as Dead_Mar_OtaDescr. Its counterpart Dead_Mar_OtaKALID joins separately as T16.
    ''' </summary>
    Public Property Dead_Mar_OtaID() As Object Implements IGardetro_Death.Dead_Mar_OtaID
        Get
            If Dead_Mar_OtaID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_OtaID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_OtaID = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Mar_DDID_IsNull() As Boolean Implements IGardetro_Death.Dead_Mar_DDID_IsNull
        Get
            Return _Dead_Mar_DDID Is Nothing
        End Get
    End Property
    Private _Dead_Mar_DDID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListDD as T10, and the description comes back
    ''' as Dead_Mar_DDDescr.
    ''' </summary>
    Public Property Dead_Mar_DDID() As Object Implements IGardetro_Death.Dead_Mar_DDID
        Get
            If Dead_Mar_DDID_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_DDID, Long)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_DDID = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Mar_No_IsNull() As Boolean Implements IGardetro_Death.Dead_Mar_No_IsNull
        Get
            Return _Dead_Mar_No Is Nothing
        End Get
    End Property
    Private _Dead_Mar_No As Object
    ''' <summary>
    ''' Read as String, like Dead_Dim_No, so numeric input comes back as text.
    ''' </summary>
    Public Property Dead_Mar_No() As Object Implements IGardetro_Death.Dead_Mar_No
        Get
            If Dead_Mar_No_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_No, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_No = Value
        End Set
    End Property

    Public ReadOnly Property DFA_FName_IsNull() As Boolean Implements IGardetro_Death.DFA_FName_IsNull
        Get
            Return _DFA_FName Is Nothing
        End Get
    End Property
    Private _DFA_FName As Object
    Public Property DFA_FName() As Object Implements IGardetro_Death.DFA_FName
        Get
            If DFA_FName_IsNull Then
                Return Nothing
            Else
                Return CType(_DFA_FName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DFA_FName = Value
        End Set
    End Property


    Public ReadOnly Property DFA_LName_IsNull() As Boolean Implements IGardetro_Death.DFA_LName_IsNull
        Get
            Return _DFA_LName Is Nothing
        End Get
    End Property
    Private _DFA_LName As Object
    Public Property DFA_LName() As Object Implements IGardetro_Death.DFA_LName
        Get
            If DFA_LName_IsNull Then
                Return Nothing
            Else
                Return CType(_DFA_LName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DFA_LName = Value
        End Set
    End Property

    Public ReadOnly Property DMA_FName_IsNull() As Boolean Implements IGardetro_Death.DMA_FName_IsNull
        Get
            Return _DMA_FName Is Nothing
        End Get
    End Property
    Private _DMA_FName As Object
    Public Property DMA_FName() As Object Implements IGardetro_Death.DMA_FName
        Get
            If DMA_FName_IsNull Then
                Return Nothing
            Else
                Return CType(_DMA_FName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DMA_FName = Value
        End Set
    End Property

    Public ReadOnly Property DMA_LNAme_IsNull() As Boolean Implements IGardetro_Death.DMA_LNAme_IsNull
        Get
            Return _DMA_LNAme Is Nothing
        End Get
    End Property
    Private _DMA_LNAme As Object
    ''' <summary>
    ''' Spelled DMA_LNAme here, in the interface and in the SelectStatement column alike, so a
    ''' rename has to change all three together.
    ''' </summary>
    Public Property DMA_LNAme() As Object Implements IGardetro_Death.DMA_LNAme
        Get
            If DMA_LNAme_IsNull Then
                Return Nothing
            Else
                Return CType(_DMA_LNAme, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DMA_LNAme = Value
        End Set
    End Property


    Public ReadOnly Property DSyz_FName_IsNull() As Boolean Implements IGardetro_Death.DSyz_FName_IsNull
        Get
            Return _DSyz_FName Is Nothing
        End Get
    End Property
    Private _DSyz_FName As Object
    Public Property DSyz_FName() As Object Implements IGardetro_Death.DSyz_FName
        Get
            If DSyz_FName_IsNull Then
                Return Nothing
            Else
                Return CType(_DSyz_FName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DSyz_FName = Value
        End Set
    End Property


    Public ReadOnly Property DSyz_LName_IsNull() As Boolean Implements IGardetro_Death.DSyz_LName_IsNull
        Get
            Return _DSyz_LName Is Nothing
        End Get
    End Property
    Private _DSyz_LName As Object
    Public Property DSyz_LName() As Object Implements IGardetro_Death.DSyz_LName
        Get
            If DSyz_LName_IsNull Then
                Return Nothing
            Else
                Return CType(_DSyz_LName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DSyz_LName = Value
        End Set
    End Property


    Public ReadOnly Property DSyz_Genos_IsNull() As Boolean Implements IGardetro_Death.DSyz_Genos_IsNull
        Get
            Return _DSyz_Genos Is Nothing
        End Get
    End Property
    Private _DSyz_Genos As Object
    ''' <summary>
    ''' Text as stored, with no link to Dead_Genos.
    ''' </summary>
    Public Property DSyz_Genos() As Object Implements IGardetro_Death.DSyz_Genos
        Get
            If DSyz_Genos_IsNull Then
                Return Nothing
            Else
                Return CType(_DSyz_Genos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DSyz_Genos = Value
        End Set
    End Property


    Public ReadOnly Property Death_Place_IsNull() As Boolean Implements IGardetro_Death.Death_Place_IsNull
        Get
            Return _Death_Place Is Nothing
        End Get
    End Property
    Private _Death_Place As Object
    ''' <summary>
    ''' Free text from T1. It is kept apart from Stat_Death_Place further down, and nothing here
    ''' keeps the two in step.
    ''' </summary>
    Public Property Death_Place() As Object Implements IGardetro_Death.Death_Place
        Get
            If Death_Place_IsNull Then
                Return Nothing
            Else
                Return CType(_Death_Place, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Death_Place = Value
        End Set
    End Property


    Public ReadOnly Property Death_PlaceSpec_IsNull() As Boolean Implements IGardetro_Death.Death_PlaceSpec_IsNull
        Get
            Return _Death_PlaceSpec Is Nothing
        End Get
    End Property
    Private _Death_PlaceSpec As Object
    Public Property Death_PlaceSpec() As Object Implements IGardetro_Death.Death_PlaceSpec
        Get
            If Death_PlaceSpec_IsNull Then
                Return Nothing
            Else
                Return CType(_Death_PlaceSpec, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Death_PlaceSpec = Value
        End Set
    End Property


    Public ReadOnly Property Death_Date_IsNull() As Boolean Implements IGardetro_Death.Death_Date_IsNull
        Get
            Return _Death_Date Is Nothing
        End Get
    End Property
    Private _Death_Date As Object
    ''' <summary>
    ''' Date conversion as for DilD_Date. Nothing compares it with Dead_BirthDate, so a death date
    ''' before the birth date is not rejected here.
    ''' </summary>
    Public Property Death_Date() As Object Implements IGardetro_Death.Death_Date
        Get
            If Death_Date_IsNull Then
                Return Nothing
            Else
                Return CType(_Death_Date, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _Death_Date = Value
        End Set
    End Property

    Public ReadOnly Property Death_Time_IsNull() As Boolean Implements IGardetro_Death.Death_Time_IsNull
        Get
            Return _Death_Time Is Nothing
        End Get
    End Property
    Private _Death_Time As Object
    ''' <summary>
    ''' Held as a full Date, so the getter returns any date part stored with the time. It is kept
    ''' apart from Death_Date.
    ''' </summary>
    Public Property Death_Time() As Object Implements IGardetro_Death.Death_Time
        Get
            If Death_Time_IsNull Then
                Return Nothing
            Else
                Return CType(_Death_Time, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _Death_Time = Value
        End Set
    End Property

    Public ReadOnly Property Death_Cause_IsNull() As Boolean Implements IGardetro_Death.Death_Cause_IsNull
        Get
            Return _Death_Cause Is Nothing
        End Get
    End Property
    Private _Death_Cause As Object
    ''' <summary>
    ''' Returned as free text, with no length limit or conversion beyond CType to String.
    ''' </summary>
    Public Property Death_Cause() As Object Implements IGardetro_Death.Death_Cause
        Get
            If Death_Cause_IsNull Then
                Return Nothing
            Else
                Return CType(_Death_Cause, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Death_Cause = Value
        End Set
    End Property


    Public ReadOnly Property DD_Name_IsNull() As Boolean Implements IGardetro_Death.DD_Name_IsNull
        Get
            Return _DD_Name Is Nothing
        End Get
    End Property
    Private _DD_Name As Object
    Public Property DD_Name() As Object Implements IGardetro_Death.DD_Name
        Get
            If DD_Name_IsNull Then
                Return Nothing
            Else
                Return CType(_DD_Name, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DD_Name = Value
        End Set
    End Property


    Public ReadOnly Property DD_Location_IsNull() As Boolean Implements IGardetro_Death.DD_Location_IsNull
        Get
            Return _DD_Location Is Nothing
        End Get
    End Property
    Private _DD_Location As Object
    Public Property DD_Location() As Object Implements IGardetro_Death.DD_Location
        Get
            If DD_Location_IsNull Then
                Return Nothing
            Else
                Return CType(_DD_Location, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DD_Location = Value
        End Set
    End Property

    Public ReadOnly Property DD_CertDate_IsNull() As Boolean Implements IGardetro_Death.DD_CertDate_IsNull
        Get
            Return _DD_CertDate Is Nothing
        End Get
    End Property
    Private _DD_CertDate As Object
    ''' <summary>
    ''' Date conversion as for DilD_Date. A non-date string fails only when this property is read.
    ''' </summary>
    Public Property DD_CertDate() As Object Implements IGardetro_Death.DD_CertDate
        Get
            If DD_CertDate_IsNull Then
                Return Nothing
            Else
                Return CType(_DD_CertDate, Date)
            End If
        End Get
        Set(ByVal Value As Object)
            _DD_CertDate = Value
        End Set
    End Property

    Public ReadOnly Property Death_Comments_IsNull() As Boolean Implements IGardetro_Death.Death_Comments_IsNull
        Get
            Return _Death_Comments Is Nothing
        End Get
    End Property
    Private _Death_Comments As Object
    Public Property Death_Comments() As Object Implements IGardetro_Death.Death_Comments
        Get
            If Death_Comments_IsNull Then
                Return Nothing
            Else
                Return CType(_Death_Comments, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Death_Comments = Value
        End Set
    End Property


    Public ReadOnly Property LixiarxosName_IsNull() As Boolean Implements IGardetro_Death.LixiarxosName_IsNull
        Get
            Return _LixiarxosName Is Nothing
        End Get
    End Property
    Private _LixiarxosName As Object
    Public Property LixiarxosName() As Object Implements IGardetro_Death.LixiarxosName
        Get
            If LixiarxosName_IsNull Then
                Return Nothing
            Else
                ' This comes from the T2 join. It is null when LixiarxosID is empty or matches
                ' no Gardetro_Lixiarxos row.
                Return CType(_LixiarxosName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _LixiarxosName = Value
        End Set
    End Property


    Public ReadOnly Property DilD_EpagDescr_IsNull() As Boolean Implements IGardetro_Death.DilD_EpagDescr_IsNull
        Get
            Return _DilD_EpagDescr Is Nothing
        End Get
    End Property
    Private _DilD_EpagDescr As Object
    ''' <summary>
    ''' Holds the T3 description aliased DilD_EpagDescr. It is a copy, not a live lookup: changing
    ''' DilD_EpagID on an instance does not change it, and it only changes when assigned.
    ''' </summary>
    Public Property DilD_EpagDescr() As Object Implements IGardetro_Death.DilD_EpagDescr
        Get
            If DilD_EpagDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_DilD_EpagDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _DilD_EpagDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_EpagDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_EpagDescr_IsNull
        Get
            Return _Dead_EpagDescr Is Nothing
        End Get
    End Property
    Private _Dead_EpagDescr As Object
    ''' <summary>
    ''' Holds the T4 description aliased Dead_EpagDescr. Like every description property, it is not
    ''' recomputed when its key property changes.
    ''' </summary>
    Public Property Dead_EpagDescr() As Object Implements IGardetro_Death.Dead_EpagDescr
        Get
            If Dead_EpagDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_EpagDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_EpagDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_ThriskDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_ThriskDescr_IsNull
        Get
            Return _Dead_ThriskDescr Is Nothing
        End Get
    End Property
    Private _Dead_ThriskDescr As Object
    ''' <summary>
    ''' SelectStatement returns this value from T5 under the column name held in
    ''' Tables_Var.ThriskDescr, without an alias. Its result column name therefore depends on that
    ''' setting and need not equal Dead_ThriskDescr.
    ''' </summary>
    Public Property Dead_ThriskDescr() As Object Implements IGardetro_Death.Dead_ThriskDescr
        Get
            If Dead_ThriskDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_ThriskDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_ThriskDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_YpikDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_YpikDescr_IsNull
        Get
            Return _Dead_YpikDescr Is Nothing
        End Get
    End Property
    Private _Dead_YpikDescr As Object
    ''' <summary>
    ''' SelectStatement returns this value from T6 under the column name held in
    ''' Tables_Var.YpikDescr, without an alias, so the result column name need not equal
    ''' Dead_YpikDescr.
    ''' </summary>
    Public Property Dead_YpikDescr() As Object Implements IGardetro_Death.Dead_YpikDescr
        Get
            If Dead_YpikDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_YpikDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_YpikDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Dim_OtaDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_Dim_OtaDescr_IsNull
        Get
            Return _Dead_Dim_OtaDescr Is Nothing
        End Get
    End Property
    Private _Dead_Dim_OtaDescr As Object
    ''' <summary>
    ''' Holds the T7 description aliased Dead_Dim_OtaDescr. It is null in the query result when
    ''' Dead_Dim_OtaID is empty or unmatched.
    ''' </summary>
    Public Property Dead_Dim_OtaDescr() As Object Implements IGardetro_Death.Dead_Dim_OtaDescr
        Get
            If Dead_Dim_OtaDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Dim_OtaDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Dim_OtaDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Dim_DDDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_Dim_DDDescr_IsNull
        Get
            Return _Dead_Dim_DDDescr Is Nothing
        End Get
    End Property
    Private _Dead_Dim_DDDescr As Object
    ''' <summary>
    ''' Holds the T8 description aliased Dead_Dim_DDDescr. It is null in the query result when
    ''' Dead_Dim_DDID is empty or unmatched.
    ''' </summary>
    Public Property Dead_Dim_DDDescr() As Object Implements IGardetro_Death.Dead_Dim_DDDescr
        Get
            If Dead_Dim_DDDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Dim_DDDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Dim_DDDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Mar_OtaDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_Mar_OtaDescr_IsNull
        Get
            Return _Dead_Mar_OtaDescr Is Nothing
        End Get
    End Property
    Private _Dead_Mar_OtaDescr As Object
    ''' <summary>
    ''' Holds the T9 description aliased Dead_Mar_OtaDescr.
    ''' </summary>
    Public Property Dead_Mar_OtaDescr() As Object Implements IGardetro_Death.Dead_Mar_OtaDescr
        Get
            If Dead_Mar_OtaDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_OtaDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_OtaDescr = Value
        End Set
    End Property


    Public ReadOnly Property Dead_Mar_DDDescr_IsNull() As Boolean Implements IGardetro_Death.Dead_Mar_DDDescr_IsNull
        Get
            Return _Dead_Mar_DDDescr Is Nothing
        End Get
    End Property
    Private _Dead_Mar_DDDescr As Object
    ''' <summary>
    ''' Holds the T10 description aliased Dead_Mar_DDDescr.
    ''' </summary>
    Public Property Dead_Mar_DDDescr() As Object Implements IGardetro_Death.Dead_Mar_DDDescr
        Get
            If Dead_Mar_DDDescr_IsNull Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_DDDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_DDDescr = Value
        End Set
    End Property


    ''' <summary>
    ''' From here to the end of the region, no property has an _IsNull companion, so callers test
    ''' the returned value for Nothing instead. The later backing fields use the f_ prefix rather
    ''' than an underscore.
    ''' </summary>
    Private _Dead_Mar_Etos As Object
    ''' <summary>
    ''' Read as String, so a stored number comes back as text: the Integer 5 returns "5". This
    ''' getter has no Try block, so a stored DBNull.Value throws InvalidCastException.
    ''' </summary>
    Public Property Dead_Mar_Etos() As Object Implements IGardetro_Death.Dead_Mar_Etos
        Get
            If _Dead_Mar_Etos Is Nothing Then
                Return Nothing
            Else
                Return CType(_Dead_Mar_Etos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Dead_Mar_Etos = Value
        End Set
    End Property

    Private f_Stat_Death_DDDescr As Object
    ''' <summary>
    ''' Holds the T14 description aliased Stat_Death_DDDescr. It has no Try block, so it throws on
    ''' DBNull, unlike the ID beside it.
    ''' </summary>
    Public Property Stat_Death_DDDescr() As Object Implements IGardetro_Death.Stat_Death_DDDescr
        Get
            If f_Stat_Death_DDDescr Is Nothing Then
                Return Nothing
            Else
                Return CType(f_Stat_Death_DDDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_DDDescr = Value
        End Set
    End Property

    Private f_Stat_Death_DDID As Object
    ''' <summary>
    ''' Converted to Integer rather than Long, so its range is much smaller than the Long keys
    ''' above.
    ''' </summary>
    Public Property Stat_Death_DDID() As Object Implements IGardetro_Death.Stat_Death_DDID
        Get
            ' Any conversion failure is caught and turned into Nothing. That covers DBNull,
            ' non-numeric text, and a value above 2,147,483,647: a stored Long 3000000000
            ' overflows Integer and reads back as Nothing. An invalid value therefore looks
            ' exactly like an unset one.
            Try
                If f_Stat_Death_DDID Is Nothing Then
                    Return Nothing
                Else
                    ' CType to Integer rounds fractional values to even, so 2.5 gives 2 and 3.5
                    ' gives 4.
                    Return CType(f_Stat_Death_DDID, Integer)
                End If
            Catch ex As Exception
                ' The exception is neither logged nor rethrown, so the caller sees only the
                ' Nothing result.
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_DDID = Value
        End Set
    End Property

    Private f_Stat_Death_OtaDescr As Object
    ''' <summary>
    ''' Holds the T13 description aliased Stat_Death_OtaDescr. It has no Try block, so a
    ''' DBNull.Value throws on read.
    ''' </summary>
    Public Property Stat_Death_OtaDescr() As Object Implements IGardetro_Death.Stat_Death_OtaDescr
        Get
            If f_Stat_Death_OtaDescr Is Nothing Then
                Return Nothing
            Else
                Return CType(f_Stat_Death_OtaDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_OtaDescr = Value
        End Set
    End Property

    Private f_Stat_Death_OTAID As Object
    ''' <summary>
    ''' SelectStatement names this column Stat_Death_OtaID and joins it to Tables_Var.ListOta as
    ''' T13. The property name differs from the column only in letter case.
    ''' </summary>
    Public Property Stat_Death_OTAID() As Object Implements IGardetro_Death.Stat_Death_OTAID
        Get
            Try
                If f_Stat_Death_OTAID Is Nothing Then
                    Return Nothing
                Else
                    ' Integer conversion inside Try, as for Stat_Death_DDID, so overflow or bad
                    ' text returns Nothing.
                    Return CType(f_Stat_Death_OTAID, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_OTAID = Value
        End Set
    End Property

    Private f_Stat_Death_Place As Object
    ''' <summary>
    ''' Text without a Try block, so DBNull throws. It is stored separately from Death_Place.
    ''' </summary>
    Public Property Stat_Death_Place() As Object Implements IGardetro_Death.Stat_Death_Place
        Get
            If f_Stat_Death_Place Is Nothing Then
                Return Nothing
            Else
                Return CType(f_Stat_Death_Place, String)
            End If
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_Place = Value
        End Set
    End Property

    Private f_Stat_Syz_Age As Object
    ''' <summary>
    ''' Read as Integer inside Try, whereas DilD_Age is read as Long without one. A bad value here
    ''' returns Nothing, where DilD_Age would throw.
    ''' </summary>
    Public Property Stat_Syz_Age() As Object Implements IGardetro_Death.Stat_Syz_Age
        Get
            Try
                If f_Stat_Syz_Age Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Stat_Syz_Age, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Stat_Syz_Age = Value
        End Set
    End Property

    Private f_DilD_Grafeio As Object
    ''' <summary>
    ''' Text as stored. There is no Try block, so a DBNull.Value throws on read.
    ''' </summary>
    Public Property DilD_Grafeio() As Object Implements IGardetro_Death.DilD_Grafeio
        Get
            If f_DilD_Grafeio Is Nothing Then
                Return Nothing
            Else
                Return CType(f_DilD_Grafeio, String)
            End If
        End Get
        Set(ByVal Value As Object)
            f_DilD_Grafeio = Value
        End Set
    End Property

    Private f_DilD_Grafeio_Phone As Object
    ''' <summary>
    ''' Kept as text, so a leading plus sign or leading zeros survive only if the value was stored
    ''' as a string. A stored number loses them.
    ''' </summary>
    Public Property DilD_Grafeio_Phone() As Object Implements IGardetro_Death.DilD_Grafeio_Phone
        Get
            If f_DilD_Grafeio_Phone Is Nothing Then
                Return Nothing
            Else
                Return CType(f_DilD_Grafeio_Phone, String)
            End If
        End Get
        Set(ByVal Value As Object)
            f_DilD_Grafeio_Phone = Value
        End Set
    End Property


    Private f_Stat_Death_Certification As Object
    ''' <summary>
    ''' Integer conversion inside Try. A stored Boolean True reads back as -1 and False as 0,
    ''' following Visual Basic conversion, while anything unconvertible reads as Nothing.
    ''' </summary>
    Public Property Stat_Death_Certification() As Object Implements IGardetro_Death.Stat_Death_Certification
        Get
            Try
                If f_Stat_Death_Certification Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Stat_Death_Certification, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_Certification = Value
        End Set
    End Property


    Private f_Dead_Dim_OtaKALID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListOta as T15. It is separate from
    ''' Dead_Dim_OtaID, which joins the same lookup table as T7.
    ''' </summary>
    Public Property Dead_Dim_OtaKALID() As Object Implements IGardetro_Death.Dead_Dim_OtaKALID
        Get
            Try
                If f_Dead_Dim_OtaKALID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Dead_Dim_OtaKALID, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dead_Dim_OtaKALID = Value
        End Set
    End Property

    Private f_Dead_Dim_OtaKALID_Descr As Object
    ''' <summary>
    ''' Holds the T15 description aliased Dead_Dim_OtaKALID_Descr. Unlike Dead_Dim_OtaDescr, the
    ''' String conversion sits inside Try, so a stored DBNull.Value returns Nothing instead of
    ''' throwing.
    ''' </summary>
    Public Property Dead_Dim_OtaKALID_Descr() As Object Implements IGardetro_Death.Dead_Dim_OtaKALID_Descr
        Get
            Try
                If f_Dead_Dim_OtaKALID_Descr Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Dead_Dim_OtaKALID_Descr, String)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dead_Dim_OtaKALID_Descr = Value
        End Set
    End Property

    Private f_Dead_Mar_OtaKALID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListOta as T16, independently of Dead_Mar_OtaID
    ''' on T9. The conversion is Integer inside Try.
    ''' </summary>
    Public Property Dead_Mar_OtaKALID() As Object Implements IGardetro_Death.Dead_Mar_OtaKALID
        Get
            Try
                If f_Dead_Mar_OtaKALID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Dead_Mar_OtaKALID, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dead_Mar_OtaKALID = Value
        End Set
    End Property

    Private f_Dead_Mar_OtaKALID_Descr As Object
    ''' <summary>
    ''' Holds the T16 description aliased Dead_Mar_OtaKALID_Descr. Conversion failures return
    ''' Nothing.
    ''' </summary>
    Public Property Dead_Mar_OtaKALID_Descr() As Object Implements IGardetro_Death.Dead_Mar_OtaKALID_Descr
        Get
            Try
                If f_Dead_Mar_OtaKALID_Descr Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Dead_Mar_OtaKALID_Descr, String)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dead_Mar_OtaKALID_Descr = Value
        End Set
    End Property


    Private f_Stat_Death_OtaKALID As Object
    ''' <summary>
    ''' SelectStatement joins this key to Tables_Var.ListOta as T17, independently of
    ''' Stat_Death_OtaID on T13.
    ''' </summary>
    Public Property Stat_Death_OtaKALID() As Object Implements IGardetro_Death.Stat_Death_OtaKALID
        Get
            Try
                If f_Stat_Death_OtaKALID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Stat_Death_OtaKALID, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_OtaKALID = Value
        End Set
    End Property

    Private f_Stat_Death_OtaKALID_Descr As Object
    ''' <summary>
    ''' Holds the T17 description aliased Stat_Death_OtaKALID_Descr. Its Try block makes DBNull or
    ''' any other failed conversion read as Nothing.
    ''' </summary>
    Public Property Stat_Death_OtaKALID_Descr() As Object Implements IGardetro_Death.Stat_Death_OtaKALID_Descr
        Get
            Try
                If f_Stat_Death_OtaKALID_Descr Is Nothing Then
                    Return Nothing
                Else
                    Return CType(f_Stat_Death_OtaKALID_Descr, String)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Stat_Death_OtaKALID_Descr = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Assigns Nothing to the properties through their setters. Object fields already start as
    ''' Nothing, so a new instance has every value unset and every _IsNull reporting True.
    ''' OTA_DDDescr is not in the list but starts as Nothing all the same, and Table_Name keeps its
    ''' initializer value.
    ''' </summary>
    Public Sub New()
        ' The setters only store their argument and have no side effects, so the order of these
        ' assignments does not change the result.
        DeathID = Nothing
        ID_Etos = Nothing
        ID_Tomos = Nothing
        ID_ArTomos = Nothing
        ID_OTADD_ID = Nothing
        LixiarxeioAddress = Nothing
        LixiarxosID = Nothing
        DilD_Date = Nothing
        DilD_Time = Nothing
        D_ArProtokGardetro = Nothing
        DilD_LName = Nothing
        DilD_FName = Nothing
        DilD_EpagID = Nothing
        DilD_Age = Nothing
        DilD_Sex = Nothing
        DilD_ADT = Nothing
        DilD_ADT_Ekdosi = Nothing
        DilD_ADT_Date = Nothing
        DilD_AddrRoad = Nothing
        DilD_AddrNo = Nothing
        DilD_AddrCity = Nothing
        DilD_AddrNomos = Nothing
        DilD_AddrCountry = Nothing
        Dead_Lname = Nothing
        Dead_Fname = Nothing
        Dead_Sex = Nothing
        Dead_Genos = Nothing
        Dead_EpagID = Nothing
        Dead_MarStatus = Nothing
        Dead_BirthDate = Nothing
        Dead_BirthYear = Nothing
        Dead_BirthPlace = Nothing
        Dead_ThriskID = Nothing
        Dead_YpikID = Nothing
        Dead_AddrRoad = Nothing
        Dead_AddrNo = Nothing
        Dead_AddrCity = Nothing
        Dead_AddrNomos = Nothing
        Dead_AddrCountry = Nothing
        Dead_Dim_OTA_Pre = Nothing
        Dead_Dim_OtaID = Nothing
        Dead_Dim_DDID = Nothing
        Dead_Dim_No = Nothing
        Dead_Mar_OTA_Pre = Nothing
        Dead_Mar_OtaID = Nothing
        Dead_Mar_DDID = Nothing
        Dead_Mar_No = Nothing
        DFA_FName = Nothing
        DFA_LName = Nothing
        DMA_FName = Nothing
        DMA_LNAme = Nothing
        DSyz_FName = Nothing
        DSyz_LName = Nothing
        DSyz_Genos = Nothing
        Death_Place = Nothing
        Death_PlaceSpec = Nothing
        Death_Date = Nothing
        Death_Time = Nothing
        Death_Cause = Nothing
        DD_Name = Nothing
        DD_Location = Nothing
        DD_CertDate = Nothing
        Death_Comments = Nothing
        Dead_Mar_Etos = Nothing
        Stat_Death_DDID = Nothing
        Stat_Death_OTAID = Nothing
        Stat_Death_Place = Nothing
        Stat_Syz_Age = Nothing
        DilD_Grafeio = Nothing
        DilD_Grafeio_Phone = Nothing
        Stat_Death_Certification = Nothing
        ' The looked-up descriptions are reset as well, so a new instance carries no description
        ' until one is assigned.
        LixiarxosName = Nothing
        DilD_EpagDescr = Nothing
        Dead_EpagDescr = Nothing
        Dead_ThriskDescr = Nothing
        Dead_YpikDescr = Nothing
        Dead_Dim_OtaDescr = Nothing
        Dead_Dim_DDDescr = Nothing
        Dead_Mar_OtaDescr = Nothing
        Dead_Mar_DDDescr = Nothing
        Stat_Death_DDDescr = Nothing
        Stat_Death_OtaDescr = Nothing
        Dead_Dim_OtaKALID = Nothing
        Dead_Mar_OtaKALID = Nothing
        Stat_Death_OtaKALID = Nothing
        Dead_Dim_OtaKALID_Descr = Nothing
        Dead_Mar_OtaKALID_Descr = Nothing
        Stat_Death_OtaKALID_Descr = Nothing
    End Sub

End Class
