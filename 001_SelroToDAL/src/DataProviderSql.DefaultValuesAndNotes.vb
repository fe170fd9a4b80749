' Sends parameterized SQL Server commands for three tables: Torlafen_DefaultValues (update by
' name, delete by id), the Gardetro_Metavoles catalogue (insert, update, delete) and the
' Gardetro_M2M_Met link rows that attach a MetID, text, order, date and print flag to a GenID,
' DeathID, WedID or SSID. Each method works alone: it takes a fresh connection from
' GetNewConnection, builds one SqlCommand, adds parameters, runs it once, and closes and disposes
' the connection in a Finally block. The two Add methods read the new identity through
' LastIdentity on that same connection before it is closed. Option Strict Off lets several methods
' assign strings to Decimal parameters, and SqlClient converts them when the command runs.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports SelroTo.Objects
Imports System.Data.SqlTypes
Imports SelroTo.DAL.Globals

Partial Public Class DataProviderSql
#Region " UpdateSqlDefaultValue "
    ''' <summary>
    ''' Rows are matched by DefValueName, so every row with that name receives the new value and an
    ''' unknown name changes nothing without raising an error.
    ''' </summary>
    Public Shared Sub UpdateSqlDefaultValue_ByValName(ByVal e As DefaultValue)
        '------------------------------------------------------------
        'Pre:Expects valid DefaultValue object
        'Post:Updates the value of an existing default value found by its name
        '------------------------------------------------------------
        ' create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()
        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = _
                "UPDATE Torlafen_DefaultValues " & _
                "SET DefValue=@DefValue " & _
                "WHERE DefValueName=@DefValueName"
        ' add parameters
        Dim prm As SqlParameter
        ' Both parameters have a size of 255, so SqlClient sends at most 255 characters of each
        ' string. Concatenating with "" turns Nothing into an empty string, so neither column gets
        ' NULL from this method.
        prm = New SqlParameter("@DefValueName", SqlDbType.NVarChar, 255)
        prm.Value = "" & e.DefValueName
        cmd.Parameters.Add(prm)
        prm = New SqlParameter("@DefValue", SqlDbType.NVarChar, 255)
        prm.Value = "" & e.DefValue
        cmd.Parameters.Add(prm)
        ' execute query
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Unlike every other method here, a failure is only written to the console and is not
            ' raised, so the caller cannot tell whether the update ran.
            Console.WriteLine(ex.Message)
        Finally
            ' close connection    
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Removes the rows whose DefValID equals the given id. An id with no match deletes nothing and
    ''' raises no error, and any SQL failure is rethrown after the Finally block has closed the
    ''' connection.
    ''' </summary>
    Public Shared Sub DeleteSqlDefaultValue(ByVal DefValID As Long)
        '------------------------------------------------------------
        'Pre:Receives default value id
        'Post:Deletes an existing default value in database  
        '------------------------------------------------------------
        'create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = _
                    " DELETE FROM Torlafen_DefaultValues " & _
                    "WHERE  DefValID=@DefValID"

        'set id to delete
        Dim prm As SqlParameter
        ' The Long id goes into a Decimal parameter. SqlClient converts it when the command runs.
        prm = New SqlParameter("@DefValID", SqlDbType.Decimal)
        prm.Value = DefValID
        cmd.Parameters.Add(prm)
        ' execute command
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' close connection 
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
#End Region

#Region " Add/Update/Delete SqlGardetroMetavoles "
    ''' <summary>
    ''' Inserts one catalogue row and returns the identity that LastIdentity reads. LastIdentity
    ''' gets the same connection, so it must stay inside the Try, after ExecuteNonQuery and before
    ''' the Finally block closes the connection.
    ''' </summary>
    Public Shared Function AddSqlGardetroMetavoles(ByVal e As GardetroMetavoles) As Long
        '------------------------------------------------------------
        'Pre:Expects valid GardetroMetavoles object
        'Post:Adds a new GardetroMetavoles to the database and returns the assigned identity 
        '------------------------------------------------------------
        Dim _result As Long = -1
        ' create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        ' No_Edit and No_Delete are only stored. UpdateSqlGardetroMetavoles and DeleteSqlGardetroMetavoles
        ' change or remove the row without reading them.
        cmd.CommandText = _
                "INSERT INTO Gardetro_Metavoles " & _
                "(MetTitle , MetText, MetType, MetVisibleType, No_Edit, No_Delete ) " & _
                "VALUES (@MetTitle ,@MetText, @MetType, @MetVisibleType, @No_Edit, @No_Delete )"

        ' add parameters
        Dim prm As SqlParameter

        ' Title and text are NVarChar with no size, so the length is taken from the value. The ""
        ' prefix means these columns get an empty string, never NULL, when the object's property
        ' is Nothing.
        prm = New SqlParameter("@MetTitle", SqlDbType.NVarChar)

        prm.Value = "" & e.MetTitle

        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetText", SqlDbType.NVarChar)

        prm.Value = "" & e.MetText

        cmd.Parameters.Add(prm)


        ' The _IsNull flag decides whether NULL is stored, not the value itself. For example, with
        ' MetType_IsNull True and MetType 3, the column gets NULL and the 3 is ignored.
        prm = New SqlParameter("@MetType", SqlDbType.Int)
        If e.MetType_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetType
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetVisibleType", SqlDbType.Int)
        If e.MetVisibleType_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetVisibleType
        End If
        cmd.Parameters.Add(prm)

        ' IIf maps the Boolean onto the bit column: True is sent as 1, False as 0.
        prm = New SqlParameter("@No_Edit", SqlDbType.Bit)

        prm.Value = IIf(e.No_Edit, 1, 0)

        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@No_Delete", SqlDbType.Bit)

        prm.Value = IIf(e.No_Delete, 1, 0)

        cmd.Parameters.Add(prm)

        ' execute insert
        Try
            cmd.ExecuteNonQuery()
            ' get identity
            _result = LastIdentity(cnn)
        Catch ex As Exception
            Throw ex
        Finally
            cnn.Close()
            cnn.Dispose()
        End Try
        Return _result
    End Function


    ''' <summary>
    ''' Writes all six data columns to the row whose MetID equals e.MetID. Every field is
    ''' overwritten, so the caller must pass an object that holds the current values of the fields
    ''' it does not mean to change. An unknown MetID updates nothing without error.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetroMetavoles(ByVal e As GardetroMetavoles)
        '------------------------------------------------------------
        'Pre:Expects valid GardetroMetavoles object
        'Post:Updates an existing GardetroMetavoles in database  
        '------------------------------------------------------------
        ' create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = _
                "UPDATE Gardetro_Metavoles " & _
                "SET " & _
                " MetTitle=@MetTitle, MetText=@MetText, MetType=@MetType, MetVisibleType=@MetVisibleType, No_Edit = @No_Edit, No_Delete = @No_Delete " & _
                "WHERE  MetID=@MetID"

        ' add parameters
        Dim prm As SqlParameter

        prm = New SqlParameter("@MetTitle", SqlDbType.NVarChar)

        prm.Value = "" & e.MetTitle

        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetText", SqlDbType.NVarChar)

        prm.Value = "" & e.MetText

        cmd.Parameters.Add(prm)


        prm = New SqlParameter("@MetType", SqlDbType.Int)
        If e.MetType_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetType
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetVisibleType", SqlDbType.Int)
        If e.MetVisibleType_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetVisibleType
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@No_Edit", SqlDbType.Bit)

        prm.Value = IIf(e.No_Edit, 1, 0)

        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@No_Delete", SqlDbType.Bit)

        prm.Value = IIf(e.No_Delete, 1, 0)

        cmd.Parameters.Add(prm)

        ' MetID appears only in the WHERE clause and not in SET, so this method never changes a
        ' row's key.
        prm = New SqlParameter("@MetID", SqlDbType.Decimal)
        prm.Value = e.MetID
        cmd.Parameters.Add(prm)
        ' execute query
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' close connection    
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only the catalogue row is removed. Gardetro_M2M_Met rows that carry this MetID are not deleted by
    ''' this method.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetroMetavoles(ByVal MetID As Long)
        '------------------------------------------------------------
        'Pre:Receives GardetroMetavoles id
        'Post:Deletes an existing GardetroMetavoles in database  
        '------------------------------------------------------------
        'create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = _
                    " DELETE FROM Gardetro_Metavoles " & _
                    "WHERE  MetID=@MetID"

        'set id to delete
        Dim prm As SqlParameter
        prm = New SqlParameter("@MetID", SqlDbType.Decimal)
        prm.Value = MetID
        cmd.Parameters.Add(prm)
        ' execute command
        Try
            ' A MetID with no matching row deletes nothing and raises no error. A failure is
            ' rethrown to the caller after the connection is closed.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' close connection 
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
#End Region


#Region " Add/Update/Delete SqlGardetroMet "
    ''' <summary>
    ''' Inserts one link row into Gardetro_M2M_Met and returns its identity in the same way as
    ''' AddSqlGardetroMetavoles. Each of GenID, DeathID, WedID, SSID and MetID can be NULL on its
    ''' own, so one row may reference any mix of them.
    ''' </summary>
    Public Shared Function AddSqlGardetroMet(ByVal e As GardetroMet) As Long
        '------------------------------------------------------------
        'Pre:Expects valid GardetroMet object
        'Post:Adds a new GardetroMet to the database and returns the assigned identity 
        '------------------------------------------------------------
        Dim _result As Long = -1
        ' create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = _
        "INSERT INTO Gardetro_M2M_Met " & _
                "(GenID, DeathID, WedID, SSID, MetID, MetText, MetOrder, MetDate, MetPrint) " & _
                "VALUES (@GenID, @DeathID, @WedID, @SSID, @MetID, @MetText, @MetOrder, @MetDate, @MetPrint)"


        ' add parameters
        Dim prm As SqlParameter

        prm = New SqlParameter("@GenID", SqlDbType.Decimal)
        If e.GenID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.GenID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@DeathID", SqlDbType.Decimal)
        If e.DeathID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.DeathID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@WedID", SqlDbType.Decimal)
        If e.WedID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.WedID
        End If
        cmd.Parameters.Add(prm)

        ' SSID and MetDate have no _IsNull flag. They are tested with Is Nothing, so for these two
        ' fields only a Nothing value on the object stores NULL.
        prm = New SqlParameter("@SSID", SqlDbType.Decimal)
        If e.SSID Is Nothing Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.SSID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetID", SqlDbType.Decimal)
        If e.MetID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetText", SqlDbType.NVarChar)
        ' MetText always gets a string: Nothing becomes an empty string and not NULL.
        prm.Value = "" & e.MetText
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetOrder", SqlDbType.Decimal)
        If e.MetOrder_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetOrder
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetDate", SqlDbType.DateTime)
        If e.MetDate Is Nothing Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetDate
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetPrint", SqlDbType.Bit)
        ' MetPrint has no null path. False is stored as 0 and True as 1.
        prm.Value = IIf(e.MetPrint, 1, 0)
        cmd.Parameters.Add(prm)


        ' execute insert
        Try
            cmd.ExecuteNonQuery()
            ' get identity
            _result = LastIdentity(cnn)
        Catch ex As Exception
            Throw ex
        Finally
            cnn.Close()
            cnn.Dispose()
        End Try
        Return _result
    End Function


    ''' <summary>
    ''' Finds the row by MetAA and rewrites all nine columns, including MetID and the GenID,
    ''' DeathID, WedID and SSID links. Changing those fields on the object therefore moves an
    ''' existing row to another record or catalogue entry instead of adding a new one.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetroMet(ByVal e As GardetroMet)
        '------------------------------------------------------------
        'Pre:Expects valid GardetroMet object
        'Post:Updates an existing GardetroMet in database  
        '------------------------------------------------------------
        ' create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = _
        "UPDATE Gardetro_M2M_Met " & _
        "SET GenID=@GenID, DeathID=@DeathID, WedID=@WedID, SSID=@SSID, MetID=@MetID, MetText=@MetText, MetOrder=@MetOrder, MetDate=@MetDate, MetPrint=@MetPrint " & _
        "WHERE MetAA=@MetAA"

        ' add parameters
        Dim prm As SqlParameter

        prm = New SqlParameter("@GenID", SqlDbType.Decimal)
        If e.GenID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.GenID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@DeathID", SqlDbType.Decimal)
        If e.DeathID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.DeathID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@WedID", SqlDbType.Decimal)
        If e.WedID_IsNull Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.WedID
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@SSID", SqlDbType.Decimal)
        If e.SSID Is Nothing Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.SSID
        End If
        cmd.Parameters.Add(prm)

        ' Unlike AddSqlGardetroMet, MetID has no DBNull branch here. The string form of e.MetID is
        ' always sent, and it is converted to decimal when the command runs.
        prm = New SqlParameter("@MetID", SqlDbType.Decimal)
        prm.Value = "" & e.MetID
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetText", SqlDbType.NVarChar)
        prm.Value = "" & e.MetText
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetOrder", SqlDbType.Decimal)
        ' Same null rule as in AddSqlGardetroMet, written on one line: the MetOrder_IsNull flag
        ' sends NULL, otherwise the value is sent.
        If e.MetOrder_IsNull Then prm.Value = DBNull.Value Else prm.Value = e.MetOrder
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetDate", SqlDbType.DateTime)
        If e.MetDate Is Nothing Then
            prm.Value = DBNull.Value
        Else
            prm.Value = e.MetDate
        End If
        cmd.Parameters.Add(prm)

        prm = New SqlParameter("@MetPrint", SqlDbType.Bit)
        prm.Value = IIf(e.MetPrint, 1, 0)
        cmd.Parameters.Add(prm)


        ' The row key is sent as the string form of e.MetAA into a Decimal parameter. A MetAA with
        ' no matching row leaves the table unchanged.
        prm = New SqlParameter("@MetAA", SqlDbType.Decimal)
        prm.Value = "" & e.MetAA
        cmd.Parameters.Add(prm)
        ' execute query
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' close connection    
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Takes the key as a String and sends it to a Decimal parameter, so the string must convert to
    ''' a number when the command runs. The rows whose MetAA matches are deleted, and failures are
    ''' rethrown.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetroMet(ByVal MetAA As String)
        '------------------------------------------------------------
        'Pre:Receives GardetroMet id
        'Post:Deletes an existing GardetroMet in database  
        '------------------------------------------------------------
        'create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = "DELETE FROM Gardetro_M2M_Met WHERE MetAA=@MetAA"

        'set id to delete
        Dim prm As SqlParameter
        prm = New SqlParameter("@MetAA", SqlDbType.Decimal)
        prm.Value = "" & MetAA
        cmd.Parameters.Add(prm)
        ' execute command
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' close connection 
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
    Public Shared Sub DeleteSqlGardetroAllMet(ByVal ID As String)
        '------------------------------------------------------------
        'Pre:Receives GenID
        'Post:Deletes all GardetroMet rows of that GenID in database  
        '------------------------------------------------------------
        'create and open connection object
        Dim cnn As SqlConnection = GetNewConnection()

        ' create command and set properties
        Dim cmd As SqlCommand = New SqlCommand
        cmd.Connection = cnn
        cmd.CommandText = "DELETE FROM Gardetro_M2M_Met WHERE GenID=@ID"

        'set id to delete
        Dim prm As SqlParameter
        prm = New SqlParameter("@ID", SqlDbType.Decimal)
        prm.Value = "" & ID
        cmd.Parameters.Add(prm)
        ' execute command
        Try
            ' Every matching row is removed in one statement. A failure is rethrown after the
            ' Finally block has closed and disposed the connection.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' close connection 
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub
#End Region


End Class
