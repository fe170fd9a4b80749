' Loads signature, report and report-parameter records from SQL Server into their object types,
' with three loaders for each: one row by key, all rows with an optional row cap, and a search
' driven by optional string criteria. Every method opens its own connection through
' Globals.GetNewConnection and prefixes the entity's shared column script to build the SELECT. It
' then reads through a SqlDataReader, copying columns into fresh objects, and closes the reader,
' command and connection before returning. No state is kept between calls, and database NULLs are
' mapped to fallback values instead of being passed to callers. Option Strict Off is what allows
' the late-bound "" & dr(...) concatenations used throughout.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

    ''' <summary>
    ''' Returns one signature by key; when no row matches, the caller still gets a newly constructed
    ''' Torlafen_Signatures with default field values, not Nothing, so an empty result looks like a
    ''' blank record.
    ''' </summary>
    Public Shared Function LoadTorlafen_SignaturesFromDb(ByVal S_ID As Long) As Torlafen_Signatures
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        LoadTorlafen_SignaturesFromDb = New Torlafen_Signatures()
        ' Torlafen_Signatures.SQL_Script must supply the columns and source so that a WHERE
        ' clause, or in the list loaders a TOP prefix and ORDER BY, can be joined directly to it.
        cmdGet = New SqlClient.SqlCommand("SELECT " & Torlafen_Signatures.SQL_Script & " WHERE S_ID=@S_ID", conn)

        ' Fill in the parameters
        Dim pS_ID As New SqlClient.SqlParameter("@S_ID", SqlDbType.Decimal)
        ' The Long key travels as a Decimal parameter, which holds any whole Long value exactly.
        pS_ID.Value = S_ID
        cmdGet.Parameters.Add(pS_ID)

        ' Execute the command
        dr = cmdGet.ExecuteReader()
        ' Only the first row is read; any further matching rows are ignored.
        If (dr.Read()) Then
            ' Iterate through the results, of which there should only be one...
            LoadTorlafen_SignaturesFromDb.S_ID = Convert.ToInt32(dr("S_ID"))
            ' Concatenating with "" turns a database NULL into an empty string, because Visual
            ' Basic concatenation treats DBNull as empty, so S_Title and S_Text are never Nothing
            ' after loading.
            LoadTorlafen_SignaturesFromDb.S_Title = "" & dr("S_Title")
            LoadTorlafen_SignaturesFromDb.S_Text = "" & dr("S_Text")
            ' A NULL S_Order is set to Nothing, which Visual Basic turns into the default value of
            ' the property's type; a stored value outside the Int32 range makes Convert.ToInt32
            ' throw OverflowException.
            If (dr("S_Order") Is DBNull.Value) Then
                LoadTorlafen_SignaturesFromDb.S_Order = Nothing
            Else
                LoadTorlafen_SignaturesFromDb.S_Order = Convert.ToInt32(dr("S_Order"))
            End If
            ' When S_Allow_Delete is NULL the property is left untouched and keeps whatever the
            ' constructor gave it.
            If dr("S_Allow_Delete") IsNot DBNull.Value Then LoadTorlafen_SignaturesFromDb.S_Allow_Delete = Convert.ToBoolean(dr("S_Allow_Delete"))
        End If
        ' Clean up
        dr.Close()
        ' The reader is closed first because an open reader keeps the connection busy; the command
        ' and connection are released afterwards.
        cmdGet.Dispose()
        conn.Close()
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Returns all signatures sorted by title, capped at iCount rows, where -1 means no cap. For
    ''' example, iCount = 5 produces "SELECT  TOP 5   &lt;script&gt; ORDER BY S_Title".
    ''' </summary>
    Public Shared Function LoadAllTorlafen_SignaturesFromDb(ByVal iCount As Integer) As Torlafen_SignaturesCollection

        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim sTopStatement As String = ""

        If iCount <> -1 Then
            ' Any value other than -1 adds a TOP clause, so iCount = 0 returns an empty
            ' collection.
            sTopStatement = " TOP " & iCount & " "
        End If
        cmdGet = New SqlClient.SqlCommand("SELECT " & sTopStatement & " " & Torlafen_Signatures.SQL_Script & " ORDER BY S_Title", conn)

        ' Execute the command
        Dim dr As SqlClient.SqlDataReader = cmdGet.ExecuteReader()
        LoadAllTorlafen_SignaturesFromDb = New Torlafen_SignaturesCollection()

        Dim tmp As Torlafen_Signatures
        ' Each row goes into a new object with the same column mapping and NULL rules as the
        ' single-row loader; keep all three signature mappings in step when a column changes.
        Do While (dr.Read())
            ' Iterate through the results...
            tmp = New Torlafen_Signatures
            tmp.S_ID = Convert.ToInt32(dr("S_ID"))
            tmp.S_Title = "" & dr("S_Title")
            tmp.S_Text = "" & dr("S_Text")
            If (dr("S_Order") Is DBNull.Value) Then
                tmp.S_Order = Nothing
            Else
                tmp.S_Order = Convert.ToInt32(dr("S_Order"))
            End If
            If dr("S_Allow_Delete") IsNot DBNull.Value Then tmp.S_Allow_Delete = Convert.ToBoolean(dr("S_Allow_Delete"))
            LoadAllTorlafen_SignaturesFromDb.Add(tmp)
        Loop
        ' Clean up
        dr.Close()
        cmdGet.Dispose()
        conn.Close()
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Search overload: an empty pS_ID or pS_Title drops that filter, so passing two empty strings
    ''' behaves like the unfiltered overload with the same title ordering.
    ''' </summary>
    Public Shared Function LoadAllTorlafen_SignaturesFromDb(ByVal pS_ID As String, ByVal pS_Title As String, ByVal iCount As Integer) As Torlafen_SignaturesCollection

        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim sWhereStatement As String
        Dim sTopStatement As String = ""

        If iCount <> -1 Then
            sTopStatement = " TOP " & iCount & " "
        End If
        ' "WHERE 1=1" is always true, which lets each optional condition be appended with a
        ' leading AND whichever filters are present.
        sWhereStatement = "WHERE 1=1"

        If (pS_ID <> "") Then
            sWhereStatement &= " AND S_ID=@S_ID"
        End If
        If (pS_Title <> "") Then
            sWhereStatement &= " AND S_Title LIKE @S_Title"
        End If

        cmdGet = New SqlClient.SqlCommand("SELECT " & sTopStatement & " " & Torlafen_Signatures.SQL_Script & " " & sWhereStatement & " ORDER BY S_Title", conn)

        ' Fill in the parameters
        If (pS_ID <> "") Then
            ' The key arrives as text and is bound through AddWithValue, so SQL Server converts
            ' the string when comparing it with the S_ID column.
            cmdGet.Parameters.AddWithValue("@S_ID", pS_ID)
        End If
        If (pS_Title <> "") Then
            ' A "*" typed by the user becomes the LIKE wildcard and a trailing "%" is added,
            ' making this a prefix match: "Ma*n" becomes "Ma%n%" and matches "Main office". A "%"
            ' or "_" already in the input passes through as a LIKE wildcard.
            cmdGet.Parameters.AddWithValue("@S_Title", pS_Title.Replace("*", "%") & "%")
        End If

        ' Execute the command
        Dim dr As SqlClient.SqlDataReader = Nothing
        ' dr starts as Nothing so the Finally block can tell whether ExecuteReader produced a
        ' reader; the command and connection are released even when the query or a column
        ' conversion throws.
        Try
            dr = cmdGet.ExecuteReader()
        LoadAllTorlafen_SignaturesFromDb = New Torlafen_SignaturesCollection()

        Dim tmp As Torlafen_Signatures
        Do While (dr.Read())
            ' Iterate through the results...
            tmp = New Torlafen_Signatures
            tmp.S_ID = Convert.ToInt32(dr("S_ID"))
            tmp.S_Title = "" & dr("S_Title")
            tmp.S_Text = "" & dr("S_Text")
            If (dr("S_Order") Is DBNull.Value) Then
                tmp.S_Order = Nothing
            Else
                tmp.S_Order = Convert.ToInt32(dr("S_Order"))
            End If
            If dr("S_Allow_Delete") IsNot DBNull.Value Then tmp.S_Allow_Delete = Convert.ToBoolean(dr("S_Allow_Delete"))
            LoadAllTorlafen_SignaturesFromDb.Add(tmp)
        Loop
        Finally
            ' Clean up
            If dr IsNot Nothing Then dr.Close()
            cmdGet.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns one report by ReportID; as with signatures, a missing row gives a blank Report
    ''' rather than Nothing.
    ''' </summary>
    Public Shared Function LoadReportsFromDb(ByVal ReportID As Long) As Report
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        LoadReportsFromDb = New Report()
        ' Report.SelectStatement must end where a WHERE clause can follow directly.
        cmdGet = New SqlClient.SqlCommand("SELECT " & Report.SelectStatement & " WHERE  ReportID=@ReportID", conn)
        ' Fill in the parameters
        Dim prmReportID As New SqlClient.SqlParameter("@ReportID", SqlDbType.Decimal)
        prmReportID.Value = ReportID
        cmdGet.Parameters.Add(prmReportID)

        ' Execute the command
        dr = cmdGet.ExecuteReader()
        If (dr.Read()) Then
            ' Iterate through the results, of which there should only be one...
            LoadReportsFromDb.ReportID = Convert.ToInt32(dr("ReportID"))
            LoadReportsFromDb.ReportTitle = "" & dr("ReportTitle")
            LoadReportsFromDb.SQLQuery = "" & dr("SQLQuery")
            LoadReportsFromDb.ReportType = "" & dr("ReportType")
            LoadReportsFromDb.ReportFileName = "" & dr("ReportFileName")
            LoadReportsFromDb.ReportCategory = "" & dr("ReportCategory")
            ' A NULL Sequence is loaded as 1, so callers never see a missing sequence on a Report.
            If (System.DBNull.Value Is dr("Sequence")) Then
                LoadReportsFromDb.Sequence = 1
            Else
                LoadReportsFromDb.Sequence = Convert.ToInt32(dr("Sequence"))
            End If
        End If
        ' Clean up
        dr.Close()
        cmdGet.Dispose()
        conn.Close()
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Lists reports by Sequence with the same iCount convention: -1 for all rows, any other value
    ''' becomes TOP.
    ''' </summary>
    Public Shared Function LoadAllReportsFromDb(ByVal iCount As Integer) As ReportCollection
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim sTopStatement As String = ""

        If iCount <> -1 Then
            sTopStatement = " TOP " & iCount & " "
        End If
        cmdGet = New SqlClient.SqlCommand("SELECT " & sTopStatement & " " & Report.SelectStatement & " ORDER BY Sequence", conn)

        ' Execute the command
        Dim dr As SqlClient.SqlDataReader = cmdGet.ExecuteReader()
        LoadAllReportsFromDb = New ReportCollection()

        Dim tmp As Report
        Do While (dr.Read())
            ' Iterate through the results...
            tmp = New Report
            tmp.ReportID = Convert.ToInt32(dr("ReportID"))
            tmp.ReportTitle = "" & dr("ReportTitle")
            tmp.SQLQuery = "" & dr("SQLQuery")
            tmp.ReportType = "" & dr("ReportType")
            tmp.ReportFileName = "" & dr("ReportFileName")
            tmp.ReportCategory = "" & dr("ReportCategory")
            ' ORDER BY works on the raw column, and SQL Server sorts NULLs first in ascending
            ' order. A NULL row loaded as 1 can therefore come before a row stored as 0, giving
            ' Sequence values 1, 0 in the collection.
            If (System.DBNull.Value Is dr("Sequence")) Then
                tmp.Sequence = 1
            Else
                tmp.Sequence = Convert.ToInt32(dr("Sequence"))
            End If
            LoadAllReportsFromDb.Add(tmp)

        Loop
        ' Clean up
        dr.Close()
        cmdGet.Dispose()
        conn.Close()
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Search overload: each non-empty string adds both a condition and its parameter. The two
    ''' blocks below must stay in step, because a condition without a bound parameter makes the
    ''' query fail.
    ''' </summary>
    Public Shared Function LoadAllReportsFromDb(ByVal pReportID As String, ByVal pReportTitle As String, ByVal pReportType As String, ByVal pSequence As String, ByVal iCount As Integer) As ReportCollection
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim sWhereStatement As String
        Dim sSQLstatement As String
        Dim sTopStatement As String = ""

        If iCount <> -1 Then
            sTopStatement = " TOP " & iCount & " "
        End If
        sWhereStatement = "WHERE 1=1"

        If (pReportID <> "") Then
            sWhereStatement &= " AND ReportID=@ReportID"
        End If
        If (pReportTitle <> "") Then
            sWhereStatement &= " AND ReportTitle LIKE @ReportTitle"
        End If
        If (pReportType <> "") Then
            sWhereStatement &= " AND ReportType LIKE @ReportType"
        End If
        If (pSequence <> "") Then
            sWhereStatement &= " AND Sequence=@Sequence"
        End If

        ' Unlike the unfiltered overload, this one sorts by T1.Sequence, so it depends on
        ' Report.SelectStatement exposing the report table under the alias T1.
        sSQLstatement = "SELECT " & sTopStatement & " " & Report.SelectStatement & " " & sWhereStatement & " ORDER BY T1.Sequence"
        cmdGet = New SqlClient.SqlCommand(sSQLstatement, conn)

        ' Fill in the parameters
        If (pReportID <> "") Then
            cmdGet.Parameters.AddWithValue("@ReportID", pReportID)
        End If
        If (pReportTitle <> "") Then
            ' Title is a prefix match: "*" becomes "%" and a trailing "%" is appended, so "Sales"
            ' matches "Sales by month".
            cmdGet.Parameters.AddWithValue("@ReportTitle", pReportTitle.Replace("*", "%") & "%")
        End If
        If (pReportType <> "") Then
            ' ReportType gets no trailing "%", so input without "*" must match the whole column
            ' value: "PDF" matches only "PDF", while "P*" matches any type starting with P.
            cmdGet.Parameters.AddWithValue("@ReportType", pReportType.Replace("*", "%"))
        End If
        If (pSequence <> "") Then
            cmdGet.Parameters.AddWithValue("@Sequence", pSequence)
        End If

        ' Execute the command
        Dim dr As SqlClient.SqlDataReader = Nothing
        ' The Try/Finally releases the reader, command and connection even if reading fails
        ' partway.
        Try
            dr = cmdGet.ExecuteReader()
        LoadAllReportsFromDb = New ReportCollection()

        Dim tmp As Report
        Do While (dr.Read())
            ' Iterate through the results...
            tmp = New Report
            tmp.ReportID = Convert.ToInt32(dr("ReportID"))
            tmp.ReportTitle = "" & dr("ReportTitle")
            tmp.SQLQuery = "" & dr("SQLQuery")
            tmp.ReportType = "" & dr("ReportType")
            tmp.ReportFileName = "" & dr("ReportFileName")
            tmp.ReportCategory = "" & dr("ReportCategory")
            If (System.DBNull.Value Is dr("Sequence")) Then
                tmp.Sequence = 1
            Else
                tmp.Sequence = Convert.ToInt32(dr("Sequence"))
            End If
            LoadAllReportsFromDb.Add(tmp)

        Loop
        Finally
            ' Clean up
            If dr IsNot Nothing Then dr.Close()
            cmdGet.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns one report parameter by ParameterID, or a blank ReportParameter when none matches.
    ''' ParameterID and ReportID must not be NULL, since Convert.ToInt32 throws InvalidCastException
    ''' on DBNull.
    ''' </summary>
    Public Shared Function LoadReportParametersFromDb(ByVal ParameterID As Long) As ReportParameter
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        LoadReportParametersFromDb = New ReportParameter()

        cmdGet = New SqlClient.SqlCommand("SELECT " & ReportParameter.SelectStatement & " WHERE  ParameterID=@ParameterID", conn)

        ' Fill in the parameters
        Dim prmParameterID As New SqlClient.SqlParameter("@ParameterID", SqlDbType.Decimal)
        prmParameterID.Value = ParameterID
        cmdGet.Parameters.Add(prmParameterID)

        ' Execute the command
        dr = cmdGet.ExecuteReader()
        If (dr.Read()) Then
            ' Iterate through the results, of which there should only be one...

            LoadReportParametersFromDb.ParameterID = Convert.ToInt32(dr("ParameterID"))
            LoadReportParametersFromDb.ReportID = Convert.ToInt32(dr("ReportID"))
            LoadReportParametersFromDb.Caption = "" & dr("Caption")
            LoadReportParametersFromDb.Name = "" & dr("Name")
            LoadReportParametersFromDb.ParameterType = "" & dr("ParameterType")
            LoadReportParametersFromDb.SQLQuery = "" & dr("SQLQuery")
            If (System.DBNull.Value Is dr("Sequence")) Then
                LoadReportParametersFromDb.Sequence = 1
            Else
                LoadReportParametersFromDb.Sequence = Convert.ToInt32(dr("Sequence"))
            End If
            ' A NULL P_Enabled is loaded as 1, the same value used for an enabled row.
            If (System.DBNull.Value Is dr("P_Enabled")) Then
                LoadReportParametersFromDb.P_Enabled = 1
            Else
                LoadReportParametersFromDb.P_Enabled = Convert.ToInt32(dr("P_Enabled"))
            End If

        End If
        ' Clean up
        dr.Close()
        cmdGet.Dispose()
        conn.Close()
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Returns parameters from every report sorted by Sequence alone, so the sequences of different
    ''' reports are interleaved rather than grouped by ReportID.
    ''' </summary>
    Public Shared Function LoadAllReportParametersFromDb(ByVal iCount As Integer) As ReportParameterCollection
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim sTopStatement As String = ""

        If iCount <> -1 Then
            sTopStatement = " TOP " & iCount & " "
        End If
        cmdGet = New SqlClient.SqlCommand("SELECT " & sTopStatement & " " & ReportParameter.SelectStatement & " ORDER BY Sequence", conn)

        ' Execute the command
        Dim dr As SqlClient.SqlDataReader = cmdGet.ExecuteReader()
        LoadAllReportParametersFromDb = New ReportParameterCollection()

        Dim tmp As ReportParameter
        Do While (dr.Read())
            ' Iterate through the results...
            tmp = New ReportParameter
            tmp.ParameterID = Convert.ToInt32(dr("ParameterID"))
            tmp.ReportID = Convert.ToInt32(dr("ReportID"))
            tmp.Caption = "" & dr("Caption")
            tmp.Name = "" & dr("Name")
            tmp.ParameterType = "" & dr("ParameterType")
            tmp.SQLQuery = "" & dr("SQLQuery")
            If (System.DBNull.Value Is dr("Sequence")) Then
                tmp.Sequence = 1
            Else
                tmp.Sequence = Convert.ToInt32(dr("Sequence"))
            End If
            If (System.DBNull.Value Is dr("P_Enabled")) Then
                tmp.P_Enabled = 1
            Else
                tmp.P_Enabled = Convert.ToInt32(dr("P_Enabled"))
            End If
            LoadAllReportParametersFromDb.Add(tmp)

        Loop
        ' Clean up
        dr.Close()
        cmdGet.Dispose()
        conn.Close()
        conn.Dispose()
    End Function

    ''' <summary>
    ''' Search overload with seven optional criteria passed as strings, where an empty string means
    ''' no filter, plus the usual iCount cap.
    ''' </summary>
    Public Shared Function LoadAllReportParametersFromDb(ByVal pParameterID As String, ByVal pReportID As String, ByVal pCaption As String, ByVal pName As String, ByVal pParameterType As String, ByVal pSequence As String, ByVal pEnabled As String, ByVal iCount As Integer) As ReportParameterCollection
        Dim cmdGet As SqlClient.SqlCommand
        Dim conn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim sWhereStatement As String
        Dim sTopStatement As String = ""
        sWhereStatement = "WHERE 1=1"

        If iCount <> -1 Then
            sTopStatement = " TOP " & iCount & " "
        End If

        ' Conditions are added in a different order from the parameters below; SqlClient binds by
        ' name, so only the names have to match.
        If (pReportID <> "") Then
            sWhereStatement &= " AND ReportID=@ReportID"
        End If
        If (pParameterID <> "") Then
            sWhereStatement &= " AND ParameterID=@ParameterID"
        End If
        If (pCaption <> "") Then
            sWhereStatement &= " AND Caption LIKE @Caption"
        End If
        If (pName <> "") Then
            sWhereStatement &= " AND Name LIKE @Name"
        End If
        If (pParameterType <> "") Then
            sWhereStatement &= " AND ParameterType LIKE @ParameterType"
        End If
        If (pSequence <> "") Then
            sWhereStatement &= " AND Sequence=@Sequence"
        End If
        If (pEnabled <> "") Then
            ' This compares the raw column, so a row whose P_Enabled is NULL never matches any
            ' pEnabled filter, even though it would be loaded with P_Enabled = 1.
            sWhereStatement &= " AND P_Enabled = @P_Enabled"
        End If

        cmdGet = New SqlClient.SqlCommand("SELECT " & sTopStatement & " " & ReportParameter.SelectStatement & " " & sWhereStatement & " ORDER BY Sequence", conn)

        ' Fill in the parameters
        If (pReportID <> "") Then
            cmdGet.Parameters.AddWithValue("@ReportID", pReportID)
        End If
        If (pParameterID <> "") Then
            cmdGet.Parameters.AddWithValue("@ParameterID", pParameterID)
        End If
        If (pCaption <> "") Then
            ' Caption is a prefix match: "*" becomes "%" and a trailing "%" is appended.
            cmdGet.Parameters.AddWithValue("@Caption", pCaption.Replace("*", "%") & "%")
        End If
        If (pName <> "") Then
            ' Name and ParameterType only swap "*" for "%", so input without "*" must equal the
            ' whole value.
            cmdGet.Parameters.AddWithValue("@Name", pName.Replace("*", "%"))
        End If
        If (pParameterType <> "") Then
            cmdGet.Parameters.AddWithValue("@ParameterType", pParameterType.Replace("*", "%"))
        End If
        If (pSequence <> "") Then
            cmdGet.Parameters.AddWithValue("@Sequence", pSequence)
        End If
        If (pEnabled <> "") Then
            ' pEnabled is bound as text, for example "1", and SQL Server converts it when
            ' comparing it with the P_Enabled column.
            cmdGet.Parameters.AddWithValue("@P_Enabled", pEnabled)
        End If

        ' Execute the command
        Dim dr As SqlClient.SqlDataReader = Nothing
        ' dr stays Nothing if ExecuteReader throws, and the Finally block checks for that before
        ' closing it.
        Try
            dr = cmdGet.ExecuteReader()
        LoadAllReportParametersFromDb = New ReportParameterCollection()

        Dim tmp As ReportParameter
        Do While (dr.Read())
            ' Iterate through the results...
            tmp = New ReportParameter
            tmp.ParameterID = Convert.ToInt32(dr("ParameterID"))
            tmp.ReportID = Convert.ToInt32(dr("ReportID"))
            tmp.Caption = "" & dr("Caption")
            tmp.Name = "" & dr("Name")
            tmp.ParameterType = "" & dr("ParameterType")
            tmp.SQLQuery = "" & dr("SQLQuery")
            If (System.DBNull.Value Is dr("Sequence")) Then
                tmp.Sequence = 1
            Else
                tmp.Sequence = Convert.ToInt32(dr("Sequence"))
            End If
            If (System.DBNull.Value Is dr("P_Enabled")) Then
                tmp.P_Enabled = 1
            Else
                tmp.P_Enabled = Convert.ToInt32(dr("P_Enabled"))
            End If
            LoadAllReportParametersFromDb.Add(tmp)

        Loop
        Finally
            ' Clean up
            If dr IsNot Nothing Then dr.Close()
            cmdGet.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
    End Function

End Class
