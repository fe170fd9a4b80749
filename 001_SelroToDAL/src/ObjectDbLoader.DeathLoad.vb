' Builds one in-memory death record from the single database row that matches a key. The function
' runs the shared select text filtered on DeathID and copies the first returned row into a new
' object, turning database nulls into empty strings or Nothing. The reader, command and connection
' last only for this call and are released in the Finally block, whether the read succeeds or
' throws. When no row matches, the new object is returned untouched, so a missing row shows only
' through its default field values.
Imports System.Data
Imports System.Data.SqlClient
Imports SelroTo.Objects

Partial Public Class ObjectDbLoader
    ''' <summary>
    ''' Loads one death registration by number. If no row matches, the caller gets a fresh Gardetro_Death
    ''' with every property at its default, not Nothing.
    ''' </summary>
    Public Shared Function LoadGardetro_DeathFromDb(DeathID As Long) As Gardetro_Death
        Dim cmd As SqlCommand
        ' ExecuteReader is called without an Open call here, so this relies on GetNewConnection
        ' returning a connection that is already open.
        Dim conn As SqlConnection = Globals.GetNewConnection()

        ' Starts as Nothing so the Finally block can tell whether ExecuteReader got far enough to
        ' create a reader.
        Dim reader As SqlDataReader = Nothing
        Dim prm As SqlParameter
        ' Created before the query runs, so a missing row still yields an object with default
        ' properties rather than Nothing.
        Dim obj As Gardetro_Death = New Gardetro_Death
        ' SelectStatement sits between "SELECT " and the WHERE clause, so it must supply both the
        ' column list and the FROM part. Every column name read below must appear in it.
        cmd = New SqlCommand("SELECT " & Gardetro_Death.SelectStatement & " WHERE DeathID=@DeathID", conn)
        ' The key is sent as a parameter, not joined into the SQL text. It is typed Decimal while
        ' the argument is a Long, so ADO.NET sends 1234 as the decimal 1234.
        prm = New SqlParameter("@DeathID", SqlDbType.Decimal)
        prm.Value = DeathID
        cmd.Parameters.Add(prm)
        Try
        ' If the query fails, reader stays Nothing and control goes straight to the Finally
        ' cleanup. The exception then reaches the caller, and nothing is returned.
        reader = cmd.ExecuteReader()
        ' Read is called once, so if several rows share the same DeathID, only the first is
        ' copied.
        If reader.Read Then
            ' DeathID has no null check and is narrowed to a 32-bit integer, although the
            ' parameter is a Long. A stored value above 2,147,483,647 makes Convert.ToInt32 throw
            ' an OverflowException.
            obj.DeathID = Convert.ToInt32(reader.Item("DeathID"))
            ' Nullable numeric columns follow one pattern. A database null sets the property to
            ' Nothing, which is 0 for a plain Integer property. Otherwise the value goes through
            ' Convert.ToInt32. The Is test works because DBNull has a single shared instance.
            If DBNull.Value Is reader.Item("ID_Etos") Then obj.ID_Etos = Nothing Else obj.ID_Etos = Convert.ToInt32(reader.Item("ID_Etos"))
            ' VB's & operator treats DBNull as an empty string, so a null text column gives "" and
            ' "abc" stays "abc". Text properties never receive Nothing from this code.
            obj.ID_Tomos = "" & reader.Item("ID_Tomos")
            If DBNull.Value Is reader.Item("ID_ArTomos") Then obj.ID_ArTomos = Nothing Else obj.ID_ArTomos = Convert.ToInt32(reader.Item("ID_ArTomos"))
            If DBNull.Value Is reader.Item("ID_OTADD_ID") Then obj.ID_OTADD_ID = Nothing Else obj.ID_OTADD_ID = Convert.ToInt32(reader.Item("ID_OTADD_ID"))
            obj.OTA_DDDescr = "" & reader.Item("DDDescr")
            obj.LixiarxeioAddress = "" & reader.Item("LixiarxeioAddress")
            If DBNull.Value Is reader.Item("LixiarxosID") Then obj.LixiarxosID = Nothing Else obj.LixiarxosID = Convert.ToInt32(reader.Item("LixiarxosID"))
            ' Date columns use the same null test. Nothing means the default Date value if the
            ' property is a plain Date.
            If DBNull.Value Is reader.Item("DilD_Date") Then obj.DilD_Date = Nothing Else obj.DilD_Date = Convert.ToDateTime(reader.Item("DilD_Date"))
            If DBNull.Value Is reader.Item("DilD_Time") Then obj.DilD_Time = Nothing Else obj.DilD_Time = Convert.ToDateTime(reader.Item("DilD_Time"))
            obj.D_ArProtokGardetro = "" & reader.Item("D_ArProtokGardetro")
            obj.DilD_LName = "" & reader.Item("DilD_LName")
            obj.DilD_FName = "" & reader.Item("DilD_FName")
            If DBNull.Value Is reader.Item("DilD_EpagID") Then obj.DilD_EpagID = Nothing Else obj.DilD_EpagID = Convert.ToInt32(reader.Item("DilD_EpagID"))
            If DBNull.Value Is reader.Item("DilD_Age") Then obj.DilD_Age = Nothing Else obj.DilD_Age = Convert.ToInt32(reader.Item("DilD_Age"))
            obj.DilD_Sex = "" & reader.Item("DilD_Sex")
            obj.DilD_ADT = "" & reader.Item("DilD_ADT")
            obj.DilD_ADT_Ekdosi = "" & reader.Item("DilD_ADT_Ekdosi")
            If DBNull.Value Is reader.Item("DilD_ADT_Date") Then obj.DilD_ADT_Date = Nothing Else obj.DilD_ADT_Date = Convert.ToDateTime(reader.Item("DilD_ADT_Date"))
            obj.DilD_AddrRoad = "" & reader.Item("DilD_AddrRoad")
            obj.DilD_AddrNo = "" & reader.Item("DilD_AddrNo")
            obj.DilD_AddrCity = "" & reader.Item("DilD_AddrCity")
            obj.DilD_AddrNomos = "" & reader.Item("DilD_AddrNomos")
            obj.DilD_AddrCountry = "" & reader.Item("DilD_AddrCountry")
            obj.Dead_Lname = "" & reader.Item("Dead_Lname")
            obj.Dead_Fname = "" & reader.Item("Dead_Fname")
            obj.Dead_Sex = "" & reader.Item("Dead_Sex")
            obj.Dead_Genos = "" & reader.Item("Dead_Genos")
            If DBNull.Value Is reader.Item("Dead_EpagID") Then obj.Dead_EpagID = Nothing Else obj.Dead_EpagID = Convert.ToInt32(reader.Item("Dead_EpagID"))
            obj.Dead_MarStatus = "" & reader.Item("Dead_MarStatus")
            If DBNull.Value Is reader.Item("Dead_BirthDate") Then obj.Dead_BirthDate = Nothing Else obj.Dead_BirthDate = Convert.ToDateTime(reader.Item("Dead_BirthDate"))
            If DBNull.Value Is reader.Item("Dead_BirthYear") Then obj.Dead_BirthYear = Nothing Else obj.Dead_BirthYear = Convert.ToInt32(reader.Item("Dead_BirthYear"))
            obj.Dead_BirthPlace = "" & reader.Item("Dead_BirthPlace")
            If DBNull.Value Is reader.Item("Dead_ThriskID") Then obj.Dead_ThriskID = Nothing Else obj.Dead_ThriskID = Convert.ToInt32(reader.Item("Dead_ThriskID"))
            If DBNull.Value Is reader.Item("Dead_YpikID") Then obj.Dead_YpikID = Nothing Else obj.Dead_YpikID = Convert.ToInt32(reader.Item("Dead_YpikID"))
            obj.Dead_AddrRoad = "" & reader.Item("Dead_AddrRoad")
            obj.Dead_AddrNo = "" & reader.Item("Dead_AddrNo")
            obj.Dead_AddrCity = "" & reader.Item("Dead_AddrCity")
            obj.Dead_AddrNomos = "" & reader.Item("Dead_AddrNomos")
            obj.Dead_AddrCountry = "" & reader.Item("Dead_AddrCountry")
            obj.Dead_Dim_OTA_Pre = "" & reader.Item("Dead_Dim_OTA_Pre")
            If DBNull.Value Is reader.Item("Dead_Dim_OtaID") Then obj.Dead_Dim_OtaID = Nothing Else obj.Dead_Dim_OtaID = Convert.ToInt32(reader.Item("Dead_Dim_OtaID"))
            If DBNull.Value Is reader.Item("Dead_Dim_DDID") Then obj.Dead_Dim_DDID = Nothing Else obj.Dead_Dim_DDID = Convert.ToInt32(reader.Item("Dead_Dim_DDID"))
            obj.Dead_Dim_No = "" & reader.Item("Dead_Dim_No")
            obj.Dead_Mar_OTA_Pre = "" & reader.Item("Dead_Mar_OTA_Pre")
            If DBNull.Value Is reader.Item("Dead_Mar_OtaID") Then obj.Dead_Mar_OtaID = Nothing Else obj.Dead_Mar_OtaID = Convert.ToInt32(reader.Item("Dead_Mar_OtaID"))
            If DBNull.Value Is reader.Item("Dead_Mar_DDID") Then obj.Dead_Mar_DDID = Nothing Else obj.Dead_Mar_DDID = Convert.ToInt32(reader.Item("Dead_Mar_DDID"))
            obj.Dead_Mar_No = "" & reader.Item("Dead_Mar_No")
            obj.Dead_Mar_Etos = "" & reader.Item("Dead_Mar_Etos")
            obj.DFA_FName = "" & reader.Item("DFA_FName")
            obj.DFA_LName = "" & reader.Item("DFA_LName")
            obj.DMA_FName = "" & reader.Item("DMA_FName")
            obj.DMA_LNAme = "" & reader.Item("DMA_LNAme")
            obj.DSyz_FName = "" & reader.Item("DSyz_FName")
            obj.DSyz_LName = "" & reader.Item("DSyz_LName")
            obj.DSyz_Genos = "" & reader.Item("DSyz_Genos")
            obj.Death_Place = "" & reader.Item("Death_Place")
            obj.Death_PlaceSpec = "" & reader.Item("Death_PlaceSpec")
            If DBNull.Value Is reader.Item("Death_Date") Then obj.Death_Date = Nothing Else obj.Death_Date = Convert.ToDateTime(reader.Item("Death_Date"))
            If DBNull.Value Is reader.Item("Death_Time") Then obj.Death_Time = Nothing Else obj.Death_Time = Convert.ToDateTime(reader.Item("Death_Time"))
            obj.Death_Cause = "" & reader.Item("Death_Cause")
            obj.DD_Name = "" & reader.Item("DD_Name")
            obj.DD_Location = "" & reader.Item("DD_Location")
            If DBNull.Value Is reader.Item("DD_CertDate") Then obj.DD_CertDate = Nothing Else obj.DD_CertDate = Convert.ToDateTime(reader.Item("DD_CertDate"))
            obj.Death_Comments = "" & reader.Item("Death_Comments")
            If DBNull.Value Is reader.Item("Stat_Death_DDID") Then obj.Stat_Death_DDID = Nothing Else obj.Stat_Death_DDID = Convert.ToInt32(reader.Item("Stat_Death_DDID"))
            If DBNull.Value Is reader.Item("Stat_Death_OTAID") Then obj.Stat_Death_OTAID = Nothing Else obj.Stat_Death_OTAID = Convert.ToInt32(reader.Item("Stat_Death_OTAID"))
            ' Stat_Death_Place is read as an integer code, unlike Death_Place, which is copied as
            ' text.
            If DBNull.Value Is reader.Item("Stat_Death_Place") Then obj.Stat_Death_Place = Nothing Else obj.Stat_Death_Place = Convert.ToInt32(reader.Item("Stat_Death_Place"))
            If DBNull.Value Is reader.Item("Stat_Syz_Age") Then obj.Stat_Syz_Age = Nothing Else obj.Stat_Syz_Age = Convert.ToInt32(reader.Item("Stat_Syz_Age"))
            obj.Stat_Death_DDDescr = "" & reader.Item("Stat_Death_DDDescr")
            obj.Stat_Death_OtaDescr = "" & reader.Item("Stat_Death_OtaDescr")
            obj.DilD_Grafeio = "" & reader.Item("DilD_Grafeio")
            obj.DilD_Grafeio_Phone = "" & reader.Item("DilD_Grafeio_Phone")
            If DBNull.Value Is reader.Item("Stat_Death_Certification") Then obj.Stat_Death_Certification = Nothing Else obj.Stat_Death_Certification = Convert.ToInt32(reader.Item("Stat_Death_Certification"))
            obj.LixiarxosName = "" & reader.Item("LixiarxosName")
            obj.DilD_EpagDescr = "" & reader.Item("DilD_EpagDescr")
            obj.Dead_EpagDescr = "" & reader.Item("Dead_EpagDescr")
            ' These two columns are looked up by names held in Tables_Var rather than literals.
            ' The select text must therefore name those columns with exactly those constants'
            ' strings.
            obj.Dead_ThriskDescr = "" & reader.Item(Tables_Var.ThriskDescr)
            obj.Dead_YpikDescr = "" & reader.Item(Tables_Var.YpikDescr)
            obj.Dead_Dim_OtaDescr = "" & reader.Item("Dead_Dim_OtaDescr")
            obj.Dead_Dim_DDDescr = "" & reader.Item("Dead_Dim_DDDescr")
            obj.Dead_Mar_OtaDescr = "" & reader.Item("Dead_Mar_OtaDescr")
            obj.Dead_Mar_DDDescr = "" & reader.Item("Dead_Mar_DDDescr")
            ' Each KALID identifier and its _Descr text are read by different patterns. A row can
            ' therefore carry a description with a null identifier, or the reverse.
            If DBNull.Value Is reader.Item("Dead_Dim_OtaKALID") Then obj.Dead_Dim_OtaKALID = Nothing Else obj.Dead_Dim_OtaKALID = Convert.ToInt32(reader.Item("Dead_Dim_OtaKALID"))
            obj.Dead_Dim_OtaKALID_Descr = "" & reader.Item("Dead_Dim_OtaKALID_Descr")
            If DBNull.Value Is reader.Item("Dead_Mar_OtaKALID") Then obj.Dead_Mar_OtaKALID = Nothing Else obj.Dead_Mar_OtaKALID = Convert.ToInt32(reader.Item("Dead_Mar_OtaKALID"))
            obj.Dead_Mar_OtaKALID_Descr = "" & reader.Item("Dead_Mar_OtaKALID_Descr")
            If DBNull.Value Is reader.Item("Stat_Death_OtaKALID") Then obj.Stat_Death_OtaKALID = Nothing Else obj.Stat_Death_OtaKALID = Convert.ToInt32(reader.Item("Stat_Death_OtaKALID"))
            obj.Stat_Death_OtaKALID_Descr = "" & reader.Item("Stat_Death_OtaKALID_Descr")
        End If
        Finally
            ' The Nothing check covers the case where ExecuteReader threw before the reader was
            ' assigned.
            If reader IsNot Nothing Then reader.Close()
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        End Try
        ' Reached only when no exception occurred. obj is either filled from the first matching
        ' row or still the blank instance.
        Return obj
    End Function

End Class
