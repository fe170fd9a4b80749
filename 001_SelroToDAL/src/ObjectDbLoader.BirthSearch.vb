Imports System.Data.SqlClient
Imports SelroTo.Common
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader
    ''' <summary>
    ''' Builds one SELECT from every non-empty filter argument, runs it, and maps each returned row
    ''' to a Gardetro_Gen in the collection it returns. An empty string means "no filter" for every
    ''' argument, and each non-empty one adds an AND condition, so all given filters must hold
    ''' together. Text fields are mostly prefix matches, ids are equality matches, flags take "1"
    ''' for set and any other text for unset, and dates are parsed on the client. iCount caps the
    ''' row count, with -1 meaning no cap.
    ''' </summary>
    Public Overloads Shared Function LoadAllGardetro_GenFromDb(ByVal pID_Etos As String, ByVal pID_Tomos As String , ByVal pID_ArTomos As String, _
                                                         ByVal pID_OTADD_ID As String, ByVal pChild_FName As String, _
                                                         ByVal pChild_LName As String, ByVal pChild_Sex As String, _
                                                         ByVal pBirth_Time As String, ByVal pBirthTypeID As String, _
                                                         ByVal pBirth_ChildAA As String, ByVal pBirth_Place As String, _
                                                         ByVal pIsBornDead As String, ByVal pClinicID As String, _
                                                         ByVal pChild_Mar_OtaID As String, _
                                                         ByVal pChild_Mar_DDID As String, ByVal pDilG_Year As String, ByVal pDilG_No As String, _
                                                         ByVal pLixiarxeioAddress As String, ByVal pLixiarxosID As String, _
                                                         ByVal pDilG_Lname As String, ByVal pDilG_Fname As String, ByVal pDilG_ADT As String, _
                                                         ByVal pDilG_EpagID As String, _
                                                         ByVal pFA_Lname As String, ByVal pFA_Fname As String, ByVal pFA_FatherName As String, _
                                                         ByVal pFA_EpagID As String, ByVal pFA_ThriskID As String, ByVal pFA_YpikID As String, _
                                                         ByVal pFA_AddrRoad As String, ByVal pFA_AddrNo As String, ByVal pFA_AddrCity As String, _
                                                         ByVal pFA_AddrNomos As String, ByVal pFA_AddrCountry As String, _
                                                         ByVal pFA_Dim_OtaID As String, ByVal pFA_Dim_DDID As String, ByVal pFA_Dim_No As String, _
                                                         ByVal pFA_BirthDate As String, ByVal pFA_BirthYear As String, _
                                                         ByVal pFA_EducationID As String, ByVal pFA_Mar_OtaID As String, _
                                                         ByVal pFA_Mar_DDID As String, ByVal pFA_Mar_No As String, ByVal pFA_ADT As String, _
                                                         ByVal pFA_ADT_Ekdosi As String, ByVal pFA_ADT_Date As String, _
                                                         ByVal pFA_ChildAA As String, _
                                                         ByVal pMA_Lname As String, ByVal pMA_Fname As String, ByVal pMA_FatherName As String, _
                                                         ByVal pMA_Genos As String, _
                                                         ByVal pMA_EpagID As String, ByVal pMA_ThriskID As String, ByVal pMA_YpikID As String, _
                                                         ByVal pMA_AddrRoad As String, ByVal pMA_AddrNo As String, ByVal pMA_AddrCity As String, _
                                                         ByVal pMA_AddrNomos As String, ByVal pMA_AddrCountry As String, _
                                                         ByVal pMA_Dim_OtaID As String, ByVal pMA_Dim_DDID As String, ByVal pMA_Dim_No As String, _
                                                         ByVal pMA_BirthDate As String, ByVal pMA_BirthYear As String, _
                                                         ByVal pMA_EducationID As String, ByVal pMA_ADT As String, ByVal pMA_ADT_Ekdosi As String, _
                                                         ByVal pMA_ADT_Date As String, ByVal pMA_ChildAA As String, _
                                                         ByVal pVAP_Date As String, ByVal pVAP_Place As String, ByVal pVAP_ChurchType As String, _
                                                         ByVal pVAP_ChurchName As String, _
                                                         ByVal pVAP_ThriskID As String, ByVal pVAP_IereasType As String, _
                                                         ByVal pVAP_IereasName As String, ByVal pVAP_Anadoxos As String, _
                                                         ByVal pVAP_Dil_Name As String, ByVal pVAP_Dil_ADT As String, ByVal pVAP_Dil_addrRoad As String, _
                                                         ByVal pVAP_Dil_addrNo As String, ByVal pVAP_Dil_addrCity As String, _
                                                         ByVal pVAP_Dil_addrNomos As String, ByVal pVAP_Dil_addrCountry As String, _
                                                         ByVal pVAP_Dil_Date As String, ByVal pVAP_Comment As String, ByVal pIsOnomatodosia As String, _
                                                         ByVal pOnomat_date As String, ByVal pDeath_Doctor As String, _
                                                         ByVal pDeath_Vev_Date As String, ByVal pDeath_Place As String, _
                                                         ByVal pDeath_Place_Eidos As String, ByVal pDeath_reason As String, _
                                                         ByVal pDeath_Date As String, ByVal pDeath_Time As String, ByVal pIsClassified As String, _
                                                         ByVal pIsAnagnorisi As String, ByVal pIsApokirixi As String, _
                                                         ByVal pFromDilgDt As String, ByVal pToDilgDt As String, _
                                                         ByVal pDilgYear As String, ByVal pFromBirthDate As String, ByVal pToBirthDate As String, _
                                                         ByVal pBirthYear As String, ByVal pXMLSync As String, _
                                                         ByVal pParavolo_Paid As String, ByVal pPreg_duration As String, _
                                                         ByVal pChild_DimMiteras As String, ByVal pChild_isLegal As String, ByVal pGen_Place As String, _
                                                         ByVal pHasMetavoles As String, _
                                                         ByVal iCount As Integer) As Gardetro_GenCollection
        ' ExecuteReader below needs an open connection and nothing in this method calls Open, so
        ' GetNewConnection has to return one that is already open. This method owns the
        ' connection: it disposes it when the execute fails and closes and disposes it at the end
        ' otherwise.
        Dim cn As SqlConnection = GetNewConnection()
        Dim sqlSelect, sqlWhere As String

        ' An iCount of -1 leaves TOP out. Any other value is written straight into the SQL text,
        ' so 50 gives "SELECT  TOP 50  ..." and 0 returns no rows. Callers are expected to pass -1
        ' or a count of zero or more.
        sqlSelect = If(iCount <> -1, " TOP " & iCount & " ", "")
        sqlWhere = ""
        ' User-supplied text goes into this list as named parameters rather than into the SQL
        ' text. Only values already parsed as dates, times or integers, and fixed comparison
        ' operators, are written into sqlWhere directly.
        Dim sqlParams As New List(Of SqlParameter)

        ' Starting the clause with 1=1 lets every later filter append " AND ..." without checking
        ' whether it is the first condition. The change-list test is decided first because it
        ' chooses how that clause begins.
        If pHasMetavoles <> "" Then
            ' pHasMetavoles is a String compared with the Integer 1, so VB converts the text to a
            ' number. "1" keeps only records whose GenID appears in Gardetro_M2M_Met, and other
            ' numeric text such as "0" keeps only records whose GenID does not. Non-numeric text
            ' throws here, before any query is built.
            If pHasMetavoles = 1 Then
                sqlWhere = "WHERE 1=1 AND T1.GenID in (select GenID from Gardetro_M2M_Met)"
            Else
                ' The IS NOT NULL guard is needed because NOT IN against a list that contains a
                ' NULL is unknown for every row. Without the guard, a single NULL GenID in
                ' Gardetro_M2M_Met would make this branch return no records at all.
                sqlWhere = "WHERE 1=1 AND T1.GenID not in (select GenID from Gardetro_M2M_Met where GenID is not Null)"
            End If
        Else
            sqlWhere = "WHERE 1=1"
        End If

        ' Identifier filters test equality through a parameter. The string is sent as text and the
        ' server converts it to the column's type, so "2020" compares with an integer column as
        ' 2020, while text the server cannot convert makes the query fail.
        If pID_Etos <> "" Then
            sqlWhere &= " AND T1.ID_Etos=@pID_Etos"
            sqlParams.Add(New SqlParameter("@pID_Etos", pID_Etos))
        End If

        ' ID_Tomos is filtered by exact equality even though it is read back as text below. "12"
        ' therefore does not match "12A".
        If pID_Tomos <> "" Then
            sqlWhere &= " AND T1.ID_Tomos=@pID_Tomos"
            sqlParams.Add(New SqlParameter("@pID_Tomos", pID_Tomos))
        End If

        If pID_ArTomos <> "" Then
            sqlWhere &= " AND T1.ID_ArTomos=@pID_ArTomos"
            sqlParams.Add(New SqlParameter("@pID_ArTomos", pID_ArTomos))
        End If

        If pID_OTADD_ID <> "" Then
            ' This column is written without the T1 prefix. It must be a name that exists in only
            ' one table of Gardetro_Gen.SelectStatement, or SQL Server rejects the whole query as
            ' ambiguous.
            sqlWhere &= " AND ID_OTADD_ID=@pID_OTADD_ID"
            sqlParams.Add(New SqlParameter("@pID_OTADD_ID", pID_OTADD_ID))
        End If

        If pChild_FName <> "" Then
            ' Name filters are prefix matches: the appended % makes "Pap" match both
            ' "Papadopoulos" and "Papas". The value is not escaped, so % or _ typed by the caller
            ' also act as wildcards.
            sqlWhere &= " AND T1.Child_FName LIKE @pChild_FName"
            sqlParams.Add(New SqlParameter("@pChild_FName", pChild_FName & "%"))
        End If

        ' This is the same prefix rule as the first name. When both names are given, both prefixes
        ' must match the same record.
        If pChild_LName <> "" Then
            sqlWhere &= " AND T1.Child_LName LIKE @pChild_LName"
            sqlParams.Add(New SqlParameter("@pChild_LName", pChild_LName & "%"))
        End If

        If pChild_Sex <> "" Then
            ' No % is appended here, so LIKE compares the whole value as given. Unless the caller
            ' includes wildcards, this behaves as an equality test: "M" matches only "M".
            sqlWhere &= " AND T1.Child_Sex LIKE @pChild_Sex"
            sqlParams.Add(New SqlParameter("@pChild_Sex", pChild_Sex))
        End If

        ' Convert.ToDateTime reads the text in the current culture, and the result is written as
        ' an ISO 'yyyy-MM-dd' literal so the server reads the same day whatever its own settings.
        ' In a day-first culture, "15/03/2020" becomes '2020-03-15'.
        If pFromDilgDt <> "" Then
            Try
                ' The whole right-hand side is built before &= assigns it. If the parse throws,
                ' sqlWhere stays exactly as it was and the search runs without this lower bound.
                sqlWhere &= " AND T1.Dilg_Date >='" & Convert.ToDateTime(pFromDilgDt).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception

            End Try
        End If


        ' The From and To bounds are independent and both inclusive. Giving only one leaves the
        ' range open on the other side, and giving To earlier than From matches nothing.
        If pToDilgDt <> "" Then
            Try
                sqlWhere &= " AND T1.Dilg_Date <='" & Convert.ToDateTime(pToDilgDt).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception

            End Try
        End If

        ' The year becomes an inclusive range on Dilg_Date: "2019" gives Dilg_Date >= '2019-01-01'
        ' AND Dilg_Date <= '2019-12-31'. It is ANDed with any From/To bounds, so year 2019 with
        ' From "2019-06-01" leaves June to December 2019. Text that is not an integer makes
        ' Convert.ToInt32 throw, and the year range is left out.
        If pDilgYear <> "" Then
            Try
                sqlWhere &= " AND T1.Dilg_Date >='" & Convert.ToInt32(pDilgYear) & "-01-01' AND T1.Dilg_Date <='" & Convert.ToInt32(pDilgYear) & "-12-31'"
            Catch ex As Exception

            End Try
        End If

        ' Birth_Date bounds follow the same rule as the Dilg_Date bounds: each is parsed in the
        ' current culture, inclusive, and dropped if it does not parse.
        If pFromBirthDate <> "" Then
            Try
                sqlWhere &= " AND T1.Birth_Date >='" & Convert.ToDateTime(pFromBirthDate).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception

            End Try
        End If


        If pToBirthDate <> "" Then
            Try
                sqlWhere &= " AND T1.Birth_Date <='" & Convert.ToDateTime(pToBirthDate).ToString("yyyy-MM-dd") & "'"
            Catch ex As Exception

            End Try
        End If

        ' pBirthYear filters on the year of Birth_Date through the same January-to-December range.
        ' For example, "1985" gives Birth_Date >= '1985-01-01' AND Birth_Date <= '1985-12-31'.
        If pBirthYear <> "" Then
            Try
                sqlWhere &= " AND T1.Birth_Date >='" & Convert.ToInt32(pBirthYear) & "-01-01' AND T1.Birth_Date <='" & Convert.ToInt32(pBirthYear) & "-12-31'"
            Catch ex As Exception

            End Try
        End If

        ' Only the time of day is compared. CONVERT style 8 renders Birth_Time as hh:mi:ss, and
        ' the input is parsed and formatted to match. Input "14:30" parses to 14:30 on today's
        ' date and becomes '14:30:00', so it matches only times stored at exactly that second.
        If pBirth_Time <> "" Then
            Try
                sqlWhere &= " AND convert(varchar(8), T1.Birth_Time, 8) ='" & Convert.ToDateTime(pBirth_Time).ToString("HH:mm:ss") & "'"
            Catch ex As Exception

            End Try
        End If

        ' Birth type is a plain id equality. The text is converted by the server, like the other
        ' id filters.
        If pBirthTypeID <> "" Then
            sqlWhere &= " AND T1.BirthTypeID=@pBirthTypeID"
            sqlParams.Add(New SqlParameter("@pBirthTypeID", pBirthTypeID))
        End If

        ' Birth_ChildAA is compared for equality, so "2" finds only records holding 2.
        If pBirth_ChildAA <> "" Then
            sqlWhere &= " AND T1.Birth_ChildAA=@pBirth_ChildAA"
            sqlParams.Add(New SqlParameter("@pBirth_ChildAA", pBirth_ChildAA))
        End If

        ' Birth_Place is a prefix match. Gen_Place further down is a separate exact id test.
        If pBirth_Place <> "" Then
            sqlWhere &= " AND T1.Birth_Place LIKE @pBirth_Place"
            sqlParams.Add(New SqlParameter("@pBirth_Place", pBirth_Place & "%"))
        End If

        If pIsBornDead <> "" Then
            ' Flag filters write a fixed operator instead of a parameter. "1" selects rows where
            ' the column is non-zero, and any other non-empty text, such as "0" or "no", selects
            ' rows where it is zero. Rows holding NULL satisfy neither test, so they drop out
            ' whenever this filter is set.
            sqlWhere &= " AND T1.IsBornDead" & IIf(pIsBornDead = "1", "<>0", "=0")
        End If

        ' ClinicID is an equality test, so one clinic id finds only that clinic's records.
        If pClinicID <> "" Then
            sqlWhere &= " AND T1.ClinicID=@pClinicID"
            sqlParams.Add(New SqlParameter("@pClinicID", pClinicID))
        End If

        ' The two Child_Mar ids are independent filters. Giving both requires both to match on the
        ' same record.
        If pChild_Mar_OtaID <> "" Then
            sqlWhere &= " AND T1.Child_Mar_OtaID=@pChild_Mar_OtaID"
            sqlParams.Add(New SqlParameter("@pChild_Mar_OtaID", pChild_Mar_OtaID))
        End If

        If pChild_Mar_DDID <> "" Then
            sqlWhere &= " AND T1.Child_Mar_DDID=@pChild_Mar_DDID"
            sqlParams.Add(New SqlParameter("@pChild_Mar_DDID", pChild_Mar_DDID))
        End If

        ' pDilG_Year tests the DilG_Year column itself, while pDilgYear above ranges over
        ' Dilg_Date. They are separate arguments, and both apply when both are given.
        If pDilG_Year <> "" Then
            sqlWhere &= " AND T1.DilG_Year=@pDilG_Year"
            sqlParams.Add(New SqlParameter("@pDilG_Year", pDilG_Year))
        End If

        If pDilG_No <> "" Then
            ' Document numbers and identity fields use LIKE without adding %. They match the whole
            ' text unless the caller adds wildcards: "12" finds only "12", while "12%" also finds
            ' "120".
            sqlWhere &= " AND T1.DilG_No LIKE @pDilG_No"
            sqlParams.Add(New SqlParameter("@pDilG_No", pDilG_No))
        End If

        ' The address is a prefix match, so the leading part of the stored address is enough.
        If pLixiarxeioAddress <> "" Then
            sqlWhere &= " AND T1.LixiarxeioAddress LIKE @pLixiarxeioAddress"
            sqlParams.Add(New SqlParameter("@pLixiarxeioAddress", pLixiarxeioAddress & "%"))
        End If

        ' LixiarxosID is an equality test on the id. The matching description is read as
        ' LixiarxosDescr but is not filtered.
        If pLixiarxosID <> "" Then
            sqlWhere &= " AND T1.LixiarxosID=@pLixiarxosID"
            sqlParams.Add(New SqlParameter("@pLixiarxosID", pLixiarxosID))
        End If

        ' The DilG name fields follow the prefix rule used for the child's names.
        If pDilG_Lname <> "" Then
            sqlWhere &= " AND T1.DilG_Lname LIKE @pDilG_Lname"
            sqlParams.Add(New SqlParameter("@pDilG_Lname", pDilG_Lname & "%"))
        End If

        If pDilG_Fname <> "" Then
            sqlWhere &= " AND T1.DilG_Fname LIKE @pDilG_Fname"
            sqlParams.Add(New SqlParameter("@pDilG_Fname", pDilG_Fname & "%"))
        End If

        ' DilG_ADT takes the value as the whole pattern, with no trailing %.
        If pDilG_ADT <> "" Then
            sqlWhere &= " AND T1.DilG_ADT LIKE @pDilG_ADT"
            sqlParams.Add(New SqlParameter("@pDilG_ADT", pDilG_ADT))
        End If

        ' The occupation-style id fields such as DilG_EpagID, FA_EpagID and MA_EpagID are equality
        ' tests. Their descriptions are read below but cannot be searched here.
        If pDilG_EpagID <> "" Then
            sqlWhere &= " AND T1.DilG_EpagID=@pDilG_EpagID"
            sqlParams.Add(New SqlParameter("@pDilG_EpagID", pDilG_EpagID))
        End If

        ' The FA name, father name and address text fields from here on use prefix matching.
        If pFA_Lname <> "" Then
            sqlWhere &= " AND T1.FA_Lname LIKE @pFA_Lname"
            sqlParams.Add(New SqlParameter("@pFA_Lname", pFA_Lname & "%"))
        End If

        If pFA_Fname <> "" Then
            sqlWhere &= " AND T1.FA_Fname LIKE @pFA_Fname"
            sqlParams.Add(New SqlParameter("@pFA_Fname", pFA_Fname & "%"))
        End If

        If pFA_FatherName <> "" Then
            sqlWhere &= " AND T1.FA_FatherName LIKE @pFA_FatherName"
            sqlParams.Add(New SqlParameter("@pFA_FatherName", pFA_FatherName & "%"))
        End If

        ' The FA id fields are exact equality tests, one parameter each.
        If pFA_EpagID <> "" Then
            sqlWhere &= " AND T1.FA_EpagID=@pFA_EpagID"
            sqlParams.Add(New SqlParameter("@pFA_EpagID", pFA_EpagID))
        End If

        If pFA_ThriskID <> "" Then
            sqlWhere &= " AND T1.FA_ThriskID=@pFA_ThriskID"
            sqlParams.Add(New SqlParameter("@pFA_ThriskID", pFA_ThriskID))
        End If

        If pFA_YpikID <> "" Then
            sqlWhere &= " AND T1.FA_YpikID=@pFA_YpikID"
            sqlParams.Add(New SqlParameter("@pFA_YpikID", pFA_YpikID))
        End If

        If pFA_AddrRoad <> "" Then
            sqlWhere &= " AND T1.FA_AddrRoad LIKE @pFA_AddrRoad"
            sqlParams.Add(New SqlParameter("@pFA_AddrRoad", pFA_AddrRoad & "%"))
        End If

        ' FA_AddrNo takes the value as the whole pattern, so "5" does not match "5A".
        If pFA_AddrNo <> "" Then
            sqlWhere &= " AND T1.FA_AddrNo LIKE @pFA_AddrNo"
            sqlParams.Add(New SqlParameter("@pFA_AddrNo", pFA_AddrNo))
        End If

        If pFA_AddrCity <> "" Then
            sqlWhere &= " AND T1.FA_AddrCity LIKE @pFA_AddrCity"
            sqlParams.Add(New SqlParameter("@pFA_AddrCity", pFA_AddrCity & "%"))
        End If

        If pFA_AddrNomos <> "" Then
            sqlWhere &= " AND T1.FA_AddrNomos LIKE @pFA_AddrNomos"
            sqlParams.Add(New SqlParameter("@pFA_AddrNomos", pFA_AddrNomos & "%"))
        End If

        If pFA_AddrCountry <> "" Then
            sqlWhere &= " AND T1.FA_AddrCountry LIKE @pFA_AddrCountry"
            sqlParams.Add(New SqlParameter("@pFA_AddrCountry", pFA_AddrCountry & "%"))
        End If

        ' The FA_Dim OtaID and DDID ids are tested separately. Giving only one of them ignores the
        ' other.
        If pFA_Dim_OtaID <> "" Then
            sqlWhere &= " AND T1.FA_Dim_OtaID=@pFA_Dim_OtaID"
            sqlParams.Add(New SqlParameter("@pFA_Dim_OtaID", pFA_Dim_OtaID))
        End If

        If pFA_Dim_DDID <> "" Then
            sqlWhere &= " AND T1.FA_Dim_DDID=@pFA_Dim_DDID"
            sqlParams.Add(New SqlParameter("@pFA_Dim_DDID", pFA_Dim_DDID))
        End If

        ' FA_Dim_No takes the value as the whole pattern, like the other number fields.
        If pFA_Dim_No <> "" Then
            sqlWhere &= " AND T1.FA_Dim_No LIKE @pFA_Dim_No"
            sqlParams.Add(New SqlParameter("@pFA_Dim_No", pFA_Dim_No))
        End If

        If pFA_BirthDate <> "" Then
            Try
                ' DateFilterSql gets the raw text and the shared parameter list, and it returns
                ' the condition placed after the column name. If it throws, this filter is
                ' skipped. sqlWhere keeps its earlier value because the concatenation is assigned
                ' only after the call returns.
                sqlWhere &= " AND T1.FA_BirthDate " & DateFilterSql(pFA_BirthDate, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' pFA_BirthYear tests the FA_BirthYear column and is independent of the FA_BirthDate
        ' condition above. Both apply when both are given.
        If pFA_BirthYear <> "" Then
            sqlWhere &= " AND T1.FA_BirthYear=@pFA_BirthYear"
            sqlParams.Add(New SqlParameter("@pFA_BirthYear", pFA_BirthYear))
        End If

        ' Education is an equality test on the id. The description is read into FA_EducationDescr.
        If pFA_EducationID <> "" Then
            sqlWhere &= " AND T1.FA_EducationID=@pFA_EducationID"
            sqlParams.Add(New SqlParameter("@pFA_EducationID", pFA_EducationID))
        End If

        If pFA_Mar_OtaID <> "" Then
            sqlWhere &= " AND T1.FA_Mar_OtaID=@pFA_Mar_OtaID"
            sqlParams.Add(New SqlParameter("@pFA_Mar_OtaID", pFA_Mar_OtaID))
        End If

        If pFA_Mar_DDID <> "" Then
            sqlWhere &= " AND T1.FA_Mar_DDID=@pFA_Mar_DDID"
            sqlParams.Add(New SqlParameter("@pFA_Mar_DDID", pFA_Mar_DDID))
        End If

        ' FA_Mar_No takes the value as the whole pattern, so a prefix needs a trailing % from the
        ' caller.
        If pFA_Mar_No <> "" Then
            sqlWhere &= " AND T1.FA_Mar_No LIKE @pFA_Mar_No"
            sqlParams.Add(New SqlParameter("@pFA_Mar_No", pFA_Mar_No))
        End If

        If pFA_ADT <> "" Then
            sqlWhere &= " AND T1.FA_ADT LIKE @pFA_ADT"
            sqlParams.Add(New SqlParameter("@pFA_ADT", pFA_ADT))
        End If

        If pFA_ADT_Ekdosi <> "" Then
            sqlWhere &= " AND T1.FA_ADT_Ekdosi LIKE @pFA_ADT_Ekdosi"
            sqlParams.Add(New SqlParameter("@pFA_ADT_Ekdosi", pFA_ADT_Ekdosi))
        End If

        ' FA_ADT_Date goes through DateFilterSql like the other single-date fields. A failure
        ' there drops only this condition.
        If pFA_ADT_Date <> "" Then
            Try
                sqlWhere &= " AND T1.FA_ADT_Date " & DateFilterSql(pFA_ADT_Date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' FA_ChildAA is an equality test on the count value.
        If pFA_ChildAA <> "" Then
            sqlWhere &= " AND T1.FA_ChildAA=@pFA_ChildAA"
            sqlParams.Add(New SqlParameter("@pFA_ChildAA", pFA_ChildAA))
        End If

        ' The MA name, father name and Genos fields are prefix matches, mirroring the FA block.
        If pMA_Lname <> "" Then
            sqlWhere &= " AND T1.MA_Lname LIKE @pMA_Lname"
            sqlParams.Add(New SqlParameter("@pMA_Lname", pMA_Lname & "%"))
        End If

        If pMA_Fname <> "" Then
            sqlWhere &= " AND T1.MA_Fname LIKE @pMA_Fname"
            sqlParams.Add(New SqlParameter("@pMA_Fname", pMA_Fname & "%"))
        End If

        If pMA_FatherName <> "" Then
            sqlWhere &= " AND T1.MA_FatherName LIKE @pMA_FatherName"
            sqlParams.Add(New SqlParameter("@pMA_FatherName", pMA_FatherName & "%"))
        End If

        If pMA_Genos <> "" Then
            sqlWhere &= " AND T1.MA_Genos LIKE @pMA_Genos"
            sqlParams.Add(New SqlParameter("@pMA_Genos", pMA_Genos & "%"))
        End If

        ' The MA id fields are equality tests, each with its own parameter name, so no name
        ' collides with the FA ones.
        If pMA_EpagID <> "" Then
            sqlWhere &= " AND T1.MA_EpagID=@pMA_EpagID"
            sqlParams.Add(New SqlParameter("@pMA_EpagID", pMA_EpagID))
        End If

        If pMA_ThriskID <> "" Then
            sqlWhere &= " AND T1.MA_ThriskID=@pMA_ThriskID"
            sqlParams.Add(New SqlParameter("@pMA_ThriskID", pMA_ThriskID))
        End If

        If pMA_YpikID <> "" Then
            sqlWhere &= " AND T1.MA_YpikID=@pMA_YpikID"
            sqlParams.Add(New SqlParameter("@pMA_YpikID", pMA_YpikID))
        End If

        ' The MA address text fields are prefix matches, except MA_AddrNo, which takes the value
        ' as the whole pattern.
        If pMA_AddrRoad <> "" Then
            sqlWhere &= " AND T1.MA_AddrRoad LIKE @pMA_AddrRoad"
            sqlParams.Add(New SqlParameter("@pMA_AddrRoad", pMA_AddrRoad & "%"))
        End If

        If pMA_AddrNo <> "" Then
            sqlWhere &= " AND T1.MA_AddrNo LIKE @pMA_AddrNo"
            sqlParams.Add(New SqlParameter("@pMA_AddrNo", pMA_AddrNo))
        End If

        If pMA_AddrCity <> "" Then
            sqlWhere &= " AND T1.MA_AddrCity LIKE @pMA_AddrCity"
            sqlParams.Add(New SqlParameter("@pMA_AddrCity", pMA_AddrCity & "%"))
        End If

        If pMA_AddrNomos <> "" Then
            sqlWhere &= " AND T1.MA_AddrNomos LIKE @pMA_AddrNomos"
            sqlParams.Add(New SqlParameter("@pMA_AddrNomos", pMA_AddrNomos & "%"))
        End If

        If pMA_AddrCountry <> "" Then
            sqlWhere &= " AND T1.MA_AddrCountry LIKE @pMA_AddrCountry"
            sqlParams.Add(New SqlParameter("@pMA_AddrCountry", pMA_AddrCountry & "%"))
        End If

        ' The MA_Dim ids are separate equality tests, and MA_Dim_No below is matched as a whole
        ' pattern.
        If pMA_Dim_OtaID <> "" Then
            sqlWhere &= " AND T1.MA_Dim_OtaID=@pMA_Dim_OtaID"
            sqlParams.Add(New SqlParameter("@pMA_Dim_OtaID", pMA_Dim_OtaID))
        End If

        If pMA_Dim_DDID <> "" Then
            sqlWhere &= " AND T1.MA_Dim_DDID=@pMA_Dim_DDID"
            sqlParams.Add(New SqlParameter("@pMA_Dim_DDID", pMA_Dim_DDID))
        End If

        If pMA_Dim_No <> "" Then
            sqlWhere &= " AND T1.MA_Dim_No LIKE @pMA_Dim_No"
            sqlParams.Add(New SqlParameter("@pMA_Dim_No", pMA_Dim_No))
        End If

        ' MA_BirthDate and MA_ADT_Date use DateFilterSql and are each skipped on their own if it
        ' throws.
        If pMA_BirthDate <> "" Then
            Try
                sqlWhere &= " AND T1.MA_BirthDate " & DateFilterSql(pMA_BirthDate, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' MA_BirthYear is an equality test on its own column, separate from MA_BirthDate.
        If pMA_BirthYear <> "" Then
            sqlWhere &= " AND T1.MA_BirthYear=@pMA_BirthYear"
            sqlParams.Add(New SqlParameter("@pMA_BirthYear", pMA_BirthYear))
        End If

        If pMA_EducationID <> "" Then
            sqlWhere &= " AND T1.MA_EducationID=@pMA_EducationID"
            sqlParams.Add(New SqlParameter("@pMA_EducationID", pMA_EducationID))
        End If

        If pMA_ADT <> "" Then
            sqlWhere &= " AND T1.MA_ADT LIKE @pMA_ADT"
            sqlParams.Add(New SqlParameter("@pMA_ADT", pMA_ADT))
        End If

        ' MA_ADT_Ekdosi gets a trailing %, so it matches by prefix.
        If pMA_ADT_Ekdosi <> "" Then
            sqlWhere &= " AND T1.MA_ADT_Ekdosi LIKE @pMA_ADT_Ekdosi"
            sqlParams.Add(New SqlParameter("@pMA_ADT_Ekdosi", pMA_ADT_Ekdosi & "%"))
        End If

        If pMA_ADT_Date <> "" Then
            Try
                sqlWhere &= " AND T1.MA_ADT_Date " & DateFilterSql(pMA_ADT_Date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        If pMA_ChildAA <> "" Then
            sqlWhere &= " AND T1.MA_ChildAA=@pMA_ChildAA"
            sqlParams.Add(New SqlParameter("@pMA_ChildAA", pMA_ChildAA))
        End If

        ' VAP_Date is handed to DateFilterSql, and its condition is appended only if the call
        ' returns.
        If pVAP_Date <> "" Then
            Try
                sqlWhere &= " AND T1.VAP_Date " & DateFilterSql(pVAP_Date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' The VAP place and church text fields are prefix matches.
        If pVAP_Place <> "" Then
            sqlWhere &= " AND T1.VAP_Place LIKE @pVAP_Place"
            sqlParams.Add(New SqlParameter("@pVAP_Place", pVAP_Place & "%"))
        End If

        If pVAP_ChurchType <> "" Then
            sqlWhere &= " AND T1.VAP_ChurchType LIKE @pVAP_ChurchType"
            sqlParams.Add(New SqlParameter("@pVAP_ChurchType", pVAP_ChurchType & "%"))
        End If

        If pVAP_ChurchName <> "" Then
            sqlWhere &= " AND T1.VAP_ChurchName LIKE @pVAP_ChurchName"
            sqlParams.Add(New SqlParameter("@pVAP_ChurchName", pVAP_ChurchName & "%"))
        End If

        ' VAP_ThriskID is an equality test. Its description comes back as VAP_ThriskDescr.
        If pVAP_ThriskID <> "" Then
            sqlWhere &= " AND T1.VAP_ThriskID=@pVAP_ThriskID"
            sqlParams.Add(New SqlParameter("@pVAP_ThriskID", pVAP_ThriskID))
        End If

        ' VAP_IereasType and VAP_Anadoxos take the value as the whole pattern, while
        ' VAP_IereasName gets a trailing %.
        If pVAP_IereasType <> "" Then
            sqlWhere &= " AND T1.VAP_IereasType LIKE @pVAP_IereasType"
            sqlParams.Add(New SqlParameter("@pVAP_IereasType", pVAP_IereasType))
        End If

        If pVAP_IereasName <> "" Then
            sqlWhere &= " AND T1.VAP_IereasName LIKE @pVAP_IereasName"
            sqlParams.Add(New SqlParameter("@pVAP_IereasName", pVAP_IereasName & "%"))
        End If

        If pVAP_Anadoxos <> "" Then
            sqlWhere &= " AND T1.VAP_Anadoxos LIKE @pVAP_Anadoxos"
            sqlParams.Add(New SqlParameter("@pVAP_Anadoxos", pVAP_Anadoxos))
        End If

        ' The VAP_Dil name is a prefix match, and VAP_Dil_ADT is matched as given.
        If pVAP_Dil_Name <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_Name LIKE @pVAP_Dil_Name"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_Name", pVAP_Dil_Name & "%"))
        End If

        If pVAP_Dil_ADT <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_ADT LIKE @pVAP_Dil_ADT"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_ADT", pVAP_Dil_ADT))
        End If

        ' The VAP_Dil address fields follow the same split as the parents' addresses: text parts
        ' are prefix matches and the number is matched as given.
        If pVAP_Dil_addrRoad <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_addrRoad LIKE @pVAP_Dil_addrRoad"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_addrRoad", pVAP_Dil_addrRoad & "%"))
        End If

        If pVAP_Dil_addrNo <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_addrNo LIKE @pVAP_Dil_addrNo"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_addrNo", pVAP_Dil_addrNo))
        End If

        If pVAP_Dil_addrCity <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_addrCity LIKE @pVAP_Dil_addrCity"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_addrCity", pVAP_Dil_addrCity & "%"))
        End If

        If pVAP_Dil_addrNomos <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_addrNomos LIKE @pVAP_Dil_addrNomos"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_addrNomos", pVAP_Dil_addrNomos & "%"))
        End If

        If pVAP_Dil_addrCountry <> "" Then
            sqlWhere &= " AND T1.VAP_Dil_addrCountry LIKE @pVAP_Dil_addrCountry"
            sqlParams.Add(New SqlParameter("@pVAP_Dil_addrCountry", pVAP_Dil_addrCountry & "%"))
        End If

        ' VAP_Dil_Date is filtered through DateFilterSql, and a failure leaves it out.
        If pVAP_Dil_Date <> "" Then
            Try
                sqlWhere &= " AND T1.VAP_Dil_Date " & DateFilterSql(pVAP_Dil_Date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' VAP_Comment is a prefix match, so the search must match the start of the comment, not a
        ' word inside it.
        If pVAP_Comment <> "" Then
            sqlWhere &= " AND T1.VAP_Comment LIKE @pVAP_Comment"
            sqlParams.Add(New SqlParameter("@pVAP_Comment", pVAP_Comment & "%"))
        End If

        ' "1" selects non-zero IsOnomatodosia, any other text selects zero, and NULL rows match
        ' neither.
        If pIsOnomatodosia <> "" Then
            sqlWhere &= " AND T1.IsOnomatodosia " & IIf(pIsOnomatodosia = "1", "<> 0", "= 0")
        End If

        ' Onomat_date is filtered through DateFilterSql.
        If pOnomat_date <> "" Then
            Try
                sqlWhere &= " AND T1.Onomat_date " & DateFilterSql(pOnomat_date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' The death text fields are prefix matches, except Death_Place_Eidos, which takes the
        ' value as the whole pattern.
        If pDeath_Doctor <> "" Then
            sqlWhere &= " AND T1.Death_Doctor LIKE @pDeath_Doctor"
            sqlParams.Add(New SqlParameter("@pDeath_Doctor", pDeath_Doctor & "%"))
        End If

        ' Death_Vev_Date and Death_Date each go through DateFilterSql on their own.
        If pDeath_Vev_Date <> "" Then
            Try
                sqlWhere &= " AND T1.Death_Vev_Date " & DateFilterSql(pDeath_Vev_Date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        If pDeath_Place <> "" Then
            sqlWhere &= " AND T1.Death_Place LIKE @pDeath_Place"
            sqlParams.Add(New SqlParameter("@pDeath_Place", pDeath_Place & "%"))
        End If

        If pDeath_Place_Eidos <> "" Then
            sqlWhere &= " AND T1.Death_Place_Eidos LIKE @pDeath_Place_Eidos"
            sqlParams.Add(New SqlParameter("@pDeath_Place_Eidos", pDeath_Place_Eidos))
        End If

        If pDeath_reason <> "" Then
            sqlWhere &= " AND T1.Death_reason LIKE @pDeath_reason"
            sqlParams.Add(New SqlParameter("@pDeath_reason", pDeath_reason & "%"))
        End If

        If pDeath_Date <> "" Then
            Try
                sqlWhere &= " AND T1.Death_Date " & DateFilterSql(pDeath_Date, sqlParams)
            Catch ex As Exception

            End Try
        End If

        ' Death_Time compares only the hh:mm:ss time of day, exactly as Birth_Time does: "08:05"
        ' becomes '08:05:00'.
        If pDeath_Time <> "" Then
            Try
                sqlWhere &= " AND convert(varchar(8), T1.Death_Time, 8) ='" & Convert.ToDateTime(pDeath_Time).ToString("HH:mm:ss") & "'"
            Catch ex As Exception

            End Try
        End If

        ' IsClassified, IsAnagnorisi, IsApokirixi and Paravolo_Paid use the flag rule: "1" selects
        ' non-zero and other text selects zero.
        If pIsClassified <> "" Then
            sqlWhere &= " AND T1.IsClassified " & IIf(pIsClassified = "1", "<> 0", "= 0")
        End If

        If pIsAnagnorisi <> "" Then
            sqlWhere &= " AND T1.IsAnagnorisi " & IIf(pIsAnagnorisi = "1", "<> 0", "= 0")
        End If

        If pIsApokirixi <> "" Then
            sqlWhere &= " AND T1.IsApokirixi " & IIf(pIsApokirixi = "1", "<> 0", "= 0")
        End If

        ' XMLSync follows the same flag rule.
        If pXMLSync <> "" Then
            sqlWhere &= " AND T1.XMLSync" & IIf(pXMLSync = "1", "<>0", "=0")
        End If

        If pParavolo_Paid <> "" Then
            sqlWhere &= " AND T1.Paravolo_Paid " & IIf(pParavolo_Paid = "1", "<> 0", "= 0")
        End If

        ' Preg_duration is matched as text by prefix, so "3" matches both "3" and "38".
        If pPreg_duration <> "" Then
            sqlWhere &= " AND T1.Preg_Duration LIKE @pPreg_duration"
            sqlParams.Add(New SqlParameter("@pPreg_duration", pPreg_duration & "%"))
        End If

        ' Child_DimMiteras and Child_isLegal are flags. Note that the filter argument is named
        ' pChild_isLegal while the column read back is Child_IsLegal.
        If pChild_DimMiteras <> "" Then
            sqlWhere &= " AND T1.Child_DimMiteras" & IIf(pChild_DimMiteras = "1", "<>0", "=0")
        End If

        If pChild_isLegal <> "" Then
            sqlWhere &= " AND T1.Child_isLegal" & IIf(pChild_isLegal = "1", "<>0", "=0")
        End If

        ' Gen_Place is an exact equality test through a parameter, unlike the Birth_Place and
        ' Death_Place prefix matches.
        If pGen_Place <> "" Then
            sqlWhere &= " AND T1.Gen_Place = @pGen_Place"
            sqlParams.Add(New SqlParameter("@pGen_Place", pGen_Place))
        End If

        ' The command is SELECT, the optional TOP, Gardetro_Gen.SelectStatement and the WHERE
        ' clause, in that order. SelectStatement must therefore supply the column list and a FROM
        ' clause that names the main table T1 and yields every column read below. No ORDER BY
        ' follows the WHERE clause, so the server decides which rows TOP keeps and in what order.
        Dim sqlCmd As New SqlCommand("SELECT " & sqlSelect & " " & Gardetro_Gen.SelectStatement & " " & sqlWhere, cn)
        ' Each filter adds its parameter at most once, under the same name it wrote into sqlWhere.
        ' The names are therefore unique, and every placeholder in the text has a value.
        sqlCmd.Parameters.AddRange(sqlParams.ToArray())
        Dim sqlRead As SqlDataReader = Nothing
        Try
            ' If execution fails, the message is written to the console, the connection is
            ' disposed, and Throw rethrows the original exception with its stack trace. No
            ' collection is returned in that case.
            sqlRead = sqlCmd.ExecuteReader()
        Catch exDb As Exception
            Console.WriteLine(exDb.Message)
            cn.Dispose()
            Throw
        End Try

        ' Rows are mapped one by one into this collection, and it is returned even when reading
        ' stops early.
        Dim myCollection As New Gardetro_GenCollection
        Try
            While sqlRead.Read()
                Dim myItem As New Gardetro_Gen
                ' GenID is converted with no DBNull check. Every row must carry a GenID, or
                ' Convert.ToInt32 throws and the Catch below ends the loop.
                myItem.GenID = Convert.ToInt32(sqlRead("GenID"))

                ' Nullable numeric and date columns are tested against DBNull first because
                ' Convert.ToInt32 and Convert.ToDateTime throw on DBNull. A NULL sets the property
                ' to Nothing instead.
                If DBNull.Value Is sqlRead("ID_Etos") Then
                    myItem.ID_Etos = Nothing
                Else
                    myItem.ID_Etos = Convert.ToInt32(sqlRead("ID_Etos"))
                End If

                ' Text columns use "" & value. VB concatenation treats DBNull as an empty string,
                ' so a NULL arrives as "" rather than failing.
                myItem.ID_Tomos = "" & sqlRead("ID_Tomos")

                If DBNull.Value Is sqlRead("ID_ArTomos") Then
                    myItem.ID_ArTomos = Nothing
                Else
                    myItem.ID_ArTomos = Convert.ToInt32(sqlRead("ID_ArTomos"))
                End If

                If DBNull.Value Is sqlRead("ID_OTADD_ID") Then
                    myItem.ID_OTADD_ID = Nothing
                Else
                    myItem.ID_OTADD_ID = Convert.ToInt32(sqlRead("ID_OTADD_ID"))
                End If

                ' The DDDescr value is read by column name only. It has no filter above, and
                ' SelectStatement must return it.
                myItem.OTA_DDDescr = "" & sqlRead("DDDescr")

                myItem.Child_FName = "" & sqlRead("Child_FName")
                myItem.Child_LName = "" & sqlRead("Child_LName")
                myItem.Child_Sex = "" & sqlRead("Child_Sex")

                If DBNull.Value Is sqlRead("Birth_Date") Then
                    myItem.Birth_Date = Nothing
                Else
                    ' Birth_Date is read as a DateTime, and the From/To and year filters above
                    ' compare against this same column.
                    myItem.Birth_Date = Convert.ToDateTime(sqlRead("Birth_Date"))
                End If

                If DBNull.Value Is sqlRead("Birth_Time") Then
                    myItem.Birth_Time = Nothing
                Else
                    ' Birth_Time is read as a full DateTime, including whatever date part the
                    ' column holds, while the filter above compares only its time of day.
                    myItem.Birth_Time = Convert.ToDateTime(sqlRead("Birth_Time"))
                End If

                If DBNull.Value Is sqlRead("BirthTypeID") Then
                    myItem.BirthTypeID = Nothing
                Else
                    myItem.BirthTypeID = Convert.ToInt32(sqlRead("BirthTypeID"))
                End If

                If DBNull.Value Is sqlRead("Birth_ChildAA") Then
                    myItem.Birth_ChildAA = Nothing
                Else
                    myItem.Birth_ChildAA = Convert.ToInt32(sqlRead("Birth_ChildAA"))
                End If

                myItem.Birth_Place = "" & sqlRead("Birth_Place")

                ' Flag columns map NULL to False. A NULL flag and a zero flag look the same on the
                ' item, although the flag filters above match only actual zero or non-zero values.
                If DBNull.Value Is sqlRead("IsBornDead") Then
                    myItem.IsBornDead = False
                Else
                    myItem.IsBornDead = Convert.ToBoolean(sqlRead("IsBornDead"))
                End If

                If DBNull.Value Is sqlRead("ClinicID") Then
                    myItem.ClinicID = Nothing
                Else
                    myItem.ClinicID = Convert.ToInt32(sqlRead("ClinicID"))
                End If

                If DBNull.Value Is sqlRead("Child_Mar_OtaID") Then
                    myItem.Child_Mar_OtaID = Nothing
                Else
                    myItem.Child_Mar_OtaID = Convert.ToInt32(sqlRead("Child_Mar_OtaID"))
                End If

                If DBNull.Value Is sqlRead("Child_Mar_DDID") Then
                    myItem.Child_Mar_DDID = Nothing
                Else
                    myItem.Child_Mar_DDID = Convert.ToInt32(sqlRead("Child_Mar_DDID"))
                End If

                ' DilG_Date is the column behind pFromDilgDt, pToDilgDt and pDilgYear.
                If DBNull.Value Is sqlRead("DilG_Date") Then
                    myItem.DilG_Date = Nothing
                Else
                    myItem.DilG_Date = Convert.ToDateTime(sqlRead("DilG_Date"))
                End If

                ' DilG_Year is read as an integer and is the column behind the separate pDilG_Year
                ' equality filter.
                If DBNull.Value Is sqlRead("DilG_Year") Then
                    myItem.DilG_Year = Nothing
                Else
                    myItem.DilG_Year = Convert.ToInt32(sqlRead("DilG_Year"))
                End If

                ' DilG_No stays text, so leading zeros or letters stored in it are kept as they
                ' are.
                myItem.DilG_No = "" & sqlRead("DilG_No")
                myItem.LixiarxeioAddress = "" & sqlRead("LixiarxeioAddress")

                If DBNull.Value Is sqlRead("LixiarxosID") Then
                    myItem.LixiarxosID = Nothing
                Else
                    myItem.LixiarxosID = Convert.ToInt32(sqlRead("LixiarxosID"))
                End If

                myItem.DilG_Lname = "" & sqlRead("DilG_Lname")
                myItem.DilG_Fname = "" & sqlRead("DilG_Fname")
                myItem.DilG_ADT = "" & sqlRead("DilG_ADT")

                If DBNull.Value Is sqlRead("DilG_EpagID") Then
                    myItem.DilG_EpagID = Nothing
                Else
                    myItem.DilG_EpagID = Convert.ToInt32(sqlRead("DilG_EpagID"))
                End If

                ' The FA fields are read in the same pattern as the filters: text via "", and ids
                ' and dates via the DBNull test.
                myItem.FA_Lname = "" & sqlRead("FA_Lname")
                myItem.FA_Fname = "" & sqlRead("FA_Fname")
                myItem.FA_FatherName = "" & sqlRead("FA_FatherName")

                If DBNull.Value Is sqlRead("FA_EpagID") Then
                    myItem.FA_EpagID = Nothing
                Else
                    myItem.FA_EpagID = Convert.ToInt32(sqlRead("FA_EpagID"))
                End If

                If DBNull.Value Is sqlRead("FA_ThriskID") Then
                    myItem.FA_ThriskID = Nothing
                Else
                    myItem.FA_ThriskID = Convert.ToInt32(sqlRead("FA_ThriskID"))
                End If

                If DBNull.Value Is sqlRead("FA_YpikID") Then
                    myItem.FA_YpikID = Nothing
                Else
                    myItem.FA_YpikID = Convert.ToInt32(sqlRead("FA_YpikID"))
                End If

                myItem.FA_AddrRoad = "" & sqlRead("FA_AddrRoad")
                myItem.FA_AddrNo = "" & sqlRead("FA_AddrNo")
                myItem.FA_AddrCity = "" & sqlRead("FA_AddrCity")
                myItem.FA_AddrNomos = "" & sqlRead("FA_AddrNomos")
                myItem.FA_AddrCountry = "" & sqlRead("FA_AddrCountry")

                If DBNull.Value Is sqlRead("FA_Dim_OtaID") Then
                    myItem.FA_Dim_OtaID = Nothing
                Else
                    myItem.FA_Dim_OtaID = Convert.ToInt32(sqlRead("FA_Dim_OtaID"))
                End If

                If DBNull.Value Is sqlRead("FA_Dim_DDID") Then
                    myItem.FA_Dim_DDID = Nothing
                Else
                    myItem.FA_Dim_DDID = Convert.ToInt32(sqlRead("FA_Dim_DDID"))
                End If

                myItem.FA_Dim_No = "" & sqlRead("FA_Dim_No")
                ' FA_Dim_OTA_Pre and the other _Pre columns are read as text but have no filter
                ' above.
                myItem.FA_Dim_OTA_Pre = "" & sqlRead("FA_Dim_OTA_Pre")

                If DBNull.Value Is sqlRead("FA_BirthDate") Then
                    myItem.FA_BirthDate = Nothing
                Else
                    myItem.FA_BirthDate = Convert.ToDateTime(sqlRead("FA_BirthDate"))
                End If

                If DBNull.Value Is sqlRead("FA_BirthYear") Then
                    myItem.FA_BirthYear = Nothing
                Else
                    myItem.FA_BirthYear = Convert.ToInt32(sqlRead("FA_BirthYear"))
                End If

                If DBNull.Value Is sqlRead("FA_EducationID") Then
                    myItem.FA_EducationID = Nothing
                Else
                    myItem.FA_EducationID = Convert.ToInt32(sqlRead("FA_EducationID"))
                End If

                If DBNull.Value Is sqlRead("FA_Mar_OtaID") Then
                    myItem.FA_Mar_OtaID = Nothing
                Else
                    myItem.FA_Mar_OtaID = Convert.ToInt32(sqlRead("FA_Mar_OtaID"))
                End If

                If DBNull.Value Is sqlRead("FA_Mar_DDID") Then
                    myItem.FA_Mar_DDID = Nothing
                Else
                    myItem.FA_Mar_DDID = Convert.ToInt32(sqlRead("FA_Mar_DDID"))
                End If

                ' FA_Mar_No and the FA_ADT text fields come back as stored, even though the
                ' filters above accept patterns for them.
                myItem.FA_Mar_No = "" & sqlRead("FA_Mar_No")
                myItem.FA_ADT = "" & sqlRead("FA_ADT")
                myItem.FA_ADT_Ekdosi = "" & sqlRead("FA_ADT_Ekdosi")

                If DBNull.Value Is sqlRead("FA_ADT_Date") Then
                    myItem.FA_ADT_Date = Nothing
                Else
                    myItem.FA_ADT_Date = Convert.ToDateTime(sqlRead("FA_ADT_Date"))
                End If

                If DBNull.Value Is sqlRead("FA_ChildAA") Then
                    myItem.FA_ChildAA = Nothing
                Else
                    myItem.FA_ChildAA = Convert.ToInt32(sqlRead("FA_ChildAA"))
                End If

                ' The MA block repeats the FA mapping, including the extra MA_Genos text column.
                myItem.MA_Lname = "" & sqlRead("MA_Lname")
                myItem.MA_Fname = "" & sqlRead("MA_Fname")
                myItem.MA_FatherName = "" & sqlRead("MA_FatherName")
                myItem.MA_Genos = "" & sqlRead("MA_Genos")

                If DBNull.Value Is sqlRead("MA_EpagID") Then
                    myItem.MA_EpagID = Nothing
                Else
                    myItem.MA_EpagID = Convert.ToInt32(sqlRead("MA_EpagID"))
                End If

                If DBNull.Value Is sqlRead("MA_ThriskID") Then
                    myItem.MA_ThriskID = Nothing
                Else
                    myItem.MA_ThriskID = Convert.ToInt32(sqlRead("MA_ThriskID"))
                End If

                If DBNull.Value Is sqlRead("MA_YpikID") Then
                    myItem.MA_YpikID = Nothing
                Else
                    myItem.MA_YpikID = Convert.ToInt32(sqlRead("MA_YpikID"))
                End If

                myItem.MA_AddrRoad = "" & sqlRead("MA_AddrRoad")
                myItem.MA_AddrNo = "" & sqlRead("MA_AddrNo")
                myItem.MA_AddrCity = "" & sqlRead("MA_AddrCity")
                myItem.MA_AddrNomos = "" & sqlRead("MA_AddrNomos")
                myItem.MA_AddrCountry = "" & sqlRead("MA_AddrCountry")

                If DBNull.Value Is sqlRead("MA_Dim_OtaID") Then
                    myItem.MA_Dim_OtaID = Nothing
                Else
                    myItem.MA_Dim_OtaID = Convert.ToInt32(sqlRead("MA_Dim_OtaID"))
                End If

                If DBNull.Value Is sqlRead("MA_Dim_DDID") Then
                    myItem.MA_Dim_DDID = Nothing
                Else
                    myItem.MA_Dim_DDID = Convert.ToInt32(sqlRead("MA_Dim_DDID"))
                End If

                myItem.MA_Dim_No = "" & sqlRead("MA_Dim_No")
                ' MA_Dim_OTA_Pre is text, read the same way as its FA counterpart.
                myItem.MA_Dim_OTA_Pre = "" & sqlRead("MA_Dim_OTA_Pre")

                If DBNull.Value Is sqlRead("MA_BirthDate") Then
                    myItem.MA_BirthDate = Nothing
                Else
                    myItem.MA_BirthDate = Convert.ToDateTime(sqlRead("MA_BirthDate"))
                End If

                If DBNull.Value Is sqlRead("MA_BirthYear") Then
                    myItem.MA_BirthYear = Nothing
                Else
                    myItem.MA_BirthYear = Convert.ToInt32(sqlRead("MA_BirthYear"))
                End If

                If DBNull.Value Is sqlRead("MA_EducationID") Then
                    myItem.MA_EducationID = Nothing
                Else
                    myItem.MA_EducationID = Convert.ToInt32(sqlRead("MA_EducationID"))
                End If

                myItem.MA_ADT = "" & sqlRead("MA_ADT")
                myItem.MA_ADT_Ekdosi = "" & sqlRead("MA_ADT_Ekdosi")

                If DBNull.Value Is sqlRead("MA_ADT_Date") Then
                    myItem.MA_ADT_Date = Nothing
                Else
                    myItem.MA_ADT_Date = Convert.ToDateTime(sqlRead("MA_ADT_Date"))
                End If

                If DBNull.Value Is sqlRead("MA_ChildAA") Then
                    myItem.MA_ChildAA = Nothing
                Else
                    myItem.MA_ChildAA = Convert.ToInt32(sqlRead("MA_ChildAA"))
                End If

                ' VAP_Date becomes Nothing when NULL, like the other date columns.
                If DBNull.Value Is sqlRead("VAP_Date") Then
                    myItem.VAP_Date = Nothing
                Else
                    myItem.VAP_Date = Convert.ToDateTime(sqlRead("VAP_Date"))
                End If

                myItem.VAP_Place = "" & sqlRead("VAP_Place")
                myItem.VAP_ChurchType = "" & sqlRead("VAP_ChurchType")
                myItem.VAP_ChurchName = "" & sqlRead("VAP_ChurchName")

                If DBNull.Value Is sqlRead("VAP_ThriskID") Then
                    myItem.VAP_ThriskID = Nothing
                Else
                    myItem.VAP_ThriskID = Convert.ToInt32(sqlRead("VAP_ThriskID"))
                End If

                ' The VAP_Dil address fields are all text, so NULL parts become "" rather than
                ' Nothing.
                myItem.VAP_IereasType = "" & sqlRead("VAP_IereasType")
                myItem.VAP_IereasName = "" & sqlRead("VAP_IereasName")
                myItem.VAP_Anadoxos = "" & sqlRead("VAP_Anadoxos")
                myItem.VAP_Dil_Name = "" & sqlRead("VAP_Dil_Name")
                myItem.VAP_Dil_ADT = "" & sqlRead("VAP_Dil_ADT")
                myItem.VAP_Dil_addrRoad = "" & sqlRead("VAP_Dil_addrRoad")
                myItem.VAP_Dil_addrNo = "" & sqlRead("VAP_Dil_addrNo")
                myItem.VAP_Dil_addrCity = "" & sqlRead("VAP_Dil_addrCity")
                myItem.VAP_Dil_addrNomos = "" & sqlRead("VAP_Dil_addrNomos")
                myItem.VAP_Dil_addrCountry = "" & sqlRead("VAP_Dil_addrCountry")

                If DBNull.Value Is sqlRead("VAP_Dil_Date") Then
                    myItem.VAP_Dil_Date = Nothing
                Else
                    myItem.VAP_Dil_Date = Convert.ToDateTime(sqlRead("VAP_Dil_Date"))
                End If

                myItem.VAP_Comment = "" & sqlRead("VAP_Comment")

                ' IsOnomatodosia maps NULL to False, matching the other flags.
                If DBNull.Value Is sqlRead("IsOnomatodosia") Then
                    myItem.IsOnomatodosia = False
                Else
                    myItem.IsOnomatodosia = Convert.ToBoolean(sqlRead("IsOnomatodosia"))
                End If

                If DBNull.Value Is sqlRead("Onomat_date") Then
                    myItem.Onomat_date = Nothing
                Else
                    myItem.Onomat_date = Convert.ToDateTime(sqlRead("Onomat_date"))
                End If

                myItem.Death_Doctor = "" & sqlRead("Death_Doctor")

                If DBNull.Value Is sqlRead("Death_Vev_Date") Then
                    myItem.Death_Vev_Date = Nothing
                Else
                    myItem.Death_Vev_Date = Convert.ToDateTime(sqlRead("Death_Vev_Date"))
                End If

                myItem.Death_Place = "" & sqlRead("Death_Place")
                myItem.Death_Place_Eidos = "" & sqlRead("Death_Place_Eidos")
                myItem.Death_reason = "" & sqlRead("Death_reason")

                If DBNull.Value Is sqlRead("Death_Date") Then
                    myItem.Death_Date = Nothing
                Else
                    myItem.Death_Date = Convert.ToDateTime(sqlRead("Death_Date"))
                End If

                If DBNull.Value Is sqlRead("Death_Time") Then
                    myItem.Death_Time = Nothing
                Else
                    myItem.Death_Time = Convert.ToDateTime(sqlRead("Death_Time"))
                End If

                ' The three status flags IsClassified, IsAnagnorisi and IsApokirixi each map NULL
                ' to False on their own.
                If DBNull.Value Is sqlRead("IsClassified") Then
                    myItem.IsClassified = False
                Else
                    myItem.IsClassified = Convert.ToBoolean(sqlRead("IsClassified"))
                End If

                If DBNull.Value Is sqlRead("IsAnagnorisi") Then
                    myItem.IsAnagnorisi = False
                Else
                    myItem.IsAnagnorisi = Convert.ToBoolean(sqlRead("IsAnagnorisi"))
                End If

                If DBNull.Value Is sqlRead("IsApokirixi") Then
                    myItem.IsApokirixi = False
                Else
                    myItem.IsApokirixi = Convert.ToBoolean(sqlRead("IsApokirixi"))
                End If

                ' This run of description and _Pre columns is read only for display. None of them
                ' is filtered above, and every one must exist in the result or the read fails.
                myItem.Child_Mar_OTA_Pre = "" & sqlRead("Child_Mar_OTA_Pre")
                myItem.FA_Mar_OTA_Pre = "" & sqlRead("FA_Mar_OTA_Pre")
                myItem.BirthTypeDescr = "" & sqlRead("BirthTypeDescr")
                myItem.ClinicDescr = "" & sqlRead("ClinicDescr")
                myItem.Child_Mar_OtaDescr = "" & sqlRead("Child_Mar_OtaDescr")
                myItem.Child_Mar_DDDescr = "" & sqlRead("Child_Mar_DDDescr")
                myItem.DilG_EpagDescr = "" & sqlRead("DilG_EpagDescr")
                myItem.FA_EpagDescr = "" & sqlRead("FA_EpagDescr")
                myItem.FA_ThriskDescr = "" & sqlRead("FA_ThriskDescr")
                myItem.FA_YpikDescr = "" & sqlRead("FA_YpikDescr")
                myItem.FA_Dim_OtaDescr = "" & sqlRead("FA_Dim_OtaDescr")
                myItem.FA_Dim_DDDescr = "" & sqlRead("FA_Dim_DDDescr")
                myItem.FA_EducationDescr = "" & sqlRead("FA_EducationDescr")
                myItem.FA_Mar_OtaDescr = "" & sqlRead("FA_Mar_OtaDescr")
                myItem.FA_Mar_DDDescr = "" & sqlRead("FA_Mar_DDDescr")
                myItem.MA_EpagDescr = "" & sqlRead("MA_EpagDescr")
                myItem.MA_ThriskDescr = "" & sqlRead("MA_ThriskDescr")
                myItem.MA_YpikDescr = "" & sqlRead("MA_YpikDescr")
                myItem.MA_Dim_OtaDescr = "" & sqlRead("MA_Dim_OtaDescr")
                myItem.MA_Dim_DDDescr = "" & sqlRead("MA_Dim_DDDescr")
                myItem.VAP_ThriskDescr = "" & sqlRead("VAP_ThriskDescr")
                myItem.MA_EducationDescr = "" & sqlRead("MA_EducationDescr")
                ' Comments is read as text with no filter.
                myItem.Comments = "" & sqlRead("Comments")

                If DBNull.Value Is sqlRead("Child_DimMiteras") Then
                    myItem.Child_DimMiteras = False
                Else
                    myItem.Child_DimMiteras = Convert.ToBoolean(sqlRead("Child_DimMiteras"))
                End If

                ' Child_Weight is taken as text. A numeric column value becomes its string form in
                ' the current culture.
                myItem.Child_Weight = "" & sqlRead("Child_Weight")

                If DBNull.Value Is sqlRead("Child_IsLegal") Then
                    myItem.Child_IsLegal = False
                Else
                    myItem.Child_IsLegal = Convert.ToBoolean(sqlRead("Child_IsLegal"))
                End If

                ' Parent_WedDate and the child-count columns that follow are read only. None of
                ' them can be searched through this method.
                If DBNull.Value Is sqlRead("Parent_WedDate") Then
                    myItem.Parent_WedDate = Nothing
                Else
                    myItem.Parent_WedDate = Convert.ToDateTime(sqlRead("Parent_WedDate"))
                End If

                If DBNull.Value Is sqlRead("Child_Delivery") Then
                    myItem.Child_Delivery = Nothing
                Else
                    myItem.Child_Delivery = Convert.ToInt32(sqlRead("Child_Delivery"))
                End If

                ' The MA child counts are separate nullable integers, and a NULL count becomes
                ' Nothing, not a computed value.
                If DBNull.Value Is sqlRead("MA_TotalChildren") Then
                    myItem.MA_TotalChildren = Nothing
                Else
                    myItem.MA_TotalChildren = Convert.ToInt32(sqlRead("MA_TotalChildren"))
                End If

                If DBNull.Value Is sqlRead("MA_Ch_Alive") Then
                    myItem.MA_Ch_Alive = Nothing
                Else
                    myItem.MA_Ch_Alive = Convert.ToInt32(sqlRead("MA_Ch_Alive"))
                End If

                If DBNull.Value Is sqlRead("MA_Ch_BornDead") Then
                    myItem.MA_Ch_BornDead = Nothing
                Else
                    myItem.MA_Ch_BornDead = Convert.ToInt32(sqlRead("MA_Ch_BornDead"))
                End If

                If DBNull.Value Is sqlRead("MA_Ch_Dead") Then
                    myItem.MA_Ch_Dead = Nothing
                Else
                    myItem.MA_Ch_Dead = Convert.ToInt32(sqlRead("MA_Ch_Dead"))
                End If

                ' Preg_duration is read as text, matching the prefix filter applied to it above.
                myItem.Preg_duration = "" & sqlRead("Preg_duration")

                ' Gen_Place is an integer id, which is why its filter is an equality test and not
                ' a LIKE.
                If DBNull.Value Is sqlRead("Gen_Place") Then
                    myItem.Gen_Place = Nothing
                Else
                    myItem.Gen_Place = Convert.ToInt32(sqlRead("Gen_Place"))
                End If

                myItem.LixiarxosDescr = "" & sqlRead("LixiarxosDescr")

                ' XMLSync and Paravolo_Paid map NULL to False. The flag filter above still leaves
                ' out NULL rows for either choice.
                If DBNull.Value Is sqlRead("XMLSync") Then
                    myItem.XMLSync = False
                Else
                    myItem.XMLSync = Convert.ToBoolean(sqlRead("XMLSync"))
                End If

                If DBNull.Value Is sqlRead("Paravolo_Paid") Then
                    myItem.Paravolo_Paid = False
                Else
                    myItem.Paravolo_Paid = Convert.ToBoolean(sqlRead("Paravolo_Paid"))
                End If

                ' Paravolo_No is text, while Paravolo_Paid above is a flag.
                myItem.Paravolo_No = "" & sqlRead("Paravolo_No")

                If DBNull.Value Is sqlRead("IsCourier") Then
                    myItem.IsCourier = False
                Else
                    myItem.IsCourier = Convert.ToBoolean(sqlRead("IsCourier"))
                End If

                ' Vap_Dilon_ID becomes Nothing when NULL.
                If DBNull.Value Is sqlRead("Vap_Dilon_ID") Then
                    myItem.Vap_Dilon_ID = Nothing
                Else
                    myItem.Vap_Dilon_ID = Convert.ToInt32(sqlRead("Vap_Dilon_ID"))
                End If

                ' FA_Mar_Etos is read as text, unlike the integer year fields FA_BirthYear and
                ' DilG_Year.
                myItem.FA_Mar_Etos = "" & sqlRead("FA_Mar_Etos")
                myItem.DilG_AddrCity = "" & sqlRead("DilG_AddrCity")
                myItem.DilG_AddrCountry = "" & sqlRead("DilG_AddrCountry")
                myItem.DilG_AddrNo = "" & sqlRead("DilG_AddrNo")
                myItem.DilG_AddrNomos = "" & sqlRead("DilG_AddrNomos")
                myItem.DilG_AddrRoad = "" & sqlRead("DilG_AddrRoad")
                myItem.FA_MotherName = "" & sqlRead("FA_MotherName")
                myItem.MA_MotherName = "" & sqlRead("MA_MotherName")

                ' The two Stat_Death columns are nullable integers with no filter above.
                If DBNull.Value Is sqlRead("Stat_Death_Certification") Then
                    myItem.Stat_Death_Certification = Nothing
                Else
                    myItem.Stat_Death_Certification = Convert.ToInt32(sqlRead("Stat_Death_Certification"))
                End If

                If DBNull.Value Is sqlRead("Stat_Death_Place") Then
                    myItem.Stat_Death_Place = Nothing
                Else
                    myItem.Stat_Death_Place = Convert.ToInt32(sqlRead("Stat_Death_Place"))
                End If

                ' Each _OtaKALID id is paired with its description. The id follows the
                ' NULL-to-Nothing rule, while the description becomes "" when NULL.
                If DBNull.Value Is sqlRead("Child_Mar_OtaKALID") Then
                    myItem.Child_Mar_OtaKALID = Nothing
                Else
                    myItem.Child_Mar_OtaKALID = Convert.ToInt32(sqlRead("Child_Mar_OtaKALID"))
                End If
                myItem.Child_Mar_OtaKALID_Descr = "" & sqlRead("Child_Mar_OtaKALID_Descr")

                If DBNull.Value Is sqlRead("FA_Dim_OtaKALID") Then
                    myItem.FA_Dim_OtaKALID = Nothing
                Else
                    myItem.FA_Dim_OtaKALID = Convert.ToInt32(sqlRead("FA_Dim_OtaKALID"))
                End If
                myItem.FA_Dim_OtaKALID_Descr = "" & sqlRead("FA_Dim_OtaKALID_Descr")

                If DBNull.Value Is sqlRead("FA_Mar_OtaKALID") Then
                    myItem.FA_Mar_OtaKALID = Nothing
                Else
                    myItem.FA_Mar_OtaKALID = Convert.ToInt32(sqlRead("FA_Mar_OtaKALID"))
                End If
                myItem.FA_Mar_OtaKALID_Descr = "" & sqlRead("FA_Mar_OtaKALID_Descr")

                If DBNull.Value Is sqlRead("MA_Dim_OtaKALID") Then
                    myItem.MA_Dim_OtaKALID = Nothing
                Else
                    myItem.MA_Dim_OtaKALID = Convert.ToInt32(sqlRead("MA_Dim_OtaKALID"))
                End If
                myItem.MA_Dim_OtaKALID_Descr = "" & sqlRead("MA_Dim_OtaKALID_Descr")

                ' An item is added only after all its fields are set. A failure partway through a
                ' row leaves that row out entirely.
                myCollection.Add(myItem)
            End While
        Catch ex As Exception
            ' Any exception while reading, such as a missing column or a NULL GenID, ends the loop
            ' here. Its message goes to the console and the rows gathered so far are still
            ' returned, with no exception reaching the caller.
            Console.WriteLine(ex.Message)
        End Try


        ' The reader is closed before the connection. After a successful execute it is always set,
        ' and this check only covers the Nothing it starts with.
        If sqlRead IsNot Nothing Then
            sqlRead.Close()
        End If

        ' The command is released and the connection closed and disposed on every path that
        ' reaches here, including after a read failure, because the Catch above does not rethrow.
        sqlCmd.Dispose()
        cn.Close()
        cn.Dispose()

        ' The result may be empty when no record matches every given filter, and it is never
        ' Nothing once execution succeeded.
        Return myCollection
    End Function


End Class
