' Loads SQL Server rows into SelroTo.Objects types with ADO.NET readers: one spouse-search
' DimMain, one or many Gardetro_EkthCat rows, and one Gardetro_BookEkth. Each method builds its
' SQL from the target type's shared select text plus its own WHERE and ORDER BY, binds caller
' values as parameters, and copies columns into properties. Numeric and date columns map DBNull to
' Nothing, and string columns map it to an empty string. The DimMain loader opens its own
' connection and turns every failure into Nothing. The Gardetro loaders take their connection from
' GetNewConnection, let exceptions propagate and release resources in Finally.
Imports system
Imports System.Data
Imports System.Data.SqlClient
Imports system.text.RegularExpressions
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

    Public Shared Function LoadDimMain_Syzygos_FromDb(ByVal pMerida As String, ByVal pMale As Boolean) As DimMain

        ' Dim_ConString wins when it is not empty; otherwise ConString is used.
        Dim Con As New SqlConnection(IIf(Dim_ConString = "", ConString, Dim_ConString))
        ' A failed Open is swallowed and reported as Nothing, the same result a failed query gives
        ' below, so callers cannot tell the two apart.
        Try
            Con.Open()
        Catch ex As Exception
            Return Nothing
        End Try

        Dim sWhere As String = ""

        ' An empty pMerida adds no filter, so every DimMerida qualifies. When given, only the
        ' stored column is left-trimmed, so a value stored as "  12" matches a pMerida of "12",
        ' while pMerida itself is compared exactly as passed.
        If pMerida <> "" Then
            sWhere += " AND LTrim(D.DimMerida) = @DimMerida"
        End If

        Dim sSQL As String


        ' pMale selects DimSxeshID 1, otherwise 2. Together the two OR branches admit any
        ' DimStatusID other than 4, and a NULL status fails both comparisons and is left out. TOP
        ' 1 with ORDER BY AaSyzygou DESC keeps only the highest AaSyzygou, so among rows with 3
        ' and 7 the row with 7 is returned.
        If pMale = True Then
            sSQL = "SELECT TOP 1 " & DimMain.SelectStatement _
                   & " where ((D.DimSxeshID = 1 AND D.DimStatusID in (1, 3)) or (D.DimSxeshID = 1 AND D.DimStatusID <> 4)) " & sWhere & " order by D.AaSyzygou DESC"
        Else
            sSQL = "SELECT TOP 1 " & DimMain.SelectStatement _
                   & " where ((D.DimSxeshID = 2 AND D.DimStatusID in (1, 3)) or (D.DimSxeshID = 2 AND D.DimStatusID <> 4)) " & sWhere & " order by D.AaSyzygou DESC"
        End If

        Dim Cmd As New SqlCommand(sSQL, Con)
        ' This must test the same condition that put @DimMerida into the SQL; if the two checks
        ' drift apart, the command fails on a parameter that is declared but not supplied.
        If pMerida <> "" Then
            Cmd.Parameters.AddWithValue("@DimMerida", pMerida)
        End If

        ' Dim_ starts as an empty DimMain, so a search that matches nothing returns this blank
        ' object rather than Nothing.
        Dim Dim_ As New DimMain
        Try

            Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader()

            ' With TOP 1 the loop body runs at most once; without it, only the last row would
            ' survive, since Dim_ is replaced on each pass.
            While Reader.Read()
                Dim_ = New DimMain
                Dim_.DimMainID = Convert.ToInt32(Reader("DimMainID"))

                ' Each nullable column follows one pattern: DBNull becomes Nothing, otherwise
                ' Convert parses the value. String columns use "" & value, which turns DBNull into
                ' an empty string instead of throwing.
                If Reader("DateBorn") Is DBNull.Value Then
                    Dim_.DateBorn = Nothing
                Else
                    Dim_.DateBorn = Convert.ToDateTime(Reader("DateBorn"))
                End If

                Dim_.DimEponFather = "" & Reader("DimEponFather")
                Dim_.DimEponMother = "" & Reader("DimEponMother")
                Dim_.DimEponymo = "" & Reader("DimEponymo")

                If Reader("DimMelos") Is DBNull.Value Then
                    Dim_.DimMelos = Nothing
                Else
                    Dim_.DimMelos = Convert.ToInt32(Reader("DimMelos"))
                End If

                Dim_.DimMerida = "" & Reader("DimMerida")
                Dim_.DimOnoma = "" & Reader("DimOnoma")
                Dim_.DimOnomaFather = "" & Reader("DimOnomaFather")
                Dim_.DimOnomaMother = "" & Reader("DimOnomaMother")
                Dim_.Adt = "" & Reader("Adt")

                Dim_.DDKatoikiaDescr = "" & Reader("DDKatoikiaDescr")
                Dim_.DimArMar = "" & Reader("DimArMar")

                If Reader("DimDDKatoikiaID") Is DBNull.Value Then
                    Dim_.DimDDKatoikiaID = Nothing
                Else
                    Dim_.DimDDKatoikiaID = Convert.ToInt32(Reader("DimDDKatoikiaID"))
                End If

                If Reader("DimDDMarID") Is DBNull.Value Then
                    Dim_.DimDDMarID = Nothing
                Else
                    Dim_.DimDDMarID = Convert.ToInt32(Reader("DimDDMarID"))
                End If

                If Reader("DimEtosMar") Is DBNull.Value Then
                    Dim_.DimEtosMar = Nothing
                Else
                    Dim_.DimEtosMar = Convert.ToInt32(Reader("DimEtosMar"))
                End If

                Dim_.DimGenosGyn = "" & Reader("DimGenosGyn")

                ' Several properties read columns under other names: DimIthagID from IthagID,
                ' DimThriskID from ThriskID, DimFyloDescr from FyloDescr and Status_Descr from
                ' StatusDescr. These names must match the columns produced by
                ' DimMain.SelectStatement, or the reader throws when the column is missing.
                If Reader("IthagID") Is DBNull.Value Then
                    Dim_.DimIthagID = Nothing
                Else
                    Dim_.DimIthagID = Convert.ToInt32(Reader("IthagID"))
                End If

                If Reader("DimJobID") Is DBNull.Value Then
                    Dim_.DimJobID = Nothing
                Else
                    Dim_.DimJobID = Convert.ToInt32(Reader("DimJobID"))
                End If

                If Reader("DimOtaKatoikiaID") Is DBNull.Value Then
                    Dim_.DimOtaKatoikiaID = Nothing
                Else
                    Dim_.DimOtaKatoikiaID = Convert.ToInt32(Reader("DimOtaKatoikiaID"))
                End If

                If Reader("DimOTAMarID") Is DBNull.Value Then
                    Dim_.DimOTAMarID = Nothing
                Else
                    Dim_.DimOTAMarID = Convert.ToInt32(Reader("DimOTAMarID"))
                End If

                If Reader("DimPerioxhID") Is DBNull.Value Then
                    Dim_.DimPerioxhID = Nothing
                Else
                    Dim_.DimPerioxhID = Convert.ToInt32(Reader("DimPerioxhID"))
                End If

                If Reader("ThriskID") Is DBNull.Value Then
                    Dim_.DimThriskID = Nothing
                Else
                    Dim_.DimThriskID = Convert.ToInt32(Reader("ThriskID"))
                End If

                Dim_.DimStreetName = "" & Reader("DimStreetName")
                Dim_.DimStreetNo = "" & Reader("DimStreetNo")
                Dim_.DimZipKatoik = "" & Reader("DimZipKatoik")

                If Reader("EtosBorn") Is DBNull.Value Then
                    Dim_.EtosBorn = Nothing
                Else
                    Dim_.EtosBorn = Convert.ToInt32(Reader("EtosBorn"))
                End If

                Dim_.IthagDescr = "" & Reader("IthagDescr")
                Dim_.JobDescr = "" & Reader("JobDescr")
                Dim_.OtaKatoikiaDescr = "" & Reader("OtaKatoikiaDescr")
                Dim_.PerioxhDescr = "" & Reader("PerioxhDescr")
                Dim_.ThriskDescr = "" & Reader("ThriskDescr")

                If Reader("Dim_DDID") Is DBNull.Value Then
                    Dim_.Dim_DDID = Nothing
                Else
                    Dim_.Dim_DDID = Convert.ToInt32(Reader("Dim_DDID"))
                End If

                Dim_.Dim_DDDescr = "" & Reader("Dim_DDDescr")
                Dim_.Kat_NomosDescr = "" & Reader("Kat_NomosDescr")
                Dim_.OtaMarDescr = "" & Reader("OtaMarDescr")
                Dim_.DDMarDescr = "" & Reader("DDMarDescr")
                Dim_.DimOTAMar_NomosDescr = "" & Reader("DimOTAMar_NomosDescr")

                Dim_.DimBathGamMale = "" & Reader("DimBathGamMale")
                Dim_.DimBathGamFemale = "" & Reader("DimBathGamFemale")
                Dim_.DimGenosMother = "" & Reader("DimGenosMother")
                Dim_.ToposBorn = "" & Reader("ToposBorn")

                If Reader("DimFyloID") Is DBNull.Value Then
                    Dim_.DimFyloID = Nothing
                Else
                    Dim_.DimFyloID = Convert.ToInt32(Reader("DimFyloID"))
                End If
                Dim_.DimFyloDescr = "" & Reader("FyloDescr")
                If Reader("DimStatusID") Is DBNull.Value Then
                    Dim_.DimStatusID = Nothing
                Else
                    Dim_.DimStatusID = Convert.ToInt32(Reader("DimStatusID"))
                End If

                If Reader("DimOikogStatID") Is DBNull.Value Then
                    Dim_.DimOikogStatID = Nothing
                Else
                    Dim_.DimOikogStatID = Convert.ToInt32(Reader("DimOikogStatID"))
                End If

                Dim_.Status_Descr = "" & Reader("StatusDescr")


            End While


            ' On success the reader, command and connection are released here, after the row has
            ' been copied.
            Reader.Close()
            Cmd.Dispose()
            Con.Close()
            Con.Dispose()

            Return Dim_

        Catch ex As Exception
            ' Any error while executing, reading or converting a column is written to the console
            ' and returned as Nothing.
            Console.WriteLine(ex.Message)
            Cmd.Dispose()
            Con.Dispose()
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Exceptions are not caught here and reach the caller. A missing ID returns a blank
    ''' Gardetro_EkthCat, not Nothing.
    ''' </summary>
    Public Shared Function LoadGardetro_EkthCatFromDb(ByVal EkthCat_ID As Long) As Gardetro_EkthCat

        ' ExecuteReader needs an open connection and this method never calls Open, so it relies on
        ' GetNewConnection handing one back already opened.
        Dim Con As SqlConnection = GetNewConnection()
        Dim sSQL As String = "SELECT " & Gardetro_EkthCat.Select_Statement & " WHERE EkthCat_ID=@EkthCat_ID"

        Dim Cmd As New SqlCommand(sSQL, Con)
        ' The Long ID is bound as a Decimal parameter. The value read back goes through
        ' Convert.ToInt32, which throws OverflowException for IDs outside the Int32 range.
        Dim IDParameter As New SqlParameter("@EkthCat_ID", SqlDbType.Decimal)
        IDParameter.Value = EkthCat_ID
        Cmd.Parameters.Add(IDParameter)

        Try
        Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader()
        Dim Gardetro_EkthCat_ As New Gardetro_EkthCat
        ' Only the first returned row is read. With no match the object keeps its default property
        ' values.
        If Reader.Read Then
            Gardetro_EkthCat_.EkthCat_ID = Convert.ToInt32(Reader("EkthCat_ID"))
            Gardetro_EkthCat_.EkthCat_Descr = "" & Reader("EkthCat_Descr")
            Gardetro_EkthCat_.EkthCat_Template = "" & Reader("EkthCat_Template")
        End If

        Reader.Close()
        Cmd.Dispose()
        Con.Close()
        Con.Dispose()

        Return Gardetro_EkthCat_
        Finally
            ' Finally runs on both paths, so the command and connection are released even when
            ' ExecuteReader or a conversion throws. On success it disposes them a second time.
            Cmd.Dispose()
            Con.Dispose()
        End Try

    End Function

    Public Shared Function LoadAllGardetro_EkthCatFromDb(ByVal iCount As Integer) As Gardetro_EkthCatCollection

        Dim Con As SqlConnection = GetNewConnection()

        Dim sTopRecs As String = ""
        ' -1 means no limit. For iCount = 10 the command begins "SELECT  TOP 10  ". An iCount of 0
        ' yields an empty collection, and any other negative value yields a TOP clause that SQL
        ' Server rejects, with the exception reaching the caller.
        If iCount <> -1 Then
            sTopRecs = " TOP " & iCount & " "
        End If

        ' There is no WHERE clause, so every row is eligible, sorted by EkthCat_Descr before TOP
        ' cuts the list.
        Dim Cmd As New SqlCommand("SELECT " & sTopRecs & " " & Gardetro_EkthCat.Select_Statement & " ORDER BY EkthCat_Descr", Con)

        Try
        Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader()

        Dim ObjColl As New Gardetro_EkthCatCollection()
        ' Each row becomes a new Gardetro_EkthCat added in reader order. An empty result returns
        ' an empty collection, never Nothing.
        While Reader.Read()
            Dim _Gardetro_EkthCat As New Gardetro_EkthCat

            _Gardetro_EkthCat.EkthCat_ID = Convert.ToInt32(Reader("EkthCat_ID"))
            _Gardetro_EkthCat.EkthCat_Descr = "" & Reader("EkthCat_Descr")
            _Gardetro_EkthCat.EkthCat_Template = "" & Reader("EkthCat_Template")

            ObjColl.Add(_Gardetro_EkthCat)
        End While


        Reader.Close()
        Cmd.Dispose()
        Con.Close()
        Con.Dispose()

        Return ObjColl
        Finally
            ' Finally releases the command and connection if reading or converting throws. On
            ' success they were already disposed just above.
            Cmd.Dispose()
            Con.Dispose()
        End Try

    End Function

    Public Shared Function LoadAllGardetro_EkthCatFromDb(ByVal pEkthCat_ID As String, ByVal pEkthCat_Descr As String, ByVal iCount As Integer) As Gardetro_EkthCatCollection

        Dim Con As SqlConnection = GetNewConnection()

        Dim sTopRecs As String = ""
        ' The same limit rule applies here: -1 means unlimited, otherwise TOP n is applied after
        ' the filters and the ordering.
        If iCount <> -1 Then
            sTopRecs = " TOP " & iCount & " "
        End If


        ' "WHERE 1=1" is always true, so each optional filter can be appended with a leading AND
        ' whichever of them is present. When both inputs are empty, all rows match.
        Dim strWhere As String = "WHERE 1=1"
        If pEkthCat_ID <> "" Then
            strWhere += " AND EkthCat_ID=@EkthCat_ID"
        End If

        If pEkthCat_Descr <> "" Then
            strWhere += " AND EkthCat_Descr LIKE @EkthCat_Descr"
        End If

        Dim Cmd As New SqlCommand("SELECT " & sTopRecs & " " & Gardetro_EkthCat.Select_Statement & " " & strWhere & " ORDER BY EkthCat_Descr", Con)
        ' The ID is bound as a string parameter, so the comparison with EkthCat_ID depends on SQL
        ' Server's type conversion. Parameters are added under the same conditions that appended
        ' their clauses.
        If pEkthCat_ID <> "" Then
            Cmd.Parameters.AddWithValue("@EkthCat_ID", pEkthCat_ID)
        End If
        If pEkthCat_Descr <> "" Then
            ' Asterisks become LIKE wildcards and a trailing % is appended, which makes this a
            ' prefix search. For example, "ab*c" becomes "ab%c%" and matches both "abXc" and
            ' "abXcYZ". A % or _ typed by the caller keeps its LIKE meaning.
            Cmd.Parameters.AddWithValue("@EkthCat_Descr", pEkthCat_Descr.Replace("*", "%") & "%")
        End If

        Try
        Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader()

        Dim ObjColl As New Gardetro_EkthCatCollection()
        ' Rows become Gardetro_EkthCat objects in reader order. No matches give an empty
        ' collection.
        While Reader.Read()
            Dim _Gardetro_EkthCat As New Gardetro_EkthCat

            _Gardetro_EkthCat.EkthCat_ID = Convert.ToInt32(Reader("EkthCat_ID"))
            _Gardetro_EkthCat.EkthCat_Descr = "" & Reader("EkthCat_Descr")
            _Gardetro_EkthCat.EkthCat_Template = "" & Reader("EkthCat_Template")

            ObjColl.Add(_Gardetro_EkthCat)
        End While


        Reader.Close()
        Cmd.Dispose()
        Con.Close()
        Con.Dispose()

        Return ObjColl
        Finally
            ' Finally disposes the command and connection whether the query succeeds or throws.
            Cmd.Dispose()
            Con.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' A missing ID returns a blank Gardetro_BookEkth, and exceptions reach the caller. The same
    ''' open-connection requirement applies as for LoadGardetro_EkthCatFromDb.
    ''' </summary>
    Public Shared Function LoadGardetro_BookEkthFromDb(ByVal Gardetro_EkthID As Long) As Gardetro_BookEkth

        Dim Con As SqlConnection = GetNewConnection()
        Dim sSQL As String = "SELECT " & Gardetro_BookEkth.Select_Statement & " WHERE Gardetro_EkthID=@Gardetro_EkthID"

        Dim Cmd As New SqlCommand(sSQL, Con)
        ' As in LoadGardetro_EkthCatFromDb, the Long ID is bound as Decimal and read back through
        ' Convert.ToInt32.
        Dim IDParameter As New SqlParameter("@Gardetro_EkthID", SqlDbType.Decimal)
        IDParameter.Value = Gardetro_EkthID
        Cmd.Parameters.Add(IDParameter)

        Try
        Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader()
        Dim _Gardetro_BookEkth As New Gardetro_BookEkth
        ' Only the first matching row is copied into the object.
        If Reader.Read Then

            _Gardetro_BookEkth.Gardetro_EkthID = Convert.ToInt32(Reader("Gardetro_EkthID"))
            ' EkthCat_Descr, EkthCat_Template and JobDescr are descriptive columns supplied by
            ' Gardetro_BookEkth.Select_Statement together with the record's own Gardetro_Ekth
            ' columns.
            _Gardetro_BookEkth.EkthCat_Descr = "" & Reader("EkthCat_Descr")
            _Gardetro_BookEkth.EkthCat_Template = "" & Reader("EkthCat_Template")
            _Gardetro_BookEkth.JobDescr = "" & Reader("JobDescr")

            If Reader("Gardetro_EkthEtos") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthEtos = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthEtos = Convert.ToInt32(Reader("Gardetro_EkthEtos"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthTomos = "" & Reader("Gardetro_EkthTomos")

            If Reader("Gardetro_EkthArTomos") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthArTomos = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthArTomos = Convert.ToInt32(Reader("Gardetro_EkthArTomos"))
            End If
            If Reader("ID_OTADD_ID") Is DBNull.Value Then
                _Gardetro_BookEkth.ID_OTADD_ID = Nothing
            Else
                _Gardetro_BookEkth.ID_OTADD_ID = Convert.ToInt32(Reader("ID_OTADD_ID"))
            End If


            ' Gardetro_EkthDate, Gardetro_EkthDilDate and Gardetro_EkthDilTime are all read as
            ' DateTime, with DBNull mapped to Nothing.
            If Reader("Gardetro_EkthDate") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDate = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDate = Convert.ToDateTime(Reader("Gardetro_EkthDate"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthDescr = "" & Reader("Gardetro_EkthDescr")

            If Reader("Gardetro_EkthDilDate") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilDate = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilDate = Convert.ToDateTime(Reader("Gardetro_EkthDilDate"))
            End If

            If Reader("Gardetro_EkthDilEtos") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilEtos = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilEtos = Convert.ToInt32(Reader("Gardetro_EkthDilEtos"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthDilNumber = "" & Reader("Gardetro_EkthDilNumber")
            _Gardetro_BookEkth.Gardetro_EkthDilousAddress = "" & Reader("Gardetro_EkthDilousAddress")
            _Gardetro_BookEkth.Gardetro_EkthDilousADT = "" & Reader("Gardetro_EkthDilousADT")

            If Reader("Gardetro_EkthDilousAge") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilousAge = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilousAge = Convert.ToInt32(Reader("Gardetro_EkthDilousAge"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthDilousArxiADT = "" & Reader("Gardetro_EkthDilousArxiADT")

            ' Some property names differ from their column names: Gardetro_EkthDilousDD_Descr is
            ' filled from DDDescr, and Gardetro_EkthDilousOTA_Descr from OTADescr. A rename on
            ' either side must change both.
            _Gardetro_BookEkth.Gardetro_EkthDilousDD_Descr = "" & Reader("DDDescr")
            _Gardetro_BookEkth.OTA_DDDescr = "" & Reader("OTA_DDDescr")

            If Reader("Gardetro_EkthDilousDDID") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilousDDID = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilousDDID = Convert.ToInt32(Reader("Gardetro_EkthDilousDDID"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthDilousEpon = "" & Reader("Gardetro_EkthDilousEpon")
            _Gardetro_BookEkth.Gardetro_EkthDilousFylo = "" & Reader("Gardetro_EkthDilousFylo")

            If Reader("Gardetro_EkthDilousJobID") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilousJobID = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilousJobID = Convert.ToInt32(Reader("Gardetro_EkthDilousJobID"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthDilousOnoma = "" & Reader("Gardetro_EkthDilousOnoma")
            _Gardetro_BookEkth.Gardetro_EkthDilousOTA_Descr = "" & Reader("OTADescr")
            _Gardetro_BookEkth.Gardetro_EkthDilousOta_Pre = "" & Reader("Gardetro_EkthDilousOta_Pre")


            If Reader("Gardetro_EkthDilousOTAID") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilousOTAID = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilousOTAID = Convert.ToInt32(Reader("Gardetro_EkthDilousOTAID"))
            End If

            If Reader("Gardetro_EkthDilTime") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthDilTime = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthDilTime = Convert.ToDateTime(Reader("Gardetro_EkthDilTime"))
            End If

            _Gardetro_BookEkth.Gardetro_EkthEgegram_F = "" & Reader("Gardetro_EkthEgegram_F")
            _Gardetro_BookEkth.Gardetro_EkthEgegram_L = "" & Reader("Gardetro_EkthEgegram_L")

            If Reader("Gardetro_EkthEtos") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthEtos = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthEtos = Convert.ToInt32(Reader("Gardetro_EkthEtos"))
            End If

            If Reader("Gardetro_EkthKatigID") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_EkthKatigID = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_EkthKatigID = Convert.ToInt32(Reader("Gardetro_EkthKatigID"))
            End If


            _Gardetro_BookEkth.Gardetro_EkthSxolia = "" & Reader("Gardetro_EkthSxolia")

            ' Gardetro_LixiarxosID and LixiarxosName are read separately, so the name comes
            ' straight from its own column and is not looked up from the ID here.
            If Reader("Gardetro_LixiarxosID") Is DBNull.Value Then
                _Gardetro_BookEkth.Gardetro_LixiarxosID = Nothing
            Else
                _Gardetro_BookEkth.Gardetro_LixiarxosID = Convert.ToInt32(Reader("Gardetro_LixiarxosID"))
            End If

            _Gardetro_BookEkth.LixiarxosName = "" & Reader("LixiarxosName")

        End If

        ' On success resources are released here before the object is returned. The Finally block
        ' below covers the exception path.
        Reader.Close()
        Cmd.Dispose()
        Con.Close()
        Con.Dispose()

        Return _Gardetro_BookEkth
        Finally
            ' Finally disposes the command and connection whether the query succeeds or throws.
            Cmd.Dispose()
            Con.Dispose()
        End Try

    End Function

End Class
