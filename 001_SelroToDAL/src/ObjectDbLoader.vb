' Reads rows from SQL Server into Ota, DD, Nomarxia and Ota_Params objects, and builds
' parameterised date filters for searches. Each loader follows the same path. It takes a fresh
' connection from Globals.GetNewConnection and appends a WHERE, TOP or ORDER BY part to the type's
' shared SelectStatement text. It then runs a data reader and copies each column into a new
' object, mapping DBNull to False, Nothing or an empty string. Finally it closes the reader,
' command and connection and returns. Single-row loaders read only the first row, and list loaders
' add rows to the matching collection in query order. DateFilterSql and AddDateFilterParam share
' the caller's parameter list and name each date parameter by its position in it.
Imports System.Data.SqlClient
Imports SelroTo.Objects


Partial Public Class ObjectDbLoader
#Region "OTA"
    ''' <summary>
    ''' Returns a new Ota with default fields, not Nothing, when no row has the given OtaID; if
    ''' several rows match, only the first is read. The ID goes in as a Decimal parameter, so it is
    ''' never spliced into the SQL text.
    ''' </summary>
    Public Shared Function LoadOtaFromDb(ByVal OtaID As Long) As Ota
        ' ExecuteReader is called with no Open call anywhere here, so GetNewConnection must hand
        ' back an already open connection.
        Using dbConn As SqlConnection = Globals.GetNewConnection
        ' SelectStatement must end where a WHERE clause can follow, since the key filter is
        ' appended straight after it.
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & Ota.SelectStatement & " WHERE OtaID=@OtaID", dbConn)
        Dim parId As New SqlParameter("@OtaID", SqlDbType.Decimal)
        parId.Value = OtaID
        cmdSelect.Parameters.Add(parId)

        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New Ota()
        If drSelect.Read() Then
            ' OtaID is converted with no DBNull check, so the query must never return it as NULL,
            ' or Convert.ToInt32 throws.
            col.OtaID = Convert.ToInt32(drSelect.Item("OtaID"))
            ' A NULL flag reads as False rather than Nothing, so a caller cannot tell a NULL flag
            ' from a stored false.
            If System.DBNull.Value Is drSelect.Item("IsDimos") Then
                col.IsDimos = False
            Else
                col.IsDimos = Convert.ToBoolean(drSelect.Item("IsDimos"))
            End If

            ' Concatenating onto an empty string turns a DBNull column into an empty string, so
            ' text fields here are never Nothing.
            col.OtaDescr = "" & drSelect.Item("OtaDescr")

            ' Nullable numeric columns get Nothing when NULL; what that stores depends on the
            ' property's declared type.
            If System.DBNull.Value Is drSelect.Item("NomosID") Then
                col.NomosID = Nothing
            Else
                col.NomosID = Convert.ToInt32(drSelect.Item("NomosID"))
            End If

            If System.DBNull.Value Is drSelect.Item("NomarxID") Then
                col.NomarxID = Nothing
            Else
                col.NomarxID = Convert.ToInt32(drSelect.Item("NomarxID"))
            End If

            If System.DBNull.Value Is drSelect.Item("OtaPopul") Then
                col.OtaPopul = Nothing
            Else
                col.OtaPopul = Convert.ToInt32(drSelect.Item("OtaPopul"))
            End If

            If System.DBNull.Value Is drSelect.Item("IsSpecialGardetro") Then
                col.IsSpecialGardetro = False
            Else
                col.IsSpecialGardetro = Convert.ToBoolean(drSelect.Item("IsSpecialGardetro"))
            End If

            col.Kod_Eklog = "" & drSelect.Item("Kod_Eklog")
            col.NomosDescr = "" & drSelect.Item("NomosDescr")
            ' This column is addressed through Tables_Var.NomarxDescr instead of a literal, so
            ' that name must match a column produced by SelectStatement.
            col.NomarxDescr = "" & drSelect.Item(Tables_Var.NomarxDescr)

        End If
        ' Cleanup runs reader, command, then connection, all before Return, so the caller gets a
        ' plain object with nothing left open.
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
        End Using
    End Function

    ''' <summary>
    ''' Lists every Ota ordered by OtaDescr, and returns an empty collection, never Nothing, when
    ''' there are no rows. An iCount of -1 means no limit; any other value becomes a TOP clause,
    ''' e.g. 10 gives "SELECT  TOP 10  &lt;select list&gt; ORDER BY OtaDescr".
    ''' </summary>
    Public Shared Function LoadAllOtaFromDb(ByVal iCount As Integer) As OtaCollection
        Dim dbConn As SqlConnection = Globals.GetNewConnection
        Dim topPart As String = ""
        If Not iCount = -1 Then
            ' Any value other than -1 is written as TOP n, so zero gives TOP 0 and an empty
            ' collection.
            topPart = " TOP " & iCount & " "
        End If
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & topPart & " " & Ota.SelectStatement & " ORDER BY OtaDescr", dbConn)
        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New OtaCollection()
        Do While drSelect.Read()
            Dim item As New Ota()
            ' The per-row mapping repeats LoadOtaFromDb field by field; a change to one mapping
            ' has to be made in all three Ota loaders.
            item.OtaID = Convert.ToInt32(drSelect.Item("OtaID"))
            If System.DBNull.Value Is drSelect.Item("IsDimos") Then
                item.IsDimos = False
            Else
                item.IsDimos = Convert.ToBoolean(drSelect.Item("IsDimos"))
            End If
            item.OtaDescr = "" & drSelect.Item("OtaDescr")
            If System.DBNull.Value Is drSelect.Item("NomosID") Then
                item.NomosID = Nothing
            Else
                item.NomosID = Convert.ToInt32(drSelect.Item("NomosID"))
            End If

            If System.DBNull.Value Is drSelect.Item("NomarxID") Then
                item.NomarxID = Nothing
            Else
                item.NomarxID = Convert.ToInt32(drSelect.Item("NomarxID"))
            End If

            If System.DBNull.Value Is drSelect.Item("OtaPopul") Then
                item.OtaPopul = Nothing
            Else
                item.OtaPopul = Convert.ToInt32(drSelect.Item("OtaPopul"))
            End If

            If System.DBNull.Value Is drSelect.Item("IsSpecialGardetro") Then
                item.IsSpecialGardetro = False
            Else
                item.IsSpecialGardetro = Convert.ToBoolean(drSelect.Item("IsSpecialGardetro"))
            End If

            item.Kod_Eklog = "" & drSelect.Item("Kod_Eklog")
            item.NomosDescr = "" & drSelect.Item("NomosDescr")
            item.NomarxDescr = "" & drSelect.Item(Tables_Var.NomarxDescr)
            col.Add(item)
        Loop
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
    End Function

    ''' <summary>
    ''' Searches Ota rows by any mix of criteria passed as strings, where an empty string leaves
    ''' that criterion out. All-empty arguments with iCount -1 therefore return every row ordered by
    ''' OtaDescr. Values go in as string parameters, and SQL Server converts them to each column's
    ''' type.
    ''' </summary>
    Public Shared Function LoadAllOtaFromDb(ByVal pOtaID As String, _
                                            ByVal pIsDimos As String, _
                                            ByVal pOtaDescr As String, _
                                            ByVal pNomosID As String, _
                                            ByVal pNomarxID As String, _
                                            ByVal pOtaPopul As String, _
                                            ByVal pIsSpecialGardetro As String, _
                                            ByVal pKod_Eklog As String, _
                                            ByVal pOnly_Kal As String, _
                                            ByVal pKal_ID As String, _
                                            ByVal iCount As Integer) As OtaCollection
        Using dbConn As SqlConnection = Globals.GetNewConnection
        Dim topPart As String = ""
        ' Starting from the always-true 1=1 lets every criterion be appended with a leading AND,
        ' whichever ones are present.
        Dim wherePart As String = "WHERE 1=1"
        Dim params As New List(Of SqlParameter)
        If Not iCount = -1 Then
            topPart = " TOP " & iCount & " "
        End If
        If Not pOtaID = "" Then
            ' The T1 prefix requires SelectStatement to alias the Ota table as T1.
            wherePart = wherePart + " AND T1.OtaID=@OtaID"
            params.Add(New SqlParameter("@OtaID", pOtaID))
        End If
        If Not pIsDimos = "" Then
            wherePart = wherePart + " AND T1.IsDimos=@IsDimos"
            params.Add(New SqlParameter("@IsDimos", pIsDimos))
        End If
        If Not pOtaDescr = "" Then
            wherePart = wherePart + " AND T1.OtaDescr LIKE @OtaDescr"
            ' Text criteria are prefix matches: each asterisk becomes the LIKE wildcard % and a %
            ' is appended, so "ab*c" becomes "ab%c%". Any % or _ typed by the user also acts as a
            ' wildcard.
            params.Add(New SqlParameter("@OtaDescr", pOtaDescr.Replace("*", "%").Replace("*", "%") & "%"))
        End If
        If Not pNomosID = "" Then
            wherePart = wherePart + " AND T1.NomosID=@NomosID"
            params.Add(New SqlParameter("@NomosID", pNomosID))
        End If
        If Not pNomarxID = "" Then
            wherePart = wherePart + " AND T1.NomarxID=@NomarxID"
            params.Add(New SqlParameter("@NomarxID", pNomarxID))
        End If
        If Not pOtaPopul = "" Then
            wherePart = wherePart + " AND T1.OtaPopul=@OtaPopul"
            params.Add(New SqlParameter("@OtaPopul", pOtaPopul))
        End If
        If Not pIsSpecialGardetro = "" Then
            wherePart = wherePart + " AND T1.IsSpecialGardetro=@IsSpecialGardetro"
            params.Add(New SqlParameter("@IsSpecialGardetro", pIsSpecialGardetro))
        End If
        If Not pKod_Eklog = "" Then
            wherePart = wherePart + " AND T1.Kod_Eklog LIKE @Kod_Eklog"
            params.Add(New SqlParameter("@Kod_Eklog", pKod_Eklog.Replace("*", "%").Replace("*", "%") & "%"))
        End If
        If Not pOnly_Kal = "" Then
            ' A pOnly_Kal equal to 1 keeps rows whose Kal_ID is 12 characters long and starts with
            ' 9; any other non-empty value keeps rows whose StartDate is NULL. Neither branch adds
            ' a parameter, because both conditions are fixed text.
            If pOnly_Kal = 1 Then
                wherePart = wherePart + " AND (left(T1.Kal_ID, 1) = 9 and len(T1.Kal_ID) = 12) "
            Else
                wherePart = wherePart + " AND T1.StartDate is Null "
            End If
        End If
        If Not pKal_ID = "" Then
            wherePart = wherePart + " AND T1.Kal_ID = @Kal_ID"
            params.Add(New SqlParameter("@Kal_ID", pKal_ID))
        End If
        ' Example: pOtaID "5" and iCount 20 give "SELECT  TOP 20  <select list> WHERE 1=1 AND
        ' T1.OtaID=@OtaID ORDER BY OtaDescr" with one parameter.
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & topPart & " " & Ota.SelectStatement & " " & wherePart & " ORDER BY OtaDescr", dbConn)
        ' SqlClient matches parameters by name, so the order they were collected in does not
        ' matter, but every placeholder in wherePart needs its entry in params.
        cmdSelect.Parameters.AddRange(params.ToArray())
        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New OtaCollection()
        Do While drSelect.Read()
            Dim item As New Ota()
            item.OtaID = Convert.ToInt32(drSelect.Item("OtaID"))
            If System.DBNull.Value Is drSelect.Item("IsDimos") Then
                item.IsDimos = False
            Else
                item.IsDimos = Convert.ToBoolean(drSelect.Item("IsDimos"))
            End If
            item.OtaDescr = "" & drSelect.Item("OtaDescr")
            If System.DBNull.Value Is drSelect.Item("NomosID") Then
                item.NomosID = Nothing
            Else
                item.NomosID = Convert.ToInt32(drSelect.Item("NomosID"))
            End If

            If System.DBNull.Value Is drSelect.Item("NomarxID") Then
                item.NomarxID = Nothing
            Else
                item.NomarxID = Convert.ToInt32(drSelect.Item("NomarxID"))
            End If

            If System.DBNull.Value Is drSelect.Item("OtaPopul") Then
                item.OtaPopul = Nothing
            Else
                item.OtaPopul = Convert.ToInt32(drSelect.Item("OtaPopul"))
            End If

            If System.DBNull.Value Is drSelect.Item("IsSpecialGardetro") Then
                item.IsSpecialGardetro = False
            Else
                item.IsSpecialGardetro = Convert.ToBoolean(drSelect.Item("IsSpecialGardetro"))
            End If

            item.Kod_Eklog = "" & drSelect.Item("Kod_Eklog")
            item.NomosDescr = "" & drSelect.Item("NomosDescr")
            item.NomarxDescr = "" & drSelect.Item(Tables_Var.NomarxDescr)
            col.Add(item)
        Loop
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
        End Using
    End Function
#End Region '"OTA"
#Region "OTA_PARAMS"
    ''' <summary>
    ''' Reads one Ota_Params row; SelectStatement gets no WHERE, so only the first row returned is
    ''' used. Unlike the other single-row loaders, it returns Nothing when there is no row, so
    ''' callers must check for it.
    ''' </summary>
    Public Shared Function LoadAll_OTA_Params() As Ota_Params
        Dim dbConn As SqlConnection = Globals.GetNewConnection
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & Ota_Params.SelectStatement, dbConn)
        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New Ota_Params()
        If drSelect.Read() Then

            ' Column names are given in mixed case (OTA_Text, otadescr); the reader's lookup by
            ' name falls back to a case-insensitive match when no exact one exists.
            If System.DBNull.Value Is drSelect.Item("Ota_IsDimos") Then
                col.Ota_IsDImos = False
            Else
                col.Ota_IsDImos = Convert.ToBoolean(drSelect.Item("Ota_IsDimos"))
            End If

            col.Ota_Text = "" & drSelect.Item("OTA_Text")
            col.Ota_Name = "" & drSelect.Item("OTA_Name")
            col.Ota_Name_Gen = "" & drSelect.Item("OTA_Name_Gen")
            col.Ota_Nomarxia = "" & drSelect.Item("OTA_Nomarxia")
            col.Ota_Perifereia = "" & drSelect.Item("OTA_Perifereia")

            If System.DBNull.Value Is drSelect.Item("OTA_DD_ID") Then
                col.Ota_DD_ID = Nothing
            Else
                col.Ota_DD_ID = Convert.ToInt32(drSelect.Item("OTA_DD_ID"))
            End If

            If System.DBNull.Value Is drSelect.Item("OTA_ID") Then
                col.Ota_ID = Nothing
            Else
                col.Ota_ID = Convert.ToInt32(drSelect.Item("OTA_ID"))
            End If

            col.OtaDescr = "" & drSelect.Item("otadescr")
            col.OtaDDDescr = "" & drSelect.Item("DDDescr")

            ' Each branch closes everything itself, because each returns from inside the If.
            drSelect.Close()
            cmdSelect.Dispose()
            dbConn.Close()
            dbConn.Dispose()

            Return col
        Else
            drSelect.Close()
            cmdSelect.Dispose()
            dbConn.Close()
            dbConn.Dispose()

            Return Nothing
        End If
    End Function
#End Region '"OTA_PARAMS"

#Region "DD"
    ''' <summary>
    ''' Works like LoadOtaFromDb but is keyed on DDID. It returns an empty DD when no row matches
    ''' and reads only the first row.
    ''' </summary>
    Public Shared Function LoadDDFromDb(ByVal DDID As Long) As DD
        Dim dbConn As SqlConnection = Globals.GetNewConnection
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & DD.SelectStatement & " WHERE DDID=@DDID", dbConn)
        Dim parId As New SqlParameter("@DDID", SqlDbType.Decimal)
        parId.Value = DDID
        cmdSelect.Parameters.Add(parId)

        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New DD()
        If drSelect.Read() Then
            col.DDID = Convert.ToInt32(drSelect.Item("DDID"))
            ' A DD with no OtaID gets Nothing; DDID, read just above, has no DBNull check and must
            ' be present.
            If System.DBNull.Value Is drSelect.Item("OtaID") Then
                col.OtaID = Nothing
            Else
                col.OtaID = Convert.ToInt32(drSelect.Item("OtaID"))
            End If

            col.DDDescr = "" & drSelect.Item("DDDescr")
            col.DDXaraktir = "" & drSelect.Item("DDXaraktir")

            If System.DBNull.Value Is drSelect.Item("DDPopul") Then
                col.DDPopul = Nothing
            Else
                col.DDPopul = Convert.ToInt32(drSelect.Item("DDPopul"))
            End If

            ' Both flags fall back to False when NULL.
            If System.DBNull.Value Is drSelect.Item("DDIsEdra") Then
                col.DDIsEdra = False
            Else
                col.DDIsEdra = Convert.ToBoolean(drSelect.Item("DDIsEdra"))
            End If

            If System.DBNull.Value Is drSelect.Item("DDIsDimos") Then
                col.DDIsDimos = False
            Else
                col.DDIsDimos = Convert.ToBoolean(drSelect.Item("DDIsDimos"))
            End If

            col.OtaDescr = "" & drSelect.Item("OtaDescr")
            col.NomosDescr = "" & drSelect.Item("NomosDescr")

        End If
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
    End Function

    ''' <summary>
    ''' Lists DD rows ordered by DDDescr. An iCount of -1 means no limit, and any other value is
    ''' written as TOP n.
    ''' </summary>
    Public Shared Function LoadAllDDFromDb(ByVal iCount As Integer) As DDCollection
        Dim dbConn As SqlConnection = Globals.GetNewConnection
        Dim topPart As String = ""
        If Not iCount = -1 Then
            topPart = " TOP " & iCount & " "
        End If
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & topPart & " " & DD.SelectStatement & " ORDER BY DDDescr", dbConn)
        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New DDCollection()
        Do While drSelect.Read()
            Dim item As New DD()
            item.DDID = Convert.ToInt32(drSelect.Item("DDID"))
            If System.DBNull.Value Is drSelect.Item("OtaID") Then
                item.OtaID = Nothing
            Else
                item.OtaID = Convert.ToInt32(drSelect.Item("OtaID"))
            End If
            item.DDDescr = "" & drSelect.Item("DDDescr")
            item.DDXaraktir = "" & drSelect.Item("DDXaraktir")

            If System.DBNull.Value Is drSelect.Item("DDPopul") Then
                item.DDPopul = Nothing
            Else
                item.DDPopul = Convert.ToInt32(drSelect.Item("DDPopul"))
            End If

            If System.DBNull.Value Is drSelect.Item("DDIsEdra") Then
                item.DDIsEdra = False
            Else
                item.DDIsEdra = Convert.ToBoolean(drSelect.Item("DDIsEdra"))
            End If

            If System.DBNull.Value Is drSelect.Item("DDIsDimos") Then
                item.DDIsDimos = False
            Else
                item.DDIsDimos = Convert.ToBoolean(drSelect.Item("DDIsDimos"))
            End If

            item.OtaDescr = "" & drSelect.Item("OtaDescr")
            item.NomosDescr = "" & drSelect.Item("NomosDescr")
            col.Add(item)
        Loop
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
    End Function

    ''' <summary>
    ''' Builds the filtered DD search the same way as the Ota search: each non-empty string adds an
    ''' AND condition on the T1 alias, with its own parameter. Unlike the Ota search, this one has
    ''' no fixed-text criterion.
    ''' </summary>
    Public Shared Function LoadAllDDFromDb(ByVal pDDID As String, _
                                        ByVal pOtaID As String, _
                                        ByVal pDDDescr As String, _
                                        ByVal pDDXaraktir As String, _
                                        ByVal pDDPopul As String, _
                                        ByVal pDDIsEdra As String, _
                                        ByVal pDDIsDimos As String, _
                                        ByVal iCount As Integer) As DDCollection
        Using dbConn As SqlConnection = Globals.GetNewConnection
        Dim topPart As String = ""
        Dim params As New List(Of SqlParameter)
        If Not iCount = -1 Then
            topPart = " TOP " & iCount & " "
        End If
        Dim wherePart As String = "WHERE 1=1"
        If Not pDDID = "" Then
            wherePart = wherePart + " AND T1.DDID=@DDID"
            params.Add(New SqlParameter("@DDID", pDDID))
        End If
        If Not pOtaID = "" Then
            wherePart = wherePart + " AND T1.OtaID=@OtaID"
            params.Add(New SqlParameter("@OtaID", pOtaID))
        End If
        If Not pDDDescr = "" Then
            wherePart = wherePart + " AND T1.DDDescr LIKE @DDDescr"
            ' Both descriptive columns use prefix LIKE matching with * mapped to %; "x*" becomes
            ' "x%%", which matches the same rows as "x%".
            params.Add(New SqlParameter("@DDDescr", pDDDescr.Replace("*", "%").Replace("*", "%") & "%"))
        End If
        If Not pDDXaraktir = "" Then
            wherePart = wherePart + " AND T1.DDXaraktir LIKE @DDXaraktir"
            params.Add(New SqlParameter("@DDXaraktir", pDDXaraktir.Replace("*", "%").Replace("*", "%") & "%"))
        End If
        If Not pDDPopul = "" Then
            wherePart = wherePart + " AND T1.DDPopul=@DDPopul"
            params.Add(New SqlParameter("@DDPopul", pDDPopul))
        End If
        If Not pDDIsEdra = "" Then
            wherePart = wherePart + " AND T1.DDIsEdra=@DDIsEdra"
            params.Add(New SqlParameter("@DDIsEdra", pDDIsEdra))
        End If
        If Not pDDIsDimos = "" Then
            wherePart = wherePart + " AND T1.DDIsDimos=@DDIsDimos"
            params.Add(New SqlParameter("@DDIsDimos", pDDIsDimos))
        End If
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & topPart & " " & DD.SelectStatement & " " & wherePart & " ORDER BY DDDescr", dbConn)
        cmdSelect.Parameters.AddRange(params.ToArray())
        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New DDCollection()
        Do While drSelect.Read()
            Dim item As New DD()
            item.DDID = Convert.ToInt32(drSelect.Item("DDID"))
            If System.DBNull.Value Is drSelect.Item("OtaID") Then
                item.OtaID = Nothing
            Else
                item.OtaID = Convert.ToInt32(drSelect.Item("OtaID"))
            End If
            item.DDDescr = "" & drSelect.Item("DDDescr")
            item.DDXaraktir = "" & drSelect.Item("DDXaraktir")

            If System.DBNull.Value Is drSelect.Item("DDPopul") Then
                item.DDPopul = Nothing
            Else
                item.DDPopul = Convert.ToInt32(drSelect.Item("DDPopul"))
            End If

            If System.DBNull.Value Is drSelect.Item("DDIsEdra") Then
                item.DDIsEdra = False
            Else
                item.DDIsEdra = Convert.ToBoolean(drSelect.Item("DDIsEdra"))
            End If

            If System.DBNull.Value Is drSelect.Item("DDIsDimos") Then
                item.DDIsDimos = False
            Else
                item.DDIsDimos = Convert.ToBoolean(drSelect.Item("DDIsDimos"))
            End If

            item.OtaDescr = "" & drSelect.Item("OtaDescr")
            item.NomosDescr = "" & drSelect.Item("NomosDescr")
            col.Add(item)
        Loop
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
        End Using
    End Function
#End Region '"DD"

#Region "Nomarxia"
    ''' <summary>
    ''' Loads one Nomarxia by key and returns an empty Nomarxia when nothing matches.
    ''' Tables_Var.NomarxID supplies the column name for both the WHERE clause and the reader, so it
    ''' must agree with SelectStatement.
    ''' </summary>
    Public Shared Function LoadNomarxiaFromDb(ByVal NomarxID As Long) As Nomarxia
        Dim dbConn As SqlConnection = Globals.GetNewConnection
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & Nomarxia.SelectStatement & " WHERE " & Tables_Var.NomarxID & "=@NomarxID", dbConn)
        Dim parId As New SqlParameter("@NomarxID", SqlDbType.Decimal)
        parId.Value = NomarxID
        cmdSelect.Parameters.Add(parId)

        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New Nomarxia()
        If drSelect.Read() Then
            col.NomarxID = Convert.ToInt32(drSelect.Item(Tables_Var.NomarxID))
            col.NomarxDescr = "" & drSelect.Item(Tables_Var.NomarxDescr)
        End If
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
    End Function


    Public Shared Function LoadAllNomarxiaFromDb(ByVal iCount As Integer) As NomarxiaCollection
        Dim dbConn As SqlConnection = Globals.GetNewConnection
        Dim topPart As String = ""
        If Not iCount = -1 Then
            topPart = " TOP " & iCount & " "
        End If
        ' Unlike the other list loaders, this one orders by the ID column rather than by the
        ' description.
        Dim cmdSelect As SqlCommand = New SqlCommand("SELECT " & topPart & " " & Nomarxia.SelectStatement & " ORDER BY " & Tables_Var.NomarxID, dbConn)
        Dim drSelect As SqlDataReader = cmdSelect.ExecuteReader
        Dim col As New NomarxiaCollection()
        Do While drSelect.Read()
            Dim item As New Nomarxia()
            item.NomarxID = Convert.ToInt32(drSelect.Item(Tables_Var.NomarxID))
            item.NomarxDescr = "" & drSelect.Item(Tables_Var.NomarxDescr)
            col.Add(item)
        Loop
        drSelect.Close()
        cmdSelect.Dispose()
        dbConn.Close()
        dbConn.Dispose()

        Return col
    End Function
#End Region '"Nomarxia"

#Region "Date filters"
    ''' <summary>
    ''' The searches take a date filter as an operator and a date, as in "&gt;= '2020-01-31'",
    ''' "BETWEEN '2020-01-01' AND '2020-12-31'" or "IS NULL". This returns the filter with its dates
    ''' as parameters added to pParams. Any other text, or a date that cannot be read, throws, and
    ''' the search then skips the filter.
    ''' </summary>
    Friend Shared Function DateFilterSql(ByVal pFilter As String, ByVal pParams As List(Of SqlParameter)) As String
        ' IS NULL and IS NOT NULL are matched first, case-insensitively, and need no parameter.
        ' Group 1 holds NOT plus its trailing whitespace, so "is not null" gives " IS NOT NULL"
        ' and "is null" gives " IS NULL".
        Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pFilter, "^\s*IS\s+(NOT\s+)?NULL\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If m.Success Then Return " IS " & m.Groups(1).Value.ToUpper() & "NULL"
        ' BETWEEN accepts each date with or without single quotes. The lazy captures stop before a
        ' quote or the AND, so neither date may contain a quote.
        m = Text.RegularExpressions.Regex.Match(pFilter, "^\s*BETWEEN\s+'?([^']+?)'?\s+AND\s+'?([^']+?)'?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If m.Success Then
            ' Convert.ToDateTime reads the text under the current culture, so the same filter can
            ' parse differently where date formats differ. Both dates are converted before either
            ' parameter is added, so a bad second date leaves pParams unchanged.
            Dim dtFrom As DateTime = Convert.ToDateTime(m.Groups(1).Value)
            Dim dtTo As DateTime = Convert.ToDateTime(m.Groups(2).Value)
            ' From is added before To, so with an empty list the result is " BETWEEN @pDateFilter0
            ' AND @pDateFilter1"; the two dates are not reordered.
            Return " BETWEEN " & AddDateFilterParam(pParams, dtFrom) & " AND " & AddDateFilterParam(pParams, dtTo)
        End If
        ' Two-character operators come before < and > in the alternation, so <=, >= and <> are
        ' tried first. No IgnoreCase is needed because the operators are symbols only.
        m = Text.RegularExpressions.Regex.Match(pFilter, "^\s*(=|<>|!=|<=|>=|<|>)\s*'?([^']+?)'?\s*$")
        ' Text that fits none of the three forms throws with the filter as its message, and
        ' nothing is added to pParams.
        If Not m.Success Then Throw New FormatException(pFilter)
        ' Example: "<> 'd'" with two parameters already in the list returns " <> @pDateFilter2"
        ' and adds that parameter with the parsed date.
        Return " " & m.Groups(1).Value & " " & AddDateFilterParam(pParams, Convert.ToDateTime(m.Groups(2).Value))
    End Function

    Private Shared Function AddDateFilterParam(ByVal pParams As List(Of SqlParameter), ByVal pValue As DateTime) As String
        Dim strName As String = "@pDateFilter" & pParams.Count
        pParams.Add(New SqlParameter(strName, pValue))
        Return strName
    End Function
#End Region
End Class
