Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader


#Region " Geo Loaders "

    '' load collection of Nomarxia objects from database
    Public Shared Function LoadAllNomarxiaFromDb( _
        ByVal pNomarxID As String, _
        ByVal pNomarxDescr As String, _
        ByVal iCount As Integer) _
        As NomarxiaCollection

        ' ExecuteReader needs an open connection and no Open call is made here, so
        ' Globals.GetNewConnection must hand the connection back already open.
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        ' The Finally disposes the connection whether the query or a row conversion throws or not;
        ' the reader and command are closed only when the method reaches its normal end.
        Try

        Dim sSql As String = ""

        ' An iCount of -1 means no row limit; any other value, including 0, becomes a TOP clause,
        ' so 10 gives "SELECT  TOP 10  ..." and 0 returns no rows.
        If Not (iCount = -1) Then
            sSql = " TOP " & iCount & " "
        End If

        ' Starting with "WHERE 1=1" lets each optional filter be appended with " AND " without
        ' tracking whether it is the first; with both filters empty the clause matches every row.
        Dim sWhere As String = "WHERE 1=1"

        ' add the WHERE conditions 
        If pNomarxID <> "" Then
            ' Only the column name, taken from Tables_Var, is spliced into the SQL text; the value
            ' itself always travels as a parameter.
            sWhere += " AND " & Tables_Var.NomarxID & "=@NomarxID"
        End If

        ' add the WHERE conditions 
        If pNomarxDescr <> "" Then
            sWhere += " AND " & Tables_Var.NomarxDescr & " LIKE @NomarxDescr"
        End If

        ' Nomarxia.SelectStatement sits between the optional TOP and the WHERE clause, so it must
        ' supply the column list and FROM part and end where a WHERE can follow.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " _
            & Nomarxia.SelectStatement & " " _
            & sWhere & " ORDER BY " & Tables_Var.NomarxDescr, oConn)

        ' Parameters are added under exactly the same conditions as their WHERE fragments, so
        ' every placeholder in the text has a matching parameter and no extra ones are sent.
        If pNomarxID <> "" Then
            cmdSelect.Parameters.AddWithValue("@NomarxID", pNomarxID)
        End If
        If pNomarxDescr <> "" Then
            ' Each * becomes the SQL % wildcard and a trailing % is appended, making this a prefix
            ' match: "Att*ki" becomes "Att%ki%", which matches any description starting with "Att"
            ' and later containing "ki".
            cmdSelect.Parameters.AddWithValue("@NomarxDescr", pNomarxDescr.Replace("*", "%").Replace("*", "%") & "%")
        End If

        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()

        Dim oColl As NomarxiaCollection = New NomarxiaCollection
        Dim oItem As Nomarxia
        Do While reader.Read()
            oItem = New Nomarxia
            ' Convert.ToInt32 throws on a NULL or out-of-range ID, while the "" & concatenation on
            ' the next line turns a NULL description into an empty string.
            oItem.NomarxID = Convert.ToInt32(reader(Tables_Var.NomarxID))
            oItem.NomarxDescr = "" & reader(Tables_Var.NomarxDescr)

            oColl.Add(oItem)
        Loop

        ' The reader is closed before the connection is closed, since the command's results are
        ' read through that connection.
        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()

        Return oColl
        Finally
            oConn.Dispose()
        End Try
    End Function



#End Region


#Region " Nomos Loaders "


    '' load Nomos object from database
    Public Shared Function LoadNomosFromDb( _
        ByVal NomosID As Long) _
        As Nomos

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        ' NomosID appears unqualified after Nomos.SelectStatement, so that statement must end
        ' where a WHERE clause can follow and expose a column by that name.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & Nomos.SelectStatement & " WHERE NomosID=@NomosID", oConn)

        ' create the Aggregate parameter
        ' pass a value to the parameter
        Dim param0 As New SqlParameter("@NomosID", SqlDbType.Decimal)
        ' The Long ID is sent as a Decimal parameter rather than as a string.
        param0.Value = NomosID
        cmdSelect.Parameters.Add(param0)

        ' Build the object
        Dim oNomos As New Nomos
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        ' When no row matches, the caller gets a freshly constructed Nomos with default field
        ' values rather than Nothing.
        If reader.Read() Then
            oNomos.NomosID = Convert.ToInt32(reader("NomosID"))
            oNomos.NomosDescr = "" & reader("NomosDescr")
        End If

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oNomos
    End Function


    '' load collection of Nomos objects from database
    Public Shared Function LoadAllNomosFromDb( _
        ByVal iCount As Integer) _
        As NomosCollection

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()

        Dim sSql As String = ""
        If Not (iCount = -1) Then
            sSql = " TOP " & iCount & " "
        End If

        ' Rows come back ordered by NomosDescr, and the suffix logic below depends on that order.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " & Nomos.SelectStatement & " ORDER BY NomosDescr", _
            oConn)

        ' bCheckLength starts True and turns False the first time an ID with more than four digits
        ' is read; nothing sets it back, so every later short ID is affected.
        Dim bCheckLength As Boolean = True

        ' Build the collection
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        Dim oColl As New NomosCollection
        Dim oItem As Nomos
        Do While reader.Read()
            oItem = New Nomos
            oItem.NomosID = Convert.ToInt32(reader("NomosID"))
            ' Trace with IDs in description order 120, 45001, 300: 120 is kept plain because the
            ' flag is still True, 45001 ("45001" has five characters) is kept plain and clears the
            ' flag, and 300 gets the " (ΚΑΛ)" suffix.
            If oItem.NomosID.ToString.Length > 4 Then
                bCheckLength = False
                oItem.NomosDescr = "" & reader("NomosDescr")
            Else
                If bCheckLength Then
                    oItem.NomosDescr = "" & reader("NomosDescr")
                Else
                    oItem.NomosDescr = "" & reader("NomosDescr").ToString & " (ΚΑΛ)"
                End If
            End If
            oColl.Add(oItem)

        Loop

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oColl
    End Function


    '' load collection of Nomos objects from database
    Public Shared Function LoadAllNomosFromDb( _
        ByVal pNomosID As String, _
        ByVal pNomosDescr As String, _
        ByVal pLoadfor As String, _
        ByVal iCount As Integer) _
        As NomosCollection

        ' With no Try block here, the explicit Close and Dispose at the end run only when every
        ' step before them succeeds.
        Dim oConn As SqlConnection = Globals.GetNewConnection()

        Dim sSql As String = ""

        If Not (iCount = -1) Then
            sSql = " TOP " & iCount & " "
        End If

        Dim sWhere As String = "WHERE 1=1"

        ' The ID filter arrives as a string and is sent unchanged through AddWithValue, leaving
        ' any conversion to the server.
        If Not pNomosID = "" Then
            sWhere += " AND NomosID=@NomosID"
        End If

        If Not pNomosDescr = "" Then
            sWhere += " AND NomosDescr LIKE @NomosDescr"
        End If

        ' Same one-way flag as in the overload above: it is cleared by the first ID longer than
        ' four digits in description order.
        Dim bCheckLength As Boolean = True

        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " & Nomos.SelectStatement & " " & sWhere & " ORDER BY NomosDescr", _
            oConn)

        If Not pNomosID = "" Then
            cmdSelect.Parameters.AddWithValue("@NomosID", pNomosID)
        End If
        If Not pNomosDescr = "" Then
            ' As in the other loaders, * becomes % and a trailing % is added, so "Prot" matches
            ' every description beginning with "Prot".
            cmdSelect.Parameters.AddWithValue("@NomosDescr", pNomosDescr.Replace("*", "%").Replace("*", "%") & "%")
        End If

        ' Build the collection
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        Dim oColl As New NomosCollection
        Dim oItem As Nomos
        Dim iNomosID As Integer
        ' sNomosDesc doubles as the keep-this-row signal: a row is added only if a branch set it
        ' to a non-empty value during the current pass.
        Dim sNomosDesc As String = ""
        Do While reader.Read()
            iNomosID = Convert.ToInt32(reader("NomosID"))
            ' Long IDs are kept with plain text unless pLoadfor is "KAL"; short IDs before the
            ' first long ID are always kept plain; short IDs after it are kept with the suffix
            ' only for "KAL". With IDs 120, 45001, 300 and "KAL" the result is 120 and "300 ...
            ' (ΚΑΛ)"; with any other pLoadfor it is 120 and 45001.
            If iNomosID.ToString.Length > 4 Then
                bCheckLength = False
                If Not (pLoadfor = "KAL") Then
                    sNomosDesc = "" & reader("NomosDescr")
                End If
            Else
                If bCheckLength Then
                    sNomosDesc = "" & reader("NomosDescr")
                Else
                    If pLoadfor = "KAL" Then
                        sNomosDesc = "" & reader("NomosDescr").ToString & " (ΚΑΛ)"
                    End If
                End If
            End If


            ' A row whose description is NULL or empty is dropped too, because its text leaves
            ' sNomosDesc empty.
            If Not (sNomosDesc = "") Then
                oItem = New Nomos
                ' The ID is read again from the reader; it equals iNomosID from the top of this
                ' pass.
                oItem.NomosID = Convert.ToInt32(reader("NomosID"))
                oItem.NomosDescr = sNomosDesc
                oColl.Add(oItem)
            End If
            ' Resetting here stops a kept row's text from carrying over and causing the next,
            ' otherwise skipped, row to be added.
            sNomosDesc = ""
        Loop


        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oColl
    End Function

#End Region


#Region " AppUser Loaders "


    '' load AppUser object from database
    Public Shared Function LoadAppUserFromDb( _
        ByVal UserID As Long) _
        As AppUser

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Try
        ' The T1 prefix requires AppUser.SelectStatement to alias the user table as T1.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & AppUser.SelectStatement & " WHERE  T1.UserID=@UserID", oConn)

        ' create the Aggregate parameter
        ' pass a value to the parameter
        Dim param0 As New SqlParameter("@UserID", SqlDbType.Decimal)
        param0.Value = UserID
        cmdSelect.Parameters.Add(param0)

        ' Build the object
        Dim oAppUser As New AppUser
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        ' If no user has this ID, an empty AppUser is returned, not Nothing, unlike
        ' LoadAppUserFromDbWithUserName.
        If reader.Read() Then
            oAppUser.UserID = Convert.ToInt32(reader("UserID"))
            ' CType throws if UserPass is NULL, whereas the other columns go through "" & and
            ' become empty strings; the stored value is passed through Globals.DecryptText before
            ' being assigned.
            oAppUser.UserPass = "" & Globals.DecryptText(CType(reader("UserPass"), String))
            oAppUser.UserName = "" & reader("UserName")
            oAppUser.UserFullName = "" & reader("UserFullName")
            oAppUser.UserPassNT = "" & reader("UserPassNT")
            oAppUser.UserNameNT = "" & reader("UserNameNT")
        End If

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()

        Return oAppUser
        Finally
            oConn.Dispose()
        End Try
    End Function


    '' load collection of AppUser objects from database
    Public Shared Function LoadAllAppUserFromDb( _
        ByVal iCount As Integer) _
        As AppUserCollection

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()

        Dim sSql As String = ""
        If Not (iCount = -1) Then
            sSql = " TOP " & iCount & " "
        End If

        ' This overload sorts by full name, while the filtered overload below sorts by UserID.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " & AppUser.SelectStatement _
            & " ORDER BY UserFullName", _
            oConn)

        ' Build the collection
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        Dim oColl As New AppUserCollection
        Dim oItem As AppUser
        Do While reader.Read()
            oItem = New AppUser
            oItem.UserID = Convert.ToInt32(reader("UserID"))
            ' Every password in the list goes through Globals.DecryptText, so a NULL UserPass in
            ' any row raises an exception for the whole call.
            oItem.UserPass = "" & Globals.DecryptText(CType(reader("UserPass"), String))
            oItem.UserName = "" & reader("UserName")
            oItem.UserFullName = "" & reader("UserFullName")
            oItem.UserPassNT = "" & reader("UserPassNT")
            oItem.UserNameNT = "" & reader("UserNameNT")

            oColl.Add(oItem)
        Loop

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oColl
    End Function


    '' load collection of AppUser objects from database
    Public Shared Function LoadAllAppUserFromDb( _
        ByVal pUserID As String, _
        ByVal pUserPass As String, _
        ByVal pUserName As String, _
        ByVal pUserFullName As String, _
        ByVal pUserPassNT As String, _
        ByVal pUserNameNT As String, _
        ByVal iCount As Integer) _
        As AppUserCollection

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()

        Dim sSql As String = ""
        If Not (iCount = -1) Then
            sSql = " TOP " & iCount & " "
        End If

        ' Each non-empty argument adds one AND condition; empty arguments add none, so passing all
        ' empty strings lists every user.
        Dim sWhere As String = "WHERE 1=1"

        If Not pUserID = "" Then
            sWhere += " AND T1.UserID=@UserID"
        End If

        ' The password pattern has * turned into % and is then passed through Globals.EncryptText,
        ' so LIKE compares the stored value against the encoded pattern, not against plain text.
        If Not pUserPass = "" Then
            sWhere += " AND T1.UserPass LIKE @UserPass"
        End If

        If Not pUserName = "" Then
            sWhere += " AND T1.UserName LIKE @UserName"
        End If

        If Not pUserFullName = "" Then
            sWhere += " AND T1.UserFullName LIKE @UserFullName"
        End If

        If Not pUserPassNT = "" Then
            sWhere += " AND T1.UserPassNT LIKE @UserPassNT"
        End If

        If Not pUserNameNT = "" Then
            sWhere += " AND T1.UserNameNT LIKE @UserNameNT"
        End If


        ' Results here are ordered by UserID, not by full name as in the unfiltered overload.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " & AppUser.SelectStatement & " " & sWhere _
            & " ORDER BY UserID", _
            oConn)

        If Not pUserID = "" Then
            cmdSelect.Parameters.AddWithValue("@UserID", pUserID)
        End If
        If Not pUserPass = "" Then
            cmdSelect.Parameters.AddWithValue("@UserPass", "" & Globals.EncryptText(pUserPass.Replace("*", "%")))
        End If
        If Not pUserName = "" Then
            ' The user name gets no trailing %, so "nik" matches only a name equal to "nik" under
            ' LIKE, while "nik*" matches "nikos".
            cmdSelect.Parameters.AddWithValue("@UserName", pUserName.Replace("*", "%"))
        End If
        If Not pUserFullName = "" Then
            ' Full name and both NT fields get a trailing %, making them prefix matches: "Pap"
            ' matches "Papadopoulos".
            cmdSelect.Parameters.AddWithValue("@UserFullName", pUserFullName.Replace("*", "%").Replace("*", "%").Replace("*", "%") & "%")
        End If
        If Not pUserPassNT = "" Then
            cmdSelect.Parameters.AddWithValue("@UserPassNT", pUserPassNT.Replace("*", "%").Replace("*", "%") & "%")
        End If
        If Not pUserNameNT = "" Then
            cmdSelect.Parameters.AddWithValue("@UserNameNT", pUserNameNT.Replace("*", "%").Replace("*", "%") & "%")
        End If

        ' Build the collection
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        Dim oColl As New AppUserCollection
        Dim oItem As AppUser
        Do While reader.Read()
            oItem = New AppUser
            oItem.UserID = Convert.ToInt32(reader("UserID"))
            oItem.UserPass = "" & Globals.DecryptText(CType(reader("UserPass"), String))
            oItem.UserName = "" & reader("UserName")
            oItem.UserFullName = "" & reader("UserFullName")
            oItem.UserPassNT = "" & reader("UserPassNT")
            oItem.UserNameNT = "" & reader("UserNameNT")

            oColl.Add(oItem)
        Loop

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oColl
    End Function

    ''' <summary>
    ''' Tries up to three lookups by user name and password: first the password run through
    ''' Globals.EncryptText, then a hex-encoded legacy form, then the plain text. It stops at the
    ''' first match and returns Nothing if none succeeds.
    ''' </summary>
    Public Shared Function LoadAppUserFromDbWithUserName( _
        ByVal pUserPass As String, _
        ByVal pUserName As String) _
        As AppUser

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        Try

        ' sSql stays empty, so there is no TOP; if several rows match, only the first in UserID
        ' order is used.
        Dim sSql As String = ""

        Dim sWhere As String = "WHERE 1=1"

        sWhere += " AND T1.UserPass = @UserPass"

        sWhere += " AND T1.UserName = @UserName"

        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " & AppUser.SelectStatement & " " & sWhere _
            & " ORDER BY UserID", _
            oConn)
        cmdSelect.Parameters.AddWithValue("@UserPass", "" & Globals.EncryptText(pUserPass))
        ' If() turns a Nothing user name into an empty string, so the parameter always has a value
        ' instead of being sent without one.
        cmdSelect.Parameters.AddWithValue("@UserName", If(pUserName, ""))

        ' Build the collection
        Dim oAppUser As AppUser = Nothing
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        Dim oColl As New AppUserCollection
        If reader.Read() Then
            oAppUser = New AppUser
            oAppUser.UserID = Convert.ToInt32(reader("UserID"))
            ' decrypt the stored (encrypted password, to display it in plain text format)
            If Not (InStr(CType(reader("UserPass"), String), "#") = 0) Then
                oAppUser.UserPass = "" & Globals.DecryptText(CType(reader("UserPass"), String))
            Else
                oAppUser.UserPass = "" & reader("UserPass")
            End If
            oAppUser.UserName = "" & reader("UserName")
            oAppUser.UserFullName = "" & reader("UserFullName")
            oAppUser.UserPassNT = "" & reader("UserPassNT")
            oAppUser.UserNameNT = "" & reader("UserNameNT")
        Else
            ' if not found: transform UserPass to hexa char (old method compatibility)
            Dim sHex As String = ""
            ' Legacy encoding writes each character's code as hex followed by "#": "ab" becomes
            ' "61#62#". An empty password leaves sHex empty.
            For iCount As Integer = 1 To Len(pUserPass)
                sHex += Hex(Asc(Mid(pUserPass, iCount, 1))) & "#"
            Next

            ' The WHERE text is rebuilt identically; only the @UserPass value differs from the
            ' first attempt.
            sWhere = "WHERE 1=1"

            sWhere += " AND T1.UserPass = @UserPass"

            sWhere += " AND T1.UserName = @UserName"

            ' The old command is disposed and a new one is built on the same connection before the
            ' reader is reused.
            cmdSelect.Dispose()
            cmdSelect = New SqlCommand( _
                "SELECT " & sSql & " " & AppUser.SelectStatement & " " & sWhere _
                & " ORDER BY UserID", _
                oConn)
            cmdSelect.Parameters.AddWithValue("@UserPass", sHex)
            cmdSelect.Parameters.AddWithValue("@UserName", If(pUserName, ""))

            ' The first reader must be closed before ExecuteReader runs again, because the
            ' connection allows only one open reader here.
            reader.Close()
            ' Build the collection
            reader = cmdSelect.ExecuteReader()
            oColl = New AppUserCollection
            If reader.Read() Then
                oAppUser = New AppUser
                oAppUser.UserID = Convert.ToInt32(reader("UserID"))
                ' the old form stored is the hex of the typed password, so that is the plain text
                If Not (InStr(CType(reader("UserPass"), String), "#") = 0) Then
                    oAppUser.UserPass = "" & pUserPass
                Else
                    oAppUser.UserPass = "" & reader("UserPass")
                End If
                oAppUser.UserName = "" & reader("UserName")
                oAppUser.UserFullName = "" & reader("UserFullName")
                oAppUser.UserPassNT = "" & reader("UserPassNT")
                oAppUser.UserNameNT = "" & reader("UserNameNT")

                ' fix the password in the db
                Globals.Fix_OLDUserPASSWDS(sHex)
            Else
                ' try with plain text password
                sWhere = "WHERE 1=1"

                ' Third attempt: the password exactly as typed, for users whose stored password is
                ' plain text.
                sWhere += " AND T1.UserPass = @UserPass"

                sWhere += " AND T1.UserName = @UserName"

                cmdSelect.Dispose()
                cmdSelect = New SqlCommand( _
                    "SELECT " & sSql & " " & AppUser.SelectStatement & " " & sWhere _
                    & " ORDER BY UserID", _
                    oConn)
                cmdSelect.Parameters.AddWithValue("@UserPass", If(pUserPass, ""))
                cmdSelect.Parameters.AddWithValue("@UserName", If(pUserName, ""))

                ' As before, the previous reader is closed before the new command executes.
                reader.Close()
                ' Build the collection
                reader = cmdSelect.ExecuteReader()
                oColl = New AppUserCollection
                If reader.Read() Then
                    oAppUser = New AppUser
                    oAppUser.UserID = Convert.ToInt32(reader("UserID"))
                    ' decrypt the stored (encrypted password, to display it in plain text format)
                    If Not (InStr(CType(reader("UserPass"), String), "#") = 0) Then
                        oAppUser.UserPass = "" & Globals.DecryptText(CType(reader("UserPass"), String))
                    Else
                        oAppUser.UserPass = "" & reader("UserPass")
                    End If
                    oAppUser.UserName = "" & reader("UserName")
                    oAppUser.UserFullName = "" & reader("UserFullName")
                    oAppUser.UserPassNT = "" & reader("UserPassNT")
                    oAppUser.UserNameNT = "" & reader("UserNameNT")

                    ' fix the password in the db
                    Globals.Fix_OLDUserPASSWDS(pUserPass)
                End If
            End If
        End If

        ' This closes whichever reader and command are current after the last attempt; earlier
        ' ones were already closed and disposed before being replaced.
        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()

        ' Nothing here means all three lookups failed, so callers must check for Nothing before
        ' using the result.
        Return oAppUser
        Finally
            oConn.Dispose()
        End Try
    End Function

#End Region


#Region " Application Loaders "


    '' load Application object from database
    Public Shared Function LoadApplicationFromDb( _
        ByVal AppID As Long) _
        As Application

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()
        ' AppID is unqualified, so Application.SelectStatement must expose that column name
        ' without a table alias.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & Application.SelectStatement & " WHERE  AppID=@AppID", oConn)

        ' create the Aggregate parameter
        ' pass a value to the parameter
        Dim param0 As New SqlParameter("@AppID", SqlDbType.Decimal)
        param0.Value = AppID
        cmdSelect.Parameters.Add(param0)

        ' Build the object
        Dim oApplication As New Application
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        ' With no matching row, an Application with default field values is returned rather than
        ' Nothing.
        If reader.Read() Then
            oApplication.AppID = Convert.ToInt32(reader("AppID"))
            oApplication.AppName = "" & reader("AppName")
            oApplication.AppText = "" & reader("AppText")
            oApplication.AppVer = "" & reader("AppVer")
            ' A NULL date becomes Nothing, the default value of AppDate's type, instead of raising
            ' an error in Convert.ToDateTime.
            If reader("AppDate") Is DBNull.Value Then
                oApplication.AppDate = Nothing
            Else
                oApplication.AppDate = Convert.ToDateTime(reader("AppDate"))
            End If
            ' A NULL IsActive is read as False, so applications whose flag was never set count as
            ' inactive.
            If reader("IsActive") Is DBNull.Value Then
                oApplication.IsActive = False
            Else
                oApplication.IsActive = Convert.ToBoolean(reader("IsActive"))
            End If
        End If

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oApplication
    End Function


    '' load collection of Application objects from database
    Public Shared Function LoadAllApplicationFromDb( _
        ByVal iCount As Integer) _
        As ApplicationCollection

        ' create the connection and the command
        Dim oConn As SqlConnection = Globals.GetNewConnection()

        Dim sSql As String = ""
        If Not (iCount = -1) Then
            sSql = " TOP " & iCount & " "
        End If

        ' Applications are listed alphabetically by name, up to iCount rows unless iCount is -1.
        Dim cmdSelect As New SqlCommand( _
            "SELECT " & sSql & " " & Application.SelectStatement & " ORDER BY AppName", _
            oConn)

        ' Build the collection
        Dim reader As SqlDataReader = cmdSelect.ExecuteReader()
        Dim oColl As New ApplicationCollection
        Dim oItem As Application
        Do While reader.Read()
            oItem = New Application
            oItem.AppID = Convert.ToInt32(reader("AppID"))
            oItem.AppName = "" & reader("AppName")
            oItem.AppText = "" & reader("AppText")
            oItem.AppVer = "" & reader("AppVer")
            ' The same NULL handling as the single-item loader applies here, so both loaders
            ' produce identical objects for the same row.
            If reader("AppDate") Is DBNull.Value Then
                oItem.AppDate = Nothing
            Else
                oItem.AppDate = Convert.ToDateTime(reader("AppDate"))
            End If
            If reader("IsActive") Is DBNull.Value Then
                oItem.IsActive = False
            Else
                oItem.IsActive = Convert.ToBoolean(reader("IsActive"))
            End If

            oColl.Add(oItem)
        Loop

        reader.Close()
        cmdSelect.Dispose()

        oConn.Close()
        oConn.Dispose()

        Return oColl
    End Function

#End Region

End Class
