Imports SelroTo.Interfaces

''' <summary>
''' Serializable record for one Gardetro_SS row together with the descriptions joined from lookup tables.
''' Every value is held as Object. Setters store whatever they are given. Getters convert on each
''' read to Long, Integer, String or Date, and return Nothing when nothing is stored. The two
''' OtaKALID getters return Integer instead of Long.
''' </summary>
<Serializable()> _
Public Class Gardetro_SS
    Implements IGardetro_SS

    ''' <summary>
    ''' Same name as the table SelectStatement reads from, FROM Gardetro_SS as T1. This is a public
    ''' instance field, not a constant, so each instance carries its own copy and any caller can
    ''' reassign it.
    ''' </summary>
    Public Table_Name As String = "Gardetro_SS"

    ''' <summary>
    ''' Fields from f_SSID to f_SS_Comment, plus the two OtaKALID IDs, match T1 columns in
    ''' SelectStatement. The fields from f_M_ThriskDescr on, other than those two IDs, hold columns
    ''' from the joined lookups. Each field is typed Object so it can hold Nothing, DBNull.Value or
    ''' a raw value of any type until a getter converts it.
    ''' </summary>
    Private f_SSID As Object
    ''' <summary>
    ''' Holds T1.ID_Etos, which SelectStatement selects but joins to no lookup, so no description
    ''' field pairs with it. The ID_Etos getter reads it through CLng, so a stored "42" returns the
    ''' Long 42, and a stored Date returns Nothing because CLng does not accept Date values.
    ''' </summary>
    Private f_ID_Etos As Object
    ''' <summary>
    ''' ID_Tomos is read through CStr, unlike ID_Etos and ID_ArTomos beside it. A number stored here
    ''' comes back as text, so 15 reads as "15" and an Integer zero as "0". A zero never reads back
    ''' as Nothing.
    ''' </summary>
    Private f_ID_Tomos As Object
    Private f_ID_ArTomos As Object
    ''' <summary>
    ''' Join key for Torlafen_DD aliased D1 on DDID. The matching DDDescr is stored in
    ''' f_ID_OTADD_Descr. The setter writes only this field, so changing the ID on an instance
    ''' leaves ID_OTADD_Descr with whatever text it held before.
    ''' </summary>
    Private f_ID_OTADD_ID As Object
    ''' <summary>
    ''' A T1 text column with no join. LixiarxosName comes separately from Gardetro_Lixiarxos
    ''' through LixiarxosID, so setting one of these two on an instance never changes the other.
    ''' </summary>
    Private f_LixiarxeioAddress As Object
    ''' <summary>
    ''' Join key for Gardetro_Lixiarxos aliased L. T1 and L both have a LixiarxosID column, but the
    ''' select list names only T1.LixiarxosID and L.LixiarxosName, so each result row has one column
    ''' called LixiarxosID.
    ''' </summary>
    Private f_LixiarxosID As Object
    ''' <summary>
    ''' DilSS_Date and DilSS_Time are separate T1 columns held in separate fields, and nothing in
    ''' this class combines them. A caller who needs a single moment must add the TimeOfDay of
    ''' DilSS_Time to the Date part of DilSS_Date.
    ''' </summary>
    Private f_DilSS_Date As Object
    Private f_DilSS_Time As Object
    Private f_SS_Location As Object
    Private f_SS_SPraxi As Object
    ''' <summary>
    ''' SS_Date, DilSS_Date, Div_Date and Div_DilDate are independent date fields. The class never
    ''' compares or orders them, so any rule between them has to be kept by the code that fills
    ''' them.
    ''' </summary>
    Private f_SS_Date As Object
    Private f_SST_Edra As Object
    Private f_SST_FName As Object
    Private f_SST_LName As Object
    Private f_SS_ChildLName As Object
    ''' <summary>
    ''' From here through f_M_ADT_Date, each M_ field has an F_ counterpart below in the same order,
    ''' read with the same conversion. Only the join aliases differ: O1, D2, J1, I1 and H1 serve M,
    ''' and O2, D3, J2, I2 and H2 serve F.
    ''' </summary>
    Private f_M_FName As Object
    Private f_M_LName As Object
    Private f_MF_Name As Object
    Private f_MM_Name As Object
    ''' <summary>
    ''' Join key for ListJobs aliased J1 on JobID, which fills M_EpagDescr. SelectStatement joins
    ''' ListJobs four times, J1 to J4, once for each of the M_, F_, Dil_ and DivD_ Epag IDs.
    ''' </summary>
    Private f_M_EpagID As Object
    ''' <summary>
    ''' Join key for ListThrisk aliased H1 on ThriskID, which fills M_ThriskDescr. ListThrisk is
    ''' also joined four times, H1 to H4, and follows the same four prefixes as the ListJobs joins.
    ''' </summary>
    Private f_M_ThriskID As Object
    ''' <summary>
    ''' Join key for DimListIthag aliased I1 on IthagID, which fills M_YpikDescr. DimListIthag has
    ''' only three aliases, I1 to I3, because the DivD_ group has no Ypik ID column.
    ''' </summary>
    Private f_M_YpikID As Object
    Private f_M_AddrRoad As Object
    ''' <summary>
    ''' Read as text, so a number such as "12A" or "007" comes back exactly as it was stored as a
    ''' String. If it was stored as the Integer 7, CStr gives "7" and any leading zeros are lost
    ''' before the getter runs.
    ''' </summary>
    Private f_M_AddrNo As Object
    Private f_M_AddrCity As Object
    Private f_M_AddrNomos As Object
    Private f_M_AddrCountry As Object
    ''' <summary>
    ''' CDate accepts only Date values and text. A birth date stored as a number, for example a
    ''' Double, throws inside the getter and reads back as Nothing, not as some converted date.
    ''' </summary>
    Private f_M_BirthDate As Object
    Private f_M_BirthPlace As Object
    ''' <summary>
    ''' Read by the property M_Dim_OtaID. It is joined as T1.M_Dim_OTAID to SelroTo aliased O1 on
    ''' OTAID, which fills f_M_Dim_OTADescr. f_M_Dim_OtaKALID joins the same SelroTo key through O3,
    ''' so an instance can hold two SelroTo descriptions under the M_ prefix.
    ''' </summary>
    Private f_M_Dim_OTAID As Object
    ''' <summary>
    ''' Join key for Torlafen_DD aliased D2, which fills M_Dim_DDDescr. D1 and D3 use the same table
    ''' for ID_OTADD_ID and F_Dim_DDID, so three fields can carry the same DDDescr text when their
    ''' IDs match.
    ''' </summary>
    Private f_M_Dim_DDID As Object
    ''' <summary>
    ''' Read as text although it sits among the numeric Dim IDs, and nothing joins on it. A stored 3
    ''' therefore reads back as the String "3", not as a Long.
    ''' </summary>
    Private f_M_Dim_AA As Object
    Private f_M_ADT As Object
    Private f_M_ADT_Ekdosi As Object
    Private f_M_ADT_Date As Object
    Private f_F_FName As Object
    Private f_F_LName As Object
    Private f_FF_Name As Object
    Private f_FM_Name As Object
    ''' <summary>
    ''' Join key for ListJobs aliased J2, which fills F_EpagDescr. It is read with CLng like
    ''' M_EpagID.
    ''' </summary>
    Private f_F_EpagID As Object
    ''' <summary>
    ''' Join key for ListThrisk aliased H2, which fills F_ThriskDescr.
    ''' </summary>
    Private f_F_ThriskID As Object
    ''' <summary>
    ''' Join key for DimListIthag aliased I2, which fills F_YpikDescr.
    ''' </summary>
    Private f_F_YpikID As Object
    Private f_F_AddrRoad As Object
    Private f_F_AddrNo As Object
    Private f_F_AddrCity As Object
    Private f_F_AddrNomos As Object
    Private f_F_AddrCountry As Object
    Private f_F_BirthDate As Object
    Private f_F_BirthPlace As Object
    ''' <summary>
    ''' Read by F_Dim_OtaID and joined to SelroTo aliased O2 on OTAID, which fills f_F_Dim_OTADescr.
    ''' f_F_Dim_OtaKALID reaches the same table through O4.
    ''' </summary>
    Private f_F_Dim_OTAID As Object
    ''' <summary>
    ''' Join key for Torlafen_DD aliased D3, which fills F_Dim_DDDescr.
    ''' </summary>
    Private f_F_Dim_DDID As Object
    Private f_F_Dim_AA As Object
    Private f_F_ADT As Object
    Private f_F_ADT_Ekdosi As Object
    Private f_F_ADT_Date As Object
    ''' <summary>
    ''' The Dil_ group has its own Epag, Thrisk and Ypik IDs, joined through J3, H3 and I3, but no
    ''' Dim IDs. So it gets no SelroTo or Torlafen_DD description, and its address is held only as
    ''' free text parts.
    ''' </summary>
    Private f_Dil_LName As Object
    Private f_Dil_FName As Object
    ''' <summary>
    ''' Read as text. A Boolean stored here reads back as "True" or "False", and a Char reads back
    ''' as a one-character String.
    ''' </summary>
    Private f_Dil_Sex As Object
    Private f_Dil_EpagID As Object
    Private f_Dil_ThriskID As Object
    Private f_Dil_YpikID As Object
    Private f_Dil_ADT As Object
    Private f_Dil_ADT_Ekdosi As Object
    Private f_Dil_ADT_Date As Object
    Private f_Dil_AddrRoad As Object
    Private f_Dil_AddrNo As Object
    Private f_Dil_AddrCity As Object
    Private f_Dil_AddrNomos As Object
    Private f_Dil_AddrCountry As Object
    ''' <summary>
    ''' The DivD_ group keeps its name in one field and its address in one text field, instead of
    ''' the split parts the M_, F_ and Dil_ groups use. Only J4 and H4 join on it.
    ''' </summary>
    Private f_DivD_FullName As Object
    Private f_DivD_EpagID As Object
    Private f_DivD_ThriskID As Object
    Private f_DivD_Address As Object
    Private f_DivD_ADT As Object
    Private f_DivD_ADT_Ekdosi As Object
    Private f_DivD_ADT_Date As Object
    ''' <summary>
    ''' The Div_ fields have no joins. Praxi and Lixiarxeio are read as text, Date and DilDate as
    ''' dates, and Typos as a number.
    ''' </summary>
    Private f_Div_Praxi As Object
    Private f_Div_Lixiarxeio As Object
    Private f_Div_Date As Object
    Private f_Div_Typos As Object
    Private f_Div_DilDate As Object
    ''' <summary>
    ''' The last T1 column before the two OtaKALID columns in the select list. Its getter is a plain
    ''' CStr with no Try.
    ''' </summary>
    Private f_SS_Comment As Object
    ''' <summary>
    ''' The description fields are filled only from the left joins in SelectStatement. They stay
    ''' null when the matching ID is null or has no row in its lookup table.
    ''' </summary>
    Private f_M_ThriskDescr As Object
    ''' <summary>
    ''' Filled from H2.ThriskDescr. It holds text only, and no getter looks it up again from
    ''' F_ThriskID.
    ''' </summary>
    Private f_F_ThriskDescr As Object
    Private f_Dil_ThriskDescr As Object
    Private f_DivD_ThriskDescr As Object
    Private f_M_YpikDescr As Object
    Private f_F_YpikDescr As Object
    Private f_Dil_YpikDescr As Object
    Private f_M_EpagDescr As Object
    Private f_F_EpagDescr As Object
    Private f_Dil_EpagDescr As Object
    Private f_DivD_EpagDescr As Object
    ''' <summary>
    ''' Comes from D1.DDDescr, aliased as ID_OTADD_Descr. D2 and D3 read the same DDDescr column for
    ''' other IDs, so this field and the two Dim_DDDescr fields hold equal text whenever their IDs
    ''' are equal.
    ''' </summary>
    Private f_ID_OTADD_Descr As Object
    Private f_M_Dim_DDDescr As Object
    Private f_F_Dim_DDDescr As Object
    ''' <summary>
    ''' The select list names it L.LixiarxosName with no alias, so the result column keeps the
    ''' lookup table's own name.
    ''' </summary>
    Private f_LixiarxosName As Object
    Private f_M_Dim_OTADescr As Object
    Private f_F_Dim_OTADescr As Object
    ''' <summary>
    ''' Although it sits among the descriptions, this is a T1 column, not lookup text. Its getter
    ''' uses CInt, and SelectStatement joins it to SelroTo aliased O3 on OTAID.
    ''' </summary>
    Private f_M_Dim_OtaKALID As Object
    Private f_F_Dim_OtaKALID As Object
    ''' <summary>
    ''' Filled from O3.OTADescr, the same column O1 supplies for M_Dim_OTADescr. When M_Dim_OtaKALID
    ''' and M_Dim_OtaID hold the same number, the two descriptions carry the same text.
    ''' </summary>
    Private f_M_Dim_OtaKALID_Descr As Object
    Private f_F_Dim_OtaKALID_Descr As Object

    ' Main Gardetro_SS Table Columns
    Public Property SSID() As Object Implements IGardetro_SS.SSID
        Get
            ' Pattern for every numeric getter. A stored Nothing returns Nothing at once.
            ' Otherwise CLng converts the value, and any exception it throws becomes Nothing:
            ' DBNull.Value, non-numeric text, or a value outside the Long range. A missing value
            ' and a bad one therefore look the same to the caller. Because the property type is
            ' Object, Nothing here is a null reference, not zero.
            Try
                If f_SSID Is Nothing Then Return Nothing
                ' CLng accepts numeric text and rounds fractions to the nearest even number. For
                ' example "12" gives 12, 2.5 gives 2, 3.5 gives 4 and "1.5" gives 2. The result
                ' comes back as a boxed Long, so callers must cast it.
                Return CLng(f_SSID)
            Catch ex As Exception
                ' This is also reached for an empty string, because CLng("") throws. An empty
                ' string and DBNull.Value both read back as Nothing, while the setter still stores
                ' the empty string as given.
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            ' Pattern for every setter. The value is stored exactly as given, with no check or
            ' conversion. Conversion happens again on every read. A value the getter cannot
            ' convert is accepted here and only shows up later as Nothing, or as an exception from
            ' the text getters. Serialization writes this raw stored object, so it has to be of a
            ' serializable type.
            f_SSID = Value
        End Set
    End Property

    ''' <summary>
    ''' ID_Etos follows the numeric pattern. Any value CLng cannot convert reads back as Nothing.
    ''' </summary>
    Public Property ID_Etos() As Object Implements IGardetro_SS.ID_Etos
        Get
            Try
                If f_ID_Etos Is Nothing Then Return Nothing
                ' A stored Boolean does not fall into the Catch: CLng(True) gives -1 and
                ' CLng(False) gives 0. Both come back as numbers, not as Nothing.
                Return CLng(f_ID_Etos)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            ' The getter unboxes and converts on every read, so it returns a freshly boxed Long
            ' each time. Comparing what was set with what is read back using Is gives False even
            ' when the numbers are equal.
            f_ID_Etos = Value
        End Set
    End Property

    ''' <summary>
    ''' A Date stored here goes through CStr in the current culture's format. The same stored value
    ''' can therefore read back as different text on machines with different regional settings.
    ''' </summary>
    Public Property ID_Tomos() As Object Implements IGardetro_SS.ID_Tomos
        Get
            ' Pattern for every text getter. There is no Try here, unlike the numeric and date
            ' getters. If CStr cannot convert the stored value, for example DBNull.Value from a
            ' data row, the exception reaches the caller instead of becoming Nothing. Numbers come
            ' back as text, so 7 becomes "7".
            If f_ID_Tomos Is Nothing Then Return Nothing Else Return CStr(f_ID_Tomos)
        End Get
        Set(ByVal Value As Object)
            f_ID_Tomos = Value
        End Set
    End Property

    ''' <summary>
    ''' Paired with ID_Tomos but converted with CLng. A text value such as "A", which ID_Tomos would
    ''' return unchanged, reads back here as Nothing.
    ''' </summary>
    Public Property ID_ArTomos() As Object Implements IGardetro_SS.ID_ArTomos
        Get
            Try
                If f_ID_ArTomos Is Nothing Then Return Nothing
                Return CLng(f_ID_ArTomos)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_ID_ArTomos = Value
        End Set
    End Property

    Public Property ID_OTADD_ID() As Object Implements IGardetro_SS.ID_OTADD_ID
        Get
            Try
                If f_ID_OTADD_ID Is Nothing Then Return Nothing
                Return CLng(f_ID_OTADD_ID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_ID_OTADD_ID = Value
        End Set
    End Property

    Public Property LixiarxeioAddress() As Object Implements IGardetro_SS.LixiarxeioAddress
        Get
            If f_LixiarxeioAddress Is Nothing Then Return Nothing Else Return CStr(f_LixiarxeioAddress)
        End Get
        Set(ByVal Value As Object)
            f_LixiarxeioAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the value that SelectStatement matched against L.LixiarxosID. LixiarxosName is a
    ''' separate stored field and is not looked up again when this ID changes.
    ''' </summary>
    Public Property LixiarxosID() As Object Implements IGardetro_SS.LixiarxosID
        Get
            Try
                If f_LixiarxosID Is Nothing Then Return Nothing
                Return CLng(f_LixiarxosID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_LixiarxosID = Value
        End Set
    End Property

    Public Property DilSS_Date() As Object Implements IGardetro_SS.DilSS_Date
        Get
            Try
                If f_DilSS_Date Is Nothing Then Return Nothing
                ' Pattern for every date getter. A Date value passes through unchanged. Text is
                ' parsed by CDate using the current culture, so the day and month order of text
                ' input depends on the machine's settings. DBNull.Value and unparsable text both
                ' return Nothing.
                Return CDate(f_DilSS_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_DilSS_Date = Value
        End Set
    End Property

    ''' <summary>
    ''' A TimeSpan stored here cannot be converted by CDate, so it reads back as Nothing. Only a
    ''' Date value or parsable text produces a result.
    ''' </summary>
    Public Property DilSS_Time() As Object Implements IGardetro_SS.DilSS_Time
        Get
            Try
                If f_DilSS_Time Is Nothing Then Return Nothing
                ' This value is read through CDate like the other dates. Time-only text such as
                ' "14:30" returns a Date with that time and the date part of Date.MinValue.
                ' Callers that want only the time must take the TimeOfDay part.
                Return CDate(f_DilSS_Time)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_DilSS_Time = Value
        End Set
    End Property

    Public Property SS_Location() As Object Implements IGardetro_SS.SS_Location
        Get
            If f_SS_Location Is Nothing Then Return Nothing Else Return CStr(f_SS_Location)
        End Get
        Set(ByVal Value As Object)
            f_SS_Location = Value
        End Set
    End Property

    Public Property SS_SPraxi() As Object Implements IGardetro_SS.SS_SPraxi
        Get
            If f_SS_SPraxi Is Nothing Then Return Nothing Else Return CStr(f_SS_SPraxi)
        End Get
        Set(ByVal Value As Object)
            f_SS_SPraxi = Value
        End Set
    End Property

    ''' <summary>
    ''' Read through the same CDate and Catch as the other dates. A date stored with a time of day
    ''' keeps that time, because CDate returns a Date value unchanged.
    ''' </summary>
    Public Property SS_Date() As Object Implements IGardetro_SS.SS_Date
        Get
            Try
                If f_SS_Date Is Nothing Then Return Nothing
                Return CDate(f_SS_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_SS_Date = Value
        End Set
    End Property

    Public Property SST_Edra() As Object Implements IGardetro_SS.SST_Edra
        Get
            If f_SST_Edra Is Nothing Then Return Nothing Else Return CStr(f_SST_Edra)
        End Get
        Set(ByVal Value As Object)
            f_SST_Edra = Value
        End Set
    End Property

    Public Property SST_FName() As Object Implements IGardetro_SS.SST_FName
        Get
            If f_SST_FName Is Nothing Then Return Nothing Else Return CStr(f_SST_FName)
        End Get
        Set(ByVal Value As Object)
            f_SST_FName = Value
        End Set
    End Property

    Public Property SST_LName() As Object Implements IGardetro_SS.SST_LName
        Get
            If f_SST_LName Is Nothing Then Return Nothing Else Return CStr(f_SST_LName)
        End Get
        Set(ByVal Value As Object)
            f_SST_LName = Value
        End Set
    End Property

    Public Property SS_ChildLName() As Object Implements IGardetro_SS.SS_ChildLName
        Get
            If f_SS_ChildLName Is Nothing Then Return Nothing Else Return CStr(f_SS_ChildLName)
        End Get
        Set(ByVal Value As Object)
            f_SS_ChildLName = Value
        End Set
    End Property

    ''' <summary>
    ''' Names go through CStr with no trimming or change of case, so any leading or trailing spaces
    ''' that were stored stay in the result.
    ''' </summary>
    Public Property M_FName() As Object Implements IGardetro_SS.M_FName
        Get
            If f_M_FName Is Nothing Then Return Nothing Else Return CStr(f_M_FName)
        End Get
        Set(ByVal Value As Object)
            f_M_FName = Value
        End Set
    End Property

    Public Property M_LName() As Object Implements IGardetro_SS.M_LName
        Get
            If f_M_LName Is Nothing Then Return Nothing Else Return CStr(f_M_LName)
        End Get
        Set(ByVal Value As Object)
            f_M_LName = Value
        End Set
    End Property

    Public Property MF_Name() As Object Implements IGardetro_SS.MF_Name
        Get
            If f_MF_Name Is Nothing Then Return Nothing Else Return CStr(f_MF_Name)
        End Get
        Set(ByVal Value As Object)
            f_MF_Name = Value
        End Set
    End Property

    Public Property MM_Name() As Object Implements IGardetro_SS.MM_Name
        Get
            If f_MM_Name Is Nothing Then Return Nothing Else Return CStr(f_MM_Name)
        End Get
        Set(ByVal Value As Object)
            f_MM_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Returned as a Long for comparison with ListJobs.JobID through J1. M_EpagDescr is separate
    ''' stored text, and this getter never derives it.
    ''' </summary>
    Public Property M_EpagID() As Object Implements IGardetro_SS.M_EpagID
        Get
            Try
                If f_M_EpagID Is Nothing Then Return Nothing
                Return CLng(f_M_EpagID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_EpagID = Value
        End Set
    End Property

    Public Property M_ThriskID() As Object Implements IGardetro_SS.M_ThriskID
        Get
            Try
                If f_M_ThriskID Is Nothing Then Return Nothing
                Return CLng(f_M_ThriskID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_ThriskID = Value
        End Set
    End Property

    Public Property M_YpikID() As Object Implements IGardetro_SS.M_YpikID
        Get
            Try
                If f_M_YpikID Is Nothing Then Return Nothing
                Return CLng(f_M_YpikID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_YpikID = Value
        End Set
    End Property

    ''' <summary>
    ''' The five address parts are separate text fields, and nothing in this class joins them. A
    ''' single address line has to be built by the caller, which must skip parts that return
    ''' Nothing.
    ''' </summary>
    Public Property M_AddrRoad() As Object Implements IGardetro_SS.M_AddrRoad
        Get
            If f_M_AddrRoad Is Nothing Then Return Nothing Else Return CStr(f_M_AddrRoad)
        End Get
        Set(ByVal Value As Object)
            f_M_AddrRoad = Value
        End Set
    End Property

    Public Property M_AddrNo() As Object Implements IGardetro_SS.M_AddrNo
        Get
            If f_M_AddrNo Is Nothing Then Return Nothing Else Return CStr(f_M_AddrNo)
        End Get
        Set(ByVal Value As Object)
            f_M_AddrNo = Value
        End Set
    End Property

    Public Property M_AddrCity() As Object Implements IGardetro_SS.M_AddrCity
        Get
            If f_M_AddrCity Is Nothing Then Return Nothing Else Return CStr(f_M_AddrCity)
        End Get
        Set(ByVal Value As Object)
            f_M_AddrCity = Value
        End Set
    End Property

    Public Property M_AddrNomos() As Object Implements IGardetro_SS.M_AddrNomos
        Get
            If f_M_AddrNomos Is Nothing Then Return Nothing Else Return CStr(f_M_AddrNomos)
        End Get
        Set(ByVal Value As Object)
            f_M_AddrNomos = Value
        End Set
    End Property

    Public Property M_AddrCountry() As Object Implements IGardetro_SS.M_AddrCountry
        Get
            If f_M_AddrCountry Is Nothing Then Return Nothing Else Return CStr(f_M_AddrCountry)
        End Get
        Set(ByVal Value As Object)
            f_M_AddrCountry = Value
        End Set
    End Property

    Public Property M_BirthDate() As Object Implements IGardetro_SS.M_BirthDate
        Get
            Try
                If f_M_BirthDate Is Nothing Then Return Nothing
                Return CDate(f_M_BirthDate)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_BirthDate = Value
        End Set
    End Property

    Public Property M_BirthPlace() As Object Implements IGardetro_SS.M_BirthPlace
        Get
            If f_M_BirthPlace Is Nothing Then Return Nothing Else Return CStr(f_M_BirthPlace)
        End Get
        Set(ByVal Value As Object)
            f_M_BirthPlace = Value
        End Set
    End Property

    ''' <summary>
    ''' The property spells the name Ota, while its backing field and the join in SelectStatement
    ''' use OTAID. This getter reads f_M_Dim_OTAID and converts it with CLng.
    ''' </summary>
    Public Property M_Dim_OtaID() As Object Implements IGardetro_SS.M_Dim_OtaID
        Get
            Try
                If f_M_Dim_OTAID Is Nothing Then Return Nothing
                Return CLng(f_M_Dim_OTAID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_OTAID = Value
        End Set
    End Property

    Public Property M_Dim_DDID() As Object Implements IGardetro_SS.M_Dim_DDID
        Get
            Try
                If f_M_Dim_DDID Is Nothing Then Return Nothing
                Return CLng(f_M_Dim_DDID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_DDID = Value
        End Set
    End Property

    Public Property M_Dim_AA() As Object Implements IGardetro_SS.M_Dim_AA
        Get
            If f_M_Dim_AA Is Nothing Then Return Nothing Else Return CStr(f_M_Dim_AA)
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_AA = Value
        End Set
    End Property

    ''' <summary>
    ''' Read as text, so a document number stored as a String keeps its letters and leading zeros. A
    ''' number stored as an Integer loses any leading zeros before CStr runs.
    ''' </summary>
    Public Property M_ADT() As Object Implements IGardetro_SS.M_ADT
        Get
            If f_M_ADT Is Nothing Then Return Nothing Else Return CStr(f_M_ADT)
        End Get
        Set(ByVal Value As Object)
            f_M_ADT = Value
        End Set
    End Property

    Public Property M_ADT_Ekdosi() As Object Implements IGardetro_SS.M_ADT_Ekdosi
        Get
            If f_M_ADT_Ekdosi Is Nothing Then Return Nothing Else Return CStr(f_M_ADT_Ekdosi)
        End Get
        Set(ByVal Value As Object)
            f_M_ADT_Ekdosi = Value
        End Set
    End Property

    Public Property M_ADT_Date() As Object Implements IGardetro_SS.M_ADT_Date
        Get
            Try
                If f_M_ADT_Date Is Nothing Then Return Nothing
                Return CDate(f_M_ADT_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_ADT_Date = Value
        End Set
    End Property

    Public Property F_FName() As Object Implements IGardetro_SS.F_FName
        Get
            If f_F_FName Is Nothing Then Return Nothing Else Return CStr(f_F_FName)
        End Get
        Set(ByVal Value As Object)
            f_F_FName = Value
        End Set
    End Property

    Public Property F_LName() As Object Implements IGardetro_SS.F_LName
        Get
            If f_F_LName Is Nothing Then Return Nothing Else Return CStr(f_F_LName)
        End Get
        Set(ByVal Value As Object)
            f_F_LName = Value
        End Set
    End Property

    Public Property FF_Name() As Object Implements IGardetro_SS.FF_Name
        Get
            If f_FF_Name Is Nothing Then Return Nothing Else Return CStr(f_FF_Name)
        End Get
        Set(ByVal Value As Object)
            f_FF_Name = Value
        End Set
    End Property

    Public Property FM_Name() As Object Implements IGardetro_SS.FM_Name
        Get
            If f_FM_Name Is Nothing Then Return Nothing Else Return CStr(f_FM_Name)
        End Get
        Set(ByVal Value As Object)
            f_FM_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Join key for J2, read with CLng. A fractional value rounds to even, so 2.5 gives 2, which is
    ''' a different key from the stored value.
    ''' </summary>
    Public Property F_EpagID() As Object Implements IGardetro_SS.F_EpagID
        Get
            Try
                If f_F_EpagID Is Nothing Then Return Nothing
                Return CLng(f_F_EpagID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_EpagID = Value
        End Set
    End Property

    Public Property F_ThriskID() As Object Implements IGardetro_SS.F_ThriskID
        Get
            Try
                If f_F_ThriskID Is Nothing Then Return Nothing
                Return CLng(f_F_ThriskID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_ThriskID = Value
        End Set
    End Property

    Public Property F_YpikID() As Object Implements IGardetro_SS.F_YpikID
        Get
            Try
                If f_F_YpikID Is Nothing Then Return Nothing
                Return CLng(f_F_YpikID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_YpikID = Value
        End Set
    End Property

    Public Property F_AddrRoad() As Object Implements IGardetro_SS.F_AddrRoad
        Get
            If f_F_AddrRoad Is Nothing Then Return Nothing Else Return CStr(f_F_AddrRoad)
        End Get
        Set(ByVal Value As Object)
            f_F_AddrRoad = Value
        End Set
    End Property

    Public Property F_AddrNo() As Object Implements IGardetro_SS.F_AddrNo
        Get
            If f_F_AddrNo Is Nothing Then Return Nothing Else Return CStr(f_F_AddrNo)
        End Get
        Set(ByVal Value As Object)
            f_F_AddrNo = Value
        End Set
    End Property

    Public Property F_AddrCity() As Object Implements IGardetro_SS.F_AddrCity
        Get
            If f_F_AddrCity Is Nothing Then Return Nothing Else Return CStr(f_F_AddrCity)
        End Get
        Set(ByVal Value As Object)
            f_F_AddrCity = Value
        End Set
    End Property

    Public Property F_AddrNomos() As Object Implements IGardetro_SS.F_AddrNomos
        Get
            If f_F_AddrNomos Is Nothing Then Return Nothing Else Return CStr(f_F_AddrNomos)
        End Get
        Set(ByVal Value As Object)
            f_F_AddrNomos = Value
        End Set
    End Property

    Public Property F_AddrCountry() As Object Implements IGardetro_SS.F_AddrCountry
        Get
            If f_F_AddrCountry Is Nothing Then Return Nothing Else Return CStr(f_F_AddrCountry)
        End Get
        Set(ByVal Value As Object)
            f_F_AddrCountry = Value
        End Set
    End Property

    Public Property F_BirthDate() As Object Implements IGardetro_SS.F_BirthDate
        Get
            Try
                If f_F_BirthDate Is Nothing Then Return Nothing
                Return CDate(f_F_BirthDate)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_BirthDate = Value
        End Set
    End Property

    Public Property F_BirthPlace() As Object Implements IGardetro_SS.F_BirthPlace
        Get
            If f_F_BirthPlace Is Nothing Then Return Nothing Else Return CStr(f_F_BirthPlace)
        End Get
        Set(ByVal Value As Object)
            f_F_BirthPlace = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by CLng from f_F_Dim_OTAID, the key joined through O2. F_Dim_OtaKALID is read with CInt
    ''' instead, so the same large number can succeed here and return Nothing there.
    ''' </summary>
    Public Property F_Dim_OtaID() As Object Implements IGardetro_SS.F_Dim_OtaID
        Get
            Try
                If f_F_Dim_OTAID Is Nothing Then Return Nothing
                Return CLng(f_F_Dim_OTAID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_OTAID = Value
        End Set
    End Property

    Public Property F_Dim_DDID() As Object Implements IGardetro_SS.F_Dim_DDID
        Get
            Try
                If f_F_Dim_DDID Is Nothing Then Return Nothing
                Return CLng(f_F_Dim_DDID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_DDID = Value
        End Set
    End Property

    Public Property F_Dim_AA() As Object Implements IGardetro_SS.F_Dim_AA
        Get
            If f_F_Dim_AA Is Nothing Then Return Nothing Else Return CStr(f_F_Dim_AA)
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_AA = Value
        End Set
    End Property

    Public Property F_ADT() As Object Implements IGardetro_SS.F_ADT
        Get
            If f_F_ADT Is Nothing Then Return Nothing Else Return CStr(f_F_ADT)
        End Get
        Set(ByVal Value As Object)
            f_F_ADT = Value
        End Set
    End Property

    Public Property F_ADT_Ekdosi() As Object Implements IGardetro_SS.F_ADT_Ekdosi
        Get
            If f_F_ADT_Ekdosi Is Nothing Then Return Nothing Else Return CStr(f_F_ADT_Ekdosi)
        End Get
        Set(ByVal Value As Object)
            f_F_ADT_Ekdosi = Value
        End Set
    End Property

    Public Property F_ADT_Date() As Object Implements IGardetro_SS.F_ADT_Date
        Get
            Try
                If f_F_ADT_Date Is Nothing Then Return Nothing
                Return CDate(f_F_ADT_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_ADT_Date = Value
        End Set
    End Property

    ''' <summary>
    ''' The Dil_ names are declared last name first, the reverse of the M_ and F_ order. Each is an
    ''' independent text field, so the order makes no difference when reading.
    ''' </summary>
    Public Property Dil_LName() As Object Implements IGardetro_SS.Dil_LName
        Get
            If f_Dil_LName Is Nothing Then Return Nothing Else Return CStr(f_Dil_LName)
        End Get
        Set(ByVal Value As Object)
            f_Dil_LName = Value
        End Set
    End Property

    Public Property Dil_FName() As Object Implements IGardetro_SS.Dil_FName
        Get
            If f_Dil_FName Is Nothing Then Return Nothing Else Return CStr(f_Dil_FName)
        End Get
        Set(ByVal Value As Object)
            f_Dil_FName = Value
        End Set
    End Property

    Public Property Dil_Sex() As Object Implements IGardetro_SS.Dil_Sex
        Get
            If f_Dil_Sex Is Nothing Then Return Nothing Else Return CStr(f_Dil_Sex)
        End Get
        Set(ByVal Value As Object)
            f_Dil_Sex = Value
        End Set
    End Property

    ''' <summary>
    ''' Join key for ListJobs aliased J3, which fills Dil_EpagDescr.
    ''' </summary>
    Public Property Dil_EpagID() As Object Implements IGardetro_SS.Dil_EpagID
        Get
            Try
                If f_Dil_EpagID Is Nothing Then Return Nothing
                Return CLng(f_Dil_EpagID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dil_EpagID = Value
        End Set
    End Property

    Public Property Dil_ThriskID() As Object Implements IGardetro_SS.Dil_ThriskID
        Get
            Try
                If f_Dil_ThriskID Is Nothing Then Return Nothing
                Return CLng(f_Dil_ThriskID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dil_ThriskID = Value
        End Set
    End Property

    ''' <summary>
    ''' Join key for DimListIthag aliased I3, which fills Dil_YpikDescr. It is the last of the three
    ''' Ypik joins.
    ''' </summary>
    Public Property Dil_YpikID() As Object Implements IGardetro_SS.Dil_YpikID
        Get
            Try
                If f_Dil_YpikID Is Nothing Then Return Nothing
                Return CLng(f_Dil_YpikID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dil_YpikID = Value
        End Set
    End Property

    Public Property Dil_ADT() As Object Implements IGardetro_SS.Dil_ADT
        Get
            If f_Dil_ADT Is Nothing Then Return Nothing Else Return CStr(f_Dil_ADT)
        End Get
        Set(ByVal Value As Object)
            f_Dil_ADT = Value
        End Set
    End Property

    Public Property Dil_ADT_Ekdosi() As Object Implements IGardetro_SS.Dil_ADT_Ekdosi
        Get
            If f_Dil_ADT_Ekdosi Is Nothing Then Return Nothing Else Return CStr(f_Dil_ADT_Ekdosi)
        End Get
        Set(ByVal Value As Object)
            f_Dil_ADT_Ekdosi = Value
        End Set
    End Property

    Public Property Dil_ADT_Date() As Object Implements IGardetro_SS.Dil_ADT_Date
        Get
            Try
                If f_Dil_ADT_Date Is Nothing Then Return Nothing
                Return CDate(f_Dil_ADT_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Dil_ADT_Date = Value
        End Set
    End Property

    Public Property Dil_AddrRoad() As Object Implements IGardetro_SS.Dil_AddrRoad
        Get
            If f_Dil_AddrRoad Is Nothing Then Return Nothing Else Return CStr(f_Dil_AddrRoad)
        End Get
        Set(ByVal Value As Object)
            f_Dil_AddrRoad = Value
        End Set
    End Property

    Public Property Dil_AddrNo() As Object Implements IGardetro_SS.Dil_AddrNo
        Get
            If f_Dil_AddrNo Is Nothing Then Return Nothing Else Return CStr(f_Dil_AddrNo)
        End Get
        Set(ByVal Value As Object)
            f_Dil_AddrNo = Value
        End Set
    End Property

    Public Property Dil_AddrCity() As Object Implements IGardetro_SS.Dil_AddrCity
        Get
            If f_Dil_AddrCity Is Nothing Then Return Nothing Else Return CStr(f_Dil_AddrCity)
        End Get
        Set(ByVal Value As Object)
            f_Dil_AddrCity = Value
        End Set
    End Property

    Public Property Dil_AddrNomos() As Object Implements IGardetro_SS.Dil_AddrNomos
        Get
            If f_Dil_AddrNomos Is Nothing Then Return Nothing Else Return CStr(f_Dil_AddrNomos)
        End Get
        Set(ByVal Value As Object)
            f_Dil_AddrNomos = Value
        End Set
    End Property

    Public Property Dil_AddrCountry() As Object Implements IGardetro_SS.Dil_AddrCountry
        Get
            If f_Dil_AddrCountry Is Nothing Then Return Nothing Else Return CStr(f_Dil_AddrCountry)
        End Get
        Set(ByVal Value As Object)
            f_Dil_AddrCountry = Value
        End Set
    End Property

    ''' <summary>
    ''' A single text field rather than separate first and last names, so no split into parts
    ''' happens here.
    ''' </summary>
    Public Property DivD_FullName() As Object Implements IGardetro_SS.DivD_FullName
        Get
            If f_DivD_FullName Is Nothing Then Return Nothing Else Return CStr(f_DivD_FullName)
        End Get
        Set(ByVal Value As Object)
            f_DivD_FullName = Value
        End Set
    End Property

    Public Property DivD_EpagID() As Object Implements IGardetro_SS.DivD_EpagID
        Get
            Try
                If f_DivD_EpagID Is Nothing Then Return Nothing
                Return CLng(f_DivD_EpagID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_DivD_EpagID = Value
        End Set
    End Property

    Public Property DivD_ThriskID() As Object Implements IGardetro_SS.DivD_ThriskID
        Get
            Try
                If f_DivD_ThriskID Is Nothing Then Return Nothing
                Return CLng(f_DivD_ThriskID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_DivD_ThriskID = Value
        End Set
    End Property

    Public Property DivD_Address() As Object Implements IGardetro_SS.DivD_Address
        Get
            If f_DivD_Address Is Nothing Then Return Nothing Else Return CStr(f_DivD_Address)
        End Get
        Set(ByVal Value As Object)
            f_DivD_Address = Value
        End Set
    End Property

    Public Property DivD_ADT() As Object Implements IGardetro_SS.DivD_ADT
        Get
            If f_DivD_ADT Is Nothing Then Return Nothing Else Return CStr(f_DivD_ADT)
        End Get
        Set(ByVal Value As Object)
            f_DivD_ADT = Value
        End Set
    End Property

    Public Property DivD_ADT_Ekdosi() As Object Implements IGardetro_SS.DivD_ADT_Ekdosi
        Get
            If f_DivD_ADT_Ekdosi Is Nothing Then Return Nothing Else Return CStr(f_DivD_ADT_Ekdosi)
        End Get
        Set(ByVal Value As Object)
            f_DivD_ADT_Ekdosi = Value
        End Set
    End Property

    Public Property DivD_ADT_Date() As Object Implements IGardetro_SS.DivD_ADT_Date
        Get
            Try
                If f_DivD_ADT_Date Is Nothing Then Return Nothing
                Return CDate(f_DivD_ADT_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_DivD_ADT_Date = Value
        End Set
    End Property

    Public Property Div_Praxi() As Object Implements IGardetro_SS.Div_Praxi
        Get
            If f_Div_Praxi Is Nothing Then Return Nothing Else Return CStr(f_Div_Praxi)
        End Get
        Set(ByVal Value As Object)
            f_Div_Praxi = Value
        End Set
    End Property

    Public Property Div_Lixiarxeio() As Object Implements IGardetro_SS.Div_Lixiarxeio
        Get
            If f_Div_Lixiarxeio Is Nothing Then Return Nothing Else Return CStr(f_Div_Lixiarxeio)
        End Get
        Set(ByVal Value As Object)
            f_Div_Lixiarxeio = Value
        End Set
    End Property

    Public Property Div_Date() As Object Implements IGardetro_SS.Div_Date
        Get
            Try
                If f_Div_Date Is Nothing Then Return Nothing
                Return CDate(f_Div_Date)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Div_Date = Value
        End Set
    End Property

    ''' <summary>
    ''' Div_Typos is read as a number, not as text. A code stored as text such as "2" converts to 2,
    ''' while non-numeric text reads back as Nothing.
    ''' </summary>
    Public Property Div_Typos() As Object Implements IGardetro_SS.Div_Typos
        Get
            Try
                If f_Div_Typos Is Nothing Then Return Nothing
                ' Fractions round to even before the code is returned, so 1.5 and 2.5 both read as
                ' 2. Two different stored values can therefore read back as the same code.
                Return CLng(f_Div_Typos)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Div_Typos = Value
        End Set
    End Property

    Public Property Div_DilDate() As Object Implements IGardetro_SS.Div_DilDate
        Get
            Try
                If f_Div_DilDate Is Nothing Then Return Nothing
                Return CDate(f_Div_DilDate)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_Div_DilDate = Value
        End Set
    End Property

    ''' <summary>
    ''' CStr returns the whole stored string with no truncation. An empty string reads back as "",
    ''' not as Nothing.
    ''' </summary>
    Public Property SS_Comment() As Object Implements IGardetro_SS.SS_Comment
        Get
            If f_SS_Comment Is Nothing Then Return Nothing Else Return CStr(f_SS_Comment)
        End Get
        Set(ByVal Value As Object)
            f_SS_Comment = Value
        End Set
    End Property

    ' Joint columns
    Public Property M_ThriskDescr() As Object Implements IGardetro_SS.M_ThriskDescr
        Get
            ' The descriptions come from left joins, so a null column is normal here. Whether it
            ' arrives as Nothing or as DBNull.Value decides whether this getter returns Nothing or
            ' throws from CStr.
            If f_M_ThriskDescr Is Nothing Then Return Nothing Else Return CStr(f_M_ThriskDescr)
        End Get
        Set(ByVal Value As Object)
            f_M_ThriskDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from H2.ThriskDescr. This getter never reads F_ThriskID, so the ID and the text can
    ''' be set to values that do not match.
    ''' </summary>
    Public Property F_ThriskDescr() As Object Implements IGardetro_SS.F_ThriskDescr
        Get
            If f_F_ThriskDescr Is Nothing Then Return Nothing Else Return CStr(f_F_ThriskDescr)
        End Get
        Set(ByVal Value As Object)
            f_F_ThriskDescr = Value
        End Set
    End Property

    Public Property Dil_ThriskDescr() As Object Implements IGardetro_SS.Dil_ThriskDescr
        Get
            If f_Dil_ThriskDescr Is Nothing Then Return Nothing Else Return CStr(f_Dil_ThriskDescr)
        End Get
        Set(ByVal Value As Object)
            f_Dil_ThriskDescr = Value
        End Set
    End Property

    Public Property DivD_ThriskDescr() As Object Implements IGardetro_SS.DivD_ThriskDescr
        Get
            If f_DivD_ThriskDescr Is Nothing Then Return Nothing Else Return CStr(f_DivD_ThriskDescr)
        End Get
        Set(ByVal Value As Object)
            f_DivD_ThriskDescr = Value
        End Set
    End Property

    Public Property M_YpikDescr() As Object Implements IGardetro_SS.M_YpikDescr
        Get
            If f_M_YpikDescr Is Nothing Then Return Nothing Else Return CStr(f_M_YpikDescr)
        End Get
        Set(ByVal Value As Object)
            f_M_YpikDescr = Value
        End Set
    End Property

    Public Property F_YpikDescr() As Object Implements IGardetro_SS.F_YpikDescr
        Get
            If f_F_YpikDescr Is Nothing Then Return Nothing Else Return CStr(f_F_YpikDescr)
        End Get
        Set(ByVal Value As Object)
            f_F_YpikDescr = Value
        End Set
    End Property

    Public Property Dil_YpikDescr() As Object Implements IGardetro_SS.Dil_YpikDescr
        Get
            If f_Dil_YpikDescr Is Nothing Then Return Nothing Else Return CStr(f_Dil_YpikDescr)
        End Get
        Set(ByVal Value As Object)
            f_Dil_YpikDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from J1.JobDescr, aliased as M_EpagDescr, which matches this property's name.
    ''' </summary>
    Public Property M_EpagDescr() As Object Implements IGardetro_SS.M_EpagDescr
        Get
            If f_M_EpagDescr Is Nothing Then Return Nothing Else Return CStr(f_M_EpagDescr)
        End Get
        Set(ByVal Value As Object)
            f_M_EpagDescr = Value
        End Set
    End Property

    Public Property F_EpagDescr() As Object Implements IGardetro_SS.F_EpagDescr
        Get
            If f_F_EpagDescr Is Nothing Then Return Nothing Else Return CStr(f_F_EpagDescr)
        End Get
        Set(ByVal Value As Object)
            f_F_EpagDescr = Value
        End Set
    End Property

    Public Property Dil_EpagDescr() As Object Implements IGardetro_SS.Dil_EpagDescr
        Get
            If f_Dil_EpagDescr Is Nothing Then Return Nothing Else Return CStr(f_Dil_EpagDescr)
        End Get
        Set(ByVal Value As Object)
            f_Dil_EpagDescr = Value
        End Set
    End Property

    Public Property DivD_EpagDescr() As Object Implements IGardetro_SS.DivD_EpagDescr
        Get
            If f_DivD_EpagDescr Is Nothing Then Return Nothing Else Return CStr(f_DivD_EpagDescr)
        End Get
        Set(ByVal Value As Object)
            f_DivD_EpagDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from D1.DDDescr, the lookup text for ID_OTADD_ID.
    ''' </summary>
    Public Property ID_OTADD_Descr() As Object Implements IGardetro_SS.ID_OTADD_Descr
        Get
            If f_ID_OTADD_Descr Is Nothing Then Return Nothing Else Return CStr(f_ID_OTADD_Descr)
        End Get
        Set(ByVal Value As Object)
            f_ID_OTADD_Descr = Value
        End Set
    End Property

    Public Property M_Dim_DDDescr() As Object Implements IGardetro_SS.M_Dim_DDDescr
        Get
            If f_M_Dim_DDDescr Is Nothing Then Return Nothing Else Return CStr(f_M_Dim_DDDescr)
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_DDDescr = Value
        End Set
    End Property

    Public Property F_Dim_DDDescr() As Object Implements IGardetro_SS.F_Dim_DDDescr
        Get
            If f_F_Dim_DDDescr Is Nothing Then Return Nothing Else Return CStr(f_F_Dim_DDDescr)
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_DDDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets its column name straight from L.LixiarxosName, since that column is the only
    ''' description in the select list without an alias.
    ''' </summary>
    Public Property LixiarxosName() As Object Implements IGardetro_SS.LixiarxosName
        Get
            If f_LixiarxosName Is Nothing Then Return Nothing Else Return CStr(f_LixiarxosName)
        End Get
        Set(ByVal Value As Object)
            f_LixiarxosName = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from O2.OTADescr, which SelectStatement aliases as F_Dim_OTADescr. It is declared
    ''' before M_Dim_OtaDescr, unlike the M-then-F order elsewhere, which has no effect.
    ''' </summary>
    Public Property F_Dim_OtaDescr() As Object Implements IGardetro_SS.F_Dim_OtaDescr
        Get
            If f_F_Dim_OTADescr Is Nothing Then Return Nothing Else Return CStr(f_F_Dim_OTADescr)
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_OTADescr = Value
        End Set
    End Property

    Public Property M_Dim_OtaDescr() As Object Implements IGardetro_SS.M_Dim_OtaDescr
        Get
            If f_M_Dim_OTADescr Is Nothing Then Return Nothing Else Return CStr(f_M_Dim_OTADescr)
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_OTADescr = Value
        End Set
    End Property


    Public Property M_Dim_OtaKALID() As Object Implements IGardetro_SS.M_Dim_OtaKALID
        Get
            Try
                ' Fractions round to even here as in the other numeric getters, but to an Integer:
                ' 2.5 gives 2 and 3.5 gives 4.
                If f_M_Dim_OtaKALID Is Nothing Then Return Nothing
                ' This getter converts with CInt, not CLng as the other ID getters do. A value
                ' above 2,147,483,647 or below -2,147,483,648 overflows and returns Nothing. The
                ' same number in M_Dim_OtaID would read normally. SelectStatement joins this
                ' column to SelroTo.OTAID, the same key M_Dim_OTAID uses.
                Return CInt(f_M_Dim_OtaKALID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_OtaKALID = Value
        End Set
    End Property

    Public Property F_Dim_OtaKALID() As Object Implements IGardetro_SS.F_Dim_OtaKALID
        Get
            Try
                If f_F_Dim_OtaKALID Is Nothing Then Return Nothing
                ' Same Int32 limit as M_Dim_OtaKALID. A value outside the Integer range returns
                ' Nothing, and the caller gets a boxed Integer, not a Long.
                Return CInt(f_F_Dim_OtaKALID)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_OtaKALID = Value
        End Set
    End Property

    Public Property M_Dim_OtaKALID_Descr() As Object Implements IGardetro_SS.M_Dim_OtaKALID_Descr
        Get
            ' This text getter, unlike the others, is wrapped in Try. DBNull.Value or any other
            ' failing CStr conversion returns Nothing here instead of throwing.
            Try
                If f_M_Dim_OtaKALID_Descr Is Nothing Then Return Nothing
                ' Filled from O3.OTADescr. Text and numbers convert normally, and a Boolean comes
                ' back as "True" or "False".
                Return CStr(f_M_Dim_OtaKALID_Descr)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_M_Dim_OtaKALID_Descr = Value
        End Set
    End Property

    Public Property F_Dim_OtaKALID_Descr() As Object Implements IGardetro_SS.F_Dim_OtaKALID_Descr
        Get
            Try
                If f_F_Dim_OtaKALID_Descr Is Nothing Then Return Nothing
                ' Same as M_Dim_OtaKALID_Descr: a failing conversion returns Nothing rather than
                ' raising an exception.
                Return CStr(f_F_Dim_OtaKALID_Descr)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_F_Dim_OtaKALID_Descr = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds only the column list and joins, without the SELECT keyword. It starts with a space and
    ''' ends with a space after the last join, so a caller can put SELECT, plus any TOP or DISTINCT,
    ''' in front of it and add WHERE or ORDER BY after it without gluing words together. Every join
    ''' is a left outer join. An entry whose lookup ID is null, or has no matching row, still comes
    ''' back as one row with a null description. A lookup table with two rows for the same key
    ''' returns that entry twice. LixiarxosID is a column in both T1 and L, so any appended clause
    ''' must qualify it, for example T1.LixiarxosID. Without the qualifier the name is ambiguous.
    ''' </summary>
    Public Shared SelectStatement As String = " " _
        & "T1.SSID, " _
        & "T1.ID_Etos, " _
        & "T1.ID_Tomos, " _
        & "T1.ID_ArTomos, " _
        & "T1.ID_OTADD_ID, " _
        & "T1.LixiarxeioAddress, " _
        & "T1.LixiarxosID, " _
        & "T1.DilSS_Date, " _
        & "T1.DilSS_Time, " _
        & "T1.SS_Location, " _
        & "T1.SS_SPraxi, " _
        & "T1.SS_Date, " _
        & "T1.SST_Edra, " _
        & "T1.SST_FName, " _
        & "T1.SST_LName, " _
        & "T1.SS_ChildLName, " _
        & "T1.M_FName, " _
        & "T1.M_LName, " _
        & "T1.MF_Name, " _
        & "T1.MM_Name, " _
        & "T1.M_EpagID, " _
        & "T1.M_ThriskID, " _
        & "T1.M_YpikID, " _
        & "T1.M_AddrRoad, " _
        & "T1.M_AddrNo, " _
        & "T1.M_AddrCity, " _
        & "T1.M_AddrNomos, " _
        & "T1.M_AddrCountry, " _
        & "T1.M_BirthDate, " _
        & "T1.M_BirthPlace, " _
        & "T1.M_Dim_OtaID, " _
        & "T1.M_Dim_DDID, " _
        & "T1.M_Dim_AA, " _
        & "T1.M_ADT, " _
        & "T1.M_ADT_Ekdosi, " _
        & "T1.M_ADT_Date, " _
        & "T1.F_FName, " _
        & "T1.F_LName, " _
        & "T1.FF_Name, " _
        & "T1.FM_Name, " _
        & "T1.F_EpagID, " _
        & "T1.F_ThriskID, " _
        & "T1.F_YpikID, " _
        & "T1.F_AddrRoad, " _
        & "T1.F_AddrNo, " _
        & "T1.F_AddrCity, " _
        & "T1.F_AddrNomos, " _
        & "T1.F_AddrCountry, " _
        & "T1.F_BirthDate, " _
        & "T1.F_BirthPlace, " _
        & "T1.F_Dim_OtaID, " _
        & "T1.F_Dim_DDID, " _
        & "T1.F_Dim_AA, " _
        & "T1.F_ADT, " _
        & "T1.F_ADT_Ekdosi, " _
        & "T1.F_ADT_Date, " _
        & "T1.Dil_LName, " _
        & "T1.Dil_FName, " _
        & "T1.Dil_Sex, " _
        & "T1.Dil_EpagID, " _
        & "T1.Dil_ThriskID, " _
        & "T1.Dil_YpikID, " _
        & "T1.Dil_ADT, " _
        & "T1.Dil_ADT_Ekdosi, " _
        & "T1.Dil_ADT_Date, " _
        & "T1.Dil_AddrRoad, " _
        & "T1.Dil_AddrNo, " _
        & "T1.Dil_AddrCity, " _
        & "T1.Dil_AddrNomos, " _
        & "T1.Dil_AddrCountry, " _
        & "T1.DivD_FullName, " _
        & "T1.DivD_EpagID, " _
        & "T1.DivD_ThriskID, " _
        & "T1.DivD_Address, " _
        & "T1.DivD_ADT, " _
        & "T1.DivD_ADT_Ekdosi, " _
        & "T1.DivD_ADT_Date, " _
        & "T1.Div_Praxi, " _
        & "T1.Div_Lixiarxeio, " _
        & "T1.Div_Date, " _
        & "T1.Div_Typos, " _
        & "T1.Div_DilDate, " _
        & "T1.SS_Comment, " _
        & "T1.M_Dim_OtaKALID, " _
        & "T1.F_Dim_OtaKALID, " _
        & "D1.DDDescr as ID_OTADD_Descr, " _
        & "D2.DDDescr as M_Dim_DDDescr, " _
        & "D3.DDDescr as F_Dim_DDDescr, " _
        & "J1.JobDescr as M_EpagDescr, " _
        & "J2.JobDescr as F_EpagDescr, " _
        & "J3.JobDescr as Dil_EpagDescr, " _
        & "J4.JobDescr as DivD_EpagDescr, " _
        & "I1.IthagDescr as M_YpikDescr, " _
        & "I2.IthagDescr as F_YpikDescr, " _
        & "I3.IthagDescr as Dil_YpikDescr, " _
        & "L.LixiarxosName, " _
        & "H1.ThriskDescr as M_ThriskDescr, " _
        & "H2.ThriskDescr as F_ThriskDescr, " _
        & "H3.ThriskDescr as Dil_ThriskDescr, " _
        & "H4.ThriskDescr as DivD_ThriskDescr, " _
        & "O1.OTADescr as M_Dim_OTADescr, " _
        & "O2.OTADescr as F_Dim_OTADescr, " _
        & "O3.OTADescr as M_Dim_OtaKALID_Descr, " _
        & "O4.OTADescr as F_Dim_OtaKALID_Descr " _
        & "" _
        & "FROM Gardetro_SS as T1 " _
        & "left outer join SelroTo as O1 on T1.M_Dim_OTAID = O1.OTAID " _
        & "left outer join SelroTo as O2 on T1.F_Dim_OTAID = O2.OTAID " _
        & "left outer join Torlafen_DD as D1 on T1.ID_OTADD_ID = D1.DDID " _
        & "left outer join Torlafen_DD as D2 on T1.M_Dim_DDID = D2.DDID " _
        & "left outer join Torlafen_DD as D3 on T1.F_Dim_DDID = D3.DDID " _
        & "left outer join ListJobs as J1 on T1.M_EpagID = J1.JobID " _
        & "left outer join ListJobs as J2 on T1.F_EpagID = J2.JobID " _
        & "left outer join ListJobs as J3 on T1.Dil_EpagID = J3.JobID " _
        & "left outer join ListJobs as J4 on T1.DivD_EpagID = J4.JobID " _
        & "left outer join DimListIthag as I1 on T1.M_YpikID = I1.IthagID " _
        & "left outer join DimListIthag as I2 on T1.F_YpikID = I2.IthagID " _
        & "left outer join DimListIthag as I3 on T1.Dil_YpikID = I3.IthagID " _
        & "left outer join Gardetro_Lixiarxos as L on T1.LixiarxosID = L.LixiarxosID " _
        & "left outer join ListThrisk as H1 on T1.M_ThriskID = H1.ThriskID " _
        & "left outer join ListThrisk as H2 on T1.F_ThriskID = H2.ThriskID " _
        & "left outer join ListThrisk as H3 on T1.Dil_ThriskID = H3.ThriskID " _
        & "left outer join ListThrisk as H4 on T1.DivD_ThriskID = H4.ThriskID " _
        & "left outer join SelroTo as O3 on T1.M_Dim_OtaKALID = O3.OTAID " _
        & "left outer join SelroTo as O4 on T1.F_Dim_OtaKALID = O4.OTAID " _
        & ""

    ''' <summary>
    ''' Sets every property to Nothing through its setter. Every field already starts as Nothing, so
    ''' a new instance returns Nothing from every getter until a value is set. This includes the
    ''' description properties, which get values only from the joined lookups in SelectStatement.
    ''' </summary>
    Public Sub New()


        ' Each assignment goes through a setter, which stores Nothing as is. The order of these
        ' assignments has no effect because no setter reads another field.
        Me.SSID = Nothing
        ' Each reset goes through the public setter. Because the setters do nothing but assign,
        ' the result equals the default field values.
        Me.ID_Etos = Nothing
        Me.ID_Tomos = Nothing
        Me.ID_ArTomos = Nothing
        Me.ID_OTADD_ID = Nothing
        Me.LixiarxeioAddress = Nothing
        Me.LixiarxosID = Nothing
        Me.DilSS_Date = Nothing
        Me.DilSS_Time = Nothing
        Me.SS_Location = Nothing
        Me.SS_SPraxi = Nothing
        Me.SS_Date = Nothing
        Me.SST_Edra = Nothing
        Me.SST_FName = Nothing
        Me.SST_LName = Nothing
        Me.SS_ChildLName = Nothing
        Me.M_FName = Nothing
        Me.M_LName = Nothing
        Me.MF_Name = Nothing
        Me.MM_Name = Nothing
        Me.M_EpagID = Nothing
        Me.M_ThriskID = Nothing
        Me.M_YpikID = Nothing
        Me.M_AddrRoad = Nothing
        Me.M_AddrNo = Nothing
        Me.M_AddrCity = Nothing
        Me.M_AddrNomos = Nothing
        Me.M_AddrCountry = Nothing
        Me.M_BirthDate = Nothing
        Me.M_BirthPlace = Nothing
        Me.M_Dim_DDID = Nothing
        Me.M_Dim_AA = Nothing
        Me.M_ADT = Nothing
        Me.M_ADT_Ekdosi = Nothing
        Me.M_ADT_Date = Nothing
        Me.F_FName = Nothing
        Me.F_LName = Nothing
        Me.FF_Name = Nothing
        Me.FM_Name = Nothing
        Me.F_EpagID = Nothing
        Me.F_ThriskID = Nothing
        Me.F_YpikID = Nothing
        Me.F_AddrRoad = Nothing
        Me.F_AddrNo = Nothing
        Me.F_AddrCity = Nothing
        Me.F_AddrNomos = Nothing
        Me.F_AddrCountry = Nothing
        Me.F_BirthDate = Nothing
        Me.F_BirthPlace = Nothing
        Me.F_Dim_DDID = Nothing
        Me.F_Dim_AA = Nothing
        Me.F_ADT = Nothing
        Me.F_ADT_Ekdosi = Nothing
        Me.F_ADT_Date = Nothing
        Me.Dil_LName = Nothing
        Me.Dil_FName = Nothing
        Me.Dil_Sex = Nothing
        Me.Dil_EpagID = Nothing
        Me.Dil_ThriskID = Nothing
        Me.Dil_YpikID = Nothing
        Me.Dil_ADT = Nothing
        Me.Dil_ADT_Ekdosi = Nothing
        Me.Dil_ADT_Date = Nothing
        Me.Dil_AddrRoad = Nothing
        Me.Dil_AddrNo = Nothing
        Me.Dil_AddrCity = Nothing
        Me.Dil_AddrNomos = Nothing
        Me.Dil_AddrCountry = Nothing
        Me.DivD_FullName = Nothing
        Me.DivD_EpagID = Nothing
        Me.DivD_ThriskID = Nothing
        Me.DivD_Address = Nothing
        Me.DivD_ADT = Nothing
        Me.DivD_ADT_Ekdosi = Nothing
        Me.DivD_ADT_Date = Nothing
        Me.Div_Praxi = Nothing
        Me.Div_Lixiarxeio = Nothing
        Me.Div_Date = Nothing
        Me.Div_Typos = Nothing
        Me.Div_DilDate = Nothing
        Me.SS_Comment = Nothing

        ' On a new instance every description getter returns Nothing before CStr is reached. The
        ' DBNull.Value case described at M_ThriskDescr can only arise after a value is set.
        Me.M_ThriskDescr = Nothing
        Me.F_ThriskDescr = Nothing
        Me.Dil_ThriskDescr = Nothing
        Me.DivD_ThriskDescr = Nothing
        Me.M_YpikDescr = Nothing
        Me.F_YpikDescr = Nothing
        Me.Dil_YpikDescr = Nothing
        Me.M_EpagDescr = Nothing
        Me.F_EpagDescr = Nothing
        Me.Dil_EpagDescr = Nothing
        Me.DivD_EpagDescr = Nothing
        Me.ID_OTADD_Descr = Nothing
        Me.M_Dim_DDDescr = Nothing
        Me.F_Dim_DDDescr = Nothing
        Me.LixiarxosName = Nothing
        Me.F_Dim_OtaDescr = Nothing
        ' F_Dim_OtaID and M_Dim_OtaID are reset here among the descriptions rather than next to
        ' the other Dim IDs. They still start as Nothing like the rest.
        Me.F_Dim_OtaID = Nothing
        Me.M_Dim_OtaDescr = Nothing
        Me.M_Dim_OtaID = Nothing
        ' These two T1 columns are reset together with the description fields, next to their own
        ' Descr properties, and not with the other T1 IDs above.
        Me.M_Dim_OtaKALID = Nothing
        Me.F_Dim_OtaKALID = Nothing
        Me.M_Dim_OtaKALID_Descr = Nothing
        Me.F_Dim_OtaKALID_Descr = Nothing
    End Sub

End Class
