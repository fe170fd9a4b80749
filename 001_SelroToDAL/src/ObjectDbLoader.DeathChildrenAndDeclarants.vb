' Reads child rows and declarant rows from SQL Server into Gardetro_Death_Child and
' Gardetro_Death_Dil objects and their collections. Each type has three loaders: one by id, one
' list capped by a row count, and one search that builds a parameterised WHERE clause from
' optional text filters. Every loader takes a connection from GetNewConnection and puts SELECT in
' front of the type's SelectStatement. It copies each reader row into a new object, turning DBNull
' into empty strings or Nothing, then closes the reader before closing and disposing the
' connection. No state is kept between calls; each call gets and releases its own connection.
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

    ''' <summary>
    ''' Loads one child row by id. If no row matches, it returns a new, unfilled Gardetro_Death_Child
    ''' rather than Nothing, so callers cannot test for Nothing to see whether the row exists.
    ''' </summary>
    Public Shared Function LoadGardetro_Death_ChildFromDb(ByVal DChildID As Long) As Gardetro_Death_Child
        ' GetNewConnection is not followed by Open, so the ExecuteReader call below relies on it
        ' returning a connection that is already open. retVal is created before the query runs,
        ' which is why a missing row still yields an object.
        Dim dbConn As SqlClient.SqlConnection = GetNewConnection()
        Dim dbCommand As SqlClient.SqlCommand
        Dim myReader As SqlClient.SqlDataReader
        Dim retVal As New Gardetro_Death_Child
        ' SelectStatement sits between SELECT and WHERE, so it must supply both the column list
        ' and the FROM source. The id itself is passed as a parameter rather than joined into the
        ' text.
        dbCommand = New SqlClient.SqlCommand("SELECT " & Gardetro_Death_Child.SelectStatement & " WHERE  DChildID=@DChildID", dbConn)
        ' The Long id is sent as a Decimal parameter, which can hold any Long value without loss.
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("@DChildID", SqlDbType.Decimal)).Value = DChildID
        myReader = dbCommand.ExecuteReader
        ' Read is called only once, so only the first matching row is copied. If nothing matches,
        ' retVal keeps its default field values.
        If myReader.Read Then
            retVal.DChildID = Convert.ToInt32(myReader("DChildID"))
            ' Each nullable non-text column is tested against DBNull.Value before conversion,
            ' because Convert.ToInt32 or Convert.ToDateTime on DBNull would throw. Assigning
            ' Nothing gives the property its type's default.
            If myReader("DeathID") Is DBNull.Value Then
                retVal.DeathID = Nothing
            Else
                retVal.DeathID = Convert.ToInt32(myReader("DeathID"))
            End If
            ' Prefixing "" is the usual VB idiom for text columns: concatenation turns DBNull into
            ' an empty string, so a null column loads as "" instead of failing.
            retVal.DChild_Name = "" & myReader("DChild_Name")
            If myReader("DChild_BirthDate") Is DBNull.Value Then
                retVal.DChild_BirthDate = Nothing
            Else
                retVal.DChild_BirthDate = Convert.ToDateTime(myReader("DChild_BirthDate"))
            End If
            retVal.DChild_BirthPlace = "" & myReader("DChild_BirthPlace")
        End If
        ' This cleanup runs only on the success path. The reader is closed first because it keeps
        ' the connection busy; then the command and the connection are released.
        myReader.Close()
        dbCommand.Dispose()
        dbConn.Close()
        dbConn.Dispose()
        Return retVal
    End Function
    ''' <summary>
    ''' Returns every child row ordered by DChildID, or only the first iCount rows; pass -1 for no
    ''' limit. An empty table gives an empty collection, not Nothing.
    ''' </summary>
    Public Shared Function LoadAllGardetro_Death_ChildFromDb(ByVal iCount As Integer) As Gardetro_Death_ChildCollection
        Dim dbConn As SqlClient.SqlConnection = GetNewConnection()
        Dim dbCommand As SqlClient.SqlCommand
        Dim iCounts As String = ""
        ' An iCount of 25 yields "SELECT  TOP 25  " followed by SelectStatement, so with the ORDER
        ' BY the rows with the 25 lowest DChildID values come back. A value of -1 leaves iCounts
        ' empty, and no TOP is added.
        If iCount <> -1 Then iCounts = " TOP " & iCount & " "
        dbCommand = New SqlClient.SqlCommand("SELECT " & iCounts & " " & Gardetro_Death_Child.SelectStatement & " ORDER BY DChildID", dbConn)
        Dim myReader As SqlClient.SqlDataReader = dbCommand.ExecuteReader
        Dim retVal As New Gardetro_Death_ChildCollection
        Dim Gardetro_Death_ChildObj As Gardetro_Death_Child
        ' A fresh object is made for every row, so collection entries never share state. This
        ' field mapping repeats the single-row loader and must be kept in step with it when
        ' columns change.
        While myReader.Read
            Gardetro_Death_ChildObj = New Gardetro_Death_Child
            Gardetro_Death_ChildObj.DChildID = Convert.ToInt32(myReader("DChildID"))
            If myReader("DeathID") Is DBNull.Value Then
                Gardetro_Death_ChildObj.DeathID = Nothing
            Else
                Gardetro_Death_ChildObj.DeathID = Convert.ToInt32(myReader("DeathID"))
            End If
            Gardetro_Death_ChildObj.DChild_Name = "" & myReader("DChild_Name")
            If myReader("DChild_BirthDate") Is DBNull.Value Then
                Gardetro_Death_ChildObj.DChild_BirthDate = Nothing
            Else
                Gardetro_Death_ChildObj.DChild_BirthDate = Convert.ToDateTime(myReader("DChild_BirthDate"))
            End If
            Gardetro_Death_ChildObj.DChild_BirthPlace = "" & myReader("DChild_BirthPlace")
            retVal.Add(Gardetro_Death_ChildObj)
        End While
        myReader.Close()
        dbCommand.Dispose()
        dbConn.Close()
        dbConn.Dispose()
        Return retVal
    End Function
    ''' <summary>
    ''' Every filter arrives as text, and an empty string means that filter is skipped. Passing ""
    ''' for all filters with iCount -1 therefore returns every row, the same as the list loader.
    ''' </summary>
    Public Shared Function LoadAllGardetro_Death_ChildFromDb(ByVal pDChildID As String, ByVal pDeathID As String, ByVal pDChild_Name As String, ByVal pDChild_BirthDate As String, ByVal pDChild_BirthPlace As String, ByVal iCount As Integer) As Gardetro_Death_ChildCollection
        Dim dbConn As SqlClient.SqlConnection = GetNewConnection()
        ' The Try/Finally closes and disposes the connection whether the query returns normally or
        ' throws.
        Try
        Dim dbCommand As SqlClient.SqlCommand
        Dim iCounts As String = ""
        If iCount <> -1 Then iCounts = " TOP " & iCount & " "
        ' Starting from the always-true 1=1 lets each active filter be appended the same way as "
        ' AND ...", with no need to check whether it is the first condition.
        Dim sWhereClause As String = "WHERE 1=1"
        Dim sqlParams As New List(Of SqlClient.SqlParameter)
        ' Id filters compare for equality. The value goes in as a string parameter, leaving SQL
        ' Server to convert it to the column's type when the command runs.
        If pDChildID <> "" Then
            sWhereClause &= " AND DChildID=@pDChildID"
            sqlParams.Add(New SqlClient.SqlParameter("@pDChildID", pDChildID))
        End If
        If pDeathID <> "" Then
            sWhereClause &= " AND DeathID=@pDeathID"
            sqlParams.Add(New SqlClient.SqlParameter("@pDeathID", pDeathID))
        End If
        If pDChild_Name <> "" Then
            sWhereClause &= " AND DChild_Name LIKE @pDChild_Name"
            ' Text filters become prefix LIKE patterns: each * becomes the % wildcard and a
            ' trailing % is added. For example, "Ann*e" becomes "Ann%e%" and matches "Annette".
            ' Any % or _ typed by the caller also acts as a wildcard.
            sqlParams.Add(New SqlClient.SqlParameter("@pDChild_Name", pDChild_Name.Replace("*", "%") & "%"))
        End If
        If pDChild_BirthDate <> "" Then
            ' The date text is parsed by Convert.ToDateTime under the current culture and sent
            ' back as yyyy-MM-dd; "5/3/2001" under a month-first culture gives "2001-05-03".
            ' Parsing happens before anything is appended, so on failure the empty Catch leaves no
            ' half-built clause. The filter is just dropped and the search widens instead of
            ' failing.
            Try
                Dim sBirthDate As String = Convert.ToDateTime(pDChild_BirthDate).ToString("yyyy-MM-dd")
                sWhereClause &= " AND DChild_BirthDate =@pDChild_BirthDate"
                sqlParams.Add(New SqlClient.SqlParameter("@pDChild_BirthDate", sBirthDate))
            Catch ex As Exception
            End Try
        End If
        If pDChild_BirthPlace <> "" Then
            sWhereClause &= " AND DChild_BirthPlace LIKE @pDChild_BirthPlace"
            sqlParams.Add(New SqlClient.SqlParameter("@pDChild_BirthPlace", pDChild_BirthPlace.Replace("*", "%") & "%"))
        End If
        ' The WHERE text and the parameter list are built side by side, so each @name in
        ' sWhereClause has exactly one matching entry in sqlParams. Ordering by DChildID makes TOP
        ' pick the lowest ids.
        dbCommand = New SqlClient.SqlCommand("SELECT " & iCounts & " " & Gardetro_Death_Child.SelectStatement & " " & sWhereClause & " ORDER BY DChildID", dbConn)
        dbCommand.Parameters.AddRange(sqlParams.ToArray())
        Dim myReader As SqlClient.SqlDataReader = dbCommand.ExecuteReader
        Dim retVal As New Gardetro_Death_ChildCollection
        Dim Gardetro_Death_ChildObj As Gardetro_Death_Child
        While myReader.Read
            Gardetro_Death_ChildObj = New Gardetro_Death_Child
            Gardetro_Death_ChildObj.DChildID = Convert.ToInt32(myReader("DChildID"))
            If myReader("DeathID") Is DBNull.Value Then
                Gardetro_Death_ChildObj.DeathID = Nothing
            Else
                Gardetro_Death_ChildObj.DeathID = Convert.ToInt32(myReader("DeathID"))
            End If
            Gardetro_Death_ChildObj.DChild_Name = "" & myReader("DChild_Name")
            If myReader("DChild_BirthDate") Is DBNull.Value Then
                Gardetro_Death_ChildObj.DChild_BirthDate = Nothing
            Else
                Gardetro_Death_ChildObj.DChild_BirthDate = Convert.ToDateTime(myReader("DChild_BirthDate"))
            End If
            Gardetro_Death_ChildObj.DChild_BirthPlace = "" & myReader("DChild_BirthPlace")
            retVal.Add(Gardetro_Death_ChildObj)
        End While
        ' The reader and command are released here on the success path; the connection is left to
        ' the Finally block.
        myReader.Close()
        dbCommand.Dispose()
        Return retVal
        Finally
        dbConn.Close()
        dbConn.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Loads one declarant by id. If no row matches, it returns a new, unfilled Gardetro_Death_Dil
    ''' rather than Nothing.
    ''' </summary>
    Public Shared Function LoadGardetro_Death_DilFromDb(ByVal Dil_Death_ID As Long) As Gardetro_Death_Dil
        ' Same flow as the child lookup: one parameterised query on Dil_Death_ID, the first row
        ' only, and a blank object when nothing matches.
        Dim dbConn As SqlClient.SqlConnection = GetNewConnection()
        Dim dbCommand As SqlClient.SqlCommand
        Dim myReader As SqlClient.SqlDataReader
        Dim retVal As New Gardetro_Death_Dil
        dbCommand = New SqlClient.SqlCommand("SELECT " & Gardetro_Death_Dil.SelectStatement & " WHERE Dil_Death_ID=@Dil_Death_ID", dbConn)
        dbCommand.Parameters.Add(New SqlClient.SqlParameter("@Dil_Death_ID", SqlDbType.Decimal)).Value = Dil_Death_ID
        myReader = dbCommand.ExecuteReader
        If myReader.Read Then
            retVal.Dil_Death_ID = Convert.ToInt32(myReader("Dil_Death_ID"))
            retVal.D_LName = "" & myReader("D_LName")
            retVal.D_FName = "" & myReader("D_FName")
            ' D_EpagID, D_Age and D_ADT_Date are the nullable non-text columns, each checked for
            ' DBNull before conversion. Every other field goes through the "" concatenation idiom.
            If myReader("D_EpagID") Is DBNull.Value Then
                retVal.D_EpagID = Nothing
            Else
                retVal.D_EpagID = Convert.ToInt32(myReader("D_EpagID"))
            End If
            If myReader("D_Age") Is DBNull.Value Then
                retVal.D_Age = Nothing
            Else
                retVal.D_Age = Convert.ToInt32(myReader("D_Age"))
            End If
            retVal.D_Sex = "" & myReader("D_Sex")
            retVal.D_ADT = "" & myReader("D_ADT")
            retVal.D_ADT_Ekdosi = "" & myReader("D_ADT_Ekdosi")
            If myReader("D_ADT_Date") Is DBNull.Value Then
                retVal.D_ADT_Date = Nothing
            Else
                retVal.D_ADT_Date = Convert.ToDateTime(myReader("D_ADT_Date"))
            End If
            retVal.D_AddrRoad = "" & myReader("D_AddrRoad")
            retVal.D_AddrNo = "" & myReader("D_AddrNo")
            retVal.D_AddrCity = "" & myReader("D_AddrCity")
            retVal.D_AddrNomos = "" & myReader("D_AddrNomos")
            retVal.D_AddrCountry = "" & myReader("D_AddrCountry")
            retVal.D_Grafeio = "" & myReader("D_Grafeio")
            retVal.D_Grafeio_Phone = "" & myReader("D_Grafeio_Phone")
            ' This column name comes from Tables_Var.JobDescr instead of a literal.
            ' SelectStatement must therefore return a column under that same name, or the
            ' SqlDataReader indexer throws IndexOutOfRangeException.
            retVal.D_EpagDescr = "" & myReader(Tables_Var.JobDescr)
        End If
        myReader.Close()
        dbCommand.Dispose()
        dbConn.Close()
        dbConn.Dispose()
        Return retVal
    End Function
    ''' <summary>
    ''' Lists declarants ordered by D_LName, with iCount limiting the rows as in the child list
    ''' loader. Rows with the same surname come back in whatever order the server chooses, so a TOP
    ''' cut between equal surnames can differ from call to call.
    ''' </summary>
    Public Shared Function LoadAllGardetro_Death_DilFromDb(ByVal iCount As Integer) As Gardetro_Death_DilCollection
        Dim dbConn As SqlClient.SqlConnection = GetNewConnection()
        Dim dbCommand As SqlClient.SqlCommand
        Dim iCounts As String = ""
        If iCount <> -1 Then iCounts = " TOP " & iCount & " "
        dbCommand = New SqlClient.SqlCommand("SELECT " & iCounts & " " & Gardetro_Death_Dil.SelectStatement & " ORDER BY D_LName", dbConn)
        Dim myReader As SqlClient.SqlDataReader = dbCommand.ExecuteReader
        Dim retVal As New Gardetro_Death_DilCollection
        Dim Gardetro_Death_DilObj As Gardetro_Death_Dil
        ' This mapping repeats the single-declarant loader, including the Tables_Var.JobDescr
        ' column, and the two must change together.
        While myReader.Read
            Gardetro_Death_DilObj = New Gardetro_Death_Dil
            Gardetro_Death_DilObj.Dil_Death_ID = Convert.ToInt32(myReader("Dil_Death_ID"))
            Gardetro_Death_DilObj.D_LName = "" & myReader("D_LName")
            Gardetro_Death_DilObj.D_FName = "" & myReader("D_FName")
            If myReader("D_EpagID") Is DBNull.Value Then
                Gardetro_Death_DilObj.D_EpagID = Nothing
            Else
                Gardetro_Death_DilObj.D_EpagID = Convert.ToInt32(myReader("D_EpagID"))
            End If
            If myReader("D_Age") Is DBNull.Value Then
                Gardetro_Death_DilObj.D_Age = Nothing
            Else
                Gardetro_Death_DilObj.D_Age = Convert.ToInt32(myReader("D_Age"))
            End If
            Gardetro_Death_DilObj.D_Sex = "" & myReader("D_Sex")
            Gardetro_Death_DilObj.D_ADT = "" & myReader("D_ADT")
            Gardetro_Death_DilObj.D_ADT_Ekdosi = "" & myReader("D_ADT_Ekdosi")
            If myReader("D_ADT_Date") Is DBNull.Value Then
                Gardetro_Death_DilObj.D_ADT_Date = Nothing
            Else
                Gardetro_Death_DilObj.D_ADT_Date = Convert.ToDateTime(myReader("D_ADT_Date"))
            End If
            Gardetro_Death_DilObj.D_AddrRoad = "" & myReader("D_AddrRoad")
            Gardetro_Death_DilObj.D_AddrNo = "" & myReader("D_AddrNo")
            Gardetro_Death_DilObj.D_AddrCity = "" & myReader("D_AddrCity")
            Gardetro_Death_DilObj.D_AddrNomos = "" & myReader("D_AddrNomos")
            Gardetro_Death_DilObj.D_AddrCountry = "" & myReader("D_AddrCountry")
            Gardetro_Death_DilObj.D_Grafeio = "" & myReader("D_Grafeio")
            Gardetro_Death_DilObj.D_Grafeio_Phone = "" & myReader("D_Grafeio_Phone")
            Gardetro_Death_DilObj.D_EpagDescr = "" & myReader(Tables_Var.JobDescr)
            retVal.Add(Gardetro_Death_DilObj)
        End While
        myReader.Close()
        dbCommand.Dispose()
        dbConn.Close()
        dbConn.Dispose()
        Return retVal
    End Function
    ''' <summary>
    ''' Declarant search with fifteen text filters plus the row limit; an empty string skips a
    ''' filter. D_Grafeio_Phone and the job description have no filter parameter.
    ''' </summary>
    Public Shared Function LoadAllGardetro_Death_DilFromDb(ByVal pDil_Death_ID As String, ByVal pD_LName As String, ByVal pD_FName As String, ByVal pD_EpagID As String, ByVal pD_Age As String, ByVal pD_Sex As String, ByVal pD_ADT As String, ByVal pD_ADT_Ekdosi As String, ByVal pD_ADT_Date As String, ByVal pD_AddrRoad As String, ByVal pD_AddrNo As String, ByVal pD_AddrCity As String, ByVal pD_AddrNomos As String, ByVal pD_AddrCountry As String, ByVal pD_Grafeio As String, ByVal iCount As Integer) As Gardetro_Death_DilCollection
        Dim dbConn As SqlClient.SqlConnection = GetNewConnection()
        Try
        Dim dbCommand As SqlClient.SqlCommand
        Dim iCounts As String = ""
        If iCount <> -1 Then iCounts = " TOP " & iCount & " "
        Dim sWhereClause As String = "WHERE 1=1"
        Dim sqlParams As New List(Of SqlClient.SqlParameter)
        ' Dil_Death_ID, D_EpagID and D_Age use equality with string parameters. All other non-date
        ' filters use the prefix LIKE pattern.
        If pDil_Death_ID <> "" Then
            sWhereClause &= " AND Dil_Death_ID=@pDil_Death_ID"
            sqlParams.Add(New SqlClient.SqlParameter("@pDil_Death_ID", pDil_Death_ID))
        End If
        If pD_LName <> "" Then
            sWhereClause &= " AND D_LName LIKE @pD_LName"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_LName", pD_LName.Replace("*", "%") & "%"))
        End If
        If pD_FName <> "" Then
            sWhereClause &= " AND D_FName LIKE @pD_FName"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_FName", pD_FName.Replace("*", "%") & "%"))
        End If
        If pD_EpagID <> "" Then
            sWhereClause &= " AND D_EpagID=@pD_EpagID"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_EpagID", pD_EpagID))
        End If
        If pD_Age <> "" Then
            sWhereClause &= " AND D_Age=@pD_Age"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_Age", pD_Age))
        End If
        If pD_Sex <> "" Then
            ' Because D_Sex also gets a trailing %, a one-letter value matches every stored value
            ' that starts with that letter.
            sWhereClause &= " AND D_Sex LIKE @pD_Sex"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_Sex", pD_Sex.Replace("*", "%") & "%"))
        End If
        If pD_ADT <> "" Then
            sWhereClause &= " AND D_ADT LIKE @pD_ADT"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_ADT", pD_ADT.Replace("*", "%") & "%"))
        End If
        If pD_ADT_Ekdosi <> "" Then
            sWhereClause &= " AND D_ADT_Ekdosi LIKE @pD_ADT_Ekdosi"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_ADT_Ekdosi", pD_ADT_Ekdosi.Replace("*", "%") & "%"))
        End If
        ' The issue date is handled like the child birth date: current-culture parsing, the
        ' yyyy-MM-dd form, and an unparseable value silently dropping the filter.
        If pD_ADT_Date <> "" Then
            Try
                Dim sAdtDate As String = Convert.ToDateTime(pD_ADT_Date).ToString("yyyy-MM-dd")
                sWhereClause &= " AND D_ADT_Date =@pD_ADT_Date"
                sqlParams.Add(New SqlClient.SqlParameter("@pD_ADT_Date", sAdtDate))
            Catch ex As Exception
            End Try
        End If
        If pD_AddrRoad <> "" Then
            sWhereClause &= " AND D_AddrRoad LIKE @pD_AddrRoad"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_AddrRoad", pD_AddrRoad.Replace("*", "%") & "%"))
        End If
        If pD_AddrNo <> "" Then
            sWhereClause &= " AND D_AddrNo LIKE @pD_AddrNo"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_AddrNo", pD_AddrNo.Replace("*", "%") & "%"))
        End If
        If pD_AddrCity <> "" Then
            sWhereClause &= " AND D_AddrCity LIKE @pD_AddrCity"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_AddrCity", pD_AddrCity.Replace("*", "%") & "%"))
        End If
        If pD_AddrNomos <> "" Then
            sWhereClause &= " AND D_AddrNomos LIKE @pD_AddrNomos"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_AddrNomos", pD_AddrNomos.Replace("*", "%") & "%"))
        End If
        If pD_AddrCountry <> "" Then
            sWhereClause &= " AND D_AddrCountry LIKE @pD_AddrCountry"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_AddrCountry", pD_AddrCountry.Replace("*", "%") & "%"))
        End If
        If pD_Grafeio <> "" Then
            sWhereClause &= " AND D_Grafeio LIKE @pD_Grafeio"
            sqlParams.Add(New SqlClient.SqlParameter("@pD_Grafeio", pD_Grafeio.Replace("*", "%") & "%"))
        End If
        ' Combined with TOP, ORDER BY D_LName returns the first iCount declarants by surname under
        ' the column's collation.
        dbCommand = New SqlClient.SqlCommand("SELECT " & iCounts & " " & Gardetro_Death_Dil.SelectStatement & " " & sWhereClause & " ORDER BY D_LName", dbConn)
        dbCommand.Parameters.AddRange(sqlParams.ToArray())
        Dim myReader As SqlClient.SqlDataReader = dbCommand.ExecuteReader
        Dim retVal As New Gardetro_Death_DilCollection
        Dim Gardetro_Death_DilObj As Gardetro_Death_Dil
        While myReader.Read
            Gardetro_Death_DilObj = New Gardetro_Death_Dil
            Gardetro_Death_DilObj.Dil_Death_ID = Convert.ToInt32(myReader("Dil_Death_ID"))
            Gardetro_Death_DilObj.D_LName = "" & myReader("D_LName")
            Gardetro_Death_DilObj.D_FName = "" & myReader("D_FName")
            If myReader("D_EpagID") Is DBNull.Value Then
                Gardetro_Death_DilObj.D_EpagID = Nothing
            Else
                Gardetro_Death_DilObj.D_EpagID = Convert.ToInt32(myReader("D_EpagID"))
            End If
            If myReader("D_Age") Is DBNull.Value Then
                Gardetro_Death_DilObj.D_Age = Nothing
            Else
                Gardetro_Death_DilObj.D_Age = Convert.ToInt32(myReader("D_Age"))
            End If
            Gardetro_Death_DilObj.D_Sex = "" & myReader("D_Sex")
            Gardetro_Death_DilObj.D_ADT = "" & myReader("D_ADT")
            Gardetro_Death_DilObj.D_ADT_Ekdosi = "" & myReader("D_ADT_Ekdosi")
            If myReader("D_ADT_Date") Is DBNull.Value Then
                Gardetro_Death_DilObj.D_ADT_Date = Nothing
            Else
                Gardetro_Death_DilObj.D_ADT_Date = Convert.ToDateTime(myReader("D_ADT_Date"))
            End If
            Gardetro_Death_DilObj.D_AddrRoad = "" & myReader("D_AddrRoad")
            Gardetro_Death_DilObj.D_AddrNo = "" & myReader("D_AddrNo")
            Gardetro_Death_DilObj.D_AddrCity = "" & myReader("D_AddrCity")
            Gardetro_Death_DilObj.D_AddrNomos = "" & myReader("D_AddrNomos")
            Gardetro_Death_DilObj.D_AddrCountry = "" & myReader("D_AddrCountry")
            Gardetro_Death_DilObj.D_Grafeio = "" & myReader("D_Grafeio")
            Gardetro_Death_DilObj.D_Grafeio_Phone = "" & myReader("D_Grafeio_Phone")
            Gardetro_Death_DilObj.D_EpagDescr = "" & myReader(Tables_Var.JobDescr)
            retVal.Add(Gardetro_Death_DilObj)
        End While
        ' Only the reader and command are released here; the Finally block below closes the
        ' connection even when the query throws.
        myReader.Close()
        dbCommand.Dispose()
        Return retVal
        Finally
        dbConn.Close()
        dbConn.Dispose()
        End Try
    End Function

End Class
