' Loads user-role assignments, actions, role-to-action rights and two sets of name records from
' SQL Server into the typed objects and collections of SelroTo.Objects. Every method gets its own
' connection from GetNewConnection, builds a SELECT from the entity's SelectStatement plus an
' optional TOP, WHERE and ORDER BY, copies each row into a new object, then closes the reader,
' command and connection before returning, so no state is shared between calls. The single-row
' loaders return a freshly constructed object when no row matches. The filtered overloads take
' their criteria as strings and treat an empty string (or Nothing, which VB compares equal to "")
' as "no condition".
Imports System.Data.SqlClient

Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

#Region "UserRole"

    ''' <summary>
    ''' Returns every user-role row, or only the first iCount rows when iCount is not -1, sorted by
    ''' AppName and then RoleDescr. For example, iCount = 5 gives "SELECT  TOP 5  ..." and iCount =
    ''' 0 gives an empty collection.
    ''' </summary>
    Public Shared Function LoadAllUserRoleFromDb(ByVal iCount As Integer) As UserRoleCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        ' -1 is the only value that means "no limit". Any other negative number is still written
        ' into TOP, which SQL Server rejects, so ExecuteReader throws.
        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim cmd As New SqlCommand("SELECT " & strTop & " " & UserRole.SelectStatement & " ORDER BY AppName, RoleDescr", cn)

        Dim dr As SqlDataReader = Nothing

        Dim Res As New UserRoleCollection
        Dim obj As UserRole

        ' The Finally closes the reader, command and connection even when ExecuteReader or a
        ' conversion inside the loop throws. This keeps the connection from staying open after an
        ' error.
        Try
            dr = cmd.ExecuteReader()

            Do While dr.Read()

                obj = New UserRole()

                ' Convert.ToInt32 throws on a NULL column, and it throws OverflowException on a
                ' value above Int32.MaxValue, so every ID column must be non-NULL and within Int32
                ' range.
                obj.UserID = Convert.ToInt32(dr("UserID"))
                obj.RoleID = Convert.ToInt32(dr("RoleID"))
                ' Concatenating with "" turns a DBNull column into an empty string instead of
                ' failing or storing DBNull.
                obj.RoleDescr = "" & dr("RoleDescr")
                obj.AppName = "" & dr("AppName")
                obj.UserFullName = "" & dr("UserFullName")
                obj.AppID = Convert.ToInt32(dr("AppID"))

                Res.Add(obj)
            Loop
        Finally
            If dr IsNot Nothing Then dr.Close()
            cmd.Dispose()
            cn.Close()
            cn.Dispose()
        End Try

        Return Res

    End Function


    ''' <summary>
    ''' Same as the unfiltered overload, but it narrows the rows by user and/or role ID and sorts by
    ''' AppName and then UserFullName instead of RoleDescr.
    ''' </summary>
    Public Shared Function LoadAllUserRoleFromDb(ByVal pUserID As String, ByVal pRoleID As String, ByVal iCount As Integer) As UserRoleCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim strWhere As String

        ' Starting with "1=1" lets each optional condition begin with AND whatever the mix. For
        ' example, pUserID = "7" and pRoleID = "" give "WHERE 1=1 AND T1.UserID=@UserID".
        strWhere = "WHERE 1=1"

        If pUserID <> "" Then
            strWhere = strWhere & " AND T1.UserID=@UserID"
        End If

        If pRoleID <> "" Then
            strWhere = strWhere & " AND T1.RoleID=@RoleID"
        End If


        Dim cmd As New SqlCommand("SELECT " & strTop & " " & UserRole.SelectStatement & " " & strWhere & " ORDER BY AppName, UserFullName", cn)

        ' These checks must match the ones that added the placeholders, because a placeholder with
        ' no parameter makes the command fail. The values travel as text, so the server converts
        ' them to compare with the ID columns, and a non-numeric value makes the query throw.
        If pUserID <> "" Then cmd.Parameters.AddWithValue("@UserID", pUserID)
        If pRoleID <> "" Then cmd.Parameters.AddWithValue("@RoleID", pRoleID)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New UserRoleCollection
        Dim obj As UserRole

        Do While dr.Read()

            obj = New UserRole()

            obj.UserID = Convert.ToInt32(dr("UserID"))
            obj.RoleID = Convert.ToInt32(dr("RoleID"))
            obj.RoleDescr = "" & dr("RoleDescr")
            obj.AppName = "" & dr("AppName")
            obj.UserFullName = "" & dr("UserFullName")
            obj.AppID = Convert.ToInt32(dr("AppID"))

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function

#End Region

#Region "Action"

    ''' <summary>
    ''' Loads one action by ID. If no row matches, it returns a new Action with its constructor
    ''' defaults rather than Nothing. The Long key is sent as a Decimal parameter but read back with
    ''' ToInt32, so IDs above Int32 range overflow.
    ''' </summary>
    Public Shared Function LoadActionFromDb(ByVal ActionID As Long) As Action

        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand("SELECT " & Action.SelectStatement & " WHERE  ActionID=@ActionID", cn)

        Dim par As SqlParameter

        Dim Res As New Action()

        par = New SqlParameter("@ActionID", SqlDbType.Decimal)
        par.Value = ActionID
        cmd.Parameters.Add(par)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        ' Only the first row is read; any further matching rows are ignored.
        If (dr.Read()) Then
            Res.ActionID = Convert.ToInt32(dr("ActionID"))
            Res.ActionDescr = "" & dr("ActionDescr")
            Res.AppID = Convert.ToInt32(dr("AppID"))
            ' NULL dates are tested before conversion because Convert.ToDateTime throws on DBNull.
            If dr("ActionDateIn") Is DBNull.Value Then
                Res.ActionDateIn = Nothing
            Else
                Res.ActionDateIn = Convert.ToDateTime(dr("ActionDateIn"))
            End If
            Res.AppName = "" & dr("AppName")

        End If

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Returns all actions, or the first iCount when iCount is not -1, sorted by AppName and then
    ''' ActionDescr, with the same -1 rule as the other list loaders.
    ''' </summary>
    Public Shared Function LoadAllActionFromDb(ByVal iCount As Integer) As ActionCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim cmd As New SqlCommand("SELECT " & strTop & " " & Action.SelectStatement & " ORDER BY AppName, ActionDescr", cn)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New ActionCollection
        Dim obj As Action

        Do While dr.Read()

            obj = New Action()

            obj.ActionID = Convert.ToInt32(dr("ActionID"))
            obj.ActionDescr = "" & dr("ActionDescr")
            obj.AppID = Convert.ToInt32(dr("AppID"))
            If dr("ActionDateIn") Is DBNull.Value Then
                obj.ActionDateIn = Nothing
            Else
                obj.ActionDateIn = Convert.ToDateTime(dr("ActionDateIn"))
            End If
            obj.AppName = "" & dr("AppName")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Filters actions by any mix of ID, description prefix, application ID and entry date; each
    ''' empty argument drops its condition.
    ''' </summary>
    Public Shared Function LoadAllActionFromDb(ByVal pActionID As String, ByVal pActionDescr As String, ByVal pAppID As String, ByVal pActionDateIn As String, ByVal iCount As Integer) As ActionCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim strWhere As String

        strWhere = "WHERE 1=1"

        If pActionID <> "" Then
            strWhere = strWhere & " AND T1.ActionID=@ActionID"
        End If

        If pActionDescr <> "" Then
            strWhere = strWhere & " AND T1.ActionDescr LIKE @ActionDescr"
        End If

        If pAppID <> "" Then
            strWhere = strWhere & " AND T1.AppID=@AppID"
        End If

        ' The text is parsed with the current culture, and the date is written into the SQL as a
        ' literal in yyyy-MM-dd form, not as a parameter. If parsing fails, the empty Catch leaves
        ' strWhere unchanged, so the query runs with no date condition at all.
        If pActionDateIn <> "" Then
            Try
                strWhere = strWhere & " AND ActionDateIn ='" & Convert.ToDateTime(pActionDateIn).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception
            End Try
        End If


        Dim cmd As New SqlCommand("SELECT " & strTop & " " & Action.SelectStatement & " " & strWhere & " ORDER BY AppName,ActionDescr", cn)

        If pActionID <> "" Then cmd.Parameters.AddWithValue("@ActionID", pActionID)
        ' Each * becomes the SQL wildcard %, and a trailing % is appended, giving a prefix match.
        ' For example, "inv*rep" becomes "inv%rep%" and matches any description starting with
        ' "inv" that has "rep" after it.
        If pActionDescr <> "" Then cmd.Parameters.AddWithValue("@ActionDescr", pActionDescr.Replace("*", "%") & "%")
        If pAppID <> "" Then cmd.Parameters.AddWithValue("@AppID", pAppID)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New ActionCollection
        Dim obj As Action

        Do While dr.Read()

            obj = New Action()

            obj.ActionID = Convert.ToInt32(dr("ActionID"))
            obj.ActionDescr = "" & dr("ActionDescr")
            obj.AppID = Convert.ToInt32(dr("AppID"))
            If dr("ActionDateIn") Is DBNull.Value Then
                obj.ActionDateIn = Nothing
            Else
                obj.ActionDateIn = Convert.ToDateTime(dr("ActionDateIn"))
            End If
            obj.AppName = "" & dr("AppName")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Lists the actions a user may run in the current application, sorted by AppName and
    ''' ActionDescr. UserID and App_ID are written into the SQL text directly, and there is no TOP
    ''' limit.
    ''' </summary>
    Public Shared Function LoadActionsForUser(ByVal UserID As Integer) As ActionCollection

        Dim cn As SqlConnection = GetNewConnection()

        ' Returns the actions granted through any role the user holds, going from Torlafen_UserRole to
        ' Torlafen_UserRight, and keeps only those whose T1.AppID equals App_ID. An action reached
        ' through several roles still appears once, because IN tests membership rather than
        ' joining.
        Dim cmd As New SqlCommand("SELECT " & Action.SelectStatement & "  WHERE ActionID IN (SELECT ActionID FROM Torlafen_UserRight WHERE RoleID IN (SELECT RoleID FROM Torlafen_UserRole WHERE UserID=" & UserID & ")) and T1.AppID = " & App_ID & " ORDER BY AppName,ActionDescr", cn)

        Dim Res As New ActionCollection
        Dim obj As Action

        Dim dr As SqlDataReader

        ' If ExecuteReader fails, the command and connection are released before the exception is
        ' rethrown, because the cleanup at the end of the method would otherwise be skipped.
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            cmd.Dispose()
            cn.Close()
            cn.Dispose()
            Throw ex
        End Try

        Do While dr.Read()

            obj = New Action()

            obj.ActionID = Convert.ToInt32(dr("ActionID"))
            obj.ActionDescr = "" & dr("ActionDescr")
            obj.AppID = Convert.ToInt32(dr("AppID"))
            If dr("ActionDateIn") Is DBNull.Value Then
                obj.ActionDateIn = Nothing
            Else
                obj.ActionDateIn = Convert.ToDateTime(dr("ActionDateIn"))
            End If
            obj.AppName = "" & dr("AppName")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function

#End Region

#Region "UserRight"

    ''' <summary>
    ''' Loads the right linking one role to one action, and both keys must match. When no row
    ''' matches, it returns a new UserRight with its constructor defaults.
    ''' </summary>
    Public Shared Function LoadUserRightFromDb(ByVal RoleID As Long, ByVal ActionID As Long) As UserRight

        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand("SELECT " & UserRight.SelectStatement & " WHERE  T1.RoleID=@RoleID AND  T1.ActionID=@ActionID", cn)

        Dim par As SqlParameter

        Dim Res As New UserRight()

        par = New SqlParameter("@RoleID", SqlDbType.Decimal)
        par.Value = RoleID
        cmd.Parameters.Add(par)

        par = New SqlParameter("@ActionID", SqlDbType.Decimal)
        par.Value = ActionID
        cmd.Parameters.Add(par)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        If (dr.Read()) Then
            Res.RoleID = Convert.ToInt32(dr("RoleID"))
            Res.ActionID = Convert.ToInt32(dr("ActionID"))
            Res.ActionDescr = "" & dr("ActionDescr")
            Res.RoleDescr = "" & dr("RoleDescr")
            ' The rows carry separate application IDs for the action side and the role side, and
            ' both are copied.
            Res.ActionAppID = Convert.ToInt32(dr("ActionAppID"))
            Res.RoleAppID = Convert.ToInt32(dr("RoleAppID"))

        End If

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Returns all role-action rights, or the first iCount when iCount is not -1, sorted only by
    ''' ActionDescr, so rows with the same action description come back in no set order.
    ''' </summary>
    Public Shared Function LoadAllUserRightFromDb(ByVal iCount As Integer) As UserRightCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim cmd As New SqlCommand("SELECT " & strTop & " " & UserRight.SelectStatement & " ORDER BY ActionDescr", cn)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New UserRightCollection
        Dim obj As UserRight

        Do While dr.Read()

            obj = New UserRight()

            obj.RoleID = Convert.ToInt32(dr("RoleID"))
            obj.ActionID = Convert.ToInt32(dr("ActionID"))
            obj.ActionDescr = "" & dr("ActionDescr")
            obj.RoleDescr = "" & dr("RoleDescr")
            obj.ActionAppID = Convert.ToInt32(dr("ActionAppID"))
            obj.RoleAppID = Convert.ToInt32(dr("RoleAppID"))

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Filters rights by role ID, action ID and the role's application ID; each empty argument
    ''' drops its condition.
    ''' </summary>
    Public Shared Function LoadAllUserRightFromDb(ByVal pRoleID As String, ByVal pActionID As String, ByVal pRoleAppID As String, ByVal iCount As Integer) As UserRightCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim strWhere As String

        strWhere = "WHERE 1=1"

        If pRoleID <> "" Then
            strWhere = strWhere & " AND T1.RoleID=@RoleID"
        End If

        If pActionID <> "" Then
            strWhere = strWhere & " AND T1.ActionID=@ActionID"
        End If

        ' The application filter compares against T2.AppID, not a T1 column, so it keys on the
        ' column read back as RoleAppID rather than ActionAppID.
        If pRoleAppID <> "" Then
            strWhere = strWhere & " AND T2.AppID=@RoleAppID"
        End If


        Dim cmd As New SqlCommand("SELECT " & strTop & " " & UserRight.SelectStatement & " " & strWhere & " ORDER BY ActionDescr", cn)

        If pRoleID <> "" Then cmd.Parameters.AddWithValue("@RoleID", pRoleID)
        If pActionID <> "" Then cmd.Parameters.AddWithValue("@ActionID", pActionID)
        If pRoleAppID <> "" Then cmd.Parameters.AddWithValue("@RoleAppID", pRoleAppID)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New UserRightCollection
        Dim obj As UserRight

        Do While dr.Read()

            obj = New UserRight()

            obj.RoleID = Convert.ToInt32(dr("RoleID"))
            obj.ActionID = Convert.ToInt32(dr("ActionID"))
            obj.ActionDescr = "" & dr("ActionDescr")
            obj.RoleDescr = "" & dr("RoleDescr")
            obj.ActionAppID = Convert.ToInt32(dr("ActionAppID"))
            obj.RoleAppID = Convert.ToInt32(dr("RoleAppID"))

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function

#End Region

#Region "Names"

    ''' <summary>
    ''' Loads one Name by ID, returning a new Name with its constructor defaults when no row
    ''' matches. The Decimal-to-Int32 limits described for actions apply here too.
    ''' </summary>
    Public Shared Function LoadNamesFromDb(ByVal NameID As Long) As Name

        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand("SELECT " & Name.SelectStatement & " WHERE  NameID=@NameID", cn)

        Dim par As SqlParameter

        Dim Res As New Name()

        par = New SqlParameter("@NameID", SqlDbType.Decimal)
        par.Value = NameID
        cmd.Parameters.Add(par)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        If (dr.Read()) Then
            Res.NameID = Convert.ToInt32(dr("NameID"))
            Res.NameDescr = "" & dr("NameDescr")

        End If

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Returns all names, or the first iCount when iCount is not -1, sorted by NameDescr.
    ''' </summary>
    Public Shared Function LoadAllNameFromDb(ByVal iCount As Integer) As NameCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim cmd As New SqlCommand("SELECT " & strTop & " " & Name.SelectStatement & " ORDER BY NameDescr", cn)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New NameCollection
        Dim obj As Name

        Do While dr.Read()

            obj = New Name()

            obj.NameID = Convert.ToInt32(dr("NameID"))
            obj.NameDescr = "" & dr("NameDescr")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Filters names by exact ID and/or description prefix. The conditions use unqualified NameID
    ''' and NameDescr, unlike the T1-prefixed filters above.
    ''' </summary>
    Public Shared Function LoadAllNameFromDb(ByVal pNameID As String, ByVal pNameDescr As String, ByVal iCount As Integer) As NameCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim strWhere As String

        strWhere = "WHERE 1=1"

        If pNameID <> "" Then
            strWhere = strWhere & " AND NameID=@NameID"
        End If

        If pNameDescr <> "" Then
            strWhere = strWhere & " AND NameDescr LIKE @NameDescr"
        End If


        Dim cmd As New SqlCommand("SELECT " & strTop & " " & Name.SelectStatement & " " & strWhere & " ORDER BY NameDescr", cn)

        If pNameID <> "" Then cmd.Parameters.AddWithValue("@NameID", pNameID)
        ' Uses the same wildcard rule as the action filter. For example, "sm*" becomes "sm%%",
        ' which still matches descriptions beginning with "sm".
        If pNameDescr <> "" Then cmd.Parameters.AddWithValue("@NameDescr", pNameDescr.Replace("*", "%") & "%")

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New NameCollection
        Dim obj As Name

        Do While dr.Read()

            obj = New Name()

            obj.NameID = Convert.ToInt32(dr("NameID"))
            obj.NameDescr = "" & dr("NameDescr")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function

#End Region

#Region "F_Names"

    ''' <summary>
    ''' Mirrors LoadNamesFromDb, but it builds the query from F_Name.SelectStatement and returns an
    ''' F_Name, with the same default object when nothing matches.
    ''' </summary>
    Public Shared Function LoadF_NamesFromDb(ByVal NameID As Long) As F_Name

        Dim cn As SqlConnection = GetNewConnection()
        Dim cmd As New SqlCommand("SELECT " & F_Name.SelectStatement & " WHERE  NameID=@NameID", cn)

        Dim par As SqlParameter

        Dim Res As New F_Name()

        par = New SqlParameter("@NameID", SqlDbType.Decimal)
        par.Value = NameID
        cmd.Parameters.Add(par)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        If (dr.Read()) Then
            Res.NameID = Convert.ToInt32(dr("NameID"))
            Res.NameDescr = "" & dr("NameDescr")

        End If

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Mirrors LoadAllNameFromDb for F_Name rows, with the same -1 means "no limit" rule and
    ''' NameDescr sort.
    ''' </summary>
    Public Shared Function LoadAllF_NameFromDb(ByVal iCount As Integer) As F_NameCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim cmd As New SqlCommand("SELECT " & strTop & " " & F_Name.SelectStatement & " ORDER BY NameDescr", cn)

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New F_NameCollection
        Dim obj As F_Name

        Do While dr.Read()

            obj = New F_Name()

            obj.NameID = Convert.ToInt32(dr("NameID"))
            obj.NameDescr = "" & dr("NameDescr")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function


    ''' <summary>
    ''' Mirrors the filtered Name overload for F_Name rows: an empty argument skips its condition,
    ''' and the description is matched as a prefix with * as a wildcard.
    ''' </summary>
    Public Shared Function LoadAllF_NameFromDb(ByVal pNameID As String, ByVal pNameDescr As String, ByVal iCount As Integer) As F_NameCollection

        Dim cn As SqlConnection = GetNewConnection()

        Dim strTop As String = ""

        If iCount <> -1 Then
            strTop = " TOP " & iCount & " "
        End If

        Dim strWhere As String

        strWhere = "WHERE 1=1"

        If pNameID <> "" Then
            strWhere = strWhere & " AND NameID=@NameID"
        End If

        If pNameDescr <> "" Then
            strWhere = strWhere & " AND NameDescr LIKE @NameDescr"
        End If


        Dim cmd As New SqlCommand("SELECT " & strTop & " " & F_Name.SelectStatement & " " & strWhere & " ORDER BY NameDescr", cn)

        If pNameID <> "" Then cmd.Parameters.AddWithValue("@NameID", pNameID)
        ' This must stay paired with the LIKE condition added above, because the placeholder is
        ' present only when pNameDescr is non-empty.
        If pNameDescr <> "" Then cmd.Parameters.AddWithValue("@NameDescr", pNameDescr.Replace("*", "%") & "%")

        Dim dr As SqlDataReader = cmd.ExecuteReader()

        Dim Res As New F_NameCollection
        Dim obj As F_Name

        Do While dr.Read()

            obj = New F_Name()

            obj.NameID = Convert.ToInt32(dr("NameID"))
            obj.NameDescr = "" & dr("NameDescr")

            Res.Add(obj)
        Loop

        dr.Close()
        cmd.Dispose()
        cn.Close()
        cn.Dispose()

        Return Res

    End Function

#End Region


End Class
