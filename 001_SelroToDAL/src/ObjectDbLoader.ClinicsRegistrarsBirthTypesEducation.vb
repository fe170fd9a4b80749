' Reads rows of four entity kinds (Klinikes, Lixiarxos, BirthType and Education) from SQL Server
' into their object and collection types. Each kind has three loaders: one by ID that returns a
' single object, one that returns all rows with an optional TOP limit, and one that adds optional
' filters built from non-empty string arguments. Every method takes its own connection from
' Globals.GetNewConnection, runs one SELECT built around the type's SelectStatement, and copies
' reader columns into new objects property by property. Each method closes the reader and disposes
' the command and connection before returning, and no state is shared between calls.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class ObjectDbLoader

#Region "Klinikes"
    ''' <summary>
    ''' Looks up one clinic by ClinicID through a typed parameter. When no row matches, the freshly
    ''' constructed Klinikes is returned unfilled rather than Nothing, so callers must inspect its
    ''' fields to tell a miss from a hit.
    ''' </summary>
    Public Shared Function LoadKlinikesFromDb(ByVal ClinicID As Long) As Klinikes
        ' Nothing in this method opens the connection, so GetNewConnection has to return an open
        ' one or ExecuteReader throws.
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim oKlinikes As New Klinikes
        ' SelectStatement sits between SELECT and WHERE, so it has to supply both the column list
        ' and the FROM clause.
        Dim cm As SqlCommand = New SqlCommand("SELECT " & Klinikes.SelectStatement & " WHERE  ClinicID=@ClinicID", cn)
        Dim oparam As SqlParameter = New SqlParameter("@ClinicID", SqlDbType.Decimal)
        oparam.Value = ClinicID
        cm.Parameters.Add(oparam)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        ' Only the first row is read; if several rows shared the ID, the rest would be ignored.
        If dr.Read() Then
            oKlinikes.ClinicID = Convert.ToInt32(dr("ClinicID"))
            ' Concatenating with "" turns a NULL column (DBNull) into an empty string, so these
            ' text properties come back as "" rather than Nothing.
            oKlinikes.PERIGRAFH = "" & dr("PERIGRAFH")
            oKlinikes.ODOS = "" & dr("ODOS")
            oKlinikes.NUM_ODOS = "" & dr("NUM_ODOS")
            oKlinikes.EPON_YPAL = "" & dr("EPON_YPAL")
            oKlinikes.ONOM_YPAL = "" & dr("ONOM_YPAL")
            oKlinikes.ADT_DHL = "" & dr("ADT_DHL")
            oKlinikes.ROAD_YPAL = "" & dr("ROAD_YPAL")
            oKlinikes.NUM_ROAD_YPAL = "" & dr("NUM_ROAD_YPAL")
            oKlinikes.DIMOS_YPAL = "" & dr("DIMOS_YPAL")
            oKlinikes.NOMOS_YPAL = "" & dr("NOMOS_YPAL")
        End If
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return oKlinikes
    End Function

    ''' <summary>
    ''' Returns all clinics sorted by PERIGRAFH. Because TOP is applied together with the ORDER BY,
    ''' a limit keeps the first iCount clinics in that sort order, not arbitrary rows.
    ''' </summary>
    Public Shared Function LoadAllKlinikesFromDb(ByVal iCount As Integer) As KlinikesCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        ' Only -1 turns the limit off; any other value is written into the SQL as is. For example,
        ' iCount = 25 gives "SELECT  TOP 25   <SelectStatement> ORDER BY PERIGRAFH", and iCount =
        ' 0 gives an empty collection.
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & Klinikes.SelectStatement & " ORDER BY PERIGRAFH", cn)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim Klinikess As New KlinikesCollection()
        ' Each row gets a new Klinikes instance; reusing one object would make every entry in the
        ' collection the same item holding the last row.
        While dr.Read()
            Dim oKlinikes As New Klinikes
            oKlinikes.ClinicID = Convert.ToInt32(dr("ClinicID"))
            oKlinikes.PERIGRAFH = "" & dr("PERIGRAFH")
            oKlinikes.ODOS = "" & dr("ODOS")
            oKlinikes.NUM_ODOS = "" & dr("NUM_ODOS")
            oKlinikes.EPON_YPAL = "" & dr("EPON_YPAL")
            oKlinikes.ONOM_YPAL = "" & dr("ONOM_YPAL")
            oKlinikes.ADT_DHL = "" & dr("ADT_DHL")
            oKlinikes.ROAD_YPAL = "" & dr("ROAD_YPAL")
            oKlinikes.NUM_ROAD_YPAL = "" & dr("NUM_ROAD_YPAL")
            oKlinikes.DIMOS_YPAL = "" & dr("DIMOS_YPAL")
            oKlinikes.NOMOS_YPAL = "" & dr("NOMOS_YPAL")
            Klinikess.Add(oKlinikes)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return Klinikess
    End Function

    ''' <summary>
    ''' Search form of the clinic loader. Every argument that is not empty adds one condition, and
    ''' all the conditions are combined with AND. pClinicID is an exact match and every text field
    ''' is a prefix LIKE match that accepts * as a wildcard. With all filters empty, the rows and
    ''' order are the same as in the iCount-only overload.
    ''' </summary>
    Public Shared Function LoadAllKlinikesFromDb(ByVal pClinicID As String, ByVal pPERIGRAFH As String, ByVal pODOS As String, ByVal pNUM_ODOS As String, ByVal pEPON_YPAL As String, ByVal pONOM_YPAL As String, ByVal pADT_DHL As String, ByVal pROAD_YPAL As String, ByVal pNUM_ROAD_YPAL As String, ByVal pDIMOS_YPAL As String, ByVal pNOMOS_YPAL As String, ByVal iCount As Integer) As KlinikesCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' WHERE 1=1 is always true, so each filter below can simply append " AND ..." without
        ' tracking whether it is the first condition.
        Dim sWhere As String = "WHERE 1=1"
        ' In VB a Nothing string compares equal to "", so passing Nothing skips a filter exactly
        ' as an empty string does.
        If pClinicID <> "" Then sWhere += " AND ClinicID=@ClinicID"
        If pPERIGRAFH <> "" Then sWhere += " AND PERIGRAFH LIKE @PERIGRAFH"
        If pODOS <> "" Then sWhere += " AND ODOS LIKE @ODOS"
        If pNUM_ODOS <> "" Then sWhere += " AND NUM_ODOS LIKE @NUM_ODOS"
        If pEPON_YPAL <> "" Then sWhere += " AND EPON_YPAL LIKE @EPON_YPAL"
        If pONOM_YPAL <> "" Then sWhere += " AND ONOM_YPAL LIKE @ONOM_YPAL"
        If pADT_DHL <> "" Then sWhere += " AND ADT_DHL LIKE @ADT_DHL"
        If pROAD_YPAL <> "" Then sWhere += " AND ROAD_YPAL LIKE @ROAD_YPAL"
        If pNUM_ROAD_YPAL <> "" Then sWhere += " AND NUM_ROAD_YPAL LIKE @NUM_ROAD_YPAL"
        If pDIMOS_YPAL <> "" Then sWhere += " AND DIMOS_YPAL LIKE @DIMOS_YPAL"
        If pNOMOS_YPAL <> "" Then sWhere += " AND NOMOS_YPAL LIKE @NOMOS_YPAL"
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & Klinikes.SelectStatement & " " & sWhere & " ORDER BY PERIGRAFH", cn)
        ' Each parameter is added under the same test that added its placeholder to sWhere. The
        ' two lists must stay in step, or the query fails because a placeholder has no value. The
        ' ID is passed as the caller's string with no wildcard handling.
        If pClinicID <> "" Then cm.Parameters.AddWithValue("@ClinicID", pClinicID)
        ' Every * becomes the SQL wildcard % and a trailing % is appended. For example, "Ag*os"
        ' becomes "Ag%os%", which matches values that start with "Ag" and contain "os" somewhere
        ' after it. A % or _ typed by the caller keeps its LIKE meaning.
        If pPERIGRAFH <> "" Then cm.Parameters.AddWithValue("@PERIGRAFH", pPERIGRAFH.Replace("*", "%") & "%")
        If pODOS <> "" Then cm.Parameters.AddWithValue("@ODOS", pODOS.Replace("*", "%") & "%")
        If pNUM_ODOS <> "" Then cm.Parameters.AddWithValue("@NUM_ODOS", pNUM_ODOS.Replace("*", "%") & "%")
        If pEPON_YPAL <> "" Then cm.Parameters.AddWithValue("@EPON_YPAL", pEPON_YPAL.Replace("*", "%") & "%")
        If pONOM_YPAL <> "" Then cm.Parameters.AddWithValue("@ONOM_YPAL", pONOM_YPAL.Replace("*", "%") & "%")
        If pADT_DHL <> "" Then cm.Parameters.AddWithValue("@ADT_DHL", pADT_DHL.Replace("*", "%") & "%")
        If pROAD_YPAL <> "" Then cm.Parameters.AddWithValue("@ROAD_YPAL", pROAD_YPAL.Replace("*", "%") & "%")
        If pNUM_ROAD_YPAL <> "" Then cm.Parameters.AddWithValue("@NUM_ROAD_YPAL", pNUM_ROAD_YPAL.Replace("*", "%") & "%")
        If pDIMOS_YPAL <> "" Then cm.Parameters.AddWithValue("@DIMOS_YPAL", pDIMOS_YPAL.Replace("*", "%") & "%")
        If pNOMOS_YPAL <> "" Then cm.Parameters.AddWithValue("@NOMOS_YPAL", pNOMOS_YPAL.Replace("*", "%") & "%")

        ' The reader is declared before Try so that Finally can test it. If ExecuteReader throws,
        ' dr is still Nothing and only the command and connection are released.
        Dim dr As SqlDataReader = Nothing
        Try
        dr = cm.ExecuteReader()
        Dim Klinikess As New KlinikesCollection()
        While dr.Read()
            Dim oKlinikes As New Klinikes
            oKlinikes.ClinicID = Convert.ToInt32(dr("ClinicID"))
            oKlinikes.PERIGRAFH = "" & dr("PERIGRAFH")
            oKlinikes.ODOS = "" & dr("ODOS")
            oKlinikes.NUM_ODOS = "" & dr("NUM_ODOS")
            oKlinikes.EPON_YPAL = "" & dr("EPON_YPAL")
            oKlinikes.ONOM_YPAL = "" & dr("ONOM_YPAL")
            oKlinikes.ADT_DHL = "" & dr("ADT_DHL")
            oKlinikes.ROAD_YPAL = "" & dr("ROAD_YPAL")
            oKlinikes.NUM_ROAD_YPAL = "" & dr("NUM_ROAD_YPAL")
            oKlinikes.DIMOS_YPAL = "" & dr("DIMOS_YPAL")
            oKlinikes.NOMOS_YPAL = "" & dr("NOMOS_YPAL")
            Klinikess.Add(oKlinikes)
        End While
        ' Returning from inside Try still runs Finally first. The collection is already fully
        ' filled by then, so closing the reader loses nothing.
        Return Klinikess
        Finally
            If dr IsNot Nothing Then dr.Close()
            cm.Dispose()
            cn.Close()
            cn.Dispose()
        End Try
    End Function

#End Region

#Region "Lixiarxos"
    ''' <summary>
    ''' Loads one Lixiarxos by ID. It maps a NULL IsDefault to False and NULL dates to Nothing, and
    ''' it returns an unfilled object when no row matches.
    ''' </summary>
    Public Shared Function LoadLixiarxosFromDb(ByVal LixiarxosID As Long) As Lixiarxos
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim oLixiarxos As New Lixiarxos
        Dim cm As SqlCommand = New SqlCommand("SELECT " & Lixiarxos.SelectStatement & " WHERE  LixiarxosID=@LixiarxosID", cn)
        Dim oparam As SqlParameter = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        oparam.Value = LixiarxosID
        cm.Parameters.Add(oparam)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        If dr.Read() Then
            oLixiarxos.LixiarxosID = Convert.ToInt32(dr("LixiarxosID"))
            oLixiarxos.LixiarxosName = "" & dr("LixiarxosName")
            oLixiarxos.LixiarxosText = "" & dr("LixiarxosText")
            ' A NULL flag reads as False. Otherwise Convert.ToBoolean maps a bit value directly
            ' and turns a numeric 0 into False and any other number into True.
            If DBNull.Value Is dr("IsDefault") Then
                oLixiarxos.IsDefault = False
            Else
                oLixiarxos.IsDefault = Convert.ToBoolean((dr("IsDefault")))
            End If
            ' A NULL date is stored as Nothing, which in VB is the default value of the property's
            ' type, instead of raising a conversion error.
            If dr("ActiveFrom") Is DBNull.Value Then
                oLixiarxos.ActiveFrom = Nothing
            Else
                oLixiarxos.ActiveFrom = Convert.ToDateTime(dr("ActiveFrom"))
            End If
            If dr("ActiveTo") Is DBNull.Value Then
                oLixiarxos.ActiveTo = Nothing
            Else
                oLixiarxos.ActiveTo = Convert.ToDateTime(dr("ActiveTo"))
            End If
        End If
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return oLixiarxos
    End Function

    ''' <summary>
    ''' Returns all Lixiarxos rows ordered by LixiarxosID, so a TOP limit keeps the lowest IDs. Null
    ''' handling matches the single-row loader.
    ''' </summary>
    Public Shared Function LoadAllLixiarxosFromDb(ByVal iCount As Integer) As LixiarxosCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & Lixiarxos.SelectStatement & " ORDER BY LixiarxosID", cn)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim Lixiarxoss As New LixiarxosCollection()
        While dr.Read()
            Dim oLixiarxos As New Lixiarxos
            oLixiarxos.LixiarxosID = Convert.ToInt32(dr("LixiarxosID"))
            oLixiarxos.LixiarxosName = "" & dr("LixiarxosName")
            oLixiarxos.LixiarxosText = "" & dr("LixiarxosText")
            If DBNull.Value Is dr("IsDefault") Then
                oLixiarxos.IsDefault = False
            Else
                oLixiarxos.IsDefault = Convert.ToBoolean((dr("IsDefault")))
            End If
            If dr("ActiveFrom") Is DBNull.Value Then
                oLixiarxos.ActiveFrom = Nothing
            Else
                oLixiarxos.ActiveFrom = Convert.ToDateTime(dr("ActiveFrom"))
            End If
            If dr("ActiveTo") Is DBNull.Value Then
                oLixiarxos.ActiveTo = Nothing
            Else
                oLixiarxos.ActiveTo = Convert.ToDateTime(dr("ActiveTo"))
            End If
            Lixiarxoss.Add(oLixiarxos)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return Lixiarxoss
    End Function

    ''' <summary>
    ''' Filters by exact LixiarxosID, prefix LIKE on LixiarxosName (with * as a wildcard) and the
    ''' IsDefault flag. Each filter applies only when its argument is non-empty, and iCount = -1
    ''' means no row limit.
    ''' </summary>
    Public Shared Function LoadAllLixiarxosFromDb(ByVal pLixiarxosID As String, ByVal pLixiarxosName As String, ByVal pIsDefault As String, ByVal iCount As Integer) As LixiarxosCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim sWhere As String = "WHERE 1=1"
        If pLixiarxosID <> "" Then sWhere += " AND LixiarxosID=@LixiarxosID"
        If pLixiarxosName <> "" Then sWhere += " AND LixiarxosName LIKE @LixiarxosName"
        ' IsDefault is tested without a parameter. "1" adds IsDefault<>0, and any other non-empty
        ' text, such as "0" or "no", adds IsDefault=0. Either way rows whose IsDefault is NULL are
        ' excluded, because SQL comparisons with NULL are never true, even though the loader would
        ' map them to False.
        If pIsDefault <> "" Then sWhere = sWhere & " AND IsDefault" & IIf(pIsDefault = "1", "<>0", "=0")
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & Lixiarxos.SelectStatement & " " & sWhere & " ORDER BY LixiarxosID", cn)
        ' No parameter is added for IsDefault, because its condition was written into sWhere as
        ' literal SQL above.
        If pLixiarxosID <> "" Then cm.Parameters.AddWithValue("@LixiarxosID", pLixiarxosID)
        If pLixiarxosName <> "" Then cm.Parameters.AddWithValue("@LixiarxosName", pLixiarxosName.Replace("*", "%") & "%")

        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim Lixiarxoss As New LixiarxosCollection()
        While dr.Read()
            Dim oLixiarxos As New Lixiarxos
            oLixiarxos.LixiarxosID = Convert.ToInt32(dr("LixiarxosID"))
            oLixiarxos.LixiarxosName = "" & dr("LixiarxosName")
            oLixiarxos.LixiarxosText = "" & dr("LixiarxosText")
            If DBNull.Value Is dr("IsDefault") Then
                oLixiarxos.IsDefault = False
            Else
                oLixiarxos.IsDefault = Convert.ToBoolean((dr("IsDefault")))
            End If
            If dr("ActiveFrom") Is DBNull.Value Then
                oLixiarxos.ActiveFrom = Nothing
            Else
                oLixiarxos.ActiveFrom = Convert.ToDateTime(dr("ActiveFrom"))
            End If
            If dr("ActiveTo") Is DBNull.Value Then
                oLixiarxos.ActiveTo = Nothing
            Else
                oLixiarxos.ActiveTo = Convert.ToDateTime(dr("ActiveTo"))
            End If
            Lixiarxoss.Add(oLixiarxos)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return Lixiarxoss
    End Function

#End Region

#Region "BirthType"
    ''' <summary>
    ''' Loads one BirthType by ID into a new object, which is returned unfilled if no row matches. A
    ''' NULL description becomes an empty string.
    ''' </summary>
    Public Shared Function LoadBirthTypeFromDb(ByVal BirthTypeID As Long) As BirthType
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim oBirthType As New BirthType
        Dim cm As SqlCommand = New SqlCommand("SELECT " & BirthType.SelectStatement & " WHERE  BirthTypeID=@BirthTypeID", cn)
        Dim oparam As SqlParameter = New SqlParameter("@BirthTypeID", SqlDbType.Decimal)
        oparam.Value = BirthTypeID
        cm.Parameters.Add(oparam)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        If dr.Read() Then
            oBirthType.BirthTypeID = Convert.ToInt32(dr("BirthTypeID"))
            oBirthType.BirthTypeDescr = "" & dr("BirthTypeDescr")
        End If
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return oBirthType
    End Function

    Public Shared Function LoadAllBirthTypeFromDb(ByVal iCount As Integer) As BirthTypeCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' Sorted by BirthTypeDescr, so a TOP limit keeps the first descriptions in the column's
        ' sort order.
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & BirthType.SelectStatement & " ORDER BY BirthTypeDescr", cn)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim BirthTypes As New BirthTypeCollection()
        While dr.Read()
            Dim oBirthType As New BirthType
            oBirthType.BirthTypeID = Convert.ToInt32(dr("BirthTypeID"))
            oBirthType.BirthTypeDescr = "" & dr("BirthTypeDescr")
            BirthTypes.Add(oBirthType)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return BirthTypes
    End Function

    ''' <summary>
    ''' Optional exact ID and prefix-description filters. Either one is skipped when its argument is
    ''' empty or Nothing, and iCount = -1 means no row limit.
    ''' </summary>
    Public Shared Function LoadAllBirthTypeFromDb(ByVal pBirthTypeID As String, ByVal pBirthTypeDescr As String, ByVal iCount As Integer) As BirthTypeCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim sWhere As String = "WHERE 1=1"
        If pBirthTypeID <> "" Then sWhere += " AND BirthTypeID=@BirthTypeID"
        If pBirthTypeDescr <> "" Then sWhere += " AND BirthTypeDescr LIKE @BirthTypeDescr"
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & BirthType.SelectStatement & " " & sWhere & " ORDER BY BirthTypeDescr", cn)
        If pBirthTypeID <> "" Then cm.Parameters.AddWithValue("@BirthTypeID", pBirthTypeID)
        ' For example, a description filter of "N*l" becomes the LIKE pattern "N%l%".
        If pBirthTypeDescr <> "" Then cm.Parameters.AddWithValue("@BirthTypeDescr", pBirthTypeDescr.Replace("*", "%") & "%")

        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim BirthTypes As New BirthTypeCollection()
        While dr.Read()
            Dim oBirthType As New BirthType
            oBirthType.BirthTypeID = Convert.ToInt32(dr("BirthTypeID"))
            oBirthType.BirthTypeDescr = "" & dr("BirthTypeDescr")
            BirthTypes.Add(oBirthType)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return BirthTypes
    End Function

#End Region

#Region "Education"
    ''' <summary>
    ''' Loads one Education by ID. Educ_StatID is the only column here that needs an explicit NULL
    ''' check, and an unfilled object is returned when no row matches.
    ''' </summary>
    Public Shared Function LoadEducationFromDb(ByVal EducationID As Long) As Education
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim oEducation As New Education
        Dim cm As SqlCommand = New SqlCommand("SELECT " & Education.SelectStatement & " WHERE  EducationID=@EducationID", cn)
        Dim oparam As SqlParameter = New SqlParameter("@EducationID", SqlDbType.Decimal)
        oparam.Value = EducationID
        cm.Parameters.Add(oparam)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        If dr.Read() Then
            oEducation.EducationID = Convert.ToInt32(dr("EducationID"))
            oEducation.EducationDescr = "" & dr("EducationDescr")
            ' A NULL Educ_StatID is assigned Nothing. If the property is a plain Integer, that
            ' reads back as 0, so NULL and a stored 0 cannot be told apart after loading.
            If DBNull.Value Is dr("Educ_StatID") Then
                oEducation.Educ_StatID = Nothing
            Else
                oEducation.Educ_StatID = Convert.ToInt32(dr("Educ_StatID"))
            End If

        End If
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return oEducation
    End Function

    Public Shared Function LoadAllEducationFromDb(ByVal iCount As Integer) As EducationCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        ' Ordered by EducationID, unlike BirthType, which sorts by description, so a TOP limit
        ' here keeps the lowest IDs.
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & Education.SelectStatement & " ORDER BY EducationID", cn)
        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim Educations As New EducationCollection()
        While dr.Read()
            Dim oEducation As New Education
            oEducation.EducationID = Convert.ToInt32(dr("EducationID"))
            oEducation.EducationDescr = "" & dr("EducationDescr")
            If DBNull.Value Is dr("Educ_StatID") Then
                oEducation.Educ_StatID = Nothing
            Else
                oEducation.Educ_StatID = Convert.ToInt32(dr("Educ_StatID"))
            End If
            Educations.Add(oEducation)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return Educations
    End Function

    ''' <summary>
    ''' Search form for Education: an exact EducationID match and a prefix LIKE on EducationDescr,
    ''' each applied only when non-empty, with results ordered by EducationID.
    ''' </summary>
    Public Shared Function LoadAllEducationFromDb(ByVal pEducationID As String, ByVal pEducationDescr As String, ByVal iCount As Integer) As EducationCollection
        Dim cn As SqlConnection = Globals.GetNewConnection()
        Dim [sTop] As String = ""
        If iCount <> -1 Then [sTop] = " TOP " & iCount & " "
        Dim sWhere As String = "WHERE 1=1"
        If pEducationID <> "" Then sWhere += " AND EducationID=@EducationID"
        If pEducationDescr <> "" Then sWhere += " AND EducationDescr LIKE @EducationDescr"
        Dim cm As SqlCommand = New SqlCommand("SELECT " & [sTop] & " " & Education.SelectStatement & " " & sWhere & " ORDER BY EducationID", cn)
        ' The ID is passed as the caller's string unchanged, so it is an exact comparison with no
        ' wildcard expansion.
        If pEducationID <> "" Then cm.Parameters.AddWithValue("@EducationID", pEducationID)
        ' The same * to % rewrite and trailing % as the other search loaders apply, so "Pri"
        ' matches every description that starts with "Pri".
        If pEducationDescr <> "" Then cm.Parameters.AddWithValue("@EducationDescr", pEducationDescr.Replace("*", "%") & "%")

        Dim dr As SqlDataReader = cm.ExecuteReader()
        Dim Educations As New EducationCollection()
        While dr.Read()
            Dim oEducation As New Education
            oEducation.EducationID = Convert.ToInt32(dr("EducationID"))
            oEducation.EducationDescr = "" & dr("EducationDescr")
            If DBNull.Value Is dr("Educ_StatID") Then
                oEducation.Educ_StatID = Nothing
            Else
                oEducation.Educ_StatID = Convert.ToInt32(dr("Educ_StatID"))
            End If
            Educations.Add(oEducation)
        End While
        dr.Close()
        cm.Dispose()
        cn.Close()
        cn.Dispose()
        Return Educations
    End Function

#End Region


End Class
