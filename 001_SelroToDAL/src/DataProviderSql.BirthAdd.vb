' Builds one parameterized INSERT for the Gardetro_Gen table from a Gardetro_Gen object, runs it
' on a new connection and returns the identity of the new row. Data moves from the object's
' properties into named SqlParameters, one for each placeholder in the VALUES list, and then into
' a single ExecuteNonQuery call. Globals supplies the connection and, after the insert, reads the
' identity on that same connection. A Finally block closes and disposes the connection whether the
' insert succeeds or fails. Three mapping patterns repeat: missing numbers and dates become
' DBNull, text becomes a string that is empty when unset, and flags become 1 or 0.
Imports SelroTo.Objects
Imports System.Data.SqlClient
Partial Public Class DataProviderSql

    ''' <summary>
    ''' Inserts one Gardetro_Gen row built from e and returns the identity of the new row. e must not be
    ''' Nothing, because its properties are read without a check. Values that are Nothing go in as
    ''' NULL for numeric and date columns, and as empty text for text columns. Any database error is
    ''' passed on to the caller.
    ''' </summary>
    Public Shared Function AddSqlGardetro_Gen(ByVal e As Gardetro_Gen) As Long

        ' Holds the result. Any exception in this method reaches the caller, so the Return at the
        ' end runs only after LastIdentity has assigned a value. A successful call therefore does
        ' not return this starting -1 unless LastIdentity itself yields -1.
        Dim _gardetro As Long = -1
        ' A new connection is made for each call and is closed and disposed in the Finally block.
        ' ExecuteNonQuery needs an open connection, and this method never calls Open, so
        ' GetNewConnection must return a connection that is already open or the insert throws.
        Dim _cn As SqlConnection = Globals.GetNewConnection
        ' Every property and Parameters.Add call below that starts with a dot acts on this
        ' command, because of the With block.
        Dim _com As New SqlCommand()
        ' Reused as a scratch variable. Each block creates a new SqlParameter, stores it here,
        ' sets its value and adds it. The collection therefore keeps a separate object for each
        ' placeholder even though this variable is overwritten.
        Dim _par As SqlParameter
        With _com
            .Connection = _cn
            ' Columns and placeholders match by position: the Nth column in the first list gets
            ' the Nth @name in VALUES, so adding or removing a column means editing both lists at
            ' the same spot. Each @name also needs a parameter of exactly that name added below.
            ' SqlClient binds parameters by name, not by the order of the Add calls, so a missing
            ' or misspelled parameter makes the statement fail at ExecuteNonQuery.
            .CommandText = "INSERT INTO Gardetro_Gen " & _
                "(ID_Etos , ID_Tomos , ID_ArTomos , ID_OTADD_ID , Child_FName , " & _
                "Child_LName , Child_Sex , Birth_Date , Birth_Time , " & _
                "BirthTypeID , Birth_ChildAA , Birth_Place , IsBornDead , ClinicID , " & _
                "Child_Mar_OtaID , Child_Mar_DDID , " & _
                "DilG_Date , DilG_Year , DilG_No , LixiarxeioAddress , LixiarxosID , " & _
                "DilG_Lname , DilG_Fname , DilG_ADT , DilG_EpagID , " & _
                "FA_Lname , FA_Fname , FA_FatherName , FA_EpagID , FA_ThriskID , " & _
                "FA_YpikID , FA_AddrRoad , FA_AddrNo , FA_AddrCity , FA_AddrNomos , " & _
                "FA_AddrCountry , FA_Dim_OTA_Pre , FA_Dim_OtaID , FA_Dim_DDID , FA_Dim_No , " & _
                "FA_BirthDate, FA_BirthYear , FA_EducationID , " & _
                "FA_Mar_OTA_Pre , FA_Mar_OtaID , " & _
                "FA_Mar_DDID , FA_Mar_No , FA_ADT , FA_ADT_Ekdosi , FA_ADT_Date , FA_ChildAA , " & _
                "MA_Lname , MA_Fname , MA_FatherName , MA_Genos , MA_EpagID , " & _
                "MA_ThriskID , MA_YpikID , MA_AddrRoad , MA_AddrNo , MA_AddrCity , " & _
                "MA_AddrNomos , MA_AddrCountry , MA_Dim_OTA_Pre, MA_Dim_OtaID , MA_Dim_DDID , " & _
                "MA_Dim_No , MA_BirthDate , MA_BirthYear, MA_EducationID , MA_ADT , MA_ADT_Ekdosi , " & _
                "MA_ADT_Date , MA_ChildAA , VAP_Date , VAP_Place , VAP_ChurchType , " & _
                "VAP_ChurchName , VAP_ThriskID , VAP_IereasType , VAP_IereasName , VAP_Anadoxos , " & _
                "VAP_Dil_Name , VAP_Dil_ADT , VAP_Dil_addrRoad , VAP_Dil_addrNo , VAP_Dil_addrCity , " & _
                "VAP_Dil_addrNomos , VAP_Dil_addrCountry , VAP_Dil_Date , VAP_Comment , IsOnomatodosia , " & _
                "Onomat_date , Death_Doctor , Death_Vev_Date , Death_Place , Death_Place_Eidos , " & _
                "Death_reason , Death_Date , Death_Time , IsClassified , IsAnagnorisi , IsApokirixi, Comments, Child_DimMiteras, Child_Weight, Child_IsLegal, Parent_WedDate, Child_Delivery, " & _
                "MA_TotalChildren, MA_Ch_Alive, MA_Ch_BornDead, MA_Ch_Dead, Preg_duration, Gen_Place, XMLSync, Paravolo_Paid, IsCourier, Paravolo_No, " & _
                "Vap_Dilon_ID, FA_Mar_Etos, " & _
                "Dilg_AddrRoad, Dilg_AddrNo, Dilg_AddrCity, Dilg_AddrNomos, Dilg_AddrCountry, FA_MotherName, MA_MotherName, Child_Mar_OTA_Pre, Stat_Death_Place, Stat_Death_Certification, Child_Mar_OtaKALID, FA_Dim_OtaKALID, FA_Mar_OtaKALID, MA_Dim_OtaKALID)" & _
                " VALUES (@ID_Etos ,@ID_Tomos ,@ID_ArTomos ,@ID_OTADD_ID ,@Child_FName ,@Child_LName ,@Child_Sex ,@Birth_Date ,@Birth_Time ,@BirthTypeID ,@Birth_ChildAA ,@Birth_Place ,@IsBornDead ,@ClinicID ,@Child_Mar_OtaID ,@Child_Mar_DDID ,@DilG_Date ,@DilG_Year ,@DilG_No ,@LixiarxeioAddress ,@LixiarxosID ,@DilG_Lname ,@DilG_Fname ,@DilG_ADT ,@DilG_EpagID ,@FA_Lname ,@FA_Fname ,@FA_FatherName ,@FA_EpagID ,@FA_ThriskID ,@FA_YpikID ,@FA_AddrRoad ,@FA_AddrNo ,@FA_AddrCity ,@FA_AddrNomos ,@FA_AddrCountry , " & _
                "@FA_Dim_OTA_Pre, @FA_Dim_OtaID, @FA_Dim_DDID ,@FA_Dim_No ,@FA_BirthDate ,@FA_BirthYear ,@FA_EducationID , @FA_Mar_OTA_Pre, @FA_Mar_OtaID ,@FA_Mar_DDID ,@FA_Mar_No ,@FA_ADT ,@FA_ADT_Ekdosi ,@FA_ADT_Date ,@FA_ChildAA " & _
                ",@MA_Lname ,@MA_Fname ,@MA_FatherName ,@MA_Genos ,@MA_EpagID ,@MA_ThriskID ,@MA_YpikID ,@MA_AddrRoad ,@MA_AddrNo ,@MA_AddrCity ,@MA_AddrNomos ,@MA_AddrCountry , " & _
                "@MA_Dim_OTA_Pre, @MA_Dim_OtaID ,@MA_Dim_DDID ,@MA_Dim_No ,@MA_BirthDate,@MA_BirthYear ,@MA_EducationID ,@MA_ADT ,@MA_ADT_Ekdosi ,@MA_ADT_Date ,@MA_ChildAA ,@VAP_Date ,@VAP_Place ,@VAP_ChurchType ,@VAP_ChurchName ,@VAP_ThriskID ,@VAP_IereasType ,@VAP_IereasName ,@VAP_Anadoxos ,@VAP_Dil_Name ,@VAP_Dil_ADT ,@VAP_Dil_addrRoad ,@VAP_Dil_addrNo ,@VAP_Dil_addrCity ,@VAP_Dil_addrNomos ,@VAP_Dil_addrCountry ,@VAP_Dil_Date ,@VAP_Comment ,@IsOnomatodosia ,@Onomat_date ,@Death_Doctor ,@Death_Vev_Date ,@Death_Place ,@Death_Place_Eidos ,@Death_reason ,@Death_Date ,@Death_Time ,@IsClassified ,@IsAnagnorisi ,@IsApokirixi, @Comments, @Child_DimMiteras , @Child_Weight, @Child_IsLegal, @Parent_WedDate, @Child_Delivery, " & _
                "@MA_TotalChildren, @MA_Ch_Alive, @MA_Ch_BornDead, @MA_Ch_Dead, @Preg_duration, @Gen_Place, @XMLSync, @Paravolo_Paid, @IsCourier, @Paravolo_No, @Vap_Dilon_ID, @FA_Mar_Etos, " & _
                "@Dilg_AddrRoad, @Dilg_AddrNo, @Dilg_AddrCity, @Dilg_AddrNomos, @Dilg_AddrCountry, @FA_MotherName, @MA_MotherName, @Child_Mar_OTA_Pre, @Stat_Death_Place, @Stat_Death_Certification, @Child_Mar_OtaKALID, @FA_Dim_OtaKALID, @FA_Mar_OtaKALID, @MA_Dim_OtaKALID)"

            ' Nullable numeric pattern, used for most ID and number columns. When the property
            ' holds no value, the parameter gets DBNull.Value and the column stores NULL;
            ' otherwise the value is passed through. For example, an unset ID_Etos inserts NULL,
            ' while 12 inserts 12.
            _par = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
            If e.ID_Etos Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.ID_Etos
            .Parameters.Add(_par)

            ' Text pattern. Concatenating with an empty string turns a Nothing property into ""
            ' instead of NULL, so these columns get empty text when nothing was set, and a set
            ' value such as "A12" is sent unchanged. The text parameters have no Size, so
            ' SqlClient takes the size from the length of each value.
            _par = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
            _par.Value = "" & e.ID_Tomos
            .Parameters.Add(_par)

            _par = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
            If e.ID_ArTomos Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.ID_ArTomos
            .Parameters.Add(_par)

            ' Declared as Int, unlike the Decimal ID columns next to it. The value is converted to
            ' a 32-bit integer when the command runs, so it must fit that range.
            _par = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
            If e.ID_OTADD_ID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.ID_OTADD_ID
            .Parameters.Add(_par)


            _par = New SqlParameter("@Child_FName", SqlDbType.NVarChar)
            _par.Value = "" & e.Child_FName
            .Parameters.Add(_par)

            _par = New SqlParameter("@Child_LName", SqlDbType.NVarChar)
            _par.Value = "" & e.Child_LName
            .Parameters.Add(_par)

            _par = New SqlParameter("@Child_Sex", SqlDbType.NVarChar)
            _par.Value = "" & e.Child_Sex
            .Parameters.Add(_par)

            ' Dates use the same null check as the numeric columns, so an unset date is stored as
            ' NULL rather than as some default date.
            _par = New SqlParameter("@Birth_Date", SqlDbType.DateTime)
            If e.Birth_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Birth_Date
            .Parameters.Add(_par)

            ' The parameter type is DateTime, so the time goes to the server as a full
            ' date-and-time value, not as a separate time type.
            _par = New SqlParameter("@Birth_Time", SqlDbType.DateTime)
            If e.Birth_Time Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Birth_Time
            .Parameters.Add(_par)

            _par = New SqlParameter("@BirthTypeID", SqlDbType.Decimal)
            If e.BirthTypeID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.BirthTypeID
            .Parameters.Add(_par)

            _par = New SqlParameter("@Birth_ChildAA", SqlDbType.Decimal)
            If e.Birth_ChildAA Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Birth_ChildAA
            .Parameters.Add(_par)

            _par = New SqlParameter("@Birth_Place", SqlDbType.NVarChar)
            _par.Value = "" & e.Birth_Place
            .Parameters.Add(_par)

            ' Flag pattern. IIf yields 1 for a true value and 0 for false, so these bit columns
            ' get 0 or 1 and never NULL from this method. For example, IsBornDead = True inserts
            ' 1, and False inserts 0.
            _par = New SqlParameter("@IsBornDead", SqlDbType.Bit)
            _par.Value = IIf(e.IsBornDead, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@ClinicID", SqlDbType.Decimal)
            If e.ClinicID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.ClinicID
            .Parameters.Add(_par)

            ' The Child_Mar_ ID pair is checked one field at a time, so one can be NULL while the
            ' other has a value. Child_Mar_OTA_Pre and Child_Mar_OtaKALID are set much further
            ' down.
            _par = New SqlParameter("@Child_Mar_OtaID", SqlDbType.Decimal)
            If e.Child_Mar_OtaID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Child_Mar_OtaID
            .Parameters.Add(_par)

            _par = New SqlParameter("@Child_Mar_DDID", SqlDbType.Decimal)
            If e.Child_Mar_DDID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Child_Mar_DDID
            .Parameters.Add(_par)

            _par = New SqlParameter("@DilG_Date", SqlDbType.DateTime)
            If e.DilG_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.DilG_Date
            .Parameters.Add(_par)

            ' The year is stored as a number here, while FA_Mar_Etos further down is sent as text.
            _par = New SqlParameter("@DilG_Year", SqlDbType.Decimal)
            If e.DilG_Year Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.DilG_Year
            .Parameters.Add(_par)

            _par = New SqlParameter("@DilG_No", SqlDbType.NVarChar)
            _par.Value = "" & e.DilG_No
            .Parameters.Add(_par)

            _par = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
            _par.Value = "" & e.LixiarxeioAddress
            .Parameters.Add(_par)

            _par = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
            If e.LixiarxosID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.LixiarxosID
            .Parameters.Add(_par)

            _par = New SqlParameter("@DilG_Lname", SqlDbType.NVarChar)
            _par.Value = "" & e.DilG_Lname
            .Parameters.Add(_par)

            _par = New SqlParameter("@DilG_Fname", SqlDbType.NVarChar)
            _par.Value = "" & e.DilG_Fname
            .Parameters.Add(_par)

            _par = New SqlParameter("@DilG_ADT", SqlDbType.NVarChar)
            _par.Value = "" & e.DilG_ADT
            .Parameters.Add(_par)

            _par = New SqlParameter("@DilG_EpagID", SqlDbType.Decimal)
            If e.DilG_EpagID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.DilG_EpagID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Lname", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_Lname
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Fname", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_Fname
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_FatherName", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_FatherName
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_EpagID", SqlDbType.Decimal)
            If e.FA_EpagID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_EpagID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_ThriskID", SqlDbType.Decimal)
            If e.FA_ThriskID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_ThriskID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_YpikID", SqlDbType.Decimal)
            If e.FA_YpikID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_YpikID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_AddrRoad", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_AddrRoad
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_AddrNo", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_AddrNo
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_AddrCity", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_AddrCity
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_AddrNomos", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_AddrNomos
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_AddrCountry", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_AddrCountry
            .Parameters.Add(_par)

            ' Each _OTA_Pre field is text while the _OtaID and _DDID fields beside it are numeric.
            ' One group therefore mixes both patterns: an unset group inserts an empty string and
            ' two NULLs.
            _par = New SqlParameter("@FA_Dim_OTA_Pre", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_Dim_OTA_Pre
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Dim_OtaID", SqlDbType.Decimal)
            If e.FA_Dim_OtaID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_Dim_OtaID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Dim_DDID", SqlDbType.Decimal)
            If e.FA_Dim_DDID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_Dim_DDID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Dim_No", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_Dim_No
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_BirthDate", SqlDbType.DateTime)
            If e.FA_BirthDate Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_BirthDate
            .Parameters.Add(_par)

            ' A full date and a separate year are both stored, and each has its own check. Either
            ' can be NULL while the other has a value, and nothing here makes them agree.
            _par = New SqlParameter("@FA_BirthYear", SqlDbType.Decimal)
            If e.FA_BirthYear Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_BirthYear
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_EducationID", SqlDbType.Decimal)
            If e.FA_EducationID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_EducationID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Mar_OTA_Pre", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_Mar_OTA_Pre
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Mar_OtaID", SqlDbType.Decimal)
            If e.FA_Mar_OtaID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_Mar_OtaID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Mar_DDID", SqlDbType.Decimal)
            If e.FA_Mar_DDID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_Mar_DDID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Mar_No", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_Mar_No
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_ADT", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_ADT
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_ADT_Ekdosi", SqlDbType.NVarChar)
            _par.Value = "" & e.FA_ADT_Ekdosi
            .Parameters.Add(_par)

            ' FA_ADT_Date can be NULL while FA_ADT and FA_ADT_Ekdosi fall back to empty text. A
            ' row with none of the three set therefore stores two empty strings and one NULL date.
            _par = New SqlParameter("@FA_ADT_Date", SqlDbType.DateTime)
            If e.FA_ADT_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_ADT_Date
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_ChildAA", SqlDbType.Decimal)
            If e.FA_ChildAA Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_ChildAA
            .Parameters.Add(_par)

            ' The MA_ group uses the same three patterns as the FA_ group above. It adds MA_Genos
            ' as text and has no _Mar_ fields.
            _par = New SqlParameter("@MA_Lname", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_Lname
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Fname", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_Fname
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_FatherName", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_FatherName
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Genos", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_Genos
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_EpagID", SqlDbType.Decimal)
            If e.MA_EpagID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_EpagID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_ThriskID", SqlDbType.Decimal)
            If e.MA_ThriskID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_ThriskID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_YpikID", SqlDbType.Decimal)
            If e.MA_YpikID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_YpikID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_AddrRoad", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_AddrRoad
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_AddrNo", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_AddrNo
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_AddrCity", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_AddrCity
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_AddrNomos", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_AddrNomos
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_AddrCountry", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_AddrCountry
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Dim_OTA_Pre", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_Dim_OTA_Pre
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Dim_OtaID", SqlDbType.Decimal)
            If e.MA_Dim_OtaID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_Dim_OtaID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Dim_DDID", SqlDbType.Decimal)
            If e.MA_Dim_DDID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_Dim_DDID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Dim_No", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_Dim_No
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_BirthDate", SqlDbType.DateTime)
            If e.MA_BirthDate Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_BirthDate
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_BirthYear", SqlDbType.Decimal)
            If e.MA_BirthYear Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_BirthYear
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_EducationID", SqlDbType.Decimal)
            If e.MA_EducationID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_EducationID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_ADT", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_ADT
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_ADT_Ekdosi", SqlDbType.NVarChar)
            _par.Value = "" & e.MA_ADT_Ekdosi
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_ADT_Date", SqlDbType.DateTime)
            If e.MA_ADT_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_ADT_Date
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_ChildAA", SqlDbType.Decimal)
            If e.MA_ChildAA Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_ChildAA
            .Parameters.Add(_par)

            ' No check ties the VAP_ fields together. A row can carry a VAP_Date with an empty
            ' VAP_Place, or the reverse, and each is stored as given.
            _par = New SqlParameter("@VAP_Date", SqlDbType.DateTime)
            If e.VAP_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.VAP_Date
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Place", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Place
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_ChurchType", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_ChurchType
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_ChurchName", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_ChurchName
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_ThriskID", SqlDbType.Decimal)
            If e.VAP_ThriskID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.VAP_ThriskID
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_IereasType", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_IereasType
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_IereasName", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_IereasName
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Anadoxos", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Anadoxos
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_Name", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_Name
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_ADT", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_ADT
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_addrRoad", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_addrRoad
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_addrNo", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_addrNo
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_addrCity", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_addrCity
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_addrNomos", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_addrNomos
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_addrCountry", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Dil_addrCountry
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Dil_Date", SqlDbType.DateTime)
            If e.VAP_Dil_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.VAP_Dil_Date
            .Parameters.Add(_par)

            _par = New SqlParameter("@VAP_Comment", SqlDbType.NVarChar)
            _par.Value = "" & e.VAP_Comment
            .Parameters.Add(_par)

            ' The flag and its date are mapped separately. A true flag with no date inserts 1 and
            ' NULL, and a false flag with a date inserts 0 and that date.
            _par = New SqlParameter("@IsOnomatodosia", SqlDbType.Bit)
            _par.Value = IIf(e.IsOnomatodosia, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@Onomat_date", SqlDbType.DateTime)
            If e.Onomat_date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Onomat_date
            .Parameters.Add(_par)

            _par = New SqlParameter("@Death_Doctor", SqlDbType.NVarChar)
            _par.Value = "" & e.Death_Doctor
            .Parameters.Add(_par)

            ' The Death_ fields are written for every row, whatever IsBornDead holds. When unset,
            ' they become NULL dates and empty text.
            _par = New SqlParameter("@Death_Vev_Date", SqlDbType.DateTime)
            If e.Death_Vev_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Death_Vev_Date
            .Parameters.Add(_par)

            _par = New SqlParameter("@Death_Place", SqlDbType.NVarChar)
            _par.Value = "" & e.Death_Place
            .Parameters.Add(_par)

            _par = New SqlParameter("@Death_Place_Eidos", SqlDbType.NVarChar)
            _par.Value = "" & e.Death_Place_Eidos
            .Parameters.Add(_par)

            _par = New SqlParameter("@Death_reason", SqlDbType.NVarChar)
            _par.Value = "" & e.Death_reason
            .Parameters.Add(_par)

            _par = New SqlParameter("@Death_Date", SqlDbType.DateTime)
            If e.Death_Date Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Death_Date
            .Parameters.Add(_par)

            _par = New SqlParameter("@Death_Time", SqlDbType.DateTime)
            If e.Death_Time Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Death_Time
            .Parameters.Add(_par)

            _par = New SqlParameter("@IsClassified", SqlDbType.Bit)
            _par.Value = IIf(e.IsClassified, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@IsAnagnorisi", SqlDbType.Bit)
            _par.Value = IIf(e.IsAnagnorisi, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@IsApokirixi", SqlDbType.Bit)
            _par.Value = IIf(e.IsApokirixi, 1, 0)
            .Parameters.Add(_par)

            ' Free text. An unset value gives an empty string. Because no Size is set, long text
            ' is sent at full length, and any length limit comes from the column definition.
            _par = New SqlParameter("@Comments", SqlDbType.NVarChar)
            _par.Value = "" & e.Comments
            .Parameters.Add(_par)

            ' A flag that sits among the child fields. It follows the 1/0 pattern, so an unset or
            ' false value stores 0.
            _par = New SqlParameter("@Child_DimMiteras", SqlDbType.Bit)
            _par.Value = IIf(e.Child_DimMiteras, 1, 0)
            .Parameters.Add(_par)

            ' Stored as text. The concatenation turns whatever the property holds into its string
            ' form, and an unset weight becomes empty text, not NULL.
            _par = New SqlParameter("@Child_Weight", SqlDbType.NVarChar)
            _par.Value = "" & e.Child_Weight
            .Parameters.Add(_par)

            _par = New SqlParameter("@Child_IsLegal", SqlDbType.Bit)
            _par.Value = IIf(e.Child_IsLegal, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@Parent_WedDate", SqlDbType.DateTime)
            If e.Parent_WedDate Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Parent_WedDate
            .Parameters.Add(_par)

            ' The same null-to-DBNull rule, written with IIf. IIf is an ordinary function that
            ' evaluates both branches and returns Object. Here both branches are plain values, so
            ' the result matches the If/Else form above: no value gives NULL, and 2 gives 2.
            _par = New SqlParameter("@Child_Delivery", SqlDbType.Int)
            _par.Value = IIf(e.Child_Delivery Is Nothing, DBNull.Value, e.Child_Delivery)
            .Parameters.Add(_par)

            ' The four MA_ count fields are mapped separately. No relation among them is checked
            ' here, so any mix of numbers and NULLs is inserted as given.
            _par = New SqlParameter("@MA_TotalChildren", SqlDbType.Int)
            _par.Value = IIf(e.MA_TotalChildren Is Nothing, DBNull.Value, e.MA_TotalChildren)
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Ch_Alive", SqlDbType.Int)
            _par.Value = IIf(e.MA_Ch_Alive Is Nothing, DBNull.Value, e.MA_Ch_Alive)
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Ch_BornDead", SqlDbType.Int)
            _par.Value = IIf(e.MA_Ch_BornDead Is Nothing, DBNull.Value, e.MA_Ch_BornDead)
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Ch_Dead", SqlDbType.Int)
            _par.Value = IIf(e.MA_Ch_Dead Is Nothing, DBNull.Value, e.MA_Ch_Dead)
            .Parameters.Add(_par)

            ' Declared VarChar, not NVarChar, so the value is sent as non-Unicode text. An unset
            ' value becomes empty text.
            _par = New SqlParameter("@Preg_duration", SqlDbType.VarChar)
            _par.Value = "" & e.Preg_duration
            .Parameters.Add(_par)

            _par = New SqlParameter("@Gen_Place", SqlDbType.Int)
            _par.Value = IIf(e.Gen_Place Is Nothing, DBNull.Value, e.Gen_Place)
            .Parameters.Add(_par)

            ' Stored from whatever the object holds at insert time, as 1 or 0, like the other
            ' flags.
            _par = New SqlParameter("@XMLSync", SqlDbType.Bit)
            _par.Value = IIf(e.XMLSync, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@Paravolo_Paid", SqlDbType.Bit)
            _par.Value = IIf(e.Paravolo_Paid, 1, 0)
            .Parameters.Add(_par)

            ' Paravolo_No is added before IsCourier, although the SQL lists IsCourier first.
            ' Binding is by name, so this order does no harm and the Add calls can be rearranged
            ' freely.
            _par = New SqlParameter("@Paravolo_No", SqlDbType.NVarChar)
            _par.Value = "" & e.Paravolo_No
            .Parameters.Add(_par)

            _par = New SqlParameter("@IsCourier", SqlDbType.Bit)
            _par.Value = IIf(e.IsCourier, 1, 0)
            .Parameters.Add(_par)

            _par = New SqlParameter("@Vap_Dilon_ID", SqlDbType.Int)
            _par.Value = IIf(e.Vap_Dilon_ID Is Nothing, DBNull.Value, e.Vap_Dilon_ID)
            .Parameters.Add(_par)

            ' FA_Mar_Etos is sent as non-Unicode text, while the other year fields use the Decimal
            ' pattern. An unset value stores empty text.
            _par = New SqlParameter("@FA_Mar_Etos", SqlDbType.VarChar)
            _par.Value = "" & e.FA_Mar_Etos
            .Parameters.Add(_par)

            ' The parameter name is spelled Dilg_ while the property is DilG_. The name given here
            ' must match the @Dilg_ placeholders in the VALUES list, not the property name. All
            ' five of these address fields are VarChar.
            _par = New SqlParameter("@Dilg_AddrRoad", SqlDbType.VarChar)
            _par.Value = "" & e.DilG_AddrRoad
            .Parameters.Add(_par)

            _par = New SqlParameter("@Dilg_AddrNo", SqlDbType.VarChar)
            _par.Value = "" & e.DilG_AddrNo
            .Parameters.Add(_par)

            _par = New SqlParameter("@Dilg_AddrCity", SqlDbType.VarChar)
            _par.Value = "" & e.DilG_AddrCity
            .Parameters.Add(_par)

            _par = New SqlParameter("@Dilg_AddrNomos", SqlDbType.VarChar)
            _par.Value = "" & e.DilG_AddrNomos
            .Parameters.Add(_par)

            _par = New SqlParameter("@Dilg_AddrCountry", SqlDbType.VarChar)
            _par.Value = "" & e.DilG_AddrCountry
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_MotherName", SqlDbType.VarChar)
            _par.Value = "" & e.FA_MotherName
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_MotherName", SqlDbType.VarChar)
            _par.Value = "" & e.MA_MotherName
            .Parameters.Add(_par)

            _par = New SqlParameter("@Child_Mar_OTA_Pre", SqlDbType.VarChar)
            _par.Value = "" & e.Child_Mar_OTA_Pre
            .Parameters.Add(_par)

            ' Added in the reverse order from the SQL text, which lists Stat_Death_Place first. As
            ' with the other parameters, only the names have to match.
            _par = New SqlParameter("@Stat_Death_Certification", SqlDbType.Int)
            If e.Stat_Death_Certification Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Stat_Death_Certification
            .Parameters.Add(_par)

            _par = New SqlParameter("@Stat_Death_Place", SqlDbType.Int)
            If e.Stat_Death_Place Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Stat_Death_Place
            .Parameters.Add(_par)

            ' The four _OtaKALID fields are nullable Int values. Each is separate from the Decimal
            ' _OtaID field of the same group, so both can be set, or either can be left NULL.
            _par = New SqlParameter("@Child_Mar_OtaKALID", SqlDbType.Int)
            If e.Child_Mar_OtaKALID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.Child_Mar_OtaKALID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Dim_OtaKALID", SqlDbType.Int)
            If e.FA_Dim_OtaKALID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_Dim_OtaKALID
            .Parameters.Add(_par)

            _par = New SqlParameter("@FA_Mar_OtaKALID", SqlDbType.Int)
            If e.FA_Mar_OtaKALID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.FA_Mar_OtaKALID
            .Parameters.Add(_par)

            _par = New SqlParameter("@MA_Dim_OtaKALID", SqlDbType.Int)
            If e.MA_Dim_OtaKALID Is Nothing Then _par.Value = DBNull.Value Else _par.Value = e.MA_Dim_OtaKALID
            .Parameters.Add(_par)

            ' Only the execution and the identity read are inside Try, so the Finally block runs
            ' after either one fails.
            Try
                ' The count of affected rows is not checked. The statement has a single VALUES
                ' row, so each call inserts one row.
                .ExecuteNonQuery()
                ' Must run before the Finally block closes _cn. The identity is read through the
                ' same connection that ran the insert, and the value read here becomes the
                ' function result.
                _gardetro = Globals.LastIdentity(_cn)
            Catch ex As Exception
                ' Any exception from the insert or the identity read leaves this method, so the
                ' caller gets no result. The Finally block still releases the connection.
                Throw ex
            Finally
                ' Close and Dispose run on both success and failure, so the connection opened for
                ' this call is released whether or not the insert worked.
                _cn.Close()
                _cn.Dispose()
            End Try
        End With
        ' Returns the value read by LastIdentity, which the summary above calls the identity of
        ' the new Gardetro_Gen row.
        Return _gardetro
    End Function

End Class
