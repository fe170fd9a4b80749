' Reads DimMain rows from SQL Server into a DimMain_Collection through two overloads of
' LoadAllDimMainFromDb: one returns every row, and one adds optional filters on name, surname,
' father's name, Merida and status. Both follow the same path. They pick a connection string,
' optionally limit the row count with TOP, open the connection, and run "SELECT" plus
' DimMain.SelectStatement. Each row is then copied into a new DimMain one column at a time, and
' the filled collection is returned. Any failure to open, query or map makes the method return
' Nothing instead of a partial collection, so callers must tell Nothing (failure) apart from an
' empty collection (no matching rows).
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

#Region " DimMain - LOAD MULTIPLE "

    ''' <summary>
    ''' Load ALL DimMain FROM db IN A SINGLE REQUEST
    ''' </summary>
    ''' <returns>
    ''' Object (DimMain_Collection) IF succedded, ELSE it RETURNs nothing
    ''' </returns>
    Public Shared Function LoadAllDimMainFromDb(ByVal iCount As Integer) As DimMain_Collection
        ' Dim_ConString is used when it is set; when it is an empty string, the shared ConString
        ' is used instead.
        Dim cn As New SqlConnection(CStr(IIf(SelroTo.DAL.Globals.Dim_ConString = "", SelroTo.DAL.Globals.ConString, SelroTo.DAL.Globals.Dim_ConString)))
        Dim strCount As String = ""
        ' An iCount of -1 means no limit; any other value becomes a TOP clause. For example, 50
        ' gives "SELECT  TOP 50  ...". A value of 0 yields an empty collection, and other negative
        ' values make SQL Server reject the statement, so the method returns Nothing.
        If Not (iCount = -1) Then
            strCount = " TOP " + iCount.ToString + " "
        End If

        ' If the connection cannot be opened, the method returns Nothing straight away, without
        ' writing any message.
        Try
            cn.Open()
        Catch exSQL As Exception
            LoadAllDimMainFromDb = Nothing
            Exit Function
        End Try

        ' The TOP clause is inserted between SELECT and DimMain.SelectStatement, so
        ' SelectStatement must begin with the column list rather than with the SELECT keyword.
        Dim cm As New SqlCommand("SELECT " & strCount & " " & DimMain.SelectStatement, cn)
        Dim dr As SqlDataReader

        ' ExecuteReader and the whole mapping loop sit inside this Try, so a SQL error, a missing
        ' column or a bad conversion on any row discards the rows read so far.
        Try
            dr = cm.ExecuteReader()

            '    '-----CREATE COLLECTION
            Dim col As New DimMain_Collection
            Dim o As DimMain

            Do While dr.Read()

                ' A new DimMain is created for each row, so every item in the collection is a
                ' separate object.
                o = New DimMain()

                ' DimMainID is converted without a DBNull check, so a null key throws, and the
                ' whole call returns Nothing.
                o.DimMainID = Convert.ToInt32(dr("DimMainID"))
                ' Nullable columns are tested against DBNull.Value first, because
                ' Convert.ToDateTime and Convert.ToInt32 throw on DBNull; a null column assigns
                ' Nothing to the property instead.
                If DBNull.Value Is dr("DateBorn") Then
                    o.DateBorn = Nothing
                Else
                    o.DateBorn = Convert.ToDateTime(dr("DateBorn"))
                End If
                ' Concatenating with "" turns DBNull into an empty string and any other value into
                ' its string form, so text properties never receive DBNull.
                o.DimEponFather = "" & dr("DimEponFather")
                o.DimEponMother = "" & dr("DimEponMother")
                o.DimEponymo = "" & dr("DimEponymo")
                If DBNull.Value Is dr("DimMelos") Then
                    o.DimMelos = Nothing
                Else
                    o.DimMelos = Convert.ToInt32(dr("DimMelos"))
                End If
                o.DimMerida = "" & dr("DimMerida")
                o.DimOnoma = "" & dr("DimOnoma")
                o.DimOnomaFather = "" & dr("DimOnomaFather")
                o.DimOnomaMother = "" & dr("DimOnomaMother")
                o.Adt = "" & dr("Adt")
                o.DDKatoikiaDescr = "" & dr("DDKatoikiaDescr")


                o.DimArMar = "" & dr("DimArMar")
                If DBNull.Value Is dr("DimDDKatoikiaID") Then
                    o.DimDDKatoikiaID = Nothing
                Else
                    o.DimDDKatoikiaID = Convert.ToInt32(dr("DimDDKatoikiaID"))
                End If
                If DBNull.Value Is dr("DimDDMarID") Then
                    o.DimDDMarID = Nothing
                Else
                    o.DimDDMarID = Convert.ToInt32(dr("DimDDMarID"))
                End If
                If DBNull.Value Is dr("DimEtosMar") Then
                    o.DimEtosMar = Nothing
                Else
                    o.DimEtosMar = Convert.ToInt32(dr("DimEtosMar"))
                End If
                o.DimGenosGyn = "" & dr("DimGenosGyn")
                ' The reader column is named IthagID while the property is DimIthagID; ThriskID,
                ' FyloDescr and StatusDescr below are mapped the same way, so SelectStatement must
                ' return these exact column names.
                If DBNull.Value Is dr("IthagID") Then
                    o.DimIthagID = Nothing
                Else
                    o.DimIthagID = Convert.ToInt32(dr("IthagID"))
                End If
                If DBNull.Value Is dr("DimJobID") Then
                    o.DimJobID = Nothing
                Else
                    o.DimJobID = Convert.ToInt32(dr("DimJobID"))
                End If
                If DBNull.Value Is dr("DimOtaKatoikiaID") Then
                    o.DimOtaKatoikiaID = Nothing
                Else
                    o.DimOtaKatoikiaID = Convert.ToInt32(dr("DimOtaKatoikiaID"))
                End If
                If DBNull.Value Is dr("DimOTAMarID") Then
                    o.DimOTAMarID = Nothing
                Else
                    o.DimOTAMarID = Convert.ToInt32(dr("DimOTAMarID"))
                End If
                If DBNull.Value Is dr("DimPerioxhID") Then
                    o.DimPerioxhID = Nothing
                Else
                    o.DimPerioxhID = Convert.ToInt32(dr("DimPerioxhID"))
                End If
                If DBNull.Value Is dr("ThriskID") Then
                    o.DimThriskID = Nothing
                Else
                    o.DimThriskID = Convert.ToInt32(dr("ThriskID"))
                End If
                o.DimStreetName = "" & dr("DimStreetName")
                o.DimStreetNo = "" & dr("DimStreetNo")
                o.DimZipKatoik = "" & dr("DimZipKatoik")

                If DBNull.Value Is dr("EtosBorn") Then
                    o.EtosBorn = Nothing
                Else
                    o.EtosBorn = Convert.ToInt32(dr("EtosBorn"))
                End If
                o.IthagDescr = "" & dr("IthagDescr")
                o.JobDescr = "" & dr("JobDescr")
                o.OtaKatoikiaDescr = "" & dr("OtaKatoikiaDescr")
                o.PerioxhDescr = "" & dr("PerioxhDescr")
                o.ThriskDescr = "" & dr("ThriskDescr")

                If DBNull.Value Is dr("Dim_DDID") Then
                    o.Dim_DDID = Nothing
                Else
                    o.Dim_DDID = Convert.ToInt32(dr("Dim_DDID"))
                End If
                o.Dim_DDDescr = "" & dr("Dim_DDDescr")
                o.Kat_NomosDescr = "" & dr("Kat_NomosDescr")


                o.OtaMarDescr = "" & dr("OtaMarDescr")
                o.DDMarDescr = "" & dr("DDMarDescr")
                o.DimOTAMar_NomosDescr = "" & dr("DimOTAMar_NomosDescr")
                o.DimBathGamMale = "" & dr("DimBathGamMale")
                o.DimBathGamFemale = "" & dr("DimBathGamFemale")
                o.DimGenosMother = "" & dr("DimGenosMother")
                o.ToposBorn = "" & dr("ToposBorn")
                If DBNull.Value Is dr("DimFyloID") Then
                    o.DimFyloID = Nothing
                Else
                    o.DimFyloID = Convert.ToInt32(dr("DimFyloID"))
                End If
                ' The reader column FyloDescr fills the DimFyloDescr property.
                o.DimFyloDescr = "" & dr("FyloDescr")
                If DBNull.Value Is dr("DimStatusID") Then
                    o.DimStatusID = Nothing
                Else
                    o.DimStatusID = Convert.ToInt32(dr("DimStatusID"))
                End If

                If DBNull.Value Is dr("DimOikogStatID") Then
                    o.DimOikogStatID = Nothing
                Else
                    o.DimOikogStatID = Convert.ToInt32(dr("DimOikogStatID"))
                End If
                ' The reader column StatusDescr fills the Status_Descr property.
                o.Status_Descr = "" & dr("StatusDescr")
                '----- ADD TO COLLECTION
                col.Add(o)

            Loop
            ' Cleanup runs in this order: the reader is closed, then the command is disposed, then
            ' the connection is closed and disposed.
            dr.Close()

            cm.Dispose()
            cn.Close()
            cn.Dispose()
            '    '-----RETURN COLLECTION
            LoadAllDimMainFromDb = col

        Catch exSQL As Exception
            ' The error is only written to the console; the caller sees nothing but a Nothing
            ' result.
            Console.WriteLine(exSQL.Message)
            ' dr is still Nothing when ExecuteReader itself threw, so it is closed only if a
            ' reader was obtained.
            If dr IsNot Nothing Then dr.Close()
            cm.Dispose()
            cn.Close()
            cn.Dispose()

            LoadAllDimMainFromDb = Nothing
        End Try

    End Function


    ''' <summary>
    ''' LOAD ALL DimMain FROM db IN A SINGLE REQUEST BASED ON THE INPUT PARAMETERS GIVEN
    ''' </summary>
    ''' <param name="pOnoma">first name</param>
    ''' <param name="pEponymo">last name</param>
    ''' <param name="pFatherName">father name</param>
    ''' <param name="pMerida">Merida(MAL,FEM)</param>
    ''' <returns>
    ''' Object (DimMain_Collection) if succedded, else it returns nothing
    ''' </returns>
    Public Shared Function LoadAllDimMainFromDb(ByVal pOnoma As String, ByVal pEponymo As String, ByVal pFatherName As String, _
                                       ByVal pMerida As String, ByVal pStatus As String, ByVal iCount As Integer) As DimMain_Collection
        ' The connection string is chosen the same way as in the unfiltered overload.
        Dim cn As New SqlConnection(CStr(IIf(SelroTo.DAL.Globals.Dim_ConString = "", SelroTo.DAL.Globals.ConString, SelroTo.DAL.Globals.Dim_ConString)))

        Dim strCount As String = ""
        ' The row limit works as in the unfiltered overload: -1 means no TOP clause.
        If Not (iCount = -1) Then
            strCount = " TOP " + iCount.ToString + " "
        End If

        Try
            cn.Open()
        Catch exSQL As Exception
            LoadAllDimMainFromDb = Nothing
            Exit Function
        End Try
        ' Starting from the always-true "1=1" lets each optional filter be added with a leading
        ' AND, whichever filters are present.
        Dim strWherePredicate As String = "WHERE 1=1"
        ' In VB, comparing a Nothing string with "" is True, so Nothing and empty arguments both
        ' skip their filter. Merida is an exact match against the left-trimmed column, and the
        ' parameter value itself is not trimmed.
        If Not (pMerida = "") Then
            strWherePredicate = strWherePredicate + " AND LTrim(D.DimMerida) = @pMerida"
        End If

        If Not pOnoma = "" Then
            ' Name filters use LIKE, so they act as prefix or wildcard matches rather than exact
            ' matches.
            strWherePredicate = strWherePredicate + " AND D.DimOnoma LIKE @pOnoma"
        End If

        If Not pEponymo = "" Then
            strWherePredicate = strWherePredicate + " AND D.DimEponymo LIKE @pEponymo"
        End If

        If Not pFatherName = "" Then
            strWherePredicate = strWherePredicate + " AND D.DimOnomaFather LIKE @pFatherName"
        End If

        If Not (pStatus = "") Then
            ' pStatus is sent as a string and compared with DimStatusID; if that column is
            ' numeric, a non-numeric value makes the query fail, and the method returns Nothing.
            strWherePredicate = strWherePredicate + " AND D.DimStatusID=@pStatus"
        End If

        ' The WHERE clause is appended after SelectStatement, so that statement must end in a
        ' FROM/JOIN part with no WHERE of its own, and it must give the main table the alias D
        ' used by the filters.
        Dim strSQL As String = "SELECT " & strCount & " " & DimMain.SelectStatement & " " & strWherePredicate
        Dim cm As New SqlCommand(strSQL, cn)
        ' Each parameter is added only under the same condition that appended its placeholder, so
        ' the two sets of checks must stay in step, or the command will have a missing or unused
        ' parameter.
        If Not (pMerida = "") Then cm.Parameters.AddWithValue("@pMerida", pMerida)
        ' "*" in the input becomes the SQL wildcard "%", and a trailing "%" is added. For example,
        ' "Ge*os" becomes "Ge%os%", which matches names starting with "Ge" that contain "os" later
        ' on.
        If Not pOnoma = "" Then cm.Parameters.AddWithValue("@pOnoma", pOnoma.Replace("*", "%") & "%")
        If Not pEponymo = "" Then cm.Parameters.AddWithValue("@pEponymo", pEponymo.Replace("*", "%") & "%")
        If Not pFatherName = "" Then cm.Parameters.AddWithValue("@pFatherName", pFatherName.Replace("*", "%") & "%")
        If Not (pStatus = "") Then cm.Parameters.AddWithValue("@pStatus", pStatus)
        Dim dr As SqlDataReader

        Try
            ' Running the reader inside the Try means a rejected filter value or SQL error ends in
            ' the catch block below.
            dr = cm.ExecuteReader()

            '    '-----CREATE COLLECTION
            Dim col As New DimMain_Collection
            Dim o As DimMain

            Do While dr.Read()

                ' Row mapping from here on repeats the unfiltered overload column for column, so
                ' any column added or renamed must be changed in both.
                o = New DimMain()

                o.DimMainID = Convert.ToInt32(dr("DimMainID"))
                If DBNull.Value Is dr("DateBorn") Then
                    o.DateBorn = Nothing
                Else
                    o.DateBorn = Convert.ToDateTime(dr("DateBorn"))
                End If
                o.DimEponFather = "" & dr("DimEponFather")
                o.DimEponMother = "" & dr("DimEponMother")
                o.DimEponymo = "" & dr("DimEponymo")
                If DBNull.Value Is dr("DimMelos") Then
                    o.DimMelos = Nothing
                Else
                    o.DimMelos = Convert.ToInt32(dr("DimMelos"))
                End If
                o.DimMerida = "" & dr("DimMerida")
                o.DimOnoma = "" & dr("DimOnoma")
                o.DimOnomaFather = "" & dr("DimOnomaFather")
                o.DimOnomaMother = "" & dr("DimOnomaMother")
                o.Adt = "" & dr("Adt")
                o.DDKatoikiaDescr = "" & dr("DDKatoikiaDescr")


                o.DimArMar = "" & dr("DimArMar")
                If DBNull.Value Is dr("DimDDKatoikiaID") Then
                    o.DimDDKatoikiaID = Nothing
                Else
                    o.DimDDKatoikiaID = Convert.ToInt32(dr("DimDDKatoikiaID"))
                End If
                If DBNull.Value Is dr("DimDDMarID") Then
                    o.DimDDMarID = Nothing
                Else
                    o.DimDDMarID = Convert.ToInt32(dr("DimDDMarID"))
                End If
                If DBNull.Value Is dr("DimEtosMar") Then
                    o.DimEtosMar = Nothing
                Else
                    o.DimEtosMar = Convert.ToInt32(dr("DimEtosMar"))
                End If
                o.DimGenosGyn = "" & dr("DimGenosGyn")
                ' The reader column IthagID fills DimIthagID, and ThriskID below fills
                ' DimThriskID, as in the unfiltered overload.
                If DBNull.Value Is dr("IthagID") Then
                    o.DimIthagID = Nothing
                Else
                    o.DimIthagID = Convert.ToInt32(dr("IthagID"))
                End If
                If DBNull.Value Is dr("DimJobID") Then
                    o.DimJobID = Nothing
                Else
                    o.DimJobID = Convert.ToInt32(dr("DimJobID"))
                End If
                If DBNull.Value Is dr("DimOtaKatoikiaID") Then
                    o.DimOtaKatoikiaID = Nothing
                Else
                    o.DimOtaKatoikiaID = Convert.ToInt32(dr("DimOtaKatoikiaID"))
                End If
                If DBNull.Value Is dr("DimOTAMarID") Then
                    o.DimOTAMarID = Nothing
                Else
                    o.DimOTAMarID = Convert.ToInt32(dr("DimOTAMarID"))
                End If
                If DBNull.Value Is dr("DimPerioxhID") Then
                    o.DimPerioxhID = Nothing
                Else
                    o.DimPerioxhID = Convert.ToInt32(dr("DimPerioxhID"))
                End If
                If DBNull.Value Is dr("ThriskID") Then
                    o.DimThriskID = Nothing
                Else
                    o.DimThriskID = Convert.ToInt32(dr("ThriskID"))
                End If
                o.DimStreetName = "" & dr("DimStreetName")
                o.DimStreetNo = "" & dr("DimStreetNo")
                o.DimZipKatoik = "" & dr("DimZipKatoik")

                If DBNull.Value Is dr("EtosBorn") Then
                    o.EtosBorn = Nothing
                Else
                    o.EtosBorn = Convert.ToInt32(dr("EtosBorn"))
                End If
                o.IthagDescr = "" & dr("IthagDescr")
                o.JobDescr = "" & dr("JobDescr")
                o.OtaKatoikiaDescr = "" & dr("OtaKatoikiaDescr")
                o.PerioxhDescr = "" & dr("PerioxhDescr")
                o.ThriskDescr = "" & dr("ThriskDescr")

                If DBNull.Value Is dr("Dim_DDID") Then
                    o.Dim_DDID = Nothing
                Else
                    o.Dim_DDID = Convert.ToInt32(dr("Dim_DDID"))
                End If
                o.Dim_DDDescr = "" & dr("Dim_DDDescr")
                o.Kat_NomosDescr = "" & dr("Kat_NomosDescr")


                o.OtaMarDescr = "" & dr("OtaMarDescr")
                o.DDMarDescr = "" & dr("DDMarDescr")
                o.DimOTAMar_NomosDescr = "" & dr("DimOTAMar_NomosDescr")
                o.DimBathGamMale = "" & dr("DimBathGamMale")
                o.DimBathGamFemale = "" & dr("DimBathGamFemale")
                o.DimGenosMother = "" & dr("DimGenosMother")
                o.ToposBorn = "" & dr("ToposBorn")

                If DBNull.Value Is dr("DimFyloID") Then
                    o.DimFyloID = Nothing
                Else
                    o.DimFyloID = Convert.ToInt32(dr("DimFyloID"))
                End If
                ' The reader column FyloDescr fills DimFyloDescr.
                o.DimFyloDescr = "" & dr("FyloDescr")
                If DBNull.Value Is dr("DimStatusID") Then
                    o.DimStatusID = Nothing
                Else
                    o.DimStatusID = Convert.ToInt32(dr("DimStatusID"))
                End If

                If DBNull.Value Is dr("DimOikogStatID") Then
                    o.DimOikogStatID = Nothing
                Else
                    o.DimOikogStatID = Convert.ToInt32(dr("DimOikogStatID"))
                End If
                ' The reader column StatusDescr fills Status_Descr.
                o.Status_Descr = "" & dr("StatusDescr")

                '----- ADD TO COLLECTION
                col.Add(o)

            Loop
            ' The reader is closed before the command and connection are released, as in the
            ' unfiltered overload.
            dr.Close()

            cm.Dispose()
            cn.Close()
            cn.Dispose()
            '    '-----RETURN COLLECTION
            LoadAllDimMainFromDb = col

        Catch exSQL As Exception
            Console.WriteLine(exSQL.Message)
            ' dr stays Nothing if ExecuteReader threw, hence the check before closing it.
            If dr IsNot Nothing Then dr.Close()
            cm.Dispose()
            cn.Close()
            cn.Dispose()

            ' A failed query returns Nothing, while a query that matched no rows returns an empty
            ' collection.
            LoadAllDimMainFromDb = Nothing
        End Try

    End Function

#End Region
End Class
