' Persists an edited Gardetro_SS object back to its table with one parameterized UPDATE keyed on
' SSID. The single method gets a connection from Globals.GetNewConnection and builds SQL text that
' names every column. It then attaches one SqlParameter per column. Numeric and date properties
' are sent as DBNull when they are Nothing, and text properties are turned into strings. Finally
' it runs the statement and releases the connection. Nothing is returned to the caller, not even
' the number of rows changed.
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class DataProviderSql

#Region " Public Methods "

#Region " Gardetro_SS "

    ''' <summary>
    ''' Writes every column listed below into the Gardetro_SS row whose SSID equals e.SSID. All
    ''' columns are overwritten, so e must carry the full current record. A property left
    ''' Nothing clears that column, to NULL or to an empty string depending on its type.
    ''' </summary>
    Public Shared Sub UpdateSqlGardetro_SS(ByVal e As Gardetro_SS)
        ' ExecuteNonQuery uses this connection without any Open call in this method, so the
        ' command only works if GetNewConnection returns a connection that is already open. From
        ' here this method owns the connection and closes it in the Finally block.
        Dim cnn As SqlConnection = Globals.GetNewConnection
        ' The command is bound to the connection before any parameters are added. The whole
        ' parameter collection built below is sent with the statement in a single execution.
        Dim cmm As New SqlCommand
        cmm.Connection = cnn
        ' Values reach the statement only through @-named parameters, never by joining property
        ' text into the SQL, so quotes inside names or addresses travel as data. SqlClient matches
        ' each placeholder to a parameter by name, which is why the parameters below can be added
        ' in a different order from this SET list. A column added here needs a parameter of the
        ' same name added below, or the server reports the variable as undeclared.
        cmm.CommandText = "UPDATE Gardetro_SS " & _
        "SET ID_Etos = @ID_Etos, ID_Tomos = @ID_Tomos, ID_ArTomos = @ID_ArTomos, ID_OTADD_ID = @ID_OTADD_ID, " & _
        "LixiarxeioAddress = @LixiarxeioAddress, LixiarxosID = @LixiarxosID, " & _
        "DilSS_Date = @DilSS_Date, DilSS_Time = @DilSS_Time, " & _
        "SS_Location = @SS_Location, SS_SPraxi = @SS_SPraxi, SS_Date = @SS_Date, " & _
        "SST_Edra = @SST_Edra, SST_FName = @SST_FName, SST_LName = @SST_LName, " & _
        "SS_ChildLName = @SS_ChildLName, " & _
        "M_FName = @M_FName, M_LName = @M_LName, MF_Name = @MF_Name, MM_Name = @MM_Name, " & _
        "M_EpagID = @M_EpagID, M_ThriskID = @M_ThriskID, M_YpikID = @M_YpikID, " & _
        "M_AddrRoad = @M_AddrRoad, M_AddrNo = @M_AddrNo, M_AddrCity = @M_AddrCity, " & _
        "M_AddrNomos = @M_AddrNomos, M_AddrCountry = @M_AddrCountry, " & _
        "M_BirthDate = @M_BirthDate, M_BirthPlace = @M_BirthPlace, " & _
        "M_Dim_OTAID = @M_Dim_OTAID, M_Dim_DDID = @M_Dim_DDID, M_Dim_AA = @M_Dim_AA, " & _
        "M_ADT = @M_ADT, M_ADT_Ekdosi = @M_ADT_Ekdosi, M_ADT_Date = @M_ADT_Date, " & _
        "F_FName = @F_FName, F_LName = @F_LName, FF_Name = @FF_Name, FM_Name = @FM_Name, " & _
        "F_EpagID = @F_EpagID, F_ThriskID = @F_ThriskID, F_YpikID = @F_YpikID, " & _
        "F_AddrRoad = @F_AddrRoad, F_AddrNo = @F_AddrNo, F_AddrCity = @F_AddrCity, " & _
        "F_AddrNomos = @F_AddrNomos, F_AddrCountry = @F_AddrCountry, " & _
        "F_BirthDate = @F_BirthDate, F_BirthPlace = @F_BirthPlace, " & _
        "F_Dim_OTAID = @F_Dim_OTAID, F_Dim_DDID = @F_Dim_DDID, F_Dim_AA = @F_Dim_AA, " & _
        "F_ADT = @F_ADT, F_ADT_Ekdosi = @F_ADT_Ekdosi, F_ADT_Date = @F_ADT_Date, " & _
        "Dil_LName = @Dil_LName, Dil_FName = @Dil_FName, Dil_Sex = @Dil_Sex, " & _
        "Dil_EpagID = @Dil_EpagID, Dil_ThriskID = @Dil_ThriskID, Dil_YpikID = @Dil_YpikID, " & _
        "Dil_ADT = @Dil_ADT, Dil_ADT_Ekdosi = @Dil_ADT_Ekdosi, Dil_ADT_Date = @Dil_ADT_Date, " & _
        "Dil_AddrRoad = @Dil_AddrRoad, Dil_AddrNo = @Dil_AddrNo, " & _
        "Dil_AddrCity = @Dil_AddrCity, Dil_AddrNomos = @Dil_AddrNomos, Dil_AddrCountry = @Dil_AddrCountry, " & _
        "DivD_FullName = @DivD_FullName, DivD_EpagID = @DivD_EpagID, DivD_ThriskID = @DivD_ThriskID, " & _
        "DivD_Address = @DivD_Address, " & _
        "DivD_ADT = @DivD_ADT, DivD_ADT_Ekdosi = @DivD_ADT_Ekdosi, DivD_ADT_Date = @DivD_ADT_Date, " & _
        "Div_Praxi = @Div_Praxi, Div_Lixiarxeio = @Div_Lixiarxeio, " & _
        "Div_Date = @Div_Date, Div_Typos = @Div_Typos, Div_DilDate = @Div_DilDate, " & _
        "SS_Comment = @SS_Comment, " & _
        "M_Dim_OtaKALID=@M_Dim_OtaKALID, F_Dim_OtaKALID=@F_Dim_OtaKALID " & _
        "WHERE SSID=@SSID"

        ' One variable is reused for every parameter. Each assignment creates a new SqlParameter,
        ' and the previous one stays in cmm.Parameters because Add has already stored it.
        Dim p As SqlParameter
        ' Nullable numeric and date columns all follow this pattern. When the property is Nothing
        ' the parameter gets DBNull.Value, which is what ADO.NET sends as SQL NULL; otherwise it
        ' gets the value itself. For example, ID_Etos = Nothing writes NULL and ID_Etos = 5 writes
        ' 5.
        p = New SqlParameter("@ID_Etos", SqlDbType.Decimal)
        If e.ID_Etos Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ID_Etos
        End If
        cmm.Parameters.Add(p)

        ' Text columns never become NULL. Joining with an empty string turns Nothing into "" and
        ' leaves any other value as its string form, so ID_Tomos = Nothing writes '' while
        ' ID_Tomos = "A" writes 'A'. No size is given for NVarChar parameters, so SqlClient takes
        ' it from the length of each value.
        p = New SqlParameter("@ID_Tomos", SqlDbType.NVarChar)
        p.Value = "" & e.ID_Tomos
        cmm.Parameters.Add(p)
        p = New SqlParameter("@ID_ArTomos", SqlDbType.Decimal)
        If e.ID_ArTomos Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ID_ArTomos
        End If
        cmm.Parameters.Add(p)
        ' ID_OTADD_ID is sent as Int, unlike the Decimal ID columns around it, so any value it
        ' carries has to convert to a 32-bit integer when the command runs.
        p = New SqlParameter("@ID_OTADD_ID", SqlDbType.Int)
        If e.ID_OTADD_ID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.ID_OTADD_ID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@LixiarxeioAddress", SqlDbType.NVarChar)
        p.Value = "" & e.LixiarxeioAddress
        cmm.Parameters.Add(p)
        p = New SqlParameter("@LixiarxosID", SqlDbType.Decimal)
        If e.LixiarxosID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.LixiarxosID
        End If
        cmm.Parameters.Add(p)
        ' DilSS_Date and DilSS_Time are separate DateTime parameters. Each writes a full
        ' date-and-time value, so whatever date part the time property holds is stored along with
        ' it.
        p = New SqlParameter("@DilSS_Date", SqlDbType.DateTime)
        If e.DilSS_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.DilSS_Date
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DilSS_Time", SqlDbType.DateTime)
        If e.DilSS_Time Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.DilSS_Time
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SS_Location", SqlDbType.NVarChar)
        p.Value = "" & e.SS_Location
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SS_SPraxi", SqlDbType.NVarChar)
        p.Value = "" & e.SS_SPraxi
        cmm.Parameters.Add(p)

        ' M_ThriskID is added here, ahead of the other M_ fields, while the SQL lists it next to
        ' M_EpagID. The position changes nothing because binding is by name.
        p = New SqlParameter("@M_ThriskID", SqlDbType.Decimal)
        If e.M_ThriskID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_ThriskID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SST_Edra", SqlDbType.NVarChar)
        p.Value = "" & e.SST_Edra
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SST_FName", SqlDbType.NVarChar)
        p.Value = "" & e.SST_FName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SST_LName", SqlDbType.NVarChar)
        p.Value = "" & e.SST_LName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SS_ChildLName", SqlDbType.NVarChar)
        p.Value = "" & e.SS_ChildLName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@SS_Date", SqlDbType.DateTime)
        If e.SS_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.SS_Date
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_BirthDate", SqlDbType.DateTime)
        If e.M_BirthDate Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_BirthDate
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_FName", SqlDbType.NVarChar)
        p.Value = "" & e.M_FName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_LName", SqlDbType.NVarChar)
        p.Value = "" & e.M_LName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@MF_Name", SqlDbType.NVarChar)
        p.Value = "" & e.MF_Name
        cmm.Parameters.Add(p)
        p = New SqlParameter("@MM_Name", SqlDbType.NVarChar)
        p.Value = "" & e.MM_Name
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_AddrRoad", SqlDbType.NVarChar)
        p.Value = "" & e.M_AddrRoad
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_AddrNo", SqlDbType.NVarChar)
        p.Value = "" & e.M_AddrNo
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_AddrCity", SqlDbType.NVarChar)
        p.Value = "" & e.M_AddrCity
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_AddrNomos", SqlDbType.NVarChar)
        p.Value = "" & e.M_AddrNomos
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_AddrCountry", SqlDbType.NVarChar)
        p.Value = "" & e.M_AddrCountry
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_BirthPlace", SqlDbType.NVarChar)
        p.Value = "" & e.M_BirthPlace
        cmm.Parameters.Add(p)
        ' M_Dim_AA is text although the M_Dim_ columns beside it are numeric, so a missing value
        ' is stored here as '' rather than NULL.
        p = New SqlParameter("@M_Dim_AA", SqlDbType.NVarChar)
        p.Value = "" & e.M_Dim_AA
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_ADT", SqlDbType.NVarChar)
        p.Value = "" & e.M_ADT
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_ADT_Ekdosi", SqlDbType.NVarChar)
        p.Value = "" & e.M_ADT_Ekdosi
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_EpagID", SqlDbType.Decimal)
        If e.M_EpagID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_EpagID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_YpikID", SqlDbType.Decimal)
        If e.M_YpikID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_YpikID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_Dim_OtaID", SqlDbType.Decimal)
        If e.M_Dim_OtaID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_Dim_OtaID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_Dim_DDID", SqlDbType.Decimal)
        If e.M_Dim_DDID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_Dim_DDID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@M_ADT_Date", SqlDbType.DateTime)
        If e.M_ADT_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_ADT_Date
        End If
        cmm.Parameters.Add(p)
        ' The F_ group mirrors the M_ group field for field. It keeps the same split between
        ' numeric and date columns that can go NULL and text columns that fall back to ''.
        p = New SqlParameter("@F_FName", SqlDbType.NVarChar)
        p.Value = "" & e.F_FName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_LName", SqlDbType.NVarChar)
        p.Value = "" & e.F_LName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_EpagID", SqlDbType.Decimal)
        If e.F_EpagID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_EpagID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_ThriskID", SqlDbType.Decimal)
        If e.F_ThriskID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_ThriskID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_YpikID", SqlDbType.Decimal)
        If e.F_YpikID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_YpikID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_AddrRoad", SqlDbType.NVarChar)
        p.Value = "" & e.F_AddrRoad
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_AddrNo", SqlDbType.NVarChar)
        p.Value = "" & e.F_AddrNo
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_AddrCity", SqlDbType.NVarChar)
        p.Value = "" & e.F_AddrCity
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_AddrNomos", SqlDbType.NVarChar)
        p.Value = "" & e.F_AddrNomos
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_AddrCountry", SqlDbType.NVarChar)
        p.Value = "" & e.F_AddrCountry
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_BirthDate", SqlDbType.DateTime)
        If e.F_BirthDate Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_BirthDate
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_Dim_OtaID", SqlDbType.Decimal)
        If e.F_Dim_OtaID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_Dim_OtaID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_Dim_DDID", SqlDbType.Decimal)
        If e.F_Dim_DDID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_Dim_DDID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_Dim_AA", SqlDbType.NVarChar)
        p.Value = "" & e.F_Dim_AA
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_ADT", SqlDbType.NVarChar)
        p.Value = "" & e.F_ADT
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_ADT_Ekdosi", SqlDbType.NVarChar)
        p.Value = "" & e.F_ADT_Ekdosi
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_ADT_Date", SqlDbType.DateTime)
        If e.F_ADT_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_ADT_Date
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@FF_Name", SqlDbType.NVarChar)
        p.Value = "" & e.FF_Name
        cmm.Parameters.Add(p)
        p = New SqlParameter("@FM_Name", SqlDbType.NVarChar)
        p.Value = "" & e.FM_Name
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_BirthPlace", SqlDbType.NVarChar)
        p.Value = "" & e.F_BirthPlace
        cmm.Parameters.Add(p)
        ' Dil_Sex is written as free text with no check on its content, so whatever string the
        ' caller sets, including an empty one, is stored.
        p = New SqlParameter("@Dil_LName", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_LName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_FName", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_FName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_Sex", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_Sex
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_EpagID", SqlDbType.Decimal)
        If e.Dil_EpagID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Dil_EpagID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_ThriskID", SqlDbType.Decimal)
        If e.Dil_ThriskID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Dil_ThriskID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_YpikID", SqlDbType.Decimal)
        If e.Dil_YpikID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Dil_YpikID
        End If
        cmm.Parameters.Add(p)
        ' Within the Dil_ADT fields, two are text and one is DateTime. Leaving all three unset
        ' therefore stores two empty strings and one NULL.
        p = New SqlParameter("@Dil_ADT", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_ADT
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_ADT_Ekdosi", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_ADT_Ekdosi
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_ADT_Date", SqlDbType.DateTime)
        If e.Dil_ADT_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Dil_ADT_Date
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_AddrRoad", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_AddrRoad
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_AddrNo", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_AddrNo
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_AddrCity", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_AddrCity
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_AddrNomos", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_AddrNomos
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Dil_AddrCountry", SqlDbType.NVarChar)
        p.Value = "" & e.Dil_AddrCountry
        cmm.Parameters.Add(p)
        ' DivD_ keeps the full name and the address each in a single text column, unlike the split
        ' name and address fields of the M_, F_ and Dil_ groups.
        p = New SqlParameter("@DivD_FullName", SqlDbType.NVarChar)
        p.Value = "" & e.DivD_FullName
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DivD_EpagID", SqlDbType.Decimal)
        If e.DivD_EpagID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.DivD_EpagID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DivD_ThriskID", SqlDbType.Decimal)
        If e.DivD_ThriskID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.DivD_ThriskID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DivD_Address", SqlDbType.NVarChar)
        p.Value = "" & e.DivD_Address
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DivD_ADT", SqlDbType.NVarChar)
        p.Value = "" & e.DivD_ADT
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DivD_ADT_Ekdosi", SqlDbType.NVarChar)
        p.Value = "" & e.DivD_ADT_Ekdosi
        cmm.Parameters.Add(p)
        p = New SqlParameter("@DivD_ADT_Date", SqlDbType.DateTime)
        If e.DivD_ADT_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.DivD_ADT_Date
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Div_Praxi", SqlDbType.NVarChar)
        p.Value = "" & e.Div_Praxi
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Div_Lixiarxeio", SqlDbType.NVarChar)
        p.Value = "" & e.Div_Lixiarxeio
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Div_DilDate", SqlDbType.DateTime)
        If e.Div_DilDate Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Div_DilDate
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@Div_Date", SqlDbType.DateTime)
        If e.Div_Date Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Div_Date
        End If
        cmm.Parameters.Add(p)
        ' Div_Typos is sent as Int. Nothing clears it to NULL, and any set value must be a whole
        ' number within the 32-bit range.
        p = New SqlParameter("@Div_Typos", SqlDbType.Int)
        If e.Div_Typos Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.Div_Typos
        End If
        cmm.Parameters.Add(p)
        ' SS_Comment also goes through the empty-string conversion, so an unset comment is stored
        ' as '' and never as NULL.
        p = New SqlParameter("@SS_Comment", SqlDbType.NVarChar)
        p.Value = "" & e.SS_Comment
        cmm.Parameters.Add(p)
        ' The two OtaKALID columns are the last SET entries. Like Div_Typos and ID_OTADD_ID, they
        ' use Int rather than Decimal.
        p = New SqlParameter("@M_Dim_OtaKALID", SqlDbType.Int)
        If e.M_Dim_OtaKALID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.M_Dim_OtaKALID
        End If
        cmm.Parameters.Add(p)
        p = New SqlParameter("@F_Dim_OtaKALID", SqlDbType.Int)
        If e.F_Dim_OtaKALID Is Nothing Then
            p.Value = DBNull.Value
        Else
            p.Value = e.F_Dim_OtaKALID
        End If
        cmm.Parameters.Add(p)

        ' SSID picks the row and is the only value assigned without a Nothing check, so the caller
        ' must have set it. It must name a row that already exists, since an UPDATE never inserts
        ' one.
        p = New SqlParameter("@SSID", SqlDbType.Decimal)
        p.Value = e.SSID
        cmm.Parameters.Add(p)

        ' If no row has this SSID, the UPDATE changes nothing and raises no error. The row count
        ' that ExecuteNonQuery returns is discarded, so the caller cannot tell a successful update
        ' from a miss.
        Try
            cmm.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Close and Dispose run on success and on failure alike, so the connection obtained at
            ' the top is released however the command ends.
            cnn.Close()
            cnn.Dispose()
        End Try
    End Sub


#End Region


#End Region

End Class
