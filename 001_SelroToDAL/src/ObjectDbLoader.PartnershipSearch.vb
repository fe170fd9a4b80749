Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

  ''' <summary>
  ''' Searches the database for Gardetro_SS rows and returns them as a Gardetro_SSCollection,
  ''' turning each non-empty argument into one AND condition. The WHERE text and a list of
  ''' SqlParameter objects are built side by side, so each parameterised condition adds exactly one
  ''' parameter whose name matches its placeholder. The two date-range pairs instead put a
  ''' reformatted date directly into the text. The other single-date filters hand the same parameter
  ''' list to DateFilterSql. The finished clause follows Gardetro_SS.SelectStatement, optionally
  ''' capped by TOP iCount, and each returned row is copied field by field into a new Gardetro_SS
  ''' before the reader, command and connection are released in a Finally block.
  ''' </summary>
  Public Shared Function LoadAllGardetro_SSFromDb( _
                                          ByVal pSSID As String, _
                                          ByVal pID_Etos As String, _
                                          ByVal pID_Tomos As String, _
                                          ByVal pID_ArTomos As String, _
                                          ByVal pID_OTADD_ID As String, _
                                          ByVal pLixiarxeioAddress As String, _
                                          ByVal pLixiarxosID As String, _
                                          ByVal pDilSS_FromDate As String, _
                                          ByVal pDilSS_ToDate As String, _
                                          ByVal pSS_Location As String, _
                                          ByVal pSST_Edra As String, _
                                          ByVal pSS_FromDate As String, _
                                          ByVal pSS_ToDate As String, _
                                          ByVal pSST_FName As String, _
                                          ByVal pSST_LName As String, _
                                          ByVal pSS_SPraxi As String, _
                                          ByVal pSS_ChildLName As String, _
                                          ByVal pM_FName As String, _
                                          ByVal pM_LName As String, _
                                          ByVal pMF_Name As String, _
                                          ByVal pMM_Name As String, _
                                          ByVal pM_EpagID As String, _
                                          ByVal pM_ThriskID As String, _
                                          ByVal pM_YpikID As String, _
                                          ByVal pM_AddrRoad As String, _
                                          ByVal pM_AddrNo As String, _
                                          ByVal pM_AddrCity As String, _
                                          ByVal pM_AddrNomos As String, _
                                          ByVal pM_AddrCountry As String, _
                                          ByVal pM_BirthDate As String, _
                                          ByVal pM_Dim_OtaID As String, _
                                          ByVal pM_Dim_DDID As String, _
                                          ByVal pM_Dim_AA As String, _
                                          ByVal pM_ADT As String, _
                                          ByVal pM_ADT_Ekdosi As String, _
                                          ByVal pM_ADT_Date As String, _
                                          ByVal pF_FName As String, _
                                          ByVal pF_LName As String, _
                                          ByVal pFF_Name As String, _
                                          ByVal pFM_Name As String, _
                                          ByVal pF_EpagID As String, _
                                          ByVal pF_ThriskID As String, _
                                          ByVal pF_YpikID As String, _
                                          ByVal pF_AddrRoad As String, _
                                          ByVal pF_AddrNo As String, _
                                          ByVal pF_AddrCity As String, _
                                          ByVal pF_AddrNomos As String, _
                                          ByVal pF_AddrCountry As String, _
                                          ByVal pF_BirthDate As String, _
                                          ByVal pF_Dim_OtaID As String, _
                                          ByVal pF_Dim_DDID As String, _
                                          ByVal pF_Dim_AA As String, _
                                          ByVal pF_ADT As String, _
                                          ByVal pF_ADT_Ekdosi As String, _
                                          ByVal pF_ADT_Date As String, _
                                          ByVal pDil_LName As String, _
                                          ByVal pDil_FName As String, _
                                          ByVal pDil_Sex As String, _
                                          ByVal pDil_EpagID As String, _
                                          ByVal pDil_ThriskID As String, _
                                          ByVal pDil_YpikID As String, _
                                          ByVal pDil_ADT As String, _
                                          ByVal pDil_ADT_Ekdosi As String, _
                                          ByVal pDil_ADT_Date As String, _
                                          ByVal pDil_AddrRoad As String, _
                                          ByVal pDil_AddrNo As String, _
                                          ByVal pDil_AddrCity As String, _
                                          ByVal pDil_AddrNomos As String, _
                                          ByVal pDil_AddrCountry As String, _
                                          ByVal pDivD_FullName As String, _
                                          ByVal pDivD_EpagID As String, _
                                          ByVal pDivD_ThriskID As String, _
                                          ByVal pDivD_Address As String, _
                                          ByVal pDivD_ADT As String, _
                                          ByVal pDivD_ADT_Ekdosi As String, _
                                          ByVal pDivD_ADT_Date As String, _
                                          ByVal pM_EpagDescr As String, _
                                          ByVal pM_ThriskDescr As String, _
                                          ByVal pM_YpikDescr As String, _
                                          ByVal pM_Dim_OtaDescr As String, _
                                          ByVal pM_Dim_DDDescr As String, _
                                          ByVal pF_EpagDescr As String, _
                                          ByVal pF_ThriskDescr As String, _
                                          ByVal pF_YpikDescr As String, _
                                          ByVal pF_Dim_OtaDescr As String, _
                                          ByVal pF_Dim_DDDescr As String, _
                                          ByVal pDil_EpagDescr As String, _
                                          ByVal pDil_ThriskDescr As String, _
                                          ByVal pDil_YpikDescr As String, _
                                          ByVal pDivD_EpagDescr As String, _
                                          ByVal pDivD_ThriskDescr As String, _
                                          ByVal pDiv_Praxi As String, _
                                          ByVal pDiv_Typos As String, _
                                          ByVal pDiv_DilDate As String, _
                                          ByVal pDiv_Date As String, _
                                          ByVal iCount As Integer) As Gardetro_SSCollection
    ' Nothing below opens this connection. Because ExecuteReader needs an open connection, it is
    ' used exactly as GetNewConnection returns it, and only the Finally block at the end closes
    ' and disposes it.
    Dim l_oSqlConnection As SqlConnection = Globals.GetNewConnection()
    Dim l_strTOP As String = ""
    ' -1 means no row limit. Any other value is pasted into the text, so iCount = 50 gives " TOP
    ' 50 " and iCount = 0 gives " TOP 0 ", which yields an empty collection.
    If Not iCount = -1 Then l_strTOP = " TOP " & iCount & " "
    ' Starting from the always-true 1=1 lets every filter below append " AND ..." without checking
    ' whether it is the first condition. With every argument empty, the query keeps only this
    ' clause and returns all rows, up to any TOP limit.
    Dim where_clause As String = "WHERE 1=1"
    ' Collects one SqlParameter per parameterised condition, and all of them are attached to the
    ' command in a single call once the text is complete. Placeholder names must stay unique,
    ' because each placeholder is bound from this list by name.
    Dim l_Params As New List(Of SqlParameter)

    ' An argument is skipped when it equals "". VB string comparison treats Nothing as equal to
    ' "", so a Nothing argument also adds no condition. Identifier-like arguments such as this one
    ' use = and go in as string parameters, and the server compares them against the column's own
    ' type.
    If Not pSSID = "" Then where_clause += " AND T1.SSID=@pSSID" : l_Params.Add(New SqlParameter("@pSSID", pSSID))
    If Not pID_Etos = "" Then where_clause += " AND T1.ID_Etos=@pID_Etos" : l_Params.Add(New SqlParameter("@pID_Etos", pID_Etos))
    If Not pID_Tomos = "" Then where_clause += " AND T1.ID_Tomos=@pID_Tomos" : l_Params.Add(New SqlParameter("@pID_Tomos", pID_Tomos))
    If Not pID_ArTomos = "" Then where_clause += " AND T1.ID_ArTomos=@pID_ArTomos" : l_Params.Add(New SqlParameter("@pID_ArTomos", pID_ArTomos))
    If Not pID_OTADD_ID = "" Then where_clause += " AND T1.ID_OTADD_ID=@pID_OTADD_ID" : l_Params.Add(New SqlParameter("@pID_OTADD_ID", pID_OTADD_ID))
    ' Text filters become prefix LIKE patterns: every * turns into % and a trailing % is added. So
    ' "ab*c" becomes "ab%c%", which matches any value that starts with "ab" and has a "c"
    ' somewhere after it. A % or _ typed by the caller passes through unchanged and keeps its LIKE
    ' meaning.
    If Not pLixiarxeioAddress = "" Then where_clause += " AND T1.LixiarxeioAddress LIKE @pLixiarxeioAddress" : l_Params.Add(New SqlParameter("@pLixiarxeioAddress", pLixiarxeioAddress.Replace("*", "%") & "%"))
    If Not pLixiarxosID = "" Then where_clause += " AND T1.LixiarxosID=@pLixiarxosID" : l_Params.Add(New SqlParameter("@pLixiarxosID", pLixiarxosID))

    ' The two DilSS_Date bounds are optional and independent. Giving only the from-date leaves the
    ' range open at the top, and giving both yields an inclusive range on both ends.
    If Not pDilSS_FromDate = "" Then
      Try
        ' Convert.ToDateTime parses the argument using the current culture, and only the
        ' reformatted yyyy-MM-dd text goes into the SQL, as " AND T1.DilSS_Date >=
        ' '<yyyy-MM-dd>'". If parsing throws, the exception fires before the += completes, so
        ' where_clause keeps its old value and the search runs without this bound instead of
        ' failing.
        where_clause += " AND T1.DilSS_Date >= '" & _
        Convert.ToDateTime(pDilSS_FromDate).ToString("yyyy-MM-dd") & "'"
      Catch ex As Exception
      End Try
    End If
    ' Upper bound with the same parse-or-skip handling. A from-date later than the to-date is not
    ' checked here; the two AND conditions together simply match no rows.
    If Not pDilSS_ToDate = "" Then
      Try
        where_clause += " AND T1.DilSS_Date <= '" & _
        Convert.ToDateTime(pDilSS_ToDate).ToString("yyyy-MM-dd") & "'"
      Catch ex As Exception
      End Try
    End If
    ' This pair bounds SS_Date, a different column from the DilSS_Date pair above. A value that
    ' fails to parse drops only its own bound.
    If Not pSS_FromDate = "" Then
      Try
        where_clause += " AND T1.SS_Date >= '" & _
        Convert.ToDateTime(pSS_FromDate).ToString("yyyy-MM-dd") & "'"
      Catch ex As Exception
      End Try
    End If
    If Not pSS_ToDate = "" Then
      Try
        where_clause += " AND T1.SS_Date <= '" & _
        Convert.ToDateTime(pSS_ToDate).ToString("yyyy-MM-dd") & "'"
      Catch ex As Exception
      End Try
    End If

    ' SS_Location and SST_Edra are written without the T1 alias, as are the *Descr filters further
    ' down. They therefore resolve against whatever sources Gardetro_SS.SelectStatement brings in,
    ' and each such name must stay unambiguous there or the server rejects the whole query.
    If Not pSS_Location = "" Then where_clause += " AND SS_Location LIKE @pSS_Location" : l_Params.Add(New SqlParameter("@pSS_Location", pSS_Location.Replace("*", "%") & "%"))
    If Not pSST_Edra = "" Then where_clause += " AND SST_Edra LIKE @pSST_Edra" : l_Params.Add(New SqlParameter("@pSST_Edra", pSST_Edra.Replace("*", "%") & "%"))
    If Not pSST_FName = "" Then where_clause += " AND T1.SST_FName LIKE @pSST_FName" : l_Params.Add(New SqlParameter("@pSST_FName", pSST_FName.Replace("*", "%") & "%"))
    If Not pSST_LName = "" Then where_clause += " AND T1.SST_LName LIKE @pSST_LName" : l_Params.Add(New SqlParameter("@pSST_LName", pSST_LName.Replace("*", "%") & "%"))
    ' The line continuation keeps the parameter add inside the single-line If after the colon. It
    ' therefore runs only when pSS_ChildLName is non-empty, exactly like the one-line filters
    ' around it.
    If Not pSS_ChildLName = "" Then where_clause += " AND T1.SS_ChildLName LIKE @pSS_ChildLName" : _
    l_Params.Add(New SqlParameter("@pSS_ChildLName", pSS_ChildLName.Replace("*", "%") & "%"))
    ' Unlike the other text filters, no trailing % is appended here. "12" matches only the value
    ' "12", while "12*" becomes "12%" and matches any value starting with "12".
    If Not pSS_SPraxi = "" Then where_clause += " AND T1.SS_SPraxi Like @pSS_SPraxi" : l_Params.Add(New SqlParameter("@pSS_SPraxi", pSS_SPraxi.Replace("*", "%")))
    ' The M_ block mixes prefix LIKE filters on name and address columns with exact = matches on
    ' the ...ID columns. The F_, Dil_ and DivD_ blocks below repeat the same mix.
    If Not pM_FName = "" Then where_clause += " AND T1.M_FName LIKE @pM_FName" : l_Params.Add(New SqlParameter("@pM_FName", pM_FName.Replace("*", "%") & "%"))
    If Not pM_LName = "" Then where_clause += " AND T1.M_LName LIKE @pM_LName" : l_Params.Add(New SqlParameter("@pM_LName", pM_LName.Replace("*", "%") & "%"))
    If Not pMF_Name = "" Then where_clause += " AND T1.MF_Name LIKE @pMF_Name" : l_Params.Add(New SqlParameter("@pMF_Name", pMF_Name.Replace("*", "%") & "%"))
    If Not pMM_Name = "" Then where_clause += " AND T1.MM_Name LIKE @pMM_Name" : l_Params.Add(New SqlParameter("@pMM_Name", pMM_Name.Replace("*", "%") & "%"))
    ' ID filters use = with no wildcard handling, so a * in these arguments is sent literally and
    ' will normally match nothing.
    If Not pM_EpagID = "" Then where_clause += " AND T1.M_EpagID=@pM_EpagID" : l_Params.Add(New SqlParameter("@pM_EpagID", pM_EpagID))
    If Not pM_ThriskID = "" Then where_clause += " AND T1.M_ThriskID=@pM_ThriskID" : l_Params.Add(New SqlParameter("@pM_ThriskID", pM_ThriskID))
    If Not pM_YpikID = "" Then where_clause += " AND T1.M_YpikID=@pM_YpikID" : l_Params.Add(New SqlParameter("@pM_YpikID", pM_YpikID))
    If Not pM_AddrRoad = "" Then where_clause += " AND T1.M_AddrRoad LIKE @pM_AddrRoad" : l_Params.Add(New SqlParameter("@pM_AddrRoad", pM_AddrRoad.Replace("*", "%") & "%"))
    If Not pM_AddrNo = "" Then where_clause += " AND T1.M_AddrNo LIKE @pM_AddrNo" : l_Params.Add(New SqlParameter("@pM_AddrNo", pM_AddrNo.Replace("*", "%") & "%"))
    If Not pM_AddrCity = "" Then where_clause += " AND T1.M_AddrCity LIKE @pM_AddrCity" : l_Params.Add(New SqlParameter("@pM_AddrCity", pM_AddrCity.Replace("*", "%") & "%"))
    If Not pM_AddrNomos = "" Then where_clause += " AND T1.M_AddrNomos LIKE @pM_AddrNomos" : l_Params.Add(New SqlParameter("@pM_AddrNomos", pM_AddrNomos.Replace("*", "%") & "%"))
    If Not pM_AddrCountry = "" Then where_clause += " AND T1.M_AddrCountry LIKE @pM_AddrCountry" : l_Params.Add(New SqlParameter("@pM_AddrCountry", pM_AddrCountry.Replace("*", "%") & "%"))
    ' Single dates outside the two ranges go through DateFilterSql. It receives the shared
    ' parameter list, and its return value is placed straight after " AND T1.M_BirthDate ", so it
    ' must supply the operator and the comparison value.
    If Not pM_BirthDate = "" Then
      Try
        ' If DateFilterSql throws, the += never completes, so where_clause keeps its previous text
        ' and the search continues without a birth-date condition.
        where_clause += " AND T1.M_BirthDate " & DateFilterSql(pM_BirthDate, l_Params)
      Catch ex As Exception
      End Try
    End If
    If Not pM_Dim_OtaID = "" Then where_clause += " AND T1.M_Dim_OtaID=@pM_Dim_OtaID" : l_Params.Add(New SqlParameter("@pM_Dim_OtaID", pM_Dim_OtaID))
    If Not pM_Dim_DDID = "" Then where_clause += " AND T1.M_Dim_DDID=@pM_Dim_DDID" : l_Params.Add(New SqlParameter("@pM_Dim_DDID", pM_Dim_DDID))
    ' M_Dim_AA is a prefix LIKE pattern even though the two M_Dim_ ID columns beside it are exact
    ' matches, so "12" also matches "123".
    If Not pM_Dim_AA = "" Then where_clause += " AND T1.M_Dim_AA LIKE @pM_Dim_AA" : l_Params.Add(New SqlParameter("@pM_Dim_AA", pM_Dim_AA.Replace("*", "%") & "%"))
    If Not pM_ADT = "" Then where_clause += " AND T1.M_ADT LIKE @pM_ADT" : l_Params.Add(New SqlParameter("@pM_ADT", pM_ADT.Replace("*", "%") & "%"))
    If Not pM_ADT_Ekdosi = "" Then where_clause += " AND T1.M_ADT_Ekdosi LIKE @pM_ADT_Ekdosi" : l_Params.Add(New SqlParameter("@pM_ADT_Ekdosi", pM_ADT_Ekdosi.Replace("*", "%") & "%"))
    If Not pM_ADT_Date = "" Then
      Try
        where_clause += " AND T1.M_ADT_Date " & DateFilterSql(pM_ADT_Date, l_Params)
      Catch ex As Exception
      End Try
    End If

    ' Mirrors the M_ block column for column, including DateFilterSql for F_BirthDate and
    ' F_ADT_Date.
    If Not pF_FName = "" Then where_clause += " AND T1.F_FName LIKE @pF_FName" : l_Params.Add(New SqlParameter("@pF_FName", pF_FName.Replace("*", "%") & "%"))
    If Not pF_LName = "" Then where_clause += " AND T1.F_LName LIKE @pF_LName" : l_Params.Add(New SqlParameter("@pF_LName", pF_LName.Replace("*", "%") & "%"))
    If Not pFF_Name = "" Then where_clause += " AND T1.FF_Name LIKE @pFF_Name" : l_Params.Add(New SqlParameter("@pFF_Name", pFF_Name.Replace("*", "%") & "%"))
    If Not pFM_Name = "" Then where_clause += " AND T1.FM_Name LIKE @pFM_Name" : l_Params.Add(New SqlParameter("@pFM_Name", pFM_Name.Replace("*", "%") & "%"))
    If Not pF_EpagID = "" Then where_clause += " AND T1.F_EpagID=@pF_EpagID" : l_Params.Add(New SqlParameter("@pF_EpagID", pF_EpagID))
    If Not pF_ThriskID = "" Then where_clause += " AND T1.F_ThriskID=@pF_ThriskID" : l_Params.Add(New SqlParameter("@pF_ThriskID", pF_ThriskID))
    If Not pF_YpikID = "" Then where_clause += " AND T1.F_YpikID=@pF_YpikID" : l_Params.Add(New SqlParameter("@pF_YpikID", pF_YpikID))
    If Not pF_AddrRoad = "" Then where_clause += " AND T1.F_AddrRoad LIKE @pF_AddrRoad" : l_Params.Add(New SqlParameter("@pF_AddrRoad", pF_AddrRoad.Replace("*", "%") & "%"))
    If Not pF_AddrNo = "" Then where_clause += " AND T1.F_AddrNo LIKE @pF_AddrNo" : l_Params.Add(New SqlParameter("@pF_AddrNo", pF_AddrNo.Replace("*", "%") & "%"))
    If Not pF_AddrCity = "" Then where_clause += " AND T1.F_AddrCity LIKE @pF_AddrCity" : l_Params.Add(New SqlParameter("@pF_AddrCity", pF_AddrCity.Replace("*", "%") & "%"))
    If Not pF_AddrNomos = "" Then where_clause += " AND T1.F_AddrNomos LIKE @pF_AddrNomos" : l_Params.Add(New SqlParameter("@pF_AddrNomos", pF_AddrNomos.Replace("*", "%") & "%"))
    If Not pF_AddrCountry = "" Then where_clause += " AND T1.F_AddrCountry LIKE @pF_AddrCountry" : l_Params.Add(New SqlParameter("@pF_AddrCountry", pF_AddrCountry.Replace("*", "%") & "%"))
    If Not pF_BirthDate = "" Then
      Try
        where_clause += " AND T1.F_BirthDate " & DateFilterSql(pF_BirthDate, l_Params)
      Catch ex As Exception
      End Try
    End If
    If Not pF_Dim_OtaID = "" Then where_clause += " AND T1.F_Dim_OtaID=@pF_Dim_OtaID" : l_Params.Add(New SqlParameter("@pF_Dim_OtaID", pF_Dim_OtaID))
    If Not pF_Dim_DDID = "" Then where_clause += " AND T1.F_Dim_DDID=@pF_Dim_DDID" : l_Params.Add(New SqlParameter("@pF_Dim_DDID", pF_Dim_DDID))
    If Not pF_Dim_AA = "" Then where_clause += " AND T1.F_Dim_AA LIKE @pF_Dim_AA" : l_Params.Add(New SqlParameter("@pF_Dim_AA", pF_Dim_AA.Replace("*", "%") & "%"))
    If Not pF_ADT = "" Then where_clause += " AND T1.F_ADT LIKE @pF_ADT" : l_Params.Add(New SqlParameter("@pF_ADT", pF_ADT.Replace("*", "%") & "%"))
    If Not pF_ADT_Ekdosi = "" Then where_clause += " AND T1.F_ADT_Ekdosi LIKE @pF_ADT_Ekdosi" : l_Params.Add(New SqlParameter("@pF_ADT_Ekdosi", pF_ADT_Ekdosi.Replace("*", "%") & "%"))
    If Not pF_ADT_Date = "" Then
      Try
        where_clause += " AND T1.F_ADT_Date " & DateFilterSql(pF_ADT_Date, l_Params)
      Catch ex As Exception
      End Try
    End If

    If Not pDil_LName = "" Then where_clause += " AND T1.Dil_LName LIKE @pDil_LName" : l_Params.Add(New SqlParameter("@pDil_LName", pDil_LName.Replace("*", "%") & "%"))
    ' Placeholder names only need to match their own SqlParameter, not the column. Here
    ' @pDil_FName pairs with column T1.Dil_FNAme, the same spelling the reader uses below.
    If Not pDil_FName = "" Then where_clause += " AND T1.Dil_FNAme LIKE @pDil_FName" : l_Params.Add(New SqlParameter("@pDil_FName", pDil_FName.Replace("*", "%") & "%"))
    ' Dil_Sex is also a prefix pattern, so a one-character argument matches every value that
    ' begins with that character.
    If Not pDil_Sex = "" Then where_clause += " AND T1.Dil_Sex LIKE @pDil_Sex" : l_Params.Add(New SqlParameter("@pDil_Sex", pDil_Sex.Replace("*", "%") & "%"))
    If Not pDil_EpagID = "" Then where_clause += " AND T1.Dil_EpagID=@pDil_EpagID" : l_Params.Add(New SqlParameter("@pDil_EpagID", pDil_EpagID))
    If Not pDil_ThriskID = "" Then where_clause += " AND T1.Dil_ThriskID=@pDil_ThriskID" : l_Params.Add(New SqlParameter("@pDil_ThriskID", pDil_ThriskID))
    If Not pDil_YpikID = "" Then where_clause += " AND T1.Dil_YpikID=@pDil_YpikID" : l_Params.Add(New SqlParameter("@pDil_YpikID", pDil_YpikID))
    If Not pDil_ADT = "" Then where_clause += " AND T1.Dil_ADT LIKE @pDil_ADT" : l_Params.Add(New SqlParameter("@pDil_ADT", pDil_ADT.Replace("*", "%") & "%"))
    If Not pDil_ADT_Ekdosi = "" Then where_clause += " AND T1.Dil_ADT_Ekdosi LIKE @pDil_ADT_Ekdosi" : l_Params.Add(New SqlParameter("@pDil_ADT_Ekdosi", pDil_ADT_Ekdosi.Replace("*", "%") & "%"))
    If Not pDil_ADT_Date = "" Then
      Try
        where_clause += " AND T1.Dil_ADT_Date " & DateFilterSql(pDil_ADT_Date, l_Params)
      Catch ex As Exception
      End Try
    End If
    If Not pDil_AddrRoad = "" Then where_clause += " AND T1.Dil_AddrRoad LIKE @pDil_AddrRoad" : l_Params.Add(New SqlParameter("@pDil_AddrRoad", pDil_AddrRoad.Replace("*", "%") & "%"))
    If Not pDil_AddrNo = "" Then where_clause += " AND T1.Dil_AddrNo LIKE @pDil_AddrNo" : l_Params.Add(New SqlParameter("@pDil_AddrNo", pDil_AddrNo.Replace("*", "%") & "%"))
    If Not pDil_AddrCity = "" Then where_clause += " AND T1.Dil_AddrCity LIKE @pDil_AddrCity" : l_Params.Add(New SqlParameter("@pDil_AddrCity", pDil_AddrCity.Replace("*", "%") & "%"))
    If Not pDil_AddrNomos = "" Then where_clause += " AND T1.Dil_AddrNomos LIKE @pDil_AddrNomos" : l_Params.Add(New SqlParameter("@pDil_AddrNomos", pDil_AddrNomos.Replace("*", "%") & "%"))
    If Not pDil_AddrCountry = "" Then where_clause += " AND T1.Dil_AddrCountry LIKE @pDil_AddrCountry" : l_Params.Add(New SqlParameter("@pDil_AddrCountry", pDil_AddrCountry.Replace("*", "%") & "%"))

    ' The DivD_ block has a single full-name column and a single address text instead of separate
    ' name and address parts. Its IDs and ADT_Date follow the same exact-match and DateFilterSql
    ' rules as the blocks above.
    If Not pDivD_FullName = "" Then where_clause += " AND T1.DivD_FullName LIKE @pDivD_FullName" : l_Params.Add(New SqlParameter("@pDivD_FullName", pDivD_FullName.Replace("*", "%") & "%"))
    If Not pDivD_EpagID = "" Then where_clause += " AND T1.DivD_EpagID=@pDivD_EpagID" : l_Params.Add(New SqlParameter("@pDivD_EpagID", pDivD_EpagID))
    If Not pDivD_ThriskID = "" Then where_clause += " AND T1.DivD_ThriskID=@pDivD_ThriskID" : l_Params.Add(New SqlParameter("@pDivD_ThriskID", pDivD_ThriskID))
    If Not pDivD_Address = "" Then where_clause += " AND T1.DivD_Address LIKE @pDivD_Address" : l_Params.Add(New SqlParameter("@pDivD_Address", pDivD_Address.Replace("*", "%") & "%"))
    If Not pDivD_ADT = "" Then where_clause += " AND T1.DivD_ADT LIKE @pDivD_ADT" : l_Params.Add(New SqlParameter("@pDivD_ADT", pDivD_ADT.Replace("*", "%") & "%"))
    If Not pDivD_ADT_Ekdosi = "" Then where_clause += " AND T1.DivD_ADT_Ekdosi LIKE @pDivD_ADT_Ekdosi" : l_Params.Add(New SqlParameter("@pDivD_ADT_Ekdosi", pDivD_ADT_Ekdosi.Replace("*", "%") & "%"))
    If Not pDivD_ADT_Date = "" Then
      Try
        where_clause += " AND T1.DivD_ADT_Date " & DateFilterSql(pDivD_ADT_Date, l_Params)
      Catch ex As Exception
      End Try
    End If

    ' Div_Date and Div_DilDate both use DateFilterSql. Either one that throws is dropped on its
    ' own without affecting the other. The order in which AND conditions are appended does not
    ' change which rows match.
    If Not pDiv_Date = "" Then
      Try
        where_clause += " AND T1.Div_Date " & DateFilterSql(pDiv_Date, l_Params)
      Catch ex As Exception
      End Try
    End If
    If Not pDiv_DilDate = "" Then
      Try
        where_clause += " AND T1.Div_DilDate " & DateFilterSql(pDiv_DilDate, l_Params)
      Catch ex As Exception
      End Try
    End If
    If Not pDiv_Praxi = "" Then where_clause += " AND T1.Div_Praxi LIKE @pDiv_Praxi" : l_Params.Add(New SqlParameter("@pDiv_Praxi", pDiv_Praxi.Replace("*", "%") & "%"))
    ' Div_Typos is an exact match against the column that the reader later converts to Int32.
    If Not pDiv_Typos = "" Then where_clause += " AND T1.Div_Typos=@pDiv_Typos" : l_Params.Add(New SqlParameter("@pDiv_Typos", pDiv_Typos))

    ' The *Descr filters are prefix LIKE patterns on unqualified columns. The reader fills the
    ' matching properties from the same column names.
    If Not pM_EpagDescr = "" Then where_clause += " AND M_EpagDescr LIKE @pM_EpagDescr" : l_Params.Add(New SqlParameter("@pM_EpagDescr", pM_EpagDescr.Replace("*", "%") & "%"))
    If Not pM_ThriskDescr = "" Then where_clause += " AND M_ThriskDescr LIKE @pM_ThriskDescr" : l_Params.Add(New SqlParameter("@pM_ThriskDescr", pM_ThriskDescr.Replace("*", "%") & "%"))
    If Not pM_YpikDescr = "" Then where_clause += " AND M_YpikDescr LIKE @pM_YpikDescr" : l_Params.Add(New SqlParameter("@pM_YpikDescr", pM_YpikDescr.Replace("*", "%") & "%"))
    If Not pM_Dim_OtaDescr = "" Then where_clause += " AND M_Dim_OtaDescr LIKE @pM_Dim_OtaDescr" : l_Params.Add(New SqlParameter("@pM_Dim_OtaDescr", pM_Dim_OtaDescr.Replace("*", "%") & "%"))
    If Not pM_Dim_DDDescr = "" Then where_clause += " AND M_Dim_DDDescr LIKE @pM_Dim_DDDescr" : l_Params.Add(New SqlParameter("@pM_Dim_DDDescr", pM_Dim_DDDescr.Replace("*", "%") & "%"))

    If Not pF_EpagDescr = "" Then where_clause += " AND F_EpagDescr LIKE @pF_EpagDescr" : l_Params.Add(New SqlParameter("@pF_EpagDescr", pF_EpagDescr.Replace("*", "%") & "%"))
    If Not pF_ThriskDescr = "" Then where_clause += " AND F_ThriskDescr LIKE @pF_ThriskDescr" : l_Params.Add(New SqlParameter("@pF_ThriskDescr", pF_ThriskDescr.Replace("*", "%") & "%"))
    If Not pF_YpikDescr = "" Then where_clause += " AND F_YpikDescr LIKE @pF_YpikDescr" : l_Params.Add(New SqlParameter("@pF_YpikDescr", pF_YpikDescr.Replace("*", "%") & "%"))
    If Not pF_Dim_OtaDescr = "" Then where_clause += " AND F_Dim_OtaDescr LIKE @pF_Dim_OtaDescr" : l_Params.Add(New SqlParameter("@pF_Dim_OtaDescr", pF_Dim_OtaDescr.Replace("*", "%") & "%"))
    If Not pF_Dim_DDDescr = "" Then where_clause += " AND F_Dim_DDDescr LIKE @pF_Dim_DDDescr" : l_Params.Add(New SqlParameter("@pF_Dim_DDDescr", pF_Dim_DDDescr.Replace("*", "%") & "%"))

    If Not pDil_EpagDescr = "" Then where_clause += " AND Dil_EpagDescr LIKE @pDil_EpagDescr" : l_Params.Add(New SqlParameter("@pDil_EpagDescr", pDil_EpagDescr.Replace("*", "%") & "%"))
    If Not pDil_ThriskDescr = "" Then where_clause += " AND Dil_ThriskDescr LIKE @pDil_ThriskDescr" : l_Params.Add(New SqlParameter("@pDil_ThriskDescr", pDil_ThriskDescr.Replace("*", "%") & "%"))
    If Not pDil_YpikDescr = "" Then where_clause += " AND Dil_YpikDescr LIKE @pDil_YpikDescr" : l_Params.Add(New SqlParameter("@pDil_YpikDescr", pDil_YpikDescr.Replace("*", "%") & "%"))

    If Not pDivD_EpagDescr = "" Then where_clause += " AND DivD_EpagDescr LIKE @pDivD_EpagDescr" : l_Params.Add(New SqlParameter("@pDivD_EpagDescr", pDivD_EpagDescr.Replace("*", "%") & "%"))
    If Not pDivD_ThriskDescr = "" Then where_clause += " AND DivD_ThriskDescr LIKE @pDivD_ThriskDescr" : l_Params.Add(New SqlParameter("@pDivD_ThriskDescr", pDivD_ThriskDescr.Replace("*", "%") & "%"))

    ' The command text is "SELECT", the optional TOP, SelectStatement and the WHERE clause, in
    ' that order. SelectStatement must therefore supply the column list and a FROM exposing alias
    ' T1, with no WHERE of its own. With iCount = 50 and only pSSID set, the text is "SELECT  TOP
    ' 50   <SelectStatement> WHERE 1=1 AND T1.SSID=@pSSID".
    Dim l_sqlCommand As New SqlCommand("SELECT " & l_strTOP & " " & Gardetro_SS.SelectStatement & " " & _
                                       where_clause, l_oSqlConnection)
    ' Every @ placeholder in where_clause needs a matching parameter in this list, or execution
    ' fails with an undeclared-variable error.
    l_sqlCommand.Parameters.AddRange(l_Params.ToArray())
    ' Set to Nothing before the Try so the Finally block can tell whether ExecuteReader got as far
    ' as returning a reader.
    Dim dr As SqlDataReader = Nothing
    ' Rows accumulate here, but the collection is returned only after the Finally block. If
    ' reading throws part-way, the rows already read are discarded and the exception reaches the
    ' caller.
    Dim l_Col As New Gardetro_SSCollection
    Try
    dr = l_sqlCommand.ExecuteReader
    ' Each Read advances one row, and each column is looked up by name. The column order inside
    ' SelectStatement does not matter, but a name absent from the result set throws
    ' IndexOutOfRangeException.
    Do While dr.Read
      Dim l_Record As New Gardetro_SS
      ' Unlike the optional integer columns, SSID is converted with no DBNull test, so it is
      ' treated as present on every row.
      l_Record.SSID = Convert.ToInt32(dr("SSID"))
      ' Optional integer and date columns compare against DBNull.Value by reference, which works
      ' because DBNull has a single instance. Assigning Nothing then gives the property its
      ' default: 0 or DateTime.MinValue for a plain value type, or no value for a nullable one.
      If DBNull.Value Is dr("ID_Etos") Then l_Record.ID_Etos = Nothing Else l_Record.ID_Etos = Convert.ToInt32(dr("ID_Etos"))
      ' Text columns use "" & value, and VB concatenation turns DBNull into "", so a NULL column
      ' loads as "". ID_Tomos is read as text, while the other ID_ columns are read as Int32.
      l_Record.ID_Tomos = "" & dr("ID_Tomos")
      If DBNull.Value Is dr("ID_ArTomos") Then l_Record.ID_ArTomos = Nothing Else l_Record.ID_ArTomos = Convert.ToInt32(dr("ID_ArTomos"))
      If DBNull.Value Is dr("ID_OTADD_ID") Then l_Record.ID_OTADD_ID = Nothing Else l_Record.ID_OTADD_ID = Convert.ToInt32(dr("ID_OTADD_ID"))
      l_Record.ID_OTADD_Descr = "" & dr("ID_OTADD_Descr")
      l_Record.LixiarxeioAddress = "" & dr("LixiarxeioAddress")
      If DBNull.Value Is dr("LixiarxosID") Then l_Record.LixiarxosID = Nothing Else l_Record.LixiarxosID = Convert.ToInt32(dr("LixiarxosID"))
      ' DilSS_Date and DilSS_Time are both read with Convert.ToDateTime, but only DilSS_Date has
      ' range filters above.
      If DBNull.Value Is dr("DilSS_Date") Then l_Record.DilSS_Date = Nothing Else l_Record.DilSS_Date = Convert.ToDateTime(dr("DilSS_Date"))
      If DBNull.Value Is dr("DilSS_Time") Then l_Record.DilSS_Time = Nothing Else l_Record.DilSS_Time = Convert.ToDateTime(dr("DilSS_Time"))
      l_Record.SS_Location = "" & dr("SS_Location")
      l_Record.SS_SPraxi = "" & dr("SS_SPraxi")
      l_Record.SST_Edra = "" & dr("SST_Edra")
      l_Record.SST_FName = "" & dr("SST_FName")
      l_Record.SST_LName = "" & dr("SST_LName")
      l_Record.SS_ChildLName = "" & dr("SS_ChildLName")
      If DBNull.Value Is dr("SS_Date") Then l_Record.SS_Date = Nothing Else l_Record.SS_Date = Convert.ToDateTime(dr("SS_Date"))

      l_Record.M_FName = "" & dr("M_FName")
      l_Record.M_LName = "" & dr("M_LName")
      l_Record.MF_Name = "" & dr("MF_Name")
      l_Record.MM_Name = "" & dr("MM_Name")
      If DBNull.Value Is dr("M_EpagID") Then l_Record.M_EpagID = Nothing Else l_Record.M_EpagID = Convert.ToInt32(dr("M_EpagID"))
      If DBNull.Value Is dr("M_ThriskID") Then l_Record.M_ThriskID = Nothing Else l_Record.M_ThriskID = Convert.ToInt32(dr("M_ThriskID"))
      If DBNull.Value Is dr("M_YpikID") Then l_Record.M_YpikID = Nothing Else l_Record.M_YpikID = Convert.ToInt32(dr("M_YpikID"))
      l_Record.M_AddrRoad = "" & dr("M_AddrRoad")
      l_Record.M_AddrNo = "" & dr("M_AddrNo")
      l_Record.M_AddrCity = "" & dr("M_AddrCity")
      l_Record.M_AddrNomos = "" & dr("M_AddrNomos")
      l_Record.M_AddrCountry = "" & dr("M_AddrCountry")
      If DBNull.Value Is dr("M_BirthDate") Then l_Record.M_BirthDate = Nothing Else l_Record.M_BirthDate = Convert.ToDateTime(dr("M_BirthDate"))
      ' M_BirthPlace is loaded but has no search argument. The same holds for columns such as
      ' F_BirthPlace, DilSS_Time, Div_Lixiarxeio, SS_Comment, LixiarxosName, ID_OTADD_Descr and
      ' the OtaKALID pairs.
      l_Record.M_BirthPlace = "" & dr("M_BirthPlace")
      If DBNull.Value Is dr("M_Dim_OtaID") Then l_Record.M_Dim_OtaID = Nothing Else l_Record.M_Dim_OtaID = Convert.ToInt32(dr("M_Dim_OtaID"))
      If DBNull.Value Is dr("M_Dim_DDID") Then l_Record.M_Dim_DDID = Nothing Else l_Record.M_Dim_DDID = Convert.ToInt32(dr("M_Dim_DDID"))
      l_Record.M_Dim_AA = "" & dr("M_Dim_AA")
      l_Record.M_ADT = "" & dr("M_ADT")
      l_Record.M_ADT_Ekdosi = "" & dr("M_ADT_Ekdosi")
      If DBNull.Value Is dr("M_ADT_Date") Then l_Record.M_ADT_Date = Nothing Else l_Record.M_ADT_Date = Convert.ToDateTime(dr("M_ADT_Date"))


      ' The F_ fields are read with the same per-type rules as the M_ fields above.
      l_Record.F_FName = "" & dr("F_FName")
      l_Record.F_LName = "" & dr("F_LName")
      l_Record.FF_Name = "" & dr("FF_Name")
      l_Record.FM_Name = "" & dr("FM_Name")
      If DBNull.Value Is dr("F_EpagID") Then l_Record.F_EpagID = Nothing Else l_Record.F_EpagID = Convert.ToInt32(dr("F_EpagID"))
      If DBNull.Value Is dr("F_ThriskID") Then l_Record.F_ThriskID = Nothing Else l_Record.F_ThriskID = Convert.ToInt32(dr("F_ThriskID"))
      If DBNull.Value Is dr("F_YpikID") Then l_Record.F_YpikID = Nothing Else l_Record.F_YpikID = Convert.ToInt32(dr("F_YpikID"))
      l_Record.F_AddrRoad = "" & dr("F_AddrRoad")
      l_Record.F_AddrNo = "" & dr("F_AddrNo")
      l_Record.F_AddrCity = "" & dr("F_AddrCity")
      l_Record.F_AddrNomos = "" & dr("F_AddrNomos")
      l_Record.F_AddrCountry = "" & dr("F_AddrCountry")
      If DBNull.Value Is dr("F_BirthDate") Then l_Record.F_BirthDate = Nothing Else l_Record.F_BirthDate = Convert.ToDateTime(dr("F_BirthDate"))
      If DBNull.Value Is dr("F_Dim_OtaID") Then l_Record.F_Dim_OtaID = Nothing Else l_Record.F_Dim_OtaID = Convert.ToInt32(dr("F_Dim_OtaID"))
      l_Record.F_BirthPlace = "" & dr("F_BirthPlace")
      If DBNull.Value Is dr("F_Dim_DDID") Then l_Record.F_Dim_DDID = Nothing Else l_Record.F_Dim_DDID = Convert.ToInt32(dr("F_Dim_DDID"))
      l_Record.F_Dim_AA = "" & dr("F_Dim_AA")
      l_Record.F_ADT = "" & dr("F_ADT")
      l_Record.F_ADT_Ekdosi = "" & dr("F_ADT_Ekdosi")
      If DBNull.Value Is dr("F_ADT_Date") Then l_Record.F_ADT_Date = Nothing Else l_Record.F_ADT_Date = Convert.ToDateTime(dr("F_ADT_Date"))

      l_Record.Dil_LName = "" & dr("Dil_LName")
      l_Record.Dil_FName = "" & dr("Dil_FNAme")
      l_Record.Dil_Sex = "" & dr("Dil_Sex")
      If DBNull.Value Is dr("Dil_EpagID") Then l_Record.Dil_EpagID = Nothing Else l_Record.Dil_EpagID = Convert.ToInt32(dr("Dil_EpagID"))
      If DBNull.Value Is dr("Dil_ThriskID") Then l_Record.Dil_ThriskID = Nothing Else l_Record.Dil_ThriskID = Convert.ToInt32(dr("Dil_ThriskID"))
      If DBNull.Value Is dr("Dil_YpikID") Then l_Record.Dil_YpikID = Nothing Else l_Record.Dil_YpikID = Convert.ToInt32(dr("Dil_YpikID"))
      l_Record.Dil_ADT = "" & dr("Dil_ADT")
      l_Record.Dil_ADT_Ekdosi = "" & dr("Dil_ADT_Ekdosi")
      If DBNull.Value Is dr("Dil_ADT_Date") Then l_Record.Dil_ADT_Date = Nothing Else l_Record.Dil_ADT_Date = Convert.ToDateTime(dr("Dil_ADT_Date"))
      l_Record.Dil_AddrRoad = "" & dr("Dil_AddrRoad")
      l_Record.Dil_AddrNo = "" & dr("Dil_AddrNo")
      l_Record.Dil_AddrCity = "" & dr("Dil_AddrCity")
      l_Record.Dil_AddrNomos = "" & dr("Dil_AddrNomos")
      l_Record.Dil_AddrCountry = "" & dr("Dil_AddrCountry")

      ' DivD_Address is a single text column, unlike the split address parts of the other blocks,
      ' and loads as "" when NULL.
      l_Record.DivD_FullName = "" & dr("DivD_FullName")
      If DBNull.Value Is dr("DivD_EpagID") Then l_Record.DivD_EpagID = Nothing Else l_Record.DivD_EpagID = Convert.ToInt32(dr("DivD_EpagID"))
      If DBNull.Value Is dr("DivD_ThriskID") Then l_Record.DivD_ThriskID = Nothing Else l_Record.DivD_ThriskID = Convert.ToInt32(dr("DivD_ThriskID"))
      l_Record.DivD_Address = "" & dr("DivD_Address")
      l_Record.DivD_ADT = "" & dr("DivD_ADT")
      l_Record.DivD_ADT_Ekdosi = "" & dr("DivD_ADT_Ekdosi")
      If DBNull.Value Is dr("DivD_ADT_Date") Then l_Record.DivD_ADT_Date = Nothing Else l_Record.DivD_ADT_Date = Convert.ToDateTime(dr("DivD_ADT_Date"))

      ' Div_Typos is converted to Int32 here, while its filter above passed the argument as a
      ' string parameter.
      l_Record.Div_Praxi = "" & dr("Div_Praxi")
      l_Record.Div_Lixiarxeio = "" & dr("Div_Lixiarxeio")
      l_Record.SS_Comment = "" & dr("SS_Comment")
      If DBNull.Value Is dr("Div_Date") Then l_Record.Div_Date = Nothing Else l_Record.Div_Date = Convert.ToDateTime(dr("Div_Date"))
      If DBNull.Value Is dr("Div_Typos") Then l_Record.Div_Typos = Nothing Else l_Record.Div_Typos = Convert.ToInt32(dr("Div_Typos"))
      If DBNull.Value Is dr("Div_DilDate") Then l_Record.Div_DilDate = Nothing Else l_Record.Div_DilDate = Convert.ToDateTime(dr("Div_DilDate"))
      l_Record.LixiarxosName = "" & dr("LixiarxosName")

      l_Record.M_EpagDescr = "" & dr("M_EpagDescr")
      l_Record.M_ThriskDescr = "" & dr("M_ThriskDescr")
      l_Record.M_YpikDescr = "" & dr("M_YpikDescr")
      l_Record.M_Dim_OtaDescr = "" & dr("M_Dim_OtaDescr")
      l_Record.M_Dim_DDDescr = "" & dr("M_Dim_DDDescr")

      l_Record.F_EpagDescr = "" & dr("F_EpagDescr")
      l_Record.F_ThriskDescr = "" & dr("F_ThriskDescr")
      l_Record.F_YpikDescr = "" & dr("F_YpikDescr")
      l_Record.F_Dim_OtaDescr = "" & dr("F_Dim_OtaDescr")
      l_Record.F_Dim_DDDescr = "" & dr("F_Dim_DDDescr")

      l_Record.Dil_EpagDescr = "" & dr("Dil_EpagDescr")
      l_Record.Dil_ThriskDescr = "" & dr("Dil_ThriskDescr")
      l_Record.Dil_YpikDescr = "" & dr("Dil_YpikDescr")

      l_Record.DivD_EpagDescr = "" & dr("DivD_EpagDescr")
      l_Record.DivD_ThriskDescr = "" & dr("DivD_ThriskDescr")

      ' Each OtaKALID column pairs an optional integer with its description text, and neither has
      ' a matching filter argument.
      If DBNull.Value Is dr("M_Dim_OtaKALID") Then l_Record.M_Dim_OtaKALID = Nothing Else l_Record.M_Dim_OtaKALID = Convert.ToInt32(dr("M_Dim_OtaKALID"))
      l_Record.M_Dim_OtaKALID_Descr = "" & dr("M_Dim_OtaKALID_Descr")

      If DBNull.Value Is dr("F_Dim_OtaKALID") Then l_Record.F_Dim_OtaKALID = Nothing Else l_Record.F_Dim_OtaKALID = Convert.ToInt32(dr("F_Dim_OtaKALID"))
      l_Record.F_Dim_OtaKALID_Descr = "" & dr("F_Dim_OtaKALID_Descr")

      ' Records are added in the order the reader returns them. where_clause adds no ORDER BY, so
      ' any ordering must come from SelectStatement.
      l_Col.Add(l_Record)
    Loop
    Finally
    ' dr is still Nothing when ExecuteReader threw, hence the check. The reader is closed before
    ' the connection so it releases the connection first.
    If dr IsNot Nothing Then dr.Close()
    l_sqlCommand.Dispose()

    ' These steps run on every path, including an exception from ExecuteReader or from a field
    ' conversion, which continues to the caller once cleanup is done.
    l_oSqlConnection.Close()
    l_oSqlConnection.Dispose()
    End Try

    ' Returns the filled collection, or an empty one when no row matched. It is never Nothing on a
    ' normal return.
    Return l_Col
  End Function
End Class
