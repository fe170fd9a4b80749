' Reads one row by its WedID key through a parameterized SqlCommand and copies each column into a
' new Gardetro_Wed. Database NULLs become Nothing, False or an empty string, depending on how each
' property is filled. The SQL text is Gardetro_Wed.SelectStatement with a WHERE clause appended,
' so every column name read here must be returned by that statement. The connection comes from
' Globals.GetNewConnection. The command, reader and connection are released in a Finally block, so
' an exception still frees them before it reaches the caller.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class ObjectDbLoader


#Region " Load Single Item "

    ''' <summary>
    ''' Returns a new Gardetro_Wed even when no row matches WedID, so callers cannot test for Nothing to
    ''' detect a missing record. Every field then keeps its default, and WedID stays at its default
    ''' value.
    ''' </summary>
    Public Shared Function LoadGardetro_WedFromDb(ByVal WedID As Long) As Gardetro_Wed
        ' The connection is fetched outside the Try, so if GetNewConnection throws there is
        ' nothing for the Finally block to release. Nothing here calls Open, so the connection
        ' must already be open or the ExecuteReader call below throws InvalidOperationException.
        Dim dbConnection As SqlConnection = Globals.GetNewConnection()
        ' Command and reader start as Nothing so the Finally block can tell which of them exist
        ' when the Try stops early. For example, a bad SelectStatement makes ExecuteReader throw
        ' while dbReader is still Nothing.
        Dim dbCommand As SqlCommand = Nothing
        Dim dbReader As SqlDataReader = Nothing
        ' Created before the query runs, so the same instance is returned whether or not Read
        ' finds a row; any property not assigned below keeps what the Gardetro_Wed constructor
        ' gives it.
        Dim myGardetro_Wed As New Gardetro_Wed
        Try
        ' The text is built as "SELECT " + SelectStatement + " WHERE WedID=@WedID".
        ' SelectStatement must therefore end with its column list and FROM clause, including any
        ' joins, and carry no WHERE of its own. It must also return every column name read below,
        ' because the reader's name indexer throws IndexOutOfRangeException for an unknown column.
        dbCommand = New SqlCommand("SELECT " & Gardetro_Wed.SelectStatement & " WHERE WedID=@WedID", dbConnection)
        ' The key goes in as a parameter typed Decimal rather than as text in the SQL string; a
        ' Long such as 1024 is sent as decimal 1024.
        Dim Param_WedID As New SqlParameter("@WedID", SqlDbType.Decimal)
        Param_WedID.Value = WedID
        dbCommand.Parameters.Add(Param_WedID)
        ' The reader holds the connection busy until it is closed in the Finally block, so no
        ' other command can run on this connection while the fields are being copied.
        dbReader = dbCommand.ExecuteReader()
        ' Read is called only once, so if several rows shared the same WedID only the first in the
        ' reader's order would be mapped and the rest ignored.
        If dbReader.Read() Then
            ' WedID needs no DBNull test: a row matches WedID=@WedID only when the column equals a
            ' non-null value. Convert.ToInt32 rounds a decimal to the nearest integer, ties to
            ' even (12.5 gives 12). It throws OverflowException for a value beyond the Int32
            ' range, such as 3000000000.
            myGardetro_Wed.WedID = Convert.ToInt32(dbReader("WedID"))
            ' This is the pattern for numeric id columns. DBNull is tested first because
            ' Convert.ToInt32(DBNull.Value) throws InvalidCastException. Assigning Nothing gives
            ' the property type's default: 0 for a plain Integer, or no value for a Nullable(Of
            ' Integer).
            If dbReader("ID_Etos") Is DBNull.Value Then myGardetro_Wed.ID_Etos = Nothing Else myGardetro_Wed.ID_Etos = Convert.ToInt32(dbReader("ID_Etos"))
            ' This is the pattern for text columns. The VB & operator treats DBNull as an empty
            ' string, so a NULL column gives "" and never Nothing. A non-string value is turned
            ' into its text, so a numeric 7 becomes "7".
            myGardetro_Wed.ID_Tomos = "" & dbReader("ID_Tomos")
            If dbReader("ID_ArTomos") Is DBNull.Value Then myGardetro_Wed.ID_ArTomos = Nothing Else myGardetro_Wed.ID_ArTomos = Convert.ToInt32(dbReader("ID_ArTomos"))
            If dbReader("ID_OTADD_ID") Is DBNull.Value Then myGardetro_Wed.ID_OTADD_ID = Nothing Else myGardetro_Wed.ID_OTADD_ID = Convert.ToInt32(dbReader("ID_OTADD_ID"))
            ' OTA_DDDescr is filled from a column named DDDescr, not OTA_DDDescr, so renaming
            ' either side means changing this line and SelectStatement together.
            myGardetro_Wed.OTA_DDDescr = "" & dbReader("DDDescr")
            myGardetro_Wed.LixiarxeioAddress = "" & dbReader("LixiarxeioAddress")
            If dbReader("LixiarxosID") Is DBNull.Value Then myGardetro_Wed.LixiarxosID = Nothing Else myGardetro_Wed.LixiarxosID = Convert.ToInt32(dbReader("LixiarxosID"))
            ' Date and time go into separate properties through Convert.ToDateTime. Each column
            ' must therefore come back as a DateTime or as a string parsable in the current
            ' culture. A SQL time column would come back as a TimeSpan, which Convert.ToDateTime
            ' rejects with InvalidCastException.
            If dbReader("DilW_Date") Is DBNull.Value Then myGardetro_Wed.DilW_Date = Nothing Else myGardetro_Wed.DilW_Date = Convert.ToDateTime(dbReader("DilW_Date"))
            If dbReader("DilW_Time") Is DBNull.Value Then myGardetro_Wed.DilW_Time = Nothing Else myGardetro_Wed.DilW_Time = Convert.ToDateTime(dbReader("DilW_Time"))
            myGardetro_Wed.W_Location = "" & dbReader("W_Location")
            myGardetro_Wed.W_Type = "" & dbReader("W_Type")
            If dbReader("W_ThriskID") Is DBNull.Value Then myGardetro_Wed.W_ThriskID = Nothing Else myGardetro_Wed.W_ThriskID = Convert.ToInt32(dbReader("W_ThriskID"))
            myGardetro_Wed.W_PlaceType = "" & dbReader("W_PlaceType")
            myGardetro_Wed.W_Place = "" & dbReader("W_Place")
            If dbReader("W_Date") Is DBNull.Value Then myGardetro_Wed.W_Date = Nothing Else myGardetro_Wed.W_Date = Convert.ToDateTime(dbReader("W_Date"))
            If dbReader("W_Time") Is DBNull.Value Then myGardetro_Wed.W_Time = Nothing Else myGardetro_Wed.W_Time = Convert.ToDateTime(dbReader("W_Time"))
            myGardetro_Wed.WT_Title = "" & dbReader("WT_Title")
            myGardetro_Wed.WT_FName = "" & dbReader("WT_FName")
            myGardetro_Wed.WT_LName = "" & dbReader("WT_LName")
            myGardetro_Wed.WML_No = "" & dbReader("WML_No")
            myGardetro_Wed.WML_Ekdotis = "" & dbReader("WML_Ekdotis")
            myGardetro_Wed.WFL_No = "" & dbReader("WFL_No")
            myGardetro_Wed.WFL_Ekdotis = "" & dbReader("WFL_Ekdotis")
            myGardetro_Wed.W_ChildLName = "" & dbReader("W_ChildLName")
            myGardetro_Wed.M_FName = "" & dbReader("M_FName")
            myGardetro_Wed.M_LName = "" & dbReader("M_LName")
            myGardetro_Wed.MF_FName = "" & dbReader("MF_FName")
            myGardetro_Wed.MF_LName = "" & dbReader("MF_LName")
            myGardetro_Wed.MM_FName = "" & dbReader("MM_FName")
            myGardetro_Wed.MM_LName = "" & dbReader("MM_LName")
            myGardetro_Wed.MM_Genos = "" & dbReader("MM_Genos")
            If dbReader("M_EpagID") Is DBNull.Value Then myGardetro_Wed.M_EpagID = Nothing Else myGardetro_Wed.M_EpagID = Convert.ToInt32(dbReader("M_EpagID"))
            If dbReader("M_ThriskID") Is DBNull.Value Then myGardetro_Wed.M_ThriskID = Nothing Else myGardetro_Wed.M_ThriskID = Convert.ToInt32(dbReader("M_ThriskID"))
            If dbReader("M_YpikID") Is DBNull.Value Then myGardetro_Wed.M_YpikID = Nothing Else myGardetro_Wed.M_YpikID = Convert.ToInt32(dbReader("M_YpikID"))
            myGardetro_Wed.M_AddrRoad = "" & dbReader("M_AddrRoad")
            myGardetro_Wed.M_AddrNo = "" & dbReader("M_AddrNo")
            myGardetro_Wed.M_AddrCity = "" & dbReader("M_AddrCity")
            myGardetro_Wed.M_AddrNomos = "" & dbReader("M_AddrNomos")
            myGardetro_Wed.M_AddrCountry = "" & dbReader("M_AddrCountry")
            If dbReader("M_BirthDate") Is DBNull.Value Then myGardetro_Wed.M_BirthDate = Nothing Else myGardetro_Wed.M_BirthDate = Convert.ToDateTime(dbReader("M_BirthDate"))
            ' The age is stored through the text rule, so a numeric column value of 30 arrives as
            ' the string "30", and a NULL arrives as "".
            myGardetro_Wed.M_Age = "" & dbReader("M_Age")
            If dbReader("M_Dim_OtaID") Is DBNull.Value Then myGardetro_Wed.M_Dim_OtaID = Nothing Else myGardetro_Wed.M_Dim_OtaID = Convert.ToInt32(dbReader("M_Dim_OtaID"))
            If dbReader("M_Dim_DDID") Is DBNull.Value Then myGardetro_Wed.M_Dim_DDID = Nothing Else myGardetro_Wed.M_Dim_DDID = Convert.ToInt32(dbReader("M_Dim_DDID"))
            myGardetro_Wed.M_Dim_AA = "" & dbReader("M_Dim_AA")
            myGardetro_Wed.M_Dim_OTA_Pre = "" & dbReader("M_Dim_OTA_Pre")
            myGardetro_Wed.M_ADT = "" & dbReader("M_ADT")
            myGardetro_Wed.M_ADT_Ekdosi = "" & dbReader("M_ADT_Ekdosi")
            If dbReader("M_ADT_Date") Is DBNull.Value Then myGardetro_Wed.M_ADT_Date = Nothing Else myGardetro_Wed.M_ADT_Date = Convert.ToDateTime(dbReader("M_ADT_Date"))
            If dbReader("M_Child_AA") Is DBNull.Value Then myGardetro_Wed.M_Child_AA = Nothing Else myGardetro_Wed.M_Child_AA = Convert.ToInt32(dbReader("M_Child_AA"))
            myGardetro_Wed.M_W_Bathmos = "" & dbReader("M_W_Bathmos")
            If dbReader("M_Mar_OtaID") Is DBNull.Value Then myGardetro_Wed.M_Mar_OtaID = Nothing Else myGardetro_Wed.M_Mar_OtaID = Convert.ToInt32(dbReader("M_Mar_OtaID"))
            If dbReader("M_Mar_DDID") Is DBNull.Value Then myGardetro_Wed.M_Mar_DDID = Nothing Else myGardetro_Wed.M_Mar_DDID = Convert.ToInt32(dbReader("M_Mar_DDID"))
            myGardetro_Wed.M_Mar_AA = "" & dbReader("M_Mar_AA")
            myGardetro_Wed.M_Mar_Etos = "" & dbReader("M_Mar_Etos")
            myGardetro_Wed.F_FName = "" & dbReader("F_FName")
            myGardetro_Wed.F_LName = "" & dbReader("F_LName")
            myGardetro_Wed.F_Genos = "" & dbReader("F_Genos")
            myGardetro_Wed.FF_FName = "" & dbReader("FF_FName")
            myGardetro_Wed.FF_LName = "" & dbReader("FF_LName")
            myGardetro_Wed.FM_FName = "" & dbReader("FM_FName")
            myGardetro_Wed.FM_LName = "" & dbReader("FM_LName")
            myGardetro_Wed.FM_Genos = "" & dbReader("FM_Genos")
            If dbReader("F_EpagID") Is DBNull.Value Then myGardetro_Wed.F_EpagID = Nothing Else myGardetro_Wed.F_EpagID = Convert.ToInt32(dbReader("F_EpagID"))
            If dbReader("F_ThriskID") Is DBNull.Value Then myGardetro_Wed.F_ThriskID = Nothing Else myGardetro_Wed.F_ThriskID = Convert.ToInt32(dbReader("F_ThriskID"))
            If dbReader("F_YpikID") Is DBNull.Value Then myGardetro_Wed.F_YpikID = Nothing Else myGardetro_Wed.F_YpikID = Convert.ToInt32(dbReader("F_YpikID"))
            myGardetro_Wed.F_AddrRoad = "" & dbReader("F_AddrRoad")
            myGardetro_Wed.F_AddrNo = "" & dbReader("F_AddrNo")
            myGardetro_Wed.F_AddrCity = "" & dbReader("F_AddrCity")
            myGardetro_Wed.F_AddrNomos = "" & dbReader("F_AddrNomos")
            myGardetro_Wed.F_AddrCountry = "" & dbReader("F_AddrCountry")
            If dbReader("F_BirthDate") Is DBNull.Value Then myGardetro_Wed.F_BirthDate = Nothing Else myGardetro_Wed.F_BirthDate = Convert.ToDateTime(dbReader("F_BirthDate"))
            myGardetro_Wed.F_Age = "" & dbReader("F_Age")
            If dbReader("F_Dim_OtaID") Is DBNull.Value Then myGardetro_Wed.F_Dim_OtaID = Nothing Else myGardetro_Wed.F_Dim_OtaID = Convert.ToInt32(dbReader("F_Dim_OtaID"))
            If dbReader("F_Dim_DDID") Is DBNull.Value Then myGardetro_Wed.F_Dim_DDID = Nothing Else myGardetro_Wed.F_Dim_DDID = Convert.ToInt32(dbReader("F_Dim_DDID"))
            myGardetro_Wed.F_Dim_AA = "" & dbReader("F_Dim_AA")
            myGardetro_Wed.F_Dim_OTA_Pre = "" & dbReader("F_Dim_OTA_Pre")
            myGardetro_Wed.F_ADT = "" & dbReader("F_ADT")
            myGardetro_Wed.F_ADT_Ekdosi = "" & dbReader("F_ADT_Ekdosi")
            If dbReader("F_ADT_Date") Is DBNull.Value Then myGardetro_Wed.F_ADT_Date = Nothing Else myGardetro_Wed.F_ADT_Date = Convert.ToDateTime(dbReader("F_ADT_Date"))
            If dbReader("F_Child_AA") Is DBNull.Value Then myGardetro_Wed.F_Child_AA = Nothing Else myGardetro_Wed.F_Child_AA = Convert.ToInt32(dbReader("F_Child_AA"))
            myGardetro_Wed.F_W_Bathmos = "" & dbReader("F_W_Bathmos")
            myGardetro_Wed.Dil_LName = "" & dbReader("Dil_LName")
            ' The column and property are both spelled Dil_FNAme. The reader's name lookup tries
            ' an exact match first and then a case-insensitive one, so a column spelled Dil_FName
            ' would still be found here.
            myGardetro_Wed.Dil_FNAme = "" & dbReader("Dil_FNAme")
            myGardetro_Wed.Dil_Sex = "" & dbReader("Dil_Sex")
            If dbReader("Dil_EpagID") Is DBNull.Value Then myGardetro_Wed.Dil_EpagID = Nothing Else myGardetro_Wed.Dil_EpagID = Convert.ToInt32(dbReader("Dil_EpagID"))
            If dbReader("Dil_ThriskID") Is DBNull.Value Then myGardetro_Wed.Dil_ThriskID = Nothing Else myGardetro_Wed.Dil_ThriskID = Convert.ToInt32(dbReader("Dil_ThriskID"))
            If dbReader("Dil_YpikID") Is DBNull.Value Then myGardetro_Wed.Dil_YpikID = Nothing Else myGardetro_Wed.Dil_YpikID = Convert.ToInt32(dbReader("Dil_YpikID"))
            myGardetro_Wed.Dil_ADT = "" & dbReader("Dil_ADT")
            myGardetro_Wed.Dil_ADT_Ekdosi = "" & dbReader("Dil_ADT_Ekdosi")
            If dbReader("Dil_ADT_Date") Is DBNull.Value Then myGardetro_Wed.Dil_ADT_Date = Nothing Else myGardetro_Wed.Dil_ADT_Date = Convert.ToDateTime(dbReader("Dil_ADT_Date"))
            myGardetro_Wed.Dil_AddrRoad = "" & dbReader("Dil_AddrRoad")
            myGardetro_Wed.Dil_AddrNo = "" & dbReader("Dil_AddrNo")
            myGardetro_Wed.Dil_AddrCity = "" & dbReader("Dil_AddrCity")
            myGardetro_Wed.Dil_AddrNomos = "" & dbReader("Dil_AddrNomos")
            myGardetro_Wed.Dil_AddrCountry = "" & dbReader("Dil_AddrCountry")
            myGardetro_Wed.DivD_FullName = "" & dbReader("DivD_FullName")
            If dbReader("DivD_EpagID") Is DBNull.Value Then myGardetro_Wed.DivD_EpagID = Nothing Else myGardetro_Wed.DivD_EpagID = Convert.ToInt32(dbReader("DivD_EpagID"))
            If dbReader("DivD_ThriskID") Is DBNull.Value Then myGardetro_Wed.DivD_ThriskID = Nothing Else myGardetro_Wed.DivD_ThriskID = Convert.ToInt32(dbReader("DivD_ThriskID"))
            myGardetro_Wed.DivD_Address = "" & dbReader("DivD_Address")
            myGardetro_Wed.DivD_ADT = "" & dbReader("DivD_ADT")
            myGardetro_Wed.DivD_ADT_Ekdosi = "" & dbReader("DivD_ADT_Ekdosi")
            If dbReader("DivD_ADT_Date") Is DBNull.Value Then myGardetro_Wed.DivD_ADT_Date = Nothing Else myGardetro_Wed.DivD_ADT_Date = Convert.ToDateTime(dbReader("DivD_ADT_Date"))
            myGardetro_Wed.Div_Mitr = "" & dbReader("Div_Mitr")
            myGardetro_Wed.Div_Mitr_No = "" & dbReader("Div_Mitr_No")
            myGardetro_Wed.Div_Prot = "" & dbReader("Div_Prot")
            myGardetro_Wed.Div_Prot_No = "" & dbReader("Div_Prot_No")
            ' Flags map DBNull to False, so a NULL flag and a stored false look the same after
            ' loading. Convert.ToBoolean accepts a bit value, a number (any non-zero is True) or
            ' the strings "True" and "False".
            If dbReader("Div_Prot_IsFinal") Is DBNull.Value Then myGardetro_Wed.Div_Prot_IsFinal = False Else myGardetro_Wed.Div_Prot_IsFinal = Convert.ToBoolean(dbReader("Div_Prot_IsFinal"))
            If dbReader("Div_IsAgree") Is DBNull.Value Then myGardetro_Wed.Div_IsAgree = False Else myGardetro_Wed.Div_IsAgree = Convert.ToBoolean(dbReader("Div_IsAgree"))
            myGardetro_Wed.W_Comment = "" & dbReader("W_Comment")
            myGardetro_Wed.Div_Teles_Pist = "" & dbReader("Div_Teles_Pist")
            myGardetro_Wed.Div_ParEndika = "" & dbReader("Div_ParEndika")
            myGardetro_Wed.M_BirthPlace = "" & dbReader("M_BirthPlace")
            myGardetro_Wed.F_BirthPlace = "" & dbReader("F_BirthPlace")
            myGardetro_Wed.M_Mar_OTA_Pre = "" & dbReader("M_Mar_OTA_Pre")
            myGardetro_Wed.LixiarxosDescr = "" & dbReader("LixiarxosDescr")
            myGardetro_Wed.W_ThriskDescr = "" & dbReader("W_ThriskDescr")
            myGardetro_Wed.M_EpagDescr = "" & dbReader("M_EpagDescr")
            myGardetro_Wed.M_ThriskDescr = "" & dbReader("M_ThriskDescr")
            myGardetro_Wed.M_YpikDescr = "" & dbReader("M_YpikDescr")
            myGardetro_Wed.M_Dim_OtaDescr = "" & dbReader("M_Dim_OtaDescr")
            myGardetro_Wed.M_Dim_DDDescr = "" & dbReader("M_Dim_DDDescr")
            myGardetro_Wed.M_Mar_OtaDescr = "" & dbReader("M_Mar_OtaDescr")
            myGardetro_Wed.M_Mar_DDDescr = "" & dbReader("M_Mar_DDDescr")
            myGardetro_Wed.F_EpagDescr = "" & dbReader("F_EpagDescr")
            myGardetro_Wed.F_ThriskDescr = "" & dbReader("F_ThriskDescr")
            myGardetro_Wed.F_YpikDescr = "" & dbReader("F_YpikDescr")
            myGardetro_Wed.F_Dim_OtaDescr = "" & dbReader("F_Dim_OtaDescr")
            myGardetro_Wed.F_Dim_DDDescr = "" & dbReader("F_Dim_DDDescr")
            myGardetro_Wed.Dil_EpagDescr = "" & dbReader("Dil_EpagDescr")
            myGardetro_Wed.Dil_ThriskDescr = "" & dbReader("Dil_ThriskDescr")
            myGardetro_Wed.Dil_YpikDescr = "" & dbReader("Dil_YpikDescr")
            myGardetro_Wed.DivD_EpagDescr = "" & dbReader("DivD_EpagDescr")
            myGardetro_Wed.DivD_ThriskDescr = "" & dbReader("DivD_ThriskDescr")
            ' NULL gives Nothing, which for a plain Date property is 1/1/0001 00:00:00, so a
            ' missing date and that minimum date cannot be told apart afterwards.
            If dbReader("Div_DilDate") Is DBNull.Value Then myGardetro_Wed.Div_DilDate = Nothing Else myGardetro_Wed.Div_DilDate = Convert.ToDateTime(dbReader("Div_DilDate"))
            ' Status and education are kept as integer codes under the nullable-id rule, so a NULL
            ' code becomes Nothing.
            If dbReader("M_Stat_MarStatus") Is DBNull.Value Then myGardetro_Wed.M_Stat_MarStatus = Nothing Else myGardetro_Wed.M_Stat_MarStatus = Convert.ToInt32(dbReader("M_Stat_MarStatus"))
            If dbReader("M_Stat_PrevWed") Is DBNull.Value Then myGardetro_Wed.M_Stat_PrevWed = Nothing Else myGardetro_Wed.M_Stat_PrevWed = Convert.ToInt32(dbReader("M_Stat_PrevWed"))
            If dbReader("M_Stat_Education") Is DBNull.Value Then myGardetro_Wed.M_Stat_Education = Nothing Else myGardetro_Wed.M_Stat_Education = Convert.ToInt32(dbReader("M_Stat_Education"))
            If dbReader("F_Stat_MarStatus") Is DBNull.Value Then myGardetro_Wed.F_Stat_MarStatus = Nothing Else myGardetro_Wed.F_Stat_MarStatus = Convert.ToInt32(dbReader("F_Stat_MarStatus"))
            If dbReader("F_Stat_PrevWed") Is DBNull.Value Then myGardetro_Wed.F_Stat_PrevWed = Nothing Else myGardetro_Wed.F_Stat_PrevWed = Convert.ToInt32(dbReader("F_Stat_PrevWed"))
            If dbReader("F_Stat_Education") Is DBNull.Value Then myGardetro_Wed.F_Stat_Education = Nothing Else myGardetro_Wed.F_Stat_Education = Convert.ToInt32(dbReader("F_Stat_Education"))
            ' The birth year is read from its own column, apart from M_BirthDate. Nothing here
            ' derives one from the other, so both are returned exactly as stored even when they
            ' disagree.
            If dbReader("M_BirthYear") Is DBNull.Value Then myGardetro_Wed.M_BirthYear = Nothing Else myGardetro_Wed.M_BirthYear = Convert.ToInt32(dbReader("M_BirthYear"))
            If dbReader("F_BirthYear") Is DBNull.Value Then myGardetro_Wed.F_BirthYear = Nothing Else myGardetro_Wed.F_BirthYear = Convert.ToInt32(dbReader("F_BirthYear"))
            If dbReader("Civil_Aitisi_Telesis_Date") Is DBNull.Value Then myGardetro_Wed.Civil_Aitisi_Telesis_Date = Nothing Else myGardetro_Wed.Civil_Aitisi_Telesis_Date = Convert.ToDateTime(dbReader("Civil_Aitisi_Telesis_Date"))
            If dbReader("Civil_Aitisi_Adeias_Date") Is DBNull.Value Then myGardetro_Wed.Civil_Aitisi_Adeias_Date = Nothing Else myGardetro_Wed.Civil_Aitisi_Adeias_Date = Convert.ToDateTime(dbReader("Civil_Aitisi_Adeias_Date"))
            If dbReader("Civil_Xorigisi_Adeias_Date") Is DBNull.Value Then myGardetro_Wed.Civil_Xorigisi_Adeias_Date = Nothing Else myGardetro_Wed.Civil_Xorigisi_Adeias_Date = Convert.ToDateTime(dbReader("Civil_Xorigisi_Adeias_Date"))
            myGardetro_Wed.Civil_ProtApospasmatos = "" & dbReader("Civil_ProtApospasmatos")
            If dbReader("Civil_isDimarxos") Is DBNull.Value Then myGardetro_Wed.Civil_isDimarxos = False Else myGardetro_Wed.Civil_isDimarxos = Convert.ToBoolean(dbReader("Civil_isDimarxos"))
            ' Each _OtaKALID id is followed by its _Descr text. The id follows the
            ' nullable-integer rule and the text follows the empty-string rule, so a NULL pair
            ' loads as Nothing and "".
            If dbReader("M_Dim_OtaKALID") Is DBNull.Value Then myGardetro_Wed.M_Dim_OtaKALID = Nothing Else myGardetro_Wed.M_Dim_OtaKALID = Convert.ToInt32(dbReader("M_Dim_OtaKALID"))
            myGardetro_Wed.M_Dim_OtaKALID_Descr = "" & dbReader("M_Dim_OtaKALID_Descr")
            If dbReader("M_Mar_OtaKALID") Is DBNull.Value Then myGardetro_Wed.M_Mar_OtaKALID = Nothing Else myGardetro_Wed.M_Mar_OtaKALID = Convert.ToInt32(dbReader("M_Mar_OtaKALID"))
            myGardetro_Wed.M_Mar_OtaKALID_Descr = "" & dbReader("M_Mar_OtaKALID_Descr")
            If dbReader("F_Dim_OtaKALID") Is DBNull.Value Then myGardetro_Wed.F_Dim_OtaKALID = Nothing Else myGardetro_Wed.F_Dim_OtaKALID = Convert.ToInt32(dbReader("F_Dim_OtaKALID"))
            myGardetro_Wed.F_Dim_OtaKALID_Descr = "" & dbReader("F_Dim_OtaKALID_Descr")
        End If
        Finally
        ' This block runs after a successful read and after any exception from ExecuteReader or a
        ' conversion. In the failing case the exception continues to the caller once cleanup ends,
        ' and no object is returned. The reader is closed first, while its connection is still
        ' open.
        If dbReader IsNot Nothing Then dbReader.Close()
        If dbCommand IsNot Nothing Then dbCommand.Dispose()
        ' The connection is closed and disposed on every path through the Try, including when a
        ' field conversion throws part-way through the row.
        dbConnection.Close()
        dbConnection.Dispose()
        End Try
        ' Reached only when no exception occurred. It returns the instance created at the start,
        ' filled from the first matching row when Read found one.
        Return myGardetro_Wed
    End Function

#End Region

End Class
