' Inserts, updates and deletes rows in several SQL Server tables: Gardetro_Klinikes,
' Gardetro_Lixiarxos, Gardetro_BirthType, Torlafen_Education and Torlafen_DefaultValues, plus
' deletes from Gardetro_Gen. Each method builds one parameterized command from an object's
' properties or an ID argument. Every method except DeleteSqlGardetro_Gen opens its own connection
' through GetNewConnection and closes and disposes it in a Finally block, so these calls share no
' connection state. Add methods return the identity that LastIdentity reads on the same
' connection. Saving a Lixiarxos with IsDefault set also calls ClearDefaultLixiarxoi and writes
' two entries through SetDefaultValue, outside any transaction.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class DataProviderSql

    '' Delete a Gardetro_Gen. 
    Public Shared Sub DeleteSqlGardetro_Gen(GenID As Long, Optional pCN As SqlConnection = Nothing, Optional pTrans As SqlTransaction = Nothing)

        ' Deletes the Gardetro_Gen row for GenID, using the caller's connection and transaction
        ' when they are passed. Ownership rule: a connection is closed here only if this call
        ' created it. A transaction is committed or rolled back here only if this call began it,
        ' so a passed pTrans is left for the caller to finish.
        Dim cmd As SqlCommand, cn As SqlConnection = Nothing, p As SqlParameter
        Dim trans As SqlTransaction = Nothing

        ' True only when no connection is passed; this flag alone decides whether the Finally
        ' block closes cn, so a caller's connection stays open after return.
        Dim hasToCloseCN As Boolean = (pCN Is Nothing)
        If hasToCloseCN Then
            cn = GetNewConnection()
        Else
            cn = pCN
        End If
        cmd = New SqlCommand
        cmd.Connection = cn

        ' When pTrans is omitted, a new transaction is begun on cn even if cn is the caller's
        ' connection. That connection must be open and must have no other transaction running,
        ' since SqlConnection allows only one at a time. Because this transaction is committed
        ' before the method returns, the caller's connection is left with none.
        If Not pTrans Is Nothing Then
            cmd.Transaction = pTrans
        Else
            'We need to find if the caller is in a Transaction.
            'And Act Accordingly
            trans = cn.BeginTransaction()
            cmd.Transaction = trans
        End If


        ''Write the SQL Command.
        cmd.CommandText = "DELETE FROM Gardetro_Gen WHERE GenID=@GenID"

        'GenID
        p = New SqlParameter("@GenID", SqlDbType.Decimal)
        ' The affected-row count is not checked, so a GenID with no matching row deletes nothing
        ' and returns without error.
        p.Value = GenID
        cmd.Parameters.Add(p)


        Try
            ''Execute the Command.
            cmd.ExecuteNonQuery()
            ' Commits only the transaction begun here; with a caller's pTrans, trans stays Nothing
            ' and the commit is left to the caller.
            If trans IsNot Nothing Then trans.Commit()

        Catch ex As Exception
            Try
                ' If the commit itself failed, Rollback may also throw; that second error is
                ' swallowed so the original exception is the one rethrown below.
                If trans IsNot Nothing Then trans.Rollback()
            Catch exrollback As Exception
                '''If user tries to rollback an allready commited
                '''transaction the system will throw an exception.
                '''Do nothing....
            End Try
            Throw ex
        Finally
            If hasToCloseCN Then
                '''Close only the connection we Opened.
                '''If a transaction is active leave the 
                '''Closing of the connection to the caller.
                cn.Close()
                cn.Dispose()
            End If
        End Try
    End Sub

    '' Add new Klinikes. 
    Public Shared Function AddSqlKlinikes(e As Klinikes) As Long

        ' Inserts a Gardetro_Klinikes row from ten text properties of e and returns its new
        ' ClinicID. Because it opens and closes its own connection, it cannot join a caller's
        ' transaction. The -1 start value never reaches the caller on failure, because every
        ' exception is rethrown before Return.
        Dim newClinicID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "INSERT INTO Gardetro_Klinikes (PERIGRAFH , ODOS , NUM_ODOS , EPON_YPAL , ONOM_YPAL , ADT_DHL , ROAD_YPAL , NUM_ROAD_YPAL , DIMOS_YPAL , NOMOS_YPAL ) VALUES (@PERIGRAFH ,@ODOS ,@NUM_ODOS ,@EPON_YPAL ,@ONOM_YPAL ,@ADT_DHL ,@ROAD_YPAL ,@NUM_ROAD_YPAL ,@DIMOS_YPAL ,@NOMOS_YPAL )"

        Dim p As SqlParameter
        'PERIGRAFH
        p = New SqlParameter("@PERIGRAFH", SqlDbType.NVarChar, 255)
        ' Concatenating with "" turns a Nothing property into an empty string, so the column
        ' receives an empty string rather than NULL. The parameter size of 255 caps what is sent,
        ' so longer text is cut to 255 characters. The same pattern holds for every sized text
        ' field in this class.
        p.Value = "" & e.PERIGRAFH
        cmd.Parameters.Add(p)

        'ODOS
        p = New SqlParameter("@ODOS", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ODOS
        cmd.Parameters.Add(p)

        'NUM_ODOS
        p = New SqlParameter("@NUM_ODOS", SqlDbType.NVarChar, 255)
        p.Value = "" & e.NUM_ODOS
        cmd.Parameters.Add(p)

        'EPON_YPAL
        p = New SqlParameter("@EPON_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.EPON_YPAL
        cmd.Parameters.Add(p)

        'ONOM_YPAL
        p = New SqlParameter("@ONOM_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ONOM_YPAL
        cmd.Parameters.Add(p)

        'ADT_DHL
        p = New SqlParameter("@ADT_DHL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ADT_DHL
        cmd.Parameters.Add(p)

        'ROAD_YPAL
        p = New SqlParameter("@ROAD_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ROAD_YPAL
        cmd.Parameters.Add(p)

        'NUM_ROAD_YPAL
        p = New SqlParameter("@NUM_ROAD_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.NUM_ROAD_YPAL
        cmd.Parameters.Add(p)

        'DIMOS_YPAL
        p = New SqlParameter("@DIMOS_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.DIMOS_YPAL
        cmd.Parameters.Add(p)

        'NOMOS_YPAL
        p = New SqlParameter("@NOMOS_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.NOMOS_YPAL
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
            ' LastIdentity runs on the same connection as the INSERT, before the Finally block
            ' closes it, so the lookup happens in the session that created the row.
            newClinicID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return newClinicID
    End Function

    '' Update Klinikes data by key. 
    Public Shared Sub UpdateSqlKlinikes(e As Klinikes)

        ' Overwrites all ten text columns of the row whose ClinicID equals e.ClinicID. Fields left
        ' as Nothing in e become empty strings, so a partly filled object blanks the other
        ' columns. A ClinicID that matches no row updates nothing and raises no error, because the
        ' row count from ExecuteNonQuery is ignored.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "UPDATE Gardetro_Klinikes SET  PERIGRAFH=@PERIGRAFH, ODOS=@ODOS, NUM_ODOS=@NUM_ODOS, EPON_YPAL=@EPON_YPAL, ONOM_YPAL=@ONOM_YPAL, ADT_DHL=@ADT_DHL, ROAD_YPAL=@ROAD_YPAL, NUM_ROAD_YPAL=@NUM_ROAD_YPAL, DIMOS_YPAL=@DIMOS_YPAL, NOMOS_YPAL=@NOMOS_YPAL WHERE  ClinicID=@ClinicID"

        Dim p As SqlParameter
        'PERIGRAFH
        p = New SqlParameter("@PERIGRAFH", SqlDbType.NVarChar, 255)
        p.Value = "" & e.PERIGRAFH
        cmd.Parameters.Add(p)

        'ODOS
        p = New SqlParameter("@ODOS", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ODOS
        cmd.Parameters.Add(p)

        'NUM_ODOS
        p = New SqlParameter("@NUM_ODOS", SqlDbType.NVarChar, 255)
        p.Value = "" & e.NUM_ODOS
        cmd.Parameters.Add(p)

        'EPON_YPAL
        p = New SqlParameter("@EPON_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.EPON_YPAL
        cmd.Parameters.Add(p)

        'ONOM_YPAL
        p = New SqlParameter("@ONOM_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ONOM_YPAL
        cmd.Parameters.Add(p)

        'ADT_DHL
        p = New SqlParameter("@ADT_DHL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ADT_DHL
        cmd.Parameters.Add(p)

        'ROAD_YPAL
        p = New SqlParameter("@ROAD_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.ROAD_YPAL
        cmd.Parameters.Add(p)

        'NUM_ROAD_YPAL
        p = New SqlParameter("@NUM_ROAD_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.NUM_ROAD_YPAL
        cmd.Parameters.Add(p)

        'DIMOS_YPAL
        p = New SqlParameter("@DIMOS_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.DIMOS_YPAL
        cmd.Parameters.Add(p)

        'NOMOS_YPAL
        p = New SqlParameter("@NOMOS_YPAL", SqlDbType.NVarChar, 255)
        p.Value = "" & e.NOMOS_YPAL
        cmd.Parameters.Add(p)

        'ClinicID
        p = New SqlParameter("@ClinicID", SqlDbType.Decimal)
        p.Value = e.ClinicID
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

    '' Delete Klinikes. 
    Public Shared Sub DeleteSqlKlinikes(ClinicID As Long)

        ' Removes the Gardetro_Klinikes row with the given ClinicID on its own connection; unlike
        ' DeleteSqlGardetro_Gen it takes no connection or transaction, and a missing ID deletes
        ' nothing without error.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            " DELETE FROM Gardetro_Klinikes WHERE  ClinicID=@ClinicID"

        Dim p As SqlParameter
        'ClinicID
        p = New SqlParameter("@ClinicID", SqlDbType.Decimal)
        p.Value = ClinicID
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

    '' Add new Lixiarxos. 
    Public Shared Function AddSqlLixiarxos(e As Lixiarxos) As Long
        ' Inserts a Gardetro_Lixiarxos row and returns its new LixiarxosID; when e.IsDefault is
        ' set, it then makes this row the default. The insert and the default steps run without a
        ' transaction, so if a default step throws, the row stays inserted but the caller gets the
        ' exception instead of the id.
        Dim newLixiarxosID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "INSERT INTO Gardetro_Lixiarxos(  LixiarxosName , IsDefault, LixiarxosText, ActiveFrom, ActiveTo ) VALUES (@LixiarxosName, @IsDefault, @LixiarxosText, @ActiveFrom, @ActiveTo)"

        Dim p As SqlParameter
        'LixiarxosName
        p = New SqlParameter("@LixiarxosName", SqlDbType.NVarChar)
        ' No size is given for these NVarChar parameters, so the length is taken from the value
        ' itself and long text is not cut to 255 characters as it is for the other tables.
        p.Value = "" & e.LixiarxosName
        cmd.Parameters.Add(p)

        p = New SqlParameter("@IsDefault", SqlDbType.Bit)
        ' IIf returns an Object, so the Bit parameter receives a boxed 1 when IsDefault is True
        ' and 0 when it is False.
        p.Value = IIf(e.IsDefault, 1, 0)
        cmd.Parameters.Add(p)

        'LixiarxosText
        p = New SqlParameter("@LixiarxosText", SqlDbType.NVarChar)
        p.Value = "" & e.LixiarxosText
        cmd.Parameters.Add(p)

        'ActiveFrom
        p = New SqlParameter("@ActiveFrom", SqlDbType.DateTime)
        ' A Nothing date is stored as SQL NULL through DBNull.Value; assigning Nothing to Value
        ' would leave the parameter without a value instead of sending NULL.
        If e.ActiveFrom Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ActiveFrom
        End If
        cmd.Parameters.Add(p)

        'ActiveTo
        p = New SqlParameter("@ActiveTo", SqlDbType.DateTime)
        If e.ActiveTo Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ActiveTo
        End If
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
            newLixiarxosID = LastIdentity(cn)
            ' Runs only after the INSERT has succeeded and the new id is known. CInt narrows the
            ' Long id to Integer and throws OverflowException above 2,147,483,647. The name and id
            ' are then stored as two default-value entries under App_ID.
            If e.IsDefault Then
                ClearDefaultLixiarxoi(CInt(newLixiarxosID))
                SetDefaultValue(App_ID, "gardetro_lixiarxos_name", CStr(e.LixiarxosName))
                SetDefaultValue(App_ID, "gardetro_lixiarxos_id", CStr(newLixiarxosID))
            End If
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return newLixiarxosID
    End Function

    '' Update Lixiarxoi data by key. 
    Public Shared Sub UpdateSqlLixiarxos(e As Lixiarxos)

        ' Rewrites every column of the row matched by e.LixiarxosID, including IsDefault, then
        ' repeats the default steps of AddSqlLixiarxos using the existing id. The UPDATE runs
        ' first, so the row already carries IsDefault = 1 when ClearDefaultLixiarxoi is called
        ' with its id.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "UPDATE Gardetro_Lixiarxos SET LixiarxosName=@LixiarxosName, IsDefault=@IsDefault, LixiarxosText=@LixiarxosText, ActiveFrom=@ActiveFrom, ActiveTo=@ActiveTo WHERE LixiarxosID=@LixiarxosID"

        Dim p As SqlParameter
        'LixiarxosName
        p = New SqlParameter("@LixiarxosName", SqlDbType.NVarChar)
        p.Value = "" & e.LixiarxosName
        cmd.Parameters.Add(p)

        p = New SqlParameter("@IsDefault", SqlDbType.Bit)
        p.Value = IIf(e.IsDefault, 1, 0)
        cmd.Parameters.Add(p)


        'LixiarxosText
        p = New SqlParameter("@LixiarxosText", SqlDbType.NVarChar)
        p.Value = "" & e.LixiarxosText
        cmd.Parameters.Add(p)

        'ActiveFrom
        p = New SqlParameter("@ActiveFrom", SqlDbType.DateTime)
        ' Uses the same null handling as AddSqlLixiarxos: a Nothing date becomes DBNull, so
        ' clearing a date on the object clears the column instead of keeping the old value.
        If e.ActiveFrom Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ActiveFrom
        End If
        cmd.Parameters.Add(p)

        'ActiveTo
        p = New SqlParameter("@ActiveTo", SqlDbType.DateTime)
        If e.ActiveTo Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ActiveTo
        End If
        cmd.Parameters.Add(p)

        'LixiarxosID
        p = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        p.Value = e.LixiarxosID
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
            ' Nothing is done when IsDefault is False. The gardetro_lixiarxos_name and gardetro_lixiarxos_id
            ' defaults keep whatever they held, even if they named this registrar.
            If e.IsDefault Then
                ' If CInt overflows here, the row UPDATE has already been written and stays, while
                ' the two default entries are not changed.
                ClearDefaultLixiarxoi(CInt(e.LixiarxosID))
                SetDefaultValue(App_ID, "gardetro_lixiarxos_name", CStr(e.LixiarxosName))
                SetDefaultValue(App_ID, "gardetro_lixiarxos_id", CStr(e.LixiarxosID))
            End If
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
    End Sub

    '' Delete Lixiarxos. 
    Public Shared Sub DeleteSqlLixiarxos(LixiarxosID As Long)

        ' Deletes the row by LixiarxosID without touching the stored default entries. Deleting the
        ' default row therefore leaves gardetro_lixiarxos_name and gardetro_lixiarxos_id still
        ' holding its name and id.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "DELETE FROM Gardetro_Lixiarxos WHERE LixiarxosID=@LixiarxosID"

        Dim p As SqlParameter
        'LixiarxosID
        p = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        p.Value = LixiarxosID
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

    '' Add new BirthType. 
    Public Shared Function AddSqlBirthType(e As BirthType) As Long

        ' Inserts a single Gardetro_BirthType row and returns the id read by LastIdentity; a
        ' Nothing description is stored as an empty string.
        Dim newBirthTypeID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "INSERT INTO Gardetro_BirthType(BirthTypeDescr) VALUES (@BirthTypeDescr)"
        Dim p As SqlParameter
        'BirthTypeDescr
        p = New SqlParameter("@BirthTypeDescr", SqlDbType.NVarChar, 255)
        p.Value = "" & e.BirthTypeDescr
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
            newBirthTypeID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return newBirthTypeID
    End Function

    '' Update BirthType data by key. 
    Public Shared Sub UpdateSqlBirthType(e As BirthType)

        ' Replaces the description of the row matched by e.BirthTypeID; an unmatched id changes
        ' nothing and is not reported.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "UPDATE Gardetro_BirthType SET  BirthTypeDescr=@BirthTypeDescr WHERE  BirthTypeID=@BirthTypeID"

        Dim p As SqlParameter
        'BirthTypeDescr
        p = New SqlParameter("@BirthTypeDescr", SqlDbType.NVarChar, 255)
        p.Value = "" & e.BirthTypeDescr
        cmd.Parameters.Add(p)
        'BirthTypeID
        p = New SqlParameter("@BirthTypeID", SqlDbType.Decimal)
        p.Value = e.BirthTypeID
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

    '' Delete BirthType. 
    Public Shared Sub DeleteSqlBirthType(BirthTypeID As Long)

        ' Deletes by BirthTypeID on its own connection; the row count is ignored, so a missing id
        ' passes silently.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            " DELETE FROM Gardetro_BirthType WHERE  BirthTypeID=@BirthTypeID"

        Dim p As SqlParameter
        'BirthTypeID
        p = New SqlParameter("@BirthTypeID", SqlDbType.Decimal)
        p.Value = BirthTypeID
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

    '' Add new Education. 
    Public Shared Function AddSqlEducation(e As Education) As Long

        ' Writes to Torlafen_Education rather than a Gardetro table, and returns the new
        ' EducationID read through LastIdentity on the same connection.
        Dim newEducationID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "INSERT INTO Torlafen_Education (EducationDescr, Educ_StatID) VALUES (@EducationDescr, @Educ_StatID)"
        Dim p As SqlParameter
        'EducationDescr
        p = New SqlParameter("@EducationDescr", SqlDbType.NVarChar, 255)
        p.Value = "" & e.EducationDescr
        cmd.Parameters.Add(p)

        'Educ_StatID
        p = New SqlParameter("@Educ_StatID", SqlDbType.Int)
        ' Educ_StatID may be Nothing. In that case DBNull makes the column NULL; otherwise its
        ' value is sent through an Int parameter.
        If e.Educ_StatID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Educ_StatID
        End If
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
            newEducationID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return newEducationID
    End Function

    '' Update Education data by key. 
    Public Shared Sub UpdateSqlEducation(e As Education)

        ' Overwrites EducationDescr and Educ_StatID for the row matched by EducationID. Passing
        ' Nothing for Educ_StatID sets the column to NULL rather than keeping the old value.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "UPDATE Torlafen_Education SET EducationDescr=@EducationDescr, Educ_StatID=@Educ_StatID WHERE EducationID=@EducationID"

        Dim p As SqlParameter
        'EducationDescr
        p = New SqlParameter("@EducationDescr", SqlDbType.NVarChar, 255)
        p.Value = "" & e.EducationDescr
        cmd.Parameters.Add(p)

        'Educ_StatID
        p = New SqlParameter("@Educ_StatID", SqlDbType.Int)
        If e.Educ_StatID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Educ_StatID
        End If
        cmd.Parameters.Add(p)

        'EducationID
        p = New SqlParameter("@EducationID", SqlDbType.Decimal)
        p.Value = e.EducationID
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

    '' Delete Education. 
    Public Shared Sub DeleteSqlEducation(EducationID As Long)

        ' Deletes the Torlafen_Education row by EducationID; like the other deletes, it neither
        ' checks that the row existed nor joins a caller's transaction.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "DELETE FROM Torlafen_Education WHERE EducationID=@EducationID"

        Dim p As SqlParameter
        'EducationID
        p = New SqlParameter("@EducationID", SqlDbType.Decimal)
        p.Value = EducationID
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

    '' Add Default Value
    Public Shared Function AddSqlDefaultValue(e As DefaultValue) As Long

        ' Inserts a Torlafen_DefaultValues row and returns its DefValID. Names are not checked for
        ' duplicates here, so two rows with the same AppID and DefValueName can be inserted unless
        ' the table forbids it.
        Dim newDefValID As Long = -1
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "INSERT INTO Torlafen_DefaultValues (  AppID , DefValueName , DefValue ) VALUES (@AppID ,@DefValueName ,@DefValue )"
        Dim p As SqlParameter
        'AppID 
        p = New SqlParameter("@AppID", SqlDbType.Decimal)
        ' AppID may be Nothing, in which case the row is stored with a NULL AppID.
        If e.AppID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.AppID
        End If
        cmd.Parameters.Add(p)

        'DefValueName
        p = New SqlParameter("@DefValueName", SqlDbType.NVarChar, 255)
        p.Value = "" & e.DefValueName
        cmd.Parameters.Add(p)

        'DefValue 
        p = New SqlParameter("@DefValue", SqlDbType.NVarChar, 255)
        p.Value = "" & e.DefValue
        cmd.Parameters.Add(p)

        Try
            cmd.ExecuteNonQuery()
            newDefValID = LastIdentity(cn)
        Catch ex As Exception
            Throw ex
        Finally
            cn.Close()
            cn.Dispose()
        End Try
        Return newDefValID
    End Function

    '' Update Default Value data by key. 
    Public Shared Sub UpdateSqlDefaultValue(e As DefaultValue)

        ' Updates the AppID, name and value of the row with e.DefValID. Like the other updates, it
        ' opens its own connection and ignores how many rows matched, and a Nothing AppID writes
        ' NULL over the stored one.
        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand
        cmd.Connection = cn
        cmd.CommandText = _
            "UPDATE Torlafen_DefaultValues SET AppID=@AppID, DefValueName=@DefValueName, DefValue=@DefValue WHERE DefValID=@DefValID"

        Dim p As SqlParameter
        'AppID
        p = New SqlParameter("@AppID", SqlDbType.Decimal)
        If e.AppID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.AppID
        End If
        cmd.Parameters.Add(p)

        'DefValueName
        p = New SqlParameter("@DefValueName", SqlDbType.NVarChar, 255)
        p.Value = "" & e.DefValueName
        cmd.Parameters.Add(p)

        'DefValue
        p = New SqlParameter("@DefValue", SqlDbType.NVarChar, 255)
        p.Value = "" & e.DefValue
        cmd.Parameters.Add(p)

        'DefValID
        p = New SqlParameter("@DefValID", SqlDbType.Decimal)
        p.Value = e.DefValID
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
End Class
