' Loads a single Gardetro_Gen row from SQL Server by its GenID, as one shared function of the
' partial ObjectDbLoader class. The function gets a connection from Globals, runs a parameterized
' SELECT built around Gardetro_Gen.SelectStatement, reads at most one row and copies each column
' into the matching property of a newly constructed object. Columns are copied in one of three
' ways: columns converted with Convert.ToInt32 or Convert.ToDateTime become Nothing on NULL, flag
' columns become False on NULL, and text columns become an empty string through VB concatenation.
' A Finally block closes the reader, command and connection whether the mapping succeeds or
' throws.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

    ''' <summary>
    ''' Loads one record by GenID. A missing record gives the freshly constructed Gardetro_Gen with its
    ''' own defaults, so the result is never Nothing.
    ''' </summary>
    Public Shared Function LoadGardetro_GenFromDb(ByVal GenID As Int64) As Gardetro_Gen

        '''''''''''''''''''''''''
        'SELECT
        '''''''''''''''''''''''''

        'Get a database connection
        Dim conn As SqlConnection = Globals.GetNewConnection()

        ' Declared outside the Try so the Finally block can reach it; it is assigned before the
        ' Try begins, so it is never Nothing by the time Finally runs.
        Dim cmd As SqlCommand
        ' Starts as Nothing so the Finally block can tell whether ExecuteReader ever produced a
        ' reader; if ExecuteReader throws, dr stays Nothing and only the command and connection
        ' are cleaned up.
        Dim dr As SqlDataReader = Nothing

        'Create and initialize the return object
        Dim ret_value As New Gardetro_Gen()

        ' Holds the result of the single Read call; False means no row matched, and every property
        ' then keeps its constructor value.
        Dim IsDataAvailable As Boolean

        ' SelectStatement is spliced between "SELECT " and the WHERE clause, so it has to supply
        ' the column list and the FROM part, including whatever yields the Descr columns, and must
        ' not end with a top-level WHERE of its own. Every column name read below must be present
        ' in it, because the reader's name indexer throws IndexOutOfRangeException for an unknown
        ' name.
        cmd = New SqlCommand("SELECT " & Gardetro_Gen.SelectStatement & " WHERE GenID=@GenID", conn)

        ' The key is passed as a parameter instead of being pasted into the SQL text, so it needs
        ' no quoting and the statement text stays the same for every GenID.
        Dim GenID_Param As New SqlParameter("@GenID", SqlDbType.Decimal)
        ' Every Int64 fits in a Decimal, so the key is widened without loss; a GenID of 1234
        ' travels as decimal 1234.
        GenID_Param.Value = GenID
        cmd.Parameters.Add(GenID_Param)

        ' Everything that uses the reader sits inside Try so the reader, command and connection
        ' are released even when a read or conversion throws. The exception is not caught: it
        ' reaches the caller, and the partly filled object is never returned.
        Try
        ' ExecuteReader needs an open connection, and this method never calls Open itself, so it
        ' depends on Globals.GetNewConnection returning a connection that is already open.
        dr = cmd.ExecuteReader()

        ' Read is called exactly once, so only the first row returned is used; if several rows
        ' carry the same GenID, the rest are ignored without any error.
        IsDataAvailable = dr.Read()

        ' All mapping sits under this one test, and there is no Else branch, so a missing row is
        ' not reported separately; a caller can only tell from the object's contents that nothing
        ' was loaded.
        If IsDataAvailable Then

            ' GenID is the only column read without a DBNull check, so a NULL here makes
            ' Convert.ToInt32 throw InvalidCastException. A stored value beyond the Int32 range,
            ' such as 3000000000, throws OverflowException even though the method accepts an Int64
            ' key. If the column comes back as a decimal, Convert.ToInt32 rounds half to even, so
            ' 6.5 becomes 6 and 7.5 becomes 8.
            ret_value.GenID = System.Convert.ToInt32(dr("GenID"))

            ' Pattern for number and date columns: the DBNull test comes first because
            ' Convert.ToInt32 and Convert.ToDateTime throw on DBNull. The property then gets
            ' Nothing, which means 0 or DateTime.MinValue for a plain value type and no value for
            ' a nullable one, so only a nullable property keeps NULL apart from a stored 0.
            If dr("ID_Etos") Is System.DBNull.Value Then
                ret_value.ID_Etos = Nothing
            Else
                ret_value.ID_Etos = System.Convert.ToInt32(dr("ID_Etos"))
            End If

            ' Pattern for text columns: VB's & operator treats DBNull.Value as an empty string, so
            ' a NULL column yields "" and each text property is given a String, never Nothing. A
            ' non-text column read this way arrives as its string form; a stored number 12 becomes
            ' "12".
            ret_value.ID_Tomos = "" & dr("ID_Tomos")

            If dr("ID_ArTomos") Is System.DBNull.Value Then
                ret_value.ID_ArTomos = Nothing
            Else
                ret_value.ID_ArTomos = System.Convert.ToInt32(dr("ID_ArTomos"))
            End If

            If dr("ID_OTADD_ID") Is System.DBNull.Value Then
                ret_value.ID_OTADD_ID = Nothing
            Else
                ret_value.ID_OTADD_ID = System.Convert.ToInt32(dr("ID_OTADD_ID"))
            End If

            ' Here the column name DDDescr differs from the property name OTA_DDDescr, so renaming
            ' either side means editing this line by hand.
            ret_value.OTA_DDDescr = "" & dr("DDDescr")

            ret_value.Child_FName = "" & dr("Child_FName")

            ret_value.Child_LName = "" & dr("Child_LName")

            ret_value.Child_Sex = "" & dr("Child_Sex")

            ' Convert.ToDateTime returns a stored DateTime unchanged; only a column that arrived
            ' as text would be parsed, and that parse follows the current culture.
            If dr("Birth_Date") Is System.DBNull.Value Then
                ret_value.Birth_Date = Nothing
            Else
                ret_value.Birth_Date = System.Convert.ToDateTime(dr("Birth_Date"))
            End If

            If dr("Birth_Time") Is System.DBNull.Value Then
                ret_value.Birth_Time = Nothing
            Else
                ret_value.Birth_Time = System.Convert.ToDateTime(dr("Birth_Time"))
            End If

            If dr("BirthTypeID") Is System.DBNull.Value Then
                ret_value.BirthTypeID = Nothing
            Else
                ret_value.BirthTypeID = System.Convert.ToInt32(dr("BirthTypeID"))
            End If

            If dr("Birth_ChildAA") Is System.DBNull.Value Then
                ret_value.Birth_ChildAA = Nothing
            Else
                ret_value.Birth_ChildAA = System.Convert.ToInt32(dr("Birth_ChildAA"))
            End If

            ret_value.Birth_Place = "" & dr("Birth_Place")

            ' Pattern for flag columns: a NULL becomes False rather than Nothing, so after
            ' loading, a NULL flag and a stored 0 look the same. Convert.ToBoolean maps a bit
            ' column directly and any non-zero number to True; a stored 2 gives True.
            If dr("IsBornDead") Is System.DBNull.Value Then
                ret_value.IsBornDead = False
            Else
                ret_value.IsBornDead = System.Convert.ToBoolean(dr("IsBornDead"))
            End If

            If dr("ClinicID") Is System.DBNull.Value Then
                ret_value.ClinicID = Nothing
            Else
                ret_value.ClinicID = System.Convert.ToInt32(dr("ClinicID"))
            End If

            If dr("Child_Mar_OtaID") Is System.DBNull.Value Then
                ret_value.Child_Mar_OtaID = Nothing
            Else
                ret_value.Child_Mar_OtaID = System.Convert.ToInt32(dr("Child_Mar_OtaID"))
            End If

            If dr("Child_Mar_DDID") Is System.DBNull.Value Then
                ret_value.Child_Mar_DDID = Nothing
            Else
                ret_value.Child_Mar_DDID = System.Convert.ToInt32(dr("Child_Mar_DDID"))
            End If

            If dr("DilG_Date") Is System.DBNull.Value Then
                ret_value.DilG_Date = Nothing
            Else
                ret_value.DilG_Date = System.Convert.ToDateTime(dr("DilG_Date"))
            End If

            ' The year is loaded as its own Int32, apart from DilG_Date; Convert.ToInt32 also
            ' parses a numeric string, so a text value "1998" would load as 1998.
            If dr("DilG_Year") Is System.DBNull.Value Then
                ret_value.DilG_Year = Nothing
            Else
                ret_value.DilG_Year = System.Convert.ToInt32(dr("DilG_Year"))
            End If

            ret_value.DilG_No = "" & dr("DilG_No")

            ret_value.LixiarxeioAddress = "" & dr("LixiarxeioAddress")

            If dr("LixiarxosID") Is System.DBNull.Value Then
                ret_value.LixiarxosID = Nothing
            Else
                ret_value.LixiarxosID = System.Convert.ToInt32(dr("LixiarxosID"))
            End If

            ret_value.DilG_Lname = "" & dr("DilG_Lname")

            ret_value.DilG_Fname = "" & dr("DilG_Fname")

            ret_value.DilG_ADT = "" & dr("DilG_ADT")

            If dr("DilG_EpagID") Is System.DBNull.Value Then
                ret_value.DilG_EpagID = Nothing
            Else
                ret_value.DilG_EpagID = System.Convert.ToInt32(dr("DilG_EpagID"))
            End If

            ret_value.FA_Lname = "" & dr("FA_Lname")

            ret_value.FA_Fname = "" & dr("FA_Fname")

            ret_value.FA_FatherName = "" & dr("FA_FatherName")

            If dr("FA_EpagID") Is System.DBNull.Value Then
                ret_value.FA_EpagID = Nothing
            Else
                ret_value.FA_EpagID = System.Convert.ToInt32(dr("FA_EpagID"))
            End If

            If dr("FA_ThriskID") Is System.DBNull.Value Then
                ret_value.FA_ThriskID = Nothing
            Else
                ret_value.FA_ThriskID = System.Convert.ToInt32(dr("FA_ThriskID"))
            End If

            If dr("FA_YpikID") Is System.DBNull.Value Then
                ret_value.FA_YpikID = Nothing
            Else
                ret_value.FA_YpikID = System.Convert.ToInt32(dr("FA_YpikID"))
            End If

            ret_value.FA_AddrRoad = "" & dr("FA_AddrRoad")

            ret_value.FA_AddrNo = "" & dr("FA_AddrNo")

            ret_value.FA_AddrCity = "" & dr("FA_AddrCity")

            ret_value.FA_AddrNomos = "" & dr("FA_AddrNomos")

            ret_value.FA_AddrCountry = "" & dr("FA_AddrCountry")

            ret_value.FA_Dim_OTA_Pre = "" & dr("FA_Dim_OTA_Pre")

            If dr("FA_Dim_OtaID") Is System.DBNull.Value Then
                ret_value.FA_Dim_OtaID = Nothing
            Else
                ret_value.FA_Dim_OtaID = System.Convert.ToInt32(dr("FA_Dim_OtaID"))
            End If

            If dr("FA_Dim_DDID") Is System.DBNull.Value Then
                ret_value.FA_Dim_DDID = Nothing
            Else
                ret_value.FA_Dim_DDID = System.Convert.ToInt32(dr("FA_Dim_DDID"))
            End If

            ret_value.FA_Dim_No = "" & dr("FA_Dim_No")

            ' The date and the year are loaded independently, and nothing here checks that they
            ' agree; a row whose FA_BirthDate falls in one year while FA_BirthYear holds another
            ' keeps both as stored.
            If dr("FA_BirthDate") Is System.DBNull.Value Then
                ret_value.FA_BirthDate = Nothing
            Else
                ret_value.FA_BirthDate = System.Convert.ToDateTime(dr("FA_BirthDate"))
            End If

            If dr("FA_BirthYear") Is System.DBNull.Value Then
                ret_value.FA_BirthYear = Nothing
            Else
                ret_value.FA_BirthYear = System.Convert.ToInt32(dr("FA_BirthYear"))
            End If

            If dr("FA_EducationID") Is System.DBNull.Value Then
                ret_value.FA_EducationID = Nothing
            Else
                ret_value.FA_EducationID = System.Convert.ToInt32(dr("FA_EducationID"))
            End If

            If dr("FA_Mar_OtaID") Is System.DBNull.Value Then
                ret_value.FA_Mar_OtaID = Nothing
            Else
                ret_value.FA_Mar_OtaID = System.Convert.ToInt32(dr("FA_Mar_OtaID"))
            End If

            If dr("FA_Mar_DDID") Is System.DBNull.Value Then
                ret_value.FA_Mar_DDID = Nothing
            Else
                ret_value.FA_Mar_DDID = System.Convert.ToInt32(dr("FA_Mar_DDID"))
            End If

            ret_value.FA_Mar_No = "" & dr("FA_Mar_No")

            ret_value.FA_ADT = "" & dr("FA_ADT")

            ret_value.FA_ADT_Ekdosi = "" & dr("FA_ADT_Ekdosi")

            If dr("FA_ADT_Date") Is System.DBNull.Value Then
                ret_value.FA_ADT_Date = Nothing
            Else
                ret_value.FA_ADT_Date = System.Convert.ToDateTime(dr("FA_ADT_Date"))
            End If

            If dr("FA_ChildAA") Is System.DBNull.Value Then
                ret_value.FA_ChildAA = Nothing
            Else
                ret_value.FA_ChildAA = System.Convert.ToInt32(dr("FA_ChildAA"))
            End If

            ret_value.MA_Lname = "" & dr("MA_Lname")

            ret_value.MA_Fname = "" & dr("MA_Fname")

            ret_value.MA_FatherName = "" & dr("MA_FatherName")

            ret_value.MA_Genos = "" & dr("MA_Genos")

            If dr("MA_EpagID") Is System.DBNull.Value Then
                ret_value.MA_EpagID = Nothing
            Else
                ret_value.MA_EpagID = System.Convert.ToInt32(dr("MA_EpagID"))
            End If

            If dr("MA_ThriskID") Is System.DBNull.Value Then
                ret_value.MA_ThriskID = Nothing
            Else
                ret_value.MA_ThriskID = System.Convert.ToInt32(dr("MA_ThriskID"))
            End If

            If dr("MA_YpikID") Is System.DBNull.Value Then
                ret_value.MA_YpikID = Nothing
            Else
                ret_value.MA_YpikID = System.Convert.ToInt32(dr("MA_YpikID"))
            End If

            ret_value.MA_AddrRoad = "" & dr("MA_AddrRoad")

            ret_value.MA_AddrNo = "" & dr("MA_AddrNo")

            ret_value.MA_AddrCity = "" & dr("MA_AddrCity")

            ret_value.MA_AddrNomos = "" & dr("MA_AddrNomos")

            ret_value.MA_AddrCountry = "" & dr("MA_AddrCountry")

            ret_value.MA_Dim_OTA_Pre = "" & dr("MA_Dim_OTA_Pre")

            If dr("MA_Dim_OtaID") Is System.DBNull.Value Then
                ret_value.MA_Dim_OtaID = Nothing
            Else
                ret_value.MA_Dim_OtaID = System.Convert.ToInt32(dr("MA_Dim_OtaID"))
            End If

            If dr("MA_Dim_DDID") Is System.DBNull.Value Then
                ret_value.MA_Dim_DDID = Nothing
            Else
                ret_value.MA_Dim_DDID = System.Convert.ToInt32(dr("MA_Dim_DDID"))
            End If

            ret_value.MA_Dim_No = "" & dr("MA_Dim_No")

            If dr("MA_BirthDate") Is System.DBNull.Value Then
                ret_value.MA_BirthDate = Nothing
            Else
                ret_value.MA_BirthDate = System.Convert.ToDateTime(dr("MA_BirthDate"))
            End If

            If dr("MA_BirthYear") Is System.DBNull.Value Then
                ret_value.MA_BirthYear = Nothing
            Else
                ret_value.MA_BirthYear = System.Convert.ToInt32(dr("MA_BirthYear"))
            End If

            If dr("MA_EducationID") Is System.DBNull.Value Then
                ret_value.MA_EducationID = Nothing
            Else
                ret_value.MA_EducationID = System.Convert.ToInt32(dr("MA_EducationID"))
            End If

            ret_value.MA_ADT = "" & dr("MA_ADT")

            ret_value.MA_ADT_Ekdosi = "" & dr("MA_ADT_Ekdosi")

            If dr("MA_ADT_Date") Is System.DBNull.Value Then
                ret_value.MA_ADT_Date = Nothing
            Else
                ret_value.MA_ADT_Date = System.Convert.ToDateTime(dr("MA_ADT_Date"))
            End If

            If dr("MA_ChildAA") Is System.DBNull.Value Then
                ret_value.MA_ChildAA = Nothing
            Else
                ret_value.MA_ChildAA = System.Convert.ToInt32(dr("MA_ChildAA"))
            End If

            If dr("VAP_Date") Is System.DBNull.Value Then
                ret_value.VAP_Date = Nothing
            Else
                ret_value.VAP_Date = System.Convert.ToDateTime(dr("VAP_Date"))
            End If

            ret_value.VAP_Place = "" & dr("VAP_Place")

            ret_value.VAP_ChurchType = "" & dr("VAP_ChurchType")

            ret_value.VAP_ChurchName = "" & dr("VAP_ChurchName")

            If dr("VAP_ThriskID") Is System.DBNull.Value Then
                ret_value.VAP_ThriskID = Nothing
            Else
                ret_value.VAP_ThriskID = System.Convert.ToInt32(dr("VAP_ThriskID"))
            End If

            ret_value.VAP_IereasType = "" & dr("VAP_IereasType")

            ret_value.VAP_IereasName = "" & dr("VAP_IereasName")

            ret_value.VAP_Anadoxos = "" & dr("VAP_Anadoxos")

            ret_value.VAP_Dil_Name = "" & dr("VAP_Dil_Name")

            ret_value.VAP_Dil_ADT = "" & dr("VAP_Dil_ADT")

            ret_value.VAP_Dil_addrRoad = "" & dr("VAP_Dil_addrRoad")

            ret_value.VAP_Dil_addrNo = "" & dr("VAP_Dil_addrNo")

            ret_value.VAP_Dil_addrCity = "" & dr("VAP_Dil_addrCity")

            ret_value.VAP_Dil_addrNomos = "" & dr("VAP_Dil_addrNomos")

            ret_value.VAP_Dil_addrCountry = "" & dr("VAP_Dil_addrCountry")

            If dr("VAP_Dil_Date") Is System.DBNull.Value Then
                ret_value.VAP_Dil_Date = Nothing
            Else
                ret_value.VAP_Dil_Date = System.Convert.ToDateTime(dr("VAP_Dil_Date"))
            End If

            ret_value.VAP_Comment = "" & dr("VAP_Comment")

            If dr("IsOnomatodosia") Is System.DBNull.Value Then
                ret_value.IsOnomatodosia = False
            Else
                ret_value.IsOnomatodosia = System.Convert.ToBoolean(dr("IsOnomatodosia"))
            End If

            If dr("Onomat_date") Is System.DBNull.Value Then
                ret_value.Onomat_date = Nothing
            Else
                ret_value.Onomat_date = System.Convert.ToDateTime(dr("Onomat_date"))
            End If

            ret_value.Death_Doctor = "" & dr("Death_Doctor")

            If dr("Death_Vev_Date") Is System.DBNull.Value Then
                ret_value.Death_Vev_Date = Nothing
            Else
                ret_value.Death_Vev_Date = System.Convert.ToDateTime(dr("Death_Vev_Date"))
            End If

            ret_value.Death_Place = "" & dr("Death_Place")

            ret_value.Death_Place_Eidos = "" & dr("Death_Place_Eidos")

            ret_value.Death_reason = "" & dr("Death_reason")

            If dr("Death_Date") Is System.DBNull.Value Then
                ret_value.Death_Date = Nothing
            Else
                ret_value.Death_Date = System.Convert.ToDateTime(dr("Death_Date"))
            End If

            If dr("Death_Time") Is System.DBNull.Value Then
                ret_value.Death_Time = Nothing
            Else
                ret_value.Death_Time = System.Convert.ToDateTime(dr("Death_Time"))
            End If

            ' These three flags are read independently with the False-on-NULL pattern; nothing
            ' here prevents more than one of them from being True at once.
            If dr("IsClassified") Is System.DBNull.Value Then
                ret_value.IsClassified = False
            Else
                ret_value.IsClassified = System.Convert.ToBoolean(dr("IsClassified"))
            End If

            If dr("IsAnagnorisi") Is System.DBNull.Value Then
                ret_value.IsAnagnorisi = False
            Else
                ret_value.IsAnagnorisi = System.Convert.ToBoolean(dr("IsAnagnorisi"))
            End If

            If dr("IsApokirixi") Is System.DBNull.Value Then
                ret_value.IsApokirixi = False
            Else
                ret_value.IsApokirixi = System.Convert.ToBoolean(dr("IsApokirixi"))
            End If

            ' From here the Descr text columns are copied as plain strings next to the ID
            ' properties loaded above. Nothing checks that a description matches its ID, and a
            ' NULL description becomes "" even when the matching ID holds a value.
            ret_value.Child_Mar_OTA_Pre = "" & dr("Child_Mar_OTA_Pre")

            ret_value.FA_Mar_OTA_Pre = "" & dr("FA_Mar_OTA_Pre")

            ret_value.BirthTypeDescr = "" & dr("BirthTypeDescr")

            ret_value.ClinicDescr = "" & dr("ClinicDescr")

            ret_value.Child_Mar_OtaDescr = "" & dr("Child_Mar_OtaDescr")

            ret_value.Child_Mar_DDDescr = "" & dr("Child_Mar_DDDescr")

            ret_value.DilG_EpagDescr = "" & dr("DilG_EpagDescr")

            ret_value.FA_EpagDescr = "" & dr("FA_EpagDescr")

            ret_value.FA_ThriskDescr = "" & dr("FA_ThriskDescr")

            ret_value.FA_YpikDescr = "" & dr("FA_YpikDescr")

            ret_value.FA_Dim_OtaDescr = "" & dr("FA_Dim_OtaDescr")

            ret_value.FA_Dim_DDDescr = "" & dr("FA_Dim_DDDescr")

            ret_value.FA_EducationDescr = "" & dr("FA_EducationDescr")

            ret_value.FA_Mar_OtaDescr = "" & dr("FA_Mar_OtaDescr")

            ret_value.FA_Mar_DDDescr = "" & dr("FA_Mar_DDDescr")

            ret_value.MA_EpagDescr = "" & dr("MA_EpagDescr")

            ret_value.MA_ThriskDescr = "" & dr("MA_ThriskDescr")

            ret_value.MA_YpikDescr = "" & dr("MA_YpikDescr")

            ret_value.MA_Dim_OtaDescr = "" & dr("MA_Dim_OtaDescr")

            ret_value.MA_Dim_DDDescr = "" & dr("MA_Dim_DDDescr")

            ret_value.VAP_ThriskDescr = "" & dr("VAP_ThriskDescr")

            ret_value.MA_EducationDescr = "" & dr("MA_EducationDescr")

            ret_value.Comments = "" & dr("Comments")

            ret_value.LixiarxosDescr = "" & dr("LixiarxosDescr")

            If dr("Child_DimMiteras") Is System.DBNull.Value Then
                ret_value.Child_DimMiteras = False
            Else
                ret_value.Child_DimMiteras = System.Convert.ToBoolean(dr("Child_DimMiteras"))
            End If

            ' Child_Weight goes through the text pattern, so it is kept as a string rather than a
            ' number and needs no NULL check; a numeric column would arrive as its string form.
            ret_value.Child_Weight = "" & dr("Child_Weight")

            If dr("Child_IsLegal") Is System.DBNull.Value Then
                ret_value.Child_IsLegal = False
            Else
                ret_value.Child_IsLegal = System.Convert.ToBoolean(dr("Child_IsLegal"))
            End If

            If dr("Parent_WedDate") Is System.DBNull.Value Then
                ret_value.Parent_WedDate = Nothing
            Else
                ret_value.Parent_WedDate = System.Convert.ToDateTime(dr("Parent_WedDate"))
            End If

            If dr("Child_Delivery") Is System.DBNull.Value Then
                ret_value.Child_Delivery = Nothing
            Else
                ret_value.Child_Delivery = System.Convert.ToInt32(dr("Child_Delivery"))
            End If

            ' The counts are loaded one at a time with no check that MA_Ch_Alive, MA_Ch_BornDead
            ' and MA_Ch_Dead add up to MA_TotalChildren; values 3, 1 and 0 against a total of 5
            ' are kept exactly as stored.
            If dr("MA_TotalChildren") Is System.DBNull.Value Then
                ret_value.MA_TotalChildren = Nothing
            Else
                ret_value.MA_TotalChildren = System.Convert.ToInt32(dr("MA_TotalChildren"))
            End If

            If dr("MA_Ch_Alive") Is System.DBNull.Value Then
                ret_value.MA_Ch_Alive = Nothing
            Else
                ret_value.MA_Ch_Alive = System.Convert.ToInt32(dr("MA_Ch_Alive"))
            End If

            If dr("MA_Ch_BornDead") Is System.DBNull.Value Then
                ret_value.MA_Ch_BornDead = Nothing
            Else
                ret_value.MA_Ch_BornDead = System.Convert.ToInt32(dr("MA_Ch_BornDead"))
            End If

            If dr("MA_Ch_Dead") Is System.DBNull.Value Then
                ret_value.MA_Ch_Dead = Nothing
            Else
                ret_value.MA_Ch_Dead = System.Convert.ToInt32(dr("MA_Ch_Dead"))
            End If

            ret_value.Preg_duration = "" & dr("Preg_duration")

            If dr("Gen_Place") Is System.DBNull.Value Then
                ret_value.Gen_Place = Nothing
            Else
                ret_value.Gen_Place = System.Convert.ToInt32(dr("Gen_Place"))
            End If

            ' XMLSync and Paravolo_Paid use the flag pattern, so a NULL in either reads as False,
            ' the same as an explicit 0.
            If dr("XMLSync") Is System.DBNull.Value Then
                ret_value.XMLSync = False
            Else
                ret_value.XMLSync = System.Convert.ToBoolean(dr("XMLSync"))
            End If

            If dr("Paravolo_Paid") Is System.DBNull.Value Then
                ret_value.Paravolo_Paid = False
            Else
                ret_value.Paravolo_Paid = System.Convert.ToBoolean(dr("Paravolo_Paid"))
            End If

            ret_value.Paravolo_No = "" & dr("Paravolo_No")

            If dr("IsCourier") Is System.DBNull.Value Then
                ret_value.IsCourier = False
            Else
                ret_value.IsCourier = System.Convert.ToBoolean(dr("IsCourier"))
            End If

            If dr("Vap_Dilon_ID") Is System.DBNull.Value Then
                ret_value.Vap_Dilon_ID = Nothing
            Else
                ret_value.Vap_Dilon_ID = System.Convert.ToInt32(dr("Vap_Dilon_ID"))
            End If

            ret_value.FA_Mar_Etos = "" & dr("FA_Mar_Etos")

            ret_value.DilG_AddrCity = "" & dr("DilG_AddrCity")

            ret_value.DilG_AddrCountry = "" & dr("DilG_AddrCountry")

            ret_value.DilG_AddrNo = "" & dr("DilG_AddrNo")

            ret_value.DilG_AddrNomos = "" & dr("DilG_AddrNomos")

            ret_value.DilG_AddrRoad = "" & dr("DilG_AddrRoad")

            ret_value.FA_MotherName = "" & dr("FA_MotherName")

            ret_value.MA_MotherName = "" & dr("MA_MotherName")

            If dr("Stat_Death_Certification") Is System.DBNull.Value Then
                ret_value.Stat_Death_Certification = Nothing
            Else
                ret_value.Stat_Death_Certification = System.Convert.ToInt32(dr("Stat_Death_Certification"))
            End If

            If dr("Stat_Death_Place") Is System.DBNull.Value Then
                ret_value.Stat_Death_Place = Nothing
            Else
                ret_value.Stat_Death_Place = System.Convert.ToInt32(dr("Stat_Death_Place"))
            End If

            ' Each OtaKALID value is followed by its Descr text: the ID takes the Nothing-on-NULL
            ' path and the text the empty-string path, so a row with both NULL yields Nothing plus
            ' "".
            If dr("Child_Mar_OtaKALID") Is System.DBNull.Value Then
                ret_value.Child_Mar_OtaKALID = Nothing
            Else
                ret_value.Child_Mar_OtaKALID = System.Convert.ToInt32(dr("Child_Mar_OtaKALID"))
            End If

            ret_value.Child_Mar_OtaKALID_Descr = "" & dr("Child_Mar_OtaKALID_Descr")

            If dr("FA_Dim_OtaKALID") Is System.DBNull.Value Then
                ret_value.FA_Dim_OtaKALID = Nothing
            Else
                ret_value.FA_Dim_OtaKALID = System.Convert.ToInt32(dr("FA_Dim_OtaKALID"))
            End If

            ret_value.FA_Dim_OtaKALID_Descr = "" & dr("FA_Dim_OtaKALID_Descr")

            If dr("FA_Mar_OtaKALID") Is System.DBNull.Value Then
                ret_value.FA_Mar_OtaKALID = Nothing
            Else
                ret_value.FA_Mar_OtaKALID = System.Convert.ToInt32(dr("FA_Mar_OtaKALID"))
            End If

            ret_value.FA_Mar_OtaKALID_Descr = "" & dr("FA_Mar_OtaKALID_Descr")

            If dr("MA_Dim_OtaKALID") Is System.DBNull.Value Then
                ret_value.MA_Dim_OtaKALID = Nothing
            Else
                ret_value.MA_Dim_OtaKALID = System.Convert.ToInt32(dr("MA_Dim_OtaKALID"))
            End If

            ' This is the last column copied; any further column that SelectStatement returns is
            ' fetched with the row and then dropped.
            ret_value.MA_Dim_OtaKALID_Descr = "" & dr("MA_Dim_OtaKALID_Descr")

        End If 'loaded

        Finally
        'Clean up command and connection
        If dr IsNot Nothing Then dr.Close()
        ' The reader is closed first because the connection stays busy while a reader is open on
        ' it; disposing the command does not close the connection, which is why the connection is
        ' closed separately below.
        cmd.Dispose()

        ' With connection pooling on, as it is by default in SqlClient, Close returns the
        ' connection to the pool; the Dispose that follows does nothing further harmful.
        conn.Close()
        conn.Dispose()
        End Try

        ' Only fields whose columns were copied above carry stored values. Every other property
        ' keeps what the Gardetro_Gen constructor set.
        Return ret_value

    End Function

End Class
