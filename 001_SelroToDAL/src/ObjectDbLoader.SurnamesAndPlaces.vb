' Loads lookup rows (surnames, F_Surname rows, Wed_Place rows, WT_Name rows, road addresses and
' Gardetro_Cemeteries entries) from SQL Server into objects from SelroTo.Objects. Every loader
' follows the same path: get a connection from GetNewConnection, build a SqlCommand around the
' entity's SelectStatement text, run a SqlDataReader, copy columns into fresh objects, and close
' the reader, command and connection before returning. Single-record loaders take a numeric ID and
' read at most one row. List loaders take an optional row limit, and their overloads add optional
' filters. Nothing is cached or shared between calls; each call opens and releases its own
' connection.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class ObjectDbLoader

#Region "Surnames"

    ''' <summary>
    ''' Returns a new Surnames whose fields stay at their defaults when no row has this ID. If
    ''' several rows match, only the first one read is used.
    ''' </summary>
    Public Shared Function LoadSurnamesFromDb(ByVal SurnameID As Long) As Objects.Surnames
        Dim oConnection As SqlConnection = GetNewConnection()
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oSurnames As New Objects.Surnames

        ' SelectStatement is placed between "SELECT " and the WHERE clause, so it must supply the
        ' column list and FROM clause but no WHERE of its own.
        oCommand = New SqlCommand("SELECT " & Objects.Surnames.SelectStatement & " WHERE  SurnameID=@SurnameID", oConnection)
        ' The Long ID travels as a Decimal parameter, which covers the whole Long range without
        ' loss.
        Dim param As SqlParameter = New SqlParameter("@SurnameID", SqlDbType.Decimal)
        param.Value = SurnameID
        oCommand.Parameters.Add(param)

        oDataReader = oCommand.ExecuteReader()

        ' Read is called once, so any later matching rows are left unread and are discarded when
        ' the reader closes.
        If oDataReader.Read Then
            'catch all fields for this record
            oSurnames.SurnameID = Convert.ToInt32(oDataReader("SurnameID"))
            ' Concatenating with "" turns a DBNull description into an empty string instead of
            ' throwing. The ID read just above uses Convert.ToInt32, which throws on DBNull and on
            ' values outside the Int32 range.
            oSurnames.SurnameDescr = "" & oDataReader("SurnameDescr")
        End If
        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        ' The reader is closed before the command and connection are released, because an open
        ' reader keeps the connection busy.
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        ' The object is returned after cleanup, since its fields were already copied out of the
        ' reader.
        Return oSurnames

    End Function

    ''' <summary>
    ''' iCount = -1 means no limit. Any other value is written into the SQL as a TOP clause, so
    ''' iCount = 10 yields "SELECT  TOP 10   &lt;SelectStatement&gt; ORDER BY SurnameDescr".
    ''' </summary>
    Public Shared Function LoadAllSurnameFromDb(ByVal iCount As Integer) As Objects.SurnameCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        ' The Finally block disposes the connection even when ExecuteReader or a column conversion
        ' throws. On the normal path the connection has already been disposed below, and a second
        ' Dispose on a SqlConnection has no effect.
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oSurnames As Objects.Surnames
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' TOP is applied after ORDER BY, so a limit returns the first iCount surnames
        ' alphabetically by SurnameDescr, not an arbitrary subset.
        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.Surnames.SelectStatement & " ORDER BY SurnameDescr", oConnection)
        oDataReader = oCommand.ExecuteReader()
        Dim oSurnameCollection As New Objects.SurnameCollection

        ' Each row gets a new Surnames instance. Reusing one instance would make every collection
        ' entry the same object.
        Do While oDataReader.Read
            oSurnames = New Objects.Surnames
            oSurnames.SurnameID = Convert.ToInt32(oDataReader("SurnameID"))
            oSurnames.SurnameDescr = "" & oDataReader("SurnameDescr")
            oSurnameCollection.Add(oSurnames)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        ' An empty result set yields an empty collection, never Nothing.
        Return oSurnameCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' An empty string for either filter switches that filter off, so ("", "", -1) returns the same
    ''' rows as LoadAllSurnameFromDb(-1).
    ''' </summary>
    Public Shared Function LoadAllSurnameFromDb(ByVal pSurnameID As String, ByVal pSurnameDescr As String, ByVal iCount As Integer) As Objects.SurnameCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oSurnames As Objects.Surnames

        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        ' "WHERE 1=1" is always true and lets each optional condition start with " AND " whether
        ' or not another condition came before it.
        Dim sWhere As String = "WHERE 1=1"
        If Not pSurnameID = "" Then
            sWhere &= " AND SurnameID=@SurnameID"
        End If

        If Not pSurnameDescr = "" Then
            sWhere &= " AND SurnameDescr LIKE @SurnameDescr"
        End If

        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.Surnames.SelectStatement & " " & sWhere & " ORDER BY SurnameDescr", oConnection)
        ' Parameters are added under exactly the same tests as their clauses above. A clause
        ' without its matching parameter would make ExecuteReader fail with an undeclared-variable
        ' error, so both tests must be changed together.
        If Not pSurnameID = "" Then
            ' AddWithValue infers a string SQL type from pSurnameID, so the server must convert
            ' the text to match SurnameID.
            oCommand.Parameters.AddWithValue("@SurnameID", pSurnameID)
        End If
        If Not pSurnameDescr = "" Then
            ' "*" acts as a wildcard and a trailing "%" makes the search a prefix match. For
            ' example, "ab*c" becomes the pattern "ab%c%", which matches any description that
            ' starts with "ab" and later contains "c".
            oCommand.Parameters.AddWithValue("@SurnameDescr", pSurnameDescr.Replace("*", "%") & "%")
        End If
        oDataReader = oCommand.ExecuteReader()
        Dim oSurnamesCollection As New Objects.SurnameCollection

        Do While oDataReader.Read
            oSurnames = New Objects.Surnames
            oSurnames.SurnameID = Convert.ToInt32(oDataReader("SurnameID"))
            oSurnames.SurnameDescr = "" & oDataReader("SurnameDescr")
            oSurnamesCollection.Add(oSurnames)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oSurnamesCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

#End Region

#Region "F_Surnames"

    ''' <summary>
    ''' Same single-row lookup as LoadSurnamesFromDb, but it uses F_Surname's SelectStatement and
    ''' returns an F_Surname. The reads expect the same SurnameID and SurnameDescr column names.
    ''' </summary>
    Public Shared Function LoadF_SurnamesFromDb(ByVal SurnameID As Long) As Objects.F_Surname
        Dim oConnection As SqlConnection = GetNewConnection()
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oSurnames As New Objects.F_Surname

        ' The ID column name is written literally here, so F_Surname.SelectStatement must expose a
        ' column named SurnameID.
        oCommand = New SqlCommand("SELECT " & Objects.F_Surname.SelectStatement & " WHERE  SurnameID=@SurnameID", oConnection)
        Dim param As SqlParameter = New SqlParameter("@SurnameID", SqlDbType.Decimal)
        param.Value = SurnameID
        oCommand.Parameters.Add(param)

        oDataReader = oCommand.ExecuteReader()

        If oDataReader.Read Then
            'catch all fields for this record
            oSurnames.SurnameID = Convert.ToInt32(oDataReader("SurnameID"))
            oSurnames.SurnameDescr = "" & oDataReader("SurnameDescr")
        End If
        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oSurnames

    End Function

    ''' <summary>
    ''' Mirrors LoadAllSurnameFromDb for F_Surname: -1 means no limit, and rows are ordered by
    ''' SurnameDescr before TOP is applied.
    ''' </summary>
    Public Shared Function LoadAllF_SurnameFromDb(ByVal iCount As Integer) As Objects.F_SurnameCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oSurnames As Objects.F_Surname
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.F_Surname.SelectStatement & " ORDER BY SurnameDescr", oConnection)
        oDataReader = oCommand.ExecuteReader()
        Dim oSurnameCollection As New Objects.F_SurnameCollection

        Do While oDataReader.Read
            oSurnames = New Objects.F_Surname
            oSurnames.SurnameID = Convert.ToInt32(oDataReader("SurnameID"))
            oSurnames.SurnameDescr = "" & oDataReader("SurnameDescr")
            oSurnameCollection.Add(oSurnames)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oSurnameCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Filtered F_Surname list. The filter rules are the same as in the Surnames overload: empty
    ''' strings skip a filter, the ID is an exact match and the description is a prefix LIKE.
    ''' </summary>
    Public Shared Function LoadAllF_SurnameFromDb(ByVal pSurnameID As String, ByVal pSurnameDescr As String, ByVal iCount As Integer) As Objects.F_SurnameCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oSurnames As Objects.F_Surname

        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        Dim sWhere As String = "WHERE 1=1"
        If Not pSurnameID = "" Then
            sWhere &= " AND SurnameID=@SurnameID"
        End If

        If Not pSurnameDescr = "" Then
            sWhere &= " AND SurnameDescr LIKE @SurnameDescr"
        End If

        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.F_Surname.SelectStatement & " " & sWhere & " ORDER BY SurnameDescr", oConnection)
        If Not pSurnameID = "" Then
            oCommand.Parameters.AddWithValue("@SurnameID", pSurnameID)
        End If
        If Not pSurnameDescr = "" Then
            ' As with Surnames, "*" becomes "%" and a "%" is appended, so the description filter
            ' never matches in the middle of a value unless the caller puts "*" first.
            oCommand.Parameters.AddWithValue("@SurnameDescr", pSurnameDescr.Replace("*", "%") & "%")
        End If
        oDataReader = oCommand.ExecuteReader()
        Dim oSurnamesCollection As New Objects.F_SurnameCollection

        Do While oDataReader.Read
            oSurnames = New Objects.F_Surname
            oSurnames.SurnameID = Convert.ToInt32(oDataReader("SurnameID"))
            oSurnames.SurnameDescr = "" & oDataReader("SurnameDescr")
            oSurnamesCollection.Add(oSurnames)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oSurnamesCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

#End Region

#Region "Wed_Place"

    ''' <summary>
    ''' Column names come from Objects.Tables_Var rather than literals, so the same constants drive
    ''' both the WHERE clause and the reader lookups. They must match the names the SelectStatement
    ''' returns.
    ''' </summary>
    Public Shared Function LoadWed_PlaceFromDb(ByVal W_PlaceID As Long) As Objects.Wed_Place
        Dim oConnection As SqlConnection = GetNewConnection()
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oWed_Place As New Objects.Wed_Place

        ' Tables_Var.W_PlaceID is concatenated as raw SQL text, while the value itself is still
        ' sent as the @W_PlaceID parameter.
        oCommand = New SqlCommand("SELECT " & Objects.Wed_Place.SelectStatement & " WHERE " & Objects.Tables_Var.W_PlaceID & "=@W_PlaceID", oConnection)
        Dim param As SqlParameter = New SqlParameter("@W_PlaceID", SqlDbType.Decimal)
        param.Value = W_PlaceID
        oCommand.Parameters.Add(param)

        oDataReader = oCommand.ExecuteReader()

        If oDataReader.Read Then
            'catch all fields for this record
            oWed_Place.W_PlaceID = Convert.ToInt32(oDataReader(Objects.Tables_Var.W_PlaceID))
            ' DBNull descriptions become empty strings through the "" concatenation, while a
            ' DBNull ID would make Convert.ToInt32 throw.
            oWed_Place.W_PlaceDescr = "" & oDataReader(Objects.Tables_Var.W_PlaceDescr)
        End If
        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oWed_Place

    End Function


    ''' <summary>
    ''' iCount -1 returns all Wed_Place rows. Otherwise TOP iCount takes the first rows in
    ''' W_PlaceDescr order.
    ''' </summary>
    Public Shared Function LoadAllW_PlaceFromDb(ByVal iCount As Integer) As Objects.Wed_PlaceCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oWed_Place As Objects.Wed_Place
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' ORDER BY uses the same Tables_Var constant as the reads, so renaming the column means
        ' changing only that constant.
        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.Wed_Place.SelectStatement & " ORDER BY " & Objects.Tables_Var.W_PlaceDescr, oConnection)
        oDataReader = oCommand.ExecuteReader()
        Dim oWed_PlaceCollection As New Objects.Wed_PlaceCollection

        Do While oDataReader.Read
            oWed_Place = New Objects.Wed_Place
            oWed_Place.W_PlaceID = Convert.ToInt32(oDataReader(Objects.Tables_Var.W_PlaceID))
            oWed_Place.W_PlaceDescr = "" & oDataReader(Objects.Tables_Var.W_PlaceDescr)
            oWed_PlaceCollection.Add(oWed_Place)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oWed_PlaceCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Builds an optional ID and description filter for Wed_Place. Passing empty strings for both
    ''' returns the same rows as the one-argument overload with the same iCount.
    ''' </summary>
    Public Shared Function LoadAllW_PlaceFromDb(ByVal pW_PlaceID As String, ByVal pW_PlaceDescr As String, ByVal iCount As Integer) As Objects.Wed_PlaceCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oWed_Place As Objects.Wed_Place

        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        Dim sWhere As String = "WHERE 1=1"
        If Not pW_PlaceID = "" Then
            ' Column names come from Tables_Var, but each parameter name is a fixed literal that
            ' the AddWithValue calls below must repeat exactly.
            sWhere &= " AND " & Objects.Tables_Var.W_PlaceID & "=@W_PlaceID"
        End If


        If Not pW_PlaceDescr = "" Then
            sWhere &= " AND " & Objects.Tables_Var.W_PlaceDescr & " LIKE @W_PlaceDescr"
        End If

        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.Wed_Place.SelectStatement & " " & sWhere & " ORDER BY " & Objects.Tables_Var.W_PlaceDescr, oConnection)
        If Not pW_PlaceID = "" Then
            oCommand.Parameters.AddWithValue("@W_PlaceID", pW_PlaceID)
        End If
        If Not pW_PlaceDescr = "" Then
            ' For example, "x*y" becomes "x%y%", a prefix match with a wildcard in the middle.
            oCommand.Parameters.AddWithValue("@W_PlaceDescr", pW_PlaceDescr.Replace("*", "%") & "%")
        End If
        oDataReader = oCommand.ExecuteReader()
        Dim oWed_PlaceCollection As New Objects.Wed_PlaceCollection

        Do While oDataReader.Read
            oWed_Place = New Objects.Wed_Place
            oWed_Place.W_PlaceID = Convert.ToInt32(oDataReader(Objects.Tables_Var.W_PlaceID))
            oWed_Place.W_PlaceDescr = "" & oDataReader(Objects.Tables_Var.W_PlaceDescr)
            oWed_PlaceCollection.Add(oWed_Place)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oWed_PlaceCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function
#End Region

#Region "WT_Name"

    ''' <summary>
    ''' Like the other single loaders, it returns a default WT_Name when no row matches. It also
    ''' fills WT_Title, so SelectStatement must include that column.
    ''' </summary>
    Public Shared Function LoadWT_NameFromDb(ByVal WT_NameID As Long) As Objects.WT_Name
        Dim oConnection As SqlConnection = GetNewConnection()
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oWT_Name As New Objects.WT_Name

        oCommand = New SqlCommand("SELECT " & Objects.WT_Name.SelectStatement & " WHERE " & Objects.Tables_Var.WT_NameID & " = @WT_NameID", oConnection)
        Dim param As SqlParameter = New SqlParameter("@WT_NameID", SqlDbType.Decimal)
        param.Value = WT_NameID
        oCommand.Parameters.Add(param)

        oDataReader = oCommand.ExecuteReader()

        If oDataReader.Read Then
            'catch all fields for this record
            oWT_Name.WT_NameID = Convert.ToInt32(oDataReader(Objects.Tables_Var.WT_NameID))
            oWT_Name.WT_NameDescr = "" & oDataReader(Objects.Tables_Var.WT_NameDescr)
            ' WT_Title gets the same DBNull-to-empty-string handling as the description.
            oWT_Name.WT_Title = "" & oDataReader(Objects.Tables_Var.WT_Title)
        End If
        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oWT_Name

    End Function


    ''' <summary>
    ''' The list is sorted by WT_NameDescr, not by WT_Title, and TOP, when present, keeps the first
    ''' iCount rows of that order.
    ''' </summary>
    Public Shared Function LoadAllWT_NameFromDb(ByVal iCount As Integer) As Objects.WT_NameCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oWT_Name As Objects.WT_Name
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.WT_Name.SelectStatement & " ORDER BY " & Objects.Tables_Var.WT_NameDescr, oConnection)
        oDataReader = oCommand.ExecuteReader()
        Dim oWT_NameCollection As New Objects.WT_NameCollection

        Do While oDataReader.Read
            oWT_Name = New Objects.WT_Name
            oWT_Name.WT_NameID = Convert.ToInt32(oDataReader(Objects.Tables_Var.WT_NameID))
            oWT_Name.WT_NameDescr = "" & oDataReader(Objects.Tables_Var.WT_NameDescr)
            oWT_Name.WT_Title = "" & oDataReader(Objects.Tables_Var.WT_Title)
            oWT_NameCollection.Add(oWT_Name)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oWT_NameCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Filters only by ID and description. WT_Title cannot be filtered here and is only read into
    ''' the results.
    ''' </summary>
    Public Shared Function LoadAllWT_NameFromDb(ByVal pWT_NameID As String, ByVal pWT_NameDescr As String, ByVal iCount As Integer) As Objects.WT_NameCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oWT_Name As Objects.WT_Name

        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        Dim sWhere As String = "WHERE 1=1"
        If Not pWT_NameID = "" Then
            sWhere &= " AND " & Objects.Tables_Var.WT_NameID & "=@WT_NameID"
        End If


        If Not pWT_NameDescr = "" Then
            sWhere &= " AND " & Objects.Tables_Var.WT_NameDescr & " LIKE @WT_NameDescr"
        End If

        oCommand = New SqlCommand("SELECT " & [sTop] & " " & Objects.WT_Name.SelectStatement & " " & sWhere & " ORDER BY " & Objects.Tables_Var.WT_NameDescr, oConnection)
        If Not pWT_NameID = "" Then
            oCommand.Parameters.AddWithValue("@WT_NameID", pWT_NameID)
        End If
        If Not pWT_NameDescr = "" Then
            ' The "*"-to-"%" replacement and the trailing "%" make this a prefix search on
            ' WT_NameDescr, just like the other description filters in this class.
            oCommand.Parameters.AddWithValue("@WT_NameDescr", pWT_NameDescr.Replace("*", "%") & "%")
        End If
        oDataReader = oCommand.ExecuteReader()
        Dim oWT_NameCollection As New Objects.WT_NameCollection

        Do While oDataReader.Read
            oWT_Name = New Objects.WT_Name
            oWT_Name.WT_NameID = Convert.ToInt32(oDataReader(Objects.Tables_Var.WT_NameID))
            oWT_Name.WT_NameDescr = "" & oDataReader(Objects.Tables_Var.WT_NameDescr)
            oWT_Name.WT_Title = "" & oDataReader(Objects.Tables_Var.WT_Title)
            oWT_NameCollection.Add(oWT_Name)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oWT_NameCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

#End Region

#Region "Torlafen_EltaAddress"
    ''' <summary>
    ''' Returns an empty AddrRoad when no Addr_ID matches. Every text field reads as an empty string
    ''' when its column is DBNull; a missing or empty zip stays Nothing.
    ''' </summary>
    Public Shared Function LoadTorlafen_EltaAddressFromDb(ByVal Addr_ID As Long) As AddrRoad
        ' Column names here are literals (Addr_ID, street, no, zip, area, nomos, perif), so
        ' AddrRoad.SelectStatement must return columns with exactly these names.
        Dim oConnection As SqlConnection = GetNewConnection()
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oAddress As New AddrRoad

        ' The lowercase "Select" makes no difference, because SQL keywords are not case-sensitive.
        oCommand = New SqlCommand("Select " & AddrRoad.SelectStatement & " WHERE Addr_ID=@Addr_ID", oConnection)
        Dim param As SqlParameter = New SqlParameter("@Addr_ID", SqlDbType.Decimal)
        param.Value = Addr_ID
        oCommand.Parameters.Add(param)

        oDataReader = oCommand.ExecuteReader()

        If oDataReader.Read Then
            'catch all fields for this record
            oAddress.Addr_ID = Convert.ToInt32(oDataReader("Addr_ID"))
            oAddress.street = "" & oDataReader("street")
            oAddress.no = "" & oDataReader("no")
            ' The zip column is read twice: once as text for the emptiness test and once as its
            ' raw value for the assignment. How that raw value converts depends on the type of
            ' AddrRoad.zip.
            If "" & oDataReader("zip") <> "" Then oAddress.zip = oDataReader("zip")
            oAddress.area = "" & oDataReader("area")
            oAddress.nomos = "" & oDataReader("nomos")
            oAddress.perif = "" & oDataReader("perif")

        End If
        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oAddress

    End Function


    ''' <summary>
    ''' With no ORDER BY, both the row order and which rows TOP keeps are left to the server. Calls
    ''' with the same iCount may therefore return different subsets.
    ''' </summary>
    Public Shared Function LoadAllTorlafen_EltaAddressFromDb(ByVal iCount As Integer) As AddrRoadCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oAddress As AddrRoad
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' SelectStatement is the last part of the SQL here, so it may end with the FROM clause and
        ' nothing more.
        oCommand = New SqlCommand("SELECT " & [sTop] & " " & AddrRoad.SelectStatement, oConnection)
        oDataReader = oCommand.ExecuteReader()
        Dim oAddressCollection As New AddrRoadCollection

        Do While oDataReader.Read
            oAddress = New AddrRoad
            oAddress.Addr_ID = Convert.ToInt32(oDataReader("Addr_ID"))
            oAddress.street = "" & oDataReader("street")
            oAddress.no = "" & oDataReader("no")
            ' Applies the same zip rule as the single-address loader, so entries whose zip column
            ' is DBNull or empty text keep their default zip.
            If "" & oDataReader("zip") <> "" Then oAddress.zip = oDataReader("zip")
            oAddress.area = "" & oDataReader("area")
            oAddress.nomos = "" & oDataReader("nomos")
            oAddress.perif = "" & oDataReader("perif")
            oAddressCollection.Add(oAddress)

        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oAddressCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Every filter is optional, and an empty string skips it. street and area are prefix LIKE
    ''' matches, while no and zip must match exactly.
    ''' </summary>
    Public Shared Function LoadAllTorlafen_EltaAddressFromDb( _
        ByVal pStreet As String, _
        ByVal pNo As String, _
        ByVal pZip As String, _
        ByVal pArea As String, _
        ByVal iCount As Integer) As AddrRoadCollection
        Dim oConnection As SqlConnection = GetNewConnection()
        Try
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oAddress As AddrRoad

        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "

        ' "WHERE 1=1" lets any mix of the four conditions be appended with a leading " AND ".
        Dim sWhere As String = "WHERE 1=1"
        If Not pStreet = "" Then
            sWhere &= " AND street like @street"
        End If

        If Not pNo = "" Then
            sWhere &= " AND no = @no"
        End If

        If Not pZip = "" Then
            sWhere &= " AND zip = @zip"
        End If

        If Not pArea = "" Then
            sWhere &= " AND area like @area"
        End If

        ' As in the unfiltered overload, there is no ORDER BY, so a TOP limit keeps whichever
        ' matching rows the server returns first.
        oCommand = New SqlCommand("SELECT " & [sTop] & " " & AddrRoad.SelectStatement & " " & sWhere, oConnection)
        If Not pStreet = "" Then
            ' Only a trailing "%" is added and "*" is not translated, so "Main" matches "Main%".
            ' Any "%" or "_" the caller types acts as a LIKE wildcard.
            oCommand.Parameters.AddWithValue("@street", pStreet & "%")
        End If
        If Not pNo = "" Then
            oCommand.Parameters.AddWithValue("@no", pNo)
        End If
        If Not pZip = "" Then
            oCommand.Parameters.AddWithValue("@zip", pZip)
        End If
        If Not pArea = "" Then
            ' The area filter follows the same prefix rule as street, so "Nor" matches any area
            ' starting with "Nor".
            oCommand.Parameters.AddWithValue("@area", pArea & "%")
        End If
        oDataReader = oCommand.ExecuteReader()
        Dim oAddressCollection As New AddrRoadCollection

        Do While oDataReader.Read
            oAddress = New AddrRoad
            oAddress.Addr_ID = Convert.ToInt32(oDataReader("Addr_ID"))
            oAddress.street = "" & oDataReader("street")
            oAddress.no = "" & oDataReader("no")
            If "" & oDataReader("zip") <> "" Then oAddress.zip = oDataReader("zip")
            oAddress.area = "" & oDataReader("area")
            oAddress.nomos = "" & oDataReader("nomos")
            oAddress.perif = "" & oDataReader("perif")
            oAddressCollection.Add(oAddress)
        Loop


        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        Return oAddressCollection
        Finally
            oConnection.Dispose()
        End Try
    End Function

#End Region

#Region "Gardetro_Cemeteries"
    ''' <summary>
    ''' The SQL names the table and columns directly instead of using a SelectStatement. It returns
    ''' a default Table_TwoFields when no cemetery has this ID.
    ''' </summary>
    Public Shared Function LoadGardetro_CemeteriesFromDb(ByVal pID As Long) As Table_TwoFields
        Dim oConnection As SqlConnection = GetNewConnection()
        Dim oCommand As SqlCommand
        Dim oDataReader As SqlDataReader
        Dim oGardetro_Req As New Objects.Table_TwoFields

        ' C_ID and C_Descr are aliased to T_ID and T_Descr, so the reads below can use the general
        ' field names of Table_TwoFields. Removing the aliases would make those lookups fail.
        oCommand = New SqlCommand("SELECT C_ID as T_ID, C_Descr as T_Descr FROM Gardetro_Cemeteries WHERE C_ID = @pID", oConnection)
        Dim param As SqlParameter = New SqlParameter("@pID", SqlDbType.Decimal)
        param.Value = pID
        oCommand.Parameters.Add(param)

        oDataReader = oCommand.ExecuteReader()

        If oDataReader.Read Then
            'catch all fields for this record
            oGardetro_Req.T_ID = Convert.ToInt32(oDataReader("T_ID"))
            ' A DBNull C_Descr becomes an empty string through the "" concatenation.
            oGardetro_Req.T_Descr = "" & oDataReader("T_Descr")
        End If
        ' ### Close and cleanup ADO.Net objects
        oDataReader.Close()
        oCommand.Dispose()
        oConnection.Close()
        oConnection.Dispose()

        ' The caller cannot tell a missing cemetery from one that exists. A missing one comes back
        ' with the default T_ID and, unless Table_TwoFields sets it, a T_Descr of Nothing.
        Return oGardetro_Req

    End Function
#End Region

End Class
