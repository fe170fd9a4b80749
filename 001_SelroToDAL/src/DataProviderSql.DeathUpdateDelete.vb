' Writes changes to rows of the Gardetro_Death table and deletes them, as part of the shared
' DataProviderSql class. The update copies every column value from a Gardetro_Death object into a
' named SQL parameter and overwrites the row whose DeathID matches. The delete removes a row by
' DeathID inside its own transaction. Each method gets its own connection from
' Globals.GetNewConnection and closes and disposes it in a Finally block, so calls share no
' connection state. Neither method calls Open, so the connection it receives must already be open;
' ExecuteNonQuery and BeginTransaction throw on a closed connection.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports SelroTo.Objects


Partial Public Class DataProviderSql
#Region "Gardetro_Death"
    ''' <summary>
    ''' Overwrites all listed columns of one Gardetro_Death row with the values of e, matched by
    ''' e.DeathID. No column is skipped, so a property left unset in e clears that column in the
    ''' database. A text property becomes an empty string and a numeric or date property becomes
    ''' NULL. Any database error is passed to the caller after the connection has been released.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_Death(byval e as Gardetro_Death)
        ' The connection is local to this call and released in the Finally block below, whether
        ' the update succeeds or fails.
        dim myConnection as SqlConnection = Globals.GetNewConnection
        Dim updateCommand As New SqlCommand
        updateCommand.Connection = myConnection
        ' Each column in SET is bound to a parameter of the same name. SqlClient matches
        ' parameters by name, so the order of the Add calls below need not follow this list, and
        ' Stat_Syz_Age is in fact added out of order. DeathID appears only in the WHERE clause, so
        ' the key itself is never changed.
        updateCommand.CommandText = "UPDATE Gardetro_Death SET ID_Etos=@ID_Etos, ID_Tomos=@ID_Tomos, ID_ArTomos=@ID_ArTomos, ID_OTADD_ID=@ID_OTADD_ID, LixiarxeioAddress=@LixiarxeioAddress, LixiarxosID=@LixiarxosID, DilD_Date=@DilD_Date, DilD_Time=@DilD_Time, D_ArProtokGardetro=@D_ArProtokGardetro, DilD_LName=@DilD_LName, DilD_FName=@DilD_FName, DilD_EpagID=@DilD_EpagID, DilD_Age=@DilD_Age, DilD_Sex=@DilD_Sex, DilD_ADT=@DilD_ADT, DilD_ADT_Ekdosi=@DilD_ADT_Ekdosi, DilD_ADT_Date=@DilD_ADT_Date, DilD_AddrRoad=@DilD_AddrRoad, DilD_AddrNo=@DilD_AddrNo, DilD_AddrCity=@DilD_AddrCity, DilD_AddrNomos=@DilD_AddrNomos, DilD_AddrCountry=@DilD_AddrCountry, Dead_Lname=@Dead_Lname, Dead_Fname=@Dead_Fname, Dead_Sex=@Dead_Sex, Dead_Genos=@Dead_Genos, Dead_EpagID=@Dead_EpagID, Dead_MarStatus=@Dead_MarStatus, Dead_BirthDate=@Dead_BirthDate, Dead_BirthYear=@Dead_BirthYear, Dead_BirthPlace=@Dead_BirthPlace, Dead_ThriskID=@Dead_ThriskID, Dead_YpikID=@Dead_YpikID, Dead_AddrRoad=@Dead_AddrRoad, Dead_AddrNo=@Dead_AddrNo, Dead_AddrCity=@Dead_AddrCity, Dead_AddrNomos=@Dead_AddrNomos, Dead_AddrCountry=@Dead_AddrCountry, Dead_Dim_OTA_Pre=@Dead_Dim_OTA_Pre, Dead_Dim_OtaID=@Dead_Dim_OtaID, Dead_Dim_DDID=@Dead_Dim_DDID, Dead_Dim_No=@Dead_Dim_No, Dead_Mar_OTA_Pre=@Dead_Mar_OTA_Pre, Dead_Mar_OtaID=@Dead_Mar_OtaID, Dead_Mar_DDID=@Dead_Mar_DDID, Dead_Mar_No=@Dead_Mar_No, DFA_FName=@DFA_FName, DFA_LName=@DFA_LName, DMA_FName=@DMA_FName, DMA_LNAme=@DMA_LNAme, DSyz_FName=@DSyz_FName, DSyz_LName=@DSyz_LName, DSyz_Genos=@DSyz_Genos, Death_Place=@Death_Place, Death_PlaceSpec=@Death_PlaceSpec, Death_Date=@Death_Date, Death_Time=@Death_Time, Death_Cause=@Death_Cause, DD_Name=@DD_Name, DD_Location=@DD_Location, DD_CertDate=@DD_CertDate, Death_Comments=@Death_Comments, Dead_Mar_Etos=@Dead_Mar_Etos, Stat_Syz_Age=@Stat_Syz_Age, Stat_Death_OtaID=@Stat_Death_OtaID, Stat_Death_DDID=@Stat_Death_DDID, Stat_Death_Place=@Stat_Death_Place, DilD_Grafeio=@DilD_Grafeio, DilD_Grafeio_Phone=@DilD_Grafeio_Phone, Stat_Death_Certification=@Stat_Death_Certification, Dead_Dim_OtaKALID=@Dead_Dim_OtaKALID, Dead_Mar_OtaKALID=@Dead_Mar_OtaKALID, Stat_Death_OtaKALID=@Stat_Death_OtaKALID WHERE DeathID=@DeathID"

        ' One variable is reused for every parameter. Each New creates a separate object, so
        ' reassigning par does not affect parameters already added to the collection.
        Dim par As SqlParameter


        ' Nullable numeric and date properties all follow this pattern. Nothing becomes
        ' DBNull.Value because a SqlParameter whose Value is Nothing counts as not supplied, and
        ' the command would then fail instead of storing NULL.
        par = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
        If e.ID_Etos Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.ID_Etos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
        ' Concatenating with "" turns Nothing into an empty string. A missing ID_Tomos is
        ' therefore stored as '' and not NULL, and every text column in this method follows the
        ' same pattern.
        par.Value = "" & e.ID_Tomos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
        If e.ID_ArTomos Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.ID_ArTomos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
        If e.ID_OTADD_ID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.ID_OTADD_ID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
        par.Value = "" & e.LixiarxeioAddress
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        If e.LixiarxosID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.LixiarxosID
        updateCommand.Parameters.Add(par)

        ' The date and the time of the declaration go to separate DateTime columns. Each is made
        ' NULL on its own when its property is Nothing.
        par = New SqlParameter("@DilD_Date", SqlDbType.DateTime)
        If e.DilD_Date Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.DilD_Date
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_Time", SqlDbType.DateTime)
        If e.DilD_Time Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.DilD_Time
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@D_ArProtokGardetro", SqlDbType.NVarChar)
        par.Value = "" & e.D_ArProtokGardetro
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_LName", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_LName
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_FName", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_FName
        updateCommand.Parameters.Add(par)

        ' DilD_EpagID is sent as a Decimal, like most of the ID columns here. Only the OTA and
        ' Stat fields further down use Int.
        par = New SqlParameter("@DilD_EpagID", SqlDbType.Decimal)
        If e.DilD_EpagID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.DilD_EpagID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_Age", SqlDbType.Decimal)
        If e.DilD_Age Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.DilD_Age
        updateCommand.Parameters.Add(par)

        ' Setting Size to 1 makes SqlClient cut longer strings to one character before sending.
        ' For example, "MF" would be stored as "M", and an empty value stays "".
        par = New SqlParameter("@DilD_Sex", SqlDbType.NVarChar, 1)
        par.Value = "" & e.DilD_Sex
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_ADT", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_ADT
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_ADT_Ekdosi", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_ADT_Ekdosi
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_ADT_Date", SqlDbType.DateTime)
        If e.DilD_ADT_Date Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.DilD_ADT_Date
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_AddrRoad", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_AddrRoad
        updateCommand.Parameters.Add(par)

        ' With Size set to 10, a street number longer than ten characters is cut to its first ten
        ' when sent. An input of twelve characters keeps only ten.
        par = New SqlParameter("@DilD_AddrNo", SqlDbType.NVarChar, 10)
        par.Value = "" & e.DilD_AddrNo
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_AddrCity", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_AddrCity
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_AddrNomos", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_AddrNomos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_AddrCountry", SqlDbType.NVarChar)
        par.Value = "" & e.DilD_AddrCountry
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Lname", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Lname
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Fname", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Fname
        updateCommand.Parameters.Add(par)

        ' The deceased's sex uses the same one-character Size as the declarant's sex above, so
        ' only the first character of the value is written.
        par = New SqlParameter("@Dead_Sex", SqlDbType.NVarChar, 1)
        par.Value = "" & e.Dead_Sex
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Genos", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Genos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_EpagID", SqlDbType.Decimal)
        If e.Dead_EpagID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_EpagID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_MarStatus", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_MarStatus
        updateCommand.Parameters.Add(par)

        ' The birth date and the birth year are separate columns. Either can be NULL on its own,
        ' so a row may hold only a year.
        par = New SqlParameter("@Dead_BirthDate", SqlDbType.DateTime)
        If e.Dead_BirthDate Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_BirthDate
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_BirthYear", SqlDbType.Decimal)
        If e.Dead_BirthYear Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_BirthYear
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_BirthPlace", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_BirthPlace
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_ThriskID", SqlDbType.Decimal)
        If e.Dead_ThriskID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_ThriskID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_YpikID", SqlDbType.Decimal)
        If e.Dead_YpikID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_YpikID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_AddrRoad", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_AddrRoad
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_AddrNo", SqlDbType.NVarChar, 10)
        par.Value = "" & e.Dead_AddrNo
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_AddrCity", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_AddrCity
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_AddrNomos", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_AddrNomos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_AddrCountry", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_AddrCountry
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Dim_OTA_Pre", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Dim_OTA_Pre
        updateCommand.Parameters.Add(par)

        ' The Dim fields and the Mar fields below use the same layout: a text prefix, two Decimal
        ' IDs that may be NULL, and a text number that becomes '' when Nothing.
        par = New SqlParameter("@Dead_Dim_OtaID", SqlDbType.Decimal)
        If e.Dead_Dim_OtaID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_Dim_OtaID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Dim_DDID", SqlDbType.Decimal)
        If e.Dead_Dim_DDID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_Dim_DDID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Dim_No", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Dim_No
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Mar_OTA_Pre", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Mar_OTA_Pre
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Mar_OtaID", SqlDbType.Decimal)
        If e.Dead_Mar_OtaID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_Mar_OtaID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Mar_DDID", SqlDbType.Decimal)
        If e.Dead_Mar_DDID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_Mar_DDID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Mar_No", SqlDbType.NVarChar)
        par.Value = "" & e.Dead_Mar_No
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DFA_FName", SqlDbType.NVarChar)
        par.Value = "" & e.DFA_FName
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DFA_LName", SqlDbType.NVarChar)
        par.Value = "" & e.DFA_LName
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DMA_FName", SqlDbType.NVarChar)
        par.Value = "" & e.DMA_FName
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DMA_LNAme", SqlDbType.NVarChar)
        par.Value = "" & e.DMA_LNAme
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DSyz_FName", SqlDbType.NVarChar)
        par.Value = "" & e.DSyz_FName
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DSyz_LName", SqlDbType.NVarChar)
        par.Value = "" & e.DSyz_LName
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DSyz_Genos", SqlDbType.NVarChar)
        par.Value = "" & e.DSyz_Genos
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Death_Place", SqlDbType.NVarChar)
        par.Value = "" & e.Death_Place
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Death_PlaceSpec", SqlDbType.NVarChar)
        par.Value = "" & e.Death_PlaceSpec
        updateCommand.Parameters.Add(par)

        ' Death date and death time go to separate DateTime columns, just as DilD_Date and
        ' DilD_Time do above.
        par = New SqlParameter("@Death_Date", SqlDbType.DateTime)
        If e.Death_Date Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Death_Date
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Death_Time", SqlDbType.DateTime)
        If e.Death_Time Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Death_Time
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Death_Cause", SqlDbType.NVarChar)
        par.Value = "" & e.Death_Cause
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DD_Name", SqlDbType.NVarChar)
        par.Value = "" & e.DD_Name
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DD_Location", SqlDbType.NVarChar)
        par.Value = "" & e.DD_Location
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DD_CertDate", SqlDbType.DateTime)
        If e.DD_CertDate Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.DD_CertDate
        updateCommand.Parameters.Add(par)

        ' Comments are sent as NText, so long free text is not held to an NVarChar length here.
        ' Nothing still becomes '' through the concatenation.
        par = New SqlParameter("@Death_Comments", SqlDbType.NText)
        par.Value = "" & e.Death_Comments
        updateCommand.Parameters.Add(par)

        ' Dead_Mar_Etos is sent as non-Unicode VarChar text, unlike the NVarChar name and address
        ' fields. Nothing becomes '' in the same way.
        par = New SqlParameter("@Dead_Mar_Etos", SqlDbType.VarChar)
        par.Value = "" & e.Dead_Mar_Etos
        updateCommand.Parameters.Add(par)

        ' The property is spelled Stat_Death_OTAID. VB names ignore case, so it is the same member
        ' that feeds the @Stat_Death_OtaID parameter.
        par = New SqlParameter("@Stat_Death_OtaID", SqlDbType.Int)
        If e.Stat_Death_OTAID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Stat_Death_OTAID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Stat_Death_DDID", SqlDbType.Int)
        If e.Stat_Death_DDID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Stat_Death_DDID
        updateCommand.Parameters.Add(par)

        ' This parameter comes after the Stat_Death ones even though the SQL lists Stat_Syz_Age
        ' before them. Binding by name keeps the values in the right columns.
        par = New SqlParameter("@Stat_Syz_Age", SqlDbType.Int)
        If e.Stat_Syz_Age Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Stat_Syz_Age
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Stat_Death_Place", SqlDbType.Int)
        If e.Stat_Death_Place Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Stat_Death_Place
        updateCommand.Parameters.Add(par)

        ' The office name and phone go as VarChar text and become '' when Nothing, following the
        ' pattern of the NVarChar text fields.
        par = New SqlParameter("@DilD_Grafeio", SqlDbType.VarChar)
        par.Value = "" & e.DilD_Grafeio
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@DilD_Grafeio_Phone", SqlDbType.VarChar)
        par.Value = "" & e.DilD_Grafeio_Phone
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Stat_Death_Certification", SqlDbType.Int)
        If e.Stat_Death_Certification Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Stat_Death_Certification
        updateCommand.Parameters.Add(par)

        ' The three KALID columns are Int values that may be NULL, and each is set from the
        ' property of the same name on e.
        par = New SqlParameter("@Dead_Dim_OtaKALID", SqlDbType.Int)
        If e.Dead_Dim_OtaKALID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_Dim_OtaKALID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Dead_Mar_OtaKALID", SqlDbType.Int)
        If e.Dead_Mar_OtaKALID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Dead_Mar_OtaKALID
        updateCommand.Parameters.Add(par)

        par = New SqlParameter("@Stat_Death_OtaKALID", SqlDbType.Int)
        If e.Stat_Death_OtaKALID Is Nothing Then par.Value = System.DBNull.Value Else par.Value = e.Stat_Death_OtaKALID
        updateCommand.Parameters.Add(par)


        ' The key gets no Nothing check, unlike the other non-text fields. Its value is assigned
        ' directly and selects the single row the WHERE clause updates.
        par = New SqlParameter("@DeathID", SqlDbType.Decimal)
        par.Value = e.DeathID
        updateCommand.Parameters.Add(par)
        Try
            ' The count of affected rows is discarded. An unknown DeathID updates 0 rows and
            ' returns normally, without any error.
            updateCommand.ExecuteNonQuery()

        Catch ex As Exception
            Throw ex
        Finally
            ' Finally runs after both success and a rethrown error, so the connection from
            ' GetNewConnection is always closed and disposed.
            myConnection.Close()
            myConnection.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the Gardetro_Death row whose key equals DeathID. The Long argument is sent as a
    ''' Decimal parameter to match the update's key type. An unknown DeathID deletes nothing and
    ''' raises no error.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetro_Death(byval DeathID as long)
        dim myConnection as SqlConnection = Globals.GetNewConnection
        dim deleteCommand as new SqlCommand
        dim par as SqlParameter
        ' The transaction is started before the command is built. It needs the connection from
        ' GetNewConnection to be open already.
        Dim sqlTransaction As SqlTransaction = myConnection.BeginTransaction
        deleteCommand.Connection = myConnection
        ' Once the connection has a local transaction, SqlClient rejects commands not enlisted in
        ' it, so this assignment is needed before ExecuteNonQuery.
        deleteCommand.Transaction = sqlTransaction
        deleteCommand.CommandText = "DELETE FROM Gardetro_Death WHERE DeathID=@DeathID"
        par = new SqlParameter("@DeathID", SqlDbType.Decimal)
        par.Value = DeathID
        deleteCommand.Parameters.Add(par)

        Try
            deleteCommand.ExecuteNonQuery()
            ' Commit runs only when the DELETE completed. An exception from either call jumps to
            ' the rollback path below.
            sqlTransaction.Commit()
        Catch ex As Exception
            Try
                ' Rollback sits in its own Try because it can fail too, for example when the
                ' connection is broken. Swallowing that failure lets the original exception reach
                ' the caller.
                sqlTransaction.Rollback()
            Catch ex2 As Exception

            End Try
            ' The exception from the DELETE or the Commit is raised again after the rollback
            ' attempt, so callers still see the failure.
            Throw ex

        Finally
            ' The connection is closed and disposed after commit or rollback in every case, so no
            ' connection is kept past this call.
            myConnection.Close()
            myConnection.Dispose()
        End Try
    End Sub


#End Region

End Class
