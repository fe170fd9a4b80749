' Inserts, updates and deletes rows in two surname tables, Torlafen_M_Surname and
' Torlafen_F_Surname, with one method of each kind per table. Every method gets its own connection
' from Globals.GetNewConnection, builds a parameterized command and runs it once. It then closes
' and disposes the connection in a Finally block, so no connection outlives a call. No Open call
' appears here, so the methods rely on that helper returning an open connection. The insert
' methods read the new key through Globals.LastIdentity on the same connection before it is
' closed.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class DataProviderSql

    ''' <summary>
    ''' Returns the key of the inserted row; the -1 start value does not reach the caller on
    ''' failure, because the exception is rethrown instead.
    ''' </summary>
    Public Shared Function AddSqlSurname(ByVal e As Surnames) As Long
        Dim lcmd As SqlCommand
        Dim lcnn As SqlConnection
        Dim newId As Long = -1
        lcnn = Globals.GetNewConnection()
        lcmd = New SqlCommand
        lcmd.Connection = lcnn
        lcmd.CommandText = "INSERT INTO Torlafen_M_Surname" & _
            " (SurnameDescr)" & _
            " VALUES (@SurnameDescr)"
        Dim par As SqlParameter = New SqlParameter("@SurnameDescr", SqlDbType.NVarChar)
        ' Concatenating with an empty string turns a Nothing description into "", so the column
        ' receives an empty string rather than NULL and the parameter is never left without a
        ' value.
        par.Value = "" & e.SurnameDescr
        lcmd.Parameters.Add(par)
        Try
            lcmd.ExecuteNonQuery()
            ' LastIdentity takes the connection that ran the insert, so this call must come before
            ' the Finally block closes lcnn.
            newId = Globals.LastIdentity(lcnn)
        Catch ex As Exception
            Throw ex
        Finally
            lcnn.Close()
            lcnn.Dispose()
        End Try
        Return newId
    End Function

    Public Shared Sub UpdateSqlSurname(ByVal e As Surnames)
        Dim lcmd As SqlCommand
        Dim lcnn As SqlConnection
        lcnn = Globals.GetNewConnection()
        lcmd = New SqlCommand
        lcmd.Connection = lcnn
        lcmd.CommandText = "UPDATE Torlafen_M_Surname" & _
            " SET  SurnameDescr=@SurnameDescr" & _
            " WHERE SurnameID=@SurnameID"
        Dim par As SqlParameter = New SqlParameter("@SurnameDescr", SqlDbType.NVarChar)
        ' The same Nothing-to-empty-string rule as in AddSqlSurname applies here.
        par.Value = "" & e.SurnameDescr
        lcmd.Parameters.Add(par)
        ' The Long key is sent as a Decimal parameter; a key that matches no row updates zero rows
        ' and raises no error here.
        par = New SqlParameter("@SurnameID", SqlDbType.Decimal)
        par.Value = e.SurnameID
        lcmd.Parameters.Add(par)
        Try
            lcmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            lcnn.Close()
            lcnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deleting an ID that does not exist affects no rows and returns without error.
    ''' </summary>
    Public Shared Sub DeleteSqlSurname(ByVal SurnameID As Long)
        Dim lcmd As SqlCommand
        Dim lcnn As SqlConnection
        lcnn = Globals.GetNewConnection()
        lcmd = New SqlCommand
        lcmd.Connection = lcnn
        lcmd.CommandText = " DELETE FROM Torlafen_M_Surname WHERE SurnameID=@SurnameID"
        Dim par As SqlParameter = New SqlParameter("@SurnameID", SqlDbType.Decimal)
        par.Value = SurnameID
        lcmd.Parameters.Add(par)
        Try
            lcmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            lcnn.Close()
            lcnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as AddSqlSurname but targets Torlafen_F_Surname, returning the new
    ''' key read through LastIdentity.
    ''' </summary>
    Public Shared Function AddSqlF_Surname(ByVal e As F_Surname) As Long
        Dim lcmd As SqlCommand
        Dim lcnn As SqlConnection
        Dim newId As Long = -1
        lcnn = Globals.GetNewConnection()
        lcmd = New SqlCommand
        lcmd.Connection = lcnn
        lcmd.CommandText = "INSERT INTO Torlafen_F_Surname" & _
            " (SurnameDescr)" & _
            " VALUES (@SurnameDescr)"
        Dim par As SqlParameter = New SqlParameter("@SurnameDescr", SqlDbType.NVarChar)
        par.Value = "" & e.SurnameDescr
        lcmd.Parameters.Add(par)
        Try
            lcmd.ExecuteNonQuery()
            ' This call takes lcnn too, so it must also run before the connection is closed.
            newId = Globals.LastIdentity(lcnn)
        Catch ex As Exception
            Throw ex
        Finally
            lcnn.Close()
            lcnn.Dispose()
        End Try
        Return newId
    End Function

    ''' <summary>
    ''' Mirrors UpdateSqlSurname for Torlafen_F_Surname; an unmatched SurnameID changes nothing and
    ''' raises no error.
    ''' </summary>
    Public Shared Sub UpdateSqlF_Surname(ByVal e As F_Surname)
        Dim lcmd As SqlCommand
        Dim lcnn As SqlConnection
        lcnn = Globals.GetNewConnection()
        lcmd = New SqlCommand
        lcmd.Connection = lcnn
        lcmd.CommandText = "UPDATE Torlafen_F_Surname" & _
            " SET SurnameDescr=@SurnameDescr" & _
            " WHERE SurnameID=@SurnameID"
        Dim par As SqlParameter = New SqlParameter("@SurnameDescr", SqlDbType.NVarChar)
        par.Value = "" & e.SurnameDescr
        lcmd.Parameters.Add(par)
        par = New SqlParameter("@SurnameID", SqlDbType.Decimal)
        par.Value = e.SurnameID
        lcmd.Parameters.Add(par)
        Try
            lcmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            lcnn.Close()
            lcnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors DeleteSqlSurname for Torlafen_F_Surname; an unknown ID deletes nothing and raises no
    ''' error.
    ''' </summary>
    Public Shared Sub DeleteSqlF_Surname(ByVal SurnameID As Long)
        Dim lcmd As SqlCommand
        Dim lcnn As SqlConnection
        lcnn = Globals.GetNewConnection()
        lcmd = New SqlCommand
        lcmd.Connection = lcnn
        lcmd.CommandText = " DELETE FROM Torlafen_F_Surname WHERE SurnameID=@SurnameID"
        Dim par As SqlParameter = New SqlParameter("@SurnameID", SqlDbType.Decimal)
        par.Value = SurnameID
        lcmd.Parameters.Add(par)
        Try
            lcmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Closing and disposing in Finally releases the connection whether the delete succeeds
            ' or throws.
            lcnn.Close()
            lcnn.Dispose()
        End Try
    End Sub

End Class
