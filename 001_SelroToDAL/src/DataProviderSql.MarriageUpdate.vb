' Writes the edited contents of one marriage record back to the Gardetro_Wed table with a single
' parameterized UPDATE, matched on WedID. The shared method builds the SET text first and then
' binds one typed SqlParameter per placeholder, reading each value from the Gardetro_Wed object it
' receives. Each property follows one of four rules by type: numbers and dates send SQL NULL for
' Nothing, text turns Nothing into an empty string, flags become 1 or 0, and the key is bound as
' it is. The statement runs once on a new connection from GetNewConnection, and that connection is
' then closed, so no state is carried between calls.
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class DataProviderSql
    ''' <summary>
    ''' Overwrites every listed column of the one Gardetro_Wed row whose WedID equals e.WedID.
    ''' Properties left at Nothing on e are not skipped: they clear the stored value, to NULL or
    ''' to an empty string depending on the column's pattern below. Load the full record into e
    ''' before editing it, or the fields that were not loaded are wiped.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_Wed(ByVal e As Gardetro_Wed)
        ' Each call takes its own connection from GetNewConnection and keeps it only for this one
        ' update, so concurrent calls never share a connection through this method.
        ' ExecuteNonQuery further down needs an open connection, and no line in this method opens
        ' one, so GetNewConnection has to return it ready for use.
        Dim Conn As SqlConnection = GetNewConnection()
        Dim Sql As SqlClient.SqlCommand
        ' The command gets no transaction and no explicit timeout, so it runs under the
        ' connection's defaults. Because all columns are changed by a single UPDATE statement, SQL
        ' Server applies them together: either every listed column of the matched row changes or
        ' none does.
        Sql = New SqlCommand
        Sql.Connection = Conn
        ' The SET text and the parameter blocks are linked only by name. SqlClient binds each
        ' @placeholder to the parameter of the same name, so the order of the Add calls does not
        ' have to follow this text, but every placeholder needs a matching Add or the execute
        ' fails with an undeclared variable error. Each fragment ends in a comma and space except
        ' the last SET item, F_Dim_OtaKALID, which ends in a space before WHERE. Appending a
        ' column therefore means adding a comma to that line and keeping the space before WHERE.
        Sql.CommandText = "UPDATE Gardetro_Wed SET " & _
            "ID_Etos=@ID_Etos, " & _
            "ID_Tomos=@ID_Tomos, " & _
            "ID_ArTomos=@ID_ArTomos, " & _
            "ID_OTADD_ID=@ID_OTADD_ID, " & _
            "LixiarxeioAddress=@LixiarxeioAddress, " & _
            "LixiarxosID=@LixiarxosID, " & _
            "DilW_Date=@DilW_Date, " & _
            "DilW_Time=@DilW_Time, " & _
            "W_Location=@W_Location, " & _
            "W_Type=@W_Type, " & _
            "W_ThriskID=@W_ThriskID, " & _
            "W_PlaceType=@W_PlaceType, " & _
            "W_Place=@W_Place, " & _
            "W_Date=@W_Date, " & _
            "W_Time=@W_Time, " & _
            "WT_Title=@WT_Title, " & _
            "WT_FName=@WT_FName, " & _
            "WT_LName=@WT_LName, " & _
            "WML_No=@WML_No, " & _
            "WML_Ekdotis=@WML_Ekdotis, " & _
            "WFL_No=@WFL_No, " & _
            "WFL_Ekdotis=@WFL_Ekdotis, " & _
            "W_ChildLName=@W_ChildLName, " & _
            "M_FName=@M_FName, " & _
            "M_LName=@M_LName, " & _
            "MF_FName=@MF_FName, " & _
            "MF_LName=@MF_LName, " & _
            "MM_FName=@MM_FName, " & _
            "MM_LName=@MM_LName, " & _
            "MM_Genos=@MM_Genos, " & _
            "M_EpagID=@M_EpagID, " & _
            "M_ThriskID=@M_ThriskID, " & _
            "M_YpikID=@M_YpikID, " & _
            "M_AddrRoad=@M_AddrRoad, " & _
            "M_AddrNo=@M_AddrNo, " & _
            "M_AddrCity=@M_AddrCity, " & _
            "M_AddrNomos=@M_AddrNomos, " & _
            "M_AddrCountry=@M_AddrCountry, " & _
            "M_BirthDate=@M_BirthDate, " & _
            "M_Age=@M_Age, " & _
            "M_Dim_OtaID=@M_Dim_OtaID, " & _
            "M_Dim_DDID=@M_Dim_DDID, " & _
            "M_Dim_AA=@M_Dim_AA, " & _
            "M_Dim_OTA_Pre=@M_Dim_OTA_Pre, " & _
            "M_ADT=@M_ADT, " & _
            "M_ADT_Ekdosi=@M_ADT_Ekdosi, " & _
            "M_ADT_Date=@M_ADT_Date, " & _
            "M_Child_AA=@M_Child_AA, " & _
            "M_W_Bathmos=@M_W_Bathmos, " & _
            "M_Mar_OtaID=@M_Mar_OtaID, " & _
            "M_Mar_DDID=@M_Mar_DDID, " & _
            "M_Mar_AA=@M_Mar_AA, " & _
            "F_FName=@F_FName, " & _
            "F_LName=@F_LName, " & _
            "F_Genos=@F_Genos, " & _
            "FF_FName=@FF_FName, " & _
            "FF_LName=@FF_LName, " & _
            "FM_FName=@FM_FName, " & _
            "FM_LName=@FM_LName, " & _
            "FM_Genos=@FM_Genos, " & _
            "F_EpagID=@F_EpagID, " & _
            "F_ThriskID=@F_ThriskID, " & _
            "F_YpikID=@F_YpikID, " & _
            "F_AddrRoad=@F_AddrRoad, " & _
            "F_AddrNo=@F_AddrNo, " & _
            "F_AddrCity=@F_AddrCity, " & _
            "F_AddrNomos=@F_AddrNomos, " & _
            "F_AddrCountry=@F_AddrCountry, " & _
            "F_BirthDate=@F_BirthDate, " & _
            "F_Age=@F_Age, " & _
            "F_Dim_OtaID=@F_Dim_OtaID, " & _
            "F_Dim_DDID=@F_Dim_DDID, " & _
            "F_Dim_AA=@F_Dim_AA, " & _
            "F_Dim_OTA_Pre=@F_Dim_OTA_Pre, " & _
            "F_ADT=@F_ADT, " & _
            "F_ADT_Ekdosi=@F_ADT_Ekdosi, " & _
            "F_ADT_Date=@F_ADT_Date, " & _
            "F_Child_AA=@F_Child_AA, " & _
            "F_W_Bathmos=@F_W_Bathmos, " & _
            "Dil_LName=@Dil_LName, " & _
            "Dil_FNAme=@Dil_FNAme, " & _
            "Dil_Sex=@Dil_Sex, " & _
            "Dil_EpagID=@Dil_EpagID, " & _
            "Dil_ThriskID=@Dil_ThriskID, " & _
            "Dil_YpikID=@Dil_YpikID, " & _
            "Dil_ADT=@Dil_ADT, " & _
            "Dil_ADT_Ekdosi=@Dil_ADT_Ekdosi, " & _
            "Dil_ADT_Date=@Dil_ADT_Date, " & _
            "Dil_AddrRoad=@Dil_AddrRoad, " & _
            "Dil_AddrNo=@Dil_AddrNo, " & _
            "Dil_AddrCity=@Dil_AddrCity, " & _
            "Dil_AddrNomos=@Dil_AddrNomos, " & _
            "Dil_AddrCountry=@Dil_AddrCountry, " & _
            "DivD_FullName=@DivD_FullName, " & _
            "DivD_EpagID=@DivD_EpagID, " & _
            "DivD_ThriskID=@DivD_ThriskID, " & _
            "DivD_Address=@DivD_Address, " & _
            "DivD_ADT=@DivD_ADT, " & _
            "DivD_ADT_Ekdosi=@DivD_ADT_Ekdosi, " & _
            "DivD_ADT_Date=@DivD_ADT_Date, " & _
            "Div_Mitr=@Div_Mitr, " & _
            "Div_Mitr_No=@Div_Mitr_No, " & _
            "Div_Prot=@Div_Prot, " & _
            "Div_Prot_No=@Div_Prot_No, " & _
            "Div_Prot_IsFinal=@Div_Prot_IsFinal, " & _
            "Div_IsAgree=@Div_IsAgree, " & _
            "W_Comment=@W_Comment, " & _
            "Div_Teles_Pist=@Div_Teles_Pist, " & _
            "Div_ParEndika=@Div_ParEndika, " & _
            "M_BirthPlace=@M_BirthPlace, " & _
            "F_BirthPlace=@F_BirthPlace, " & _
            "M_Mar_OTA_Pre=@M_Mar_OTA_Pre, " & _
            "M_Mar_Etos=@M_Mar_Etos, " & _
            "Div_DilDate=@Div_DilDate, " & _
            "M_Stat_MarStatus=@M_Stat_MarStatus, " & _
            "M_Stat_PrevWed=@M_Stat_PrevWed, " & _
            "M_Stat_Education=@M_Stat_Education, " & _
            "F_Stat_MarStatus=@F_Stat_MarStatus, " & _
            "F_Stat_PrevWed=@F_Stat_PrevWed, " & _
            "F_Stat_Education=@F_Stat_Education, " & _
            "M_BirthYear=@M_BirthYear, " & _
            "F_BirthYear=@F_BirthYear, " & _
            "Civil_Aitisi_Telesis_Date=@Civil_Aitisi_Telesis_Date, " & _
            "Civil_Aitisi_Adeias_Date=@Civil_Aitisi_Adeias_Date, " & _
            "Civil_Xorigisi_Adeias_Date=@Civil_Xorigisi_Adeias_Date, " & _
            "Civil_ProtApospasmatos=@Civil_ProtApospasmatos, " & _
            "Civil_isDimarxos=@Civil_isDimarxos, " & _
            "M_Dim_OtaKALID=@M_Dim_OtaKALID, " & _
            "M_Mar_OtaKALID=@M_Mar_OtaKALID, " & _
            "F_Dim_OtaKALID=@F_Dim_OtaKALID " & _
            "WHERE WedID=@WedID"
        ' One variable is reused for every parameter. Each New replaces the reference, and the
        ' previous parameter object stays reachable only through Sql.Parameters, which it was
        ' added to. Because of that, each block must call Add before the next New; otherwise its
        ' parameter is lost and its placeholder is left unbound.
        Dim Prm As SqlParameter
        ' Decimal parameters are created with no precision or scale, so SqlClient takes them from
        ' each value when the command runs. For example, 12.5 goes out with scale 1 and the server
        ' converts it to the column's own decimal type. A value too large for that column type
        ' raises an arithmetic overflow error instead of being stored.
        Prm = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
        ' The explicit DBNull.Value is what makes the column NULL. A parameter whose Value is left
        ' as Nothing counts as not supplied, and the whole command would fail. Is Nothing is true
        ' for a Nullable with no value or for an unset reference.
        If e.ID_Etos Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            ' A set value is boxed into Value. If the property is a Nullable, boxing yields the
            ' plain underlying number, which is what SqlClient expects.
            Prm.Value = e.ID_Etos
        End If
        Sql.Parameters.Add(Prm)

        ' Text columns never receive NULL from this method. Concatenating with "" turns a Nothing
        ' property into an empty string, so ID_Tomos = Nothing stores '' while ID_Tomos = "12"
        ' stores "12". With no Size given, SqlClient sizes the parameter from the string's length.
        ' A string longer than the column is rejected by the server with a truncation error rather
        ' than cut short.
        Prm = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
        Prm.Value = "" & e.ID_Tomos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
        If e.ID_ArTomos Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.ID_ArTomos
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@ID_OTADD_ID", SqlDbType.Decimal)
        If e.ID_OTADD_ID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.ID_OTADD_ID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
        Prm.Value = "" & e.LixiarxeioAddress
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        If e.LixiarxosID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.LixiarxosID
        End If
        Sql.Parameters.Add(Prm)

        ' DateTime parameters map to SQL Server's datetime type. A value below that type's lower
        ' limit, such as an uninitialized DateTime.MinValue, makes the execute throw
        ' SqlTypeException instead of storing anything. Times are rounded to datetime's steps of
        ' .000, .003 or .007 seconds, so a value read back can differ from the one sent by a few
        ' milliseconds.
        Prm = New SqlParameter("@DilW_Date", SqlDbType.DateTime)
        If e.DilW_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.DilW_Date
        End If
        Sql.Parameters.Add(Prm)

        ' DilW_Time is bound as a full DateTime, not a time-of-day type, so whatever date part the
        ' property carries is written with the clock time. The stored value keeps that date part,
        ' separate from the date held in DilW_Date.
        Prm = New SqlParameter("@DilW_Time", SqlDbType.DateTime)
        If e.DilW_Time Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.DilW_Time
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@W_Location", SqlDbType.NVarChar)
        Prm.Value = "" & e.W_Location
        Sql.Parameters.Add(Prm)

        ' W_Type is the only parameter given an explicit Size, 1. SqlClient sends at most that
        ' many characters of a string input, so "AB" is stored as "A" with no error, and an empty
        ' string stays empty. The other text parameters have no such cap and depend on the column
        ' length at the server.
        Prm = New SqlParameter("@W_Type", SqlDbType.NVarChar, 1)
        Prm.Value = "" & e.W_Type
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@W_ThriskID", SqlDbType.Decimal)
        If e.W_ThriskID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.W_ThriskID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@W_PlaceType", SqlDbType.NVarChar)
        Prm.Value = "" & e.W_PlaceType
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@W_Place", SqlDbType.NVarChar)
        Prm.Value = "" & e.W_Place
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@W_Date", SqlDbType.DateTime)
        If e.W_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.W_Date
        End If
        Sql.Parameters.Add(Prm)

        ' W_Time uses the same full-DateTime binding as DilW_Time. It is set independently of
        ' W_Date, so either one can be NULL while the other holds a value.
        Prm = New SqlParameter("@W_Time", SqlDbType.DateTime)
        If e.W_Time Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.W_Time
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WT_Title", SqlDbType.NVarChar)
        Prm.Value = "" & e.WT_Title
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WT_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.WT_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WT_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.WT_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WML_No", SqlDbType.NVarChar)
        Prm.Value = "" & e.WML_No
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WML_Ekdotis", SqlDbType.NVarChar)
        Prm.Value = "" & e.WML_Ekdotis
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WFL_No", SqlDbType.NVarChar)
        Prm.Value = "" & e.WFL_No
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@WFL_Ekdotis", SqlDbType.NVarChar)
        Prm.Value = "" & e.WFL_Ekdotis
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@W_ChildLName", SqlDbType.NVarChar)
        Prm.Value = "" & e.W_ChildLName
        Sql.Parameters.Add(Prm)

        ' From here the M_ blocks, and from F_FName on the F_ blocks, follow the same column order
        ' with the same null handling. The exceptions are the M_Mar_ columns, which exist only on
        ' the M_ side, and F_Genos, which exists only on the F_ side. A change to one side's
        ' handling can be checked against the matching block on the other.
        Prm = New SqlParameter("@M_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@MF_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.MF_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@MF_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.MF_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@MM_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.MM_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@MM_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.MM_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@MM_Genos", SqlDbType.NVarChar)
        Prm.Value = "" & e.MM_Genos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_EpagID", SqlDbType.Decimal)
        If e.M_EpagID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_EpagID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_ThriskID", SqlDbType.Decimal)
        If e.M_ThriskID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_ThriskID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_YpikID", SqlDbType.Decimal)
        If e.M_YpikID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_YpikID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_AddrRoad", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_AddrRoad
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_AddrNo", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_AddrNo
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_AddrCity", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_AddrCity
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_AddrNomos", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_AddrNomos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_AddrCountry", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_AddrCountry
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_BirthDate", SqlDbType.DateTime)
        If e.M_BirthDate Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_BirthDate
        End If
        Sql.Parameters.Add(Prm)

        ' M_Age is written as text through the empty-string rule, not as a number, so an unknown
        ' age is stored as '' and never as NULL. The method does not derive it from M_BirthDate:
        ' the two are bound separately, and the date can be NULL while the age is filled in, or
        ' the other way round.
        Prm = New SqlParameter("@M_Age", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_Age
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Dim_OtaID", SqlDbType.Decimal)
        If e.M_Dim_OtaID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Dim_OtaID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Dim_DDID", SqlDbType.Decimal)
        If e.M_Dim_DDID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Dim_DDID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Dim_AA", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_Dim_AA
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Dim_OTA_Pre", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_Dim_OTA_Pre
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_ADT", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_ADT
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_ADT_Ekdosi", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_ADT_Ekdosi
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_ADT_Date", SqlDbType.DateTime)
        If e.M_ADT_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_ADT_Date
        End If
        Sql.Parameters.Add(Prm)

        ' M_Child_AA is the only M_ _AA value bound as a Decimal with a DBNull branch. M_Dim_AA
        ' and M_Mar_AA go through the string rule, so clearing them stores '' while clearing
        ' M_Child_AA stores NULL. The same split holds for the F_ counterparts.
        Prm = New SqlParameter("@M_Child_AA", SqlDbType.Decimal)
        If e.M_Child_AA Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Child_AA
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_W_Bathmos", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_W_Bathmos
        Sql.Parameters.Add(Prm)

        ' The M_Mar_ group that starts here has no F_ equivalent in the SET list. Its ID columns
        ' follow the decimal rule and M_Mar_AA follows the text rule. M_Mar_OTA_Pre, M_Mar_Etos
        ' and M_Mar_OtaKALID, bound further down, belong to the same group.
        Prm = New SqlParameter("@M_Mar_OtaID", SqlDbType.Decimal)
        If e.M_Mar_OtaID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Mar_OtaID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Mar_DDID", SqlDbType.Decimal)
        If e.M_Mar_DDID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Mar_DDID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Mar_AA", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_Mar_AA
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_LName
        Sql.Parameters.Add(Prm)

        ' F_Genos is the extra F_ column, sitting between the F_ names and the FF_ parent names.
        ' It uses the empty-string rule like the other name fields, so leaving it unset stores ''.
        Prm = New SqlParameter("@F_Genos", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_Genos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@FF_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.FF_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@FF_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.FF_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@FM_FName", SqlDbType.NVarChar)
        Prm.Value = "" & e.FM_FName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@FM_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.FM_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@FM_Genos", SqlDbType.NVarChar)
        Prm.Value = "" & e.FM_Genos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_EpagID", SqlDbType.Decimal)
        If e.F_EpagID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_EpagID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_ThriskID", SqlDbType.Decimal)
        If e.F_ThriskID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_ThriskID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_YpikID", SqlDbType.Decimal)
        If e.F_YpikID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_YpikID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_AddrRoad", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_AddrRoad
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_AddrNo", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_AddrNo
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_AddrCity", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_AddrCity
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_AddrNomos", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_AddrNomos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_AddrCountry", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_AddrCountry
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_BirthDate", SqlDbType.DateTime)
        If e.F_BirthDate Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_BirthDate
        End If
        Sql.Parameters.Add(Prm)

        ' F_Age follows the same text rule as M_Age and is likewise independent of F_BirthDate and
        ' F_BirthYear.
        Prm = New SqlParameter("@F_Age", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_Age
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Dim_OtaID", SqlDbType.Decimal)
        If e.F_Dim_OtaID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Dim_OtaID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Dim_DDID", SqlDbType.Decimal)
        If e.F_Dim_DDID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Dim_DDID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Dim_AA", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_Dim_AA
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Dim_OTA_Pre", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_Dim_OTA_Pre
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_ADT", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_ADT
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_ADT_Ekdosi", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_ADT_Ekdosi
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_ADT_Date", SqlDbType.DateTime)
        If e.F_ADT_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_ADT_Date
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Child_AA", SqlDbType.Decimal)
        If e.F_Child_AA Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Child_AA
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_W_Bathmos", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_W_Bathmos
        Sql.Parameters.Add(Prm)

        ' The Dil_ blocks reuse the patterns of the M_ and F_ groups: names, sex, ADT number and
        ' issuer, and the address parts are text, while the three IDs and Dil_ADT_Date can become
        ' NULL. Dil_Sex is text, so an unset value is stored as '' and not NULL.
        Prm = New SqlParameter("@Dil_LName", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_LName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_FNAme", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_FNAme
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_Sex", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_Sex
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_EpagID", SqlDbType.Decimal)
        If e.Dil_EpagID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Dil_EpagID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_ThriskID", SqlDbType.Decimal)
        If e.Dil_ThriskID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Dil_ThriskID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_YpikID", SqlDbType.Decimal)
        If e.Dil_YpikID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Dil_YpikID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_ADT", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_ADT
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_ADT_Ekdosi", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_ADT_Ekdosi
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_ADT_Date", SqlDbType.DateTime)
        If e.Dil_ADT_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Dil_ADT_Date
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_AddrRoad", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_AddrRoad
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_AddrNo", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_AddrNo
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_AddrCity", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_AddrCity
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_AddrNomos", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_AddrNomos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Dil_AddrCountry", SqlDbType.NVarChar)
        Prm.Value = "" & e.Dil_AddrCountry
        Sql.Parameters.Add(Prm)

        ' The DivD_ group keeps a single DivD_FullName and a single DivD_Address instead of split
        ' name and address fields. Both are written as whole strings under the empty-string rule,
        ' and its two IDs and ADT date follow the NULL rule.
        Prm = New SqlParameter("@DivD_FullName", SqlDbType.NVarChar)
        Prm.Value = "" & e.DivD_FullName
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@DivD_EpagID", SqlDbType.Decimal)
        If e.DivD_EpagID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.DivD_EpagID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@DivD_ThriskID", SqlDbType.Decimal)
        If e.DivD_ThriskID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.DivD_ThriskID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@DivD_Address", SqlDbType.NVarChar)
        Prm.Value = "" & e.DivD_Address
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@DivD_ADT", SqlDbType.NVarChar)
        Prm.Value = "" & e.DivD_ADT
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@DivD_ADT_Ekdosi", SqlDbType.NVarChar)
        Prm.Value = "" & e.DivD_ADT_Ekdosi
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@DivD_ADT_Date", SqlDbType.DateTime)
        If e.DivD_ADT_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.DivD_ADT_Date
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_Mitr", SqlDbType.NVarChar)
        Prm.Value = "" & e.Div_Mitr
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_Mitr_No", SqlDbType.NVarChar)
        Prm.Value = "" & e.Div_Mitr_No
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_Prot", SqlDbType.NVarChar)
        Prm.Value = "" & e.Div_Prot
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_Prot_No", SqlDbType.NVarChar)
        Prm.Value = "" & e.Div_Prot_No
        Sql.Parameters.Add(Prm)

        ' The three Bit parameters, Div_Prot_IsFinal, Div_IsAgree and Civil_isDimarxos further
        ' down, never write NULL. IIf gives 1 when the property is True and 0 otherwise, so a flag
        ' that is False and a flag that was never set end up the same in the row. IIf evaluates
        ' both of its branches and returns Object, which does no harm here because both branches
        ' are constants.
        Prm = New SqlParameter("@Div_Prot_IsFinal", SqlDbType.Bit)
        Prm.Value = IIf(e.Div_Prot_IsFinal, 1, 0)
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_IsAgree", SqlDbType.Bit)
        Prm.Value = IIf(e.Div_IsAgree, 1, 0)
        Sql.Parameters.Add(Prm)

        ' W_Comment sits among the Div_ blocks in both the SET text and the parameters. Its
        ' position has no effect, because binding is by name.
        Prm = New SqlParameter("@W_Comment", SqlDbType.NVarChar)
        Prm.Value = "" & e.W_Comment
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_Teles_Pist", SqlDbType.NVarChar)
        Prm.Value = "" & e.Div_Teles_Pist
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_ParEndika", SqlDbType.NVarChar)
        Prm.Value = "" & e.Div_ParEndika
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_BirthPlace", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_BirthPlace
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_BirthPlace", SqlDbType.NVarChar)
        Prm.Value = "" & e.F_BirthPlace
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Mar_OTA_Pre", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_Mar_OTA_Pre
        Sql.Parameters.Add(Prm)

        ' M_Mar_Etos is bound as text, while ID_Etos at the top is a Decimal. An unset M_Mar_Etos
        ' therefore becomes '', but an unset ID_Etos becomes NULL.
        Prm = New SqlParameter("@M_Mar_Etos", SqlDbType.NVarChar)
        Prm.Value = "" & e.M_Mar_Etos
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Div_DilDate", SqlDbType.DateTime)
        If e.Div_DilDate Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Div_DilDate
        End If
        Sql.Parameters.Add(Prm)

        ' The Stat_ values go out as SQL int and follow the same Nothing-to-NULL rule as the
        ' decimals. The M_ and F_ values are bound separately, so one side can hold a code while
        ' the other is NULL.
        Prm = New SqlParameter("@M_Stat_MarStatus", SqlDbType.Int)
        If e.M_Stat_MarStatus Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Stat_MarStatus
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Stat_PrevWed", SqlDbType.Int)
        If e.M_Stat_PrevWed Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Stat_PrevWed
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Stat_Education", SqlDbType.Int)
        If e.M_Stat_Education Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Stat_Education
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Stat_MarStatus", SqlDbType.Int)
        If e.F_Stat_MarStatus Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Stat_MarStatus
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Stat_PrevWed", SqlDbType.Int)
        If e.F_Stat_PrevWed Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Stat_PrevWed
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Stat_Education", SqlDbType.Int)
        If e.F_Stat_Education Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Stat_Education
        End If
        Sql.Parameters.Add(Prm)

        ' The birth years also follow the int-or-NULL rule. Clearing M_BirthYear stores NULL even
        ' while M_BirthDate is still set, because this method computes neither value from the
        ' other.
        Prm = New SqlParameter("@M_BirthYear", SqlDbType.Int)
        If e.M_BirthYear Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_BirthYear
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_BirthYear", SqlDbType.Int)
        If e.F_BirthYear Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_BirthYear
        End If
        Sql.Parameters.Add(Prm)

        ' The three Civil_ dates follow the datetime limits noted at DilW_Date. Each is bound on
        ' its own, so any mix of set and NULL dates is written as given, with no check on their
        ' order.
        Prm = New SqlParameter("@Civil_Aitisi_Telesis_Date", SqlDbType.DateTime)
        If e.Civil_Aitisi_Telesis_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Civil_Aitisi_Telesis_Date
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Civil_Aitisi_Adeias_Date", SqlDbType.DateTime)
        If e.Civil_Aitisi_Adeias_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Civil_Aitisi_Adeias_Date
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@Civil_Xorigisi_Adeias_Date", SqlDbType.DateTime)
        If e.Civil_Xorigisi_Adeias_Date Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.Civil_Xorigisi_Adeias_Date
        End If
        Sql.Parameters.Add(Prm)

        ' Civil_ProtApospasmatos is the only Civil_ text value and uses the empty-string rule.
        Prm = New SqlParameter("@Civil_ProtApospasmatos", SqlDbType.NVarChar)
        Prm.Value = "" & e.Civil_ProtApospasmatos
        Sql.Parameters.Add(Prm)

        ' Civil_isDimarxos uses the same IIf rule as the Div_ flags, so it is written as 0 unless
        ' the property is True.
        Prm = New SqlParameter("@Civil_isDimarxos", SqlDbType.Bit)
        Prm.Value = IIf(e.Civil_isDimarxos, 1, 0)
        Sql.Parameters.Add(Prm)

        ' The three OtaKALID values are bound as Int, where the OtaID columns above are Decimal.
        ' The set matches the end of the SET list: one for M_Dim, one for M_Mar and one for F_Dim,
        ' with no F_Mar entry.
        Prm = New SqlParameter("@M_Dim_OtaKALID", SqlDbType.Int)
        If e.M_Dim_OtaKALID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Dim_OtaKALID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@M_Mar_OtaKALID", SqlDbType.Int)
        If e.M_Mar_OtaKALID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.M_Mar_OtaKALID
        End If
        Sql.Parameters.Add(Prm)

        Prm = New SqlParameter("@F_Dim_OtaKALID", SqlDbType.Int)
        If e.F_Dim_OtaKALID Is Nothing Then
            Prm.Value = DBNull.Value
        Else
            Prm.Value = e.F_Dim_OtaKALID
        End If
        Sql.Parameters.Add(Prm)


        ' WedID is used only in the WHERE clause, so it selects the row and is never itself
        ' changed. It gets no DBNull branch, and WHERE WedID = NULL would match no row in any
        ' case, so a real key value is needed for the update to change anything.
        Prm = New SqlParameter("@WedID", SqlDbType.Decimal)
        Prm.Value = e.WedID
        Sql.Parameters.Add(Prm)


        ' ExecuteNonQuery returns the number of rows changed, and that count is discarded. A WedID
        ' that matches no row lets the call finish quietly with nothing updated, and a WedID
        ' shared by several rows would overwrite every one of them with the same values.
        Try
            Sql.ExecuteNonQuery()
        Catch ex As Exception
            ' An exception raised while executing, such as a datetime overflow, a server
            ' truncation error or a lost connection, is passed on to the caller after the Finally
            ' block has run.
            Throw ex
        Finally
            ' Close and Dispose run whether ExecuteNonQuery succeeds or throws. They cover only
            ' the execute step, because the Try begins after the connection is taken and all
            ' parameters are built.
            Conn.Close()
            Conn.Dispose()
        End Try

    End Sub

End Class
