' Turns the rows of a SQL Server query into a Gardetro_WedCollection, with one Gardetro_Wed per
' row. LoadAllGardetro_WedFromDb puts SELECT and an optional TOP in front of
' Gardetro_Wed.SelectStatement, runs it on a connection from Globals.GetNewConnection, and walks
' the SqlDataReader forward once. For each row it copies every listed column into the property of
' the same or similar name. Integer and date columns become Nothing on DBNull, text columns become
' an empty string, and flag columns become False. The connection, command and reader exist only
' for the length of the call, so calls share no state and the returned collection keeps no link to
' the database.
Imports System
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

    '######################################################
    '#################### Gardetro_Wed #######################
    '######################################################

    Public Shared Function LoadAllGardetro_WedFromDb(ByVal iCount As Integer) As Gardetro_WedCollection
        ' Returns one Gardetro_Wed per row of Gardetro_Wed.SelectStatement, or only the first iCount rows.
        ' ExecuteReader needs an open connection, so GetNewConnection is relied on to hand one
        ' back already opened. Which rows TOP picks is fixed only if SelectStatement ends with an
        ' ORDER BY.
        Using cn As SqlConnection = Globals.GetNewConnection
        ' An empty strTop leaves the statement without a row limit, which is what happens when
        ' iCount is -1.
        Dim strTop As String = ""
        ' Only -1 means all rows, and any other number goes into the text as it stands. For iCount
        ' = 5 the text becomes "SELECT  TOP 5  " followed by SelectStatement. For iCount = 0 it
        ' runs TOP 0, so the loop never runs and an empty collection comes back.
        If iCount <> -1 Then strTop = " TOP " & iCount & " "
        ' SELECT is written here, so SelectStatement has to start with its column list and not
        ' with its own SELECT keyword. Every column name read below must appear in that list under
        ' exactly that name, because asking the reader for a name it lacks throws
        ' IndexOutOfRangeException.
        Using cmd As New SqlCommand("SELECT " & strTop & " " & Gardetro_Wed.SelectStatement, cn)
        Using dr As SqlDataReader = cmd.ExecuteReader
        ' Created before the loop so that a query returning no rows still gives back an empty
        ' collection and never Nothing.
        Dim col As New Gardetro_WedCollection
        ' Read moves to the next row and returns False once the rows run out. The reader only
        ' moves forward, so each row is visited exactly once, in the order the server sends them.
        While dr.Read
            Dim obj As New Gardetro_Wed
            ' WedID has no DBNull check, so this column must never be null. Convert.ToInt32 on
            ' DBNull.Value throws InvalidCastException and ends the whole load.
            obj.WedID = Convert.ToInt32(dr("WedID"))
            ' The pattern used for every nullable number and date below tests for DBNull first,
            ' because Convert would throw on it. Assigning Nothing stores 0 if the property is a
            ' plain Integer and no value if it is Nullable(Of Integer), so the property type
            ' decides whether null and zero stay distinct.
            If DBNull.Value Is dr("ID_Etos") Then
                obj.ID_Etos = Nothing
            Else
                obj.ID_Etos = Convert.ToInt32(dr("ID_Etos"))
            End If
            ' Concatenating with "" turns DBNull into an empty string and any other value into its
            ' text form, for example the number 12 into "12". Because of this, text properties
            ' never receive Nothing.
            obj.ID_Tomos = "" & dr("ID_Tomos")
            If DBNull.Value Is dr("ID_ArTomos") Then
                obj.ID_ArTomos = Nothing
            Else
                obj.ID_ArTomos = Convert.ToInt32(dr("ID_ArTomos"))
            End If
            If DBNull.Value Is dr("ID_OTADD_ID") Then
                obj.ID_OTADD_ID = Nothing
            Else
                obj.ID_OTADD_ID = Convert.ToInt32(dr("ID_OTADD_ID"))
            End If
            ' The column is named DDDescr while the property is OTA_DDDescr, so renaming either
            ' side means changing this line too.
            obj.OTA_DDDescr = "" & dr("DDDescr")
            obj.LixiarxeioAddress = "" & dr("LixiarxeioAddress")
            If DBNull.Value Is dr("LixiarxosID") Then
                obj.LixiarxosID = Nothing
            Else
                obj.LixiarxosID = Convert.ToInt32(dr("LixiarxosID"))
            End If
            ' For a DateTime property, Nothing means DateTime.MinValue (1 January of year 1),
            ' unless the property is Nullable(Of DateTime).
            If DBNull.Value Is dr("DilW_Date") Then
                obj.DilW_Date = Nothing
            Else
                obj.DilW_Date = Convert.ToDateTime(dr("DilW_Date"))
            End If
            ' The date and the time are kept as two separate DateTime values. Nothing here
            ' combines DilW_Date and DilW_Time into one moment.
            If DBNull.Value Is dr("DilW_Time") Then
                obj.DilW_Time = Nothing
            Else
                obj.DilW_Time = Convert.ToDateTime(dr("DilW_Time"))
            End If
            obj.W_Location = "" & dr("W_Location")
            obj.W_Type = "" & dr("W_Type")
            If DBNull.Value Is dr("W_ThriskID") Then
                obj.W_ThriskID = Nothing
            Else
                obj.W_ThriskID = Convert.ToInt32(dr("W_ThriskID"))
            End If
            obj.W_PlaceType = "" & dr("W_PlaceType")
            obj.W_Place = "" & dr("W_Place")
            If DBNull.Value Is dr("W_Date") Then
                obj.W_Date = Nothing
            Else
                obj.W_Date = Convert.ToDateTime(dr("W_Date"))
            End If
            If DBNull.Value Is dr("W_Time") Then
                obj.W_Time = Nothing
            Else
                obj.W_Time = Convert.ToDateTime(dr("W_Time"))
            End If
            obj.WT_Title = "" & dr("WT_Title")
            obj.WT_FName = "" & dr("WT_FName")
            obj.WT_LName = "" & dr("WT_LName")
            obj.WML_No = "" & dr("WML_No")
            obj.WML_Ekdotis = "" & dr("WML_Ekdotis")
            obj.WFL_No = "" & dr("WFL_No")
            obj.WFL_Ekdotis = "" & dr("WFL_Ekdotis")
            obj.W_ChildLName = "" & dr("W_ChildLName")
            obj.M_FName = "" & dr("M_FName")
            obj.M_LName = "" & dr("M_LName")
            obj.MF_FName = "" & dr("MF_FName")
            obj.MF_LName = "" & dr("MF_LName")
            obj.MM_FName = "" & dr("MM_FName")
            obj.MM_LName = "" & dr("MM_LName")
            obj.MM_Genos = "" & dr("MM_Genos")
            ' Columns are fetched by name, and the reader's default non-sequential access lets
            ' them be read in any order, even twice as the DBNull test does. This sequence
            ' therefore need not match the column order of SelectStatement.
            If DBNull.Value Is dr("M_EpagID") Then
                obj.M_EpagID = Nothing
            Else
                obj.M_EpagID = Convert.ToInt32(dr("M_EpagID"))
            End If
            If DBNull.Value Is dr("M_ThriskID") Then
                obj.M_ThriskID = Nothing
            Else
                obj.M_ThriskID = Convert.ToInt32(dr("M_ThriskID"))
            End If
            If DBNull.Value Is dr("M_YpikID") Then
                obj.M_YpikID = Nothing
            Else
                obj.M_YpikID = Convert.ToInt32(dr("M_YpikID"))
            End If
            obj.M_AddrRoad = "" & dr("M_AddrRoad")
            obj.M_AddrNo = "" & dr("M_AddrNo")
            obj.M_AddrCity = "" & dr("M_AddrCity")
            obj.M_AddrNomos = "" & dr("M_AddrNomos")
            obj.M_AddrCountry = "" & dr("M_AddrCountry")
            If DBNull.Value Is dr("M_BirthDate") Then
                obj.M_BirthDate = Nothing
            Else
                obj.M_BirthDate = Convert.ToDateTime(dr("M_BirthDate"))
            End If
            obj.M_Age = "" & dr("M_Age")
            If DBNull.Value Is dr("M_Dim_OtaID") Then
                obj.M_Dim_OtaID = Nothing
            Else
                obj.M_Dim_OtaID = Convert.ToInt32(dr("M_Dim_OtaID"))
            End If
            If DBNull.Value Is dr("M_Dim_DDID") Then
                obj.M_Dim_DDID = Nothing
            Else
                obj.M_Dim_DDID = Convert.ToInt32(dr("M_Dim_DDID"))
            End If
            obj.M_Dim_AA = "" & dr("M_Dim_AA")
            obj.M_Mar_Etos = "" & dr("M_Mar_Etos")
            obj.M_Dim_OTA_Pre = "" & dr("M_Dim_OTA_Pre")
            obj.M_ADT = "" & dr("M_ADT")
            obj.M_ADT_Ekdosi = "" & dr("M_ADT_Ekdosi")
            If DBNull.Value Is dr("M_ADT_Date") Then
                obj.M_ADT_Date = Nothing
            Else
                obj.M_ADT_Date = Convert.ToDateTime(dr("M_ADT_Date"))
            End If
            If DBNull.Value Is dr("M_Child_AA") Then
                obj.M_Child_AA = Nothing
            Else
                obj.M_Child_AA = Convert.ToInt32(dr("M_Child_AA"))
            End If
            obj.M_W_Bathmos = "" & dr("M_W_Bathmos")
            If DBNull.Value Is dr("M_Mar_OtaID") Then
                obj.M_Mar_OtaID = Nothing
            Else
                obj.M_Mar_OtaID = Convert.ToInt32(dr("M_Mar_OtaID"))
            End If
            If DBNull.Value Is dr("M_Mar_DDID") Then
                obj.M_Mar_DDID = Nothing
            Else
                obj.M_Mar_DDID = Convert.ToInt32(dr("M_Mar_DDID"))
            End If
            obj.M_Mar_AA = "" & dr("M_Mar_AA")
            ' The F_ group repeats many of the M_ fields above with the same null handling. A
            ' column added to one group is not added to the other.
            obj.F_FName = "" & dr("F_FName")
            obj.F_LName = "" & dr("F_LName")
            obj.F_Genos = "" & dr("F_Genos")
            obj.FF_FName = "" & dr("FF_FName")
            obj.FF_LName = "" & dr("FF_LName")
            obj.FM_FName = "" & dr("FM_FName")
            obj.FM_LName = "" & dr("FM_LName")
            obj.FM_Genos = "" & dr("FM_Genos")

            If DBNull.Value Is dr("F_EpagID") Then
                obj.F_EpagID = Nothing
            Else
                obj.F_EpagID = Convert.ToInt32(dr("F_EpagID"))
            End If
            If DBNull.Value Is dr("F_ThriskID") Then
                obj.F_ThriskID = Nothing
            Else
                obj.F_ThriskID = Convert.ToInt32(dr("F_ThriskID"))
            End If
            If DBNull.Value Is dr("F_YpikID") Then
                obj.F_YpikID = Nothing
            Else
                obj.F_YpikID = Convert.ToInt32(dr("F_YpikID"))
            End If
            obj.F_AddrRoad = "" & dr("F_AddrRoad")
            obj.F_AddrNo = "" & dr("F_AddrNo")
            obj.F_AddrCity = "" & dr("F_AddrCity")
            obj.F_AddrNomos = "" & dr("F_AddrNomos")
            obj.F_AddrCountry = "" & dr("F_AddrCountry")
            If DBNull.Value Is dr("F_BirthDate") Then
                obj.F_BirthDate = Nothing
            Else
                obj.F_BirthDate = Convert.ToDateTime(dr("F_BirthDate"))
            End If
            obj.F_Age = "" & dr("F_Age")
            If DBNull.Value Is dr("F_Dim_OtaID") Then
                obj.F_Dim_OtaID = Nothing
            Else
                obj.F_Dim_OtaID = Convert.ToInt32(dr("F_Dim_OtaID"))
            End If
            If DBNull.Value Is dr("F_Dim_DDID") Then
                obj.F_Dim_DDID = Nothing
            Else
                obj.F_Dim_DDID = Convert.ToInt32(dr("F_Dim_DDID"))
            End If
            obj.F_Dim_AA = "" & dr("F_Dim_AA")
            obj.F_Dim_OTA_Pre = "" & dr("F_Dim_OTA_Pre")
            obj.F_ADT = "" & dr("F_ADT")
            obj.F_ADT_Ekdosi = "" & dr("F_ADT_Ekdosi")
            If DBNull.Value Is dr("F_ADT_Date") Then
                obj.F_ADT_Date = Nothing
            Else
                obj.F_ADT_Date = Convert.ToDateTime(dr("F_ADT_Date"))
            End If
            If DBNull.Value Is dr("F_Child_AA") Then
                obj.F_Child_AA = Nothing
            Else
                obj.F_Child_AA = Convert.ToInt32(dr("F_Child_AA"))
            End If
            obj.F_W_Bathmos = "" & dr("F_W_Bathmos")
            obj.Dil_LName = "" & dr("Dil_LName")
            obj.Dil_FNAme = "" & dr("Dil_FNAme")
            obj.Dil_Sex = "" & dr("Dil_Sex")
            If DBNull.Value Is dr("Dil_EpagID") Then
                obj.Dil_EpagID = Nothing
            Else
                obj.Dil_EpagID = Convert.ToInt32(dr("Dil_EpagID"))
            End If
            If DBNull.Value Is dr("Dil_ThriskID") Then
                obj.Dil_ThriskID = Nothing
            Else
                obj.Dil_ThriskID = Convert.ToInt32(dr("Dil_ThriskID"))
            End If
            If DBNull.Value Is dr("Dil_YpikID") Then
                obj.Dil_YpikID = Nothing
            Else
                obj.Dil_YpikID = Convert.ToInt32(dr("Dil_YpikID"))
            End If
            obj.Dil_ADT = "" & dr("Dil_ADT")
            obj.Dil_ADT_Ekdosi = "" & dr("Dil_ADT_Ekdosi")
            If DBNull.Value Is dr("Dil_ADT_Date") Then
                obj.Dil_ADT_Date = Nothing
            Else
                obj.Dil_ADT_Date = Convert.ToDateTime(dr("Dil_ADT_Date"))
            End If
            obj.Dil_AddrRoad = "" & dr("Dil_AddrRoad")
            obj.Dil_AddrNo = "" & dr("Dil_AddrNo")
            obj.Dil_AddrCity = "" & dr("Dil_AddrCity")
            obj.Dil_AddrNomos = "" & dr("Dil_AddrNomos")
            obj.Dil_AddrCountry = "" & dr("Dil_AddrCountry")
            obj.DivD_FullName = "" & dr("DivD_FullName")
            If DBNull.Value Is dr("DivD_EpagID") Then
                obj.DivD_EpagID = Nothing
            Else
                obj.DivD_EpagID = Convert.ToInt32(dr("DivD_EpagID"))
            End If
            If DBNull.Value Is dr("DivD_ThriskID") Then
                obj.DivD_ThriskID = Nothing
            Else
                obj.DivD_ThriskID = Convert.ToInt32(dr("DivD_ThriskID"))
            End If
            obj.DivD_Address = "" & dr("DivD_Address")
            obj.DivD_ADT = "" & dr("DivD_ADT")
            obj.DivD_ADT_Ekdosi = "" & dr("DivD_ADT_Ekdosi")
            If DBNull.Value Is dr("DivD_ADT_Date") Then
                obj.DivD_ADT_Date = Nothing
            Else
                obj.DivD_ADT_Date = Convert.ToDateTime(dr("DivD_ADT_Date"))
            End If
            obj.Div_Mitr = "" & dr("Div_Mitr")
            obj.Div_Mitr_No = "" & dr("Div_Mitr_No")
            obj.Div_Prot = "" & dr("Div_Prot")
            obj.Div_Prot_No = "" & dr("Div_Prot_No")
            ' Flag columns fall back to False on DBNull, so after loading, a null flag and a false
            ' flag look the same. Convert.ToBoolean accepts a bit value and turns any nonzero
            ' number into True.
            If DBNull.Value Is dr("Div_Prot_IsFinal") Then
                obj.Div_Prot_IsFinal = False
            Else
                obj.Div_Prot_IsFinal = Convert.ToBoolean(dr("Div_Prot_IsFinal"))
            End If
            If DBNull.Value Is dr("Div_IsAgree") Then
                obj.Div_IsAgree = False
            Else
                obj.Div_IsAgree = Convert.ToBoolean(dr("Div_IsAgree"))
            End If
            obj.W_Comment = "" & dr("W_Comment")
            obj.Div_Teles_Pist = "" & dr("Div_Teles_Pist")
            obj.Div_ParEndika = "" & dr("Div_ParEndika")

            ' These text columns follow the same "" & rule. Reading them after the flags makes no
            ' difference to the result.
            obj.M_BirthPlace = "" & dr("M_BirthPlace")
            obj.F_BirthPlace = "" & dr("F_BirthPlace")
            obj.M_Mar_OTA_Pre = "" & dr("M_Mar_OTA_Pre")

            ' The Descr columns are only copied as text and no lookup happens here.
            ' SelectStatement must already return them next to the matching ID columns.
            obj.LixiarxosDescr = "" & dr("LixiarxosDescr")
            obj.W_ThriskDescr = "" & dr("W_ThriskDescr")
            obj.M_EpagDescr = "" & dr("M_EpagDescr")
            obj.M_ThriskDescr = "" & dr("M_ThriskDescr")
            obj.M_YpikDescr = "" & dr("M_YpikDescr")
            obj.M_Dim_OtaDescr = "" & dr("M_Dim_OtaDescr")
            obj.M_Dim_DDDescr = "" & dr("M_Dim_DDDescr")
            obj.M_Mar_OtaDescr = "" & dr("M_Mar_OtaDescr")
            obj.M_Mar_DDDescr = "" & dr("M_Mar_DDDescr")

            obj.F_EpagDescr = "" & dr("F_EpagDescr")
            obj.F_ThriskDescr = "" & dr("F_ThriskDescr")
            obj.F_YpikDescr = "" & dr("F_YpikDescr")
            obj.F_Dim_OtaDescr = "" & dr("F_Dim_OtaDescr")
            obj.F_Dim_DDDescr = "" & dr("F_Dim_DDDescr")

            obj.Dil_EpagDescr = "" & dr("Dil_EpagDescr")
            obj.Dil_ThriskDescr = "" & dr("Dil_ThriskDescr")
            obj.Dil_YpikDescr = "" & dr("Dil_YpikDescr")

            obj.DivD_EpagDescr = "" & dr("DivD_EpagDescr")
            obj.DivD_ThriskDescr = "" & dr("DivD_ThriskDescr")

            If DBNull.Value Is dr("Div_DilDate") Then
                obj.Div_DilDate = Nothing
            Else
                obj.Div_DilDate = Convert.ToDateTime(dr("Div_DilDate"))
            End If

            ' The six statistics fields, three for M_ and three for F_, are stored as integers,
            ' with Nothing on DBNull. A value that Convert.ToInt32 cannot convert throws and stops
            ' the whole load.
            If DBNull.Value Is dr("M_Stat_MarStatus") Then
                obj.M_Stat_MarStatus = Nothing
            Else
                obj.M_Stat_MarStatus = Convert.ToInt32(dr("M_Stat_MarStatus"))
            End If
            If DBNull.Value Is dr("M_Stat_PrevWed") Then
                obj.M_Stat_PrevWed = Nothing
            Else
                obj.M_Stat_PrevWed = Convert.ToInt32(dr("M_Stat_PrevWed"))
            End If
            If DBNull.Value Is dr("M_Stat_Education") Then
                obj.M_Stat_Education = Nothing
            Else
                obj.M_Stat_Education = Convert.ToInt32(dr("M_Stat_Education"))
            End If

            If DBNull.Value Is dr("F_Stat_MarStatus") Then
                obj.F_Stat_MarStatus = Nothing
            Else
                obj.F_Stat_MarStatus = Convert.ToInt32(dr("F_Stat_MarStatus"))
            End If
            If DBNull.Value Is dr("F_Stat_PrevWed") Then
                obj.F_Stat_PrevWed = Nothing
            Else
                obj.F_Stat_PrevWed = Convert.ToInt32(dr("F_Stat_PrevWed"))
            End If
            If DBNull.Value Is dr("F_Stat_Education") Then
                obj.F_Stat_Education = Nothing
            Else
                obj.F_Stat_Education = Convert.ToInt32(dr("F_Stat_Education"))
            End If

            ' M_BirthYear is read on its own column. Nothing here derives it from M_BirthDate or
            ' checks that the two agree.
            If DBNull.Value Is dr("M_BirthYear") Then
                obj.M_BirthYear = Nothing
            Else
                obj.M_BirthYear = Convert.ToInt32(dr("M_BirthYear"))
            End If

            If DBNull.Value Is dr("F_BirthYear") Then
                obj.F_BirthYear = Nothing
            Else
                obj.F_BirthYear = Convert.ToInt32(dr("F_BirthYear"))
            End If

            If DBNull.Value Is dr("Civil_Aitisi_Telesis_Date") Then
                obj.Civil_Aitisi_Telesis_Date = Nothing
            Else
                obj.Civil_Aitisi_Telesis_Date = Convert.ToDateTime(dr("Civil_Aitisi_Telesis_Date"))
            End If
            If DBNull.Value Is dr("Civil_Aitisi_Adeias_Date") Then
                obj.Civil_Aitisi_Adeias_Date = Nothing
            Else
                obj.Civil_Aitisi_Adeias_Date = Convert.ToDateTime(dr("Civil_Aitisi_Adeias_Date"))
            End If
            If DBNull.Value Is dr("Civil_Xorigisi_Adeias_Date") Then
                obj.Civil_Xorigisi_Adeias_Date = Nothing
            Else
                obj.Civil_Xorigisi_Adeias_Date = Convert.ToDateTime(dr("Civil_Xorigisi_Adeias_Date"))
            End If
            obj.Civil_ProtApospasmatos = "" & dr("Civil_ProtApospasmatos")

            ' Like the other flags, a null Civil_isDimarxos becomes False, so it cannot be told
            ' apart from a stored false.
            If DBNull.Value Is dr("Civil_isDimarxos") Then
                obj.Civil_isDimarxos = False
            Else
                obj.Civil_isDimarxos = Convert.ToBoolean(dr("Civil_isDimarxos"))
            End If


            ' Each KALID number is followed by its _Descr text on the next line. When both columns
            ' are null, the number becomes Nothing and the text becomes "". The result is 0 or no
            ' value, paired with an empty description.
            If DBNull.Value Is dr("M_Dim_OtaKALID") Then
                obj.M_Dim_OtaKALID = Nothing
            Else
                obj.M_Dim_OtaKALID = Convert.ToInt32(dr("M_Dim_OtaKALID"))
            End If
            obj.M_Dim_OtaKALID_Descr = "" & dr("M_Dim_OtaKALID_Descr")

            If DBNull.Value Is dr("M_Mar_OtaKALID") Then
                obj.M_Mar_OtaKALID = Nothing
            Else
                obj.M_Mar_OtaKALID = Convert.ToInt32(dr("M_Mar_OtaKALID"))
            End If
            obj.M_Mar_OtaKALID_Descr = "" & dr("M_Mar_OtaKALID_Descr")

            If DBNull.Value Is dr("F_Dim_OtaKALID") Then
                obj.F_Dim_OtaKALID = Nothing
            Else
                obj.F_Dim_OtaKALID = Convert.ToInt32(dr("F_Dim_OtaKALID"))
            End If
            obj.F_Dim_OtaKALID_Descr = "" & dr("F_Dim_OtaKALID_Descr")

            ' The object joins the collection only after every column has been copied. If any
            ' conversion throws, the exception leaves the function, the Using blocks release the
            ' reader, command and connection, and no partial collection is returned.
            col.Add(obj)
        End While
        ' The reader is closed before the connection because an open reader keeps the connection
        ' busy. The Using blocks also release them when a row throws.
        dr.Close()
        ' On the normal path these explicit Close and Dispose calls run before Return. The End
        ' Using lines then call Dispose again on the same objects, which the ADO.NET connection,
        ' command and reader classes allow.
        cmd.Dispose()
        ' When pooling is on, closing the connection hands it back to the connection pool instead
        ' of tearing down the network link.
        cn.Close()
        cn.Dispose()
        ' Returning from inside the Using blocks still runs their disposal as the function exits.
        ' col itself is not disposed and stays usable by the caller.
        Return col
        End Using
        End Using
        End Using
    End Function

End Class
