' Builds and runs a parameterised INSERT into the Gardetro_Death table from the members of a
' Gardetro_Death object, as one shared method of the partial DataProviderSql class. Control runs
' in a fixed order. Globals supplies a connection, and one SqlParameter is added for each
' placeholder in the VALUES list. The statement is executed, and Globals.LastIdentity then reads
' the key of the new row through that same connection. The connection is closed whether the insert
' succeeds or throws, and any failure goes back to the caller as an exception.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports SelroTo.Objects

Partial Public Class DataProviderSql


''' <summary>
''' Inserts one Gardetro_Death row and returns the identity value created for it. Nullable members become
''' SQL NULL, while text members are stored as empty strings when unset.
''' </summary>
Public Shared Function AddSqlGardetro_Death(ByVal e As Gardetro_Death) As Long
' The -1 sentinel can never reach the caller. If anything in the Try throws, the exception is
' rethrown, so the Return is skipped. On success the value is overwritten by whatever
' Globals.LastIdentity returns.
Dim lngResult As Long = -1

Dim objConnection As SqlConnection
' ExecuteNonQuery later in this method needs an open connection, and there is no Open call here.
' The connection returned by GetNewConnection must therefore already be open, or the execute step
' throws InvalidOperationException.
objConnection = Globals.GetNewConnection()

Dim objCommand As New SqlCommand()
objCommand.Connection = objConnection

' Columns and VALUES placeholders are paired by position, so adding a column means adding its
' placeholder at the same position in both lists. It also means adding a parameter with that exact
' name below. A placeholder with no parameter fails at execution with an undeclared-variable error
' from SQL Server.
objCommand.CommandText = "INSERT INTO " & _
                                 "Gardetro_Death (ID_Etos, ID_Tomos , ID_ArTomos , ID_OTADD_ID, LixiarxeioAddress , LixiarxosID , DilD_Date , DilD_Time , D_ArProtokGardetro , DilD_LName , DilD_FName , DilD_EpagID , DilD_Age , DilD_Sex , DilD_ADT , DilD_ADT_Ekdosi , DilD_ADT_Date , DilD_AddrRoad , DilD_AddrNo , DilD_AddrCity , DilD_AddrNomos , DilD_AddrCountry , Dead_Lname , Dead_Fname , Dead_Sex , Dead_Genos , Dead_EpagID , Dead_MarStatus , Dead_BirthDate , Dead_BirthYear , Dead_BirthPlace , Dead_ThriskID , Dead_YpikID , Dead_AddrRoad , Dead_AddrNo , Dead_AddrCity , Dead_AddrNomos , Dead_AddrCountry , Dead_Dim_OTA_Pre , Dead_Dim_OtaID , Dead_Dim_DDID , Dead_Dim_No , Dead_Mar_OTA_Pre , Dead_Mar_OtaID , Dead_Mar_DDID , Dead_Mar_No , DFA_FName , DFA_LName , DMA_FName , DMA_LNAme , DSyz_FName , DSyz_LName , DSyz_Genos , Death_Place , Death_PlaceSpec , Death_Date , Death_Time , Death_Cause , DD_Name , DD_Location , DD_CertDate , Death_Comments, Dead_Mar_Etos, Stat_Syz_Age, Stat_Death_OtaID, Stat_Death_DDID, Stat_Death_Place, DilD_Grafeio, DilD_Grafeio_Phone, Stat_Death_Certification, Dead_Dim_OtaKALID, Dead_Mar_OtaKALID, Stat_Death_OtaKALID) " & _
                                 "VALUES (@ID_Etos ,@ID_Tomos ,@ID_ArTomos, @ID_OTADD_ID, @LixiarxeioAddress ,@LixiarxosID ,@DilD_Date ,@DilD_Time ,@D_ArProtokGardetro ,@DilD_LName ,@DilD_FName ,@DilD_EpagID ,@DilD_Age ,@DilD_Sex ,@DilD_ADT ,@DilD_ADT_Ekdosi ,@DilD_ADT_Date ,@DilD_AddrRoad ,@DilD_AddrNo ,@DilD_AddrCity ,@DilD_AddrNomos ,@DilD_AddrCountry ,@Dead_Lname ,@Dead_Fname ,@Dead_Sex ,@Dead_Genos ,@Dead_EpagID ,@Dead_MarStatus ,@Dead_BirthDate ,@Dead_BirthYear ,@Dead_BirthPlace ,@Dead_ThriskID ,@Dead_YpikID ,@Dead_AddrRoad ,@Dead_AddrNo ,@Dead_AddrCity ,@Dead_AddrNomos ,@Dead_AddrCountry, @Dead_Dim_OTA_Pre, @Dead_Dim_OtaID ,@Dead_Dim_DDID ,@Dead_Dim_No ,@Dead_Mar_OTA_Pre ,@Dead_Mar_OtaID ,@Dead_Mar_DDID ,@Dead_Mar_No ,@DFA_FName ,@DFA_LName ,@DMA_FName ,@DMA_LNAme ,@DSyz_FName ,@DSyz_LName ,@DSyz_Genos ,@Death_Place ,@Death_PlaceSpec ,@Death_Date ,@Death_Time ,@Death_Cause ,@DD_Name ,@DD_Location ,@DD_CertDate , @Death_Comments, @Dead_Mar_Etos, @Stat_Syz_Age, @Stat_Death_OtaID, @Stat_Death_DDID, @Stat_Death_Place, @DilD_Grafeio, @DilD_Grafeio_Phone, @Stat_Death_Certification, @Dead_Dim_OtaKALID, @Dead_Mar_OtaKALID, @Stat_Death_OtaKALID)"

' This one variable is reused for every parameter. Each New SqlParameter replaces the reference,
' and the earlier object has already been handed to the command's Parameters collection.
Dim myParameter As SqlParameter
myParameter = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
' For a nullable member, Is Nothing is true when it has no value, which sends SQL NULL. Otherwise
' the underlying number is boxed into Value. For example, an ID_Etos holding 2015 is sent as the
' decimal 2015.
If e.ID_Etos Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.ID_Etos
End If
objCommand.Parameters.Add(myParameter)

' In VB, concatenating Nothing with "" yields "", and a set value passes through unchanged. A null
' ID_Tomos becomes "", and "A" stays "A". This parameter can therefore never carry NULL. No Size
' is set, so SqlClient takes the size from the length of the value.
myParameter = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
myParameter.Value = "" & e.ID_Tomos
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
If e.ID_ArTomos Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.ID_ArTomos
End If
objCommand.Parameters.Add(myParameter)

' This parameter is SqlDbType.Int, so the value must fit in a 32-bit integer. A larger number
' fails when the command runs, not when Value is assigned.
myParameter = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
If e.ID_OTADD_ID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.ID_OTADD_ID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
myParameter.Value = "" & e.LixiarxeioAddress
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
If e.LixiarxosID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.LixiarxosID
End If
objCommand.Parameters.Add(myParameter)

' SqlDbType.DateTime only accepts dates from 1753 to 9999. An unset Date that is not Nothing, such
' as Date.MinValue in year 1, gets through the Is Nothing check and then fails at execution.
myParameter = New SqlParameter("@DilD_Date", SqlDbType.DateTime)
If e.DilD_Date Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.DilD_Date
End If
objCommand.Parameters.Add(myParameter)

' This is a time member sent as a full DateTime, so it is also bound by the 1753–9999 range. The
' date part goes to the database along with the time.
myParameter = New SqlParameter("@DilD_Time", SqlDbType.DateTime)
If e.DilD_Time Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.DilD_Time
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@D_ArProtokGardetro", SqlDbType.NVarChar)
myParameter.Value = "" & e.D_ArProtokGardetro
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_LName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_LName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_FName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_FName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_EpagID", SqlDbType.Decimal)
If e.DilD_EpagID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.DilD_EpagID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_Age", SqlDbType.Int)
If e.DilD_Age Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.DilD_Age
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_Sex", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_Sex
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_ADT", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_ADT
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_ADT_Ekdosi", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_ADT_Ekdosi
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_ADT_Date", SqlDbType.DateTime)
If e.DilD_ADT_Date Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.DilD_ADT_Date
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_AddrRoad", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_AddrRoad
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_AddrNo", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_AddrNo
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_AddrCity", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_AddrCity
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_AddrNomos", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_AddrNomos
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DilD_AddrCountry", SqlDbType.NVarChar)
myParameter.Value = "" & e.DilD_AddrCountry
objCommand.Parameters.Add(myParameter)

' SqlClient binds parameters by name, not by the order of Add. That is why @Dead_Dim_OTA_Pre can
' be added here, before the deceased's name fields, even though it comes much later in the VALUES
' list.
myParameter = New SqlParameter("@Dead_Dim_OTA_Pre", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Dim_OTA_Pre
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Lname", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Lname
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Fname", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Fname
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Sex", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Sex
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Genos", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Genos
objCommand.Parameters.Add(myParameter)

' Identifier members such as this one are sent as Decimal with no Precision or Scale set. The
' value's own precision is used when the command runs.
myParameter = New SqlParameter("@Dead_EpagID", SqlDbType.Decimal)
If e.Dead_EpagID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_EpagID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_MarStatus", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_MarStatus
objCommand.Parameters.Add(myParameter)

' A birth date that is Nothing becomes NULL. Dead_BirthYear below is bound on its own, so one can
' be NULL while the other holds a value.
myParameter = New SqlParameter("@Dead_BirthDate", SqlDbType.DateTime)
If e.Dead_BirthDate Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_BirthDate
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_BirthYear", SqlDbType.Int)
If e.Dead_BirthYear Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_BirthYear
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_BirthPlace", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_BirthPlace
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_ThriskID", SqlDbType.Decimal)
If e.Dead_ThriskID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_ThriskID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_YpikID", SqlDbType.Decimal)
If e.Dead_YpikID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_YpikID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_AddrRoad", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_AddrRoad
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_AddrNo", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_AddrNo
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_AddrCity", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_AddrCity
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_AddrNomos", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_AddrNomos
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_AddrCountry", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_AddrCountry
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Dim_OtaID", SqlDbType.Decimal)
If e.Dead_Dim_OtaID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_Dim_OtaID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Dim_DDID", SqlDbType.Decimal)
If e.Dead_Dim_DDID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_Dim_DDID
End If
objCommand.Parameters.Add(myParameter)

' This number is bound as text, unlike the Decimal ID members around it. An unset value becomes ""
' and never NULL.
myParameter = New SqlParameter("@Dead_Dim_No", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Dim_No
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Mar_OTA_Pre", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Mar_OTA_Pre
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Mar_OtaID", SqlDbType.Decimal)
If e.Dead_Mar_OtaID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_Mar_OtaID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Mar_DDID", SqlDbType.Decimal)
If e.Dead_Mar_DDID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_Mar_DDID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Mar_No", SqlDbType.NVarChar)
myParameter.Value = "" & e.Dead_Mar_No
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DFA_FName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DFA_FName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DFA_LName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DFA_LName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DMA_FName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DMA_FName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DMA_LNAme", SqlDbType.NVarChar)
myParameter.Value = "" & e.DMA_LNAme
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DSyz_FName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DSyz_FName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DSyz_LName", SqlDbType.NVarChar)
myParameter.Value = "" & e.DSyz_LName
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DSyz_Genos", SqlDbType.NVarChar)
myParameter.Value = "" & e.DSyz_Genos
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Death_Place", SqlDbType.NVarChar)
myParameter.Value = "" & e.Death_Place
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Death_PlaceSpec", SqlDbType.NVarChar)
myParameter.Value = "" & e.Death_PlaceSpec
objCommand.Parameters.Add(myParameter)

' Death_Date and Death_Time are bound separately, each with its own null check. One can be NULL
' while the other is filled.
myParameter = New SqlParameter("@Death_Date", SqlDbType.DateTime)
If e.Death_Date Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Death_Date
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Death_Time", SqlDbType.DateTime)
If e.Death_Time Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Death_Time
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Death_Cause", SqlDbType.NVarChar)
myParameter.Value = "" & e.Death_Cause
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DD_Name", SqlDbType.NVarChar)
myParameter.Value = "" & e.DD_Name
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DD_Location", SqlDbType.NVarChar)
myParameter.Value = "" & e.DD_Location
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@DD_CertDate", SqlDbType.DateTime)
If e.DD_CertDate Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.DD_CertDate
End If
objCommand.Parameters.Add(myParameter)

' Death_Comments is sent as NText rather than NVarChar. It follows the same "" & rule, so unset
' comments are stored as an empty text value.
myParameter = New SqlParameter("@Death_Comments", SqlDbType.NText)
myParameter.Value = "" & e.Death_Comments
objCommand.Parameters.Add(myParameter)

' This is a year-like member bound as VarChar text, not Int. It is sent as a non-Unicode string,
' and an unset value becomes "".
myParameter = New SqlParameter("@Dead_Mar_Etos", SqlDbType.VarChar)
myParameter.Value = "" & e.Dead_Mar_Etos
objCommand.Parameters.Add(myParameter)

' VB names are case-insensitive, so e.Stat_Death_OTAID here is the same member as
' Stat_Death_OtaID. The parameter name must still match the @Stat_Death_OtaID placeholder, and
' SqlClient matches parameter names without regard to case.
myParameter = New SqlParameter("@Stat_Death_OtaID", SqlDbType.Int)
If e.Stat_Death_OTAID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Stat_Death_OTAID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Stat_Death_DDID", SqlDbType.Int)
If e.Stat_Death_DDID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Stat_Death_DDID
End If
objCommand.Parameters.Add(myParameter)

' This is added after the two Stat_Death parameters even though @Stat_Syz_Age comes before them in
' VALUES. Binding by name makes the order of Add irrelevant.
myParameter = New SqlParameter("@Stat_Syz_Age", SqlDbType.Int)
If e.Stat_Syz_Age Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Stat_Syz_Age
End If
objCommand.Parameters.Add(myParameter)


' Stat_Death_Place is bound as Int, separately from the Death_Place text above. Both are stored,
' each with its own null handling: NULL for this one and "" for the text.
myParameter = New SqlParameter("@Stat_Death_Place", SqlDbType.Int)
If e.Stat_Death_Place Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Stat_Death_Place
End If
objCommand.Parameters.Add(myParameter)

' Unlike most text members, the two DilD_Grafeio fields are bound as VarChar, so they are sent as
' non-Unicode strings.
myParameter = New SqlParameter("@DilD_Grafeio", SqlDbType.VarChar)
myParameter.Value = "" & e.DilD_Grafeio
objCommand.Parameters.Add(myParameter)


myParameter = New SqlParameter("@DilD_Grafeio_Phone", SqlDbType.VarChar)
myParameter.Value = "" & e.DilD_Grafeio_Phone
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Stat_Death_Certification", SqlDbType.Int)
If e.Stat_Death_Certification Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Stat_Death_Certification
End If
objCommand.Parameters.Add(myParameter)

' The three OtaKALID parameters follow the same nullable Int pattern. Each of them is independent
' of its matching Decimal OtaID member.
myParameter = New SqlParameter("@Dead_Dim_OtaKALID", SqlDbType.Int)
If e.Dead_Dim_OtaKALID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_Dim_OtaKALID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Dead_Mar_OtaKALID", SqlDbType.Int)
If e.Dead_Mar_OtaKALID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Dead_Mar_OtaKALID
End If
objCommand.Parameters.Add(myParameter)

myParameter = New SqlParameter("@Stat_Death_OtaKALID", SqlDbType.Int)
If e.Stat_Death_OtaKALID Is Nothing Then
  myParameter.Value = DBNull.Value
Else
  myParameter.Value = e.Stat_Death_OtaKALID
End If
objCommand.Parameters.Add(myParameter)


' Everything up to here only builds the command in memory. The database is touched only inside
' this Try, so a failure while building a parameter happens before execution. The Finally below
' does not cover that case.
Try
  objCommand.ExecuteNonQuery()
  ' LastIdentity receives the same connection that ran the INSERT, while it is still open. Moving
  ' this call below the Finally would hand it a closed connection.
  lngResult = Globals.LastIdentity(objConnection)
Catch e1 As Exception
  ' The exception is passed on unchanged in type. The Finally still runs first, so the connection
  ' is closed before the caller sees the error.
  Throw e1
Finally
  ' Close followed by Dispose runs on success and on failure, so this method always releases the
  ' connection it obtained. The command object still refers to it but is not used again.
  objConnection.Close()
  objConnection.Dispose()
End Try

' When this line is reached, the value has come from LastIdentity after a successful
' ExecuteNonQuery. The -1 default does not survive to this point.
Return lngResult

End Function

End Class
