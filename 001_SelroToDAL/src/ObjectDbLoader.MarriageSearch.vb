Option Strict Off
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

#Region "Live_Wed"
    ''' <summary>
    ''' Runs a search over wedding records and returns every matching row as a Gardetro_Wed in a
    ''' Gardetro_WedCollection. Each criterion is optional: an empty string skips it, and so does
    ''' Nothing, because VB compares Nothing equal to "". ID and flag criteria must match exactly.
    ''' Free-text criteria become prefix LIKE patterns. Date and time criteria are parsed and
    ''' written into the SQL as literals. iCount limits the row count through TOP, and -1 means no
    ''' limit. All criteria that are given are combined with AND, so each one added narrows the
    ''' result.
    ''' </summary>
    Public Shared Function LoadAllGardetro_WedFromDb( _
    ByVal pWedID As String, _
    ByVal pID_Etos As String, _
    ByVal pID_Tomos As String, _
    ByVal pID_ArTomos As String, _
    ByVal pID_OTADD_ID As String, _
    ByVal pLixiarxeioAddress As String, _
    ByVal pLixiarxosID As String, _
    ByVal pDilW_FromDate As String, _
    ByVal pDilW_ToDate As String, _
    ByVal pDilW_Time As String, _
    ByVal pW_Location As String, _
    ByVal pW_Type As String, _
    ByVal pW_ThriskID As String, _
    ByVal pW_PlaceType As String, _
    ByVal pW_Place As String, _
    ByVal pW_FromDate As String, _
    ByVal pW_ToDate As String, _
    ByVal pW_Time As String, _
    ByVal pWT_Title As String, _
    ByVal pWT_FName As String, _
    ByVal pWT_LName As String, _
    ByVal pWML_No As String, _
    ByVal pWML_Ekdotis As String, _
    ByVal pWFL_No As String, _
    ByVal pWFL_Ekdotis As String, _
    ByVal pW_ChildLName As String, _
    ByVal pM_FName As String, _
    ByVal pM_LName As String, _
    ByVal pMF_FName As String, _
    ByVal pMF_LName As String, _
    ByVal pMM_FName As String, _
    ByVal pMM_LName As String, _
    ByVal pMM_Genos As String, _
    ByVal pM_EpagID As String, _
    ByVal pM_ThriskID As String, _
    ByVal pM_YpikID As String, _
    ByVal pM_AddrRoad As String, _
    ByVal pM_AddrNo As String, _
    ByVal pM_AddrCity As String, _
    ByVal pM_AddrNomos As String, _
    ByVal pM_AddrCountry As String, _
    ByVal pM_BirthDate As String, _
    ByVal pM_Age As String, _
    ByVal pM_Dim_OtaID As String, _
    ByVal pM_Dim_DDID As String, _
    ByVal pM_Dim_AA As String, _
    ByVal pM_Dim_OTA_Pre As String, _
    ByVal pM_ADT As String, _
    ByVal pM_ADT_Ekdosi As String, _
    ByVal pM_ADT_Date As String, _
    ByVal pM_Child_AA As String, _
    ByVal pM_W_Bathmos As String, _
    ByVal pM_Mar_OtaID As String, _
    ByVal pM_Mar_DDID As String, _
    ByVal pM_Mar_AA As String, _
    ByVal pF_FName As String, _
    ByVal pF_LName As String, _
    ByVal pF_Genos As String, _
    ByVal pFF_FName As String, _
    ByVal pFF_LName As String, _
    ByVal pFM_FName As String, _
    ByVal pFM_LName As String, _
    ByVal pFM_Genos As String, _
    ByVal pF_EpagID As String, _
    ByVal pF_ThriskID As String, _
    ByVal pF_YpikID As String, _
    ByVal pF_AddrRoad As String, _
    ByVal pF_AddrNo As String, _
    ByVal pF_AddrCity As String, _
    ByVal pF_AddrNomos As String, _
    ByVal pF_AddrCountry As String, _
    ByVal pF_BirthDate As String, _
    ByVal pF_Age As String, _
    ByVal pF_Dim_OtaID As String, _
    ByVal pF_Dim_DDID As String, _
    ByVal pF_Dim_AA As String, _
    ByVal pF_Dim_OTA_Pre As String, _
    ByVal pF_ADT As String, _
    ByVal pF_ADT_Ekdosi As String, _
    ByVal pF_ADT_Date As String, _
    ByVal pF_Child_AA As String, _
    ByVal pF_W_Bathmos As String, _
    ByVal pDil_LName As String, _
    ByVal pDil_FNAme As String, _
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
    ByVal pDiv_Mitr As String, _
    ByVal pDiv_Mitr_No As String, _
    ByVal pDiv_Prot As String, _
    ByVal pDiv_Prot_No As String, _
    ByVal pDiv_Prot_IsFinal As String, _
    ByVal pDiv_IsAgree As String, _
    ByVal pLixiarxosDescr As String, _
    ByVal pW_ThriskDescr As String, _
    ByVal pM_EpagDescr As String, _
    ByVal pM_ThriskDescr As String, _
    ByVal pM_YpikDescr As String, _
    ByVal pM_Dim_OtaDescr As String, _
    ByVal pM_Dim_DDDescr As String, _
    ByVal pM_Mar_OtaDescr As String, _
    ByVal pM_Mar_DDDescr As String, _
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
    ByVal iCount As Integer) As Gardetro_WedCollection
        ' ExecuteReader needs an open connection, and nothing here calls Open, so the connection
        ' returned by GetNewConnection must already be open. This method owns it and closes and
        ' disposes it in the Finally block.
        Dim oSqlConnection As SqlConnection = GetNewConnection()
        Dim oSqlCommand As SqlCommand
        Dim oSqlDataReader As SqlDataReader

        ' Holds the row currently being mapped. A fresh instance is created on each pass of the
        ' read loop, so every entry in the collection is a separate object.
        Dim oObject As Gardetro_Wed
        Dim oObjectCollection As New Gardetro_WedCollection
        ' Collects the SqlParameter objects in the same order that their @p placeholders are
        ' written into strWhere. AddGardetro_WedParam derives each placeholder name from this
        ' list's count, so the list must only ever grow by appending.
        Dim oParams As New List(Of SqlParameter)

        ' Stays empty when there is no limit, which makes the final statement a plain SELECT with
        ' no TOP clause.
        Dim strCount As String = ""
        ' Only -1 means unlimited. Any other value is written into TOP verbatim. For example,
        ' iCount = 25 gives " TOP 25 ", and iCount = 0 gives " TOP 0 ", which returns no rows at
        ' all.
        If iCount <> -1 Then
            strCount = " TOP " & iCount & " "
        End If

        ' The always-true 1=1 lets every criterion below be appended as " AND ..." without
        ' tracking whether it is the first condition. When no criteria are given, the clause
        ' matches every row.
        Dim strWhere As String = "WHERE 1=1"
        ' Add the appropriate search criteria in the string
        If pWedID <> "" Then strWhere = strWhere & " AND T1.WedID=" & AddGardetro_WedParam(oParams, pWedID)

        ' Exact-match criterion. For example, with an empty oParams, pID_Etos = "2010" adds @p0 =
        ' "2010" and extends the clause to "WHERE 1=1 AND T1.ID_Etos=@p0". The value is sent as a
        ' string, so SQL Server converts it to the column's type when the query runs.
        If pID_Etos <> "" Then strWhere = strWhere & " AND T1.ID_Etos=" & AddGardetro_WedParam(oParams, pID_Etos)
        ' Only these first few criteria qualify their columns with T1. Every later criterion uses
        ' bare column names, which must be unambiguous among the tables that
        ' Gardetro_Wed.SelectStatement brings in.
        If pID_Tomos <> "" Then strWhere = strWhere & " AND T1.ID_Tomos=" & AddGardetro_WedParam(oParams, pID_Tomos)
        If pID_ArTomos <> "" Then strWhere = strWhere & " AND T1.ID_ArTomos=" & AddGardetro_WedParam(oParams, pID_ArTomos)
        ' Exact match on the ID_OTADD_ID key. The related description arrives separately as
        ' DDDescr when rows are read.
        If pID_OTADD_ID <> "" Then strWhere = strWhere & " AND T1.ID_OTADD_ID=" & AddGardetro_WedParam(oParams, pID_OTADD_ID)
        ' Free-text criteria become prefix patterns: each "*" is turned into "%", and a trailing
        ' "%" is appended. For example, "Main*St" becomes "Main%St%", which matches any value that
        ' starts with "Main" and later contains "St". A "%" or "_" typed by the user also acts as
        ' a LIKE wildcard, because nothing escapes them.
        If pLixiarxeioAddress <> "" Then strWhere = strWhere & " AND T1.LixiarxeioAddress LIKE " & AddGardetro_WedParam(oParams, pLixiarxeioAddress.Replace("*", "%") & "%")
        If pLixiarxosID <> "" Then strWhere = strWhere & " AND T1.LixiarxosID=" & AddGardetro_WedParam(oParams, pLixiarxosID)
        ' Lower bound of the DilW_Date range. The text is parsed with Convert.ToDateTime under the
        ' current culture and rewritten as yyyy-MM-dd, so only digits and dashes reach the SQL
        ' literal. If the text cannot be parsed, the exception is swallowed and this bound is
        ' silently left out, which widens the search instead of failing it.
        If pDilW_FromDate <> "" Then
            Try
                strWhere = strWhere & " AND DilW_Date >= '" & Convert.ToDateTime(pDilW_FromDate).ToString("yyyy-MM-dd") & "'"
            Catch e As Exception
            End Try
        End If
        ' Upper bound of the same range. It works like the lower bound, and it can be given
        ' without the lower bound, or the other way round.
        If pDilW_ToDate <> "" Then
            Try
                strWhere = strWhere & " AND DilW_Date <= '" & Convert.ToDateTime(pDilW_ToDate).ToString("yyyy-MM-dd") & "'"
            Catch e As Exception
            End Try
        End If
        ' Lower bound for W_Date. It follows the same parse, format and inline pattern as the
        ' DilW_Date bounds, including silently dropping text that cannot be parsed.
        If pW_FromDate <> "" Then
            Try
                strWhere = strWhere & " AND W_Date >= '" & Convert.ToDateTime(pW_FromDate).ToString("yyyy-MM-dd") & "'"
            Catch e As Exception
            End Try
        End If
        ' Upper bound for W_Date. For example, "31/05/2020" under a culture that reads day first
        ' becomes "W_Date <= '2020-05-31'".
        If pW_ToDate <> "" Then
            Try
                strWhere = strWhere & " AND W_Date <= '" & Convert.ToDateTime(pW_ToDate).ToString("yyyy-MM-dd") & "'"
            Catch e As Exception
            End Try
        End If
        ' Matches DilW_Time to the exact second. SQL Server style 8 renders the stored time as
        ' hh:mi:ss, and the input is formatted as HH:mm:ss to compare against it. For example,
        ' "14:30" parses to today at 14:30 and becomes '14:30:00'. Only the time part is used, so
        ' the date that Convert.ToDateTime fills in does not matter.
        If pDilW_Time <> "" Then
            Try
                strWhere = strWhere & " AND convert(varchar(8), DilW_Time, 8) ='" & Convert.ToDateTime(pDilW_Time).ToString("HH:mm:ss") & "'"
            Catch e As Exception
            End Try
        End If
        ' W_Location, W_Type, W_PlaceType and W_Place are prefix text searches, while W_ThriskID
        ' just below is an exact ID match.
        If pW_Location <> "" Then strWhere = strWhere & " AND W_Location LIKE " & AddGardetro_WedParam(oParams, pW_Location.Replace("*", "%") & "%")
        If pW_Type <> "" Then strWhere = strWhere & " AND W_Type LIKE " & AddGardetro_WedParam(oParams, pW_Type.Replace("*", "%") & "%")
        ' Exact match on the ID. The matching text description can also be searched by prefix
        ' through pW_ThriskDescr, and if both are given, both must hold.
        If pW_ThriskID <> "" Then strWhere = strWhere & " AND W_ThriskID=" & AddGardetro_WedParam(oParams, pW_ThriskID)
        If pW_PlaceType <> "" Then strWhere = strWhere & " AND W_PlaceType LIKE " & AddGardetro_WedParam(oParams, pW_PlaceType.Replace("*", "%") & "%")
        If pW_Place <> "" Then strWhere = strWhere & " AND W_Place LIKE " & AddGardetro_WedParam(oParams, pW_Place.Replace("*", "%") & "%")
        ' Same second-precision time comparison as for DilW_Time, applied here to W_Time.
        If pW_Time <> "" Then
            Try
                strWhere = strWhere & " AND convert(varchar(8), W_Time, 8) ='" & Convert.ToDateTime(pW_Time).ToString("HH:mm:ss") & "'"
            Catch e As Exception
            End Try
        End If
        ' WT_ title and name fields are prefix searches. For example, "Geo" matches any value that
        ' starts with "Geo".
        If pWT_Title <> "" Then strWhere = strWhere & " AND WT_Title LIKE " & AddGardetro_WedParam(oParams, pWT_Title.Replace("*", "%") & "%")
        If pWT_FName <> "" Then strWhere = strWhere & " AND WT_FName LIKE " & AddGardetro_WedParam(oParams, pWT_FName.Replace("*", "%") & "%")
        If pWT_LName <> "" Then strWhere = strWhere & " AND WT_LName LIKE " & AddGardetro_WedParam(oParams, pWT_LName.Replace("*", "%") & "%")
        ' The number and issuer fields are compared as text with LIKE, so "12" also matches "123"
        ' and "12A".
        If pWML_No <> "" Then strWhere = strWhere & " AND WML_No LIKE " & AddGardetro_WedParam(oParams, pWML_No.Replace("*", "%") & "%")
        If pWML_Ekdotis <> "" Then strWhere = strWhere & " AND WML_Ekdotis LIKE " & AddGardetro_WedParam(oParams, pWML_Ekdotis.Replace("*", "%") & "%")
        If pWFL_No <> "" Then strWhere = strWhere & " AND WFL_No LIKE " & AddGardetro_WedParam(oParams, pWFL_No.Replace("*", "%") & "%")
        If pWFL_Ekdotis <> "" Then strWhere = strWhere & " AND WFL_Ekdotis LIKE " & AddGardetro_WedParam(oParams, pWFL_Ekdotis.Replace("*", "%") & "%")
        ' From here on, most fields come in groups that repeat under the prefixes M_/MF_/MM_,
        ' F_/FF_/FM_, Dil_ and DivD_. Within each group, text columns use the prefix-LIKE pattern
        ' and ID columns use exact parameters.
        If pW_ChildLName <> "" Then strWhere = strWhere & " AND W_ChildLName LIKE " & AddGardetro_WedParam(oParams, pW_ChildLName.Replace("*", "%") & "%")
        ' M_ name criteria. The later F_ group, starting at F_FName, repeats the same set of text
        ' columns.
        If pM_FName <> "" Then strWhere = strWhere & " AND M_FName LIKE " & AddGardetro_WedParam(oParams, pM_FName.Replace("*", "%") & "%")
        If pM_LName <> "" Then strWhere = strWhere & " AND M_LName LIKE " & AddGardetro_WedParam(oParams, pM_LName.Replace("*", "%") & "%")
        If pMF_FName <> "" Then strWhere = strWhere & " AND MF_FName LIKE " & AddGardetro_WedParam(oParams, pMF_FName.Replace("*", "%") & "%")
        If pMF_LName <> "" Then strWhere = strWhere & " AND MF_LName LIKE " & AddGardetro_WedParam(oParams, pMF_LName.Replace("*", "%") & "%")
        If pMM_FName <> "" Then strWhere = strWhere & " AND MM_FName LIKE " & AddGardetro_WedParam(oParams, pMM_FName.Replace("*", "%") & "%")
        If pMM_LName <> "" Then strWhere = strWhere & " AND MM_LName LIKE " & AddGardetro_WedParam(oParams, pMM_LName.Replace("*", "%") & "%")
        ' MM_Genos is treated as free text and matched by prefix.
        If pMM_Genos <> "" Then strWhere = strWhere & " AND MM_Genos LIKE " & AddGardetro_WedParam(oParams, pMM_Genos.Replace("*", "%") & "%")
        ' M_EpagID, M_ThriskID and M_YpikID must equal the given value exactly. Their description
        ' columns are searched separately near the end.
        If pM_EpagID <> "" Then strWhere = strWhere & " AND M_EpagID=" & AddGardetro_WedParam(oParams, pM_EpagID)
        If pM_ThriskID <> "" Then strWhere = strWhere & " AND M_ThriskID=" & AddGardetro_WedParam(oParams, pM_ThriskID)
        If pM_YpikID <> "" Then strWhere = strWhere & " AND M_YpikID=" & AddGardetro_WedParam(oParams, pM_YpikID)
        ' The M_ address fields are each matched by prefix on their own, so an address can be
        ' narrowed one part at a time.
        If pM_AddrRoad <> "" Then strWhere = strWhere & " AND M_AddrRoad LIKE " & AddGardetro_WedParam(oParams, pM_AddrRoad.Replace("*", "%") & "%")
        If pM_AddrNo <> "" Then strWhere = strWhere & " AND M_AddrNo LIKE " & AddGardetro_WedParam(oParams, pM_AddrNo.Replace("*", "%") & "%")
        If pM_AddrCity <> "" Then strWhere = strWhere & " AND M_AddrCity LIKE " & AddGardetro_WedParam(oParams, pM_AddrCity.Replace("*", "%") & "%")
        If pM_AddrNomos <> "" Then strWhere = strWhere & " AND M_AddrNomos LIKE " & AddGardetro_WedParam(oParams, pM_AddrNomos.Replace("*", "%") & "%")
        If pM_AddrCountry <> "" Then strWhere = strWhere & " AND M_AddrCountry LIKE " & AddGardetro_WedParam(oParams, pM_AddrCountry.Replace("*", "%") & "%")
        ' The column name is written first, and the SQL text returned by DateFilterSql is appended
        ' right after it, so that text must begin with a comparison. DateFilterSql is handed
        ' oParams, so any parameters it adds are sent with the command. If it throws, the
        ' exception is swallowed and this criterion is left out.
        If pM_BirthDate <> "" Then
            Try
                strWhere = strWhere & " AND M_BirthDate " & DateFilterSql(pM_BirthDate, oParams)
            Catch e As Exception
            End Try
        End If
        ' M_Age is compared as text with a prefix LIKE rather than numerically, so "3" matches
        ' "3", "30" and "35".
        If pM_Age <> "" Then strWhere = strWhere & " AND M_Age LIKE " & AddGardetro_WedParam(oParams, pM_Age.Replace("*", "%") & "%")
        ' The M_Dim_ IDs match exactly, while the M_Dim_ AA and OTA_Pre values below are prefix
        ' text searches.
        If pM_Dim_OtaID <> "" Then strWhere = strWhere & " AND M_Dim_OtaID=" & AddGardetro_WedParam(oParams, pM_Dim_OtaID)
        If pM_Dim_DDID <> "" Then strWhere = strWhere & " AND M_Dim_DDID=" & AddGardetro_WedParam(oParams, pM_Dim_DDID)
        If pM_Dim_AA <> "" Then strWhere = strWhere & " AND M_Dim_AA LIKE " & AddGardetro_WedParam(oParams, pM_Dim_AA.Replace("*", "%") & "%")
        If pM_Dim_OTA_Pre <> "" Then strWhere = strWhere & " AND M_Dim_OTA_Pre LIKE " & AddGardetro_WedParam(oParams, pM_Dim_OTA_Pre.Replace("*", "%") & "%")
        ' The M_ADT fields follow the text pattern. The date that goes with them, M_ADT_Date, goes
        ' through DateFilterSql instead.
        If pM_ADT <> "" Then strWhere = strWhere & " AND M_ADT LIKE " & AddGardetro_WedParam(oParams, pM_ADT.Replace("*", "%") & "%")
        If pM_ADT_Ekdosi <> "" Then strWhere = strWhere & " AND M_ADT_Ekdosi LIKE " & AddGardetro_WedParam(oParams, pM_ADT_Ekdosi.Replace("*", "%") & "%")
        ' Same DateFilterSql handling as M_BirthDate, and likewise dropped silently if it throws.
        If pM_ADT_Date <> "" Then
            Try
                strWhere = strWhere & " AND M_ADT_Date " & DateFilterSql(pM_ADT_Date, oParams)
            Catch e As Exception
            End Try
        End If
        ' Exact match even though the parameter is a string. Non-numeric text reaches the server
        ' as-is, and the conversion happens there.
        If pM_Child_AA <> "" Then strWhere = strWhere & " AND M_Child_AA=" & AddGardetro_WedParam(oParams, pM_Child_AA)
        If pM_W_Bathmos <> "" Then strWhere = strWhere & " AND M_W_Bathmos LIKE " & AddGardetro_WedParam(oParams, pM_W_Bathmos.Replace("*", "%") & "%")
        ' The M_Mar_ IDs match exactly and M_Mar_AA by prefix. The record also has M_Mar_Etos,
        ' which no parameter filters on.
        If pM_Mar_OtaID <> "" Then strWhere = strWhere & " AND M_Mar_OtaID=" & AddGardetro_WedParam(oParams, pM_Mar_OtaID)
        If pM_Mar_DDID <> "" Then strWhere = strWhere & " AND M_Mar_DDID=" & AddGardetro_WedParam(oParams, pM_Mar_DDID)
        If pM_Mar_AA <> "" Then strWhere = strWhere & " AND M_Mar_AA LIKE " & AddGardetro_WedParam(oParams, pM_Mar_AA.Replace("*", "%") & "%")
        ' The F_ group mirrors the M_ group column for column. One difference is that F_Genos has
        ' its own criterion here, while no M_Genos criterion exists.
        If pF_FName <> "" Then strWhere = strWhere & " AND F_FName LIKE " & AddGardetro_WedParam(oParams, pF_FName.Replace("*", "%") & "%")
        If pF_LName <> "" Then strWhere = strWhere & " AND F_LName LIKE " & AddGardetro_WedParam(oParams, pF_LName.Replace("*", "%") & "%")
        If pF_Genos <> "" Then strWhere = strWhere & " AND F_Genos LIKE " & AddGardetro_WedParam(oParams, pF_Genos.Replace("*", "%") & "%")
        If pFF_FName <> "" Then strWhere = strWhere & " AND FF_FName LIKE " & AddGardetro_WedParam(oParams, pFF_FName.Replace("*", "%") & "%")
        If pFF_LName <> "" Then strWhere = strWhere & " AND FF_LName LIKE " & AddGardetro_WedParam(oParams, pFF_LName.Replace("*", "%") & "%")
        If pFM_FName <> "" Then strWhere = strWhere & " AND FM_FName LIKE " & AddGardetro_WedParam(oParams, pFM_FName.Replace("*", "%") & "%")
        If pFM_LName <> "" Then strWhere = strWhere & " AND FM_LName LIKE " & AddGardetro_WedParam(oParams, pFM_LName.Replace("*", "%") & "%")
        If pFM_Genos <> "" Then strWhere = strWhere & " AND FM_Genos LIKE " & AddGardetro_WedParam(oParams, pFM_Genos.Replace("*", "%") & "%")
        ' Exact ID matches for the F_ group, following the same pattern as M_EpagID, M_ThriskID
        ' and M_YpikID.
        If pF_EpagID <> "" Then strWhere = strWhere & " AND F_EpagID=" & AddGardetro_WedParam(oParams, pF_EpagID)
        If pF_ThriskID <> "" Then strWhere = strWhere & " AND F_ThriskID=" & AddGardetro_WedParam(oParams, pF_ThriskID)
        If pF_YpikID <> "" Then strWhere = strWhere & " AND F_YpikID=" & AddGardetro_WedParam(oParams, pF_YpikID)
        ' Prefix matches on the F_ address parts, one criterion per column.
        If pF_AddrRoad <> "" Then strWhere = strWhere & " AND F_AddrRoad LIKE " & AddGardetro_WedParam(oParams, pF_AddrRoad.Replace("*", "%") & "%")
        If pF_AddrNo <> "" Then strWhere = strWhere & " AND F_AddrNo LIKE " & AddGardetro_WedParam(oParams, pF_AddrNo.Replace("*", "%") & "%")
        If pF_AddrCity <> "" Then strWhere = strWhere & " AND F_AddrCity LIKE " & AddGardetro_WedParam(oParams, pF_AddrCity.Replace("*", "%") & "%")
        If pF_AddrNomos <> "" Then strWhere = strWhere & " AND F_AddrNomos LIKE " & AddGardetro_WedParam(oParams, pF_AddrNomos.Replace("*", "%") & "%")
        If pF_AddrCountry <> "" Then strWhere = strWhere & " AND F_AddrCountry LIKE " & AddGardetro_WedParam(oParams, pF_AddrCountry.Replace("*", "%") & "%")
        ' F_BirthDate uses DateFilterSql, with the same column-then-operator layout and the same
        ' silent drop on an exception.
        If pF_BirthDate <> "" Then
            Try
                strWhere = strWhere & " AND F_BirthDate " & DateFilterSql(pF_BirthDate, oParams)
            Catch e As Exception
            End Try
        End If
        ' Text prefix match on F_Age, so it behaves like M_Age.
        If pF_Age <> "" Then strWhere = strWhere & " AND F_Age LIKE " & AddGardetro_WedParam(oParams, pF_Age.Replace("*", "%") & "%")
        ' Exact matches on the F_Dim_ IDs, with prefix matches on the F_Dim_ AA and OTA_Pre text
        ' fields that follow.
        If pF_Dim_OtaID <> "" Then strWhere = strWhere & " AND F_Dim_OtaID=" & AddGardetro_WedParam(oParams, pF_Dim_OtaID)
        If pF_Dim_DDID <> "" Then strWhere = strWhere & " AND F_Dim_DDID=" & AddGardetro_WedParam(oParams, pF_Dim_DDID)
        If pF_Dim_AA <> "" Then strWhere = strWhere & " AND F_Dim_AA LIKE " & AddGardetro_WedParam(oParams, pF_Dim_AA.Replace("*", "%") & "%")
        If pF_Dim_OTA_Pre <> "" Then strWhere = strWhere & " AND F_Dim_OTA_Pre LIKE " & AddGardetro_WedParam(oParams, pF_Dim_OTA_Pre.Replace("*", "%") & "%")
        If pF_ADT <> "" Then strWhere = strWhere & " AND F_ADT LIKE " & AddGardetro_WedParam(oParams, pF_ADT.Replace("*", "%") & "%")
        If pF_ADT_Ekdosi <> "" Then strWhere = strWhere & " AND F_ADT_Ekdosi LIKE " & AddGardetro_WedParam(oParams, pF_ADT_Ekdosi.Replace("*", "%") & "%")
        ' DateFilterSql handles F_ADT_Date, and the clause is left out if it throws.
        If pF_ADT_Date <> "" Then
            Try
                strWhere = strWhere & " AND F_ADT_Date " & DateFilterSql(pF_ADT_Date, oParams)
            Catch e As Exception
            End Try
        End If
        ' Exact match on F_Child_AA. There are no F_Mar_ criteria, unlike the M_ group.
        If pF_Child_AA <> "" Then strWhere = strWhere & " AND F_Child_AA=" & AddGardetro_WedParam(oParams, pF_Child_AA)
        If pF_W_Bathmos <> "" Then strWhere = strWhere & " AND F_W_Bathmos LIKE " & AddGardetro_WedParam(oParams, pF_W_Bathmos.Replace("*", "%") & "%")
        ' The Dil_ group has its own names, sex, IDs, identity document and address. Dil_FNAme is
        ' spelled this way in the column, the parameter and the property alike.
        If pDil_LName <> "" Then strWhere = strWhere & " AND Dil_LName LIKE " & AddGardetro_WedParam(oParams, pDil_LName.Replace("*", "%") & "%")
        If pDil_FNAme <> "" Then strWhere = strWhere & " AND Dil_FNAme LIKE " & AddGardetro_WedParam(oParams, pDil_FNAme.Replace("*", "%") & "%")
        ' Dil_Sex is matched as a prefix, so a one-letter input matches any stored value that
        ' starts with that letter.
        If pDil_Sex <> "" Then strWhere = strWhere & " AND Dil_Sex LIKE " & AddGardetro_WedParam(oParams, pDil_Sex.Replace("*", "%") & "%")
        ' Exact matches on the Dil_ IDs, in the same form as the M_ and F_ ID criteria.
        If pDil_EpagID <> "" Then strWhere = strWhere & " AND Dil_EpagID=" & AddGardetro_WedParam(oParams, pDil_EpagID)
        If pDil_ThriskID <> "" Then strWhere = strWhere & " AND Dil_ThriskID=" & AddGardetro_WedParam(oParams, pDil_ThriskID)
        If pDil_YpikID <> "" Then strWhere = strWhere & " AND Dil_YpikID=" & AddGardetro_WedParam(oParams, pDil_YpikID)
        If pDil_ADT <> "" Then strWhere = strWhere & " AND Dil_ADT LIKE " & AddGardetro_WedParam(oParams, pDil_ADT.Replace("*", "%") & "%")
        If pDil_ADT_Ekdosi <> "" Then strWhere = strWhere & " AND Dil_ADT_Ekdosi LIKE " & AddGardetro_WedParam(oParams, pDil_ADT_Ekdosi.Replace("*", "%") & "%")
        ' Dil_ADT_Date uses DateFilterSql with the same layout and error handling as the other
        ' identity-document dates.
        If pDil_ADT_Date <> "" Then
            Try
                strWhere = strWhere & " AND Dil_ADT_Date " & DateFilterSql(pDil_ADT_Date, oParams)
            Catch e As Exception
            End Try
        End If
        ' Prefix matches on each Dil_ address column.
        If pDil_AddrRoad <> "" Then strWhere = strWhere & " AND Dil_AddrRoad LIKE " & AddGardetro_WedParam(oParams, pDil_AddrRoad.Replace("*", "%") & "%")
        If pDil_AddrNo <> "" Then strWhere = strWhere & " AND Dil_AddrNo LIKE " & AddGardetro_WedParam(oParams, pDil_AddrNo.Replace("*", "%") & "%")
        If pDil_AddrCity <> "" Then strWhere = strWhere & " AND Dil_AddrCity LIKE " & AddGardetro_WedParam(oParams, pDil_AddrCity.Replace("*", "%") & "%")
        If pDil_AddrNomos <> "" Then strWhere = strWhere & " AND Dil_AddrNomos LIKE " & AddGardetro_WedParam(oParams, pDil_AddrNomos.Replace("*", "%") & "%")
        If pDil_AddrCountry <> "" Then strWhere = strWhere & " AND Dil_AddrCountry LIKE " & AddGardetro_WedParam(oParams, pDil_AddrCountry.Replace("*", "%") & "%")
        ' The DivD_ group holds a single full name and a single address line, rather than the
        ' split name and address parts of the other groups.
        If pDivD_FullName <> "" Then strWhere = strWhere & " AND DivD_FullName LIKE " & AddGardetro_WedParam(oParams, pDivD_FullName.Replace("*", "%") & "%")
        If pDivD_EpagID <> "" Then strWhere = strWhere & " AND DivD_EpagID=" & AddGardetro_WedParam(oParams, pDivD_EpagID)
        If pDivD_ThriskID <> "" Then strWhere = strWhere & " AND DivD_ThriskID=" & AddGardetro_WedParam(oParams, pDivD_ThriskID)
        If pDivD_Address <> "" Then strWhere = strWhere & " AND DivD_Address LIKE " & AddGardetro_WedParam(oParams, pDivD_Address.Replace("*", "%") & "%")
        If pDivD_ADT <> "" Then strWhere = strWhere & " AND DivD_ADT LIKE " & AddGardetro_WedParam(oParams, pDivD_ADT.Replace("*", "%") & "%")
        If pDivD_ADT_Ekdosi <> "" Then strWhere = strWhere & " AND DivD_ADT_Ekdosi LIKE " & AddGardetro_WedParam(oParams, pDivD_ADT_Ekdosi.Replace("*", "%") & "%")
        ' DivD_ADT_Date goes through DateFilterSql and is dropped if it throws.
        If pDivD_ADT_Date <> "" Then
            Try
                strWhere = strWhere & " AND DivD_ADT_Date " & DateFilterSql(pDivD_ADT_Date, oParams)
            Catch e As Exception
            End Try
        End If
        ' The Div_ reference and number columns are prefix text searches.
        If pDiv_Mitr <> "" Then strWhere = strWhere & " AND Div_Mitr LIKE " & AddGardetro_WedParam(oParams, pDiv_Mitr.Replace("*", "%") & "%")
        If pDiv_Mitr_No <> "" Then strWhere = strWhere & " AND Div_Mitr_No LIKE " & AddGardetro_WedParam(oParams, pDiv_Mitr_No.Replace("*", "%") & "%")
        If pDiv_Prot <> "" Then strWhere = strWhere & " AND Div_Prot LIKE " & AddGardetro_WedParam(oParams, pDiv_Prot.Replace("*", "%") & "%")
        If pDiv_Prot_No <> "" Then strWhere = strWhere & " AND Div_Prot_No LIKE " & AddGardetro_WedParam(oParams, pDiv_Prot_No.Replace("*", "%") & "%")
        ' Exact match against the flag column. The value is sent as a string, and SQL Server
        ' converts "1"/"0" or "true"/"false" to a bit value.
        If pDiv_Prot_IsFinal <> "" Then strWhere = strWhere & " AND Div_Prot_IsFinal=" & AddGardetro_WedParam(oParams, pDiv_Prot_IsFinal)
        ' Same exact string-to-flag comparison as Div_Prot_IsFinal.
        If pDiv_IsAgree <> "" Then strWhere = strWhere & " AND Div_IsAgree=" & AddGardetro_WedParam(oParams, pDiv_IsAgree)
        ' The Descr criteria search the text descriptions that go with the ID columns, by prefix.
        ' They are independent of the ID criteria, so giving both an ID and a description requires
        ' both to hold.
        If pLixiarxosDescr <> "" Then strWhere = strWhere & " AND LixiarxosDescr LIKE " & AddGardetro_WedParam(oParams, pLixiarxosDescr.Replace("*", "%") & "%")
        If pW_ThriskDescr <> "" Then strWhere = strWhere & " AND W_ThriskDescr LIKE " & AddGardetro_WedParam(oParams, pW_ThriskDescr.Replace("*", "%") & "%")
        If pM_EpagDescr <> "" Then strWhere = strWhere & " AND M_EpagDescr LIKE " & AddGardetro_WedParam(oParams, pM_EpagDescr.Replace("*", "%") & "%")
        If pM_ThriskDescr <> "" Then strWhere = strWhere & " AND M_ThriskDescr LIKE " & AddGardetro_WedParam(oParams, pM_ThriskDescr.Replace("*", "%") & "%")
        If pM_YpikDescr <> "" Then strWhere = strWhere & " AND M_YpikDescr LIKE " & AddGardetro_WedParam(oParams, pM_YpikDescr.Replace("*", "%") & "%")
        ' Descriptions for the M_Dim_ and M_Mar_ IDs. Only OtaDescr and DDDescr can be searched,
        ' while the KALID descriptions read further down cannot.
        If pM_Dim_OtaDescr <> "" Then strWhere = strWhere & " AND M_Dim_OtaDescr LIKE " & AddGardetro_WedParam(oParams, pM_Dim_OtaDescr.Replace("*", "%") & "%")
        If pM_Dim_DDDescr <> "" Then strWhere = strWhere & " AND M_Dim_DDDescr LIKE " & AddGardetro_WedParam(oParams, pM_Dim_DDDescr.Replace("*", "%") & "%")
        If pM_Mar_OtaDescr <> "" Then strWhere = strWhere & " AND M_Mar_OtaDescr LIKE " & AddGardetro_WedParam(oParams, pM_Mar_OtaDescr.Replace("*", "%") & "%")
        If pM_Mar_DDDescr <> "" Then strWhere = strWhere & " AND M_Mar_DDDescr LIKE " & AddGardetro_WedParam(oParams, pM_Mar_DDDescr.Replace("*", "%") & "%")
        ' F_ description criteria, mirroring the M_ ones apart from the M_Mar_ entries, which have
        ' no F_ equivalent.
        If pF_EpagDescr <> "" Then strWhere = strWhere & " AND F_EpagDescr LIKE " & AddGardetro_WedParam(oParams, pF_EpagDescr.Replace("*", "%") & "%")
        If pF_ThriskDescr <> "" Then strWhere = strWhere & " AND F_ThriskDescr LIKE " & AddGardetro_WedParam(oParams, pF_ThriskDescr.Replace("*", "%") & "%")
        If pF_YpikDescr <> "" Then strWhere = strWhere & " AND F_YpikDescr LIKE " & AddGardetro_WedParam(oParams, pF_YpikDescr.Replace("*", "%") & "%")
        If pF_Dim_OtaDescr <> "" Then strWhere = strWhere & " AND F_Dim_OtaDescr LIKE " & AddGardetro_WedParam(oParams, pF_Dim_OtaDescr.Replace("*", "%") & "%")
        If pF_Dim_DDDescr <> "" Then strWhere = strWhere & " AND F_Dim_DDDescr LIKE " & AddGardetro_WedParam(oParams, pF_Dim_DDDescr.Replace("*", "%") & "%")
        ' Dil_ and DivD_ description criteria follow the same prefix pattern and end the list of
        ' criteria.
        If pDil_EpagDescr <> "" Then strWhere = strWhere & " AND Dil_EpagDescr LIKE " & AddGardetro_WedParam(oParams, pDil_EpagDescr.Replace("*", "%") & "%")
        If pDil_ThriskDescr <> "" Then strWhere = strWhere & " AND Dil_ThriskDescr LIKE " & AddGardetro_WedParam(oParams, pDil_ThriskDescr.Replace("*", "%") & "%")
        If pDil_YpikDescr <> "" Then strWhere = strWhere & " AND Dil_YpikDescr LIKE " & AddGardetro_WedParam(oParams, pDil_YpikDescr.Replace("*", "%") & "%")
        If pDivD_EpagDescr <> "" Then strWhere = strWhere & " AND DivD_EpagDescr LIKE " & AddGardetro_WedParam(oParams, pDivD_EpagDescr.Replace("*", "%") & "%")
        If pDivD_ThriskDescr <> "" Then strWhere = strWhere & " AND DivD_ThriskDescr LIKE " & AddGardetro_WedParam(oParams, pDivD_ThriskDescr.Replace("*", "%") & "%")
        ' Builds the final statement. For example, iCount = 10 with one criterion gives "SELECT
        ' TOP 10   <SelectStatement> WHERE 1=1 AND T1.WedID=@p0". SelectStatement must therefore
        ' provide the column list and the FROM with its T1 alias, and must have no WHERE of its
        ' own.
        oSqlCommand = New SqlCommand("SELECT " & strCount & " " & Gardetro_Wed.SelectStatement & " " & strWhere, oSqlConnection)
        ' Each placeholder in strWhere was created together with its parameter, so the command
        ' text and this parameter list always match one for one.
        oSqlCommand.Parameters.AddRange(oParams.ToArray())

        'get records 
        Try
        ' There is no Catch, so a database error, or a conversion error on a criterion value, goes
        ' to the caller after the Finally block has released the reader, command and connection.
        oSqlDataReader = oSqlCommand.ExecuteReader()
        ' Reads forward only. Each row is mapped and added before the next Read, so the collection
        ' keeps the order in which the server returns rows, which is not fixed here.
        While oSqlDataReader.Read()
            ' A new object for every row, so later rows never overwrite earlier entries in the
            ' collection.
            oObject = New Gardetro_Wed
            'If your select contains alias fields use the colLoneName. If not use the colName from tableMap
            oObject.WedID = Convert.ToInt32(oSqlDataReader("WedID"))
            ' Nullable numeric columns map DBNull to Nothing. If the property is a plain Integer,
            ' Nothing becomes 0, and a NULL can then no longer be told apart from a stored 0.
            If oSqlDataReader("ID_Etos") Is DBNull.Value Then oObject.ID_Etos = Nothing Else oObject.ID_Etos = Convert.ToInt32(oSqlDataReader("ID_Etos"))
            ' Prefixing "" makes a NULL text column come back as an empty string, so callers see
            ' "" for both NULL and empty values.
            oObject.ID_Tomos = "" & oSqlDataReader("ID_Tomos")
            If oSqlDataReader("ID_ArTomos") Is DBNull.Value Then oObject.ID_ArTomos = Nothing Else oObject.ID_ArTomos = Convert.ToInt32(oSqlDataReader("ID_ArTomos"))
            If oSqlDataReader("ID_OTADD_ID") Is DBNull.Value Then oObject.ID_OTADD_ID = Nothing Else oObject.ID_OTADD_ID = Convert.ToInt32(oSqlDataReader("ID_OTADD_ID"))
            ' The column read here is DDDescr, even though the property is named OTA_DDDescr. That
            ' column has to be produced by SelectStatement.
            oObject.OTA_DDDescr = "" & oSqlDataReader("DDDescr")
            oObject.LixiarxeioAddress = "" & oSqlDataReader("LixiarxeioAddress")
            If oSqlDataReader("LixiarxosID") Is DBNull.Value Then oObject.LixiarxosID = Nothing Else oObject.LixiarxosID = Convert.ToInt32(oSqlDataReader("LixiarxosID"))
            ' DBNull dates become Nothing. For a non-nullable Date property, that means
            ' DateTime.MinValue rather than a missing value.
            If oSqlDataReader("DilW_Date") Is DBNull.Value Then oObject.DilW_Date = Nothing Else oObject.DilW_Date = Convert.ToDateTime(oSqlDataReader("DilW_Date"))
            ' The time columns are read into DateTime as well. The search criteria above compare
            ' only their hh:mi:ss part.
            If oSqlDataReader("DilW_Time") Is DBNull.Value Then oObject.DilW_Time = Nothing Else oObject.DilW_Time = Convert.ToDateTime(oSqlDataReader("DilW_Time"))
            oObject.W_Location = "" & oSqlDataReader("W_Location")
            oObject.W_Type = "" & oSqlDataReader("W_Type")
            If oSqlDataReader("W_ThriskID") Is DBNull.Value Then oObject.W_ThriskID = Nothing Else oObject.W_ThriskID = Convert.ToInt32(oSqlDataReader("W_ThriskID"))
            oObject.W_PlaceType = "" & oSqlDataReader("W_PlaceType")
            oObject.W_Place = "" & oSqlDataReader("W_Place")
            If oSqlDataReader("W_Date") Is DBNull.Value Then oObject.W_Date = Nothing Else oObject.W_Date = Convert.ToDateTime(oSqlDataReader("W_Date"))
            If oSqlDataReader("W_Time") Is DBNull.Value Then oObject.W_Time = Nothing Else oObject.W_Time = Convert.ToDateTime(oSqlDataReader("W_Time"))
            oObject.WT_Title = "" & oSqlDataReader("WT_Title")
            oObject.WT_FName = "" & oSqlDataReader("WT_FName")
            oObject.WT_LName = "" & oSqlDataReader("WT_LName")
            oObject.WML_No = "" & oSqlDataReader("WML_No")
            oObject.WML_Ekdotis = "" & oSqlDataReader("WML_Ekdotis")
            oObject.WFL_No = "" & oSqlDataReader("WFL_No")
            oObject.WFL_Ekdotis = "" & oSqlDataReader("WFL_Ekdotis")
            oObject.W_ChildLName = "" & oSqlDataReader("W_ChildLName")
            oObject.M_FName = "" & oSqlDataReader("M_FName")
            oObject.M_LName = "" & oSqlDataReader("M_LName")
            oObject.MF_FName = "" & oSqlDataReader("MF_FName")
            oObject.MF_LName = "" & oSqlDataReader("MF_LName")
            oObject.MM_FName = "" & oSqlDataReader("MM_FName")
            oObject.MM_LName = "" & oSqlDataReader("MM_LName")
            oObject.MM_Genos = "" & oSqlDataReader("MM_Genos")
            If oSqlDataReader("M_EpagID") Is DBNull.Value Then oObject.M_EpagID = Nothing Else oObject.M_EpagID = Convert.ToInt32(oSqlDataReader("M_EpagID"))
            If oSqlDataReader("M_ThriskID") Is DBNull.Value Then oObject.M_ThriskID = Nothing Else oObject.M_ThriskID = Convert.ToInt32(oSqlDataReader("M_ThriskID"))
            If oSqlDataReader("M_YpikID") Is DBNull.Value Then oObject.M_YpikID = Nothing Else oObject.M_YpikID = Convert.ToInt32(oSqlDataReader("M_YpikID"))
            oObject.M_AddrRoad = "" & oSqlDataReader("M_AddrRoad")
            oObject.M_AddrNo = "" & oSqlDataReader("M_AddrNo")
            oObject.M_AddrCity = "" & oSqlDataReader("M_AddrCity")
            oObject.M_AddrNomos = "" & oSqlDataReader("M_AddrNomos")
            oObject.M_AddrCountry = "" & oSqlDataReader("M_AddrCountry")
            If oSqlDataReader("M_BirthDate") Is DBNull.Value Then oObject.M_BirthDate = Nothing Else oObject.M_BirthDate = Convert.ToDateTime(oSqlDataReader("M_BirthDate"))
            ' M_Age is kept as text here too, which matches how it is searched.
            oObject.M_Age = "" & oSqlDataReader("M_Age")
            If oSqlDataReader("M_Dim_OtaID") Is DBNull.Value Then oObject.M_Dim_OtaID = Nothing Else oObject.M_Dim_OtaID = Convert.ToInt32(oSqlDataReader("M_Dim_OtaID"))
            If oSqlDataReader("M_Dim_DDID") Is DBNull.Value Then oObject.M_Dim_DDID = Nothing Else oObject.M_Dim_DDID = Convert.ToInt32(oSqlDataReader("M_Dim_DDID"))
            oObject.M_Dim_AA = "" & oSqlDataReader("M_Dim_AA")
            oObject.M_Dim_OTA_Pre = "" & oSqlDataReader("M_Dim_OTA_Pre")
            oObject.M_ADT = "" & oSqlDataReader("M_ADT")
            oObject.M_ADT_Ekdosi = "" & oSqlDataReader("M_ADT_Ekdosi")
            If oSqlDataReader("M_ADT_Date") Is DBNull.Value Then oObject.M_ADT_Date = Nothing Else oObject.M_ADT_Date = Convert.ToDateTime(oSqlDataReader("M_ADT_Date"))
            ' M_Child_AA is read as an integer, even though its criterion is passed as a string.
            If oSqlDataReader("M_Child_AA") Is DBNull.Value Then oObject.M_Child_AA = Nothing Else oObject.M_Child_AA = Convert.ToInt32(oSqlDataReader("M_Child_AA"))
            oObject.M_W_Bathmos = "" & oSqlDataReader("M_W_Bathmos")
            If oSqlDataReader("M_Mar_OtaID") Is DBNull.Value Then oObject.M_Mar_OtaID = Nothing Else oObject.M_Mar_OtaID = Convert.ToInt32(oSqlDataReader("M_Mar_OtaID"))
            If oSqlDataReader("M_Mar_DDID") Is DBNull.Value Then oObject.M_Mar_DDID = Nothing Else oObject.M_Mar_DDID = Convert.ToInt32(oSqlDataReader("M_Mar_DDID"))
            oObject.M_Mar_AA = "" & oSqlDataReader("M_Mar_AA")
            ' M_Mar_Etos is loaded but cannot be searched. W_Comment, the Civil_ fields and the
            ' Stat_ fields further down are the same.
            oObject.M_Mar_Etos = "" & oSqlDataReader("M_Mar_Etos")
            oObject.F_FName = "" & oSqlDataReader("F_FName")
            oObject.F_LName = "" & oSqlDataReader("F_LName")
            ' F_Genos is read just like MM_Genos and FM_Genos. All three are plain text.
            oObject.F_Genos = "" & oSqlDataReader("F_Genos")
            oObject.FF_FName = "" & oSqlDataReader("FF_FName")
            oObject.FF_LName = "" & oSqlDataReader("FF_LName")
            oObject.FM_FName = "" & oSqlDataReader("FM_FName")
            oObject.FM_LName = "" & oSqlDataReader("FM_LName")
            oObject.FM_Genos = "" & oSqlDataReader("FM_Genos")
            If oSqlDataReader("F_EpagID") Is DBNull.Value Then oObject.F_EpagID = Nothing Else oObject.F_EpagID = Convert.ToInt32(oSqlDataReader("F_EpagID"))
            If oSqlDataReader("F_ThriskID") Is DBNull.Value Then oObject.F_ThriskID = Nothing Else oObject.F_ThriskID = Convert.ToInt32(oSqlDataReader("F_ThriskID"))
            If oSqlDataReader("F_YpikID") Is DBNull.Value Then oObject.F_YpikID = Nothing Else oObject.F_YpikID = Convert.ToInt32(oSqlDataReader("F_YpikID"))
            oObject.F_AddrRoad = "" & oSqlDataReader("F_AddrRoad")
            oObject.F_AddrNo = "" & oSqlDataReader("F_AddrNo")
            oObject.F_AddrCity = "" & oSqlDataReader("F_AddrCity")
            oObject.F_AddrNomos = "" & oSqlDataReader("F_AddrNomos")
            oObject.F_AddrCountry = "" & oSqlDataReader("F_AddrCountry")
            ' F_BirthDate uses the same DBNull-to-Nothing date mapping as M_BirthDate.
            If oSqlDataReader("F_BirthDate") Is DBNull.Value Then oObject.F_BirthDate = Nothing Else oObject.F_BirthDate = Convert.ToDateTime(oSqlDataReader("F_BirthDate"))
            oObject.F_Age = "" & oSqlDataReader("F_Age")
            If oSqlDataReader("F_Dim_OtaID") Is DBNull.Value Then oObject.F_Dim_OtaID = Nothing Else oObject.F_Dim_OtaID = Convert.ToInt32(oSqlDataReader("F_Dim_OtaID"))
            If oSqlDataReader("F_Dim_DDID") Is DBNull.Value Then oObject.F_Dim_DDID = Nothing Else oObject.F_Dim_DDID = Convert.ToInt32(oSqlDataReader("F_Dim_DDID"))
            oObject.F_Dim_AA = "" & oSqlDataReader("F_Dim_AA")
            oObject.F_Dim_OTA_Pre = "" & oSqlDataReader("F_Dim_OTA_Pre")
            oObject.F_ADT = "" & oSqlDataReader("F_ADT")
            oObject.F_ADT_Ekdosi = "" & oSqlDataReader("F_ADT_Ekdosi")
            If oSqlDataReader("F_ADT_Date") Is DBNull.Value Then oObject.F_ADT_Date = Nothing Else oObject.F_ADT_Date = Convert.ToDateTime(oSqlDataReader("F_ADT_Date"))
            ' F_Child_AA follows the nullable integer pattern of M_Child_AA.
            If oSqlDataReader("F_Child_AA") Is DBNull.Value Then oObject.F_Child_AA = Nothing Else oObject.F_Child_AA = Convert.ToInt32(oSqlDataReader("F_Child_AA"))
            oObject.F_W_Bathmos = "" & oSqlDataReader("F_W_Bathmos")
            oObject.Dil_LName = "" & oSqlDataReader("Dil_LName")
            oObject.Dil_FNAme = "" & oSqlDataReader("Dil_FNAme")
            oObject.Dil_Sex = "" & oSqlDataReader("Dil_Sex")
            ' Dil_ IDs map DBNull to Nothing. Their descriptions are read further down as text.
            If oSqlDataReader("Dil_EpagID") Is DBNull.Value Then oObject.Dil_EpagID = Nothing Else oObject.Dil_EpagID = Convert.ToInt32(oSqlDataReader("Dil_EpagID"))
            If oSqlDataReader("Dil_ThriskID") Is DBNull.Value Then oObject.Dil_ThriskID = Nothing Else oObject.Dil_ThriskID = Convert.ToInt32(oSqlDataReader("Dil_ThriskID"))
            If oSqlDataReader("Dil_YpikID") Is DBNull.Value Then oObject.Dil_YpikID = Nothing Else oObject.Dil_YpikID = Convert.ToInt32(oSqlDataReader("Dil_YpikID"))
            oObject.Dil_ADT = "" & oSqlDataReader("Dil_ADT")
            oObject.Dil_ADT_Ekdosi = "" & oSqlDataReader("Dil_ADT_Ekdosi")
            If oSqlDataReader("Dil_ADT_Date") Is DBNull.Value Then oObject.Dil_ADT_Date = Nothing Else oObject.Dil_ADT_Date = Convert.ToDateTime(oSqlDataReader("Dil_ADT_Date"))
            oObject.Dil_AddrRoad = "" & oSqlDataReader("Dil_AddrRoad")
            oObject.Dil_AddrNo = "" & oSqlDataReader("Dil_AddrNo")
            oObject.Dil_AddrCity = "" & oSqlDataReader("Dil_AddrCity")
            oObject.Dil_AddrNomos = "" & oSqlDataReader("Dil_AddrNomos")
            oObject.Dil_AddrCountry = "" & oSqlDataReader("Dil_AddrCountry")
            oObject.DivD_FullName = "" & oSqlDataReader("DivD_FullName")
            ' DivD_ IDs use the same nullable integer mapping.
            If oSqlDataReader("DivD_EpagID") Is DBNull.Value Then oObject.DivD_EpagID = Nothing Else oObject.DivD_EpagID = Convert.ToInt32(oSqlDataReader("DivD_EpagID"))
            If oSqlDataReader("DivD_ThriskID") Is DBNull.Value Then oObject.DivD_ThriskID = Nothing Else oObject.DivD_ThriskID = Convert.ToInt32(oSqlDataReader("DivD_ThriskID"))
            oObject.DivD_Address = "" & oSqlDataReader("DivD_Address")
            oObject.DivD_ADT = "" & oSqlDataReader("DivD_ADT")
            oObject.DivD_ADT_Ekdosi = "" & oSqlDataReader("DivD_ADT_Ekdosi")
            If oSqlDataReader("DivD_ADT_Date") Is DBNull.Value Then oObject.DivD_ADT_Date = Nothing Else oObject.DivD_ADT_Date = Convert.ToDateTime(oSqlDataReader("DivD_ADT_Date"))
            oObject.Div_Mitr = "" & oSqlDataReader("Div_Mitr")
            oObject.Div_Mitr_No = "" & oSqlDataReader("Div_Mitr_No")
            oObject.Div_Prot = "" & oSqlDataReader("Div_Prot")
            oObject.Div_Prot_No = "" & oSqlDataReader("Div_Prot_No")
            ' Flag columns map DBNull to False, so a NULL flag reads the same as one that is not
            ' set.
            If oSqlDataReader("Div_Prot_IsFinal") Is DBNull.Value Then oObject.Div_Prot_IsFinal = False Else oObject.Div_Prot_IsFinal = Convert.ToBoolean(oSqlDataReader("Div_Prot_IsFinal"))
            If oSqlDataReader("Div_IsAgree") Is DBNull.Value Then oObject.Div_IsAgree = False Else oObject.Div_IsAgree = Convert.ToBoolean(oSqlDataReader("Div_IsAgree"))
            ' W_Comment, Div_Teles_Pist, Div_ParEndika, the BirthPlace fields and M_Mar_OTA_Pre
            ' are loaded for display only, since no criterion above filters on them.
            oObject.W_Comment = "" & oSqlDataReader("W_Comment")
            oObject.Div_Teles_Pist = "" & oSqlDataReader("Div_Teles_Pist")
            oObject.Div_ParEndika = "" & oSqlDataReader("Div_ParEndika")
            oObject.M_BirthPlace = "" & oSqlDataReader("M_BirthPlace")
            oObject.F_BirthPlace = "" & oSqlDataReader("F_BirthPlace")
            oObject.M_Mar_OTA_Pre = "" & oSqlDataReader("M_Mar_OTA_Pre")
            ' Description columns come back as text and use the same "" for NULL rule as the other
            ' string fields.
            oObject.LixiarxosDescr = "" & oSqlDataReader("LixiarxosDescr")
            oObject.W_ThriskDescr = "" & oSqlDataReader("W_ThriskDescr")
            oObject.M_EpagDescr = "" & oSqlDataReader("M_EpagDescr")
            oObject.M_ThriskDescr = "" & oSqlDataReader("M_ThriskDescr")
            oObject.M_YpikDescr = "" & oSqlDataReader("M_YpikDescr")
            oObject.M_Dim_OtaDescr = "" & oSqlDataReader("M_Dim_OtaDescr")
            oObject.M_Dim_DDDescr = "" & oSqlDataReader("M_Dim_DDDescr")
            oObject.M_Mar_OtaDescr = "" & oSqlDataReader("M_Mar_OtaDescr")
            oObject.M_Mar_DDDescr = "" & oSqlDataReader("M_Mar_DDDescr")
            oObject.F_EpagDescr = "" & oSqlDataReader("F_EpagDescr")
            oObject.F_ThriskDescr = "" & oSqlDataReader("F_ThriskDescr")
            oObject.F_YpikDescr = "" & oSqlDataReader("F_YpikDescr")
            oObject.F_Dim_OtaDescr = "" & oSqlDataReader("F_Dim_OtaDescr")
            oObject.F_Dim_DDDescr = "" & oSqlDataReader("F_Dim_DDDescr")
            oObject.Dil_EpagDescr = "" & oSqlDataReader("Dil_EpagDescr")
            oObject.Dil_ThriskDescr = "" & oSqlDataReader("Dil_ThriskDescr")
            oObject.Dil_YpikDescr = "" & oSqlDataReader("Dil_YpikDescr")
            oObject.DivD_EpagDescr = "" & oSqlDataReader("DivD_EpagDescr")
            oObject.DivD_ThriskDescr = "" & oSqlDataReader("DivD_ThriskDescr")
            ' Div_DilDate is a date with no matching search criterion.
            If oSqlDataReader("Div_DilDate") Is DBNull.Value Then oObject.Div_DilDate = Nothing Else oObject.Div_DilDate = Convert.ToDateTime(oSqlDataReader("Div_DilDate"))
            ' The Stat_ columns are integers and become Nothing when NULL, the same for both the
            ' M_ and F_ groups.
            If oSqlDataReader("M_Stat_MarStatus") Is DBNull.Value Then oObject.M_Stat_MarStatus = Nothing Else oObject.M_Stat_MarStatus = Convert.ToInt32(oSqlDataReader("M_Stat_MarStatus"))
            If oSqlDataReader("M_Stat_PrevWed") Is DBNull.Value Then oObject.M_Stat_PrevWed = Nothing Else oObject.M_Stat_PrevWed = Convert.ToInt32(oSqlDataReader("M_Stat_PrevWed"))
            If oSqlDataReader("M_Stat_Education") Is DBNull.Value Then oObject.M_Stat_Education = Nothing Else oObject.M_Stat_Education = Convert.ToInt32(oSqlDataReader("M_Stat_Education"))
            If oSqlDataReader("F_Stat_MarStatus") Is DBNull.Value Then oObject.F_Stat_MarStatus = Nothing Else oObject.F_Stat_MarStatus = Convert.ToInt32(oSqlDataReader("F_Stat_MarStatus"))
            If oSqlDataReader("F_Stat_PrevWed") Is DBNull.Value Then oObject.F_Stat_PrevWed = Nothing Else oObject.F_Stat_PrevWed = Convert.ToInt32(oSqlDataReader("F_Stat_PrevWed"))
            If oSqlDataReader("F_Stat_Education") Is DBNull.Value Then oObject.F_Stat_Education = Nothing Else oObject.F_Stat_Education = Convert.ToInt32(oSqlDataReader("F_Stat_Education"))
            ' The BirthYear columns are separate integers and are not derived here from the
            ' BirthDate values.
            If oSqlDataReader("M_BirthYear") Is DBNull.Value Then oObject.M_BirthYear = Nothing Else oObject.M_BirthYear = Convert.ToInt32(oSqlDataReader("M_BirthYear"))
            If oSqlDataReader("F_BirthYear") Is DBNull.Value Then oObject.F_BirthYear = Nothing Else oObject.F_BirthYear = Convert.ToInt32(oSqlDataReader("F_BirthYear"))
            ' The three Civil_ dates follow the standard DBNull-to-Nothing mapping.
            If oSqlDataReader("Civil_Aitisi_Telesis_Date") Is DBNull.Value Then oObject.Civil_Aitisi_Telesis_Date = Nothing Else oObject.Civil_Aitisi_Telesis_Date = Convert.ToDateTime(oSqlDataReader("Civil_Aitisi_Telesis_Date"))
            If oSqlDataReader("Civil_Aitisi_Adeias_Date") Is DBNull.Value Then oObject.Civil_Aitisi_Adeias_Date = Nothing Else oObject.Civil_Aitisi_Adeias_Date = Convert.ToDateTime(oSqlDataReader("Civil_Aitisi_Adeias_Date"))
            If oSqlDataReader("Civil_Xorigisi_Adeias_Date") Is DBNull.Value Then oObject.Civil_Xorigisi_Adeias_Date = Nothing Else oObject.Civil_Xorigisi_Adeias_Date = Convert.ToDateTime(oSqlDataReader("Civil_Xorigisi_Adeias_Date"))
            ' Civil_ProtApospasmatos is plain text.
            oObject.Civil_ProtApospasmatos = "" & oSqlDataReader("Civil_ProtApospasmatos")
            ' Same NULL-to-False flag rule as Div_Prot_IsFinal and Div_IsAgree.
            If oSqlDataReader("Civil_isDimarxos") Is DBNull.Value Then oObject.Civil_isDimarxos = False Else oObject.Civil_isDimarxos = Convert.ToBoolean(oSqlDataReader("Civil_isDimarxos"))
            ' Each KALID ID is read together with its _Descr text. The ID may be Nothing while the
            ' description is "".
            If oSqlDataReader("M_Dim_OtaKALID") Is DBNull.Value Then oObject.M_Dim_OtaKALID = Nothing Else oObject.M_Dim_OtaKALID = Convert.ToInt32(oSqlDataReader("M_Dim_OtaKALID"))
            oObject.M_Dim_OtaKALID_Descr = "" & oSqlDataReader("M_Dim_OtaKALID_Descr")
            If oSqlDataReader("M_Mar_OtaKALID") Is DBNull.Value Then oObject.M_Mar_OtaKALID = Nothing Else oObject.M_Mar_OtaKALID = Convert.ToInt32(oSqlDataReader("M_Mar_OtaKALID"))
            oObject.M_Mar_OtaKALID_Descr = "" & oSqlDataReader("M_Mar_OtaKALID_Descr")
            If oSqlDataReader("F_Dim_OtaKALID") Is DBNull.Value Then oObject.F_Dim_OtaKALID = Nothing Else oObject.F_Dim_OtaKALID = Convert.ToInt32(oSqlDataReader("F_Dim_OtaKALID"))
            ' Last mapped column. Any column that SelectStatement does not return makes the reader
            ' throw here, and the whole call fails.
            oObject.F_Dim_OtaKALID_Descr = "" & oSqlDataReader("F_Dim_OtaKALID_Descr")

            ' Adds the newly populated object into the collection 
            oObjectCollection.Add(oObject)
        End While
        ' Close all the opened objects
        Finally
        ' oSqlDataReader starts as Nothing, so if ExecuteReader threw there is no reader to close
        ' and this guard skips it. The reader is closed before the connection.
        If oSqlDataReader IsNot Nothing Then oSqlDataReader.Close()
        ' The command is disposed before the connection it runs on is closed.
        oSqlCommand.Dispose()
        ' Closing and then disposing the connection releases it even when an exception is still on
        ' its way to the caller.
        oSqlConnection.Close()
        oSqlConnection.Dispose()
        End Try
        ' Returns an empty collection rather than Nothing when no row matches.
        Return oObjectCollection
    End Function

    ' Adds a search value as a parameter and returns its placeholder name
    Private Shared Function AddGardetro_WedParam(ByVal pParams As List(Of SqlParameter), ByVal pValue As String) As String
        ' Names each parameter from the current count, so the first one is @p0, then @p1, and so
        ' on. Names stay unique as long as the list is only appended to. For example, with three
        ' parameters already in the list, this returns "@p3" and the list grows to four.
        Dim strName As String = "@p" & pParams.Count
        ' The value is always a string, so the parameter is typed as text, and any conversion to
        ' the column's type happens on the server.
        pParams.Add(New SqlParameter(strName, pValue))
        Return strName
    End Function
#End Region

End Class
