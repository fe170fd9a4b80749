Option Strict Off
Partial Public Class DataProviderSql

#Region " Gardetro_BookEkth (Methods & Functions) "

    ''' <summary>
    ''' Inserts one registry book entry and returns the id reported by LastIdentity. Each call uses
    ''' its own connection from GetNewConnection and closes it, so separate calls are not grouped in
    ''' one transaction.
    ''' </summary>
    Public Shared Function AddSqlGardetro_BookEkth(ByVal e As SelroTo.Objects.Gardetro_BookEkth) As Long
        ' One SqlCommand and one SqlParameter variable serve the whole method. Each parameter is
        ' created, given its value and added to the command before the variable is pointed at the
        ' next column's new parameter.
        Dim cmd As SqlClient.SqlCommand
        Dim param As SqlClient.SqlParameter
        ' newId starts at -1, but the Catch below rethrows every exception. Return is therefore
        ' reached only after LastIdentity has assigned newId, so a caller sees -1 only if
        ' LastIdentity itself returns -1.
        Dim newId As Long = (-1)
        ' The connection belongs to this call alone. It is closed and disposed in the Finally
        ' block after the insert and the identity lookup, so it must not be stored or handed to
        ' code that runs after the method returns.
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        cmd = New SqlClient.SqlCommand()
        ' The command only takes the connection here. No SQL runs until ExecuteNonQuery inside the
        ' Try block, so building the parameters touches the database for no column.
        cmd.Connection = conn
        ' SqlClient binds parameters by name, so every @ placeholder here needs a parameter added
        ' below with exactly that name. The order of the Add calls does not matter.
        cmd.CommandText = "INSERT INTO Gardetro_BookEkth (B.Gardetro_EkthEtos, B.Gardetro_EkthTomos, B.Gardetro_EkthArTomos, B.ID_OTADD_ID, B.Gardetro_EkthDate, B.Gardetro_EkthEgegram_F, B.Gardetro_EkthEgegram_L, B.Gardetro_EkthDescr, B.Gardetro_EkthSxolia, B.Gardetro_EkthKatigID, B.Gardetro_EkthDilEtos, B.Gardetro_EkthDilDate, B.Gardetro_EkthDilTime, B.Gardetro_LixiarxosID, B.Gardetro_EkthDilNumber, B.Gardetro_EkthDilousFylo, B.Gardetro_EkthDilousEpon, B.Gardetro_EkthDilousOnoma, B.Gardetro_EkthDilousJobID, B.Gardetro_EkthDilousADT, B.Gardetro_EkthDilousArxiADT, B.Gardetro_EkthDilousAge, B.Gardetro_EkthDilousAddress, B.Gardetro_EkthDilousOTAID, B.Gardetro_EkthDilousDDID, B.Gardetro_EkthDilousOta_Pre) VALUES (@Gardetro_EkthEtos, @Gardetro_EkthTomos, @Gardetro_EkthArTomos, @ID_OTADD_ID, @Gardetro_EkthDate, @Gardetro_EkthEgegram_F, @Gardetro_EkthEgegram_L, @Gardetro_EkthDescr, @Gardetro_EkthSxolia, @Gardetro_EkthKatigID, @Gardetro_EkthDilEtos, @Gardetro_EkthDilDate, @Gardetro_EkthDilTime, @Gardetro_LixiarxosID, @Gardetro_EkthDilNumber, @Gardetro_EkthDilousFylo, @Gardetro_EkthDilousEpon, @Gardetro_EkthDilousOnoma, @Gardetro_EkthDilousJobID, @Gardetro_EkthDilousADT, @Gardetro_EkthDilousArxiADT, @Gardetro_EkthDilousAge, @Gardetro_EkthDilousAddress, @Gardetro_EkthDilousOTAID, @Gardetro_EkthDilousDDID, @Gardetro_EkthDilousOta_Pre)"
        param = New SqlClient.SqlParameter("@Gardetro_EkthEtos", SqlDbType.Decimal)
        ' A property that is Nothing is written as DBNull, so numeric, id and date columns store
        ' NULL for missing values, unlike the text columns.
        If e.Gardetro_EkthEtos Is Nothing Then
            param.Value = DBNull.Value
        Else
            ' Option Strict is Off, so the property's value goes into the Object-typed Value
            ' without a compile-time check. It is converted to decimal only when the command
            ' executes. For example, 12 is sent as 12.
            param.Value = e.Gardetro_EkthEtos
        End If
        ' Each column follows the same three steps: create the typed parameter, set its value
        ' (DBNull or the property), then add it to the command. Adding a parameter without setting
        ' its value would leave that placeholder unbound.
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthTomos", SqlDbType.VarChar)
        ' Concatenating with "" turns Nothing into an empty string, so text columns written by
        ' this class never receive NULL. A cleared field is stored as "".
        param.Value = "" & e.Gardetro_EkthTomos
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthArTomos", SqlDbType.Decimal)
        ' Same Nothing-to-NULL rule as the first decimal column. An entry with no value here is
        ' stored as NULL, not 0.
        If e.Gardetro_EkthArTomos Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthArTomos
        End If
        cmd.Parameters.Add(param)
        ' An Int parameter only holds values from -2147483648 to 2147483647. A larger number in
        ' this property fails when the command executes, not here.
        param = New SqlClient.SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
        If e.ID_OTADD_ID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.ID_OTADD_ID
        End If
        cmd.Parameters.Add(param)
        ' SqlDbType.DateTime only holds dates from 1753 through 9999, so an earlier date fails
        ' when the command executes.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDate", SqlDbType.DateTime)
        If e.Gardetro_EkthDate Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDate
        End If
        cmd.Parameters.Add(param)
        ' Under Option Strict Off, the & operator also turns a non-string value into its text
        ' form. A property holding 7 would be sent as "7", and Nothing is sent as "".
        param = New SqlClient.SqlParameter("@Gardetro_EkthEgegram_F", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthEgegram_F
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthEgegram_L", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthEgegram_L
        cmd.Parameters.Add(param)
        ' Text is SQL Server's large-text type. The description and the comments column use it,
        ' while the shorter fields use VarChar. Nothing still becomes "" here, not NULL.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDescr", SqlDbType.Text)
        param.Value = "" & e.Gardetro_EkthDescr
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthSxolia", SqlDbType.Text)
        param.Value = "" & e.Gardetro_EkthSxolia
        cmd.Parameters.Add(param)
        ' A category id that is Nothing becomes NULL. Any foreign-key check on this column is then
        ' left to the database, because the code never validates the id itself.
        param = New SqlClient.SqlParameter("@Gardetro_EkthKatigID", SqlDbType.Int)
        If e.Gardetro_EkthKatigID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthKatigID
        End If
        cmd.Parameters.Add(param)
        ' This decimal column follows the same rule as the first one: Nothing becomes NULL, any
        ' other value is passed through for the database to convert.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilEtos", SqlDbType.Decimal)
        If e.Gardetro_EkthDilEtos Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilEtos
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilDate", SqlDbType.DateTime)
        If e.Gardetro_EkthDilDate Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilDate
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilTime", SqlDbType.DateTime)
        ' The time is sent as a full DateTime, so whatever date part the value carries is stored
        ' with it.
        If e.Gardetro_EkthDilTime Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilTime
        End If
        cmd.Parameters.Add(param)
        ' Same Nothing-to-NULL pattern as the other Int id columns, with the same int range limit.
        param = New SqlClient.SqlParameter("@Gardetro_LixiarxosID", SqlDbType.Int)
        If e.Gardetro_LixiarxosID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_LixiarxosID
        End If
        cmd.Parameters.Add(param)
        ' This number is bound as VarChar text, not as a numeric type, so a missing value is
        ' stored as "" and leading zeros in the string are kept.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilNumber", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilNumber
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousFylo", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousFylo
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousEpon", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousEpon
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousOnoma", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousOnoma
        cmd.Parameters.Add(param)
        ' A job id of Nothing becomes NULL, so an entry can be saved before this link is known.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousJobID", SqlDbType.Int)
        If e.Gardetro_EkthDilousJobID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousJobID
        End If
        cmd.Parameters.Add(param)
        ' Both text fields below pass through the "" & concatenation, so neither can reach the
        ' table as NULL through this method.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousADT", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousADT
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousArxiADT", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousArxiADT
        cmd.Parameters.Add(param)
        ' Age is bound as Int. A value of 45 is stored as 45, and Nothing is stored as NULL rather
        ' than 0, so NULL and a real age of 0 stay distinct.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousAge", SqlDbType.Int)
        If e.Gardetro_EkthDilousAge Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousAge
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousAddress", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousAddress
        cmd.Parameters.Add(param)
        ' The last two id columns repeat the Nothing-to-NULL rule and the int range limit of the
        ' other Int parameters.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousOTAID", SqlDbType.Int)
        If e.Gardetro_EkthDilousOTAID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousOTAID
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousDDID", SqlDbType.Int)
        If e.Gardetro_EkthDilousDDID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousDDID
        End If
        cmd.Parameters.Add(param)
        ' This is the last of the 26 parameters, one for each placeholder in the VALUES list. A
        ' column added to the INSERT needs both a new placeholder and a matching Add before the
        ' Try block.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousOta_Pre", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousOta_Pre
        cmd.Parameters.Add(param)
        ' Only the database work sits inside Try. Parameter building above it runs before the
        ' Finally that closes the connection is in effect.
        Try
            ' The connection must already be open when GetNewConnection returns it, because
            ' ExecuteNonQuery throws on a closed connection.
            cmd.ExecuteNonQuery()
            ' LastIdentity gets the same connection the insert ran on, and it runs before the
            ' Finally block closes it. Moving it after the close or onto another connection would
            ' lose the new row's id.
            newId = LastIdentity(conn)
        Catch ex As Exception
            ' The exception is passed on unchanged to the caller, and the Finally block still
            ' closes the connection first. No error is swallowed and no partial id is returned.
            Throw ex
        Finally
            ' Close and Dispose run in Finally, so the connection is released whether the command
            ' succeeded or threw.
            conn.Close()
            conn.Dispose()
        End Try
        ' On success this is the value LastIdentity read on the insert's connection, converted to
        ' Long.
        Return newId
    End Function

    ''' <summary>
    ''' Overwrites every column of the entry whose Gardetro_EkthID matches, so the caller must pass a
    ''' fully filled object. Unset fields become NULL or "" rather than keeping their stored values.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_BookEkth(ByVal e As SelroTo.Objects.Gardetro_BookEkth)
        Dim cmd As SqlClient.SqlCommand
        Dim param As SqlClient.SqlParameter
        ' Like the insert, the update gets a fresh connection and releases it in Finally. It
        ' shares no transaction with an earlier AddSqlGardetro_BookEkth call.
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = conn
        ' The SET list names all 26 data columns and the WHERE clause filters on Gardetro_EkthID.
        ' A partly filled object will blank or null the columns it leaves empty.
        cmd.CommandText = "UPDATE Gardetro_BookEkth SET Gardetro_EkthEtos=@Gardetro_EkthEtos, Gardetro_EkthTomos=@Gardetro_EkthTomos, Gardetro_EkthArTomos=@Gardetro_EkthArTomos, ID_OTADD_ID=@ID_OTADD_ID, Gardetro_EkthDate=@Gardetro_EkthDate, Gardetro_EkthEgegram_F=@Gardetro_EkthEgegram_F, Gardetro_EkthEgegram_L=@Gardetro_EkthEgegram_L, Gardetro_EkthDescr=@Gardetro_EkthDescr, Gardetro_EkthSxolia=@Gardetro_EkthSxolia, Gardetro_EkthKatigID=@Gardetro_EkthKatigID, Gardetro_EkthDilEtos=@Gardetro_EkthDilEtos, Gardetro_EkthDilDate=@Gardetro_EkthDilDate, Gardetro_EkthDilTime=@Gardetro_EkthDilTime, Gardetro_LixiarxosID=@Gardetro_LixiarxosID, Gardetro_EkthDilNumber=@Gardetro_EkthDilNumber, Gardetro_EkthDilousFylo=@Gardetro_EkthDilousFylo, Gardetro_EkthDilousEpon=@Gardetro_EkthDilousEpon, Gardetro_EkthDilousOnoma=@Gardetro_EkthDilousOnoma, Gardetro_EkthDilousJobID=@Gardetro_EkthDilousJobID, Gardetro_EkthDilousADT=@Gardetro_EkthDilousADT, Gardetro_EkthDilousArxiADT=@Gardetro_EkthDilousArxiADT, Gardetro_EkthDilousAge=@Gardetro_EkthDilousAge, Gardetro_EkthDilousAddress=@Gardetro_EkthDilousAddress, Gardetro_EkthDilousOTAID=@Gardetro_EkthDilousOTAID, Gardetro_EkthDilousDDID=@Gardetro_EkthDilousDDID, Gardetro_EkthDilousOta_Pre=@Gardetro_EkthDilousOta_Pre WHERE Gardetro_EkthID=@Gardetro_EkthID"
        ' Each data column is bound exactly as in AddSqlGardetro_BookEkth: Nothing becomes DBNull
        ' for numeric, id and date columns. A change to one method's binding has to be copied to
        ' the other to keep insert and update consistent.
        param = New SqlClient.SqlParameter("@Gardetro_EkthEtos", SqlDbType.Decimal)
        If e.Gardetro_EkthEtos Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthEtos
        End If
        cmd.Parameters.Add(param)
        ' As in the insert, text columns get "" for Nothing. An update can never set a text column
        ' back to NULL.
        param = New SqlClient.SqlParameter("@Gardetro_EkthTomos", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthTomos
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthArTomos", SqlDbType.Decimal)
        If e.Gardetro_EkthArTomos Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthArTomos
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
        If e.ID_OTADD_ID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.ID_OTADD_ID
        End If
        cmd.Parameters.Add(param)
        ' The 1753 lower limit of the DateTime type applies here as well as on insert.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDate", SqlDbType.DateTime)
        If e.Gardetro_EkthDate Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDate
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthEgegram_F", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthEgegram_F
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthEgegram_L", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthEgegram_L
        cmd.Parameters.Add(param)
        ' Both Text parameters rewrite the full description and comments on every update, even if
        ' only another field changed.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDescr", SqlDbType.Text)
        param.Value = "" & e.Gardetro_EkthDescr
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthSxolia", SqlDbType.Text)
        param.Value = "" & e.Gardetro_EkthSxolia
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthKatigID", SqlDbType.Int)
        If e.Gardetro_EkthKatigID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthKatigID
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilEtos", SqlDbType.Decimal)
        If e.Gardetro_EkthDilEtos Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilEtos
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilDate", SqlDbType.DateTime)
        If e.Gardetro_EkthDilDate Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilDate
        End If
        cmd.Parameters.Add(param)
        ' The stored time again carries whatever date part the property holds.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilTime", SqlDbType.DateTime)
        If e.Gardetro_EkthDilTime Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilTime
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_LixiarxosID", SqlDbType.Int)
        If e.Gardetro_LixiarxosID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_LixiarxosID
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilNumber", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilNumber
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousFylo", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousFylo
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousEpon", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousEpon
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousOnoma", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousOnoma
        cmd.Parameters.Add(param)
        ' An update that leaves this property Nothing clears the stored job link to NULL.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousJobID", SqlDbType.Int)
        If e.Gardetro_EkthDilousJobID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousJobID
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousADT", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousADT
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousArxiADT", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousArxiADT
        cmd.Parameters.Add(param)
        ' Age follows the same rule: Nothing overwrites any stored age with NULL.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousAge", SqlDbType.Int)
        If e.Gardetro_EkthDilousAge Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousAge
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousAddress", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousAddress
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousOTAID", SqlDbType.Int)
        If e.Gardetro_EkthDilousOTAID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousOTAID
        End If
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousDDID", SqlDbType.Int)
        If e.Gardetro_EkthDilousDDID Is Nothing Then
            param.Value = DBNull.Value
        Else
            param.Value = e.Gardetro_EkthDilousDDID
        End If
        cmd.Parameters.Add(param)
        ' This is the last data column. Only the key parameter follows, and it binds the WHERE
        ' clause.
        param = New SqlClient.SqlParameter("@Gardetro_EkthDilousOta_Pre", SqlDbType.VarChar)
        param.Value = "" & e.Gardetro_EkthDilousOta_Pre
        cmd.Parameters.Add(param)
        ' The key is bound as Decimal, the same type DeleteSqlGardetro_BookEkth uses. Unlike the
        ' data columns, it gets no Nothing check, so the object must carry the id of an existing
        ' row.
        param = New SqlClient.SqlParameter("@Gardetro_EkthID", SqlDbType.Decimal)
        param.Value = e.Gardetro_EkthID
        cmd.Parameters.Add(param)
        ' The whole update is one statement, so either every listed column of the matching row
        ' changes or, on an error, none does.
        Try
            ' The affected-row count is not checked, so an id with no matching row updates nothing
            ' and raises no error.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors reach the caller after the connection is closed in Finally, as in the insert.
            Throw ex
        Finally
            ' Closing first and then disposing releases the connection on both the success and the
            ' error path.
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the entry with the given id. An id that matches no row is not an error, because the
    ''' affected-row count is ignored.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetro_BookEkth(ByVal Gardetro_EkthID As Long)
        Dim cmd As SqlClient.SqlCommand
        Dim param As SqlClient.SqlParameter
        ' Each delete opens its own connection, so several deletes made in sequence are not one
        ' unit and cannot be undone together.
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = conn
        ' Only the row whose Gardetro_EkthID equals the parameter is removed. No other table is
        ' touched here.
        cmd.CommandText = "DELETE FROM Gardetro_BookEkth WHERE Gardetro_EkthID=@Gardetro_EkthID"
        ' A Decimal parameter can hold any Long, so every id the Long argument can carry reaches
        ' the database without overflow, unlike the Int parameter in DeleteSqlGardetro_Doctors.
        param = New SqlClient.SqlParameter("@Gardetro_EkthID", SqlDbType.Decimal)
        param.Value = Gardetro_EkthID
        cmd.Parameters.Add(param)
        ' ExecuteNonQuery returns the number of rows removed, but the value is discarded, so the
        ' caller cannot tell a deleted row from a missing one.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Failures reach the caller only after the Finally block has released the connection.
            Throw ex
        Finally
            ' Close and Dispose follow the same pattern as the other methods.
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

#End Region

#Region " Gardetro_Doctors (Methods & Functions) "

    ''' <summary>
    ''' Adds a doctor and returns the id reported by LastIdentity. A name or location that is
    ''' Nothing is stored as "".
    ''' </summary>
    Public Shared Function AddSqlGardetro_Doctors(ByVal e As SelroTo.Objects.Gardetro_Doctors) As Long
        Dim cmd As SqlClient.SqlCommand
        Dim param As SqlClient.SqlParameter
        ' As in the book insert, -1 stays in newId only if LastIdentity returns it, because every
        ' exception is rethrown before Return.
        Dim newId As Long = (-1)
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = conn
        ' Doctor_ID is not in the column list, so its value comes from the database and is read
        ' back by LastIdentity on this same connection.
        cmd.CommandText = "INSERT INTO Gardetro_Doctors (Doctor_Descr, Doctor_Location) VALUES (@Doctor_Descr, @Doctor_Location)"
        param = New SqlClient.SqlParameter("@Doctor_Descr", SqlDbType.VarChar)
        ' A doctor with no name is stored with Doctor_Descr "", not NULL.
        param.Value = "" & e.Doctor_Descr
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Doctor_Location", SqlDbType.VarChar)
        param.Value = "" & e.Doctor_Location
        cmd.Parameters.Add(param)
        Try
            cmd.ExecuteNonQuery()
            ' The identity is read on the same open connection straight after the insert, before
            ' Finally closes it. This keeps the returned id tied to this insert.
            newId = LastIdentity(conn)
        Catch ex As Exception
            Throw ex
        Finally
            conn.Close()
            conn.Dispose()
        End Try
        ' The returned Long is the new Doctor_ID. Callers that later update or delete this doctor
        ' must stay within the int range that those methods bind.
        Return newId
    End Function

    ''' <summary>
    ''' Rewrites both doctor columns for the given Doctor_ID, so an empty field in the object clears
    ''' that column in the table.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_Doctors(ByVal e As SelroTo.Objects.Gardetro_Doctors)
        Dim cmd As SqlClient.SqlCommand
        Dim param As SqlClient.SqlParameter
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = conn
        ' Both data columns are always written, so updating only the location still needs the
        ' current name in the object.
        cmd.CommandText = "UPDATE Gardetro_Doctors SET Doctor_Descr=@Doctor_Descr, Doctor_Location=@Doctor_Location WHERE Doctor_ID=@Doctor_ID"
        param = New SqlClient.SqlParameter("@Doctor_Descr", SqlDbType.VarChar)
        param.Value = "" & e.Doctor_Descr
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@Doctor_Location", SqlDbType.VarChar)
        param.Value = "" & e.Doctor_Location
        cmd.Parameters.Add(param)
        ' Doctor_ID is bound as Int. An id of 2147483648 or more fails when the command executes.
        param = New SqlClient.SqlParameter("@Doctor_ID", SqlDbType.Int)
        ' The key gets no Nothing check, unlike the book entry's id columns, so the object must
        ' carry a real Doctor_ID.
        param.Value = e.Doctor_ID
        cmd.Parameters.Add(param)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The exception passes to the caller after the Finally block runs.
            Throw ex
        Finally
            ' The connection is released on every path out of the Try block.
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The Long id is sent in a SQL int parameter, so it must lie within the int range or the
    ''' command fails when it executes.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetro_Doctors(ByVal Doctor_ID As Long)
        Dim cmd As SqlClient.SqlCommand
        Dim param As SqlClient.SqlParameter
        ' This is a separate connection from any used to add or update the doctor, so the delete
        ' commits on its own.
        Dim conn As SqlClient.SqlConnection = GetNewConnection()
        cmd = New SqlClient.SqlCommand()
        cmd.Connection = conn
        cmd.CommandText = "DELETE FROM Gardetro_Doctors WHERE Doctor_ID=@Doctor_ID"
        ' The Int type here is why the summary limits the Long argument to the int range. For
        ' example, 2147483647 is accepted, while 2147483648 fails on execute.
        param = New SqlClient.SqlParameter("@Doctor_ID", SqlDbType.Int)
        ' Option Strict Off lets the Long go into Value as an Object. Narrowing to int is left to
        ' SqlClient when the command runs.
        param.Value = Doctor_ID
        cmd.Parameters.Add(param)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed delete, such as one blocked by a row that still refers to this doctor,
            ' reaches the caller after the connection is closed.
            Throw ex
        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

#End Region

End Class
