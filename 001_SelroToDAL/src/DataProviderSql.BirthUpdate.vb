' Saves changes to one Gardetro_Gen record, the only member of the partial DataProviderSql class
' in this file. UpdateSqlGardetro_Gen keeps no state between calls. It takes a fresh connection
' from Globals.GetNewConnection, builds a single UPDATE whose SET list names each column, binds
' one typed SqlParameter per column from the entity, and runs it against the row whose GenID
' matches. Values go only from entity to database, and nothing is read back. The connection is
' closed and disposed in a Finally block whether or not the statement succeeds.
Imports System
Imports SelroTo.Objects
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class DataProviderSql


#Region "Gen"

#Region "Gardetro_Gen"

    ''' <summary>
    ''' Updates an existing entity of type Gardetro_Gen in the database.
    ''' </summary>
    ''' <param name="e">The entity being updated.</param>

    Public Shared Sub UpdateSqlGardetro_Gen(ByVal e As Gardetro_Gen)
        ' Overwrites every column of one Gardetro_Gen row with the entity's current values, so a
        ' property left unset clears what was stored before. Missing text becomes an empty
        ' string, missing numbers and dates become NULL, and flags become 0 or 1.
        ' ExecuteNonQuery needs an open connection, so whatever Globals.GetNewConnection
        ' returns must already be open, or the execute throws.
        Dim sqlConn As SqlConnection = Globals.GetNewConnection
        ' One command carries the whole update, so the row's columns change together in a single
        ' statement: the row is rewritten as a whole, or the statement fails and that row keeps
        ' its old values.
        Dim sqlCmd As New SqlCommand
        sqlCmd.Connection = sqlConn
        ' Every @name in this text needs a parameter with the same name, or the server rejects the
        ' statement for an undeclared variable. SqlClient binds by name, so the Add calls need not
        ' follow the order of this list. For example, @Stat_Death_Certification is added before
        ' @Stat_Death_Place, although the SET list names them the other way round. GenID appears
        ' only in the WHERE clause, so the key itself is never rewritten.
        sqlCmd.CommandText = "UPDATE Gardetro_Gen " & _
                              "SET ID_Etos=@ID_Etos, ID_Tomos=@ID_Tomos, ID_ArTomos=@ID_ArTomos, ID_OTADD_ID=@ID_OTADD_ID, Child_FName=@Child_FName, Child_LName=@Child_LName, Child_Sex=@Child_Sex, Birth_Date=@Birth_Date, Birth_Time=@Birth_Time, BirthTypeID=@BirthTypeID, Birth_ChildAA=@Birth_ChildAA, Birth_Place=@Birth_Place, IsBornDead=@IsBornDead, ClinicID=@ClinicID, Child_Mar_OtaID=@Child_Mar_OtaID, Child_Mar_DDID=@Child_Mar_DDID, DilG_Date=@DilG_Date, DilG_Year=@DilG_Year, DilG_No=@DilG_No, LixiarxeioAddress=@LixiarxeioAddress, LixiarxosID=@LixiarxosID, DilG_Lname=@DilG_Lname, DilG_Fname=@DilG_Fname, DilG_ADT=@DilG_ADT, DilG_EpagID=@DilG_EpagID, FA_Lname=@FA_Lname, FA_Fname=@FA_Fname, FA_FatherName=@FA_FatherName, FA_EpagID=@FA_EpagID, FA_ThriskID=@FA_ThriskID, FA_YpikID=@FA_YpikID, FA_AddrRoad=@FA_AddrRoad, FA_AddrNo=@FA_AddrNo, FA_AddrCity=@FA_AddrCity, FA_AddrNomos=@FA_AddrNomos, FA_AddrCountry=@FA_AddrCountry, FA_Dim_OTA_Pre=@FA_Dim_OTA_Pre, FA_Dim_OtaID=@FA_Dim_OtaID, FA_Dim_DDID=@FA_Dim_DDID, FA_Dim_No=@FA_Dim_No, FA_BirthDate=@FA_BirthDate, FA_BirthYear=@FA_BirthYear, FA_EducationID=@FA_EducationID, FA_Mar_OTA_Pre=@FA_Mar_OTA_Pre, FA_Mar_OtaID=@FA_Mar_OtaID, FA_Mar_DDID=@FA_Mar_DDID, FA_Mar_No=@FA_Mar_No, FA_ADT=@FA_ADT, FA_ADT_Ekdosi=@FA_ADT_Ekdosi, FA_ADT_Date=@FA_ADT_Date, FA_ChildAA=@FA_ChildAA, MA_Lname=@MA_Lname, MA_Fname=@MA_Fname, MA_FatherName=@MA_FatherName, MA_Genos=@MA_Genos, MA_EpagID=@MA_EpagID, MA_ThriskID=@MA_ThriskID, MA_YpikID=@MA_YpikID, MA_AddrRoad=@MA_AddrRoad, MA_AddrNo=@MA_AddrNo, MA_AddrCity=@MA_AddrCity, MA_AddrNomos=@MA_AddrNomos, MA_AddrCountry=@MA_AddrCountry, MA_Dim_OTA_Pre=@MA_Dim_OTA_Pre, MA_Dim_OtaID=@MA_Dim_OtaID, MA_Dim_DDID=@MA_Dim_DDID, MA_Dim_No=@MA_Dim_No, MA_BirthDate=@MA_BirthDate, MA_BirthYear=@MA_BirthYear, MA_EducationID=@MA_EducationID, MA_ADT=@MA_ADT, MA_ADT_Ekdosi=@MA_ADT_Ekdosi, MA_ADT_Date=@MA_ADT_Date, MA_ChildAA=@MA_ChildAA, VAP_Date=@VAP_Date, VAP_Place=@VAP_Place, VAP_ChurchType=@VAP_ChurchType, VAP_ChurchName=@VAP_ChurchName, VAP_ThriskID=@VAP_ThriskID, VAP_IereasType=@VAP_IereasType, VAP_IereasName=@VAP_IereasName, VAP_Anadoxos=@VAP_Anadoxos, VAP_Dil_Name=@VAP_Dil_Name, VAP_Dil_ADT=@VAP_Dil_ADT, VAP_Dil_addrRoad=@VAP_Dil_addrRoad, VAP_Dil_addrNo=@VAP_Dil_addrNo, VAP_Dil_addrCity=@VAP_Dil_addrCity, VAP_Dil_addrNomos=@VAP_Dil_addrNomos, VAP_Dil_addrCountry=@VAP_Dil_addrCountry, VAP_Dil_Date=@VAP_Dil_Date, VAP_Comment=@VAP_Comment, IsOnomatodosia=@IsOnomatodosia, Onomat_date=@Onomat_date, Death_Doctor=@Death_Doctor, Death_Vev_Date=@Death_Vev_Date, Death_Place=@Death_Place, Death_Place_Eidos=@Death_Place_Eidos, Death_reason=@Death_reason, Death_Date=@Death_Date, Death_Time=@Death_Time, IsClassified=@IsClassified, IsAnagnorisi=@IsAnagnorisi, IsApokirixi=@IsApokirixi, Comments=@Comments, Child_DimMiteras=@Child_DimMiteras, Child_Weight=@Child_Weight, Child_IsLegal=@Child_IsLegal, Parent_WedDate=@Parent_WedDate, Child_Delivery=@Child_Delivery, MA_TotalChildren=@MA_TotalChildren, MA_Ch_Alive=@MA_Ch_Alive, MA_Ch_BornDead=@MA_Ch_BornDead, MA_Ch_Dead=@MA_Ch_Dead, Preg_duration=@Preg_duration, Gen_Place=@Gen_Place, XMLSync=@XMLSync, Paravolo_Paid=@Paravolo_Paid, IsCourier=@IsCourier, Paravolo_No=@Paravolo_No, Vap_Dilon_ID=@Vap_Dilon_ID, FA_Mar_Etos=@FA_Mar_Etos, Dilg_AddrRoad=@Dilg_AddrRoad, Dilg_AddrNo=@Dilg_AddrNo, Dilg_AddrCity=@Dilg_AddrCity, Dilg_AddrNomos=@Dilg_AddrNomos, Dilg_AddrCountry=@Dilg_AddrCountry, FA_MotherName=@FA_MotherName, MA_MotherName=@MA_MotherName, Child_Mar_OTA_Pre=@Child_Mar_OTA_Pre, Stat_Death_Place=@Stat_Death_Place, Stat_Death_Certification=@Stat_Death_Certification, Child_Mar_OtaKALID=@Child_Mar_OtaKALID, FA_Dim_OtaKALID=@FA_Dim_OtaKALID, FA_Mar_OtaKALID=@FA_Mar_OtaKALID, MA_Dim_OtaKALID=@MA_Dim_OtaKALID " & _
                                  "WHERE GenID=@GenID"


        '-- ID_Etos
        Dim par As New SqlParameter("@ID_Etos", SqlDbType.Decimal)
        ' Nullable numeric and date columns follow this pattern: Is Nothing tests for an absent
        ' value, and DBNull.Value is assigned instead. A parameter whose Value is left as Nothing
        ' is not sent at all, and the statement would then fail instead of storing NULL. A present
        ' value, for example 15, is passed through as it is.
        If e.ID_Etos Is Nothing Then
            par.Value = DBNull.Value
        Else
            ' The value is held boxed in Value, and SqlClient converts it to SQL decimal only when
            ' the command executes, so a conversion failure surfaces at ExecuteNonQuery rather
            ' than here.
            par.Value = e.ID_Etos
        End If
        ' Each parameter is added as soon as its value is set. The same par variable is then
        ' pointed at a new SqlParameter, so the ones already added stay in the collection
        ' unchanged.
        sqlCmd.Parameters.Add(par)
        '-- ID_Tomos
        par = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
        ' Text columns use this shorter form: concatenating with an empty string turns Nothing
        ' into "" instead of raising, so text columns never receive NULL from this method. No size
        ' is given, so SqlClient sizes the parameter from the length of the string it receives.
        par.Value = "" & e.ID_Tomos
        sqlCmd.Parameters.Add(par)

        '-- ID_ArTomos
        par = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
        If e.ID_ArTomos Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.ID_ArTomos
        End If
        sqlCmd.Parameters.Add(par)

        '-- ID_OTADD_ID
        par = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
        ' ID_OTADD_ID is bound as SqlDbType.Int rather than Decimal, so its value has to fit a
        ' 32-bit integer when SqlClient converts it during execution.
        If e.ID_OTADD_ID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.ID_OTADD_ID
        End If
        sqlCmd.Parameters.Add(par)

        '-- Child_FName
        par = New SqlParameter("@Child_FName", SqlDbType.NVarChar)
        par.Value = "" & e.Child_FName
        sqlCmd.Parameters.Add(par)

        '-- Child_LName
        par = New SqlParameter("@Child_LName", SqlDbType.NVarChar)
        par.Value = "" & e.Child_LName
        sqlCmd.Parameters.Add(par)

        '-- Child_Sex
        par = New SqlParameter("@Child_Sex", SqlDbType.NVarChar)
        ' Because Child_Sex goes through the text pattern, an unset value is stored as "". A query
        ' that looks for Child_Sex IS NULL will not find rows written by this method.
        par.Value = "" & e.Child_Sex
        sqlCmd.Parameters.Add(par)

        '-- Birth_Date
        par = New SqlParameter("@Birth_Date", SqlDbType.DateTime)
        ' Birth_Date and Birth_Time are separate DateTime parameters, and each carries a full date
        ' and time, so whatever date part Birth_Time holds is stored too. SQL Server datetime has
        ' a narrower range than .NET DateTime, so a value such as DateTime.MinValue makes the
        ' execute throw rather than store NULL.
        If e.Birth_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Birth_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- Birth_Time
        par = New SqlParameter("@Birth_Time", SqlDbType.DateTime)
        If e.Birth_Time Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Birth_Time
        End If
        sqlCmd.Parameters.Add(par)

        '-- BirthTypeID
        par = New SqlParameter("@BirthTypeID", SqlDbType.Decimal)
        If e.BirthTypeID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.BirthTypeID
        End If
        sqlCmd.Parameters.Add(par)

        '-- Birth_ChildAA
        par = New SqlParameter("@Birth_ChildAA", SqlDbType.Decimal)
        If e.Birth_ChildAA Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Birth_ChildAA
        End If
        sqlCmd.Parameters.Add(par)

        '-- Birth_Place
        par = New SqlParameter("@Birth_Place", SqlDbType.NVarChar)
        par.Value = "" & e.Birth_Place
        sqlCmd.Parameters.Add(par)

        '-- IsBornDead
        par = New SqlParameter("@IsBornDead", SqlDbType.Bit)
        ' Bit columns never receive NULL here. IIf yields the boxed Integer 1 when the flag is
        ' True and 0 otherwise, and the Bit parameter turns that into a SQL bit. IIf evaluates
        ' both branches before choosing, which is harmless here because both are constants.
        par.Value = IIf(e.IsBornDead, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- ClinicID
        par = New SqlParameter("@ClinicID", SqlDbType.Decimal)
        If e.ClinicID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.ClinicID
        End If
        sqlCmd.Parameters.Add(par)

        '-- Child_Mar_OtaID
        par = New SqlParameter("@Child_Mar_OtaID", SqlDbType.Decimal)
        If e.Child_Mar_OtaID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Child_Mar_OtaID
        End If
        sqlCmd.Parameters.Add(par)

        '-- Child_Mar_DDID
        par = New SqlParameter("@Child_Mar_DDID", SqlDbType.Decimal)
        If e.Child_Mar_DDID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Child_Mar_DDID
        End If
        sqlCmd.Parameters.Add(par)

        '-- DilG_Date
        par = New SqlParameter("@DilG_Date", SqlDbType.DateTime)
        If e.DilG_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.DilG_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- DilG_Year
        par = New SqlParameter("@DilG_Year", SqlDbType.Decimal)
        ' DilG_Year is sent as Decimal, while FA_BirthYear and MA_BirthYear below use Int. Each
        ' parameter's type has to suit the column it feeds, so changing one of them means checking
        ' that column's definition.
        If e.DilG_Year Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.DilG_Year
        End If
        sqlCmd.Parameters.Add(par)

        '-- DilG_No
        par = New SqlParameter("@DilG_No", SqlDbType.NVarChar)
        par.Value = "" & e.DilG_No
        sqlCmd.Parameters.Add(par)

        '-- LixiarxeioAddress
        par = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
        par.Value = "" & e.LixiarxeioAddress
        sqlCmd.Parameters.Add(par)

        '-- LixiarxosID
        par = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        If e.LixiarxosID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.LixiarxosID
        End If
        sqlCmd.Parameters.Add(par)

        '-- DilG_Lname
        par = New SqlParameter("@DilG_Lname", SqlDbType.NVarChar)
        par.Value = "" & e.DilG_Lname
        sqlCmd.Parameters.Add(par)

        '-- DilG_Fname
        par = New SqlParameter("@DilG_Fname", SqlDbType.NVarChar)
        par.Value = "" & e.DilG_Fname
        sqlCmd.Parameters.Add(par)

        '-- DilG_ADT
        par = New SqlParameter("@DilG_ADT", SqlDbType.NVarChar)
        par.Value = "" & e.DilG_ADT
        sqlCmd.Parameters.Add(par)

        '-- DilG_EpagID
        par = New SqlParameter("@DilG_EpagID", SqlDbType.Decimal)
        If e.DilG_EpagID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.DilG_EpagID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_Lname
        par = New SqlParameter("@FA_Lname", SqlDbType.NVarChar)
        ' The FA_ block binds names and addresses as text, lookup IDs as Decimal, dates as
        ' DateTime and the birth year as Int. Each field is tested and bound on its own, so any
        ' mix of present and missing values is written as it stands.
        par.Value = "" & e.FA_Lname
        sqlCmd.Parameters.Add(par)

        '-- FA_Fname
        par = New SqlParameter("@FA_Fname", SqlDbType.NVarChar)
        par.Value = "" & e.FA_Fname
        sqlCmd.Parameters.Add(par)

        '-- FA_FatherName
        par = New SqlParameter("@FA_FatherName", SqlDbType.NVarChar)
        par.Value = "" & e.FA_FatherName
        sqlCmd.Parameters.Add(par)

        '-- FA_EpagID
        par = New SqlParameter("@FA_EpagID", SqlDbType.Decimal)
        If e.FA_EpagID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_EpagID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_ThriskID
        par = New SqlParameter("@FA_ThriskID", SqlDbType.Decimal)
        If e.FA_ThriskID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_ThriskID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_YpikID
        par = New SqlParameter("@FA_YpikID", SqlDbType.Decimal)
        If e.FA_YpikID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_YpikID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_AddrRoad
        par = New SqlParameter("@FA_AddrRoad", SqlDbType.NVarChar)
        par.Value = "" & e.FA_AddrRoad
        sqlCmd.Parameters.Add(par)

        '-- FA_AddrNo
        par = New SqlParameter("@FA_AddrNo", SqlDbType.NVarChar)
        par.Value = "" & e.FA_AddrNo
        sqlCmd.Parameters.Add(par)

        '-- FA_AddrCity
        par = New SqlParameter("@FA_AddrCity", SqlDbType.NVarChar)
        par.Value = "" & e.FA_AddrCity
        sqlCmd.Parameters.Add(par)

        '-- FA_AddrNomos
        par = New SqlParameter("@FA_AddrNomos", SqlDbType.NVarChar)
        par.Value = "" & e.FA_AddrNomos
        sqlCmd.Parameters.Add(par)

        '-- FA_AddrCountry
        par = New SqlParameter("@FA_AddrCountry", SqlDbType.NVarChar)
        par.Value = "" & e.FA_AddrCountry
        sqlCmd.Parameters.Add(par)

        '-- FA_Dim_OTA_Pre
        par = New SqlParameter("@FA_Dim_OTA_Pre", SqlDbType.NVarChar)
        ' Four columns of the FA_Dim_ group are bound here. The fifth, FA_Dim_OtaKALID, is bound
        ' near the end as an Int, so a change to this group touches both places.
        par.Value = "" & e.FA_Dim_OTA_Pre
        sqlCmd.Parameters.Add(par)

        '-- FA_Dim_OtaID
        par = New SqlParameter("@FA_Dim_OtaID", SqlDbType.Decimal)
        If e.FA_Dim_OtaID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_Dim_OtaID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_Dim_DDID
        par = New SqlParameter("@FA_Dim_DDID", SqlDbType.Decimal)
        If e.FA_Dim_DDID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_Dim_DDID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_Dim_No
        par = New SqlParameter("@FA_Dim_No", SqlDbType.NVarChar)
        par.Value = "" & e.FA_Dim_No
        sqlCmd.Parameters.Add(par)

        '-- FA_BirthDate
        par = New SqlParameter("@FA_BirthDate", SqlDbType.DateTime)
        ' FA_BirthDate and FA_BirthYear are checked separately, so either, both or neither may
        ' become NULL. Nothing here keeps the year consistent with the date: a date in one year
        ' and a different year value are both stored as given.
        If e.FA_BirthDate Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_BirthDate
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_BirthYear
        par = New SqlParameter("@FA_BirthYear", SqlDbType.Int)
        If e.FA_BirthYear Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_BirthYear
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_EducationID
        par = New SqlParameter("@FA_EducationID", SqlDbType.Decimal)
        If e.FA_EducationID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_EducationID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_Mar_OTA_Pre
        par = New SqlParameter("@FA_Mar_OTA_Pre", SqlDbType.NVarChar)
        ' The FA_Mar_ columns are spread over three places: these four, FA_Mar_Etos added later as
        ' VarChar, and FA_Mar_OtaKALID added near the end as Int.
        par.Value = "" & e.FA_Mar_OTA_Pre
        sqlCmd.Parameters.Add(par)

        '-- FA_Mar_OtaID
        par = New SqlParameter("@FA_Mar_OtaID", SqlDbType.Decimal)
        If e.FA_Mar_OtaID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_Mar_OtaID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_Mar_DDID
        par = New SqlParameter("@FA_Mar_DDID", SqlDbType.Decimal)
        If e.FA_Mar_DDID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_Mar_DDID
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_Mar_No
        par = New SqlParameter("@FA_Mar_No", SqlDbType.NVarChar)
        par.Value = "" & e.FA_Mar_No
        sqlCmd.Parameters.Add(par)

        '-- FA_ADT
        par = New SqlParameter("@FA_ADT", SqlDbType.NVarChar)
        par.Value = "" & e.FA_ADT
        sqlCmd.Parameters.Add(par)

        '-- FA_ADT_Ekdosi
        par = New SqlParameter("@FA_ADT_Ekdosi", SqlDbType.NVarChar)
        par.Value = "" & e.FA_ADT_Ekdosi
        sqlCmd.Parameters.Add(par)

        '-- FA_ADT_Date
        par = New SqlParameter("@FA_ADT_Date", SqlDbType.DateTime)
        If e.FA_ADT_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_ADT_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- FA_ChildAA
        par = New SqlParameter("@FA_ChildAA", SqlDbType.Decimal)
        If e.FA_ChildAA Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_ChildAA
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_Lname
        par = New SqlParameter("@MA_Lname", SqlDbType.NVarChar)
        ' The MA_ block mirrors the FA_ block above with one extra text column, MA_Genos, and has
        ' no Mar_ group.
        par.Value = "" & e.MA_Lname
        sqlCmd.Parameters.Add(par)

        '-- MA_Fname
        par = New SqlParameter("@MA_Fname", SqlDbType.NVarChar)
        par.Value = "" & e.MA_Fname
        sqlCmd.Parameters.Add(par)

        '-- MA_FatherName
        par = New SqlParameter("@MA_FatherName", SqlDbType.NVarChar)
        par.Value = "" & e.MA_FatherName
        sqlCmd.Parameters.Add(par)

        '-- MA_Genos
        par = New SqlParameter("@MA_Genos", SqlDbType.NVarChar)
        par.Value = "" & e.MA_Genos
        sqlCmd.Parameters.Add(par)

        '-- MA_EpagID
        par = New SqlParameter("@MA_EpagID", SqlDbType.Decimal)
        If e.MA_EpagID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_EpagID
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_ThriskID
        par = New SqlParameter("@MA_ThriskID", SqlDbType.Decimal)
        If e.MA_ThriskID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_ThriskID
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_YpikID
        par = New SqlParameter("@MA_YpikID", SqlDbType.Decimal)
        If e.MA_YpikID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_YpikID
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_AddrRoad
        par = New SqlParameter("@MA_AddrRoad", SqlDbType.NVarChar)
        par.Value = "" & e.MA_AddrRoad
        sqlCmd.Parameters.Add(par)

        '-- MA_AddrNo
        par = New SqlParameter("@MA_AddrNo", SqlDbType.NVarChar)
        par.Value = "" & e.MA_AddrNo
        sqlCmd.Parameters.Add(par)

        '-- MA_AddrCity
        par = New SqlParameter("@MA_AddrCity", SqlDbType.NVarChar)
        par.Value = "" & e.MA_AddrCity
        sqlCmd.Parameters.Add(par)

        '-- MA_AddrNomos
        par = New SqlParameter("@MA_AddrNomos", SqlDbType.NVarChar)
        par.Value = "" & e.MA_AddrNomos
        sqlCmd.Parameters.Add(par)

        '-- MA_AddrCountry
        par = New SqlParameter("@MA_AddrCountry", SqlDbType.NVarChar)
        par.Value = "" & e.MA_AddrCountry
        sqlCmd.Parameters.Add(par)

        '-- MA_Dim_OTA_Pre
        par = New SqlParameter("@MA_Dim_OTA_Pre", SqlDbType.NVarChar)
        par.Value = "" & e.MA_Dim_OTA_Pre
        sqlCmd.Parameters.Add(par)

        '-- MA_Dim_OtaID
        par = New SqlParameter("@MA_Dim_OtaID", SqlDbType.Decimal)
        If e.MA_Dim_OtaID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_Dim_OtaID
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_Dim_DDID
        par = New SqlParameter("@MA_Dim_DDID", SqlDbType.Decimal)
        If e.MA_Dim_DDID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_Dim_DDID
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_Dim_No
        par = New SqlParameter("@MA_Dim_No", SqlDbType.NVarChar)
        par.Value = "" & e.MA_Dim_No
        sqlCmd.Parameters.Add(par)

        '-- MA_BirthDate
        par = New SqlParameter("@MA_BirthDate", SqlDbType.DateTime)
        If e.MA_BirthDate Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_BirthDate
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_BirthYear
        par = New SqlParameter("@MA_BirthYear", SqlDbType.Int)
        If e.MA_BirthYear Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_BirthYear
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_EducationID
        par = New SqlParameter("@MA_EducationID", SqlDbType.Decimal)
        If e.MA_EducationID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_EducationID
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_ADT
        par = New SqlParameter("@MA_ADT", SqlDbType.NVarChar)
        par.Value = "" & e.MA_ADT
        sqlCmd.Parameters.Add(par)

        '-- MA_ADT_Ekdosi
        par = New SqlParameter("@MA_ADT_Ekdosi", SqlDbType.NVarChar)
        par.Value = "" & e.MA_ADT_Ekdosi
        sqlCmd.Parameters.Add(par)

        '-- MA_ADT_Date
        par = New SqlParameter("@MA_ADT_Date", SqlDbType.DateTime)
        If e.MA_ADT_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_ADT_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- MA_ChildAA
        par = New SqlParameter("@MA_ChildAA", SqlDbType.Decimal)
        If e.MA_ChildAA Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_ChildAA
        End If
        sqlCmd.Parameters.Add(par)

        '-- VAP_Date
        par = New SqlParameter("@VAP_Date", SqlDbType.DateTime)
        ' VAP_Date and VAP_Dil_Date are the only dates in the VAP_ block, and VAP_ThriskID is its
        ' only numeric column. Everything else in the block goes through the text pattern, so an
        ' empty church, priest or declarant field is stored as "". Vap_Dilon_ID, bound much later
        ' as Int, belongs to the same SET list.
        If e.VAP_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.VAP_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- VAP_Place
        par = New SqlParameter("@VAP_Place", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Place
        sqlCmd.Parameters.Add(par)

        '-- VAP_ChurchType
        par = New SqlParameter("@VAP_ChurchType", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_ChurchType
        sqlCmd.Parameters.Add(par)

        '-- VAP_ChurchName
        par = New SqlParameter("@VAP_ChurchName", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_ChurchName
        sqlCmd.Parameters.Add(par)

        '-- VAP_ThriskID
        par = New SqlParameter("@VAP_ThriskID", SqlDbType.Decimal)
        If e.VAP_ThriskID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.VAP_ThriskID
        End If
        sqlCmd.Parameters.Add(par)

        '-- VAP_IereasType
        par = New SqlParameter("@VAP_IereasType", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_IereasType
        sqlCmd.Parameters.Add(par)

        '-- VAP_IereasName
        par = New SqlParameter("@VAP_IereasName", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_IereasName
        sqlCmd.Parameters.Add(par)

        '-- VAP_Anadoxos
        par = New SqlParameter("@VAP_Anadoxos", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Anadoxos
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_Name
        par = New SqlParameter("@VAP_Dil_Name", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_Name
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_ADT
        par = New SqlParameter("@VAP_Dil_ADT", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_ADT
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_addrRoad
        par = New SqlParameter("@VAP_Dil_addrRoad", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_addrRoad
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_addrNo
        par = New SqlParameter("@VAP_Dil_addrNo", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_addrNo
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_addrCity
        par = New SqlParameter("@VAP_Dil_addrCity", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_addrCity
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_addrNomos
        par = New SqlParameter("@VAP_Dil_addrNomos", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_addrNomos
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_addrCountry
        par = New SqlParameter("@VAP_Dil_addrCountry", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Dil_addrCountry
        sqlCmd.Parameters.Add(par)

        '-- VAP_Dil_Date
        par = New SqlParameter("@VAP_Dil_Date", SqlDbType.DateTime)
        If e.VAP_Dil_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.VAP_Dil_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- VAP_Comment
        par = New SqlParameter("@VAP_Comment", SqlDbType.NVarChar)
        par.Value = "" & e.VAP_Comment
        sqlCmd.Parameters.Add(par)

        '-- IsOnomatodosia
        par = New SqlParameter("@IsOnomatodosia", SqlDbType.Bit)
        ' The flag and its date are written independently. A True flag with no date stores 1 and
        ' NULL, a False flag with a date stores 0 and the date, and nothing here ties one to the
        ' other.
        par.Value = IIf(e.IsOnomatodosia, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- Onomat_date
        par = New SqlParameter("@Onomat_date", SqlDbType.DateTime)
        If e.Onomat_date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Onomat_date
        End If
        sqlCmd.Parameters.Add(par)

        '-- Death_Doctor
        par = New SqlParameter("@Death_Doctor", SqlDbType.NVarChar)
        par.Value = "" & e.Death_Doctor
        sqlCmd.Parameters.Add(par)

        '-- Death_Vev_Date
        par = New SqlParameter("@Death_Vev_Date", SqlDbType.DateTime)
        If e.Death_Vev_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Death_Vev_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- Death_Place
        par = New SqlParameter("@Death_Place", SqlDbType.NVarChar, 255)
        par.Value = "" & e.Death_Place
        sqlCmd.Parameters.Add(par)

        '-- Death_place_Eidos
        par = New SqlParameter("@Death_Place_Eidos", SqlDbType.NVarChar)
        par.Value = "" & e.Death_Place_Eidos
        sqlCmd.Parameters.Add(par)

        '-- Death_reason
        par = New SqlParameter("@Death_reason", SqlDbType.NVarChar)
        par.Value = "" & e.Death_reason
        sqlCmd.Parameters.Add(par)

        '-- Death_Date
        par = New SqlParameter("@Death_Date", SqlDbType.DateTime)
        If e.Death_Date Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Death_Date
        End If
        sqlCmd.Parameters.Add(par)

        '-- Death_Time
        par = New SqlParameter("@Death_Time", SqlDbType.DateTime)
        If e.Death_Time Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Death_Time
        End If
        sqlCmd.Parameters.Add(par)

        '-- IsClassified
        par = New SqlParameter("@IsClassified", SqlDbType.Bit)
        par.Value = IIf(e.IsClassified, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- IsAnagnorisi
        par = New SqlParameter("@IsAnagnorisi", SqlDbType.Bit)
        par.Value = IIf(e.IsAnagnorisi, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- IsApokirixi
        par = New SqlParameter("@IsApokirixi", SqlDbType.Bit)
        par.Value = IIf(e.IsApokirixi, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- Comments
        par = New SqlParameter("@Comments", SqlDbType.NVarChar)
        ' Comments has no declared size, so its full length is sent. If it is longer than the
        ' column allows, the server rejects the whole update rather than storing part of it.
        par.Value = "" & e.Comments
        sqlCmd.Parameters.Add(par)

        '-- Child_DimMiteras
        par = New SqlParameter("@Child_DimMiteras", SqlDbType.Bit)
        ' Child_DimMiteras is stored as a bit, unlike the FA_Dim_ and MA_Dim_ groups, which hold
        ' IDs and text.
        par.Value = IIf(e.Child_DimMiteras, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- Child_Weight
        par = New SqlParameter("@Child_Weight", SqlDbType.NVarChar)
        ' Child_Weight is bound as text, so & converts whatever the property holds into its string
        ' form. A missing weight becomes "" rather than NULL.
        par.Value = "" & e.Child_Weight
        sqlCmd.Parameters.Add(par)

        '-- Child_IsLegal
        par = New SqlParameter("@Child_IsLegal", SqlDbType.Bit)
        par.Value = IIf(e.Child_IsLegal, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- Parent_WedDate
        par = New SqlParameter("@Parent_WedDate", SqlDbType.DateTime)
        If e.Parent_WedDate Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Parent_WedDate
        End If
        sqlCmd.Parameters.Add(par)

        '-- Child_Delivery
        par = New SqlParameter("@Child_Delivery", SqlDbType.Int)
        ' From here the null test is written inline with IIf, with the same result as the If
        ' blocks above: DBNull.Value for Nothing, otherwise the value. IIf evaluates both arms
        ' first, so e.Child_Delivery is read even when it is Nothing, which is harmless because
        ' reading it does not throw.
        par.Value = IIf(e.Child_Delivery Is Nothing, DBNull.Value, e.Child_Delivery)
        sqlCmd.Parameters.Add(par)

        '-- MA_TotalChildren
        par = New SqlParameter("@MA_TotalChildren", SqlDbType.Int)
        ' The four child counts are stored as given and are not checked against each other. For
        ' example, a total of 3 with 2 alive, 1 born dead and 1 dead is written unchanged.
        par.Value = IIf(e.MA_TotalChildren Is Nothing, DBNull.Value, e.MA_TotalChildren)
        sqlCmd.Parameters.Add(par)

        '-- MA_Ch_Alive
        par = New SqlParameter("@MA_Ch_Alive", SqlDbType.Int)
        par.Value = IIf(e.MA_Ch_Alive Is Nothing, DBNull.Value, e.MA_Ch_Alive)
        sqlCmd.Parameters.Add(par)

        '-- MA_Ch_BornDead
        par = New SqlParameter("@MA_Ch_BornDead", SqlDbType.Int)
        par.Value = IIf(e.MA_Ch_BornDead Is Nothing, DBNull.Value, e.MA_Ch_BornDead)
        sqlCmd.Parameters.Add(par)

        '-- MA_Ch_Dead
        par = New SqlParameter("@MA_Ch_Dead", SqlDbType.Int)
        par.Value = IIf(e.MA_Ch_Dead Is Nothing, DBNull.Value, e.MA_Ch_Dead)
        sqlCmd.Parameters.Add(par)

        ' Preg_duration is the first parameter typed VarChar instead of NVarChar. VarChar sends
        ' non-Unicode text, so the server converts the characters to the column's code page on the
        ' way in.
        par = New SqlParameter("@Preg_duration", SqlDbType.VarChar)
        par.Value = "" & e.Preg_duration
        sqlCmd.Parameters.Add(par)

        '-- Gen_Place
        par = New SqlParameter("@Gen_Place", SqlDbType.Int)
        par.Value = IIf(e.Gen_Place Is Nothing, DBNull.Value, e.Gen_Place)
        sqlCmd.Parameters.Add(par)

        '-- XMLSync
        par = New SqlParameter("@XMLSync", SqlDbType.Bit)
        ' XMLSync is overwritten like every other flag, so saving an entity whose XMLSync is False
        ' sets the stored value to 0, whatever was there before.
        par.Value = IIf(e.XMLSync, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- Paravolo_Paid
        par = New SqlParameter("@Paravolo_Paid", SqlDbType.Bit)
        ' Paravolo_Paid and Paravolo_No are independent, so a paid flag with no number stores 1
        ' and "".
        par.Value = IIf(e.Paravolo_Paid, 1, 0)
        sqlCmd.Parameters.Add(par)

        '-- Paravolo_No
        par = New SqlParameter("@Paravolo_No", SqlDbType.NVarChar)
        par.Value = "" & e.Paravolo_No
        sqlCmd.Parameters.Add(par)


        'Courier
        par = New SqlParameter("@IsCourier", SqlDbType.Bit)
        par.Value = IIf(e.IsCourier, 1, 0)
        sqlCmd.Parameters.Add(par)


        '-- Vap_Dilon_ID
        par = New SqlParameter("@Vap_Dilon_ID", SqlDbType.Int)
        par.Value = IIf(e.Vap_Dilon_ID Is Nothing, DBNull.Value, e.Vap_Dilon_ID)
        sqlCmd.Parameters.Add(par)

        '-- FA_Mar_Etos
        par = New SqlParameter("@FA_Mar_Etos", SqlDbType.VarChar)
        par.Value = "" & e.FA_Mar_Etos
        sqlCmd.Parameters.Add(par)

        '-- Dilg_AddrRoad
        par = New SqlParameter("@Dilg_AddrRoad", SqlDbType.VarChar)
        ' These parameter names are spelled Dilg_ to match the SET list, while the values come
        ' from the entity's DilG_ properties; VB member access ignores case. These five address
        ' columns are sent as VarChar, unlike the NVarChar DilG_ columns bound earlier.
        par.Value = "" & e.DilG_AddrRoad
        sqlCmd.Parameters.Add(par)

        '-- Dilg_AddrNo
        par = New SqlParameter("@Dilg_AddrNo", SqlDbType.VarChar)
        par.Value = "" & e.DilG_AddrNo
        sqlCmd.Parameters.Add(par)

        '-- Dilg_AddrCity
        par = New SqlParameter("@Dilg_AddrCity", SqlDbType.VarChar)
        par.Value = "" & e.DilG_AddrCity
        sqlCmd.Parameters.Add(par)

        '-- Dilg_AddrNomos
        par = New SqlParameter("@Dilg_AddrNomos", SqlDbType.VarChar)
        par.Value = "" & e.DilG_AddrNomos
        sqlCmd.Parameters.Add(par)

        '-- Dilg_AddrCountry
        par = New SqlParameter("@Dilg_AddrCountry", SqlDbType.VarChar)
        par.Value = "" & e.DilG_AddrCountry
        sqlCmd.Parameters.Add(par)

        ' FA_MotherName and MA_MotherName follow the same VarChar text pattern, so a missing name
        ' is stored as "".
        par = New SqlParameter("@FA_MotherName", SqlDbType.VarChar)
        par.Value = "" & e.FA_MotherName
        sqlCmd.Parameters.Add(par)

        par = New SqlParameter("@MA_MotherName", SqlDbType.VarChar)
        par.Value = "" & e.MA_MotherName
        sqlCmd.Parameters.Add(par)

        ' Child_Mar_OTA_Pre belongs with Child_Mar_OtaID and Child_Mar_DDID bound earlier.
        ' Child_Mar_OtaKALID follows below as Int.
        par = New SqlParameter("@Child_Mar_OTA_Pre", SqlDbType.VarChar)
        par.Value = "" & e.Child_Mar_OTA_Pre
        sqlCmd.Parameters.Add(par)

        ' These two Int columns use the If/Else form again, so Nothing reaches the column as NULL.
        par = New SqlParameter("@Stat_Death_Certification", SqlDbType.Int)
        If e.Stat_Death_Certification Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Stat_Death_Certification
        End If
        sqlCmd.Parameters.Add(par)

        par = New SqlParameter("@Stat_Death_Place", SqlDbType.Int)
        If e.Stat_Death_Place Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Stat_Death_Place
        End If
        sqlCmd.Parameters.Add(par)

        ' The four OtaKALID parameters are all nullable Ints. Each has an OtaID column with the
        ' same prefix, bound earlier as Decimal, and the two are written independently of each
        ' other.
        par = New SqlParameter("@Child_Mar_OtaKALID", SqlDbType.Int)
        If e.Child_Mar_OtaKALID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.Child_Mar_OtaKALID
        End If
        sqlCmd.Parameters.Add(par)

        par = New SqlParameter("@FA_Dim_OtaKALID", SqlDbType.Int)
        If e.FA_Dim_OtaKALID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_Dim_OtaKALID
        End If
        sqlCmd.Parameters.Add(par)

        par = New SqlParameter("@FA_Mar_OtaKALID", SqlDbType.Int)
        If e.FA_Mar_OtaKALID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.FA_Mar_OtaKALID
        End If
        sqlCmd.Parameters.Add(par)

        par = New SqlParameter("@MA_Dim_OtaKALID", SqlDbType.Int)
        If e.MA_Dim_OtaKALID Is Nothing Then
            par.Value = DBNull.Value
        Else
            par.Value = e.MA_Dim_OtaKALID
        End If
        sqlCmd.Parameters.Add(par)


        ' GenID is bound last and feeds only the WHERE clause. It has no Nothing check, so it must
        ' hold the key of an existing row. If no row has that key, the UPDATE affects 0 rows, and
        ' because the count is discarded the caller gets no sign that nothing was saved.
        par = New SqlParameter("@GenID", SqlDbType.Decimal)
        par.Value = e.GenID
        sqlCmd.Parameters.Add(par)
        '-- execute the command
        Try
            ' ExecuteNonQuery returns the number of rows changed, 1 when exactly one row has this
            ' GenID, but the value is not used.
            sqlCmd.ExecuteNonQuery()
        Catch exp As Exception
            ' Any failure, such as a conversion error or a constraint raised by the server, is
            ' passed on to the caller. The Finally block still runs as the exception leaves the
            ' method.
            Throw exp
        Finally
            '-- CleanUp
            sqlConn.Close()
            ' Close and Dispose run on success and failure alike, so each call releases the
            ' connection it obtained. That connection is not usable after this method returns.
            sqlConn.Dispose()
        End Try
    End Sub


#End Region 'Gardetro_Gen

#End Region

End Class
