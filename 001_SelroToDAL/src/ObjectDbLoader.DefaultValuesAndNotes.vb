' Reads default values, GardetroMetavoles rows and GardetroMet rows from SQL Server into the
' shared object types and their collections. Each entity has three shared loaders: one by key, one
' that returns all rows with an optional TOP limit, and one that builds a WHERE clause from string
' filters. Every loader gets its own connection from GetNewConnection. It runs SELECT plus the
' type's SelectStatement and copies each row field by field, mapping NULLs to Nothing, False or an
' empty string. It then closes the reader, the command and the connection before returning.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader
#Region "DefaultValue"


    ''' <summary>
    ''' Returns a new DefaultValue, filled from the first matching row or left as constructed when
    ''' nothing matches, so Nothing never signals a miss.
    ''' </summary>
    Public Shared Function LoadDefaultValueFromDb(ByVal DefValID As Long) As DefaultValue
        ' GetNewConnection has to hand back an already open connection, because ExecuteReader is
        ' called below without any Open.
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As DefaultValue = New DefaultValue
        ' SelectStatement supplies the column list and FROM part, so the key condition is appended
        ' straight after it.
        sqlCmd = New SqlCommand("SELECT " & DefaultValue.SelectStatement & " WHERE  DefValID=@DefValID", conn)
        Dim paramDefValID As SqlParameter = New SqlParameter("@DefValID", SqlDbType.Decimal)
        ' The Long id travels as a Decimal parameter.
        paramDefValID.Value = DefValID
        sqlCmd.Parameters.Add(paramDefValID)

        Dim sqlReader As SqlDataReader = sqlCmd.ExecuteReader()
        ' Only the first row is read, and any further matches are ignored.
        If sqlReader.Read Then
            ' The id is narrowed to Int32, so a stored id outside the Int32 range raises
            ' OverflowException here.
            res.DefValID = Convert.ToInt32(sqlReader("DefValID"))
            ' Convert.ToInt32 throws on DBNull, so a NULL AppID is checked first and stored as
            ' Nothing.
            If DBNull.Value Is sqlReader("AppID") Then
                res.AppID = Nothing
            Else
                res.AppID = Convert.ToInt32(sqlReader("AppID"))
            End If
            ' Concatenating with an empty string turns a DBNull text column into "" instead of
            ' failing, so these string properties are never Nothing.
            res.DefValueName = "" & sqlReader("DefValueName")
            res.DefValue = "" & sqlReader("DefValue")
            res.AppName = "" & sqlReader("AppName")
        End If
        sqlReader.Close()

        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function
    ''' <summary>
    ''' Returns every default value ordered by DefValID. An iCount of -1 means no limit and any
    ''' other value becomes a TOP clause, e.g. 5 yields "SELECT  TOP 5   ..." and 0 yields an empty
    ''' collection.
    ''' </summary>
    Public Shared Function LoadAllDefaultValueFromDb(ByVal iCount As Integer) As DefaultValueCollection
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As DefaultValueCollection
        Dim sqlReader As SqlDataReader
        Dim obj As DefaultValue
        Dim [sTop] As String = ""
        ' A negative count other than -1 still produces TOP with that number, which SQL Server
        ' rejects when ExecuteReader runs.
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        ' The text is built as SELECT, optional TOP, then SelectStatement, so SelectStatement must
        ' begin with its column list.
        sqlCmd = New SqlCommand("SELECT " & [sTop] & " " & DefaultValue.SelectStatement & " ORDER BY DefValID", conn)
        sqlReader = sqlCmd.ExecuteReader()
        res = New DefaultValueCollection
        ' Each row becomes a new DefaultValue with the same mapping as the single-row loader,
        ' added in query order.
        While sqlReader.Read
            obj = New DefaultValue
            obj.DefValID = Convert.ToInt32(sqlReader("DefValID"))
            If DBNull.Value Is sqlReader("AppID") Then
                obj.AppID = Nothing
            Else
                obj.AppID = Convert.ToInt32(sqlReader("AppID"))
            End If
            obj.DefValueName = "" & sqlReader("DefValueName")
            obj.DefValue = "" & sqlReader("DefValue")
            obj.AppName = "" & sqlReader("AppName")

            res.Add(obj)
        End While
        sqlReader.Close()
        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function

    ''' <summary>
    ''' Each non-empty argument adds one AND condition and one parameter, while empty strings leave
    ''' that column unfiltered. Passing only empty strings with -1 therefore returns the same rows
    ''' as the unfiltered overload.
    ''' </summary>
    Public Shared Function LoadAllDefaultValueFromDb(ByVal pDefValID As String, ByVal pAppID As String, ByVal pDefValueName As String, ByVal pDefValue As String, ByVal iCount As Integer) As DefaultValueCollection
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As DefaultValueCollection
        Dim sqlReader As SqlDataReader
        Dim obj As DefaultValue
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' Starting from the always-true 1=1 lets each filter be appended with a leading AND,
        ' whichever filters are present.
        Dim sWhere As String = "WHERE 1=1"
        Dim sqlParams As New List(Of SqlParameter)
        If pDefValID <> "" Then
            ' The T1 alias has to be defined inside DefaultValue.SelectStatement for these
            ' qualified names to resolve.
            sWhere += " AND T1.DefValID=@pDefValID"
            ' Filter values are sent as text parameters and SQL Server converts them to the column
            ' type, so a non-numeric id fails at execution.
            sqlParams.Add(New SqlParameter("@pDefValID", pDefValID))
        End If
        If pAppID <> "" Then
            sWhere += " AND T1.AppID=@pAppID"
            sqlParams.Add(New SqlParameter("@pAppID", pAppID))
        End If
        If pDefValueName <> "" Then
            ' The name goes to LIKE unchanged, with no * substitution and no trailing %, so it
            ' matches exactly unless the caller includes SQL wildcards.
            sWhere += " AND T1.DefValueName LIKE @pDefValueName"
            sqlParams.Add(New SqlParameter("@pDefValueName", pDefValueName))
        End If
        If pDefValue <> "" Then
            sWhere += " AND T1.DefValue LIKE @pDefValue"
            ' Here * becomes % and a trailing % is added, e.g. "ab*c" becomes "ab%c%" and matches
            ' any value that starts with ab and has a c somewhere after it.
            sqlParams.Add(New SqlParameter("@pDefValue", pDefValue.Replace("*", "%") & "%"))
        End If
        sqlCmd = New SqlCommand("SELECT " & [sTop] & " " & DefaultValue.SelectStatement & " " & sWhere & " ORDER BY DefValID", conn)
        ' Only parameters for filters that were actually added are attached, matching the
        ' placeholders in sWhere one for one.
        sqlCmd.Parameters.AddRange(sqlParams.ToArray())
        ' If execution fails, for example on a filter value SQL Server cannot convert, the command
        ' and connection are disposed before the same exception is rethrown.
        Try
            sqlReader = sqlCmd.ExecuteReader()
        Catch
            sqlCmd.Dispose()
            conn.Close()
            conn.Dispose()
            Throw
        End Try
        res = New DefaultValueCollection
        While sqlReader.Read
            obj = New DefaultValue
            obj.DefValID = Convert.ToInt32(sqlReader("DefValID"))
            If DBNull.Value Is sqlReader("AppID") Then
                obj.AppID = Nothing
            Else
                obj.AppID = Convert.ToInt32(sqlReader("AppID"))
            End If
            obj.DefValueName = "" & sqlReader("DefValueName")
            obj.DefValue = "" & sqlReader("DefValue")
            obj.AppName = "" & sqlReader("AppName")

            res.Add(obj)
        End While
        sqlReader.Close()
        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function
#End Region

#Region "GardetroMetavoles"

    ''' <summary>
    ''' Loads one GardetroMetavoles by MetID. When no row matches, an empty GardetroMetavoles is returned,
    ''' never Nothing.
    ''' </summary>
    Public Shared Function LoadGardetroMetavolesFromDb(ByVal MetID As Long) As GardetroMetavoles
        ' Follows the same single-row pattern as the default-value loader, keyed on a Long MetID
        ' sent as a Decimal parameter.
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As GardetroMetavoles = New GardetroMetavoles
        sqlCmd = New SqlCommand("SELECT " & GardetroMetavoles.SelectStatement & " WHERE  MetID=@MetID", conn)
        Dim paramMetID As SqlParameter = New SqlParameter("@MetID", SqlDbType.Decimal)
        paramMetID.Value = MetID
        sqlCmd.Parameters.Add(paramMetID)

        Dim sqlReader As SqlDataReader = sqlCmd.ExecuteReader()
        If sqlReader.Read Then
            res.MetID = Convert.ToInt32(sqlReader("MetID"))
            res.MetTitle = "" & sqlReader("MetTitle")
            res.MetText = "" & sqlReader("MetText")
            ' Nullable integer columns map DBNull to Nothing, while the two flag columns below map
            ' DBNull to False.
            If DBNull.Value Is sqlReader("MetType") Then
                res.MetType = Nothing
            Else
                res.MetType = Convert.ToInt32(sqlReader("MetType"))
            End If
            If DBNull.Value Is sqlReader("MetVisibleType") Then
                res.MetVisibleType = Nothing
            Else
                res.MetVisibleType = Convert.ToInt32(sqlReader("MetVisibleType"))
            End If
            ' A NULL No_Edit or No_Delete reads as False, so only a stored true value sets either
            ' flag.
            If DBNull.Value Is sqlReader("No_Edit") Then
                res.No_Edit = False
            Else
                res.No_Edit = Convert.ToBoolean(sqlReader("No_Edit"))
            End If
            If DBNull.Value Is sqlReader("No_Delete") Then
                res.No_Delete = False
            Else
                res.No_Delete = Convert.ToBoolean(sqlReader("No_Delete"))
            End If
        End If
        sqlReader.Close()

        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function
    ''' <summary>
    ''' Sorts by MetTitle rather than by id and uses the same -1 or TOP convention for iCount.
    ''' </summary>
    Public Shared Function LoadAllGardetroMetavolesFromDb(ByVal iCount As Integer) As GardetroMetavolesCollection
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As GardetroMetavolesCollection
        Dim sqlReader As SqlDataReader
        Dim obj As GardetroMetavoles
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        sqlCmd = New SqlCommand("SELECT " & [sTop] & " " & GardetroMetavoles.SelectStatement & " ORDER BY MetTitle", conn)
        sqlReader = sqlCmd.ExecuteReader()
        res = New GardetroMetavolesCollection
        ' This mapping repeats the single-row loader line for line, so a column change must be
        ' mirrored in all three GardetroMetavoles loaders.
        While sqlReader.Read
            obj = New GardetroMetavoles
            obj.MetID = Convert.ToInt32(sqlReader("MetID"))
            obj.MetTitle = "" & sqlReader("MetTitle")
            obj.MetText = "" & sqlReader("MetText")
            If DBNull.Value Is sqlReader("MetType") Then
                obj.MetType = Nothing
            Else
                obj.MetType = Convert.ToInt32(sqlReader("MetType"))
            End If
            If DBNull.Value Is sqlReader("MetVisibleType") Then
                obj.MetVisibleType = Nothing
            Else
                obj.MetVisibleType = Convert.ToInt32(sqlReader("MetVisibleType"))
            End If
            If DBNull.Value Is sqlReader("No_Edit") Then
                obj.No_Edit = False
            Else
                obj.No_Edit = Convert.ToBoolean(sqlReader("No_Edit"))
            End If
            If DBNull.Value Is sqlReader("No_Delete") Then
                obj.No_Delete = False
            Else
                obj.No_Delete = Convert.ToBoolean(sqlReader("No_Delete"))
            End If

            res.Add(obj)
        End While
        sqlReader.Close()
        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function

    ''' <summary>
    ''' Filtered load of GardetroMetavoles. Empty-string arguments are skipped. Id and type filters
    ''' compare for equality, while title and text filters match by prefix.
    ''' </summary>
    Public Shared Function LoadAllGardetroMetavolesFromDb(ByVal pMetID As String, ByVal pMetTitle As String, ByVal pMetText As String, ByVal pMetType As String, ByVal iCount As Integer) As GardetroMetavolesCollection
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As GardetroMetavolesCollection
        Dim sqlReader As SqlDataReader
        Dim obj As GardetroMetavoles
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim sWhere As String = "WHERE 1=1"
        Dim sqlParams As New List(Of SqlParameter)
        If pMetID <> "" Then
            sWhere += " AND MetID=@pMetID"
            sqlParams.Add(New SqlParameter("@pMetID", pMetID))
        End If
        If pMetTitle <> "" Then
            sWhere += " AND MetTitle LIKE @pMetTitle"
            ' Title and text filters turn * into % and add a trailing %, e.g. "Gar*" becomes
            ' "Gar%%", which matches the same rows as "Gar%".
            sqlParams.Add(New SqlParameter("@pMetTitle", pMetTitle.Replace("*", "%") & "%"))
        End If
        If pMetText <> "" Then
            sWhere += " AND MetText LIKE @pMetText"
            sqlParams.Add(New SqlParameter("@pMetText", pMetText.Replace("*", "%") & "%"))
        End If
        If pMetType <> "" Then
            ' MetType is compared for equality after SQL Server converts the text, so "3" matches
            ' a MetType of 3.
            sWhere += " AND MetType=@pMetType"
            sqlParams.Add(New SqlParameter("@pMetType", pMetType))
        End If
        ' TOP applies after the WHERE filters and the MetTitle ordering, so it keeps the first
        ' titles among the matching rows.
        sqlCmd = New SqlCommand("SELECT " & [sTop] & " " & GardetroMetavoles.SelectStatement & " " & sWhere & " ORDER BY MetTitle", conn)
        sqlCmd.Parameters.AddRange(sqlParams.ToArray())
        sqlReader = sqlCmd.ExecuteReader()
        res = New GardetroMetavolesCollection
        While sqlReader.Read
            obj = New GardetroMetavoles
            obj.MetID = Convert.ToInt32(sqlReader("MetID"))
            obj.MetTitle = "" & sqlReader("MetTitle")
            obj.MetText = "" & sqlReader("MetText")
            If DBNull.Value Is sqlReader("MetType") Then
                obj.MetType = Nothing
            Else
                obj.MetType = Convert.ToInt32(sqlReader("MetType"))
            End If
            If DBNull.Value Is sqlReader("MetVisibleType") Then
                obj.MetVisibleType = Nothing
            Else
                obj.MetVisibleType = Convert.ToInt32(sqlReader("MetVisibleType"))
            End If
            If DBNull.Value Is sqlReader("No_Edit") Then
                obj.No_Edit = False
            Else
                obj.No_Edit = Convert.ToBoolean(sqlReader("No_Edit"))
            End If
            If DBNull.Value Is sqlReader("No_Delete") Then
                obj.No_Delete = False
            Else
                obj.No_Delete = Convert.ToBoolean(sqlReader("No_Delete"))
            End If

            res.Add(obj)
        End While
        sqlReader.Close()
        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function
#End Region

#Region "GardetroMet"

    ''' <summary>
    ''' Loads one GardetroMet by its text key MetAA. When no row matches, an empty GardetroMet is returned.
    ''' </summary>
    Public Shared Function LoadGardetroMetFromDb(ByVal MetAA As String) As GardetroMet
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As GardetroMet = New GardetroMet
        sqlCmd = New SqlCommand("SELECT " & GardetroMet.SelectStatement & " WHERE MetAA=@MetAA", conn)
        ' The key is text, so it is sent as NVarChar(255).
        Dim paramMetAA As SqlParameter = New SqlParameter("@MetAA", SqlDbType.NVarChar, 255)
        ' Prefixing with "" turns a Nothing argument into an empty string rather than a null
        ' parameter value.
        paramMetAA.Value = "" & MetAA
        sqlCmd.Parameters.Add(paramMetAA)

        Dim sqlReader As SqlDataReader = sqlCmd.ExecuteReader()
        If sqlReader.Read Then
            ' MetAA is assigned straight from the reader without the empty-string prefix, so a
            ' NULL key would not become "".
            res.MetAA = sqlReader("MetAA")
            If DBNull.Value Is sqlReader("GenID") Then
                res.GenID = Nothing
            Else
                res.GenID = Convert.ToInt32(sqlReader("GenID"))
            End If
            If DBNull.Value Is sqlReader("DeathID") Then
                res.DeathID = Nothing
            Else
                res.DeathID = Convert.ToInt32(sqlReader("DeathID"))
            End If
            If DBNull.Value Is sqlReader("WedID") Then
                res.WedID = Nothing
            Else
                res.WedID = Convert.ToInt32(sqlReader("WedID"))
            End If
            If DBNull.Value Is sqlReader("SSID") Then
                res.SSID = Nothing
            Else
                res.SSID = Convert.ToInt32(sqlReader("SSID"))
            End If
            ' MetID is read as text here, unlike the numeric MetID of GardetroMetavoles, and a
            ' NULL becomes an empty string.
            res.MetID = "" & sqlReader("MetID")
            res.MetText = "" & sqlReader("MetText")
            ' This single-line If gives Nothing for a NULL MetOrder and otherwise converts the
            ' value to Int32.
            If DBNull.Value Is sqlReader("MetOrder") Then res.MetOrder = Nothing Else res.MetOrder = Convert.ToInt32(sqlReader("MetOrder"))
            If DBNull.Value Is sqlReader("MetDate") Then
                res.MetDate = Nothing
            Else
                res.MetDate = Convert.ToDateTime(sqlReader("MetDate"))
            End If
            res.MetTitle = "" & sqlReader("MetTitle")
            If DBNull.Value Is sqlReader("MetType") Then
                res.MetType = Nothing
            Else
                res.MetType = Convert.ToInt32(sqlReader("MetType"))
            End If
            ' A NULL MetPrint reads as False.
            If DBNull.Value Is sqlReader("MetPrint") Then
                res.MetPrint = False
            Else
                res.MetPrint = Convert.ToBoolean(sqlReader("MetPrint"))
            End If
        End If
        sqlReader.Close()

        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function
    ''' <summary>
    ''' Loads all GardetroMet rows ordered by MetDate. In ascending order SQL Server puts NULL dates
    ''' first, so a TOP limit keeps undated rows before dated ones.
    ''' </summary>
    Public Shared Function LoadAllGardetroMetFromDb(ByVal iCount As Integer) As GardetroMetCollection
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As GardetroMetCollection
        Dim sqlReader As SqlDataReader
        Dim obj As GardetroMet
        Dim [sTop] As String = ""
        ' As in the other loaders, -1 returns all rows and any other count becomes TOP.
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        sqlCmd = New SqlCommand("SELECT " & [sTop] & " " & GardetroMet.SelectStatement & " ORDER BY MetDate", conn)
        sqlReader = sqlCmd.ExecuteReader()
        res = New GardetroMetCollection
        ' Each row is mapped with the same rules as the single-row GardetroMet loader.
        While sqlReader.Read
            obj = New GardetroMet
            obj.MetAA = sqlReader("MetAA")
            If DBNull.Value Is sqlReader("GenID") Then
                obj.GenID = Nothing
            Else
                obj.GenID = Convert.ToInt32(sqlReader("GenID"))
            End If
            If DBNull.Value Is sqlReader("DeathID") Then
                obj.DeathID = Nothing
            Else
                obj.DeathID = Convert.ToInt32(sqlReader("DeathID"))
            End If
            If DBNull.Value Is sqlReader("WedID") Then
                obj.WedID = Nothing
            Else
                obj.WedID = Convert.ToInt32(sqlReader("WedID"))
            End If
            If DBNull.Value Is sqlReader("SSID") Then
                obj.SSID = Nothing
            Else
                obj.SSID = Convert.ToInt32(sqlReader("SSID"))
            End If
            obj.MetID = "" & sqlReader("MetID")
            obj.MetText = "" & sqlReader("MetText")
            If DBNull.Value Is sqlReader("MetOrder") Then obj.MetOrder = Nothing Else obj.MetOrder = Convert.ToInt32(sqlReader("MetOrder"))
            If DBNull.Value Is sqlReader("MetDate") Then
                obj.MetDate = Nothing
            Else
                obj.MetDate = Convert.ToDateTime(sqlReader("MetDate"))
            End If
            obj.MetTitle = "" & sqlReader("MetTitle")
            If DBNull.Value Is sqlReader("MetType") Then
                obj.MetType = Nothing
            Else
                obj.MetType = Convert.ToInt32(sqlReader("MetType"))
            End If
            If DBNull.Value Is sqlReader("MetPrint") Then
                obj.MetPrint = False
            Else
                obj.MetPrint = Convert.ToBoolean(sqlReader("MetPrint"))
            End If

            res.Add(obj)
        End While
        sqlReader.Close()
        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function

    ''' <summary>
    ''' Filtered load of GardetroMet. Empty-string arguments are skipped. Key and link ids compare for
    ''' equality, and text filters use prefix LIKE with * as a wildcard.
    ''' </summary>
    Public Shared Function LoadAllGardetroMetFromDb(ByVal pMetAA As String, ByVal pGenID As String, ByVal pDeathID As String, ByVal pWedID As String, ByVal pSSID As String, ByVal pMetID As String, ByVal pMetText As String, ByVal pMetOrder As String, ByVal pMetDate As String, ByVal pMetType As String, ByVal iCount As Integer) As GardetroMetCollection
        ' Conditions are appended in a fixed order that differs from the signature, but each one
        ' carries its own named parameter, so the order does not change the result.
        Dim conn As SqlConnection = GetNewConnection()
        Dim sqlCmd As SqlCommand
        Dim res As GardetroMetCollection
        Dim sqlReader As SqlDataReader
        Dim obj As GardetroMet
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim sWhere As String = "WHERE 1=1"
        Dim sqlParams As New List(Of SqlParameter)
        If pMetAA <> "" Then
            ' The key and the link ids are sent as text and compared for equality after SQL Server
            ' converts them.
            sWhere += " AND MetAA =@pMetAA"
            sqlParams.Add(New SqlParameter("@pMetAA", pMetAA))
        End If
        If pGenID <> "" Then
            sWhere += " AND GenID =@pGenID"
            sqlParams.Add(New SqlParameter("@pGenID", pGenID))
        End If
        If pDeathID <> "" Then
            sWhere += " AND DeathID =@pDeathID"
            sqlParams.Add(New SqlParameter("@pDeathID", pDeathID))
        End If
        If pWedID <> "" Then
            sWhere += " AND WedID =@pWedID"
            sqlParams.Add(New SqlParameter("@pWedID", pWedID))
        End If
        If pSSID <> "" Then
            sWhere += " AND SSID = @pSSID"
            sqlParams.Add(New SqlParameter("@pSSID", pSSID))
        End If
        If pMetID <> "" Then
            ' MetID is text in this table and is qualified with the T1 alias from SelectStatement.
            ' It is matched as a prefix, so "12" becomes "12%" and also matches "120" or "12A".
            sWhere += " AND T1.MetID LIKE @pMetID"
            sqlParams.Add(New SqlParameter("@pMetID", pMetID.Replace("*", "%") & "%"))
        End If
        If pMetText <> "" Then
            sWhere += " AND T1.MetText LIKE @pMetText"
            sqlParams.Add(New SqlParameter("@pMetText", pMetText.Replace("*", "%") & "%"))
        End If
        If pMetType <> "" Then
            sWhere += " AND MetType=@pMetType"
            sqlParams.Add(New SqlParameter("@pMetType", pMetType))
        End If
        If pMetOrder <> "" Then
            ' MetOrder is read back as an integer but filtered with LIKE on its text form, so "1"
            ' becomes "1%" and matches orders 1, 10, 15 and so on.
            sWhere += " AND MetOrder LIKE @pMetOrder"
            sqlParams.Add(New SqlParameter("@pMetOrder", pMetOrder.Replace("*", "%") & "%"))
        End If
        ' The date is parsed by Convert.ToDateTime under the current culture and written into the
        ' SQL text as a yyyy-MM-dd literal rather than as a parameter. An unparseable string
        ' throws FormatException, and the connection is closed before the rethrow, since no
        ' command exists yet.
        Try
            If pMetDate <> "" Then sWhere += " AND MetDate = '" & Convert.ToDateTime(pMetDate).ToString("yyyy-MM-dd") & "'"
        Catch
            conn.Close()
            conn.Dispose()
            Throw
        End Try

        ' Any date condition is already part of sWhere, so only the other filters contribute
        ' parameters here.
        sqlCmd = New SqlCommand("SELECT " & [sTop] & " " & GardetroMet.SelectStatement & " " & sWhere & " ORDER BY MetDate", conn)
        sqlCmd.Parameters.AddRange(sqlParams.ToArray())
        sqlReader = sqlCmd.ExecuteReader()
        res = New GardetroMetCollection
        ' Rows are mapped exactly as in the other two GardetroMet loaders.
        While sqlReader.Read
            obj = New GardetroMet
            obj.MetAA = sqlReader("MetAA")
            If DBNull.Value Is sqlReader("GenID") Then
                obj.GenID = Nothing
            Else
                obj.GenID = Convert.ToInt32(sqlReader("GenID"))
            End If
            If DBNull.Value Is sqlReader("DeathID") Then
                obj.DeathID = Nothing
            Else
                obj.DeathID = Convert.ToInt32(sqlReader("DeathID"))
            End If
            If DBNull.Value Is sqlReader("WedID") Then
                obj.WedID = Nothing
            Else
                obj.WedID = Convert.ToInt32(sqlReader("WedID"))
            End If
            If DBNull.Value Is sqlReader("SSID") Then
                obj.SSID = Nothing
            Else
                obj.SSID = Convert.ToInt32(sqlReader("SSID"))
            End If
            obj.MetID = "" & sqlReader("MetID")
            obj.MetText = "" & sqlReader("MetText")
            If DBNull.Value Is sqlReader("MetOrder") Then obj.MetOrder = Nothing Else obj.MetOrder = Convert.ToInt32(sqlReader("MetOrder"))
            If DBNull.Value Is sqlReader("MetDate") Then
                obj.MetDate = Nothing
            Else
                obj.MetDate = Convert.ToDateTime(sqlReader("MetDate"))
            End If
            obj.MetTitle = "" & sqlReader("MetTitle")
            If DBNull.Value Is sqlReader("MetType") Then
                obj.MetType = Nothing
            Else
                obj.MetType = Convert.ToInt32(sqlReader("MetType"))
            End If
            If DBNull.Value Is sqlReader("MetPrint") Then
                obj.MetPrint = False
            Else
                obj.MetPrint = Convert.ToBoolean(sqlReader("MetPrint"))
            End If

            res.Add(obj)
        End While
        sqlReader.Close()
        sqlCmd.Dispose()
        conn.Close()
        conn.Dispose()
        Return res
    End Function
#End Region

End Class
