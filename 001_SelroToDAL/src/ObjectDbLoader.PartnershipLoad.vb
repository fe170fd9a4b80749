' Reads one row by key from the database and copies its columns onto a new Gardetro_SS object, as
' a shared member of the partial ObjectDbLoader class. Each call takes its own connection from
' GetNewConnection, runs a parameterised SELECT built from Gardetro_SS.SelectStatement, copies the
' first returned row field by field, then closes the reader, command and connection before
' returning. No state is kept between calls. Columns are handled in three ways: nullable numbers
' and dates are mapped from DBNull to Nothing, text is forced to a string, and the SSID key is
' converted directly.
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader

#Region " Gardetro_SS "

    ''' <summary>
    ''' Loads the record whose SSID matches, or a default Gardetro_SS when no row matches, so callers
    ''' never get Nothing back and cannot tell a missing record from an empty one by the return
    ''' value alone.
    ''' </summary>
    Public Shared Function LoadGardetro_SSFromDb(ByVal SSID As Long) As Gardetro_SS
        Dim Cmd As SqlClient.SqlCommand
        ' The connection is created here, before the Try, and is closed only in the Finally block
        ' below. ExecuteReader needs this connection to be open when it is called.
        Dim Conn As SqlClient.SqlConnection = GetNewConnection()
        Dim Rdr As SqlClient.SqlDataReader = Nothing
        Dim objGardetro_SS As New Gardetro_SS

        ' SelectStatement must provide the column list and the FROM clause, with no WHERE of its
        ' own, because " WHERE SSID=@SSID" is appended straight after it. Every column named in
        ' the mapping below must appear in that list, or the reader lookup throws
        ' IndexOutOfRangeException.
        Cmd = New SqlClient.SqlCommand("SELECT " & Gardetro_SS.SelectStatement & " WHERE SSID=@SSID", Conn)
        ' The key goes in as a parameter rather than being spliced into the SQL text. It is typed
        ' Decimal even though the argument is a Long. For example, SSID 42 sends @SSID = 42, and
        ' the query returns the row or rows whose SSID equals 42.
        Dim PSSID As New SqlClient.SqlParameter("@SSID", SqlDbType.[Decimal])
        PSSID.Value = SSID
        Cmd.Parameters.Add(PSSID)

        Try
        Rdr = Cmd.ExecuteReader()
        ' Read is called once, so only the first matching row is used and any further rows are
        ' ignored. When no row matches, this block is skipped and the object keeps the values New
        ' gave it.
        If Rdr.Read() Then
            ' SSID has no DBNull check, so a NULL here would make Convert.ToInt32 throw
            ' InvalidCastException. A value outside the Int32 range throws OverflowException.
            objGardetro_SS.SSID = Convert.ToInt32(Rdr("SSID"))
            ' Convert.ToInt32 throws InvalidCastException on DBNull, so every nullable numeric or
            ' date column is checked first. For example, a NULL ID_Etos leaves the property set to
            ' Nothing, while a stored 7 becomes 7.
            If DBNull.Value Is Rdr("ID_Etos") Then
                objGardetro_SS.ID_Etos = Nothing
            Else
                objGardetro_SS.ID_Etos = Convert.ToInt32(Rdr("ID_Etos"))
            End If
            ' In Visual Basic, concatenating DBNull with "" gives "", so text fields come back as
            ' an empty string instead of Nothing when the column is NULL. A non-text value would
            ' be turned into its string form.
            objGardetro_SS.ID_Tomos = "" & Rdr("ID_Tomos")
            If DBNull.Value Is Rdr("ID_ArTomos") Then
                objGardetro_SS.ID_ArTomos = Nothing
            Else
                objGardetro_SS.ID_ArTomos = Convert.ToInt32(Rdr("ID_ArTomos"))
            End If
            If DBNull.Value Is Rdr("ID_OTADD_ID") Then
                objGardetro_SS.ID_OTADD_ID = Nothing
            Else
                objGardetro_SS.ID_OTADD_ID = Convert.ToInt32(Rdr("ID_OTADD_ID"))
            End If
            objGardetro_SS.ID_OTADD_Descr = "" & Rdr("ID_OTADD_Descr")
            objGardetro_SS.LixiarxeioAddress = "" & Rdr("LixiarxeioAddress")
            If DBNull.Value Is Rdr("LixiarxosID") Then
                objGardetro_SS.LixiarxosID = Nothing
            Else
                objGardetro_SS.LixiarxosID = Convert.ToInt32(Rdr("LixiarxosID"))
            End If
            If DBNull.Value Is Rdr("DilSS_Date") Then
                objGardetro_SS.DilSS_Date = Nothing
            Else
                ' DilSS_Date and DilSS_Time are stored in two separate properties, and both are
                ' converted with Convert.ToDateTime. The column value must therefore be
                ' convertible to DateTime, or the conversion throws.
                objGardetro_SS.DilSS_Date = Convert.ToDateTime(Rdr("DilSS_Date"))
            End If
            If DBNull.Value Is Rdr("DilSS_Time") Then
                objGardetro_SS.DilSS_Time = Nothing
            Else
                objGardetro_SS.DilSS_Time = Convert.ToDateTime(Rdr("DilSS_Time"))
            End If
            objGardetro_SS.SS_Location = "" & Rdr("SS_Location")
            objGardetro_SS.SS_SPraxi = "" & Rdr("SS_SPraxi")
            objGardetro_SS.SST_Edra = "" & Rdr("SST_Edra")
            objGardetro_SS.SST_FName = "" & Rdr("SST_FName")
            objGardetro_SS.SST_LName = "" & Rdr("SST_LName")
            objGardetro_SS.SS_ChildLName = "" & Rdr("SS_ChildLName")
            If DBNull.Value Is Rdr("SS_Date") Then
                objGardetro_SS.SS_Date = Nothing
            Else
                objGardetro_SS.SS_Date = Convert.ToDateTime(Rdr("SS_Date"))
            End If
            objGardetro_SS.M_FName = "" & Rdr("M_FName")
            objGardetro_SS.M_LName = "" & Rdr("M_LName")
            objGardetro_SS.MF_Name = "" & Rdr("MF_Name")
            objGardetro_SS.MM_Name = "" & Rdr("MM_Name")
            If DBNull.Value Is Rdr("M_EpagID") Then
                objGardetro_SS.M_EpagID = Nothing
            Else
                objGardetro_SS.M_EpagID = Convert.ToInt32(Rdr("M_EpagID"))
            End If
            If DBNull.Value Is Rdr("M_ThriskID") Then
                objGardetro_SS.M_ThriskID = Nothing
            Else
                objGardetro_SS.M_ThriskID = Convert.ToInt32(Rdr("M_ThriskID"))
            End If
            If DBNull.Value Is Rdr("M_YpikID") Then
                objGardetro_SS.M_YpikID = Nothing
            Else
                objGardetro_SS.M_YpikID = Convert.ToInt32(Rdr("M_YpikID"))
            End If
            objGardetro_SS.M_AddrRoad = "" & Rdr("M_AddrRoad")
            objGardetro_SS.M_AddrNo = "" & Rdr("M_AddrNo")
            objGardetro_SS.M_AddrCity = "" & Rdr("M_AddrCity")
            objGardetro_SS.M_AddrNomos = "" & Rdr("M_AddrNomos")
            objGardetro_SS.M_AddrCountry = "" & Rdr("M_AddrCountry")
            If DBNull.Value Is Rdr("M_BirthDate") Then
                objGardetro_SS.M_BirthDate = Nothing
            Else
                objGardetro_SS.M_BirthDate = Convert.ToDateTime(Rdr("M_BirthDate"))
            End If
            objGardetro_SS.M_BirthPlace = "" & Rdr("M_BirthPlace")
            If DBNull.Value Is Rdr("M_Dim_OtaID") Then
                objGardetro_SS.M_Dim_OtaID = Nothing
            Else
                objGardetro_SS.M_Dim_OtaID = Convert.ToInt32(Rdr("M_Dim_OtaID"))
            End If
            If DBNull.Value Is Rdr("M_Dim_DDID") Then
                objGardetro_SS.M_Dim_DDID = Nothing
            Else
                objGardetro_SS.M_Dim_DDID = Convert.ToInt32(Rdr("M_Dim_DDID"))
            End If
            ' The M_ group (and the F_ group below) mixes text lookups with nullable Int32 IDs in
            ' the same null-safe pattern. A column added to SelectStatement only appears on the
            ' object if a matching line is added here.
            objGardetro_SS.M_Dim_AA = "" & Rdr("M_Dim_AA")
            objGardetro_SS.M_ADT = "" & Rdr("M_ADT")
            objGardetro_SS.M_ADT_Ekdosi = "" & Rdr("M_ADT_Ekdosi")
            If DBNull.Value Is Rdr("M_ADT_Date") Then
                objGardetro_SS.M_ADT_Date = Nothing
            Else
                objGardetro_SS.M_ADT_Date = Convert.ToDateTime(Rdr("M_ADT_Date"))
            End If
            objGardetro_SS.F_FName = "" & Rdr("F_FName")
            objGardetro_SS.F_LName = "" & Rdr("F_LName")
            objGardetro_SS.FF_Name = "" & Rdr("FF_Name")
            objGardetro_SS.FM_Name = "" & Rdr("FM_Name")
            If DBNull.Value Is Rdr("F_EpagID") Then
                objGardetro_SS.F_EpagID = Nothing
            Else
                objGardetro_SS.F_EpagID = Convert.ToInt32(Rdr("F_EpagID"))
            End If
            If DBNull.Value Is Rdr("F_ThriskID") Then
                objGardetro_SS.F_ThriskID = Nothing
            Else
                objGardetro_SS.F_ThriskID = Convert.ToInt32(Rdr("F_ThriskID"))
            End If
            If DBNull.Value Is Rdr("F_YpikID") Then
                objGardetro_SS.F_YpikID = Nothing
            Else
                objGardetro_SS.F_YpikID = Convert.ToInt32(Rdr("F_YpikID"))
            End If
            objGardetro_SS.F_AddrRoad = "" & Rdr("F_AddrRoad")
            objGardetro_SS.F_AddrNo = "" & Rdr("F_AddrNo")
            objGardetro_SS.F_AddrCity = "" & Rdr("F_AddrCity")
            objGardetro_SS.F_AddrNomos = "" & Rdr("F_AddrNomos")
            objGardetro_SS.F_AddrCountry = "" & Rdr("F_AddrCountry")
            If DBNull.Value Is Rdr("F_BirthDate") Then
                objGardetro_SS.F_BirthDate = Nothing
            Else
                objGardetro_SS.F_BirthDate = Convert.ToDateTime(Rdr("F_BirthDate"))
            End If
            If DBNull.Value Is Rdr("F_Dim_OtaID") Then
                objGardetro_SS.F_Dim_OtaID = Nothing
            Else
                objGardetro_SS.F_Dim_OtaID = Convert.ToInt32(Rdr("F_Dim_OtaID"))
            End If
            objGardetro_SS.F_BirthPlace = "" & Rdr("F_BirthPlace")
            If DBNull.Value Is Rdr("F_Dim_DDID") Then
                objGardetro_SS.F_Dim_DDID = Nothing
            Else
                objGardetro_SS.F_Dim_DDID = Convert.ToInt32(Rdr("F_Dim_DDID"))
            End If
            objGardetro_SS.F_Dim_AA = "" & Rdr("F_Dim_AA")
            objGardetro_SS.F_ADT = "" & Rdr("F_ADT")
            objGardetro_SS.F_ADT_Ekdosi = "" & Rdr("F_ADT_Ekdosi")
            If DBNull.Value Is Rdr("F_ADT_Date") Then
                objGardetro_SS.F_ADT_Date = Nothing
            Else
                objGardetro_SS.F_ADT_Date = Convert.ToDateTime(Rdr("F_ADT_Date"))
            End If
            objGardetro_SS.Dil_LName = "" & Rdr("Dil_LName")
            ' The column name is spelled "Dil_FNAme" here. SqlDataReader name lookup falls back to
            ' a case-insensitive match, so this still resolves to the column, whatever its exact
            ' casing in the query.
            objGardetro_SS.Dil_FName = "" & Rdr("Dil_FNAme")
            objGardetro_SS.Dil_Sex = "" & Rdr("Dil_Sex")
            If DBNull.Value Is Rdr("Dil_EpagID") Then
                objGardetro_SS.Dil_EpagID = Nothing
            Else
                objGardetro_SS.Dil_EpagID = Convert.ToInt32(Rdr("Dil_EpagID"))
            End If
            If DBNull.Value Is Rdr("Dil_ThriskID") Then
                objGardetro_SS.Dil_ThriskID = Nothing
            Else
                objGardetro_SS.Dil_ThriskID = Convert.ToInt32(Rdr("Dil_ThriskID"))
            End If
            If DBNull.Value Is Rdr("Dil_YpikID") Then
                objGardetro_SS.Dil_YpikID = Nothing
            Else
                objGardetro_SS.Dil_YpikID = Convert.ToInt32(Rdr("Dil_YpikID"))
            End If
            objGardetro_SS.Dil_ADT = "" & Rdr("Dil_ADT")
            objGardetro_SS.Dil_ADT_Ekdosi = "" & Rdr("Dil_ADT_Ekdosi")
            If DBNull.Value Is Rdr("Dil_ADT_Date") Then
                objGardetro_SS.Dil_ADT_Date = Nothing
            Else
                objGardetro_SS.Dil_ADT_Date = Convert.ToDateTime(Rdr("Dil_ADT_Date"))
            End If
            objGardetro_SS.Dil_AddrRoad = "" & Rdr("Dil_AddrRoad")
            objGardetro_SS.Dil_AddrNo = "" & Rdr("Dil_AddrNo")
            objGardetro_SS.Dil_AddrCity = "" & Rdr("Dil_AddrCity")
            objGardetro_SS.Dil_AddrNomos = "" & Rdr("Dil_AddrNomos")
            objGardetro_SS.Dil_AddrCountry = "" & Rdr("Dil_AddrCountry")
            ' DivD_ fields follow the same rules as the other person blocks. DivD_Address is a
            ' single text column rather than the split road, number and city fields that the other
            ' blocks use.
            objGardetro_SS.DivD_FullName = "" & Rdr("DivD_FullName")
            If DBNull.Value Is Rdr("DivD_EpagID") Then
                objGardetro_SS.DivD_EpagID = Nothing
            Else
                objGardetro_SS.DivD_EpagID = Convert.ToInt32(Rdr("DivD_EpagID"))
            End If
            If DBNull.Value Is Rdr("DivD_ThriskID") Then
                objGardetro_SS.DivD_ThriskID = Nothing
            Else
                objGardetro_SS.DivD_ThriskID = Convert.ToInt32(Rdr("DivD_ThriskID"))
            End If
            objGardetro_SS.DivD_Address = "" & Rdr("DivD_Address")
            objGardetro_SS.DivD_ADT = "" & Rdr("DivD_ADT")
            objGardetro_SS.DivD_ADT_Ekdosi = "" & Rdr("DivD_ADT_Ekdosi")
            If DBNull.Value Is Rdr("DivD_ADT_Date") Then
                objGardetro_SS.DivD_ADT_Date = Nothing
            Else
                objGardetro_SS.DivD_ADT_Date = Convert.ToDateTime(Rdr("DivD_ADT_Date"))
            End If
            objGardetro_SS.Div_Praxi = "" & Rdr("Div_Praxi")
            objGardetro_SS.Div_Lixiarxeio = "" & Rdr("Div_Lixiarxeio")
            objGardetro_SS.SS_Comment = "" & Rdr("SS_Comment")
            If DBNull.Value Is Rdr("Div_Date") Then
                objGardetro_SS.Div_Date = Nothing
            Else
                objGardetro_SS.Div_Date = Convert.ToDateTime(Rdr("Div_Date"))
            End If
            If DBNull.Value Is Rdr("Div_Typos") Then
                objGardetro_SS.Div_Typos = Nothing
            Else
                objGardetro_SS.Div_Typos = Convert.ToInt32(Rdr("Div_Typos"))
            End If
            If DBNull.Value Is Rdr("Div_DilDate") Then
                objGardetro_SS.Div_DilDate = Nothing
            Else
                objGardetro_SS.Div_DilDate = Convert.ToDateTime(Rdr("Div_DilDate"))
            End If
            objGardetro_SS.LixiarxosName = "" & Rdr("LixiarxosName")
            ' The Descr columns are copied as plain text only. No ID is resolved to a description
            ' in this method, so these values must already be present in the row that
            ' SelectStatement returns.
            objGardetro_SS.M_EpagDescr = "" & Rdr("M_EpagDescr")
            objGardetro_SS.M_ThriskDescr = "" & Rdr("M_ThriskDescr")
            objGardetro_SS.M_YpikDescr = "" & Rdr("M_YpikDescr")
            objGardetro_SS.M_Dim_OtaDescr = "" & Rdr("M_Dim_OtaDescr")
            objGardetro_SS.M_Dim_DDDescr = "" & Rdr("M_Dim_DDDescr")
            objGardetro_SS.F_EpagDescr = "" & Rdr("F_EpagDescr")
            objGardetro_SS.F_ThriskDescr = "" & Rdr("F_ThriskDescr")
            objGardetro_SS.F_YpikDescr = "" & Rdr("F_YpikDescr")
            objGardetro_SS.F_Dim_OtaDescr = "" & Rdr("F_Dim_OtaDescr")
            objGardetro_SS.F_Dim_DDDescr = "" & Rdr("F_Dim_DDDescr")
            objGardetro_SS.Dil_EpagDescr = "" & Rdr("Dil_EpagDescr")
            objGardetro_SS.Dil_ThriskDescr = "" & Rdr("Dil_ThriskDescr")
            objGardetro_SS.Dil_YpikDescr = "" & Rdr("Dil_YpikDescr")
            objGardetro_SS.DivD_EpagDescr = "" & Rdr("DivD_EpagDescr")
            objGardetro_SS.DivD_ThriskDescr = "" & Rdr("DivD_ThriskDescr")
            ' The KALID columns are read after the Descr block, but order does not matter here
            ' because every lookup is by name, not by position.
            If DBNull.Value Is Rdr("M_Dim_OtaKALID") Then
                objGardetro_SS.M_Dim_OtaKALID = Nothing
            Else
                objGardetro_SS.M_Dim_OtaKALID = Convert.ToInt32(Rdr("M_Dim_OtaKALID"))
            End If
            objGardetro_SS.M_Dim_OtaKALID_Descr = "" & Rdr("M_Dim_OtaKALID_Descr")
            If DBNull.Value Is Rdr("F_Dim_OtaKALID") Then
                objGardetro_SS.F_Dim_OtaKALID = Nothing
            Else
                objGardetro_SS.F_Dim_OtaKALID = Convert.ToInt32(Rdr("F_Dim_OtaKALID"))
            End If
            objGardetro_SS.F_Dim_OtaKALID_Descr = "" & Rdr("F_Dim_OtaKALID_Descr")
        End If
        Finally
        ' The reader is closed before the connection because an open reader keeps the connection
        ' busy. These cleanup calls also run if an exception is thrown above.
        If Rdr IsNot Nothing Then Rdr.Close()
        ' Cmd is disposed in the Finally block before the connection, so it is released even when
        ' ExecuteReader or a conversion above throws.
        Cmd.Dispose()

        Conn.Close()
        Conn.Dispose()
        End Try

        ' An object is returned in every case that gets this far. If the Try block throws, the
        ' exception propagates after cleanup and nothing is returned.
        Return objGardetro_SS

    End Function
#End Region



End Class
