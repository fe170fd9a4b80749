Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

#Region "Gardetro_Death"

    ''' <summary>
    ''' Searches the Gardetro_Death records by building one SQL SELECT from whichever filter
    ''' arguments are non-empty, then turns every returned row into a Gardetro_Death object in a
    ''' Gardetro_DeathCollection. Each non-empty argument appends an " AND" condition to a WHERE
    ''' clause, and most also add a matching SqlParameter to oParams. Text fields become prefix LIKE
    ''' matches with * as a wildcard, and identifier fields become equality tests. Date and time
    ''' ranges are written into the SQL as formatted literals. The finished clause follows
    ''' Gardetro_Death.SelectStatement, is optionally capped by TOP iCount, runs on a fresh
    ''' connection, and the reader, command and connection are released in a Finally block.
    ''' </summary>
    Public Shared Function LoadAllGardetro_DeathFromDb(ByVal pDeathID As String, _
    ByVal pID_Etos As String, ByVal pID_Tomos As String, _
    ByVal pID_ArTomos As String, ByVal pID_OTADD_ID As String, _
    ByVal pLixiarxeioAddress As String, ByVal pLixiarxosID As String, _
    ByVal pDilD_Date_From As String, ByVal pDilD_Date_To As String, ByVal pDilD_Time As String, _
    ByVal pD_ArProtokGardetro As String, _
    ByVal pDilD_LName As String, ByVal pDilD_FName As String, _
    ByVal pDilD_EpagID As String, ByVal pDilD_Age As String, _
    ByVal pDilD_Sex As String, _
    ByVal pDilD_ADT As String, ByVal pDilD_ADT_Ekdosi As String, _
    ByVal pDilD_ADT_Date As String, _
    ByVal pDilD_AddrRoad As String, ByVal pDilD_AddrNo As String, _
    ByVal pDilD_AddrCity As String, ByVal pDilD_AddrNomos As String, ByVal pDilD_AddrCountry As String, _
    ByVal pDead_Lname As String, ByVal pDead_Fname As String, _
    ByVal pDead_Sex As String, ByVal pDead_Genos As String, _
    ByVal pDead_EpagID As String, _
    ByVal pDead_MarStatus As String, _
    ByVal pDead_BirthDate As String, ByVal pDead_BirthYear As String, _
    ByVal pDead_BirthPlace As String, _
    ByVal pDead_ThriskID As String, ByVal pDead_YpikID As String, _
    ByVal pDead_AddrRoad As String, ByVal pDead_AddrNo As String, _
    ByVal pDead_AddrCity As String, ByVal pDead_AddrNomos As String, _
    ByVal pDead_AddrCountry As String, _
    ByVal pDead_Dim_OTA_Pre As String, ByVal pDead_Dim_OtaID As String, _
    ByVal pDead_Dim_DDID As String, ByVal pDead_Dim_No As String, _
    ByVal pDead_Mar_OTA_Pre As String, ByVal pDead_Mar_OtaID As String, _
    ByVal pDead_Mar_DDID As String, ByVal pDead_Mar_No As String, _
    ByVal pDFA_FName As String, ByVal pDFA_LName As String, _
    ByVal pDMA_FName As String, ByVal pDMA_LNAme As String, _
    ByVal pDSyz_FName As String, ByVal pDSyz_LName As String, ByVal pDSyz_Genos As String, _
    ByVal pDeath_Place As String, ByVal pDeath_PlaceSpec As String, _
    ByVal pDeath_Date_From As String, ByVal pDeath_Date_To As String, ByVal pDeath_Time As String, _
    ByVal pDeath_Cause As String, _
    ByVal pDD_Name As String, ByVal pDD_Location As String, ByVal pDD_CertDate As String, _
    ByVal pDeath_Comments As String, _
    ByVal pDilD_Grafeio As String, _
    ByVal pStat_Death_OtaID As String, _
    ByVal iCount As Integer) As Gardetro_DeathCollection

        ' ExecuteReader below runs with no Open call in this method, so the connection handed back
        ' here must already be open for the query to work.
        Dim oMyConnection As SqlConnection = GetNewConnection()
        Dim oMyCommand As SqlCommand

        Dim oGardetro_DeathCol As Gardetro_DeathCollection
        Dim oMyDatareader As SqlDataReader
        Dim oGardetro_Death As Gardetro_Death

        ' Holds either an empty string or a " TOP n " fragment, which is placed right after
        ' SELECT.
        Dim lTopCount As String
        Dim sqlWhereClause As String
        ' Collects one parameter for each parameterized filter, in the order the filters are
        ' tested, and DateFilterSql receives the same list. The list is copied onto the command
        ' once, after the WHERE clause is complete.
        Dim oParams As New List(Of SqlParameter)

        lTopCount = ""
        ' Starting with the always-true 1=1 lets every filter append " AND ..." in the same way,
        ' with no check for whether it is the first condition. With no filters at all, the clause
        ' stays "WHERE 1=1" and every row that SelectStatement yields comes back.
        sqlWhereClause = "WHERE 1=1"

        ' Only -1 means no limit. For iCount = 25 the fragment is " TOP 25 ", so the query starts
        ' "SELECT  TOP 25  " followed by the select list. iCount = 0 gives TOP 0, which returns no
        ' rows and an empty collection.
        If (iCount <> -1) Then
            lTopCount = " TOP " & iCount & " "
        End If


        ' Every filter is skipped when its argument is "", and in Visual Basic a Nothing argument
        ' also compares equal to "", so it is skipped too. Equality filters like this one pass the
        ' raw string as the parameter value and leave any type conversion to SQL Server.
        If pDeathID <> "" Then
            sqlWhereClause &= " AND DeathID=@DeathID"
            oParams.Add(New SqlParameter("@DeathID", pDeathID))
        End If

        If pID_Etos <> "" Then
            sqlWhereClause &= " AND ID_Etos=@ID_Etos"
            oParams.Add(New SqlParameter("@ID_Etos", pID_Etos))
        End If
        If pID_Tomos <> "" Then
            sqlWhereClause &= " AND ID_Tomos=@ID_Tomos"
            oParams.Add(New SqlParameter("@ID_Tomos", pID_Tomos))
        End If
        If pID_ArTomos <> "" Then
            sqlWhereClause &= " AND ID_ArTomos=@ID_ArTomos"
            oParams.Add(New SqlParameter("@ID_ArTomos", pID_ArTomos))
        End If
        If pID_OTADD_ID <> "" Then
            sqlWhereClause &= " AND ID_OTADD_ID=@ID_OTADD_ID"
            oParams.Add(New SqlParameter("@ID_OTADD_ID", pID_OTADD_ID))
        End If

        ' This condition and the LixiarxosID one qualify the column with the T1 alias, so the FROM
        ' part of Gardetro_Death.SelectStatement has to provide a source named T1.
        If pLixiarxeioAddress <> "" Then
            sqlWhereClause &= " AND T1.LixiarxeioAddress LIKE @LixiarxeioAddress + '%'"
            ' Text filters are prefix searches: each * the caller types becomes the SQL %
            ' wildcard, and the query adds one more % at the end. For input "Ab*c" the parameter
            ' is "Ab%c" and the test is LIKE 'Ab%c' + '%', which matches values that start with
            ' "Ab" and contain a later "c". A % or _ typed by the caller already acts as a LIKE
            ' wildcard.
            oParams.Add(New SqlParameter("@LixiarxeioAddress", pLixiarxeioAddress.Replace("*", "%")))
        End If
        If pLixiarxosID <> "" Then
            sqlWhereClause &= " AND T1.LixiarxosID=@LixiarxosID"
            oParams.Add(New SqlParameter("@LixiarxosID", pLixiarxosID))
        End If

        ' Range bounds are not parameterized: they are parsed and written into the SQL text as
        ' quoted literals, and either bound may be given alone for an open-ended range.
        If pDilD_Date_From <> "" Then
            Try
                ' Convert.ToDateTime parses with the current culture, so an input like
                ' "03/04/2020" can mean March or April depending on the machine, and the result is
                ' reformatted as yyyy-MM-dd. If parsing throws, the exception happens before the
                ' assignment, so the clause stays unchanged, this bound is not applied, and the
                ' rest of the search still runs.
                sqlWhereClause &= " AND DilD_Date >='" & Convert.ToDateTime(pDilD_Date_From).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception
            End Try
        End If
        If pDilD_Date_To <> "" Then
            Try
                sqlWhereClause &= " AND DilD_Date <='" & Convert.ToDateTime(pDilD_Date_To).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception
            End Try
        End If

        ' Matches the time to the exact second: convert style 8 renders the stored value as
        ' hh:mi:ss in 24-hour form, and the input is formatted the same way. An input of "14:05"
        ' parses to 14:05:00 and gives the condition ... = '14:05:00'; the date part of the parsed
        ' value is dropped by the format.
        If pDilD_Time <> "" Then
            Try
                sqlWhereClause &= " AND convert(varchar(8), DilD_Time, 8) ='" & Convert.ToDateTime(pDilD_Time).ToString("HH:mm:ss") & "'"
            Catch ex As Exception
            End Try
        End If

        If pD_ArProtokGardetro <> "" Then
            sqlWhereClause &= " AND D_ArProtokGardetro LIKE @D_ArProtokGardetro + '%'"
            oParams.Add(New SqlParameter("@D_ArProtokGardetro", pD_ArProtokGardetro.Replace("*", "%")))
        End If

        If pDilD_LName <> "" Then
            sqlWhereClause &= " AND DilD_LName LIKE @DilD_LName + '%'"
            oParams.Add(New SqlParameter("@DilD_LName", pDilD_LName.Replace("*", "%")))
        End If
        If pDilD_FName <> "" Then
            sqlWhereClause &= " AND DilD_FName LIKE @DilD_FName + '%'"
            oParams.Add(New SqlParameter("@DilD_FName", pDilD_FName.Replace("*", "%")))
        End If

        ' Like the other codes and IDs, this one is matched exactly and gets no * replacement, so
        ' a * here is compared literally.
        If pDilD_EpagID <> "" Then
            sqlWhereClause &= " AND DilD_EpagID=@DilD_EpagID"
            oParams.Add(New SqlParameter("@DilD_EpagID", pDilD_EpagID))
        End If
        If pDilD_Age <> "" Then
            sqlWhereClause &= " AND DilD_Age=@DilD_Age"
            oParams.Add(New SqlParameter("@DilD_Age", pDilD_Age))
        End If

        ' Even short coded fields like this one use the prefix LIKE, so an input also matches
        ' longer stored values that begin with it.
        If pDilD_Sex <> "" Then
            sqlWhereClause &= " AND DilD_Sex LIKE @DilD_Sex + '%'"
            oParams.Add(New SqlParameter("@DilD_Sex", pDilD_Sex.Replace("*", "%")))
        End If

        If pDilD_ADT <> "" Then
            sqlWhereClause &= " AND DilD_ADT LIKE @DilD_ADT + '%'"
            oParams.Add(New SqlParameter("@DilD_ADT", pDilD_ADT.Replace("*", "%")))
        End If
        If pDilD_ADT_Ekdosi <> "" Then
            sqlWhereClause &= " AND DilD_ADT_Ekdosi LIKE @DilD_ADT_Ekdosi + '%'"
            oParams.Add(New SqlParameter("@DilD_ADT_Ekdosi", pDilD_ADT_Ekdosi.Replace("*", "%")))
        End If

        ' Unlike the From/To ranges, single-date fields are delegated to DateFilterSql, which gets
        ' the raw text and the shared parameter list. Its result goes directly after the column
        ' name, so it has to supply the comparison itself. If it throws, this condition is left
        ' out and the search still runs.
        If pDilD_ADT_Date <> "" Then
            Try
                sqlWhereClause &= " AND DilD_ADT_Date " & DateFilterSql(pDilD_ADT_Date, oParams)
            Catch ex As Exception
            End Try
        End If

        If pDilD_AddrRoad <> "" Then
            sqlWhereClause &= " AND DilD_AddrRoad LIKE @DilD_AddrRoad + '%'"
            oParams.Add(New SqlParameter("@DilD_AddrRoad", pDilD_AddrRoad.Replace("*", "%")))
        End If
        If pDilD_AddrNo <> "" Then
            sqlWhereClause &= " AND DilD_AddrNo LIKE @DilD_AddrNo + '%'"
            oParams.Add(New SqlParameter("@DilD_AddrNo", pDilD_AddrNo.Replace("*", "%")))
        End If
        If pDilD_AddrCity <> "" Then
            sqlWhereClause &= " AND DilD_AddrCity LIKE @DilD_AddrCity + '%'"
            oParams.Add(New SqlParameter("@DilD_AddrCity", pDilD_AddrCity.Replace("*", "%")))
        End If
        If pDilD_AddrNomos <> "" Then
            sqlWhereClause &= " AND DilD_AddrNomos LIKE @DilD_AddrNomos + '%'"
            oParams.Add(New SqlParameter("@DilD_AddrNomos", pDilD_AddrNomos.Replace("*", "%")))
        End If
        If pDilD_AddrCountry <> "" Then
            sqlWhereClause &= " AND DilD_AddrCountry LIKE @DilD_AddrCountry + '%'"
            oParams.Add(New SqlParameter("@DilD_AddrCountry", pDilD_AddrCountry.Replace("*", "%")))
        End If

        If pDead_Lname <> "" Then
            sqlWhereClause &= " AND Dead_Lname LIKE @Dead_Lname + '%'"
            oParams.Add(New SqlParameter("@Dead_Lname", pDead_Lname.Replace("*", "%")))
        End If
        If pDead_Fname <> "" Then
            sqlWhereClause &= " AND Dead_Fname LIKE @Dead_Fname + '%'"
            oParams.Add(New SqlParameter("@Dead_Fname", pDead_Fname.Replace("*", "%")))
        End If

        If pDead_Sex <> "" Then
            sqlWhereClause &= " AND Dead_Sex LIKE @Dead_Sex + '%'"
            oParams.Add(New SqlParameter("@Dead_Sex", pDead_Sex.Replace("*", "%")))
        End If
        If pDead_Genos <> "" Then
            sqlWhereClause &= " AND Dead_Genos LIKE @Dead_Genos + '%'"
            oParams.Add(New SqlParameter("@Dead_Genos", pDead_Genos.Replace("*", "%")))
        End If

        If pDead_EpagID <> "" Then
            sqlWhereClause &= " AND Dead_EpagID=@Dead_EpagID"
            oParams.Add(New SqlParameter("@Dead_EpagID", pDead_EpagID))
        End If

        If pDead_MarStatus <> "" Then
            sqlWhereClause &= " AND Dead_MarStatus LIKE @Dead_MarStatus + '%'"
            oParams.Add(New SqlParameter("@Dead_MarStatus", pDead_MarStatus.Replace("*", "%")))
        End If

        ' The birth date goes through DateFilterSql. Dead_BirthYear below is a separate
        ' exact-match filter, so when both are given, both must hold.
        If pDead_BirthDate <> "" Then
            Try
                sqlWhereClause &= " AND Dead_BirthDate " & DateFilterSql(pDead_BirthDate, oParams)
            Catch ex As Exception
            End Try
        End If
        If pDead_BirthYear <> "" Then
            sqlWhereClause &= " AND Dead_BirthYear=@Dead_BirthYear"
            oParams.Add(New SqlParameter("@Dead_BirthYear", pDead_BirthYear))
        End If
        If pDead_BirthPlace <> "" Then
            sqlWhereClause &= " AND Dead_BirthPlace LIKE @Dead_BirthPlace + '%'"
            oParams.Add(New SqlParameter("@Dead_BirthPlace", pDead_BirthPlace.Replace("*", "%")))
        End If

        If pDead_ThriskID <> "" Then
            sqlWhereClause &= " AND Dead_ThriskID=@Dead_ThriskID"
            oParams.Add(New SqlParameter("@Dead_ThriskID", pDead_ThriskID))
        End If
        If pDead_YpikID <> "" Then
            sqlWhereClause &= " AND Dead_YpikID=@Dead_YpikID"
            oParams.Add(New SqlParameter("@Dead_YpikID", pDead_YpikID))
        End If

        If pDead_AddrRoad <> "" Then
            sqlWhereClause &= " AND Dead_AddrRoad LIKE @Dead_AddrRoad + '%'"
            oParams.Add(New SqlParameter("@Dead_AddrRoad", pDead_AddrRoad.Replace("*", "%")))
        End If
        If pDead_AddrNo <> "" Then
            sqlWhereClause &= " AND Dead_AddrNo LIKE @Dead_AddrNo + '%'"
            oParams.Add(New SqlParameter("@Dead_AddrNo", pDead_AddrNo.Replace("*", "%")))
        End If
        If pDead_AddrCity <> "" Then
            sqlWhereClause &= " AND Dead_AddrCity LIKE @Dead_AddrCity + '%'"
            oParams.Add(New SqlParameter("@Dead_AddrCity", pDead_AddrCity.Replace("*", "%")))
        End If
        If pDead_AddrNomos <> "" Then
            sqlWhereClause &= " AND Dead_AddrNomos LIKE @Dead_AddrNomos + '%'"
            oParams.Add(New SqlParameter("@Dead_AddrNomos", pDead_AddrNomos.Replace("*", "%")))
        End If
        If pDead_AddrCountry <> "" Then
            sqlWhereClause &= " AND Dead_AddrCountry LIKE @Dead_AddrCountry + '%'"
            oParams.Add(New SqlParameter("@Dead_AddrCountry", pDead_AddrCountry.Replace("*", "%")))
        End If

        If pDead_Dim_OTA_Pre <> "" Then
            sqlWhereClause &= " AND Dead_Dim_OTA_Pre LIKE @Dead_Dim_OTA_Pre + '%'"
            oParams.Add(New SqlParameter("@Dead_Dim_OTA_Pre", pDead_Dim_OTA_Pre.Replace("*", "%")))
        End If
        ' Within each of the Dim and Mar groups, OTA_Pre and No are prefix matches, while OtaID
        ' and DDID are exact matches.
        If pDead_Dim_OtaID <> "" Then
            sqlWhereClause &= " AND Dead_Dim_OtaID=@Dead_Dim_OtaID"
            oParams.Add(New SqlParameter("@Dead_Dim_OtaID", pDead_Dim_OtaID))
        End If
        If pDead_Dim_DDID <> "" Then
            sqlWhereClause &= " AND Dead_Dim_DDID=@Dead_Dim_DDID"
            oParams.Add(New SqlParameter("@Dead_Dim_DDID", pDead_Dim_DDID))
        End If
        If pDead_Dim_No <> "" Then
            sqlWhereClause &= " AND Dead_Dim_No LIKE @Dead_Dim_No + '%'"
            oParams.Add(New SqlParameter("@Dead_Dim_No", pDead_Dim_No.Replace("*", "%")))
        End If

        If pDead_Mar_OTA_Pre <> "" Then
            sqlWhereClause &= " AND Dead_Mar_OTA_Pre LIKE @Dead_Mar_OTA_Pre + '%'"
            oParams.Add(New SqlParameter("@Dead_Mar_OTA_Pre", pDead_Mar_OTA_Pre.Replace("*", "%")))
        End If
        If pDead_Mar_OtaID <> "" Then
            sqlWhereClause &= " AND Dead_Mar_OtaID=@Dead_Mar_OtaID"
            oParams.Add(New SqlParameter("@Dead_Mar_OtaID", pDead_Mar_OtaID))
        End If
        If pDead_Mar_DDID <> "" Then
            sqlWhereClause &= " AND Dead_Mar_DDID=@Dead_Mar_DDID"
            oParams.Add(New SqlParameter("@Dead_Mar_DDID", pDead_Mar_DDID))
        End If
        If pDead_Mar_No <> "" Then
            sqlWhereClause &= " AND Dead_Mar_No LIKE @Dead_Mar_No + '%'"
            oParams.Add(New SqlParameter("@Dead_Mar_No", pDead_Mar_No.Replace("*", "%")))
        End If

        ' Parent and spouse names all use the same prefix LIKE, and each name part is filtered on
        ' its own.
        If pDFA_FName <> "" Then
            sqlWhereClause &= " AND DFA_FName LIKE @DFA_FName + '%'"
            oParams.Add(New SqlParameter("@DFA_FName", pDFA_FName.Replace("*", "%")))
        End If
        If pDFA_LName <> "" Then
            sqlWhereClause &= " AND DFA_LName LIKE @DFA_LName + '%'"
            oParams.Add(New SqlParameter("@DFA_LName", pDFA_LName.Replace("*", "%")))
        End If
        If pDMA_FName <> "" Then
            sqlWhereClause &= " AND DMA_FName LIKE @DMA_FName + '%'"
            oParams.Add(New SqlParameter("@DMA_FName", pDMA_FName.Replace("*", "%")))
        End If
        If pDMA_LNAme <> "" Then
            sqlWhereClause &= " AND DMA_LNAme LIKE @DMA_LNAme + '%'"
            oParams.Add(New SqlParameter("@DMA_LNAme", pDMA_LNAme.Replace("*", "%")))
        End If

        If pDSyz_FName <> "" Then
            sqlWhereClause &= " AND DSyz_FName LIKE @DSyz_FName + '%'"
            oParams.Add(New SqlParameter("@DSyz_FName", pDSyz_FName.Replace("*", "%")))
        End If
        If pDSyz_LName <> "" Then
            sqlWhereClause &= " AND DSyz_LName LIKE @DSyz_LName + '%'"
            oParams.Add(New SqlParameter("@DSyz_LName", pDSyz_LName.Replace("*", "%")))
        End If
        If pDSyz_Genos <> "" Then
            sqlWhereClause &= " AND DSyz_Genos LIKE @DSyz_Genos + '%'"
            oParams.Add(New SqlParameter("@DSyz_Genos", pDSyz_Genos.Replace("*", "%")))
        End If

        If pDeath_Place <> "" Then
            sqlWhereClause &= " AND Death_Place LIKE @Death_Place + '%'"
            oParams.Add(New SqlParameter("@Death_Place", pDeath_Place.Replace("*", "%")))
        End If
        If pDeath_PlaceSpec <> "" Then
            sqlWhereClause &= " AND Death_PlaceSpec LIKE @Death_PlaceSpec + '%'"
            oParams.Add(New SqlParameter("@Death_PlaceSpec", pDeath_PlaceSpec.Replace("*", "%")))
        End If

        ' The death-date range is handled like the DilD_Date bounds. Both comparisons are
        ' inclusive, and each bound is dropped on its own if it fails to parse.
        If pDeath_Date_From <> "" Then
            Try
                sqlWhereClause &= " AND Death_Date >='" & Convert.ToDateTime(pDeath_Date_From).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception
            End Try
        End If
        If pDeath_Date_To <> "" Then
            Try
                sqlWhereClause &= " AND Death_Date <='" & Convert.ToDateTime(pDeath_Date_To).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception
            End Try
        End If
        ' This is the same exact-second match as the DilD_Time filter, applied to Death_Time.
        If pDeath_Time <> "" Then
            Try
                sqlWhereClause &= " AND convert(varchar(8), Death_Time, 8) ='" & Convert.ToDateTime(pDeath_Time).ToString("HH:mm:ss") & "'"
            Catch ex As Exception
            End Try
        End If
        If pDeath_Cause <> "" Then
            sqlWhereClause &= " AND Death_Cause LIKE @Death_Cause + '%'"
            oParams.Add(New SqlParameter("@Death_Cause", pDeath_Cause.Replace("*", "%")))
        End If
        If pDD_Name <> "" Then
            sqlWhereClause &= " AND DD_Name LIKE @DD_Name + '%'"
            oParams.Add(New SqlParameter("@DD_Name", pDD_Name.Replace("*", "%")))
        End If
        If pDD_Location <> "" Then
            sqlWhereClause &= " AND DD_Location LIKE @DD_Location + '%'"
            oParams.Add(New SqlParameter("@DD_Location", pDD_Location.Replace("*", "%")))
        End If

        ' The certificate date goes through DateFilterSql like the other single-date fields.
        If pDD_CertDate <> "" Then
            Try
                sqlWhereClause &= " AND DD_CertDate " & DateFilterSql(pDD_CertDate, oParams)
            Catch ex As Exception
            End Try
        End If
        If pDeath_Comments <> "" Then
            sqlWhereClause &= " AND Death_Comments LIKE @Death_Comments + '%'"
            oParams.Add(New SqlParameter("@Death_Comments", pDeath_Comments.Replace("*", "%")))
        End If

        If pDilD_Grafeio <> "" Then
            sqlWhereClause &= " AND DilD_Grafeio LIKE @DilD_Grafeio + '%'"
            oParams.Add(New SqlParameter("@DilD_Grafeio", pDilD_Grafeio.Replace("*", "%")))
        End If

        ' This is the only Stat_ column that can be filtered on; the other Stat_ columns below are
        ' only read back.
        If pStat_Death_OtaID <> "" Then
            sqlWhereClause &= " AND Stat_Death_OtaID = @Stat_Death_OtaID"
            oParams.Add(New SqlParameter("@Stat_Death_OtaID", pStat_Death_OtaID))
        End If

        ' The parts are joined with extra spaces, which SQL ignores. Because the WHERE clause is
        ' appended directly after Gardetro_Death.SelectStatement, that statement has to end with
        ' its FROM part, and the TOP fragment has to sit between SELECT and the select list.
        oMyCommand = New SqlCommand("SELECT " & lTopCount & " " & Gardetro_Death.SelectStatement & " " & sqlWhereClause, oMyConnection)
        ' Parameters are attached only here, so every filter, including any parameters
        ' DateFilterSql puts into oParams, must already be in place. Each parameter name appears
        ' at most once because each filter adds its own.
        oMyCommand.Parameters.AddRange(oParams.ToArray())
        Try
        ' If execution fails, for example because a filter names a column the query's sources
        ' lack, oMyDatareader stays Nothing. The Finally block still runs, and the exception
        ' reaches the caller with no collection returned.
        oMyDatareader = oMyCommand.ExecuteReader()
        ' The collection is created only after the query succeeds, so a search with no matching
        ' rows returns an empty collection, not Nothing.
        oGardetro_DeathCol = New Gardetro_DeathCollection

        ' Each Read advances one row, and every column below is fetched by name. A name missing
        ' from the result set makes the reader throw IndexOutOfRangeException, which abandons the
        ' whole search.
        While (oMyDatareader.Read())
            oGardetro_Death = New Gardetro_Death

            ' DeathID is converted with no DBNull check, so the query relies on it never being
            ' null, because Convert.ToInt32 throws InvalidCastException on DBNull.
            oGardetro_Death.DeathID = Convert.ToInt32(oMyDatareader("DeathID"))
            ' Nullable numeric and date columns follow this pattern: DBNull becomes Nothing, and
            ' anything else is converted. Nothing leaves the property at its type's default, which
            ' is null only if the property is declared nullable.
            If Convert.IsDBNull(oMyDatareader("ID_Etos")) Then
                oGardetro_Death.ID_Etos = Nothing
            Else
                oGardetro_Death.ID_Etos = Convert.ToInt32(oMyDatareader("ID_Etos"))
            End If
            ' Concatenating with "" turns DBNull into an empty string in Visual Basic, so string
            ' properties never receive Nothing. ID_Tomos is read as text even though it is
            ' filtered with an equality test.
            oGardetro_Death.ID_Tomos = "" & oMyDatareader("ID_Tomos")
            If Convert.IsDBNull(oMyDatareader("ID_ArTomos")) Then
                oGardetro_Death.ID_ArTomos = Nothing
            Else
                oGardetro_Death.ID_ArTomos = Convert.ToInt32(oMyDatareader("ID_ArTomos"))
            End If
            If Convert.IsDBNull(oMyDatareader("ID_OTADD_ID")) Then
                oGardetro_Death.ID_OTADD_ID = Nothing
            Else
                oGardetro_Death.ID_OTADD_ID = Convert.ToInt32(oMyDatareader("ID_OTADD_ID"))
            End If
            ' The DDDescr column is stored in OTA_DDDescr. This column, and the other Descr, Name
            ' and Phone columns read later, come back from the query but have no filter argument.
            oGardetro_Death.OTA_DDDescr = "" & oMyDatareader("DDDescr")
            oGardetro_Death.LixiarxeioAddress = "" & oMyDatareader("LixiarxeioAddress")
            If Convert.IsDBNull(oMyDatareader("LixiarxosID")) Then
                oGardetro_Death.LixiarxosID = Nothing
            Else
                oGardetro_Death.LixiarxosID = Convert.ToInt32(oMyDatareader("LixiarxosID"))
            End If

            ' The date and time are read into separate DateTime properties, each with its own
            ' DBNull check.
            If Convert.IsDBNull(oMyDatareader("DilD_Date")) Then
                oGardetro_Death.DilD_Date = Nothing
            Else
                oGardetro_Death.DilD_Date = Convert.ToDateTime(oMyDatareader("DilD_Date"))
            End If
            If Convert.IsDBNull(oMyDatareader("DilD_Time")) Then
                oGardetro_Death.DilD_Time = Nothing
            Else
                oGardetro_Death.DilD_Time = Convert.ToDateTime(oMyDatareader("DilD_Time"))
            End If
            oGardetro_Death.D_ArProtokGardetro = "" & oMyDatareader("D_ArProtokGardetro")
            oGardetro_Death.DilD_LName = "" & oMyDatareader("DilD_LName")
            oGardetro_Death.DilD_FName = "" & oMyDatareader("DilD_FName")
            If Convert.IsDBNull(oMyDatareader("DilD_EpagID")) Then
                oGardetro_Death.DilD_EpagID = Nothing
            Else
                oGardetro_Death.DilD_EpagID = Convert.ToInt32(oMyDatareader("DilD_EpagID"))
            End If
            If Convert.IsDBNull(oMyDatareader("DilD_Age")) Then
                oGardetro_Death.DilD_Age = Nothing
            Else
                oGardetro_Death.DilD_Age = Convert.ToInt32(oMyDatareader("DilD_Age"))
            End If

            oGardetro_Death.DilD_Sex = "" & oMyDatareader("DilD_Sex")
            oGardetro_Death.DilD_ADT = "" & oMyDatareader("DilD_ADT")
            oGardetro_Death.DilD_ADT_Ekdosi = "" & oMyDatareader("DilD_ADT_Ekdosi")

            If Convert.IsDBNull(oMyDatareader("DilD_ADT_Date")) Then
                oGardetro_Death.DilD_ADT_Date = Nothing
            Else
                oGardetro_Death.DilD_ADT_Date = Convert.ToDateTime(oMyDatareader("DilD_ADT_Date"))
            End If

            oGardetro_Death.DilD_AddrRoad = "" & oMyDatareader("DilD_AddrRoad")
            oGardetro_Death.DilD_AddrNo = "" & oMyDatareader("DilD_AddrNo")
            oGardetro_Death.DilD_AddrCity = "" & oMyDatareader("DilD_AddrCity")
            oGardetro_Death.DilD_AddrNomos = "" & oMyDatareader("DilD_AddrNomos")
            oGardetro_Death.DilD_AddrCountry = "" & oMyDatareader("DilD_AddrCountry")

            oGardetro_Death.Dead_Lname = "" & oMyDatareader("Dead_Lname")
            oGardetro_Death.Dead_Fname = "" & oMyDatareader("Dead_Fname")
            oGardetro_Death.Dead_Sex = "" & oMyDatareader("Dead_Sex")
            oGardetro_Death.Dead_Genos = "" & oMyDatareader("Dead_Genos")

            If Convert.IsDBNull(oMyDatareader("Dead_EpagID")) Then
                oGardetro_Death.Dead_EpagID = Nothing
            Else
                oGardetro_Death.Dead_EpagID = Convert.ToInt32(oMyDatareader("Dead_EpagID"))
            End If

            oGardetro_Death.Dead_MarStatus = "" & oMyDatareader("Dead_MarStatus")

            If Convert.IsDBNull(oMyDatareader("Dead_BirthDate")) Then
                oGardetro_Death.Dead_BirthDate = Nothing
            Else
                oGardetro_Death.Dead_BirthDate = Convert.ToDateTime(oMyDatareader("Dead_BirthDate"))
            End If

            If Convert.IsDBNull(oMyDatareader("Dead_BirthYear")) Then
                oGardetro_Death.Dead_BirthYear = Nothing
            Else
                oGardetro_Death.Dead_BirthYear = Convert.ToInt32(oMyDatareader("Dead_BirthYear"))
            End If

            oGardetro_Death.Dead_BirthPlace = "" & oMyDatareader("Dead_BirthPlace")

            If Convert.IsDBNull(oMyDatareader("Dead_ThriskID")) Then
                oGardetro_Death.Dead_ThriskID = Nothing
            Else
                oGardetro_Death.Dead_ThriskID = Convert.ToInt32(oMyDatareader("Dead_ThriskID"))
            End If

            If Convert.IsDBNull(oMyDatareader("Dead_YpikID")) Then
                oGardetro_Death.Dead_YpikID = Nothing
            Else
                oGardetro_Death.Dead_YpikID = Convert.ToInt32(oMyDatareader("Dead_YpikID"))
            End If

            oGardetro_Death.Dead_AddrRoad = "" & oMyDatareader("Dead_AddrRoad")
            oGardetro_Death.Dead_AddrNo = "" & oMyDatareader("Dead_AddrNo")
            oGardetro_Death.Dead_AddrCity = "" & oMyDatareader("Dead_AddrCity")
            oGardetro_Death.Dead_AddrNomos = "" & oMyDatareader("Dead_AddrNomos")
            oGardetro_Death.Dead_AddrCountry = "" & oMyDatareader("Dead_AddrCountry")

            oGardetro_Death.Dead_Dim_OTA_Pre = "" & oMyDatareader("Dead_Dim_OTA_Pre")
            If Convert.IsDBNull(oMyDatareader("Dead_Dim_OtaID")) Then
                oGardetro_Death.Dead_Dim_OtaID = Nothing
            Else
                oGardetro_Death.Dead_Dim_OtaID = Convert.ToInt32(oMyDatareader("Dead_Dim_OtaID"))
            End If
            If Convert.IsDBNull(oMyDatareader("Dead_Dim_DDID")) Then
                oGardetro_Death.Dead_Dim_DDID = Nothing
            Else
                oGardetro_Death.Dead_Dim_DDID = Convert.ToInt32(oMyDatareader("Dead_Dim_DDID"))
            End If
            oGardetro_Death.Dead_Dim_No = "" & oMyDatareader("Dead_Dim_No")

            oGardetro_Death.Dead_Mar_OTA_Pre = "" & oMyDatareader("Dead_Mar_OTA_Pre")
            If Convert.IsDBNull(oMyDatareader("Dead_Mar_OtaID")) Then
                oGardetro_Death.Dead_Mar_OtaID = Nothing
            Else
                oGardetro_Death.Dead_Mar_OtaID = Convert.ToInt32(oMyDatareader("Dead_Mar_OtaID"))
            End If
            If Convert.IsDBNull(oMyDatareader("Dead_Mar_DDID")) Then
                oGardetro_Death.Dead_Mar_DDID = Nothing
            Else
                oGardetro_Death.Dead_Mar_DDID = Convert.ToInt32(oMyDatareader("Dead_Mar_DDID"))
            End If
            oGardetro_Death.Dead_Mar_No = "" & oMyDatareader("Dead_Mar_No")
            ' Dead_Mar_Etos is read back but has no matching filter argument.
            oGardetro_Death.Dead_Mar_Etos = "" & oMyDatareader("Dead_Mar_Etos")

            oGardetro_Death.DFA_FName = "" & oMyDatareader("DFA_FName")
            oGardetro_Death.DFA_LName = "" & oMyDatareader("DFA_LName")
            oGardetro_Death.DMA_FName = "" & oMyDatareader("DMA_FName")
            oGardetro_Death.DMA_LNAme = "" & oMyDatareader("DMA_LNAme")
            oGardetro_Death.DSyz_FName = "" & oMyDatareader("DSyz_FName")
            oGardetro_Death.DSyz_LName = "" & oMyDatareader("DSyz_LName")
            oGardetro_Death.DSyz_Genos = "" & oMyDatareader("DSyz_Genos")

            oGardetro_Death.Death_Place = "" & oMyDatareader("Death_Place")
            oGardetro_Death.Death_PlaceSpec = "" & oMyDatareader("Death_PlaceSpec")

            If Convert.IsDBNull(oMyDatareader("Death_Date")) Then
                oGardetro_Death.Death_Date = Nothing
            Else
                oGardetro_Death.Death_Date = Convert.ToDateTime(oMyDatareader("Death_Date"))
            End If
            If Convert.IsDBNull(oMyDatareader("Death_Time")) Then
                oGardetro_Death.Death_Time = Nothing
            Else
                oGardetro_Death.Death_Time = Convert.ToDateTime(oMyDatareader("Death_Time"))
            End If

            oGardetro_Death.Death_Cause = "" & oMyDatareader("Death_Cause")
            oGardetro_Death.DD_Name = "" & oMyDatareader("DD_Name")
            oGardetro_Death.DD_Location = "" & oMyDatareader("DD_Location")

            If Convert.IsDBNull(oMyDatareader("DD_CertDate")) Then
                oGardetro_Death.DD_CertDate = Nothing
            Else
                oGardetro_Death.DD_CertDate = Convert.ToDateTime(oMyDatareader("DD_CertDate"))
            End If

            oGardetro_Death.Death_Comments = "" & oMyDatareader("Death_Comments")


            ' The statistics values from here on are read as integers, including Stat_Death_Place;
            ' Stat_Death_OTAID is the column the Stat_Death_OtaID filter tests.
            If Convert.IsDBNull(oMyDatareader("Stat_Death_DDID")) Then
                oGardetro_Death.Stat_Death_DDID = Nothing
            Else
                oGardetro_Death.Stat_Death_DDID = Convert.ToInt32(oMyDatareader("Stat_Death_DDID"))
            End If

            If Convert.IsDBNull(oMyDatareader("Stat_Death_OTAID")) Then
                oGardetro_Death.Stat_Death_OTAID = Nothing
            Else
                oGardetro_Death.Stat_Death_OTAID = Convert.ToInt32(oMyDatareader("Stat_Death_OTAID"))
            End If

            If Convert.IsDBNull(oMyDatareader("Stat_Death_Place")) Then
                oGardetro_Death.Stat_Death_Place = Nothing
            Else
                oGardetro_Death.Stat_Death_Place = Convert.ToInt32(oMyDatareader("Stat_Death_Place"))
            End If

            If Convert.IsDBNull(oMyDatareader("Stat_Syz_Age")) Then
                oGardetro_Death.Stat_Syz_Age = Nothing
            Else
                oGardetro_Death.Stat_Syz_Age = Convert.ToInt32(oMyDatareader("Stat_Syz_Age"))
            End If

            ' These description columns use the "" concatenation, so a missing description becomes
            ' an empty string.
            oGardetro_Death.Stat_Death_DDDescr = "" & oMyDatareader("Stat_Death_DDDescr")
            oGardetro_Death.Stat_Death_OtaDescr = "" & oMyDatareader("Stat_Death_OtaDescr")

            oGardetro_Death.DilD_Grafeio = "" & oMyDatareader("DilD_Grafeio")
            oGardetro_Death.DilD_Grafeio_Phone = "" & oMyDatareader("DilD_Grafeio_Phone")

            ' Stat_Death_Certification follows the same DBNull-to-Nothing pattern as the other
            ' numeric statistics.
            If Convert.IsDBNull(oMyDatareader("Stat_Death_Certification")) Then
                oGardetro_Death.Stat_Death_Certification = Nothing
            Else
                oGardetro_Death.Stat_Death_Certification = Convert.ToInt32(oMyDatareader("Stat_Death_Certification"))
            End If

            oGardetro_Death.LixiarxosName = "" & oMyDatareader("LixiarxosName")

            oGardetro_Death.DilD_EpagDescr = "" & oMyDatareader("DilD_EpagDescr")
            oGardetro_Death.Dead_EpagDescr = "" & oMyDatareader("Dead_EpagDescr")

            ' These two column names come from Tables_Var members instead of literals, so those
            ' members must hold the names the select list actually produces.
            oGardetro_Death.Dead_ThriskDescr = "" & oMyDatareader(Tables_Var.ThriskDescr)
            oGardetro_Death.Dead_YpikDescr = "" & oMyDatareader(Tables_Var.YpikDescr)

            oGardetro_Death.Dead_Dim_OtaDescr = "" & oMyDatareader("Dead_Dim_OtaDescr")
            oGardetro_Death.Dead_Dim_DDDescr = "" & oMyDatareader("Dead_Dim_DDDescr")
            oGardetro_Death.Dead_Mar_OtaDescr = "" & oMyDatareader("Dead_Mar_OtaDescr")
            oGardetro_Death.Dead_Mar_DDDescr = "" & oMyDatareader("Dead_Mar_DDDescr")


            ' KALID values and their _Descr texts are read in pairs for the Dim, Mar and
            ' Stat_Death groups; the number may be Nothing while its description falls back to "".
            If Convert.IsDBNull(oMyDatareader("Dead_Dim_OtaKALID")) Then
                oGardetro_Death.Dead_Dim_OtaKALID = Nothing
            Else
                oGardetro_Death.Dead_Dim_OtaKALID = Convert.ToInt32(oMyDatareader("Dead_Dim_OtaKALID"))
            End If

            oGardetro_Death.Dead_Dim_OtaKALID_Descr = "" & oMyDatareader("Dead_Dim_OtaKALID_Descr")

            If Convert.IsDBNull(oMyDatareader("Dead_Mar_OtaKALID")) Then
                oGardetro_Death.Dead_Mar_OtaKALID = Nothing
            Else
                oGardetro_Death.Dead_Mar_OtaKALID = Convert.ToInt32(oMyDatareader("Dead_Mar_OtaKALID"))
            End If

            oGardetro_Death.Dead_Mar_OtaKALID_Descr = "" & oMyDatareader("Dead_Mar_OtaKALID_Descr")

            If Convert.IsDBNull(oMyDatareader("Stat_Death_OtaKALID")) Then
                oGardetro_Death.Stat_Death_OtaKALID = Nothing
            Else
                oGardetro_Death.Stat_Death_OtaKALID = Convert.ToInt32(oMyDatareader("Stat_Death_OtaKALID"))
            End If

            oGardetro_Death.Stat_Death_OtaKALID_Descr = "" & oMyDatareader("Stat_Death_OtaKALID_Descr")


            ' No ORDER BY can follow the WHERE clause built here, so the order in which rows are
            ' added, and which rows a TOP limit keeps, are left to SQL Server.
            oGardetro_DeathCol.Add(oGardetro_Death)

        End While

        Finally
        ' The reader is Nothing if ExecuteReader threw, hence the check. It is closed before the
        ' connection it reads from.
        If oMyDatareader IsNot Nothing Then oMyDatareader.Close()
        oMyCommand.Dispose()

        ' Close and Dispose run on every call, whether it succeeds or fails, so no connection is
        ' kept open between searches.
        oMyConnection.Close()
        oMyConnection.Dispose()
        End Try

        ' This line is reached only when no exception escaped the Try block, and the collection
        ' holds one Gardetro_Death per returned row, possibly none.
        Return oGardetro_DeathCol
    End Function

#End Region

End Class
