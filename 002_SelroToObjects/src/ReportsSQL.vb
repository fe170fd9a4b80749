' Holds one book entry row and its looked-up descriptions. It also holds the SQL column-and-join
' text used to read such rows, and a typed list for carrying many of them. The shared constructor
' builds Select_Statement once, taking the job, OTA and DD table names and the job key column from
' Tables_Var. The text starts at the column list, so it has to be placed after a SELECT keyword.
' Each property stores whatever object it is given unchanged and converts only when read, to
' String, Long, Integer or DateTime. Gardetro_BookEkthCollection keeps these objects in order and
' hands them back typed, one at a time or as an array.
Imports SelroTo.Interfaces

<Serializable()> Public Class Gardetro_BookEkth
    Implements IGardetro_BookEkth

    ''' <summary>
    ''' Backing fields are typed Object, so each can hold Nothing, DBNull.Value or a value of any
    ''' type. No conversion happens until a getter reads the field.
    ''' </summary>
    Private _Gardetro_EkthID As Object
    Private _Gardetro_EkthEtos As Object
    Private _Gardetro_EkthTomos As Object
    Private _Gardetro_EkthArTomos As Object
    ''' <summary>
    ''' The f_ fields back ID_OTADD_ID and OTA_DDDescr, which match the select text's B.ID_OTADD_ID
    ''' column and its OTA_DDDescr alias.
    ''' </summary>
    Private f_ID_OTADD_ID As Object
    Private f_OTA_DDDescr As Object
    Private _Gardetro_EkthDate As Object
    Private _Gardetro_EkthEgegram_F As Object
    Private _Gardetro_EkthEgegram_L As Object
    Private _Gardetro_EkthDescr As Object
    Private _Gardetro_EkthSxolia As Object
    Private _Gardetro_EkthKatigID As Object
    Private _Gardetro_EkthDilEtos As Object
    Private _Gardetro_EkthDilDate As Object
    Private _Gardetro_EkthDilTime As Object
    Private _Gardetro_LixiarxosID As Object
    Private _Gardetro_EkthDilNumber As Object
    Private _Gardetro_EkthDilousFylo As Object
    Private _Gardetro_EkthDilousEpon As Object
    Private _Gardetro_EkthDilousOnoma As Object
    Private _Gardetro_EkthDilousJobID As Object
    Private _Gardetro_EkthDilousADT As Object
    Private _Gardetro_EkthDilousArxiADT As Object
    Private _Gardetro_EkthDilousAge As Object
    Private _Gardetro_EkthDilousAddress As Object
    Private _Gardetro_EkthDilousOTAID As Object
    Private _Gardetro_EkthDilousDDID As Object
    Private _Gardetro_EkthDilousOta_Pre As Object

    ''' <summary>
    ''' All lookups are left outer joins, so every book row comes back even when its category, job,
    ''' registrar, OTA or DD row is missing; those looked-up columns are then null. D1 and D2 read
    ''' the same DD table: D1, joined on Gardetro_EkthDilousDDID, returns DDDescr, and D2, joined on
    ''' ID_OTADD_ID, returns it as OTA_DDDescr.
    ''' </summary>
    Public Shared Select_Statement As String
    ''' <summary>
    ''' Runs once, before the type is first used, so the Tables_Var values are read at that moment
    ''' and later changes to them do not alter the text. If building the string throws, the
    ''' exception surfaces as a TypeInitializationException and the type cannot be used.
    ''' </summary>
    Shared Sub New()
        ' The alias on D2.DDDescr keeps its column from having the same name as D1.DDDescr in the
        ' result. The last piece ends with no trailing space, so anything appended after it, such
        ' as a where clause, must start with a space.
        Select_Statement = _
            " B.Gardetro_EkthID, " & _
            "B.Gardetro_EkthEtos, " & _
            "B.Gardetro_EkthTomos, " & _
            "B.Gardetro_EkthArTomos, " & _
            "B.ID_OTADD_ID, " & _
            "B.Gardetro_EkthDate, " & _
            "B.Gardetro_EkthEgegram_F, " & _
            "B.Gardetro_EkthEgegram_L, " & _
            "B.Gardetro_EkthDescr, " & _
            "B.Gardetro_EkthSxolia, " & _
            "B.Gardetro_EkthKatigID, " & _
            "B.Gardetro_EkthDilEtos, " & _
            "B.Gardetro_EkthDilDate, " & _
            "B.Gardetro_EkthDilTime, " & _
            "B.Gardetro_LixiarxosID, " & _
            "B.Gardetro_EkthDilNumber, " & _
            "B.Gardetro_EkthDilousFylo, " & _
            "B.Gardetro_EkthDilousEpon, " & _
            "B.Gardetro_EkthDilousOnoma, " & _
            "B.Gardetro_EkthDilousJobID, " & _
            "B.Gardetro_EkthDilousADT, " & _
            "B.Gardetro_EkthDilousArxiADT, " & _
            "B.Gardetro_EkthDilousAge, " & _
            "B.Gardetro_EkthDilousAddress, " & _
            "B.Gardetro_EkthDilousOTAID, " & _
            "B.Gardetro_EkthDilousDDID, " & _
            "B.Gardetro_EkthDilousOta_Pre, " & _
            "C.EkthCat_Descr, " & _
            "C.EkthCat_Template, " & _
            "J.JobDescr, " & _
            "L.LixiarxosName, " & _
            "O.OtaDescr, " & _
            "D1.DDDescr, " & _
            "D2.DDDescr AS OTA_DDDescr" & _
        " from Gardetro_BookEkth as B" & _
         " left outer join Gardetro_EkthCat as C" & _
         " on B.Gardetro_EkthKatigID = C.EkthCat_ID" & _
         " left outer join " & Tables_Var.ListJobs & " as J" & _
         " on B.Gardetro_EkthDilousJobID = J." & Tables_Var.JobID & _
         " left outer join Gardetro_Lixiarxos as L" & _
         " on B.Gardetro_LixiarxosID = L.LixiarxosID" & _
         " left outer join " & Tables_Var.ListOta & " as O" & _
         " on B.Gardetro_EkthDilousOTAID = O.OtaID" & _
         " left outer join " & Tables_Var.ListDD & " as D1" & _
         " on B.Gardetro_EkthDilousDDID = D1.DDID" & _
         " left outer join " & Tables_Var.ListDD & " as D2" & _
         " on B.ID_OTADD_ID=D2.DDID"
    End Sub
    ''' <summary>
    ''' This is an instance field, not Shared, so each object carries its own copy. Its value names
    ''' the table aliased as B in the select text.
    ''' </summary>
    Public Table_Name As String = "Gardetro_BookEkth"

    ''' <summary>
    ''' Assigns through the setters, so all 34 properties start with a Nothing backing field and
    ''' return Nothing from their getters on a new object.
    ''' </summary>
    Public Sub New()
        EkthCat_Descr = Nothing
        EkthCat_Template = Nothing
        JobDescr = Nothing
        Gardetro_EkthArTomos = Nothing
        Gardetro_EkthDate = Nothing
        Gardetro_EkthDescr = Nothing
        Gardetro_EkthDilDate = Nothing
        Gardetro_EkthDilEtos = Nothing
        Gardetro_EkthDilNumber = Nothing
        Gardetro_EkthDilousAddress = Nothing
        Gardetro_EkthDilousADT = Nothing
        Gardetro_EkthDilousAge = Nothing
        Gardetro_EkthDilousArxiADT = Nothing
        Gardetro_EkthDilousDD_Descr = Nothing
        Gardetro_EkthDilousDDID = Nothing
        Gardetro_EkthDilousEpon = Nothing
        Gardetro_EkthDilousFylo = Nothing
        Gardetro_EkthDilousJobID = Nothing
        Gardetro_EkthDilousOnoma = Nothing
        Gardetro_EkthDilousOTA_Descr = Nothing
        Gardetro_EkthDilousOta_Pre = Nothing
        Gardetro_EkthDilousOTAID = Nothing
        Gardetro_EkthDilTime = Nothing
        Gardetro_EkthEgegram_F = Nothing
        Gardetro_EkthEgegram_L = Nothing
        Gardetro_EkthEtos = Nothing
        Gardetro_EkthID = Nothing
        Gardetro_EkthKatigID = Nothing
        Gardetro_EkthSxolia = Nothing
        Gardetro_EkthTomos = Nothing
        Gardetro_LixiarxosID = Nothing
        LixiarxosName = Nothing
        ID_OTADD_ID = Nothing
        OTA_DDDescr = Nothing
    End Sub
    ''' <summary>
    ''' EkthCat_Descr, EkthCat_Template, JobDescr and LixiarxosName share their names with columns
    ''' in the select text. Those columns come from left joins, so they are null for a row with no
    ''' match.
    ''' </summary>
    Private _EkthCat_Descr As Object
    Public Property EkthCat_Descr() As Object Implements IGardetro_BookEkth.EkthCat_Descr
        Get
            ' Nothing in the field gives Nothing. Any other value goes through CType to String
            ' with no Try, so a stored 7 comes back as "7", while DBNull.Value throws
            ' InvalidCastException to the caller.
            If _EkthCat_Descr Is Nothing Then
                Return Nothing
            Else
                Return CType(_EkthCat_Descr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _EkthCat_Descr = Value
        End Set
    End Property
    Private _EkthCat_Template As Object
    Public Property EkthCat_Template() As Object Implements IGardetro_BookEkth.EkthCat_Template
        Get
            If _EkthCat_Template Is Nothing Then
                Return Nothing
            Else
                Return CType(_EkthCat_Template, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _EkthCat_Template = Value
        End Set
    End Property
    Private _JobDescr As Object
    Public Property JobDescr() As Object Implements IGardetro_BookEkth.JobDescr
        Get
            If _JobDescr Is Nothing Then
                Return Nothing
            Else
                Return CType(_JobDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _JobDescr = Value
        End Set
    End Property

    ''' <summary>
    ''' Conversion happens on every read. A stored "15" returns 15 as a Long, while DBNull.Value,
    ''' "abc" or a number outside Long's range throws inside the Try and the getter returns Nothing.
    ''' A caller therefore cannot tell an unset value from one that would not convert.
    ''' </summary>
    Public Property Gardetro_EkthArTomos() As Object Implements IGardetro_BookEkth.Gardetro_EkthArTomos
        Get
            Try
                If _Gardetro_EkthArTomos Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthArTomos, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            ' The setter stores the value as given with no check. A value that cannot become a
            ' Long stays in the field and shows up only as Nothing on each read.
            _Gardetro_EkthArTomos = Value
        End Set
    End Property
    ''' <summary>
    ''' A stored DateTime is returned as is, and a string is parsed by the VB date conversion rules.
    ''' A string that does not parse, or DBNull.Value, comes back as Nothing.
    ''' </summary>
    Public Property Gardetro_EkthDate() As Object Implements IGardetro_BookEkth.Gardetro_EkthDate
        Get
            Try
                If _Gardetro_EkthDate Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDate, DateTime)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDate = Value
        End Set
    End Property
    Public Property Gardetro_EkthDescr() As Object Implements IGardetro_BookEkth.Gardetro_EkthDescr
        Get
            ' An empty string passes the Nothing test and is returned as "", so only an unset
            ' field reads as Nothing.
            If _Gardetro_EkthDescr Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDescr = Value
        End Set
    End Property
    ''' <summary>
    ''' Read the same way as Gardetro_EkthDate: a DateTime value, or Nothing for anything that will
    ''' not convert.
    ''' </summary>
    Public Property Gardetro_EkthDilDate() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilDate
        Get
            Try
                If _Gardetro_EkthDilDate Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilDate, DateTime)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilDate = Value
        End Set
    End Property
    ''' <summary>
    ''' A stored "2019" or 2019 reads as 2019 as a Long, and anything that cannot become a Long
    ''' reads as Nothing.
    ''' </summary>
    Public Property Gardetro_EkthDilEtos() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilEtos
        Get
            Try
                If _Gardetro_EkthDilEtos Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilEtos, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilEtos = Value
        End Set
    End Property
    ''' <summary>
    ''' Read as a String rather than a Long, so leading zeros survive: a stored "007" returns "007".
    ''' </summary>
    Public Property Gardetro_EkthDilNumber() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilNumber
        Get
            If _Gardetro_EkthDilNumber Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilNumber, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilNumber = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousAddress() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousAddress
        Get
            If _Gardetro_EkthDilousAddress Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousAddress, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousAddress = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousADT() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousADT
        Get
            If _Gardetro_EkthDilousADT Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousADT, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousADT = Value
        End Set
    End Property
    ''' <summary>
    ''' CType to Long rounds fractional numbers to the nearest whole value, with halves going to the
    ''' even neighbour. A stored 42.6 reads as 43 and 42.5 reads as 42.
    ''' </summary>
    Public Property Gardetro_EkthDilousAge() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousAge
        Get
            Try
                If _Gardetro_EkthDilousAge Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilousAge, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousAge = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousArxiADT() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousArxiADT
        Get
            If _Gardetro_EkthDilousArxiADT Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousArxiADT, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousArxiADT = Value
        End Set
    End Property
    Private _Gardetro_EkthDilousDD_Descr As Object
    ''' <summary>
    ''' The select text returns D1's description under the column name DDDescr, not under this
    ''' property's name.
    ''' </summary>
    Public Property Gardetro_EkthDilousDD_Descr() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousDD_Descr
        Get
            If _Gardetro_EkthDilousDD_Descr Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousDD_Descr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousDD_Descr = Value
        End Set
    End Property
    ''' <summary>
    ''' The select text joins this key to D1.DDID, so a row whose key matches no DD row still comes
    ''' back, with DDDescr null.
    ''' </summary>
    Public Property Gardetro_EkthDilousDDID() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousDDID
        Get
            Try
                If _Gardetro_EkthDilousDDID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilousDDID, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousDDID = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousEpon() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousEpon
        Get
            If _Gardetro_EkthDilousEpon Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousEpon, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousEpon = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousFylo() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousFylo
        Get
            If _Gardetro_EkthDilousFylo Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousFylo, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousFylo = Value
        End Set
    End Property
    ''' <summary>
    ''' The select text joins this key to the job table's Tables_Var.JobID column. JobDescr is null
    ''' when no job row matches.
    ''' </summary>
    Public Property Gardetro_EkthDilousJobID() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousJobID
        Get
            Try
                If _Gardetro_EkthDilousJobID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilousJobID, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousJobID = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousOnoma() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousOnoma
        Get
            If _Gardetro_EkthDilousOnoma Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousOnoma, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousOnoma = Value
        End Set
    End Property
    Private _Gardetro_EkthDilousOTA_Descr As Object
    ''' <summary>
    ''' The select text returns the OTA description under the column name OtaDescr, not under this
    ''' property's name.
    ''' </summary>
    Public Property Gardetro_EkthDilousOTA_Descr() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousOTA_Descr
        Get
            If _Gardetro_EkthDilousOTA_Descr Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousOTA_Descr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousOTA_Descr = Value
        End Set
    End Property
    Public Property Gardetro_EkthDilousOta_Pre() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousOta_Pre
        Get
            If _Gardetro_EkthDilousOta_Pre Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthDilousOta_Pre, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousOta_Pre = Value
        End Set
    End Property
    ''' <summary>
    ''' The select text joins this key to O.OtaID, and a left join keeps the book row when no OTA
    ''' row matches.
    ''' </summary>
    Public Property Gardetro_EkthDilousOTAID() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilousOTAID
        Get
            Try
                If _Gardetro_EkthDilousOTAID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilousOTAID, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilousOTAID = Value
        End Set
    End Property
    ''' <summary>
    ''' The full DateTime is returned, date part included. Anything that will not convert reads as
    ''' Nothing, as for the other DateTime properties.
    ''' </summary>
    Public Property Gardetro_EkthDilTime() As Object Implements IGardetro_BookEkth.Gardetro_EkthDilTime
        Get
            Try
                If _Gardetro_EkthDilTime Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthDilTime, DateTime)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthDilTime = Value
        End Set
    End Property
    Public Property Gardetro_EkthEgegram_L() As Object Implements IGardetro_BookEkth.Gardetro_EkthEgegram_L
        Get
            If _Gardetro_EkthEgegram_L Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthEgegram_L, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthEgegram_L = Value
        End Set
    End Property
    Public Property Gardetro_EkthEgegram_F() As Object Implements IGardetro_BookEkth.Gardetro_EkthEgegram_F
        Get
            If _Gardetro_EkthEgegram_F Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthEgegram_F, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthEgegram_F = Value
        End Set
    End Property
    ''' <summary>
    ''' Read like Gardetro_EkthDilEtos: any value that converts to a Long is returned as a Long, and
    ''' anything else reads as Nothing.
    ''' </summary>
    Public Property Gardetro_EkthEtos() As Object Implements IGardetro_BookEkth.Gardetro_EkthEtos
        Get
            Try
                If _Gardetro_EkthEtos Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthEtos, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthEtos = Value
        End Set
    End Property
    ''' <summary>
    ''' A caught conversion failure also returns Nothing here. An ID that was set to something
    ''' unconvertible therefore reads the same as no ID at all.
    ''' </summary>
    Public Property Gardetro_EkthID() As Object Implements IGardetro_BookEkth.Gardetro_EkthID
        Get
            Try
                If _Gardetro_EkthID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthID, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthID = Value
        End Set
    End Property
    ''' <summary>
    ''' The select text joins this key to C.EkthCat_ID. When no category matches, EkthCat_Descr and
    ''' EkthCat_Template come back null while the row is kept.
    ''' </summary>
    Public Property Gardetro_EkthKatigID() As Object Implements IGardetro_BookEkth.Gardetro_EkthKatigID
        Get
            Try
                If _Gardetro_EkthKatigID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_EkthKatigID, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthKatigID = Value
        End Set
    End Property
    Public Property Gardetro_EkthSxolia() As Object Implements IGardetro_BookEkth.Gardetro_EkthSxolia
        Get
            ' As with the other String properties, a value other than Nothing is converted with no
            ' Try, so DBNull.Value here throws on read.
            If _Gardetro_EkthSxolia Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthSxolia, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthSxolia = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike Gardetro_EkthArTomos, this value is read as a String with no Try. DBNull stored here
    ''' throws on read instead of returning Nothing.
    ''' </summary>
    Public Property Gardetro_EkthTomos() As Object Implements IGardetro_BookEkth.Gardetro_EkthTomos
        Get
            If _Gardetro_EkthTomos Is Nothing Then
                Return Nothing
            Else
                Return CType(_Gardetro_EkthTomos, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _Gardetro_EkthTomos = Value
        End Set
    End Property
    ''' <summary>
    ''' The select text joins this key to L.LixiarxosID, which is the source of LixiarxosName.
    ''' </summary>
    Public Property Gardetro_LixiarxosID() As Object Implements IGardetro_BookEkth.Gardetro_LixiarxosID
        Get
            Try
                If _Gardetro_LixiarxosID Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_Gardetro_LixiarxosID, Long)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            _Gardetro_LixiarxosID = Value
        End Set
    End Property
    ''' <summary>
    ''' Filled from L.LixiarxosName in the select text, so it is null for a row whose registrar key
    ''' matches nothing.
    ''' </summary>
    Private _LixiarxosName As Object
    Public Property LixiarxosName() As Object Implements IGardetro_BookEkth.LixiarxosName
        Get
            If _LixiarxosName Is Nothing Then
                Return Nothing
            Else
                Return CType(_LixiarxosName, String)
            End If
        End Get
        Set(ByVal Value As Object)
            _LixiarxosName = Value
        End Set
    End Property
    ''' <summary>
    ''' The select text also joins this key to D2.DDID, which supplies OTA_DDDescr.
    ''' </summary>
    Public Property ID_OTADD_ID() As Object Implements IGardetro_BookEkth.ID_OTADD_ID
        Get
            Try
                If f_ID_OTADD_ID Is Nothing Then
                    Return Nothing
                Else
                    ' This converts to Integer, not Long like the other keys. A stored 3000000000
                    ' overflows, the OverflowException is caught, and the getter returns Nothing,
                    ' although the same number would read fine through a Long property.
                    Return CType(f_ID_OTADD_ID, Integer)
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Object)
            f_ID_OTADD_ID = Value
        End Set
    End Property

    ''' <summary>
    ''' The description joined on ID_OTADD_ID, which the select text returns under this name.
    ''' </summary>
    Public Property OTA_DDDescr() As Object Implements IGardetro_BookEkth.OTA_DDDescr
        Get
            If f_OTA_DDDescr Is Nothing Then
                Return Nothing
            Else
                Return CType(f_OTA_DDDescr, String)
            End If
        End Get
        Set(ByVal Value As Object)
            f_OTA_DDDescr = Value
        End Set
    End Property
End Class
''' <summary>
''' Add and Insert take only Gardetro_BookEkth, so items put in through them always pass the cast in
''' Item.
''' </summary>
<Serializable()> Public Class Gardetro_BookEkthCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' List(index) throws ArgumentOutOfRangeException for an index below 0 or at or above Count,
    ''' and nothing here catches it.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Gardetro_BookEkth
        Get
            Return CType(List(index), Gardetro_BookEkth)
        End Get
    End Property

    Public Sub Add(ByVal item As Gardetro_BookEkth)
        ' Goes through CollectionBase.List, whose default validation rejects Nothing with
        ' ArgumentNullException. Every item added this way is therefore a real Gardetro_BookEkth.
        List.Add(item)
    End Sub
    Public Sub Insert(ByVal index As Integer, ByVal item As Gardetro_BookEkth)
        ' The index may run from 0 to Count inclusive; passing Count appends at the end. Any other
        ' index throws ArgumentOutOfRangeException, and later items shift up by one.
        List.Insert(index, item)
    End Sub
    Public Function ToArray() As Gardetro_BookEkth()
        ' The bound is Count - 1: a Count of 3 gives slots 0 to 2. A Count of 0 gives arr(-1), a
        ' zero-length array, so the loop is skipped and an empty array is returned rather than
        ' Nothing.
        Dim arr(Count - 1) As Gardetro_BookEkth
        Dim i As Integer
        For i = 0 To Count - 1
            ' Copies references, not objects. Changing a property through the array changes the
            ' same item in the collection, but adding or removing items afterwards leaves the
            ' array as it was.
            arr(i) = Me(i)
        Next
        Return arr
    End Function
End Class
