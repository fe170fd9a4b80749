Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class DataProviderSql

#Region "Gardetro_SS"


    ''' <summary>
    ''' Inserts one Gardetro_SS row and returns its identity. e must not be Nothing, because the first
    ''' property read would throw before any database work starts.
    ''' </summary>
    Public Shared Function AddSqlGardetro_SS(ByVal e As Gardetro_SS) As Long
        ' -1 is only a starting value. On the failure path an exception propagates rather than
        ' this value being returned.
        Dim id As Long = -1
        ' This method owns the connection, and the Finally block below closes and disposes it.
        Dim cnn As SqlConnection = Globals.GetNewConnection()
        ' ExecuteNonQuery needs an open connection, and nothing in this method calls cnn.Open. The
        ' insert can therefore succeed only if Globals.GetNewConnection returns a connection that
        ' is already open.
        Dim cmm As New SqlCommand()
        ' The statement set next lists 84 columns and 84 placeholders, and 84 parameters are added
        ' after it. Adding or removing a column therefore means changing all three places
        ' together.
        cmm.Connection = cnn

        ' The column list and the VALUES list are matched by position, so both must keep the same
        ' count and order. A missing entry makes the insert fail, and swapped entries of
        ' compatible types would store values in the wrong columns.
        cmm.CommandText = "INSERT INTO Gardetro_SS (ID_Etos, ID_Tomos, ID_ArTomos, ID_OTADD_ID, LixiarxeioAddress, LixiarxosID, DilSS_Date, DilSS_Time, SS_Location, SS_SPraxi, SS_Date, SST_Edra, SST_FName, SST_LName, SS_ChildLName, " & _
            "M_FName, M_LName, MF_Name, MM_Name, M_EpagID, M_ThriskID, M_YpikID, M_AddrRoad, M_AddrNo, M_AddrCity, M_AddrNomos, M_AddrCountry, M_BirthDate, M_BirthPlace, M_Dim_OTAID, M_Dim_DDID, M_Dim_AA, M_ADT, M_ADT_Ekdosi, M_ADT_Date, " & _
            "F_FName, F_LName, FF_Name, FM_Name, F_EpagID, F_ThriskID, F_YpikID, F_AddrRoad, F_AddrNo, F_AddrCity, F_AddrNomos, F_AddrCountry, F_BirthDate, F_BirthPlace, F_Dim_OTAID,  F_Dim_DDID, F_Dim_AA, F_ADT, F_ADT_Ekdosi, F_ADT_Date, " & _
            "Dil_LName, Dil_FName, Dil_Sex, Dil_EpagID, Dil_ThriskID, Dil_YpikID, Dil_ADT, Dil_ADT_Ekdosi, Dil_ADT_Date, Dil_AddrRoad, Dil_AddrNo, Dil_AddrCity, Dil_AddrNomos, Dil_AddrCountry, " & _
            "DivD_FullName, DivD_EpagID, DivD_ThriskID, DivD_Address, DivD_ADT, DivD_ADT_Ekdosi, DivD_ADT_Date, Div_Praxi, Div_Lixiarxeio, Div_Date, Div_Typos, Div_DilDate, SS_Comment, M_Dim_OtaKALID, F_Dim_OtaKALID) VALUES " & _
            "(@ID_Etos, @ID_Tomos, @ID_ArTomos, @ID_OTADD_ID, @LixiarxeioAddress, @LixiarxosID, @DilSS_Date, @DilSS_Time, @SS_Location, @SS_SPraxi, @SS_Date, @SST_Edra, @SST_FName, @SST_LName, @SS_ChildLName, " & _
            "@M_FName, @M_LName, @MF_Name, @MM_Name, @M_EpagID, @M_ThriskID, @M_YpikID, @M_AddrRoad, @M_AddrNo, @M_AddrCity, @M_AddrNomos, @M_AddrCountry, @M_BirthDate, @M_BirthPlace, @M_Dim_OTAID, @M_Dim_DDID, @M_Dim_AA, @M_ADT, @M_ADT_Ekdosi, @M_ADT_Date, " & _
            "@F_FName, @F_LName, @FF_Name, @FM_Name, @F_EpagID, @F_ThriskID, @F_YpikID, @F_AddrRoad, @F_AddrNo, @F_AddrCity, @F_AddrNomos, @F_AddrCountry, @F_BirthDate, @F_BirthPlace, @F_Dim_OTAID, @F_Dim_DDID, @F_Dim_AA, @F_ADT, @F_ADT_Ekdosi, @F_ADT_Date, " & _
            "@Dil_LName, @Dil_FName, @Dil_Sex, @Dil_EpagID, @Dil_ThriskID, @Dil_YpikID, @Dil_ADT, @Dil_ADT_Ekdosi, @Dil_ADT_Date, @Dil_AddrRoad, @Dil_AddrNo, @Dil_AddrCity, @Dil_AddrNomos, @Dil_AddrCountry, " & _
            "@DivD_FullName, @DivD_EpagID, @DivD_ThriskID, @DivD_Address, @DivD_ADT, @DivD_ADT_Ekdosi, @DivD_ADT_Date, @Div_Praxi, @Div_Lixiarxeio, @Div_Date, @Div_Typos, @Div_DilDate, @SS_Comment, @M_Dim_OtaKALID, @F_Dim_OtaKALID)"

        ' Parameters bind by name, so the Add calls below need not follow the column order. Every
        ' @name in CommandText still needs exactly one parameter, or SQL Server rejects the
        ' statement.
        Dim oParam As SqlParameter
        ' oParam is one variable reused for every parameter. Each New SqlParameter replaces what
        ' it points to only after the previous object has been added, so the collection keeps
        ' every instance. After @ID_Etos and @ID_Tomos, Parameters.Count is 2.
        oParam = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
        ' A parameter whose Value is Nothing is not sent at all, and SQL Server then reports it as
        ' not supplied. DBNull.Value is what stores NULL, and every nullable field below follows
        ' this pattern.
        If e.ID_Etos Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.ID_Etos
        End If
        cmm.Parameters.Add(oParam)
        ' Of the four ID_ values, only @ID_Tomos is sent as NVarChar. ID_Etos and ID_ArTomos are
        ' Decimal and ID_OTADD_ID is Int, so only this one follows the empty-string rule instead
        ' of the NULL rule.
        oParam = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
        ' Concatenating with "" turns Nothing into an empty string, so text columns never get NULL
        ' from this method. Nothing is stored as "", while "12" stays "12". No Size is set, so
        ' SqlClient takes the length from the value.
        oParam.Value = "" & e.ID_Tomos
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
        ' Only Nothing takes the DBNull branch. A field holding 0 is sent as 0, so the table can
        ' still tell a value that was never set from one set to zero.
        If e.ID_ArTomos Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.ID_ArTomos
        End If
        cmm.Parameters.Add(oParam)

        ' SqlDbType.Int is a 32-bit type, unlike the Decimal parameters around it. A value outside
        ' -2147483648 to 2147483647 cannot be stored through this parameter.
        oParam = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
        If e.ID_OTADD_ID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.ID_OTADD_ID
        End If
        cmm.Parameters.Add(oParam)
        ' LixiarxeioAddress is one text value rather than the separate road, number and city parts
        ' used for the people further down. An unset address is stored as an empty string.
        oParam = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
        oParam.Value = "" & e.LixiarxeioAddress
        cmm.Parameters.Add(oParam)


        oParam = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        If e.LixiarxosID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.LixiarxosID
        End If
        cmm.Parameters.Add(oParam)

        ' SqlDbType.DateTime only accepts dates from the year 1753 onward. A default DateTime such
        ' as DateTime.MinValue makes execution fail, so the field should be left Nothing when NULL
        ' is meant.
        oParam = New SqlParameter("@DilSS_Date", SqlDbType.DateTime)
        If e.DilSS_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            ' The value keeps its time of day. SQL Server datetime stores time in steps of about
            ' 1/300 second, so 10:00:00.001 comes back as 10:00:00.000, and a value read back may
            ' differ from the one sent by a few milliseconds.
            oParam.Value = e.DilSS_Date
        End If
        cmm.Parameters.Add(oParam)
        ' The time is sent as a full DateTime, so its date part is stored too and must fall within
        ' the same range.
        oParam = New SqlParameter("@DilSS_Time", SqlDbType.DateTime)
        ' DilSS_Date and DilSS_Time go to separate columns, and nothing here combines or compares
        ' them. Each is stored exactly as its own field holds it.
        If e.DilSS_Time Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.DilSS_Time
        End If
        cmm.Parameters.Add(oParam)

        ' These two text values, like every NVarChar parameter below, reach SQL Server at their
        ' full length. Nothing here trims or shortens a string to fit its column.
        oParam = New SqlParameter("@SS_Location", SqlDbType.NVarChar)
        oParam.Value = "" & e.SS_Location
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@SS_SPraxi", SqlDbType.NVarChar)
        oParam.Value = "" & e.SS_SPraxi
        cmm.Parameters.Add(oParam)


        ' M_ThriskID sits apart from the other M_ fields here. That is harmless because binding is
        ' by name.
        oParam = New SqlParameter("@M_ThriskID", SqlDbType.Decimal)
        If e.M_ThriskID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_ThriskID
        End If
        cmm.Parameters.Add(oParam)

        ' These four text fields take the empty-string rule, so a record that leaves them unset
        ' stores four empty strings in SST_Edra, SST_FName, SST_LName and SS_ChildLName.
        oParam = New SqlParameter("@SST_Edra", SqlDbType.NVarChar)
        oParam.Value = "" & e.SST_Edra
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@SST_FName", SqlDbType.NVarChar)
        oParam.Value = "" & e.SST_FName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@SST_LName", SqlDbType.NVarChar)
        oParam.Value = "" & e.SST_LName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@SS_ChildLName", SqlDbType.NVarChar)
        oParam.Value = "" & e.SS_ChildLName
        cmm.Parameters.Add(oParam)

        ' Nothing here compares SS_Date with DilSS_Date or DilSS_Time. Any pair of dates inside
        ' the datetime range is stored as given, whichever comes first.
        oParam = New SqlParameter("@SS_Date", SqlDbType.DateTime)
        If e.SS_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.SS_Date
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@M_BirthDate", SqlDbType.DateTime)
        If e.M_BirthDate Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_BirthDate
        End If
        cmm.Parameters.Add(oParam)
        ' M_FName, M_LName, MF_Name and MM_Name all take the empty-string rule, so none of these
        ' four columns is NULL after an insert made through this method.
        oParam = New SqlParameter("@M_FName", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_FName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_LName", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_LName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@MF_Name", SqlDbType.NVarChar)
        oParam.Value = "" & e.MF_Name
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@MM_Name", SqlDbType.NVarChar)
        oParam.Value = "" & e.MM_Name
        cmm.Parameters.Add(oParam)

        ' The M_ address is sent as five separate text parts. An address with only a city, for
        ' example, stores that city plus four empty strings.
        oParam = New SqlParameter("@M_AddrRoad", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_AddrRoad
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_AddrNo", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_AddrNo
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_AddrCity", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_AddrCity
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_AddrNomos", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_AddrNomos
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_AddrCountry", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_AddrCountry
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_BirthPlace", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_BirthPlace
        cmm.Parameters.Add(oParam)
        ' The M_Dim_ fields differ in type. M_Dim_AA is text, so Nothing gives an empty string,
        ' while M_Dim_OtaID and M_Dim_DDID below are Decimal and give NULL.
        oParam = New SqlParameter("@M_Dim_AA", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_Dim_AA
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_ADT", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_ADT
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@M_ADT_Ekdosi", SqlDbType.NVarChar)
        oParam.Value = "" & e.M_ADT_Ekdosi
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@M_EpagID", SqlDbType.Decimal)
        If e.M_EpagID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_EpagID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@M_YpikID", SqlDbType.Decimal)
        If e.M_YpikID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_YpikID
        End If
        cmm.Parameters.Add(oParam)

        ' These Decimal parameters differ from @M_Dim_OtaKALID near the end, which is sent as Int.
        ' The same Nothing check therefore produces values of different SQL types within one
        ' person's fields.
        oParam = New SqlParameter("@M_Dim_OtaID", SqlDbType.Decimal)
        If e.M_Dim_OtaID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_Dim_OtaID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@M_Dim_DDID", SqlDbType.Decimal)
        If e.M_Dim_DDID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_Dim_DDID
        End If
        cmm.Parameters.Add(oParam)

        ' M_ADT_Date is the only date among the M_ADT fields. M_ADT and M_ADT_Ekdosi above are
        ' text and cannot become NULL here, while this one is NULL when unset.
        oParam = New SqlParameter("@M_ADT_Date", SqlDbType.DateTime)
        If e.M_ADT_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_ADT_Date
        End If
        cmm.Parameters.Add(oParam)

        ' Each of the 20 F_, FF_ and FM_ parameters uses the same SqlDbType as its M_, MF_ or MM_
        ' counterpart. The two person groups are therefore stored under the same NULL and
        ' empty-string rules.
        oParam = New SqlParameter("@F_FName", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_FName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_LName", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_LName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_EpagID", SqlDbType.Decimal)
        If e.F_EpagID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_EpagID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_ThriskID", SqlDbType.Decimal)
        If e.F_ThriskID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_ThriskID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_YpikID", SqlDbType.Decimal)
        If e.F_YpikID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_YpikID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_AddrRoad", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_AddrRoad
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_AddrNo", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_AddrNo
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_AddrCity", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_AddrCity
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_AddrNomos", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_AddrNomos
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_AddrCountry", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_AddrCountry
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_BirthDate", SqlDbType.DateTime)
        If e.F_BirthDate Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_BirthDate
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_Dim_OtaID", SqlDbType.Decimal)
        If e.F_Dim_OtaID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_Dim_OtaID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_Dim_DDID", SqlDbType.Decimal)
        If e.F_Dim_DDID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_Dim_DDID
        End If
        cmm.Parameters.Add(oParam)
        ' Concatenation turns whatever F_Dim_AA holds into its string form. An Integer 7 becomes
        ' "7", and a String "007" stays "007" with its leading zeros.
        oParam = New SqlParameter("@F_Dim_AA", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_Dim_AA
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_ADT", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_ADT
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@F_ADT_Ekdosi", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_ADT_Ekdosi
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_ADT_Date", SqlDbType.DateTime)
        If e.F_ADT_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_ADT_Date
        End If
        cmm.Parameters.Add(oParam)
        ' FF_Name, FM_Name and F_BirthPlace are added after the F_ADT fields rather than with the
        ' other names. Moving these lines would change nothing in the stored row.
        oParam = New SqlParameter("@FF_Name", SqlDbType.NVarChar)
        oParam.Value = "" & e.FF_Name
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@FM_Name", SqlDbType.NVarChar)
        oParam.Value = "" & e.FM_Name
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_BirthPlace", SqlDbType.NVarChar)
        oParam.Value = "" & e.F_BirthPlace
        cmm.Parameters.Add(oParam)

        ' The declarant's text fields follow the same rule, so an absent declarant yields empty
        ' strings rather than NULLs.
        oParam = New SqlParameter("@Dil_LName", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_LName
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_FName", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_FName
        cmm.Parameters.Add(oParam)
        ' Dil_Sex is free text here. No value is checked against a set of allowed codes, and an
        ' unset field is stored as an empty string, not NULL.
        oParam = New SqlParameter("@Dil_Sex", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_Sex
        cmm.Parameters.Add(oParam)

        ' The declarant's three Decimal IDs follow the NULL rule. A record without a declarant
        ' therefore stores NULL in Dil_EpagID, Dil_ThriskID and Dil_YpikID, while its text columns
        ' get empty strings.
        oParam = New SqlParameter("@Dil_EpagID", SqlDbType.Decimal)
        If e.Dil_EpagID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Dil_EpagID
        End If
        cmm.Parameters.Add(oParam)


        oParam = New SqlParameter("@Dil_ThriskID", SqlDbType.Decimal)
        If e.Dil_ThriskID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Dil_ThriskID
        End If
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_YpikID", SqlDbType.Decimal)
        If e.Dil_YpikID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Dil_YpikID
        End If
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_ADT", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_ADT
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@Dil_ADT_Ekdosi", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_ADT_Ekdosi
        cmm.Parameters.Add(oParam)

        ' Dil_ADT_Date can be NULL even when Dil_ADT holds text, because the two fields are
        ' handled separately. No rule here ties the date to the value beside it.
        oParam = New SqlParameter("@Dil_ADT_Date", SqlDbType.DateTime)
        If e.Dil_ADT_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Dil_ADT_Date
        End If
        cmm.Parameters.Add(oParam)

        ' The declarant has the same five address parts as the M_ and F_ persons but no birth date
        ' or birthplace fields. The Dil_ group therefore adds 14 parameters instead of 20.
        oParam = New SqlParameter("@Dil_AddrRoad", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_AddrRoad
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_AddrNo", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_AddrNo
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_AddrCity", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_AddrCity
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_AddrNomos", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_AddrNomos
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@Dil_AddrCountry", SqlDbType.NVarChar)
        oParam.Value = "" & e.Dil_AddrCountry
        cmm.Parameters.Add(oParam)


        ' The dissolution fields are always sent, even when no dissolution is recorded. In that
        ' case the text fields are stored as "" and the dates and IDs as NULL.
        oParam = New SqlParameter("@DivD_FullName", SqlDbType.NVarChar)
        oParam.Value = "" & e.DivD_FullName
        cmm.Parameters.Add(oParam)
        ' DivD_EpagID and DivD_ThriskID are Decimal. Unlike the M_, F_ and Dil_ groups, the DivD_
        ' group has no YpikID field.
        oParam = New SqlParameter("@DivD_EpagID", SqlDbType.Decimal)
        If e.DivD_EpagID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.DivD_EpagID
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@DivD_ThriskID", SqlDbType.Decimal)
        If e.DivD_ThriskID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.DivD_ThriskID
        End If
        cmm.Parameters.Add(oParam)
        ' DivD_Address is one text value, not the five parts used for the other persons, so a full
        ' address arrives in a single column.
        oParam = New SqlParameter("@DivD_Address", SqlDbType.NVarChar)
        oParam.Value = "" & e.DivD_Address
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@DivD_ADT", SqlDbType.NVarChar)
        oParam.Value = "" & e.DivD_ADT
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@DivD_ADT_Ekdosi", SqlDbType.NVarChar)
        oParam.Value = "" & e.DivD_ADT_Ekdosi
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@DivD_ADT_Date", SqlDbType.DateTime)
        If e.DivD_ADT_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.DivD_ADT_Date
        End If
        cmm.Parameters.Add(oParam)

        ' Div_Praxi and Div_Lixiarxeio are text. A record without these details stores empty
        ' strings in both rather than NULLs.
        oParam = New SqlParameter("@Div_Praxi", SqlDbType.NVarChar)
        oParam.Value = "" & e.Div_Praxi
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@Div_Lixiarxeio", SqlDbType.NVarChar)
        oParam.Value = "" & e.Div_Lixiarxeio
        cmm.Parameters.Add(oParam)

        ' Div_DilDate and Div_Date are separate DateTime values with no order check between them.
        ' Either may be NULL while the other is set.
        oParam = New SqlParameter("@Div_DilDate", SqlDbType.DateTime)
        If e.Div_DilDate Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Div_DilDate
        End If
        cmm.Parameters.Add(oParam)

        oParam = New SqlParameter("@Div_Date", SqlDbType.DateTime)
        If e.Div_Date Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Div_Date
        End If
        cmm.Parameters.Add(oParam)


        ' Div_Typos is an Int under the NULL rule. An unset type is stored as NULL and a type of 0
        ' is stored as 0, so code reading it back has both cases to handle.
        oParam = New SqlParameter("@Div_Typos", SqlDbType.Int)
        If e.Div_Typos Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.Div_Typos
        End If
        cmm.Parameters.Add(oParam)
        ' SS_Comment is text like the others. Rows inserted here without a comment hold an empty
        ' string rather than NULL, so a query for rows with no comment has to test for an empty
        ' string.
        oParam = New SqlParameter("@SS_Comment", SqlDbType.NVarChar)
        oParam.Value = "" & e.SS_Comment
        cmm.Parameters.Add(oParam)


        ' Both OtaKALID values are Int, unlike the Decimal M_Dim_OtaID and F_Dim_OtaID. A caller
        ' filling both kinds of ID therefore passes them through different SQL types.
        oParam = New SqlParameter("@M_Dim_OtaKALID", SqlDbType.Int)
        If e.M_Dim_OtaKALID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.M_Dim_OtaKALID
        End If
        cmm.Parameters.Add(oParam)
        oParam = New SqlParameter("@F_Dim_OtaKALID", SqlDbType.Int)
        If e.F_Dim_OtaKALID Is Nothing Then
            oParam.Value = DBNull.Value
        Else
            oParam.Value = e.F_Dim_OtaKALID
        End If
        cmm.Parameters.Add(oParam)

        Try
            ' The affected-row count that ExecuteNonQuery returns is ignored. Any run that ends
            ' without an exception is treated as one inserted row.
            cmm.ExecuteNonQuery()
            ' LastIdentity is passed this same connection, so it has to run here, after
            ' ExecuteNonQuery and before the Finally block closes cnn. If ExecuteNonQuery throws,
            ' this line is skipped and the exception propagates instead.
            id = Globals.LastIdentity(cnn)
        Catch ex As Exception
            ' No transaction is opened in this method. If ExecuteNonQuery has succeeded and
            ' LastIdentity then throws, the row stays inserted while the caller receives the
            ' exception.
            Throw ex
        Finally
            ' This runs on success and on failure alike, so the connection is released even when
            ' the insert or the identity read throws.
            cnn.Close()
            cnn.Dispose()
        End Try
        ' On success, id holds whatever Globals.LastIdentity returned for this connection. The
        ' method does not check that value before returning it.
        Return id
    End Function

#End Region


End Class
