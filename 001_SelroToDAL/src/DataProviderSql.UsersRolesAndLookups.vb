' Static data-access routines write user, application, role, street-address and lookup-list rows
' to SQL Server through parameterized commands. A standalone call takes a connection from
' GetNewConnection, runs its statement, and closes and disposes that connection in Finally.
' Commands execute on that connection without calling Open, so it must arrive already open. The
' Delete methods for users, applications and roles also accept an existing connection and
' transaction. This lets the ...Trans methods chain several deletes on one connection, commit once
' after all succeed, and roll back if any throws. Inserts into identity-keyed tables read the new
' key with LastIdentity on the same connection before it is closed, while AddSqlApplication
' returns the key the caller supplied.
Imports System.Data
Imports System.Data.SqlClient
Imports SelroTo.Objects


Partial Public Class DataProviderSql

    ''' <summary>
    ''' Update table Torlafen_User according to an object of AppUser
    ''' </summary>
    ''' <param name="e">AppUser object</param>
    Public Shared Sub UpdateSqlAppUser(ByVal e As AppUser)
        ' The connection belongs to this call alone and is released in Finally whether the update
        ' succeeds or throws.
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        ' UserID only locates the row; the other five columns are overwritten with the object's
        ' values on every call, including empty strings where properties are Nothing.
        CMD.CommandText = "UPDATE Torlafen_User SET " & _
                          " UserPass=@UserPass, UserName=@UserName, UserFullName=@UserFullName, UserPassNT=@UserPassNT, UserNameNT=@UserNameNT" & _
                          " WHERE " & _
                          " UserID=@UserID"
        Dim prm As SqlParameter
        ' The password is converted with CStr and passed through EncryptText, so the column
        ' receives that method's output rather than the text held on the object; prefixing ""
        ' turns a Nothing result into an empty string.
        prm = New SqlParameter("@UserPass", SqlDbType.NVarChar) : prm.Value = "" & EncryptText(CStr(e.UserPass)) : CMD.Parameters.Add(prm)
        ' Concatenating with "" maps a Nothing property to an empty string, so these NVarChar
        ' columns get '' instead of NULL; with no Size given, the parameter length follows the
        ' value.
        prm = New SqlParameter("@UserName", SqlDbType.NVarChar) : prm.Value = "" & e.UserName : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@UserFullName", SqlDbType.NVarChar) : prm.Value = "" & e.UserFullName : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@UserPassNT", SqlDbType.NVarChar) : prm.Value = "" & e.UserPassNT : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@UserNameNT", SqlDbType.NVarChar) : prm.Value = "" & e.UserNameNT : CMD.Parameters.Add(prm)
        ' The Int64 key is sent as a Decimal parameter; an ID with no matching row updates zero
        ' rows without raising an error, and the affected count is not checked.
        prm = New SqlParameter("@UserID", SqlDbType.Decimal) : prm.Value = e.UserID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a row from Torlafen_User according to UserID
    ''' </summary>
    ''' <param name="UserID">UserID of the row to be deleted from Torlafen_User</param>
    ''' <param name="pCN">connection if called as part of a transaction</param>
    ''' <param name="pTrans">transaction, if the call is made from a function operating a transaction</param>
    Public Shared Sub DeleteSqlAppUser(ByVal UserID As Int64, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim CN As SqlConnection
        ' A Nothing pCN means a standalone call that opens and later closes its own connection; a
        ' supplied connection is borrowed and left open for the caller.
        If pCN Is Nothing Then
            CN = GetNewConnection()
        Else
            CN = pCN
        End If
        Dim CMD As New SqlCommand
        CMD.Connection = CN
        ' The transaction must be attached when the connection already has one pending, because
        ' SqlClient refuses to execute a command on such a connection unless its Transaction is
        ' set.
        If pTrans IsNot Nothing Then
            CMD.Transaction = pTrans
        End If
        CMD.CommandText = " DELETE FROM Torlafen_User" & _
                          " WHERE " & _
                          " UserID=@UserID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@UserID", SqlDbType.Decimal) : prm.Value = UserID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Only a connection created here is closed; closing a borrowed one would end the
            ' caller's transaction before it could commit.
            If pCN Is Nothing Then
                CN.Close()
                CN.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Removes a user together with its user-role rows in one transaction on a fresh connection:
    ''' the role links go first, then the user row, and Commit runs only after both succeed.
    ''' </summary>
    Public Shared Sub DeleteSqlAppUserTrans(ByVal UserID As Int64)
        Dim cn As SqlConnection = GetNewConnection()
        Dim trn As SqlTransaction = cn.BeginTransaction

        Try
            DeleteSqlUserRoleForUser(UserID, cn, trn)
            DeleteSqlAppUser(UserID, cn, trn)
            trn.Commit()
        Catch ex As Exception
            ' A failure in either delete rolls back both, so the user and its role rows are
            ' removed together or not at all; the exception is then rethrown to the caller.
            trn.Rollback()
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Removes an application in three steps on one transaction: user-role rows for the
    ''' application, then its Torlafen_Role rows, then the Torlafen_App row. A failure in any step
    ''' rolls back all three.
    ''' </summary>
    Public Shared Sub DeleteSqlApplicationTrans(ByVal AppID As Int64)
        Dim cn As SqlConnection = GetNewConnection()
        Dim trn As SqlTransaction = cn.BeginTransaction

        Try
            DeleteSqlUserRoleForApplication(AppID, cn, trn)
            DeleteSqlRoleForApplication(AppID, cn, trn)
            DeleteSqlApplication(AppID, cn, trn)
            trn.Commit()
        Catch ex As Exception
            trn.Rollback()
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an application whose AppID is chosen by the caller and sent explicitly, so no
    ''' identity is read back; the return value is simply e.AppID, and a failed insert propagates
    ''' instead of returning.
    ''' </summary>
    Public Shared Function AddSqlApplication(ByVal e As Application) As Int64
        Dim id As Int64 = -1
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "INSERT INTO Torlafen_App " & _
                          "(AppID , AppName , AppText , AppVer , AppDate , IsActive ) VALUES " & _
                          "(@AppID ,@AppName ,@AppText ,@AppVer ,@AppDate ,@IsActive )"
        Dim prm As SqlParameter

        prm = New SqlParameter("@AppID", SqlDbType.Decimal) : prm.Value = e.AppID : CMD.Parameters.Add(prm)
        ' An explicit Size makes SqlClient send at most that many characters, so for example a
        ' 60-character AppName goes out as its first 50.
        prm = New SqlParameter("@AppName", SqlDbType.NVarChar, 50) : prm.Value = "" & e.AppName : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppText", SqlDbType.NVarChar, 10000) : prm.Value = "" & e.AppText : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppVer", SqlDbType.NVarChar, 20) : prm.Value = "" & e.AppVer : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppDate", SqlDbType.DateTime)
        ' A Nothing AppDate is sent as DBNull so the column stores NULL.
        If e.AppDate Is Nothing Then prm.Value = DBNull.Value Else prm.Value = e.AppDate
        CMD.Parameters.Add(prm)
        prm = New SqlParameter("@IsActive", SqlDbType.Bit)
        ' True maps to 1 and False to 0 for the Bit column.
        prm.Value = IIf(CBool(e.IsActive), 1, 0)
        CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return e.AppID
    End Function

    ''' <summary>
    ''' Overwrites every editable column of the Torlafen_App row using the same conversions as
    ''' AddSqlApplication; AppID only locates the row and cannot be changed here.
    ''' </summary>
    Public Shared Sub UpdateSqlApplication(ByVal e As Application)
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "UPDATE Torlafen_App SET " & _
                          " AppName=@AppName, AppText=@AppText, AppVer=@AppVer, AppDate=@AppDate, IsActive=@IsActive" & _
                          " WHERE " & _
                          " AppID=@AppID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@AppName", SqlDbType.NVarChar, 50) : prm.Value = "" & e.AppName : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppText", SqlDbType.NVarChar, 10000) : prm.Value = "" & e.AppText : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppVer", SqlDbType.NVarChar, 20) : prm.Value = "" & e.AppVer : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppDate", SqlDbType.DateTime)
        If e.AppDate Is Nothing Then prm.Value = DBNull.Value Else prm.Value = e.AppDate
        CMD.Parameters.Add(prm)
        prm = New SqlParameter("@IsActive", SqlDbType.Bit) : prm.Value = IIf(CBool(e.IsActive), 1, 0) : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppID", SqlDbType.Decimal) : prm.Value = e.AppID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the Torlafen_App row; DeleteSqlApplicationTrans runs it last, after the rows
    ''' tied to that application.
    ''' </summary>
    Public Shared Sub DeleteSqlApplication(ByVal AppID As Int64, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim CN As SqlConnection
        If pCN Is Nothing Then
            CN = GetNewConnection()
        Else
            CN = pCN
        End If
        Dim CMD As New SqlCommand
        CMD.Connection = CN
        If pTrans IsNot Nothing Then
            CMD.Transaction = pTrans
        End If
        CMD.CommandText = " DELETE FROM Torlafen_App" & _
                          " WHERE " & _
                          " AppID=@AppID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@AppID", SqlDbType.Decimal) : prm.Value = AppID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' A borrowed connection stays open so the caller's transaction can still commit or
            ' roll back.
            If pCN Is Nothing Then
                CN.Close()
                CN.Dispose()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Inserts one record to Torlafen_Role according to a Role object
    ''' </summary>
    ''' <param name="e">Role object</param>
    ''' <returns>the RoleID inserted</returns>
    Public Shared Function AddSqlRole(ByVal e As Role) As Int64
        ' The -1 start value is not returned on a failed insert, because the exception is rethrown
        ' before Return is reached.
        Dim id As Int64 = -1
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        ' RoleID is not in the column list; the database assigns it and LastIdentity reads it
        ' back.
        CMD.CommandText = "INSERT INTO Torlafen_Role " & _
                          "(RoleDescr , AppID ) VALUES " & _
                          "(@RoleDescr ,@AppID )"
        Dim prm As SqlParameter

        prm = New SqlParameter("@RoleDescr", SqlDbType.NVarChar, 50) : prm.Value = "" & e.RoleDescr : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppID", SqlDbType.Decimal) : prm.Value = e.AppID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
            ' LastIdentity runs inside Try on the insert's own connection, before Finally closes
            ' it; moving it after the Try would hand it a closed, disposed connection.
            id = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return id
    End Function

    ''' <summary>
    ''' Changing AppID on the object moves the role to another application, with RoleID as the row
    ''' key.
    ''' </summary>
    Public Shared Sub UpdateSqlRole(ByVal e As Role)
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "UPDATE Torlafen_Role SET " & _
                          " RoleDescr=@RoleDescr, AppID=@AppID" & _
                          " WHERE " & _
                          " RoleID=@RoleID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@RoleDescr", SqlDbType.NVarChar, 50) : prm.Value = "" & e.RoleDescr : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@AppID", SqlDbType.Decimal) : prm.Value = e.AppID : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@RoleID", SqlDbType.Decimal) : prm.Value = e.RoleID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a role in three statements that reuse one command: rights rows for the role, then
    ''' user-role links, then the role row itself. Without a transaction each statement commits on
    ''' its own, so a failure in a later one leaves earlier deletes in place. DeleteSqlRoleTrans
    ''' supplies the transaction that makes them all-or-nothing.
    ''' </summary>
    Public Shared Sub DeleteSqlRole(ByVal RoleID As Int64, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim CN As SqlConnection
        If pCN Is Nothing Then
            CN = GetNewConnection()
        Else
            CN = pCN
        End If
        Dim CMD As New SqlCommand
        CMD.Connection = CN
        If pTrans IsNot Nothing Then
            CMD.Transaction = pTrans
        End If
        Try
            ' Clearing before each statement is needed because the next step adds a fresh @RoleID;
            ' keeping the old one would give the command two parameters with the same name.
            CMD.Parameters.Clear()
            CMD.CommandText = " DELETE FROM Torlafen_UserRight" & _
                 " WHERE " & _
                 " RoleID=@RoleID"
            Dim prm1 As SqlParameter
            prm1 = New SqlParameter("@RoleID", SqlDbType.Decimal) : prm1.Value = RoleID : CMD.Parameters.Add(prm1)
            CMD.ExecuteNonQuery()

            CMD.Parameters.Clear()
            CMD.CommandText = " DELETE FROM Torlafen_UserRole" & _
                 " WHERE " & _
                 " RoleID=@RoleID"
            Dim prm2 As SqlParameter
            prm2 = New SqlParameter("@RoleID", SqlDbType.Decimal) : prm2.Value = RoleID : CMD.Parameters.Add(prm2)
            CMD.ExecuteNonQuery()

            CMD.Parameters.Clear()
            CMD.CommandText = " DELETE FROM Torlafen_Role " & _
                                "WHERE " & _
                                " RoleID=@RoleID"
            Dim prm As SqlParameter
            prm = New SqlParameter("@RoleID", SqlDbType.Decimal) : prm.Value = RoleID : CMD.Parameters.Add(prm)
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If pCN Is Nothing Then
                CN.Close()
                CN.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens a connection and transaction solely to run DeleteSqlRole's three deletes atomically,
    ''' committing once and rolling back on any exception.
    ''' </summary>
    Public Shared Sub DeleteSqlRoleTrans(ByVal RoleID As Int64)
        Dim cn As SqlConnection = GetNewConnection()
        Dim trn As SqlTransaction = cn.BeginTransaction

        Try
            DeleteSqlRole(RoleID, cn, trn)
            trn.Commit()
        Catch ex As Exception
            trn.Rollback()
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes every Torlafen_Role row for the application in one statement without touching rows
    ''' that point at those roles; DeleteSqlApplicationTrans runs the user-role deletion before
    ''' this.
    ''' </summary>
    Public Shared Sub DeleteSqlRoleForApplication(ByVal AppID As Int64, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim CN As SqlConnection
        If pCN Is Nothing Then
            CN = GetNewConnection()
        Else
            CN = pCN
        End If
        Dim CMD As New SqlCommand
        CMD.Connection = CN
        If pTrans IsNot Nothing Then
            CMD.Transaction = pTrans
        End If
        CMD.CommandText = " DELETE FROM Torlafen_Role" & _
                          " WHERE " & _
                          " AppID=@AppID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@AppID", SqlDbType.Decimal) : prm.Value = AppID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If pCN Is Nothing Then
                CN.Close()
                CN.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one street-address row and returns the key read by LastIdentity on the same
    ''' connection; all six fields are sent as VarChar, with Nothing turned into an empty string.
    ''' </summary>
    Public Shared Function AddSqlTorlafen_EltaAddress(ByVal e As AddrRoad) As Int64
        Dim id As Int64 = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "INSERT INTO Torlafen_EltaAddress " & _
                          "(street, no, zip, area, nomos, perif) VALUES " & _
                          "(@street, @no, @zip, @area, @nomos, @perif)"
        Dim prm As SqlParameter
        prm = New SqlParameter("@street", SqlDbType.VarChar) : prm.Value = "" & e.street : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@no", SqlDbType.VarChar) : prm.Value = "" & e.no : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@zip", SqlDbType.VarChar) : prm.Value = "" & e.zip : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@area", SqlDbType.VarChar) : prm.Value = "" & e.area : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@nomos", SqlDbType.VarChar) : prm.Value = "" & e.nomos : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@perif", SqlDbType.VarChar) : prm.Value = "" & e.perif : CMD.Parameters.Add(prm)

        Try
            CMD.ExecuteNonQuery()
            id = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return id
    End Function
    Public Shared Sub UpdateSqlTorlafen_EltaAddress(ByVal e As AddrRoad)
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "UPDATE Torlafen_EltaAddress SET" & _
                 " street=@street, no=@no, zip=@zip, area=@area, nomos=@nomos, perif=@perif" & _
                 " where Addr_ID=@Addr_ID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@street", SqlDbType.VarChar) : prm.Value = "" & e.street : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@no", SqlDbType.VarChar) : prm.Value = "" & e.no : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@zip", SqlDbType.VarChar) : prm.Value = "" & e.zip : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@area", SqlDbType.VarChar) : prm.Value = "" & e.area : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@nomos", SqlDbType.VarChar) : prm.Value = "" & e.nomos : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@perif", SqlDbType.VarChar) : prm.Value = "" & e.perif : CMD.Parameters.Add(prm)
        ' A Nothing Addr_ID becomes NULL, and under default ANSI null handling Addr_ID=NULL
        ' matches no row, so such an update changes nothing and raises no error.
        prm = New SqlParameter("@Addr_ID", SqlDbType.Decimal)
        If e.Addr_ID Is Nothing Then prm.Value = DBNull.Value Else prm.Value = e.Addr_ID
        CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes by key on its own connection; it takes no connection or transaction, so unlike the
    ''' user, application and role deletes it cannot join a caller's transaction.
    ''' </summary>
    Public Shared Sub DeleteSqlTorlafen_EltaAddress(ByVal Addr_ID As Int64)
        Dim cn As SqlConnection = GetNewConnection()
        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = _
                 "DELETE FROM Torlafen_EltaAddress WHERE Addr_ID=@Addr_ID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@Addr_ID", SqlDbType.Decimal) : prm.Value = Addr_ID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one entry into the lookup table named by Tables_Var.ListYpikoot and returns its
    ''' generated key from LastIdentity.
    ''' </summary>
    Public Shared Function AddSqlYpikootita(ByVal e As Ypikootita) As Int64
        Dim id As Int64 = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim CMD As New SqlCommand
        CMD.Connection = cn
        ' The table and column names are joined into the SQL text, so they must be valid
        ' identifiers; only the description value travels as a parameter.
        CMD.CommandText = "INSERT INTO " & Tables_Var.ListYpikoot & _
                          " (" & Tables_Var.YpikDescr & ") VALUES " & _
                          "(@YpikDescr)"
        Dim prm As SqlParameter

        prm = New SqlParameter("@YpikDescr", SqlDbType.NVarChar, 50) : prm.Value = "" & e.YpikDescr : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
            id = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return id
    End Function

    Public Shared Sub UpdateSqlYpikootita(ByVal e As Ypikootita)
        Dim cn As SqlConnection = GetNewConnection()

        Dim CMD As New SqlCommand
        CMD.Connection = cn
        ' The WHERE column comes from Tables_Var.YpikID, and the @YpikID parameter supplies the
        ' key of the entry whose description is replaced.
        CMD.CommandText = "UPDATE " & Tables_Var.ListYpikoot & " SET " & _
                          Tables_Var.YpikDescr & "=@YpikDescr" & _
                          " WHERE " & _
                          Tables_Var.YpikID & "=@YpikID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@YpikDescr", SqlDbType.NVarChar, 50) : prm.Value = "" & e.YpikDescr : CMD.Parameters.Add(prm)
        prm = New SqlParameter("@YpikID", SqlDbType.Decimal) : prm.Value = e.YpikID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes one lookup entry by key on a dedicated connection; a key with no row deletes nothing
    ''' and raises no error.
    ''' </summary>
    Public Shared Sub DeleteSqlYpikootita(ByVal YpikID As Int64)
        Dim cn As SqlConnection = GetNewConnection()
        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "DELETE FROM " & Tables_Var.ListYpikoot & _
                          " WHERE " & _
                          Tables_Var.YpikID & "=@YpikID"
        Dim prm As SqlParameter
        prm = New SqlParameter("@YpikID", SqlDbType.Decimal) : prm.Value = YpikID : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one entry into the lookup list named by Tables_Var.ListJobs with the same pattern as
    ''' AddSqlYpikootita, returning the generated key.
    ''' </summary>
    Public Shared Function AddSqlEpaggelma(ByVal e As Epaggelma) As Int64
        Dim id As Int64 = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim CMD As New SqlCommand
        CMD.Connection = cn
        CMD.CommandText = "INSERT INTO " & Tables_Var.ListJobs & _
                          " (" & Tables_Var.JobDescr & ") VALUES " & _
                          "(@EpagDescr)"
        Dim prm As SqlParameter

        ' The parameter is named @EpagDescr while the column comes from Tables_Var.JobDescr; only
        ' the parameter name has to match the placeholder in the command text.
        prm = New SqlParameter("@EpagDescr", SqlDbType.NVarChar, 50) : prm.Value = "" & e.EpagDescr : CMD.Parameters.Add(prm)
        Try
            CMD.ExecuteNonQuery()
            ' The new key is read while the insert's connection is still open, before Finally
            ' closes it.
            id = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return id
    End Function

End Class
