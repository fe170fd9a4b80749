' Deletes rows of Gardetro_SS and Gardetro_M2M_Met by SSID, and inserts, updates or deletes rows
' of Gardetro_Cemeteries. Each method takes its own connection from Globals.GetNewConnection, runs
' one parameterized command, and closes and disposes that connection in Finally, so calls share no
' state. The deletes on Gardetro_SS and Gardetro_Cemeteries run in a transaction that is committed
' on success or rolled back before the error is rethrown.
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class DataProviderSql


#Region "Builder"

    Public Shared Sub DeleteSqlGardetro_SS(ByVal SSID As Long)
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        Dim Transaction As SqlTransaction
        Transaction = oConn.BeginTransaction
        ' SqlClient rejects a command on a connection with a pending transaction unless the
        ' command is given that transaction.
        oCmd.Transaction = Transaction

        'elimino la selezione
        oCmd.CommandText = "DELETE FROM Gardetro_SS WHERE SSID=@SSID"
        Dim prmSSID As New SqlParameter("@SSID", SqlDbType.Decimal)
        prmSSID.Value = SSID
        oCmd.Parameters.Add(prmSSID)

        Try

            oCmd.ExecuteNonQuery()

            Transaction.Commit()

        Catch ex As Exception
            ' Rollback has its own Try so that a failed rollback is swallowed and the original
            ' exception is the one rethrown.
            Try
                Transaction.Rollback()
            Catch err As Exception
            End Try
            Throw ex
        Finally
            oConn.Close()
            oConn.Dispose()
        End Try
    End Sub

    Public Shared Sub DeleteSqlSSAllMet(ByVal ID As String)
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn

        oCmd.CommandText = "DELETE FROM Gardetro_M2M_Met WHERE SSID=@ID"
        Dim prmID As New SqlParameter("@ID", SqlDbType.Decimal)
        ' Concatenating with "" turns a Nothing ID into an empty string, and the provider converts
        ' the string to decimal when the command runs.
        prmID.Value = "" & ID
        oCmd.Parameters.Add(prmID)

        Try

            oCmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw ex
        Finally
            oConn.Close()
            oConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Insert a Gardetro_Cemeteries
    ''' </summary>
    Public Shared Function AddSqlGardetro_Cemeteries(ByVal e As Table_TwoFields) As Long
        ' A failed insert or identity read is rethrown, so -1 is never returned for a failure.
        Dim ID As Long = -1
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "INSERT INTO Gardetro_Cemeteries (C_Descr) VALUES (@pDescr)"
        Dim prmDescr As New SqlParameter("@pDescr", SqlDbType.NVarChar)
        prmDescr.Value = "" & e.T_Descr
        oCmd.Parameters.Add(prmDescr)
        Try
            oCmd.ExecuteNonQuery()
            ' LastIdentity gets the connection that ran the insert, and it is called before
            ' Finally closes that connection.
            ID = Globals.LastIdentity(oConn)
        Catch ex As Exception
            Throw ex
        Finally
            oConn.Close()
            oConn.Dispose()
        End Try
        Return ID
    End Function

    ''' <summary>
    ''' Update a record of Gardetro_Cemeteries
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_Cemeteries(ByVal e As Table_TwoFields)
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "UPDATE Gardetro_Cemeteries SET C_Descr=@pDescr WHERE C_ID=@pID"
        Dim prmDescr As New SqlParameter("@pDescr", SqlDbType.NVarChar)
        prmDescr.Value = "" & e.T_Descr
        oCmd.Parameters.Add(prmDescr)
        ' Reusing the variable leaves the @pDescr parameter already added in place, so the command
        ' carries both @pDescr and @pID.
        prmDescr = New SqlParameter("@pID", SqlDbType.Decimal)
        prmDescr.Value = e.T_ID
        oCmd.Parameters.Add(prmDescr)
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            oConn.Close()
            oConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Delete a record of Gardetro_Cemeteries
    ''' </summary>
    Public Shared Sub DeleteSqlGardetro_Cemeteries(ByVal pID As String)
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Dim oCmd As New SqlCommand
        oCmd.Connection = oConn
        Dim Transaction As SqlTransaction
        Transaction = oConn.BeginTransaction
        oCmd.Transaction = Transaction
        oCmd.CommandText = "DELETE FROM Gardetro_Cemeteries WHERE C_ID=@pID"
        Dim prmID As New SqlParameter("@pID", SqlDbType.Decimal)
        prmID.Value = pID
        oCmd.Parameters.Add(prmID)
        Try
            oCmd.ExecuteNonQuery()
            Transaction.Commit()
        Catch ex As Exception
            Try
                Transaction.Rollback()
            Catch err As Exception
            End Try
            Throw ex
        Finally
            oConn.Close()
            oConn.Dispose()
            ' The transaction is disposed after the connection is closed, once it has been
            ' committed or rolled back.
            Transaction.Dispose()
        End Try
    End Sub

#End Region


End Class
