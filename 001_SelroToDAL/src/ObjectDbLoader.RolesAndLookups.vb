' Loads applications, roles, user-role links and the Ypikootita, Epaggelma and Thriskeuma lookups
' from SQL Server into Objects types and their collections. Each method takes a new connection
' from Globals.GetNewConnection and builds one SELECT from the type's SelectStatement, with an
' optional TOP, WHERE and ORDER BY. It reads the rows with a SqlDataReader, copies the columns
' into new objects, and then closes the reader, command and connection itself. Single-record
' loaders look up a key and return an unfilled object when nothing matches. The load-all overloads
' return every row, or only the first iCount when iCount is not -1. No state is shared between
' calls.
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

#Region " 'Application' Load Method "

    ''' <summary>
    ''' Filters combine with AND. An empty argument leaves its column unfiltered, and so does
    ''' Nothing, which VB compares as equal to "". With every argument empty and iCount -1, all
    ''' applications come back ordered by AppName. pAppID and pIsActive arrive as text and go out as
    ''' string parameters, so SQL Server does the type conversion.
    ''' </summary>
    Public Shared Function LoadAllApplicationFromDb(ByVal pAppID As String, ByVal pAppName As String, ByVal pAppText As String, ByVal pAppVer As String, ByVal pAppDate As String, ByVal pIsActive As String, ByVal iCount As Integer) As Objects.ApplicationCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.ApplicationCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Application
        Dim whereClause As String
        Dim strTop As String = ""
        Dim params As New List(Of SqlClient.SqlParameter)

        ' -1 means no limit. Any other value is written into the SQL as TOP n, so 0 gives an empty
        ' result. Because ORDER BY is applied, TOP keeps the first n rows in AppName order.
        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        ' A condition that is always true lets each filter below start with " AND " without
        ' tracking whether it is the first one.
        whereClause = "WHERE 1=1"

        'pAppID
        If pAppID <> "" Then
            whereClause &= " AND AppID=@AppID"
            params.Add(New SqlClient.SqlParameter("@AppID", pAppID))
        End If

        'pAppName
        If pAppName <> "" Then
            whereClause &= " AND AppName LIKE @AppName"
            ' Text filters become prefix matches. Each * turns into the % wildcard and a trailing
            ' % is added, so "ab*c" is sent as "ab%c%". That matches any name starting with "ab"
            ' that has a "c" somewhere later.
            params.Add(New SqlClient.SqlParameter("@AppName", pAppName.Replace("*", "%") & "%"))
        End If

        'pAppText
        If pAppText <> "" Then
            whereClause &= " AND AppText LIKE @AppText"
            params.Add(New SqlClient.SqlParameter("@AppText", pAppText.Replace("*", "%") & "%"))
        End If

        'pAppVer
        If pAppVer <> "" Then
            whereClause &= " AND AppVer LIKE @AppVer"
            params.Add(New SqlClient.SqlParameter("@AppVer", pAppVer.Replace("*", "%") & "%"))
        End If

        'pAppDate
        If pAppDate <> "" Then
            ' The date is parsed with the current culture and written back as quoted yyyy-MM-dd
            ' text, so only the day part is compared. If parsing throws, the append never runs.
            ' The date filter is then dropped with no error, and the other filters still apply.
            Try
                whereClause &= " AND " & _
                    "AppDate ='" & Convert.ToDateTime(pAppDate).ToString("yyyy-MM-dd") & "'"
            Catch x As Exception

            End Try

        End If


        'pIsActive
        If pIsActive <> "" Then
            whereClause &= " AND IsActive=@IsActive"
            params.Add(New SqlClient.SqlParameter("@IsActive", pIsActive))
        End If

        ' SelectStatement sits between SELECT [TOP n] and the WHERE clause, so it has to supply
        ' the column list and the FROM part and nothing that belongs after WHERE.
        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Application.SelectStatement & " " & _
                whereClause & _
                " ORDER BY AppName", cn)
        ' Parameters are added only for filters that were used, so the list holds exactly the @
        ' names that appear in whereClause.
        cmd.Parameters.AddRange(params.ToArray())

        ' The Finally block below releases the reader, command and connection even if a row fails
        ' to convert part way through the loop.
        Try
        ' No Open call appears here, so the connection from Globals.GetNewConnection has to be
        ' open already when ExecuteReader runs.
        dr = cmd.ExecuteReader()

        returnColl = New Objects.ApplicationCollection()

        Do While (dr.Read())

            itm = New Application()

            ' Convert.ToInt32 throws on DBNull, so every row needs a filled AppID.
            itm.AppID = Convert.ToInt32(dr.Item("AppID"))


            ' Concatenating with "" turns DBNull into an empty string instead of throwing. Every
            ' text column in this file is read this way.
            itm.AppName = "" & dr.Item("AppName")

            itm.AppText = "" & dr.Item("AppText")

            itm.AppVer = "" & dr.Item("AppVer")

            ' NULL dates map to Nothing and NULL flags map to False, so callers cannot tell a NULL
            ' IsActive from a stored false.
            If dr.Item("AppDate") Is DBNull.Value Then
                itm.AppDate = Nothing
            Else
                itm.AppDate = Convert.ToDateTime(dr.Item("AppDate"))
            End If


            If dr.Item("IsActive") Is DBNull.Value Then
                itm.IsActive = False
            Else
                itm.IsActive = Convert.ToBoolean(dr.Item("IsActive"))
            End If


            returnColl.Add(itm)

        Loop

        Finally
            If dr IsNot Nothing Then dr.Close()
            cmd.Dispose()

            cn.Close()
            cn.Dispose()
        End Try

        Return returnColl

    End Function

#End Region

#Region " 'Role' Load Methods "

    ''' <summary>
    ''' Looks up one role by key and fills the result from the first matching row. With no match, a
    ''' new unfilled Role comes back rather than Nothing. The Long key is sent as a Decimal
    ''' parameter. Reading it back with Convert.ToInt32 throws an OverflowException for values
    ''' outside the Int32 range.
    ''' </summary>
    Public Shared Function LoadRoleFromDb(ByVal RoleID As Long) As Objects.Role

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        Dim returnObj As New Objects.Role()

        ' RoleID has no T1 prefix here, unlike the filtered overload, so the name has to be
        ' unambiguous among the tables in Role.SelectStatement.
        cmd = New SqlClient.SqlCommand( _
                "SELECT " & Role.SelectStatement & " " & _
                "WHERE " & _
                " RoleID=@RoleID", cn)

        Dim param As SqlClient.SqlParameter
        param = New SqlClient.SqlParameter("@RoleID", SqlDbType.Decimal)
        param.Value = RoleID
        cmd.Parameters.Add(param)

        Try
        dr = cmd.ExecuteReader()

        If (dr.Read()) Then

            returnObj.RoleID = Convert.ToInt32(dr.Item("RoleID"))


            returnObj.RoleDescr = "" & dr.Item("RoleDescr")


            ' AppID and AppName come from the same row as the role, so Role.SelectStatement has to
            ' return application columns alongside the role ones.
            returnObj.AppID = Convert.ToInt32(dr.Item("AppID"))


            returnObj.AppName = "" & dr.Item("AppName")

        End If

        Finally
            If dr IsNot Nothing Then dr.Close()
            cmd.Dispose()

            cn.Close()
            cn.Dispose()
        End Try

        Return returnObj

    End Function


    ''' <summary>
    ''' Returns every role sorted by RoleDescr, or only the first iCount rows when iCount is not -1.
    ''' Cleanup runs in sequence after the last row has been read.
    ''' </summary>
    Public Shared Function LoadAllRoleFromDb(ByVal iCount As Integer) As Objects.RoleCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.RoleCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Role

        Dim strTop As String = ""
        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If


        ' No WHERE clause is added, so the text is just SELECT, the optional TOP, SelectStatement
        ' and ORDER BY.
        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Role.SelectStatement & _
                " ORDER BY RoleDescr", cn)

        dr = cmd.ExecuteReader()

        returnColl = New Objects.RoleCollection()

        Do While (dr.Read())

            itm = New Role()


            ' The mapping matches LoadRoleFromDb, so a column added to Role has to be read in all
            ' three role loaders.
            itm.RoleID = Convert.ToInt32(dr.Item("RoleID"))


            itm.RoleDescr = "" & dr.Item("RoleDescr")


            itm.AppID = Convert.ToInt32(dr.Item("AppID"))


            itm.AppName = "" & dr.Item("AppName")


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function

    ''' <summary>
    ''' Each non-empty argument adds one AND condition. pRoleID and pAppID match exactly. pRoleDescr
    ''' matches by prefix, so "Adm*" becomes "Adm%%", which behaves like "Adm%".
    ''' </summary>
    Public Shared Function LoadAllRoleFromDb(ByVal pRoleID As String, ByVal pRoleDescr As String, ByVal pAppID As String, ByVal iCount As Integer) As Objects.RoleCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.RoleCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Role
        Dim whereClause As String
        Dim strTop As String = ""
        Dim params As New List(Of SqlClient.SqlParameter)

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        whereClause = "WHERE 1=1"

        'pRoleID
        If pRoleID <> "" Then
            ' These columns carry the T1 prefix, so Role.SelectStatement must give the role table
            ' the alias T1.
            whereClause &= " AND T1.RoleID=@RoleID"
            params.Add(New SqlClient.SqlParameter("@RoleID", pRoleID))
        End If

        'pRoleDescr
        If pRoleDescr <> "" Then
            whereClause &= " AND T1.RoleDescr LIKE @RoleDescr"
            params.Add(New SqlClient.SqlParameter("@RoleDescr", pRoleDescr.Replace("*", "%") & "%"))
        End If

        'pAppID
        If pAppID <> "" Then
            whereClause &= " AND T1.AppID=@AppID"
            params.Add(New SqlClient.SqlParameter("@AppID", pAppID))
        End If


        ' whereClause is always present here, since "WHERE 1=1" keeps the SQL valid when no filter
        ' was given.
        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Role.SelectStatement & " " & _
                whereClause & _
                " ORDER BY RoleDescr", cn)
        cmd.Parameters.AddRange(params.ToArray())

        dr = cmd.ExecuteReader()

        returnColl = New Objects.RoleCollection()

        Do While (dr.Read())

            itm = New Role()


            ' The mapping is the same as in the other role loaders, so a NULL RoleID or AppID
            ' throws here too.
            itm.RoleID = Convert.ToInt32(dr.Item("RoleID"))


            itm.RoleDescr = "" & dr.Item("RoleDescr")


            itm.AppID = Convert.ToInt32(dr.Item("AppID"))


            itm.AppName = "" & dr.Item("AppName")


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function


#End Region

#Region " 'Ypikootita' Load Methods "

    ''' <summary>
    ''' Looks up one Ypikootita by key and returns an unfilled object on a miss. The WHERE, the
    ''' reads and the ORDER BY in the other Ypikootita loaders all take their column names from
    ''' Tables_Var, so a rename there moves all of them together.
    ''' </summary>
    Public Shared Function LoadYpikootitaFromDb(ByVal YpikID As Long) As Objects.Ypikootita

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        Dim returnObj As New Objects.Ypikootita()

        cmd = New SqlClient.SqlCommand( _
                "SELECT " & Ypikootita.SelectStatement & " " & _
                "WHERE " & _
                Tables_Var.YpikID & "=@YpikID", cn)

        Dim param As SqlClient.SqlParameter
        ' The Long key is sent as a Decimal parameter, as in the other single-record loaders.
        param = New SqlClient.SqlParameter("@YpikID", SqlDbType.Decimal)
        param.Value = YpikID
        cmd.Parameters.Add(param)

        dr = cmd.ExecuteReader()

        If (dr.Read()) Then

            ' Only the first row is read, so a second row with the same key is ignored.
            returnObj.YpikID = Convert.ToInt32(dr.Item(Tables_Var.YpikID))

            returnObj.YpikDescr = "" & dr.Item(Tables_Var.YpikDescr)

        End If

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnObj

    End Function
    ''' <summary>
    ''' Returns every Ypikootita sorted by the description column named in Tables_Var, limited to
    ''' iCount rows unless iCount is -1.
    ''' </summary>
    Public Shared Function LoadAllYpikootitaFromDb(ByVal iCount As Integer) As Objects.YpikootitaCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.YpikootitaCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Ypikootita

        Dim strTop As String = ""
        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If


        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Ypikootita.SelectStatement & _
                " ORDER BY " & Tables_Var.YpikDescr, cn)

        dr = cmd.ExecuteReader()

        returnColl = New Objects.YpikootitaCollection()

        Do While (dr.Read())

            itm = New Ypikootita()

            itm.YpikID = Convert.ToInt32(dr.Item(Tables_Var.YpikID))

            itm.YpikDescr = "" & dr.Item(Tables_Var.YpikDescr)


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function

    ''' <summary>
    ''' The ID is matched exactly, sent as a string parameter. The description is matched by prefix
    ''' with * as a wildcard. Empty arguments add nothing, so with both empty this behaves like the
    ''' single-argument overload.
    ''' </summary>
    Public Shared Function LoadAllYpikootitaFromDb(ByVal pYpikID As String, ByVal pYpikDescr As String, ByVal iCount As Integer) As Objects.YpikootitaCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.YpikootitaCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Ypikootita
        Dim whereClause As String
        Dim strTop As String = ""
        Dim params As New List(Of SqlClient.SqlParameter)

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        whereClause = "WHERE 1=1"

        'pYpikID
        If pYpikID <> "" Then
            ' Only the column name is joined into the text. The value itself is always bound
            ' through a parameter.
            whereClause &= " AND " & Tables_Var.YpikID & "=@YpikID"
            params.Add(New SqlClient.SqlParameter("@YpikID", pYpikID))
        End If

        'pYpikDescr
        If pYpikDescr <> "" Then
            whereClause &= " AND " & Tables_Var.YpikDescr & " LIKE @YpikDescr"
            params.Add(New SqlClient.SqlParameter("@YpikDescr", pYpikDescr.Replace("*", "%") & "%"))
        End If


        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Ypikootita.SelectStatement & " " & _
                whereClause & _
                " ORDER BY " & Tables_Var.YpikDescr, cn)
        cmd.Parameters.AddRange(params.ToArray())

        dr = cmd.ExecuteReader()

        returnColl = New Objects.YpikootitaCollection()

        Do While (dr.Read())

            ' Each row gets a new object, so the collection never holds two references to the same
            ' item.
            itm = New Ypikootita()

            itm.YpikID = Convert.ToInt32(dr.Item(Tables_Var.YpikID))

            itm.YpikDescr = "" & dr.Item(Tables_Var.YpikDescr)


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function


#End Region

#Region " 'Epaggelma' Load Methods "

    Public Shared Function LoadEpaggelmaFromDb(ByVal EpagID As Long) As Objects.Epaggelma

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        Dim returnObj As New Objects.Epaggelma()

        cmd = New SqlClient.SqlCommand( _
                "SELECT " & Epaggelma.SelectStatement & " " & _
                "WHERE " & _
                Tables_Var.JobID & "=@EpagID", cn)

        Dim param As SqlClient.SqlParameter
        param = New SqlClient.SqlParameter("@EpagID", SqlDbType.Decimal)
        param.Value = EpagID
        cmd.Parameters.Add(param)

        dr = cmd.ExecuteReader()

        If (dr.Read()) Then

            ' A NULL JobID throws in Convert.ToInt32, while a NULL JobDescr becomes "".
            returnObj.EpagID = Convert.ToInt32(dr.Item(Tables_Var.JobID))

            returnObj.EpagDescr = "" & dr.Item(Tables_Var.JobDescr)

        End If

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnObj

    End Function
    ''' <summary>
    ''' Returns every Epaggelma ordered by JobDescr, or only the first iCount rows when iCount is
    ''' not -1.
    ''' </summary>
    Public Shared Function LoadAllEpaggelmaFromDb(ByVal iCount As Integer) As Objects.EpaggelmaCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.EpaggelmaCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Epaggelma

        Dim strTop As String = ""
        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If


        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Epaggelma.SelectStatement & _
                " ORDER BY " & Tables_Var.JobDescr, cn)

        dr = cmd.ExecuteReader()

        returnColl = New Objects.EpaggelmaCollection()

        Do While (dr.Read())

            itm = New Epaggelma()

            itm.EpagID = Convert.ToInt32(dr.Item(Tables_Var.JobID))

            itm.EpagDescr = "" & dr.Item(Tables_Var.JobDescr)


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function

    ''' <summary>
    ''' Filters by JobID exactly and by JobDescr as a prefix. A * in pEpagDescr becomes %, and % is
    ''' always appended.
    ''' </summary>
    Public Shared Function LoadAllEpaggelmaFromDb(ByVal pEpagID As String, ByVal pEpagDescr As String, ByVal iCount As Integer) As Objects.EpaggelmaCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.EpaggelmaCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Epaggelma
        Dim whereClause As String
        Dim strTop As String = ""
        Dim params As New List(Of SqlClient.SqlParameter)

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        whereClause = "WHERE 1=1"

        'pEpagID
        If pEpagID <> "" Then
            ' The @EpagID parameter is compared against the JobID column, mirroring
            ' LoadEpaggelmaFromDb.
            whereClause &= " AND " & Tables_Var.JobID & "=@EpagID"
            params.Add(New SqlClient.SqlParameter("@EpagID", pEpagID))
        End If

        'pEpagDescr
        If pEpagDescr <> "" Then
            whereClause &= " AND " & Tables_Var.JobDescr & " LIKE @EpagDescr"
            params.Add(New SqlClient.SqlParameter("@EpagDescr", pEpagDescr.Replace("*", "%") & "%"))
        End If


        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Epaggelma.SelectStatement & " " & _
                whereClause & _
                " ORDER BY " & Tables_Var.JobDescr, cn)
        cmd.Parameters.AddRange(params.ToArray())

        dr = cmd.ExecuteReader()

        returnColl = New Objects.EpaggelmaCollection()

        Do While (dr.Read())

            itm = New Epaggelma()

            itm.EpagID = Convert.ToInt32(dr.Item(Tables_Var.JobID))

            itm.EpagDescr = "" & dr.Item(Tables_Var.JobDescr)


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function


#End Region

#Region " 'Thriskeuma' Load Methods "

    ''' <summary>
    ''' Looks up one Thriskeuma by key through the Tables_Var column names, and returns an unfilled
    ''' object when no row matches.
    ''' </summary>
    Public Shared Function LoadThriskeumaFromDb(ByVal ThriskID As Long) As Objects.Thriskeuma

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        Dim returnObj As New Objects.Thriskeuma()

        cmd = New SqlClient.SqlCommand( _
                "SELECT " & Thriskeuma.SelectStatement & " " & _
                "WHERE " & _
                Tables_Var.ThriskID & "=@ThriskID", cn)

        Dim param As SqlClient.SqlParameter
        param = New SqlClient.SqlParameter("@ThriskID", SqlDbType.Decimal)
        param.Value = ThriskID
        cmd.Parameters.Add(param)

        dr = cmd.ExecuteReader()

        If (dr.Read()) Then

            ' Only the first row is used, with the same NULL handling as the other lookups: NULL
            ' IDs throw and NULL descriptions become "".
            returnObj.ThriskID = Convert.ToInt32(dr.Item(Tables_Var.ThriskID))

            returnObj.ThriskDescr = "" & dr.Item(Tables_Var.ThriskDescr)

        End If

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnObj

    End Function
    ''' <summary>
    ''' Returns every Thriskeuma sorted by description, limited to iCount rows unless iCount is -1.
    ''' </summary>
    Public Shared Function LoadAllThriskeumaFromDb(ByVal iCount As Integer) As Objects.ThriskeumaCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.ThriskeumaCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Thriskeuma

        Dim strTop As String = ""
        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If


        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Thriskeuma.SelectStatement & _
                " ORDER BY " & Tables_Var.ThriskDescr, cn)

        dr = cmd.ExecuteReader()

        returnColl = New Objects.ThriskeumaCollection()

        Do While (dr.Read())

            itm = New Thriskeuma()

            itm.ThriskID = Convert.ToInt32(dr.Item(Tables_Var.ThriskID))

            itm.ThriskDescr = "" & dr.Item(Tables_Var.ThriskDescr)


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function

    ''' <summary>
    ''' Each non-empty argument adds one condition: an exact ID match, or a description prefix with
    ''' * as a wildcard.
    ''' </summary>
    Public Shared Function LoadAllThriskeumaFromDb(ByVal pThriskID As String, ByVal pThriskDescr As String, ByVal iCount As Integer) As Objects.ThriskeumaCollection

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim returnColl As Objects.ThriskeumaCollection
        Dim dr As SqlClient.SqlDataReader
        Dim itm As Objects.Thriskeuma
        Dim whereClause As String
        Dim strTop As String = ""
        Dim params As New List(Of SqlClient.SqlParameter)

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        whereClause = "WHERE 1=1"

        'pThriskID
        If pThriskID <> "" Then
            whereClause &= " AND " & Tables_Var.ThriskID & "=@ThriskID"
            params.Add(New SqlClient.SqlParameter("@ThriskID", pThriskID))
        End If

        'pThriskDescr
        If pThriskDescr <> "" Then
            ' For example, "Or*x" is sent as "Or%x%", matching descriptions that start with "Or"
            ' and contain an "x" later on.
            whereClause &= " AND " & Tables_Var.ThriskDescr & " LIKE @ThriskDescr"
            params.Add(New SqlClient.SqlParameter("@ThriskDescr", pThriskDescr.Replace("*", "%") & "%"))
        End If


        cmd = New SqlClient.SqlCommand( _
                "SELECT " & strTop & " " & Thriskeuma.SelectStatement & " " & _
                whereClause & _
                " ORDER BY " & Tables_Var.ThriskDescr, cn)
        cmd.Parameters.AddRange(params.ToArray())

        dr = cmd.ExecuteReader()

        returnColl = New Objects.ThriskeumaCollection()

        Do While (dr.Read())

            itm = New Thriskeuma()

            itm.ThriskID = Convert.ToInt32(dr.Item(Tables_Var.ThriskID))

            itm.ThriskDescr = "" & dr.Item(Tables_Var.ThriskDescr)


            returnColl.Add(itm)

        Loop

        dr.Close()
        cmd.Dispose()

        cn.Close()
        cn.Dispose()

        Return returnColl

    End Function


#End Region

#Region " 'UserRole' Load Methods "

    ''' <summary>
    ''' Both keys must match, and only the first row read is used. With no match, a new, unfilled
    ''' UserRole is returned. UserID and RoleID carry the T1 prefix, so UserRole.SelectStatement must
    ''' give a table the alias T1.
    ''' </summary>
    Public Shared Function LoadUserRoleFromDb(ByVal UserID As Long, ByVal RoleID As Long) As Objects.UserRole

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection = Globals.GetNewConnection()
        Dim dr As SqlClient.SqlDataReader
        Dim returnObj As New Objects.UserRole()

        cmd = New SqlClient.SqlCommand( _
                "SELECT " & UserRole.SelectStatement & " " & _
                "WHERE " & _
                " T1.UserID=@UserID AND " & _
                " T1.RoleID=@RoleID", cn)

        Dim param As SqlClient.SqlParameter
        ' Both keys go out as Decimal parameters. They are matched to the SQL by name, so the
        ' order they are added in does not matter.
        param = New SqlClient.SqlParameter("@UserID", SqlDbType.Decimal)
        param.Value = UserID
        cmd.Parameters.Add(param)
        param = New SqlClient.SqlParameter("@RoleID", SqlDbType.Decimal)
        param.Value = RoleID
        cmd.Parameters.Add(param)

        Try
        ' The Finally block closes everything even if a NULL key or AppID makes a conversion
        ' throw.
        dr = cmd.ExecuteReader()

        If (dr.Read()) Then

            ' The result columns are read without the T1 prefix, because the reader exposes them
            ' by bare name. RoleDescr, AppName and UserFullName must also be among the columns
            ' that SelectStatement returns.
            returnObj.UserID = Convert.ToInt32(dr.Item("UserID"))


            returnObj.RoleID = Convert.ToInt32(dr.Item("RoleID"))


            returnObj.RoleDescr = "" & dr.Item("RoleDescr")


            returnObj.AppName = "" & dr.Item("AppName")


            returnObj.UserFullName = "" & dr.Item("UserFullName")


            ' Convert.ToInt32 throws if AppID is NULL, so a joined application row is needed for
            ' every user-role row.
            returnObj.AppID = Convert.ToInt32(dr.Item("AppID"))

        End If

        Finally
            If dr IsNot Nothing Then dr.Close()
            cmd.Dispose()

            cn.Close()
            cn.Dispose()
        End Try

        Return returnObj

    End Function

#End Region


End Class
