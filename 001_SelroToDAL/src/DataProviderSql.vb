Imports System.Data.SqlClient
Imports System.Data
Imports SelroTo.Objects

Partial Public Class DataProviderSql


#Region "Ota"
    '------------------------------------------------------------------------------------
    'Ota Methods
    '------------------------------------------------------------------------------------
    Public Shared Function AddSqlOta(ByVal e As Ota) As Long

        ' Starts at -1, but every failure path below rethrows, so a caller only ever receives the
        ' value that LastIdentity returns.
        Dim lastId As Long = -1
        ' No Open call follows, so GetNewConnection has to return a connection that is already
        ' open for ExecuteNonQuery to run. The Finally block below closes and disposes it.
        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' The table name comes from Tables_Var and is joined into the text. All values travel as
        ' named parameters, and SqlClient binds them by name, so the order in which they are added
        ' does not have to match the column list.
        cmd.CommandText = "INSERT INTO " & Tables_Var.ListOta & " " & _
            "(IsDimos , " & _
            "OtaDescr , " & _
            "NomosID , " & _
            "NomarxID , " & _
            "OtaPopul , " & _
            "IsSpecialGardetro , " & _
            "Kod_Eklog ) " & _
            "VALUES (" & _
            "@IsDimos ," & _
            "@OtaDescr ," & _
            "@NomosID ," & _
            "@NomarxID ," & _
            "@OtaPopul ," & _
            "@IsSpecialGardetro ," & _
            "@Kod_Eklog )"


        ' One SqlParameter variable is reused for each column. Each New creates a distinct object
        ' before it is added, so earlier parameters are not overwritten.
        Dim param As SqlParameter


        param = New SqlParameter("@IsDimos", SqlDbType.Bit)
        ' IIf returns 1 or 0 as an Object for the Bit column, so True is stored as 1 and False as
        ' 0.
        param.Value = IIf(e.IsDimos, 1, 0)
        cmd.Parameters.Add(param)


        param = New SqlParameter("@OtaDescr", SqlDbType.NVarChar, 50)
        ' Concatenating with "" turns Nothing into an empty string, so a missing description is
        ' stored as '' rather than NULL. Because Size is 50, SqlClient sends at most 50 characters
        ' of a longer text.
        param.Value = "" & e.OtaDescr
        cmd.Parameters.Add(param)


        param = New SqlParameter("@NomosID", SqlDbType.Decimal)
        ' A parameter whose Value is Nothing counts as not supplied and makes the command fail.
        ' DBNull.Value is what sends SQL NULL, so each optional field is mapped this way.
        If e.NomosID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.NomosID
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@NomarxID", SqlDbType.Decimal)
        If e.NomarxID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.NomarxID
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@OtaPopul", SqlDbType.Decimal)
        If e.OtaPopul Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.OtaPopul
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@IsSpecialGardetro", SqlDbType.Bit)
        param.Value = IIf(e.IsSpecialGardetro, 1, 0)
        cmd.Parameters.Add(param)


        ' Size 4 caps what is sent. A Kod_Eklog of "123456" reaches the database as "1234", and
        ' Nothing becomes "".
        param = New SqlParameter("@Kod_Eklog", SqlDbType.NVarChar, 4)
        param.Value = "" & e.Kod_Eklog
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
            ' LastIdentity gets the same connection that ran the INSERT, so it reads the identity
            ' from that session before the connection is closed in Finally.
            lastId = LastIdentity(con)
        Catch ex As Exception

            ' Rethrows to the caller. Finally still runs first, so the connection is released on
            ' both the success and the error path.
            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

        ' This is the new OtaID that callers use to refer to the inserted row.
        Return lastId

    End Function

    ''' <summary>
    ''' Writes every editable column of the row matched by e.OtaID, so fields left empty on e
    ''' overwrite stored values with NULL or ''.
    ''' </summary>
    Public Shared Sub UpdateSqlOta(ByVal e As Ota)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "UPDATE " & Tables_Var.ListOta & " SET " & _
            "IsDimos=@IsDimos, " & _
            "OtaDescr=@OtaDescr, " & _
            "NomosID=@NomosID, " & _
            "NomarxID=@NomarxID, " & _
            "OtaPopul=@OtaPopul, " & _
            "IsSpecialGardetro=@IsSpecialGardetro, " & _
            "Kod_Eklog=@Kod_Eklog " & _
        "WHERE OtaID=@OtaID"

        Dim param As SqlParameter

        ' OtaID only selects the row in the WHERE clause and is not among the columns that are
        ' set. If no row matches, zero rows change and no error is raised, because the
        ' affected-row count is ignored.
        param = New SqlParameter("@OtaID", SqlDbType.Decimal)
        param.Value = e.OtaID
        cmd.Parameters.Add(param)


        param = New SqlParameter("@IsDimos", SqlDbType.Bit)
        param.Value = IIf(e.IsDimos, 1, 0)
        cmd.Parameters.Add(param)


        param = New SqlParameter("@OtaDescr", SqlDbType.NVarChar, 50)
        param.Value = "" & e.OtaDescr
        cmd.Parameters.Add(param)


        ' The same null mapping as AddSqlOta is used, so clearing NomosID on the object clears the
        ' foreign key in the row.
        param = New SqlParameter("@NomosID", SqlDbType.Decimal)
        If e.NomosID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.NomosID
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@NomarxID", SqlDbType.Decimal)
        If e.NomarxID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.NomarxID
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@OtaPopul", SqlDbType.Decimal)
        If e.OtaPopul Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.OtaPopul
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@IsSpecialGardetro", SqlDbType.Bit)
        param.Value = IIf(e.IsSpecialGardetro, 1, 0)
        cmd.Parameters.Add(param)


        param = New SqlParameter("@Kod_Eklog", SqlDbType.NVarChar, 4)
        param.Value = "" & e.Kod_Eklog
        cmd.Parameters.Add(param)

        ' Like the insert, only a database error reaches the caller. A successful update returns
        ' nothing and does not report how many rows changed.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Removes the row by key. A missing OtaID is silent, since the affected-row count from
    ''' ExecuteNonQuery is discarded.
    ''' </summary>
    Public Shared Sub DeleteSqlOta(ByVal OtaID As Long)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "DELETE FROM " & Tables_Var.ListOta & " " & _
        "WHERE OtaID=@OtaID"


        Dim param As SqlParameter

        param = New SqlParameter("@OtaID", SqlDbType.Decimal)
        ' The Long key is sent as a Decimal parameter to match the type used for OtaID in the
        ' other statements.
        param.Value = OtaID
        cmd.Parameters.Add(param)


        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

    End Sub
#End Region

#Region "SelroTo_Params"

    ''' <summary>
    ''' Writes the municipality-level settings held in Ota_Params to the SelroTo_Params table.
    ''' </summary>
    Public Shared Sub UpdateSqlOta_Params(ByVal e As Ota_Params)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' The statement has no WHERE clause, so every row of SelroTo_Params receives these values.
        ' The table name is fixed here instead of coming from Tables_Var.
        cmd.CommandText = "UPDATE SelroTo_Params SET " & _
            " OTA_IsDimos=@OTA_IsDimos, " & _
            "OTA_Text=@OTA_Text, " & _
            "OTA_Name=@OTA_Name, " & _
            "OTA_Name_Gen=@OTA_Name_Gen, " & _
            "OTA_Nomarxia=@OTA_Nomarxia, " & _
            "OTA_Perifereia=@OTA_Perifereia, " & _
            "OTA_DD_ID=@OTA_DD_ID, " & _
            "OTA_ID=@OTA_ID"

        Dim param As SqlParameter


        param = New SqlParameter("@OTA_IsDimos", SqlDbType.Bit)
        ' The property is read as Ota_IsDImos on the object and is sent as the @OTA_IsDimos bit, 1
        ' or 0.
        param.Value = IIf(e.Ota_IsDImos, 1, 0)
        cmd.Parameters.Add(param)

        param = New SqlParameter("@OTA_Text", SqlDbType.NVarChar, 50)
        ' The text fields all use the "" & pattern, so Nothing is saved as an empty string, and
        ' each is limited to 50 characters by its Size.
        param.Value = "" & e.Ota_Text
        cmd.Parameters.Add(param)

        param = New SqlParameter("@OTA_Name", SqlDbType.NVarChar, 50)
        param.Value = "" & e.Ota_Name
        cmd.Parameters.Add(param)

        param = New SqlParameter("@OTA_Name_Gen", SqlDbType.NVarChar, 50)
        param.Value = "" & e.Ota_Name_Gen
        cmd.Parameters.Add(param)

        param = New SqlParameter("@OTA_Nomarxia", SqlDbType.NVarChar, 50)
        param.Value = "" & e.Ota_Nomarxia
        cmd.Parameters.Add(param)

        param = New SqlParameter("@OTA_Perifereia", SqlDbType.NVarChar, 50)
        param.Value = "" & e.Ota_Perifereia
        cmd.Parameters.Add(param)

        ' Both ID fields can be cleared: Nothing becomes DBNull.Value, so the settings row can
        ' hold no selected DD or Ota.
        param = New SqlParameter("@Ota_DD_ID", SqlDbType.Decimal)
        If e.Ota_DD_ID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Ota_DD_ID
        End If
        cmd.Parameters.Add(param)

        param = New SqlParameter("@Ota_ID", SqlDbType.Decimal)
        If e.Ota_ID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Ota_ID
        End If
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try
    End Sub

#End Region

#Region "SelroTo_Params_TorlafenKeys"
    ''' <summary>
    ''' Stores the TorlafenKeys flag and mirrors it into Globals.TorlafenKeys so the running program
    ''' sees the new value without re-reading the table.
    ''' </summary>
    Public Shared Sub Update_Ota_Params_TorlafenKeys(ByVal TorlafenK As Objects.Ota_Params)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' The statement has no WHERE clause, so the flag is set on every row of SelroTo_Params.
        cmd.CommandText = "Update SelroTo_Params set TorlafenKeys=@TorlafenKeys"


        Dim param As New SqlParameter("@TorlafenKeys", SqlDbType.Bit)
        'set the parameter's value to that of the incoming input variable
        param.Value = IIf(TorlafenK.TorlafenKeys, 1, 0)
        'add the parameter to the SqlCommand object's Parameters collection
        cmd.Parameters.Add(param)
        ' The global flag is updated only after ExecuteNonQuery succeeds, so a failed write leaves
        ' Globals.TorlafenKeys as it was.
        Try
            cmd.ExecuteNonQuery()
            ' Compares the property with the string "1" to decide the global value. The database
            ' value, by contrast, comes from the IIf above.
            If TorlafenK.TorlafenKeys = "1" Then
                Globals.TorlafenKeys = True
            Else
                Globals.TorlafenKeys = False
            End If
        Catch ex As Exception
            ' Unlike the other methods, errors here are written to the console and not rethrown,
            ' so callers get no signal that the update failed.
            Console.Write(ex)

        Finally

            ' Runs on success and failure alike, so the connection is released even though the
            ' exception is swallowed.
            con.Close()
            con.Dispose()

        End Try
    End Sub
#End Region

#Region "DD"
    '------------------------------------------------------------------------------------
    'DD Methods
    '------------------------------------------------------------------------------------
    Public Shared Function AddSqlDD(ByVal e As DD) As Long

        ' Follows the same insert-then-LastIdentity pattern as AddSqlOta and returns the new DDID.
        Dim lastId As Long = -1
        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' OtaID links the DD row to its Ota row. It may be NULL when e.OtaID is Nothing.
        cmd.CommandText = "INSERT INTO " & Tables_Var.ListDD & " " & _
            "(OtaID , " & _
            "DDDescr , " & _
            "DDXaraktir , " & _
            "DDPopul , " & _
            "DDIsEdra , " & _
            "DDIsDimos ) " & _
            "VALUES (" & _
            "@OtaID ," & _
            "@DDDescr ," & _
            "@DDXaraktir ," & _
            "@DDPopul ," & _
            "@DDIsEdra ," & _
            "@DDIsDimos)"


        Dim param As SqlParameter


        param = New SqlParameter("@OtaID", SqlDbType.Decimal)
        If e.OtaID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.OtaID
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDDescr", SqlDbType.NVarChar, 50)
        param.Value = "" & e.DDDescr
        cmd.Parameters.Add(param)


        ' Size 6 limits DDXaraktir. "ABCDEFGH" would be sent as "ABCDEF".
        param = New SqlParameter("@DDXaraktir", SqlDbType.NVarChar, 6)
        param.Value = "" & e.DDXaraktir
        cmd.Parameters.Add(param)


        ' A population of Nothing is stored as NULL, not 0, so readers have to handle NULL
        ' separately from a real zero count.
        param = New SqlParameter("@DDPopul", SqlDbType.Decimal)
        If e.DDPopul Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.DDPopul
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDIsEdra", SqlDbType.Bit)
        ' DDIsEdra and DDIsDimos are stored as independent bits. Nothing here checks how many DD
        ' rows of one Ota have DDIsEdra set.
        param.Value = IIf(e.DDIsEdra, 1, 0)
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDIsDimos", SqlDbType.Bit)
        param.Value = IIf(e.DDIsDimos, 1, 0)
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
            ' LastIdentity reads the identity on this connection before Finally closes it. Calling
            ' it after Close would not have the session of the insert.
            lastId = LastIdentity(con)
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

        Return lastId

    End Function

    ''' <summary>
    ''' Rewrites all columns of the DD row selected by e.DDID, including OtaID, so the same call can
    ''' move the DD to another Ota or detach it with NULL.
    ''' </summary>
    Public Shared Sub UpdateSqlDD(ByVal e As DD)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "UPDATE " & Tables_Var.ListDD & " SET " & _
            " OtaID=@OtaID, " & _
            "DDDescr=@DDDescr, " & _
            "DDXaraktir=@DDXaraktir, " & _
            "DDPopul=@DDPopul, " & _
            "DDIsEdra=@DDIsEdra, " & _
            "DDIsDimos=@DDIsDimos " & _
        "WHERE  DDID=@DDID"


        Dim param As SqlParameter

        ' DDID is used only in the WHERE clause. A DDID with no matching row updates nothing and
        ' raises no error.
        param = New SqlParameter("@DDID", SqlDbType.Decimal)
        param.Value = e.DDID
        cmd.Parameters.Add(param)


        param = New SqlParameter("@OtaID", SqlDbType.Decimal)
        If e.OtaID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.OtaID
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDDescr", SqlDbType.NVarChar, 50)
        param.Value = "" & e.DDDescr
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDXaraktir", SqlDbType.NVarChar, 6)
        param.Value = "" & e.DDXaraktir
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDPopul", SqlDbType.Decimal)
        If e.DDPopul Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.DDPopul
        End If
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDIsEdra", SqlDbType.Bit)
        param.Value = IIf(e.DDIsEdra, 1, 0)
        cmd.Parameters.Add(param)


        param = New SqlParameter("@DDIsDimos", SqlDbType.Bit)
        param.Value = IIf(e.DDIsDimos, 1, 0)
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Deletes a single DD by key. The number of affected rows is not checked, so an unknown DDID
    ''' passes silently.
    ''' </summary>
    Public Shared Sub DeleteSqlDD(ByVal DDID As Long)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "DELETE FROM " & Tables_Var.ListDD & " WHERE DDID=@DDID"

        Dim param As SqlParameter

        param = New SqlParameter("@DDID", SqlDbType.Decimal)
        param.Value = DDID
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

    End Sub
#End Region

#Region "Nomarxia"
    '------------------------------------------------------------------------------------
    'Nomarxia Methods
    '------------------------------------------------------------------------------------
    Public Shared Function AddSqlNomarxia(ByVal e As Nomarxia) As Long

        ' Returns the identity of the new Nomarxia row, read through LastIdentity on the same
        ' connection.
        Dim lastId As Long = -1
        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' Both the table name and the description column name come from Tables_Var, while the
        ' parameter name stays fixed as @NomarxDescr.
        cmd.CommandText = "INSERT INTO " & Tables_Var.ListNomarxia & " (" & Tables_Var.NomarxDescr & ") VALUES (@NomarxDescr)"

        Dim param As SqlParameter

        param = New SqlParameter("@NomarxDescr", SqlDbType.NVarChar, 50)
        ' "" & turns a missing NomarxDescr into an empty string, and Size 50 caps the length sent.
        param.Value = "" & e.NomarxDescr
        cmd.Parameters.Add(param)


        Try
            cmd.ExecuteNonQuery()
            lastId = LastIdentity(con)
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

        Return lastId

    End Function

    ''' <summary>
    ''' Changes only the description, locating the row by the NomarxID column name supplied by
    ''' Tables_Var.
    ''' </summary>
    Public Shared Sub UpdateSqlNomarxia(ByVal e As Nomarxia)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "UPDATE " & Tables_Var.ListNomarxia & " SET " & Tables_Var.NomarxDescr & "=@NomarxDescr WHERE " & Tables_Var.NomarxID & "=@NomarxID"

        Dim param As SqlParameter

        param = New SqlParameter("@NomarxID", SqlDbType.Decimal)
        ' The ID is assigned with no null check, unlike the optional foreign keys elsewhere, so
        ' e.NomarxID must hold the key of an existing row.
        param.Value = e.NomarxID
        cmd.Parameters.Add(param)


        param = New SqlParameter("@NomarxDescr", SqlDbType.NVarChar, 50)
        param.Value = "" & e.NomarxDescr
        cmd.Parameters.Add(param)


        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Removes one Nomarxia by key. Any database error, for example one raised by rows that still
    ''' reference it, is rethrown to the caller after the connection is released.
    ''' </summary>
    Public Shared Sub DeleteSqlNomarxia(ByVal NomarxID As Long)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "DELETE FROM " & Tables_Var.ListNomarxia & " WHERE " & Tables_Var.NomarxID & "=@NomarxID"


        Dim param As SqlParameter

        param = New SqlParameter("@NomarxID", SqlDbType.Decimal)
        param.Value = NomarxID
        cmd.Parameters.Add(param)


        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

    End Sub
#End Region

#Region "Nomos"
    '------------------------------------------------------------------------------------
    'Nomos Methods
    '------------------------------------------------------------------------------------
    Public Shared Function AddSqlNomos(ByVal e As Nomos) As Long

        ' Inserts a Nomos with only its description and returns the new NomosID via LastIdentity.
        Dim lastId As Long = -1
        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' Unlike the Nomarxia methods, the column names here are written literally. Only the table
        ' name comes from Tables_Var.
        cmd.CommandText = "INSERT INTO " & Tables_Var.ListNomos & " (NomosDescr) VALUES (@NomosDescr)"

        Dim param As SqlParameter

        param = New SqlParameter("@NomosDescr", SqlDbType.NVarChar, 50)
        param.Value = "" & e.NomosDescr
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
            lastId = LastIdentity(con)
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

        Return lastId

    End Function

    ''' <summary>
    ''' Updates only NomosDescr. The key selects the row and is not changed.
    ''' </summary>
    Public Shared Sub UpdateSqlNomos(ByVal e As Nomos)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        cmd.CommandText = "UPDATE " & Tables_Var.ListNomos & " SET NomosDescr=@NomosDescr WHERE NomosID=@NomosID"

        Dim param As SqlParameter

        param = New SqlParameter("@NomosID", SqlDbType.Decimal)
        ' No DBNull mapping is done for the key. It is sent as given to the WHERE clause, so a
        ' missing key matches no row.
        param.Value = e.NomosID
        cmd.Parameters.Add(param)

        param = New SqlParameter("@NomosDescr", SqlDbType.NVarChar, 50)
        param.Value = "" & e.NomosDescr
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Deletes one Nomos. As with the other deletes, an ID that matches nothing leaves the table
    ''' unchanged without an error.
    ''' </summary>
    Public Shared Sub DeleteSqlNomos(ByVal NomosID As Long)

        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' The leading space in the command text has no effect on how SQL Server parses the DELETE.
        cmd.CommandText = " DELETE FROM " & Tables_Var.ListNomos & " WHERE NomosID=@NomosID"

        Dim param As SqlParameter

        param = New SqlParameter("@NomosID", SqlDbType.Decimal)
        param.Value = NomosID
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

    End Sub
#End Region

#Region "AppUser"
    '------------------------------------------------------------------------------------
    'AppUser Methods
    '------------------------------------------------------------------------------------
    Public Shared Function AddSqlAppUser(ByVal e As AppUser) As Long

        ' Creates a Torlafen_User row and returns its identity. Errors are rethrown after the
        ' connection is closed.
        Dim lastId As Long = -1
        Dim con As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand

        cmd.Connection = con

        ' The target table is named literally instead of through Tables_Var.
        cmd.CommandText = "INSERT INTO Torlafen_User (  " & _
            "UserPass , " & _
            "UserName , " & _
            "UserFullName , " & _
            "UserPassNT , " & _
            "UserNameNT ) " & _
            "VALUES (" & _
            "@UserPass ," & _
            "@UserName ," & _
            "@UserFullName ," & _
            "@UserPassNT ," & _
            "@UserNameNT )"

        Dim param As SqlParameter


        ' These NVarChar parameters have no Size, so SqlClient derives the length from each value
        ' sent instead of capping it.
        param = New SqlParameter("@UserPass", SqlDbType.NVarChar)
        ' Only UserPass is passed through EncryptText, after CStr converts it to a string. The
        ' stored column holds that result, and "" & turns a Nothing result into ''.
        param.Value = "" & EncryptText(CStr(e.UserPass))
        cmd.Parameters.Add(param)


        param = New SqlParameter("@UserName", SqlDbType.NVarChar)
        param.Value = "" & e.UserName
        cmd.Parameters.Add(param)


        param = New SqlParameter("@UserFullName", SqlDbType.NVarChar)
        param.Value = "" & e.UserFullName
        cmd.Parameters.Add(param)


        param = New SqlParameter("@UserPassNT", SqlDbType.NVarChar)
        ' UserPassNT and UserNameNT are written as given, with no EncryptText step.
        param.Value = "" & e.UserPassNT
        cmd.Parameters.Add(param)


        param = New SqlParameter("@UserNameNT", SqlDbType.NVarChar)
        param.Value = "" & e.UserNameNT
        cmd.Parameters.Add(param)

        Try
            cmd.ExecuteNonQuery()
            ' The new user's ID is read on the same connection right after the insert, matching
            ' the other Add methods.
            lastId = LastIdentity(con)
        Catch ex As Exception

            Throw ex

        Finally

            con.Close()
            con.Dispose()

        End Try

        Return lastId

    End Function

#End Region

End Class
