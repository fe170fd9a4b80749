' Maps rows of several SQL Server tables (wedding records and their links, signatures, reports
' with their parameters, clinic records, category templates) to INSERT, UPDATE and DELETE
' statements, all as shared methods of one partial class. Almost every method follows one pattern:
' get a connection from Globals.GetNewConnection, build a parameterised SqlCommand, execute it,
' rethrow any failure, and close and dispose the connection in Finally. The Add methods that
' return a Long pass the same connection to Globals.LastIdentity before closing it. Only
' DeleteSqlGardetro_Wed opens its own transaction. DeleteSqlReport can instead join a caller's
' connection and transaction.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.DateTime

Imports SelroTo.Objects

Partial Public Class DataProviderSql


    ''' <summary>
    ''' Removes the Gardetro_Wed row inside a transaction that commits only after the DELETE succeeds.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetro_Wed(ByVal WedID As Long)
        Dim oCmd As New SqlCommand
        Dim pCN As SqlConnection = Globals.GetNewConnection
        ' BeginTransaction only works on an open connection, so this relies on GetNewConnection
        ' handing back one that is already opened; the ExecuteNonQuery calls throughout the class
        ' rely on the same thing.
        Dim pTrans As SqlTransaction = pCN.BeginTransaction

        oCmd.Connection = pCN
        ' SqlCommand requires a command on a connection with a pending local transaction to be
        ' enlisted in it, otherwise ExecuteNonQuery throws.
        oCmd.Transaction = pTrans
        oCmd.CommandText = "DELETE FROM Gardetro_Wed WHERE WedID=@WedID"

        Dim oPrm As SqlParameter

        ' The Long key is sent as a Decimal parameter, so a WedID of 42 reaches the server as 42
        ' with no text conversion.
        oPrm = New SqlParameter("@WedID", SqlDbType.Decimal)
        oPrm.Value = WedID
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
            ' Commit sits inside the Try, so a failure during commit also reaches the rollback
            ' below.
            pTrans.Commit()
        Catch ex As Exception

            Try
                ' Any error from Rollback is swallowed, so the caller receives the exception from
                ' the DELETE or the commit and not one raised while cleaning up.
                pTrans.Rollback()
            Catch exc As Exception
            End Try

            Throw ex
        Finally
            ' This runs on both success and failure, so the connection is released even when the
            ' exception propagates.
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Removes every Gardetro_M2M_Met link of that WedID. ID must hold a number, as it is sent as a
    ''' Decimal.
    ''' </summary>
    Public Shared Sub DeleteSqlWedAllMet(ByVal ID As String)
        Dim oCmd As New SqlCommand
        Dim pCN As SqlConnection = Globals.GetNewConnection
        oCmd.Connection = pCN
        oCmd.CommandText = "DELETE FROM Gardetro_M2M_Met WHERE WedID=@ID"

        Dim oPrm As New SqlParameter("@ID", SqlDbType.Decimal)
        ' Concatenating with an empty string turns Nothing into "", and the text becomes a Decimal
        ' only when the command runs. "17" removes the links of WedID 17, while "" or "abc" fails
        ' inside ExecuteNonQuery and nothing is deleted.
        oPrm.Value = "" & ID
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

#Region "Torlafen_Signatures"
    ''' <summary>
    ''' Inserts one signature and returns the value Globals.LastIdentity reads afterwards. The
    ''' initial -1 is never returned, because the method either reaches Return or throws.
    ''' </summary>
    Public Shared Function AddSqlTorlafen_Signatures(ByVal p As Torlafen_Signatures) As Long
        Dim pID As Long = -1
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN
        oCmd.CommandText = "INSERT INTO Torlafen_Signatures " & _
                "(S_Title, S_Text, S_Order) " & _
                "VALUES (@S_Title, @S_Text, @S_Order)"
        Dim oPrm As SqlParameter


        oPrm = New SqlParameter("@S_Title", SqlDbType.NVarChar)
        ' "" & value stores an empty string instead of NULL when title or text is Nothing. S_Order
        ' below is the only field here that can become NULL.
        oPrm.Value = "" & p.S_Title
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@S_Text", SqlDbType.NText)
        oPrm.Value = "" & p.S_Text
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@S_Order", SqlDbType.Int)
        ' S_Order is tested against Nothing and sent as DBNull in that case, otherwise its value
        ' goes as an Int.
        If p.S_Order Is Nothing Then oPrm.Value = DBNull.Value Else oPrm.Value = p.S_Order
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
            ' LastIdentity is given the same connection that ran the INSERT, and it is called
            ' before Finally closes that connection.
            pID = Globals.LastIdentity(pCN)
            Return pID
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Overwrites all three editable columns of the row matched by S_ID. An S_ID that matches no
    ''' row changes nothing and raises no error.
    ''' </summary>
    Public Shared Sub UpdateSqlTorlafen_Signatures(ByVal p As Torlafen_Signatures)
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN




        oCmd.CommandText = "UPDATE Torlafen_Signatures SET " & _
        "S_Title=@S_Title, " & _
        "S_Text=@S_Text, " & _
        "S_Order=@S_order" & _
        " WHERE S_ID=@S_ID"

        Dim oPrm As SqlParameter

        ' A size of 50 caps the title value sent at 50 characters. The insert sets no size, so
        ' there the length comes from the value.
        oPrm = New SqlParameter("@S_Title", SqlDbType.NVarChar, 50)
        oPrm.Value = "" & p.S_Title
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@S_Text", SqlDbType.NText)
        oPrm.Value = "" & p.S_Text
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@S_Order", SqlDbType.Int)
        If p.S_Order Is Nothing Then oPrm.Value = DBNull.Value Else oPrm.Value = p.S_Order
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@S_ID", SqlDbType.Decimal)
        oPrm.Value = p.S_ID
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub
    Public Shared Sub DeleteSqlTorlafen_Signatures(ByVal S_ID As Long)
        ' The pre-check runs as a separate scalar query. Any result other than the text "1",
        ' including no matching row, raises an ApplicationException before a connection for the
        ' DELETE is taken. S_ID is a Long, so only its digits enter the string.
        If Globals.Execute_ScalarSQL("select 1 from Torlafen_Signatures WHERE S_ID=" & S_ID & " and S_Allow_Delete = 1") <> "1" Then
            Throw New ApplicationException("Δεν έχετε δικαίωμα διαγραφής της Υπογραφής.")
        End If
        Dim oCmd As New SqlCommand
        Dim pCN As SqlConnection = Globals.GetNewConnection
        oCmd.Connection = pCN
        ' The WHERE clause repeats the S_Allow_Delete test, so the DELETE only removes the row if
        ' it is still marked deletable when the statement runs, not just when the check above ran.
        oCmd.CommandText = "DELETE FROM Torlafen_Signatures WHERE S_ID=@S_ID and S_Allow_Delete = 1"

        Dim oPrm As SqlParameter

        oPrm = New SqlParameter("@S_ID", SqlDbType.Decimal)
        oPrm.Value = S_ID
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

#End Region

#Region "Reports"
    ''' <summary>
    ''' Inserts a report row and returns LastIdentity for the connection. Tag_Name and Changed are
    ''' filled in here, not taken from the Report object.
    ''' </summary>
    Public Shared Function AddSqlReport(ByVal p As Report) As Long
        Dim pID As Long = -1
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN
        oCmd.CommandText = "INSERT INTO Torlafen_Reports " & _
                "(ReportTitle, SQLQuery, ReportType, Sequence, ReportFileName, ReportCategory, Tag_Name, Changed) " & _
                "VALUES (@ReportTitle, @SQLQuery, @ReportType, @Sequence, @ReportFileName, @ReportCategory, @Tag_Name, @Changed)"
        Dim oPrm As SqlParameter


        oPrm = New SqlParameter("@ReportTitle", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.ReportTitle
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@SQLQuery", SqlDbType.NVarChar)
        oPrm.Value = "" & p.SQLQuery
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportType", SqlDbType.NVarChar, 50)
        oPrm.Value = "" & p.ReportType
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Sequence", SqlDbType.Decimal)
        oPrm.Value = p.Sequence
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportFileName", SqlDbType.NVarChar, 50)
        oPrm.Value = "" & p.ReportFileName
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportCategory", SqlDbType.NVarChar, 50)
        oPrm.Value = "" & p.ReportCategory
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Tag_Name", SqlDbType.NVarChar, 50)
        ' The tag name comes from a separate Globals call made before the INSERT runs, and it is
        ' not read from p.
        oPrm.Value = Globals.MaxReport_TagName()
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Changed", SqlDbType.Bit)
        ' Every new report starts with Changed set to True.
        oPrm.Value = True
        oCmd.Parameters.Add(oPrm)


        Try
            oCmd.ExecuteNonQuery()
            pID = Globals.LastIdentity(pCN)
            Return pID
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Rewrites the user-editable report columns by ReportID. Tag_Name is not in the SET list, so
    ''' it keeps the value given at insert, and Changed is set to True again on every update.
    ''' </summary>
    Public Shared Sub UpdateSqlReport(ByVal p As Report)
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN
        oCmd.CommandText = "UPDATE Torlafen_Reports SET " & _
        "ReportTitle=@ReportTitle, " & _
        "SQLQuery=@SQLQuery, " & _
        "ReportType=@ReportType, " & _
        "Sequence=@Sequence, " & _
        "ReportFileName=@ReportFileName, " & _
        "ReportCategory=@ReportCategory, " & _
        "Changed=@Changed " & _
        "WHERE ReportID=@ReportID"



        Dim oPrm As SqlParameter

        oPrm = New SqlParameter("@ReportTitle", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.ReportTitle
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@SQLQuery", SqlDbType.NVarChar)
        oPrm.Value = "" & p.SQLQuery
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportType", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.ReportType
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Sequence", SqlDbType.Decimal)
        oPrm.Value = p.Sequence
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportFileName", SqlDbType.NVarChar, 50)
        oPrm.Value = "" & p.ReportFileName
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportCategory", SqlDbType.NVarChar, 50)
        oPrm.Value = "" & p.ReportCategory
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ReportID", SqlDbType.Decimal)
        oPrm.Value = p.ReportID
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Changed", SqlDbType.Bit)
        oPrm.Value = True
        oCmd.Parameters.Add(oPrm)



        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a report and its parameter rows. When pCN is Nothing it opens and later closes its
    ''' own connection. A caller-supplied connection is used as given and left open for the caller.
    ''' </summary>
    Public Shared Sub DeleteSqlReport(ByVal ReportID As Long, Optional ByVal pCN As SqlConnection = Nothing, Optional ByVal pTrans As SqlTransaction = Nothing)
        Dim oCmd As SqlCommand
        Dim internalConn As Boolean = (pCN Is Nothing)
        If internalConn Then pCN = Globals.GetNewConnection
        oCmd = New SqlCommand
        oCmd.Connection = pCN
        ' The transaction is attached only when one is passed. A caller whose connection already
        ' has a pending transaction must pass it too, or ExecuteNonQuery throws.
        If pTrans IsNot Nothing Then
            oCmd.Transaction = pTrans
        End If

        Try
            ' The same command object runs both statements, so its parameters are cleared before
            ' each one. Otherwise the second @ReportID would be added next to the first.
            oCmd.Parameters.Clear()
            ' Parameter rows are removed before the report row, so no Torlafen_Report_Parameters
            ' row is left with a ReportID whose report is gone. Without a transaction, a failure
            ' in the second DELETE leaves the first already done.
            oCmd.CommandText = " DELETE FROM Torlafen_Report_Parameters WHERE ReportID=@ReportID"
            Dim oPrm As New SqlParameter("@ReportID", SqlDbType.Decimal)
            oPrm.Value = ReportID
            oCmd.Parameters.Add(oPrm)
            oCmd.ExecuteNonQuery()

            oCmd.Parameters.Clear()
            oCmd.CommandText = " DELETE FROM Torlafen_Reports WHERE ReportID=@ReportID"
            oPrm = New SqlParameter("@ReportID", SqlDbType.Decimal)
            oPrm.Value = ReportID
            oCmd.Parameters.Add(oPrm)
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Only a connection created inside this method is closed. Closing a caller's
            ' connection would end its transaction and any later work on it.
            If internalConn Then
                pCN.Close()
                pCN.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "Torlafen_Report_Parameters"
    ''' <summary>
    ''' Inserts one parameter row for p.ReportID and, unlike the other Add methods, returns no
    ''' identity.
    ''' </summary>
    Public Shared Sub AddSqlReportParameter(ByVal p As ReportParameter)
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN

        oCmd.CommandText = "INSERT INTO Torlafen_Report_Parameters " & _
                "(ReportID, Caption, Name, ParameterType, SQLQuery, Sequence, P_Enabled) " & _
                "VALUES (@ReportID, @Caption, @Name, @ParameterType, @SQLQuery, @Sequence, @P_Enabled)"

        Dim oPrm As SqlParameter

        oPrm = New SqlParameter("@ReportID", SqlDbType.Decimal)
        oPrm.Value = p.ReportID
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Caption", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.Caption
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Name", SqlDbType.NVarChar)
        oPrm.Value = "" & p.Name
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ParameterType", SqlDbType.NVarChar)
        oPrm.Value = "" & p.ParameterType
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@SQLQuery", SqlDbType.NVarChar)
        oPrm.Value = "" & p.SQLQuery
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Sequence", SqlDbType.Decimal)
        oPrm.Value = p.Sequence
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@P_Enabled", SqlDbType.Bit)
        ' The Boolean is turned into 1 or 0 for the Bit column.
        oPrm.Value = IIf(p.P_Enabled, 1, 0)
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Updates a parameter by ParameterID. ReportID is in the SET list, so this can also move the
    ''' parameter to another report.
    ''' </summary>
    Public Shared Sub UpdateSqlReportParameter(ByVal p As ReportParameter)
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN
        oCmd.CommandText = "UPDATE Torlafen_Report_Parameters SET " & _
        "ReportID=@ReportID, " & _
        "Caption=@Caption, " & _
        "Name=@Name, " & _
        "ParameterType=@ParameterType, " & _
        "SQLQuery=@SQLQuery, " & _
        "Sequence=@Sequence, " & _
        "P_Enabled = @P_Enabled " & _
        "WHERE ParameterID=@ParameterID"

        Dim oPrm As SqlParameter

        oPrm = New SqlParameter("@ReportID", SqlDbType.Decimal)
        oPrm.Value = p.ReportID
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Caption", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.Caption
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Name", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.Name
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ParameterType", SqlDbType.NVarChar, 100)
        oPrm.Value = "" & p.ParameterType
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@SQLQuery", SqlDbType.NVarChar)
        oPrm.Value = "" & p.SQLQuery
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@Sequence", SqlDbType.Decimal)
        oPrm.Value = p.Sequence
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@P_Enabled", SqlDbType.Bit)
        oPrm.Value = IIf(p.P_Enabled, 1, 0)
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@ParameterID", SqlDbType.Decimal)
        oPrm.Value = p.ParameterID
        oCmd.Parameters.Add(oPrm)


        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a single parameter row by its own key, on its own connection.
    ''' </summary>
    Public Shared Sub DeleteSqlReportParameter(ByVal ParameterID As Long)
        Dim oCmd As New SqlCommand
        Dim pCN As SqlConnection = Globals.GetNewConnection
        oCmd.Connection = pCN

        oCmd.CommandText = " DELETE FROM Torlafen_Report_Parameters WHERE ParameterID=@ParameterID"
        Dim oPrm As New SqlParameter("@ParameterID", SqlDbType.Decimal)
        oPrm.Value = ParameterID
        oCmd.Parameters.Add(oPrm)
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same statement as the first step of DeleteSqlReport, on a fresh connection and
    ''' outside any transaction, and leaves the report row in place.
    ''' </summary>
    Public Shared Sub DeleteSqlReportParametersForReport(ByVal ReportID As Long)
        Dim oCmd As New SqlCommand
        Dim pCN As SqlConnection = Globals.GetNewConnection
        oCmd.Connection = pCN
        oCmd.CommandText = "DELETE FROM Torlafen_Report_Parameters WHERE ReportID=@ReportID"
        Dim oPrm As New SqlParameter("@ReportID", SqlDbType.Decimal)
        oPrm.Value = ReportID
        oCmd.Parameters.Add(oPrm)
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Deletes every Gardetro_Gen row whose Dilg_Date lies between the two dates, both ends included.
    ''' The strings are parsed with the current culture, so a string that does not parse throws
    ''' before anything is deleted.
    ''' </summary>
    Public Shared Sub Delete_Clinic_Recs(ByVal FromDt As String, ByVal ToDt As String)
        Dim oCmd As New SqlCommand
        Dim CN As SqlConnection = Globals.GetNewConnection
        oCmd.Connection = CN
        ' Both strings are converted before the command runs, so a bad value throws with nothing
        ' sent. The dates are then written into the SQL as fixed year-month-day text, and that
        ' text holds only digits and dashes.
        oCmd.CommandText = " DELETE FROM Gardetro_Gen WHERE Dilg_Date>='" & Convert.ToDateTime(FromDt).ToString("yyyy-MM-dd") & "' and Dilg_Date<='" & Convert.ToDateTime(ToDt).ToString("yyyy-MM-dd") & "'"
        ' 1800 seconds, which is thirty minutes, replaces the default command timeout of 30
        ' seconds, since this DELETE can cover many rows.
        oCmd.CommandTimeout = 1800

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            CN.Close()
            CN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites id_tomos_txt on the gardetro_id_tomos table from one of three source columns chosen
    ''' by tipos.
    ''' </summary>
    Public Shared Sub Update_Gardetro_Id_Tomos(ByVal tipos As Integer)
        Dim sqlConn As SqlConnection = Globals.GetNewConnection() 'sqlConnection
        Dim sqlComm As SqlCommand 'sqlCommand
        Dim sql As String = "update gardetro_id_tomos set " 'string containing sql command

        ' 1 copies id_arabic, 2 copies id_greek and 3 copies id_latinika. The statement has no
        ' WHERE clause, so it affects every row of the table.
        Select Case tipos
            Case 1
                sql += "id_tomos_txt=id_arabic"
            Case 2
                sql += "id_tomos_txt=id_greek"
            Case 3
                sql += "id_tomos_txt=id_latinika"
        End Select

        Try
            sqlComm = New SqlCommand(sql, sqlConn)
            sqlComm.ExecuteNonQuery()
            ' The command is disposed only on the success path, while the connection is closed in
            ' Finally in every case.
            sqlComm.Dispose()
        Catch ex As Exception
            Throw ex
        Finally
            sqlConn.Close()
            sqlConn.Dispose()
        End Try
    End Sub

#Region "Gardetro_EkthCat"
    ''' <summary>
    ''' Inserts a category description and template and returns LastIdentity for the connection,
    ''' following the same flow as the other Add methods.
    ''' </summary>
    Public Shared Function AddSqlGardetro_EkthCat(ByVal p As Gardetro_EkthCat) As Long
        Dim pID As Long = -1
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN
        oCmd.CommandText = "INSERT INTO Gardetro_EkthCat " & _
                "(EkthCat_Descr , EkthCat_Template) " & _
                "VALUES (@EkthCat_Descr ,@EkthCat_Template)"
        Dim oPrm As SqlParameter


        ' These parameters are VarChar and Text rather than NVarChar and NText, so the values are
        ' sent as non-Unicode strings.
        oPrm = New SqlParameter("@EkthCat_Descr", SqlDbType.VarChar, 50)
        oPrm.Value = "" & p.EkthCat_Descr
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@EkthCat_Template", SqlDbType.Text)
        oPrm.Value = "" & p.EkthCat_Template
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
            pID = Globals.LastIdentity(pCN)
            Return pID
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Overwrites the description and template of the row matched by EkthCat_ID. An unknown ID
    ''' updates nothing and raises no error.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_EkthCat(ByVal p As Gardetro_EkthCat)
        Dim pCN As SqlConnection = Globals.GetNewConnection
        Dim oCmd As New SqlCommand
        oCmd.Connection = pCN
        oCmd.CommandText = "UPDATE Gardetro_EkthCat SET " & _
                "EkthCat_Descr=@EkthCat_Descr, " & _
                "EkthCat_Template=@EkthCat_Template " & _
                "WHERE EkthCat_ID=@EkthCat_ID"

        Dim oPrm As SqlParameter

        oPrm = New SqlParameter("@EkthCat_Descr", SqlDbType.VarChar, 50)
        oPrm.Value = "" & p.EkthCat_Descr
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@EkthCat_Template", SqlDbType.Text)
        oPrm.Value = "" & p.EkthCat_Template
        oCmd.Parameters.Add(oPrm)

        oPrm = New SqlParameter("@EkthCat_ID", SqlDbType.Decimal)
        oPrm.Value = p.EkthCat_ID
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one category row by key on its own connection.
    ''' </summary>
    Public Shared Sub DeleteSqlGardetro_EkthCat(ByVal EkthCat_ID As Long)
        Dim oCmd As New SqlCommand
        Dim pCN As SqlConnection = Globals.GetNewConnection
        oCmd.Connection = pCN
        oCmd.CommandText = " DELETE FROM Gardetro_EkthCat WHERE EkthCat_ID=@EkthCat_ID"

        Dim oPrm As SqlParameter

        oPrm = New SqlParameter("@EkthCat_ID", SqlDbType.Decimal)
        oPrm.Value = EkthCat_ID
        oCmd.Parameters.Add(oPrm)

        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            pCN.Close()
            pCN.Dispose()
        End Try
    End Sub

#End Region

End Class
