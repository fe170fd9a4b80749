Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class DataProviderSql
#Region " Gardetro_Wed Functions "

    ''' <summary>
    ''' Inserts one Gardetro_Wed row built from e and returns the identity value that SQL Server assigned
    ''' to it. Every value goes in as a named parameter. A failure in the insert or the identity
    ''' read is passed on to the caller, so a return value always comes from a completed insert.
    ''' </summary>
    Public Shared Function AddSqlGardetro_Wed(ByVal e As Gardetro_Wed) As Long
        ' This starting value is overwritten before the Return is reached. Any exception in the
        ' Try block leaves the method before it.
        Dim fldID As Long = -1

        ' The command runs on this connection without opening it first, so GetNewConnection has to
        ' return an open connection. The same connection is later given to LastIdentity. SQL
        ' Server tracks the last identity per session, so the identity has to be read on the
        ' connection that did the insert.
        Dim Connect As SqlConnection = GetNewConnection()
        ' The command is created empty, and its text and connection are set inside the With block.
        ' No CommandTimeout is set, so the SqlCommand default of 30 seconds applies to the insert.
        Dim cmd As SqlCommand = New SqlCommand

        ' Inside this With block each member that starts with a dot refers to cmd. That includes
        ' .Parameters and the .ExecuteNonQuery call in the Try block further down, so the
        ' parameters and the execution all belong to this one command object.
        With cmd
            ' Binding cmd to Connect puts the insert and the later LastIdentity call in the same
            ' session. Opening a second connection for either step would break the identity read
            ' described above.
            .Connection = Connect
            ' The column list and the VALUES list must stay in the same order, one placeholder per
            ' column. Adding a column means editing both lists and adding a parameter below. A
            ' placeholder with no matching parameter makes the command fail when it runs.
            .CommandText = "INSERT INTO Gardetro_Wed(ID_Etos , ID_Tomos , ID_ArTomos , ID_OTADD_ID , " & _
              " LixiarxeioAddress , LixiarxosID , DilW_Date , DilW_Time , W_Location , W_Type , W_ThriskID , " & _
              " W_PlaceType , W_Place , W_Date , W_Time , WT_Title , WT_FName , WT_LName , WML_No , WML_Ekdotis , " & _
              " WFL_No , WFL_Ekdotis , W_ChildLName , M_FName , M_LName , MF_FName , MF_LName , MM_FName , MM_LName , " & _
              " MM_Genos , M_EpagID , M_ThriskID , M_YpikID , M_AddrRoad , M_AddrNo , M_AddrCity , M_AddrNomos , M_AddrCountry , " & _
              " M_BirthDate , M_Age , M_Dim_OtaID , M_Dim_DDID , M_Dim_AA , M_Dim_OTA_Pre , M_ADT , M_ADT_Ekdosi , M_ADT_Date , " & _
              " M_Child_AA , M_W_Bathmos , M_Mar_OtaID , M_Mar_DDID , M_Mar_AA , F_FName , F_LName , F_Genos , FF_FName , FF_LName , " & _
              " FM_FName , FM_LName , FM_Genos , F_EpagID , F_ThriskID , F_YpikID , F_AddrRoad , F_AddrNo , F_AddrCity , F_AddrNomos , " & _
              " F_AddrCountry , F_BirthDate , F_Age , F_Dim_OtaID , F_Dim_DDID , F_Dim_AA , F_Dim_OTA_Pre , F_ADT , F_ADT_Ekdosi , " & _
              " F_ADT_Date , F_Child_AA , F_W_Bathmos , Dil_LName , Dil_FNAme , Dil_Sex , Dil_EpagID , Dil_ThriskID , Dil_YpikID , " & _
              " Dil_ADT , Dil_ADT_Ekdosi , Dil_ADT_Date , Dil_AddrRoad , Dil_AddrNo , Dil_AddrCity , Dil_AddrNomos , Dil_AddrCountry , " & _
              " DivD_FullName , DivD_EpagID , DivD_ThriskID , DivD_Address , DivD_ADT , DivD_ADT_Ekdosi , DivD_ADT_Date , Div_Mitr , " & _
              " Div_Mitr_No , Div_Prot , Div_Prot_No , Div_Prot_IsFinal , Div_IsAgree, Div_Teles_Pist, W_Comment, Div_ParEndika, " & _
              " M_BirthPlace, F_BirthPlace, M_Mar_OTA_Pre, M_Mar_Etos, Div_DilDate, M_Stat_MarStatus, M_Stat_PrevWed, " & _
              " M_Stat_Education, F_Stat_MarStatus, F_Stat_PrevWed, F_Stat_Education, M_BirthYear, F_BirthYear, " & _
              " Civil_Aitisi_Telesis_Date, Civil_Aitisi_Adeias_Date, Civil_Xorigisi_Adeias_Date, Civil_ProtApospasmatos, " & _
              " Civil_isDimarxos, M_Dim_OtaKALID, M_Mar_OtaKALID, F_Dim_OtaKALID) " & _
              " VALUES (@ID_Etos ,@ID_Tomos ,@ID_ArTomos ,@ID_OTADD_ID , @LixiarxeioAddress ,@LixiarxosID ,@DilW_Date ,@DilW_Time ,@W_Location , " & _
              " @W_Type , @W_ThriskID ,@W_PlaceType ,@W_Place ,@W_Date ,@W_Time ,@WT_Title ,@WT_FName ,@WT_LName ,@WML_No , " & _
              " @WML_Ekdotis ,@WFL_No ,@WFL_Ekdotis ,@W_ChildLName ,@M_FName ,@M_LName ,@MF_FName ,@MF_LName ,@MM_FName ,@MM_LName , " & _
              " @MM_Genos ,@M_EpagID ,@M_ThriskID ,@M_YpikID ,@M_AddrRoad ,@M_AddrNo ,@M_AddrCity ,@M_AddrNomos ,@M_AddrCountry , " & _
              " @M_BirthDate ,@M_Age ,@M_Dim_OtaID ,@M_Dim_DDID ,@M_Dim_AA ,@M_Dim_OTA_Pre ,@M_ADT ,@M_ADT_Ekdosi ,@M_ADT_Date , " & _
              " @M_Child_AA ,@M_W_Bathmos ,@M_Mar_OtaID ,@M_Mar_DDID ,@M_Mar_AA ,@F_FName ,@F_LName ,@F_Genos ,@FF_FName ,@FF_LName , " & _
              " @FM_FName ,@FM_LName ,@FM_Genos ,@F_EpagID ,@F_ThriskID ,@F_YpikID ,@F_AddrRoad ,@F_AddrNo ,@F_AddrCity ,@F_AddrNomos , " & _
              " @F_AddrCountry ,@F_BirthDate ,@F_Age ,@F_Dim_OtaID ,@F_Dim_DDID ,@F_Dim_AA ,@F_Dim_OTA_Pre ,@F_ADT ,@F_ADT_Ekdosi , " & _
              " @F_ADT_Date ,@F_Child_AA ,@F_W_Bathmos ,@Dil_LName ,@Dil_FNAme ,@Dil_Sex ,@Dil_EpagID ,@Dil_ThriskID ,@Dil_YpikID , " & _
              " @Dil_ADT ,@Dil_ADT_Ekdosi ,@Dil_ADT_Date ,@Dil_AddrRoad ,@Dil_AddrNo ,@Dil_AddrCity ,@Dil_AddrNomos ,@Dil_AddrCountry , " & _
              " @DivD_FullName ,@DivD_EpagID ,@DivD_ThriskID ,@DivD_Address ,@DivD_ADT ,@DivD_ADT_Ekdosi ,@DivD_ADT_Date ,@Div_Mitr , " & _
              " @Div_Mitr_No ,@Div_Prot ,@Div_Prot_No ,@Div_Prot_IsFinal ,@Div_IsAgree , @Div_Teles_Pist, @W_Comment, @Div_ParEndika, " & _
              " @M_BirthPlace, @F_BirthPlace, @M_Mar_OTA_Pre, @M_Mar_Etos, @Div_DilDate, @M_Stat_MarStatus, @M_Stat_PrevWed, " & _
              " @M_Stat_Education, @F_Stat_MarStatus, @F_Stat_PrevWed, @F_Stat_Education, @M_BirthYear, @F_BirthYear, " & _
              " @Civil_Aitisi_Telesis_Date, @Civil_Aitisi_Adeias_Date, @Civil_Xorigisi_Adeias_Date, @Civil_ProtApospasmatos, " & _
              " @Civil_isDimarxos, @M_Dim_OtaKALID, @M_Mar_OtaKALID, @F_Dim_OtaKALID)"

            ' Two null rules are used throughout. Numeric and date fields map Nothing to DBNull,
            ' so the column gets NULL. A parameter left with Nothing as its value counts as not
            ' supplied, and the command would fail. Text fields are joined to "", so Nothing
            ' becomes an empty string and those columns never receive NULL from here.
            Dim param As SqlParameter
            ' No precision or scale is set on the Decimal parameters, so they are taken from each
            ' value as it is sent.
            param = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
            ' If e itself is Nothing, this first property access throws NullReferenceException,
            ' and nothing has been sent to the server yet. For a set value, the number itself goes
            ' into the parameter: ID_Etos = 5 sends 5, while ID_Etos = Nothing sends DBNull and
            ' the column receives NULL.
            If e.ID_Etos Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.ID_Etos
            .Parameters.Add(param)

            ' ID_Tomos is declared NVarChar, so it is sent as text even though the ids on both
            ' sides of it go as Decimal. No trimming or padding is applied, so the string is
            ' stored exactly as given.
            param = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
            ' Joining with "" turns Nothing into an empty string, so ID_Tomos is stored as ""
            ' rather than NULL when it is missing.
            param.Value = "" & e.ID_Tomos
            ' Reusing the single param variable works because each New SqlParameter creates a
            ' separate object, and the collection holds on to the one added here before param is
            ' pointed at the next.
            .Parameters.Add(param)

            param = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
            If e.ID_ArTomos Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.ID_ArTomos
            ' ID_ArTomos uses the same test as ID_Etos. A value of 0 is not treated as missing and
            ' is stored as 0, because only Nothing becomes NULL.
            .Parameters.Add(param)

            ' ID_OTADD_ID is sent as Int, unlike the Decimal ids around it. A value outside the
            ' Int range fails when the command runs, not here.
            param = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
            If e.ID_OTADD_ID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.ID_OTADD_ID
            .Parameters.Add(param)

            param = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
            ' LixiarxeioAddress goes in as free text with no length set, so the parameter is sized
            ' from the string. Any check of its length against the column happens on the server
            ' when the row is written, not here.
            param.Value = "" & e.LixiarxeioAddress
            .Parameters.Add(param)

            param = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
            ' LixiarxosID follows the numeric rule: a missing id becomes NULL rather than 0, so
            ' queries that look for rows without it have to test IS NULL.
            If e.LixiarxosID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.LixiarxosID
            .Parameters.Add(param)

            param = New SqlParameter("@DilW_Date", SqlDbType.DateTime)
            ' DilW_Date is sent as SQL datetime. A .NET DateTime earlier than the first year that
            ' type accepts, such as DateTime.MinValue, raises an error when the command runs. An
            ' unset date that is not Nothing therefore does not turn into NULL.
            If e.DilW_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.DilW_Date
            .Parameters.Add(param)

            param = New SqlParameter("@DilW_Time", SqlDbType.DateTime)
            ' DilW_Time is sent as a full DateTime, so any date part the value carries is stored
            ' along with the time. SQL datetime also rounds fractions of a second to steps of
            ' .000, .003 or .007, so a time read back can differ slightly from the one sent.
            If e.DilW_Time Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.DilW_Time
            .Parameters.Add(param)

            param = New SqlParameter("@W_Location", SqlDbType.NVarChar)
            ' W_Location is text. Nothing becomes "", and a value made only of spaces is sent
            ' unchanged because nothing here trims it.
            param.Value = "" & e.W_Location
            .Parameters.Add(param)

            ' The size of 1 means only the first character of W_Type is sent, and any longer value
            ' is cut. The other NVarChar parameters have no size, so their length is taken from
            ' the value.
            param = New SqlParameter("@W_Type", SqlDbType.NVarChar, 1)
            ' Worked case for the size of 1: W_Type = "AB" sends "A", while W_Type = Nothing sends
            ' "", which is an empty string and not NULL.
            param.Value = "" & e.W_Type
            .Parameters.Add(param)

            param = New SqlParameter("@W_ThriskID", SqlDbType.Decimal)
            If e.W_ThriskID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.W_ThriskID
            .Parameters.Add(param)

            param = New SqlParameter("@W_PlaceType", SqlDbType.NVarChar)
            ' W_PlaceType has no size here, unlike W_Type, so its full length is sent.
            param.Value = "" & e.W_PlaceType
            .Parameters.Add(param)

            param = New SqlParameter("@W_Place", SqlDbType.NVarChar)
            param.Value = "" & e.W_Place
            .Parameters.Add(param)

            param = New SqlParameter("@W_Date", SqlDbType.DateTime)
            ' W_Date and W_Time are separate DateTime parameters, and nothing here checks that
            ' they agree. A caller can store one date in W_Date and a different date part inside
            ' W_Time.
            If e.W_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.W_Date
            .Parameters.Add(param)

            param = New SqlParameter("@W_Time", SqlDbType.DateTime)
            If e.W_Time Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.W_Time
            .Parameters.Add(param)

            param = New SqlParameter("@WT_Title", SqlDbType.NVarChar)
            ' The WT_ name fields and the WML_ and WFL_ fields that follow all use the text rule.
            ' A missing value is stored as "" and cannot be told apart from a value that was
            ' entered as empty.
            param.Value = "" & e.WT_Title
            .Parameters.Add(param)

            param = New SqlParameter("@WT_FName", SqlDbType.NVarChar)
            param.Value = "" & e.WT_FName
            .Parameters.Add(param)

            param = New SqlParameter("@WT_LName", SqlDbType.NVarChar)
            param.Value = "" & e.WT_LName
            .Parameters.Add(param)

            param = New SqlParameter("@WML_No", SqlDbType.NVarChar)
            ' WML_No is sent as NVarChar, not as a number, so leading zeros in a value such as
            ' "007" are kept as typed.
            param.Value = "" & e.WML_No
            .Parameters.Add(param)

            param = New SqlParameter("@WML_Ekdotis", SqlDbType.NVarChar)
            param.Value = "" & e.WML_Ekdotis
            .Parameters.Add(param)

            param = New SqlParameter("@WFL_No", SqlDbType.NVarChar)
            param.Value = "" & e.WFL_No
            .Parameters.Add(param)

            param = New SqlParameter("@WFL_Ekdotis", SqlDbType.NVarChar)
            param.Value = "" & e.WFL_Ekdotis
            .Parameters.Add(param)

            param = New SqlParameter("@W_ChildLName", SqlDbType.NVarChar)
            param.Value = "" & e.W_ChildLName
            .Parameters.Add(param)

            param = New SqlParameter("@M_FName", SqlDbType.NVarChar)
            ' The M_ group starts here. The F_ group from F_FName has a similar layout but not an
            ' identical one, so when changing a parameter in one group, compare it with the other.
            param.Value = "" & e.M_FName
            .Parameters.Add(param)

            param = New SqlParameter("@M_LName", SqlDbType.NVarChar)
            param.Value = "" & e.M_LName
            .Parameters.Add(param)

            param = New SqlParameter("@MF_FName", SqlDbType.NVarChar)
            param.Value = "" & e.MF_FName
            .Parameters.Add(param)

            param = New SqlParameter("@MF_LName", SqlDbType.NVarChar)
            param.Value = "" & e.MF_LName
            .Parameters.Add(param)

            param = New SqlParameter("@MM_FName", SqlDbType.NVarChar)
            param.Value = "" & e.MM_FName
            .Parameters.Add(param)

            param = New SqlParameter("@MM_LName", SqlDbType.NVarChar)
            param.Value = "" & e.MM_LName
            .Parameters.Add(param)

            param = New SqlParameter("@MM_Genos", SqlDbType.NVarChar)
            param.Value = "" & e.MM_Genos
            .Parameters.Add(param)

            param = New SqlParameter("@M_EpagID", SqlDbType.Decimal)
            ' M_EpagID, M_ThriskID and M_YpikID share the Decimal rule. Each is checked on its
            ' own, so one may be NULL while the others hold values.
            If e.M_EpagID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_EpagID
            .Parameters.Add(param)

            param = New SqlParameter("@M_ThriskID", SqlDbType.Decimal)
            If e.M_ThriskID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_ThriskID
            .Parameters.Add(param)

            param = New SqlParameter("@M_YpikID", SqlDbType.Decimal)
            If e.M_YpikID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_YpikID
            .Parameters.Add(param)

            param = New SqlParameter("@M_AddrRoad", SqlDbType.NVarChar)
            ' The address parts are sent as separate strings. Nothing here joins or checks them,
            ' and a missing part is stored as "".
            param.Value = "" & e.M_AddrRoad
            .Parameters.Add(param)

            param = New SqlParameter("@M_AddrNo", SqlDbType.NVarChar)
            param.Value = "" & e.M_AddrNo
            .Parameters.Add(param)

            param = New SqlParameter("@M_AddrCity", SqlDbType.NVarChar)
            param.Value = "" & e.M_AddrCity
            .Parameters.Add(param)

            param = New SqlParameter("@M_AddrNomos", SqlDbType.NVarChar)
            param.Value = "" & e.M_AddrNomos
            .Parameters.Add(param)

            param = New SqlParameter("@M_AddrCountry", SqlDbType.NVarChar)
            param.Value = "" & e.M_AddrCountry
            .Parameters.Add(param)

            param = New SqlParameter("@M_BirthDate", SqlDbType.DateTime)
            ' M_BirthDate follows the DateTime rule: Nothing becomes NULL, and a value before the
            ' SQL datetime range fails when the command runs.
            If e.M_BirthDate Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_BirthDate
            .Parameters.Add(param)

            param = New SqlParameter("@M_Age", SqlDbType.NVarChar)
            ' M_Age is sent as text and is not worked out from M_BirthDate. An age of 30 reaches
            ' the parameter as "30" through the string join, and nothing keeps it in line with the
            ' birth date.
            param.Value = "" & e.M_Age
            .Parameters.Add(param)

            param = New SqlParameter("@M_Dim_OtaID", SqlDbType.Decimal)
            If e.M_Dim_OtaID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Dim_OtaID
            .Parameters.Add(param)

            param = New SqlParameter("@M_Dim_DDID", SqlDbType.Decimal)
            If e.M_Dim_DDID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Dim_DDID
            .Parameters.Add(param)

            param = New SqlParameter("@M_Dim_AA", SqlDbType.NVarChar)
            ' M_Dim_AA is text while its neighbours M_Dim_OtaID and M_Dim_DDID are Decimal, so
            ' parts of this group follow different null rules: the ids can be NULL, but M_Dim_AA
            ' is stored as "" instead.
            param.Value = "" & e.M_Dim_AA
            .Parameters.Add(param)

            param = New SqlParameter("@M_Dim_OTA_Pre", SqlDbType.NVarChar)
            param.Value = "" & e.M_Dim_OTA_Pre
            .Parameters.Add(param)

            param = New SqlParameter("@M_ADT", SqlDbType.NVarChar)
            param.Value = "" & e.M_ADT
            .Parameters.Add(param)

            param = New SqlParameter("@M_ADT_Ekdosi", SqlDbType.NVarChar)
            param.Value = "" & e.M_ADT_Ekdosi
            .Parameters.Add(param)

            param = New SqlParameter("@M_ADT_Date", SqlDbType.DateTime)
            If e.M_ADT_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_ADT_Date
            .Parameters.Add(param)

            param = New SqlParameter("@M_Child_AA", SqlDbType.Decimal)
            ' M_Child_AA is Decimal, so a missing value is NULL. F_Child_AA further down uses the
            ' same type and rule.
            If e.M_Child_AA Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Child_AA
            .Parameters.Add(param)

            param = New SqlParameter("@M_W_Bathmos", SqlDbType.NVarChar)
            param.Value = "" & e.M_W_Bathmos
            .Parameters.Add(param)

            param = New SqlParameter("@M_Mar_OtaID", SqlDbType.Decimal)
            If e.M_Mar_OtaID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Mar_OtaID
            .Parameters.Add(param)

            param = New SqlParameter("@M_Mar_DDID", SqlDbType.Decimal)
            If e.M_Mar_DDID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Mar_DDID
            .Parameters.Add(param)

            param = New SqlParameter("@M_Mar_AA", SqlDbType.NVarChar)
            ' M_Mar_AA, like M_Mar_OTA_Pre and M_Mar_Etos further down, is text and is stored as
            ' "" when missing. M_Mar_OtaID, M_Mar_DDID and M_Mar_OtaKALID can be NULL.
            param.Value = "" & e.M_Mar_AA
            .Parameters.Add(param)

            param = New SqlParameter("@F_FName", SqlDbType.NVarChar)
            param.Value = "" & e.F_FName
            .Parameters.Add(param)

            param = New SqlParameter("@F_LName", SqlDbType.NVarChar)
            param.Value = "" & e.F_LName
            .Parameters.Add(param)

            param = New SqlParameter("@F_Genos", SqlDbType.NVarChar)
            ' F_Genos has no M_ counterpart in this statement, while MM_Genos and FM_Genos match
            ' each other. This is one place where the two groups differ.
            param.Value = "" & e.F_Genos
            .Parameters.Add(param)

            param = New SqlParameter("@FF_FName", SqlDbType.NVarChar)
            param.Value = "" & e.FF_FName
            .Parameters.Add(param)

            param = New SqlParameter("@FF_LName", SqlDbType.NVarChar)
            param.Value = "" & e.FF_LName
            .Parameters.Add(param)

            param = New SqlParameter("@FM_FName", SqlDbType.NVarChar)
            param.Value = "" & e.FM_FName
            .Parameters.Add(param)

            param = New SqlParameter("@FM_LName", SqlDbType.NVarChar)
            param.Value = "" & e.FM_LName
            .Parameters.Add(param)

            param = New SqlParameter("@FM_Genos", SqlDbType.NVarChar)
            param.Value = "" & e.FM_Genos
            .Parameters.Add(param)

            param = New SqlParameter("@F_EpagID", SqlDbType.Decimal)
            If e.F_EpagID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_EpagID
            .Parameters.Add(param)

            param = New SqlParameter("@F_ThriskID", SqlDbType.Decimal)
            If e.F_ThriskID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_ThriskID
            .Parameters.Add(param)

            param = New SqlParameter("@F_YpikID", SqlDbType.Decimal)
            If e.F_YpikID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_YpikID
            .Parameters.Add(param)

            param = New SqlParameter("@F_AddrRoad", SqlDbType.NVarChar)
            param.Value = "" & e.F_AddrRoad
            .Parameters.Add(param)

            param = New SqlParameter("@F_AddrNo", SqlDbType.NVarChar)
            param.Value = "" & e.F_AddrNo
            .Parameters.Add(param)

            param = New SqlParameter("@F_AddrCity", SqlDbType.NVarChar)
            param.Value = "" & e.F_AddrCity
            .Parameters.Add(param)

            param = New SqlParameter("@F_AddrNomos", SqlDbType.NVarChar)
            param.Value = "" & e.F_AddrNomos
            .Parameters.Add(param)

            param = New SqlParameter("@F_AddrCountry", SqlDbType.NVarChar)
            param.Value = "" & e.F_AddrCountry
            .Parameters.Add(param)

            param = New SqlParameter("@F_BirthDate", SqlDbType.DateTime)
            ' F_BirthDate and F_BirthYear are sent separately, so one may be NULL while the other
            ' holds a value.
            If e.F_BirthDate Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_BirthDate
            .Parameters.Add(param)

            param = New SqlParameter("@F_Age", SqlDbType.NVarChar)
            ' F_Age follows M_Age: it is text built by the string join, so Nothing becomes "".
            param.Value = "" & e.F_Age
            .Parameters.Add(param)

            param = New SqlParameter("@F_Dim_OtaID", SqlDbType.Decimal)
            If e.F_Dim_OtaID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Dim_OtaID
            .Parameters.Add(param)

            param = New SqlParameter("@F_Dim_DDID", SqlDbType.Decimal)
            If e.F_Dim_DDID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Dim_DDID
            .Parameters.Add(param)

            param = New SqlParameter("@F_Dim_AA", SqlDbType.NVarChar)
            param.Value = "" & e.F_Dim_AA
            .Parameters.Add(param)

            param = New SqlParameter("@F_Dim_OTA_Pre", SqlDbType.NVarChar)
            param.Value = "" & e.F_Dim_OTA_Pre
            .Parameters.Add(param)

            param = New SqlParameter("@F_ADT", SqlDbType.NVarChar)
            param.Value = "" & e.F_ADT
            .Parameters.Add(param)

            param = New SqlParameter("@F_ADT_Ekdosi", SqlDbType.NVarChar)
            param.Value = "" & e.F_ADT_Ekdosi
            .Parameters.Add(param)

            param = New SqlParameter("@F_ADT_Date", SqlDbType.DateTime)
            If e.F_ADT_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_ADT_Date
            .Parameters.Add(param)

            param = New SqlParameter("@F_Child_AA", SqlDbType.Decimal)
            If e.F_Child_AA Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Child_AA
            .Parameters.Add(param)

            param = New SqlParameter("@F_W_Bathmos", SqlDbType.NVarChar)
            param.Value = "" & e.F_W_Bathmos
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_LName", SqlDbType.NVarChar)
            ' The Dil_ fields start here. As in the M_ and F_ groups, text parts become "" and the
            ' Decimal ids become NULL when missing.
            param.Value = "" & e.Dil_LName
            .Parameters.Add(param)

            ' The parameter name must be spelled the same as the @Dil_FNAme placeholder in the
            ' statement.
            param = New SqlParameter("@Dil_FNAme", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_FNAme
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_Sex", SqlDbType.NVarChar)
            ' Dil_Sex is text with no size, unlike W_Type, so a value longer than one character is
            ' sent in full.
            param.Value = "" & e.Dil_Sex
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_EpagID", SqlDbType.Decimal)
            If e.Dil_EpagID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Dil_EpagID
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_ThriskID", SqlDbType.Decimal)
            If e.Dil_ThriskID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Dil_ThriskID
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_YpikID", SqlDbType.Decimal)
            If e.Dil_YpikID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Dil_YpikID
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_ADT", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_ADT
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_ADT_Ekdosi", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_ADT_Ekdosi
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_ADT_Date", SqlDbType.DateTime)
            ' Dil_ADT_Date follows the DateTime rule, like M_ADT_Date, F_ADT_Date and
            ' DivD_ADT_Date.
            If e.Dil_ADT_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Dil_ADT_Date
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_AddrRoad", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_AddrRoad
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_AddrNo", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_AddrNo
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_AddrCity", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_AddrCity
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_AddrNomos", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_AddrNomos
            .Parameters.Add(param)

            param = New SqlParameter("@Dil_AddrCountry", SqlDbType.NVarChar)
            param.Value = "" & e.Dil_AddrCountry
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_FullName", SqlDbType.NVarChar)
            ' DivD_FullName is a single string, while the M_, F_ and Dil_ groups split names into
            ' first and last name fields. DivD_Address is likewise one string rather than separate
            ' Addr fields.
            param.Value = "" & e.DivD_FullName
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_EpagID", SqlDbType.Decimal)
            If e.DivD_EpagID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.DivD_EpagID
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_ThriskID", SqlDbType.Decimal)
            If e.DivD_ThriskID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.DivD_ThriskID
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_Address", SqlDbType.NVarChar)
            param.Value = "" & e.DivD_Address
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_ADT", SqlDbType.NVarChar)
            param.Value = "" & e.DivD_ADT
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_ADT_Ekdosi", SqlDbType.NVarChar)
            param.Value = "" & e.DivD_ADT_Ekdosi
            .Parameters.Add(param)

            param = New SqlParameter("@DivD_ADT_Date", SqlDbType.DateTime)
            If e.DivD_ADT_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.DivD_ADT_Date
            .Parameters.Add(param)

            param = New SqlParameter("@Div_Mitr", SqlDbType.NVarChar)
            ' The Div_Mitr and Div_Prot text fields go in as given, with the text rule.
            ' Div_Prot_IsFinal and Div_IsAgree below use Bit instead.
            param.Value = "" & e.Div_Mitr
            .Parameters.Add(param)

            param = New SqlParameter("@Div_Mitr_No", SqlDbType.NVarChar)
            param.Value = "" & e.Div_Mitr_No
            .Parameters.Add(param)

            param = New SqlParameter("@Div_Prot", SqlDbType.NVarChar)
            param.Value = "" & e.Div_Prot
            .Parameters.Add(param)

            param = New SqlParameter("@Div_Prot_No", SqlDbType.NVarChar)
            param.Value = "" & e.Div_Prot_No
            .Parameters.Add(param)

            param = New SqlParameter("@Div_Prot_IsFinal", SqlDbType.Bit)
            ' IIf always yields 1 or 0, so Div_Prot_IsFinal is never stored as NULL from this
            ' method. Div_IsAgree and Civil_isDimarxos follow the same rule.
            param.Value = IIf(e.Div_Prot_IsFinal, 1, 0)
            .Parameters.Add(param)

            param = New SqlParameter("@Div_IsAgree", SqlDbType.Bit)
            ' Worked case: Div_IsAgree = True gives 1 and False gives 0, and the Bit parameter
            ' sends these as the two bit values.
            param.Value = IIf(e.Div_IsAgree, 1, 0)
            .Parameters.Add(param)

            ' W_Comment is added before Div_Teles_Pist, though the statement lists them the other
            ' way round. Parameters are bound by name, so the order of the Add calls does not need
            ' to follow the column order.
            param = New SqlParameter("@W_Comment", SqlDbType.NVarChar)
            param.Value = "" & e.W_Comment
            ' W_Comment is free text sent without a size, so its length is whatever the caller
            ' gives. When it is missing, "" is stored.
            .Parameters.Add(param)

            param = New SqlParameter("@Div_Teles_Pist", SqlDbType.NVarChar)
            param.Value = "" & e.Div_Teles_Pist
            .Parameters.Add(param)

            param = New SqlParameter("@Div_ParEndika", SqlDbType.NVarChar)
            param.Value = "" & e.Div_ParEndika
            .Parameters.Add(param)

            param = New SqlParameter("@M_BirthPlace", SqlDbType.NVarChar)
            param.Value = "" & e.M_BirthPlace
            .Parameters.Add(param)

            param = New SqlParameter("@F_BirthPlace", SqlDbType.NVarChar)
            param.Value = "" & e.F_BirthPlace
            .Parameters.Add(param)

            param = New SqlParameter("@M_Mar_OTA_Pre", SqlDbType.NVarChar)
            param.Value = "" & e.M_Mar_OTA_Pre
            .Parameters.Add(param)

            param = New SqlParameter("@M_Mar_Etos", SqlDbType.NVarChar)
            ' M_Mar_Etos is text here, while ID_Etos at the top of the method goes as Decimal. A
            ' numeric 5 passed in would be stored as the string "5".
            param.Value = "" & e.M_Mar_Etos
            .Parameters.Add(param)

            param = New SqlParameter("@Div_DilDate", SqlDbType.DateTime)
            ' Div_DilDate follows the DateTime rule and is independent of DilW_Date. Nothing here
            ' compares the two.
            If e.Div_DilDate Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Div_DilDate
            .Parameters.Add(param)

            ' The statistics fields are sent as Int. Nothing is stored as NULL, so a missing
            ' answer stays apart from any numeric code.
            param = New SqlParameter("@M_Stat_MarStatus", SqlDbType.Int)
            ' Each of the six Stat fields is tested on its own, so a row can hold answers for one
            ' party and NULL for the other.
            If e.M_Stat_MarStatus Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Stat_MarStatus
            .Parameters.Add(param)

            param = New SqlParameter("@M_Stat_PrevWed", SqlDbType.Int)
            If e.M_Stat_PrevWed Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Stat_PrevWed
            .Parameters.Add(param)

            param = New SqlParameter("@M_Stat_Education", SqlDbType.Int)
            If e.M_Stat_Education Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Stat_Education
            .Parameters.Add(param)

            param = New SqlParameter("@F_Stat_MarStatus", SqlDbType.Int)
            If e.F_Stat_MarStatus Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Stat_MarStatus
            .Parameters.Add(param)

            param = New SqlParameter("@F_Stat_PrevWed", SqlDbType.Int)
            If e.F_Stat_PrevWed Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Stat_PrevWed
            .Parameters.Add(param)

            param = New SqlParameter("@F_Stat_Education", SqlDbType.Int)
            If e.F_Stat_Education Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Stat_Education
            .Parameters.Add(param)

            ' Birth years are kept as Int alongside the DateTime birth dates. Each one is sent as
            ' given, with no check that it agrees with the date.
            param = New SqlParameter("@M_BirthYear", SqlDbType.Int)
            If e.M_BirthYear Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_BirthYear
            .Parameters.Add(param)

            param = New SqlParameter("@F_BirthYear", SqlDbType.Int)
            If e.F_BirthYear Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_BirthYear
            .Parameters.Add(param)

            param = New SqlParameter("@Civil_Aitisi_Telesis_Date", SqlDbType.DateTime)
            If e.Civil_Aitisi_Telesis_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Civil_Aitisi_Telesis_Date
            ' The three Civil_ dates are each checked on their own. Nothing here requires one of
            ' them to come before another.
            .Parameters.Add(param)

            param = New SqlParameter("@Civil_Aitisi_Adeias_Date", SqlDbType.DateTime)
            If e.Civil_Aitisi_Adeias_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Civil_Aitisi_Adeias_Date
            .Parameters.Add(param)

            param = New SqlParameter("@Civil_Xorigisi_Adeias_Date", SqlDbType.DateTime)
            If e.Civil_Xorigisi_Adeias_Date Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.Civil_Xorigisi_Adeias_Date
            .Parameters.Add(param)

            param = New SqlParameter("@Civil_ProtApospasmatos", SqlDbType.NVarChar)
            ' Civil_ProtApospasmatos is text and gets "" when missing.
            param.Value = "" & e.Civil_ProtApospasmatos
            .Parameters.Add(param)

            param = New SqlParameter("@Civil_isDimarxos", SqlDbType.Bit)
            ' Civil_isDimarxos is the third Bit field and follows the same IIf rule as
            ' Div_Prot_IsFinal and Div_IsAgree.
            param.Value = IIf(e.Civil_isDimarxos, 1, 0)
            .Parameters.Add(param)

            param = New SqlParameter("@M_Dim_OtaKALID", SqlDbType.Int)
            If e.M_Dim_OtaKALID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Dim_OtaKALID
            ' The three OtaKALID fields are Int, not Decimal like the OtaID fields whose names
            ' they share, and each missing value is stored as NULL. This statement has no Dil_ or
            ' F_Mar_ counterpart for them.
            .Parameters.Add(param)

            param = New SqlParameter("@M_Mar_OtaKALID", SqlDbType.Int)
            If e.M_Mar_OtaKALID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.M_Mar_OtaKALID
            .Parameters.Add(param)

            param = New SqlParameter("@F_Dim_OtaKALID", SqlDbType.Int)
            If e.F_Dim_OtaKALID Is Nothing Then param.Value = System.DBNull.Value Else param.Value = e.F_Dim_OtaKALID
            ' All parameters are in place once this line runs, so nothing reaches the server until
            ' ExecuteNonQuery runs inside the Try block.
            .Parameters.Add(param)


            ' The insert and the identity read sit together in the Try block. Either failing skips
            ' the assignment to fldID and still reaches the Finally block.
            Try

                ' ExecuteNonQuery returns the number of rows affected, but that number is not used
                ' here, so success is judged only by the absence of an exception. No transaction
                ' is set on the command.
                .ExecuteNonQuery()

                ' This must run after ExecuteNonQuery and before the connection is closed. Reading
                ' it earlier or on another connection would not return this row's identity.
                fldID = LastIdentity(Connect)
            Catch ex As Exception
                ' The exception goes back to the caller. The Finally block still closes the
                ' connection before it leaves the method.
                Throw ex
            Finally
                ' Close and Dispose run on both success and failure, so the connection from
                ' GetNewConnection is always released here.
                Connect.Close()
                ' Close followed by Dispose releases the connection object. With SqlClient's
                ' default pooling, Close returns the physical connection to the pool, so a later
                ' GetNewConnection may reuse it.
                Connect.Dispose()
            End Try

        End With

        ' This is reached only when both the insert and LastIdentity completed.
        Return fldID
    End Function

#End Region

End Class
