' Writes lookup rows (Epaggelma, Thriskeuma and two name tables), actions, and the link tables
' that tie users to roles and roles to actions, with each public shared method running one
' parameterized INSERT, UPDATE or DELETE through ADO.NET. Unless a connection is passed in, a
' method gets its own from GetNewConnection, binds values as SqlParameters, runs ExecuteNonQuery
' and closes the connection in a Finally block, rethrowing any error to the caller.
' AddSqlThriskeuma and the two name Add methods read the new key with LastIdentity on that same
' connection before it closes, while AddSqlAction returns the caller's own ActionID. Delete
' methods that accept an optional connection and transaction let a caller chain several deletes
' into one unit of work, and they leave that connection open for the caller to commit and close.
Option Explicit On
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class DataProviderSql

#Region "Epaggelma"
    Public Shared Sub UpdateSqlEpaggelma(ByVal e As Epaggelma)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Table and column names come from Tables_Var and are concatenated into the SQL text; only
        ' the values travel as parameters.
        cmd.CommandText = "UPDATE " & Tables_Var.ListJobs & " SET " & Tables_Var.JobDescr & "=@EpagDescr WHERE " & Tables_Var.JobID & "=@EpagID"
        Dim p As SqlParameter
        p = New SqlParameter("@EpagDescr", SqlDbType.NVarChar, 50)
        ' Concatenating with an empty string turns a Nothing description into "", so the column
        ' receives an empty string rather than NULL. The parameter is declared NVarChar(50), so
        ' ADO.NET sends at most 50 characters: a 60-character description arrives as its first 50.
        p.Value = "" & e.EpagDescr
        cmd.Parameters.Add(p)
        p = New SqlParameter("@EpagID", SqlDbType.Decimal)
        ' An EpagID that matches no row makes the UPDATE affect zero rows, and nothing reports it
        ' because the row count is not checked.
        p.Value = e.EpagID
        cmd.Parameters.Add(p)
        Try
            ' ExecuteNonQuery needs an open connection, so this relies on GetNewConnection handing
            ' one back already opened.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Close and Dispose run whether the command succeeded or threw, so the connection is
            ' released on both paths.
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlEpaggelma(ByVal EpagID As Long)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Deletes by key only; an ID that matches no row is a silent no-op.
        cmd.CommandText = "DELETE FROM " & Tables_Var.ListJobs & " WHERE " & Tables_Var.JobID & "=@EpagID"
        Dim p As SqlParameter
        p = New SqlParameter("@EpagID", SqlDbType.Decimal)
        p.Value = EpagID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

#End Region
#Region "Thriskeuma"
    Public Shared Function AddSqlThriskeuma(ByVal e As Thriskeuma) As Long
        Dim nrows As Integer
        ' The -1 start value is only a default: any failure rethrows before the Return is reached,
        ' so a normal return carries whatever LastIdentity read.
        Dim NewID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "INSERT INTO " & Tables_Var.ListThrisk & " (" & Tables_Var.ThriskDescr & ") VALUES (@ThriskDescr)"
        Dim p As SqlParameter
        p = New SqlParameter("@ThriskDescr", SqlDbType.NVarChar, 50)
        p.Value = "" & e.ThriskDescr
        cmd.Parameters.Add(p)

        Try
            nrows = cmd.ExecuteNonQuery
            ' LastIdentity is handed the same connection that ran the insert, so this call has to
            ' come here, after the insert and before the Finally block closes cn.
            NewID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return NewID
    End Function

    Public Shared Sub UpdateSqlThriskeuma(ByVal e As Thriskeuma)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "UPDATE " & Tables_Var.ListThrisk & " SET " & Tables_Var.ThriskDescr & "=@ThriskDescr WHERE " & Tables_Var.ThriskID & "=@ThriskID"
        Dim p As SqlParameter
        p = New SqlParameter("@ThriskDescr", SqlDbType.NVarChar, 50)
        ' Same Nothing-to-empty conversion and 50-character limit as for Epaggelma descriptions.
        p.Value = "" & e.ThriskDescr
        cmd.Parameters.Add(p)
        p = New SqlParameter("@ThriskID", SqlDbType.Decimal)
        p.Value = e.ThriskID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlThriskeuma(ByVal ThriskID As Long)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Removes one Thriskeuma row by its ID; a missing ID changes nothing and raises no error.
        cmd.CommandText = "DELETE FROM " & Tables_Var.ListThrisk & " WHERE " & Tables_Var.ThriskID & "=@ThriskID"
        Dim p As SqlParameter
        p = New SqlParameter("@ThriskID", SqlDbType.Decimal)
        p.Value = ThriskID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

#End Region

#Region "UserRole"
    Public Shared Function AddSqlUserRole(ByVal e As UserRole) As Long
        Dim nrows As Integer
        Dim NewID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Table and column names are written inline here instead of coming from Tables_Var. The
        ' new row holds only the UserID and RoleID pair supplied by the caller.
        cmd.CommandText = "INSERT INTO Torlafen_UserRole(  UserID , RoleID ) VALUES (@UserID ,@RoleID )"
        Dim p As SqlParameter
        p = New SqlParameter("@UserID", SqlDbType.Decimal)
        p.Value = e.UserID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = e.RoleID
        cmd.Parameters.Add(p)

        Try
            nrows = cmd.ExecuteNonQuery
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        ' NewID is never assigned in this method, so a successful insert returns -1; the caller
        ' already holds both keys of the new row.
        Return NewID
    End Function

    Public Shared Sub UpdateSqlUserRole(ByVal e As UserRole)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "UPDATE Torlafen_UserRole SET UserID=@UserID WHERE  UserID=@UserID AND  RoleID=@RoleID"
        Dim p As SqlParameter
        p = New SqlParameter("@UserID", SqlDbType.Decimal)
        p.Value = e.UserID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = e.RoleID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlUserRole(ByVal UserID As Long, ByVal RoleID As Long, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim cn As SqlConnection
        ' When the caller passes pCN, the command runs on it and the Finally block leaves it open;
        ' the caller owns that connection and any transaction on it.
        If pCN Is Nothing Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' pTrans must belong to cn. SqlCommand refuses a transaction from another connection, and
        ' on a connection with a pending transaction it also refuses to run without one.
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        End If
        cmd.Connection = cn
        ' Removes the single assignment identified by the user and role pair.
        cmd.CommandText = " DELETE FROM Torlafen_UserRole WHERE  UserID=@UserID AND  RoleID=@RoleID"
        Dim p As SqlParameter
        p = New SqlParameter("@UserID", SqlDbType.Decimal)
        p.Value = UserID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = RoleID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Only a connection created in this method is closed, so several deletes can share one
            ' caller connection and transaction before the caller commits.
            If pCN Is Nothing Then
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub

    Public Shared Sub DeleteSqlUserRoleForUser(ByVal UserID As Long, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim cn As SqlConnection
        If pCN Is Nothing Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        End If
        ' Removes every role assignment of the user in one statement: a user holding roles 3 and 7
        ' loses both rows. Zero matching rows is not an error.
        cmd.CommandText = " DELETE FROM Torlafen_UserRole WHERE  UserID=@UserID"
        Dim p As SqlParameter
        p = New SqlParameter("@UserID", SqlDbType.Decimal)
        p.Value = UserID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If pCN Is Nothing Then
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub
    Public Shared Sub DeleteSqlUserRoleForApplication(ByVal AppID As Long, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim cn As SqlConnection
        If pCN Is Nothing Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        End If
        ' Removes the assignments of every role whose AppID matches, but leaves the roles
        ' themselves in place. The subquery finds those roles through Torlafen_Role. Within
        ' one transaction this has to run before the application's roles are deleted, or it
        ' would match nothing.
        cmd.CommandText = " DELETE FROM Torlafen_UserRole " & _
            "WHERE  RoleID IN (SELECT RoleID FROM Torlafen_Role WHERE AppID=@AppID)"
        Dim p As SqlParameter
        p = New SqlParameter("@AppID", SqlDbType.Decimal)
        p.Value = AppID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If pCN Is Nothing Then
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub
#End Region

#Region "Action"
    Public Shared Function AddSqlAction(ByVal e As Action) As Long
        Dim nrows As Integer
        Dim NewID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Unlike the Thriskeuma and name inserts, the key is supplied by the caller, so no
        ' LastIdentity read follows the insert.
        cmd.CommandText = "INSERT INTO Torlafen_Action (ActionID, ActionDescr , AppID , ActionDateIn) VALUES (@ActionID, @ActionDescr ,@AppID ,@ActionDateIn )"
        Dim p As SqlParameter
        p = New SqlParameter("@ActionID", SqlDbType.Decimal)
        p.Value = e.ActionID
        cmd.Parameters.Add(p)
        ' Action descriptions are cut at 250 characters by the parameter size; Nothing becomes an
        ' empty string as elsewhere.
        p = New SqlParameter("@ActionDescr", SqlDbType.NVarChar, 250)
        p.Value = "" & e.ActionDescr
        cmd.Parameters.Add(p)
        p = New SqlParameter("@AppID", SqlDbType.Decimal)
        p.Value = e.AppID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@ActionDateIn", SqlDbType.DateTime)
        ' A missing date is sent as DBNull.Value so the column stores NULL; a parameter whose
        ' Value is Nothing would instead be treated by SqlClient as not supplied.
        If e.ActionDateIn Is Nothing Then p.Value = DBNull.Value Else p.Value = e.ActionDateIn
        cmd.Parameters.Add(p)

        Try
            nrows = cmd.ExecuteNonQuery
            ' Returns the caller's ActionID converted to Long, and only once the insert has
            ' succeeded.
            NewID = CLng(e.ActionID)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return NewID
    End Function

    Public Shared Sub UpdateSqlAction(ByVal e As Action)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' ActionID is the key and stays unchanged; every other column is overwritten, so an object
        ' without a date sets ActionDateIn back to NULL.
        cmd.CommandText = "UPDATE Torlafen_Action SET  ActionDescr=@ActionDescr, AppID=@AppID, ActionDateIn=@ActionDateIn WHERE  ActionID=@ActionID"
        Dim p As SqlParameter
        p = New SqlParameter("@ActionDescr", SqlDbType.NVarChar, 250)
        p.Value = "" & e.ActionDescr
        cmd.Parameters.Add(p)
        p = New SqlParameter("@AppID", SqlDbType.Decimal)
        p.Value = e.AppID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@ActionDateIn", SqlDbType.DateTime)
        If e.ActionDateIn Is Nothing Then p.Value = DBNull.Value Else p.Value = e.ActionDateIn
        cmd.Parameters.Add(p)
        ' SqlClient matches parameters by name, so adding @ActionID last does not have to follow
        ' its position in the SQL.
        p = New SqlParameter("@ActionID", SqlDbType.Decimal)
        p.Value = e.ActionID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlAction(ByVal ActionID As Long, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim cn As SqlConnection
        If pCN Is Nothing Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        End If
        ' Deletes only the Torlafen_Action row; rows in Torlafen_UserRight that name this ActionID
        ' are left for other calls to remove.
        cmd.CommandText = " DELETE FROM Torlafen_Action WHERE  ActionID=@ActionID"
        Dim p As SqlParameter
        p = New SqlParameter("@ActionID", SqlDbType.Decimal)
        p.Value = ActionID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If pCN Is Nothing Then
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "UserRight"
    Public Shared Function AddSqlUserRight(ByVal e As UserRight) As Long
        Dim nrows As Integer
        Dim NewID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Links a role to an action. Like AddSqlUserRole it reads no key back and returns -1; the
        ' row is found again by its RoleID and ActionID pair, as DeleteSqlUserRight does.
        cmd.CommandText = "INSERT INTO Torlafen_UserRight (RoleID , ActionID ) VALUES (@RoleID ,@ActionID )"
        Dim p As SqlParameter
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = e.RoleID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@ActionID", SqlDbType.Decimal)
        p.Value = e.ActionID
        cmd.Parameters.Add(p)

        Try
            nrows = cmd.ExecuteNonQuery
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return NewID
    End Function

    Public Shared Sub UpdateSqlUserRight(ByVal e As UserRight)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "UPDATE Torlafen_UserRight SET RoleID=@RoleID WHERE  RoleID=@RoleID AND  ActionID=@ActionID"
        Dim p As SqlParameter
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = e.RoleID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@ActionID", SqlDbType.Decimal)
        p.Value = e.ActionID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlUserRight(ByVal RoleID As Long, _
                                         ByVal ActionID As Long, _
                                         Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim cn As SqlConnection
        If pCN Is Nothing Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        End If
        ' Removes one role-to-action link; the role and the action rows themselves are not
        ' touched.
        cmd.CommandText = " DELETE FROM Torlafen_UserRight WHERE  RoleID=@RoleID AND  ActionID=@ActionID"
        Dim p As SqlParameter
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = RoleID
        cmd.Parameters.Add(p)
        p = New SqlParameter("@ActionID", SqlDbType.Decimal)
        p.Value = ActionID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Same ownership rule as the other optional-connection deletes: a caller-supplied
            ' connection is left open.
            If pCN Is Nothing Then
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub

    Public Shared Sub DeleteSqlUserRightForRole(ByVal pRoleID As Long, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim cn As SqlConnection
        If pCN Is Nothing Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        End If
        ' Clears every action granted to the role in one statement; with pCN and pTrans it can run
        ' in the same transaction as the rest of a role's cleanup.
        cmd.CommandText = " DELETE FROM Torlafen_UserRight WHERE  RoleID=@RoleID"
        Dim p As SqlParameter
        p = New SqlParameter("@RoleID", SqlDbType.Decimal)
        p.Value = pRoleID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If pCN Is Nothing Then
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "M_Name"
    ''' <summary>
    ''' Inserts one name into Torlafen_M_Name and returns the ID that LastIdentity reads on the
    ''' same connection.
    ''' </summary>
    Public Shared Function AddSqlName(ByVal e As Name) As Long
        Dim nrows As Integer
        Dim NewID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "INSERT INTO Torlafen_M_Name (NameDescr) VALUES (@NameDescr)"
        Dim p As SqlParameter
        ' No size is given, so SqlClient sizes the parameter from the value, and none of the 50-
        ' or 250-character limits used by the other description parameters applies.
        p = New SqlParameter("@NameDescr", SqlDbType.NVarChar)
        p.Value = "" & e.NameDescr
        cmd.Parameters.Add(p)

        Try
            nrows = cmd.ExecuteNonQuery
            NewID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return NewID
    End Function

    Public Shared Sub UpdateSqlName(ByVal e As Name)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' A NameID that matches no row leaves Torlafen_M_Name unchanged without error.
        cmd.CommandText = "UPDATE Torlafen_M_Name SET  NameDescr=@NameDescr WHERE NameID=@NameID"
        Dim p As SqlParameter
        p = New SqlParameter("@NameDescr", SqlDbType.NVarChar)
        p.Value = "" & e.NameDescr
        cmd.Parameters.Add(p)
        p = New SqlParameter("@NameID", SqlDbType.Decimal)
        p.Value = e.NameID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlName(ByVal NameID As Long)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Removes the row from Torlafen_M_Name only; a row with the same NameID in Torlafen_F_Name
        ' stays.
        cmd.CommandText = " DELETE FROM Torlafen_M_Name WHERE NameID=@NameID"
        Dim p As SqlParameter
        p = New SqlParameter("@NameID", SqlDbType.Decimal)
        p.Value = NameID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

#End Region
#Region "F_Name"
    ''' <summary>
    ''' Same steps as AddSqlName, but writes to the separate table Torlafen_F_Name. IDs from the
    ''' two tables are independent, so a NameID only means something together with its table.
    ''' </summary>
    Public Shared Function AddSqlF_Name(ByVal e As F_Name) As Long
        Dim nrows As Integer
        Dim NewID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = "INSERT INTO Torlafen_F_Name (NameDescr) VALUES (@NameDescr)"
        Dim p As SqlParameter
        p = New SqlParameter("@NameDescr", SqlDbType.NVarChar)
        p.Value = "" & e.NameDescr
        cmd.Parameters.Add(p)

        Try
            nrows = cmd.ExecuteNonQuery
            ' As in AddSqlName, the identity read has to happen on cn before the Finally block
            ' closes it.
            NewID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return NewID
    End Function

    Public Shared Sub UpdateSqlF_Name(ByVal e As F_Name)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        ' Updates Torlafen_F_Name only, so e.NameID has to be an ID from this table and not from
        ' Torlafen_M_Name.
        cmd.CommandText = "UPDATE Torlafen_F_Name SET  NameDescr=@NameDescr WHERE NameID=@NameID"
        Dim p As SqlParameter
        p = New SqlParameter("@NameDescr", SqlDbType.NVarChar)
        ' Unsized like the other name parameters, so long names are not cut by the client.
        p.Value = "" & e.NameDescr
        cmd.Parameters.Add(p)
        p = New SqlParameter("@NameID", SqlDbType.Decimal)
        p.Value = e.NameID
        cmd.Parameters.Add(p)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes from Torlafen_F_Name only. The same NameID in Torlafen_M_Name is left untouched.
    ''' </summary>
    Public Shared Sub DeleteSqlF_Name(ByVal NameID As Long)
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = " DELETE FROM Torlafen_F_Name WHERE NameID=@NameID"
        Dim p As SqlParameter
        p = New SqlParameter("@NameID", SqlDbType.Decimal)
        p.Value = NameID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

#End Region

End Class
