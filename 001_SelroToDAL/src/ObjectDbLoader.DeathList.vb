' Loads death-registration rows from SQL Server into a Gardetro_DeathCollection. The single shared
' function gets a connection from GetNewConnection and builds the query by putting "SELECT" and an
' optional TOP clause in front of Gardetro_Death.SelectStatement. It then walks the reader row by
' row and copies each named column onto a property of a new Gardetro_Death. Nullable numeric and
' date columns are checked for DBNull one by one, while text columns pass through concatenation
' with "". Nested Using blocks release the reader, command and connection even when a conversion
' throws partway through the loop.
Imports SelroTo.Objects
Imports System.Data.SqlClient
Imports SelroTo.DAL.Globals


Partial Public Class ObjectDbLoader
    ''' <summary>
    ''' Loads death registrations into a new collection, one Gardetro_Death per row. Pass -1 for all
    ''' rows, or any other count to keep only the first iCount rows. The result is empty, never
    ''' Nothing, when no row matches.
    ''' </summary>
    Public Shared Function LoadAllGardetro_DeathFromDb(ByVal iCount As Integer) As Gardetro_DeathCollection
        ' ExecuteReader needs an open connection, so GetNewConnection must return one already
        ' opened; otherwise SqlClient throws InvalidOperationException when the query runs.
        Using connection As SqlConnection = GetNewConnection()
        Dim [sTop] As String = ""
        ' Only -1 means "no limit". Zero produces TOP 0, which returns no rows and so an empty
        ' collection. Any other negative number produces a TOP clause that SQL Server rejects, and
        ' ExecuteReader throws SqlException.
        If (iCount <> -1) Then
            ' The count is an Integer written out as digits. For example, iCount = 50 gives
            ' "SELECT  TOP 50   " followed by the statement's column list; the extra spaces do not
            ' matter to SQL Server.
            [sTop] = " TOP " & iCount & " "
        End If
        ' The "SELECT " keyword is added here, so Gardetro_Death.SelectStatement must begin with its
        ' column list. Every column name read below must match a name that statement returns, or
        ' the reader throws IndexOutOfRangeException.
        Using command As SqlCommand = New SqlCommand( _
        "SELECT " & [sTop] & " " & Gardetro_Death.SelectStatement, connection)

        ' The collection is created only after the query has executed, so a failing query ends the
        ' call with an exception and returns no partial result.
        Using reader As SqlDataReader = command.ExecuteReader()
        Dim ObjectCollectionToFill As New Gardetro_DeathCollection
        Dim ObjectToFill As Gardetro_Death
        ' Read advances one row and returns False once the rows run out. With zero matching rows
        ' the loop body never runs, and the empty collection is returned.
        While reader.Read()
            ' A new instance is needed for every row; reusing one object would leave each entry in
            ' the collection pointing at the last row's values.
            ObjectToFill = New Gardetro_Death

            ' DeathID has no DBNull check, so the query must never return NULL for it:
            ' Convert.ToInt32 on DBNull throws InvalidCastException and aborts the whole load.
            ObjectToFill.DeathID = Convert.ToInt32(reader("DeathID"))

            ' DBNull.Value is a single shared instance, so the reference test with Is finds SQL
            ' NULLs. Assigning Nothing gives null if the property is Nullable(Of Integer) and 0 if
            ' it is a plain Integer.
            If DBNull.Value Is reader("ID_Etos") Then
                ObjectToFill.ID_Etos = Nothing
            Else
                ObjectToFill.ID_Etos = Convert.ToInt32(reader("ID_Etos"))
            End If
            ' Concatenating "" turns a DBNull into an empty string and any other value into its
            ' text. Text properties therefore never receive Nothing, and an empty string cannot be
            ' told apart from NULL.
            ObjectToFill.ID_Tomos = "" & reader("ID_Tomos")
            If DBNull.Value Is reader("ID_ArTomos") Then
                ObjectToFill.ID_ArTomos = Nothing
            Else
                ObjectToFill.ID_ArTomos = Convert.ToInt32(reader("ID_ArTomos"))
            End If
            If DBNull.Value Is reader("ID_OTADD_ID") Then
                ObjectToFill.ID_OTADD_ID = Nothing
            Else
                ObjectToFill.ID_OTADD_ID = Convert.ToInt32(reader("ID_OTADD_ID"))
            End If
            ' The property and column names differ here: OTA_DDDescr is filled from the column
            ' DDDescr. The string key must follow the column's name in the query, not the
            ' property's name.
            ObjectToFill.OTA_DDDescr = "" & reader("DDDescr")
            ObjectToFill.LixiarxeioAddress = "" & reader("LixiarxeioAddress")
            If DBNull.Value Is reader("LixiarxosID") Then
                ObjectToFill.LixiarxosID = Nothing
            Else
                ObjectToFill.LixiarxosID = Convert.ToInt32(reader("LixiarxosID"))
            End If
            If DBNull.Value Is reader("DilD_Date") Then
                ObjectToFill.DilD_Date = Nothing
            Else
                ObjectToFill.DilD_Date = Convert.ToDateTime(reader("DilD_Date"))
            End If
            ' A time-only value must come back from the query as a datetime. Convert.ToDateTime
            ' accepts DateTime values and parseable strings, but a TimeSpan, which SqlClient
            ' returns for a SQL time column, throws InvalidCastException.
            If DBNull.Value Is reader("DilD_Time") Then
                ObjectToFill.DilD_Time = Nothing
            Else
                ObjectToFill.DilD_Time = Convert.ToDateTime(reader("DilD_Time"))
            End If
            ObjectToFill.D_ArProtokGardetro = "" & reader("D_ArProtokGardetro")
            ObjectToFill.DilD_LName = "" & reader("DilD_LName")
            ObjectToFill.DilD_FName = "" & reader("DilD_FName")
            If DBNull.Value Is reader("DilD_EpagID") Then
                ObjectToFill.DilD_EpagID = Nothing
            Else
                ObjectToFill.DilD_EpagID = Convert.ToInt32(reader("DilD_EpagID"))
            End If
            If DBNull.Value Is reader("DilD_Age") Then
                ObjectToFill.DilD_Age = Nothing
            Else
                ObjectToFill.DilD_Age = Convert.ToInt32(reader("DilD_Age"))
            End If
            ObjectToFill.DilD_Sex = "" & reader("DilD_Sex")
            ObjectToFill.DilD_ADT = "" & reader("DilD_ADT")
            ObjectToFill.DilD_ADT_Ekdosi = "" & reader("DilD_ADT_Ekdosi")
            If DBNull.Value Is reader("DilD_ADT_Date") Then
                ObjectToFill.DilD_ADT_Date = Nothing
            Else
                ObjectToFill.DilD_ADT_Date = Convert.ToDateTime(reader("DilD_ADT_Date"))
            End If

            ObjectToFill.DilD_AddrRoad = "" & reader("DilD_AddrRoad")
            ObjectToFill.DilD_AddrNo = "" & reader("DilD_AddrNo")
            ObjectToFill.DilD_AddrCity = "" & reader("DilD_AddrCity")
            ObjectToFill.DilD_AddrNomos = "" & reader("DilD_AddrNomos")
            ObjectToFill.DilD_AddrCountry = "" & reader("DilD_AddrCountry")
            ObjectToFill.Dead_Lname = "" & reader("Dead_Lname")
            ObjectToFill.Dead_Fname = "" & reader("Dead_Fname")
            ObjectToFill.Dead_Sex = "" & reader("Dead_Sex")
            ObjectToFill.Dead_Genos = "" & reader("Dead_Genos")
            If DBNull.Value Is reader("Dead_EpagID") Then
                ObjectToFill.Dead_EpagID = Nothing
            Else
                ObjectToFill.Dead_EpagID = Convert.ToInt32(reader("Dead_EpagID"))
            End If
            ObjectToFill.Dead_MarStatus = "" & reader("Dead_MarStatus")
            If DBNull.Value Is reader("Dead_BirthDate") Then
                ObjectToFill.Dead_BirthDate = Nothing
            Else
                ObjectToFill.Dead_BirthDate = Convert.ToDateTime(reader("Dead_BirthDate"))
            End If
            If DBNull.Value Is reader("Dead_BirthYear") Then
                ObjectToFill.Dead_BirthYear = Nothing
            Else
                ' Dead_BirthYear is converted to an Integer, so the column must hold a whole
                ' number or NULL. A non-numeric string would make Convert.ToInt32 throw
                ' FormatException.
                ObjectToFill.Dead_BirthYear = Convert.ToInt32(reader("Dead_BirthYear"))
            End If
            ObjectToFill.Dead_BirthPlace = "" & reader("Dead_BirthPlace")
            If DBNull.Value Is reader("Dead_ThriskID") Then
                ObjectToFill.Dead_ThriskID = Nothing
            Else
                ObjectToFill.Dead_ThriskID = Convert.ToInt32(reader("Dead_ThriskID"))
            End If
            If DBNull.Value Is reader("Dead_YpikID") Then
                ObjectToFill.Dead_YpikID = Nothing
            Else
                ObjectToFill.Dead_YpikID = Convert.ToInt32(reader("Dead_YpikID"))
            End If
            ObjectToFill.Dead_AddrRoad = "" & reader("Dead_AddrRoad")
            ObjectToFill.Dead_AddrNo = "" & reader("Dead_AddrNo")
            ObjectToFill.Dead_AddrCity = "" & reader("Dead_AddrCity")
            ObjectToFill.Dead_AddrNomos = "" & reader("Dead_AddrNomos")
            ObjectToFill.Dead_AddrCountry = "" & reader("Dead_AddrCountry")
            ObjectToFill.Dead_Dim_OTA_Pre = "" & reader("Dead_Dim_OTA_Pre")
            If DBNull.Value Is reader("Dead_Dim_OtaID") Then
                ObjectToFill.Dead_Dim_OtaID = Nothing
            Else
                ObjectToFill.Dead_Dim_OtaID = Convert.ToInt32(reader("Dead_Dim_OtaID"))
            End If
            If DBNull.Value Is reader("Dead_Dim_DDID") Then
                ObjectToFill.Dead_Dim_DDID = Nothing
            Else
                ObjectToFill.Dead_Dim_DDID = Convert.ToInt32(reader("Dead_Dim_DDID"))
            End If
            ObjectToFill.Dead_Dim_No = "" & reader("Dead_Dim_No")
            ObjectToFill.Dead_Mar_OTA_Pre = "" & reader("Dead_Mar_OTA_Pre")
            If DBNull.Value Is reader("Dead_Mar_OtaID") Then
                ObjectToFill.Dead_Mar_OtaID = Nothing
            Else
                ObjectToFill.Dead_Mar_OtaID = Convert.ToInt32(reader("Dead_Mar_OtaID"))
            End If
            If DBNull.Value Is reader("Dead_Mar_DDID") Then
                ObjectToFill.Dead_Mar_DDID = Nothing
            Else
                ObjectToFill.Dead_Mar_DDID = Convert.ToInt32(reader("Dead_Mar_DDID"))
            End If
            ObjectToFill.Dead_Mar_No = "" & reader("Dead_Mar_No")
            ' Dead_Mar_Etos is read as text, unlike the integer year fields above, so any value
            ' the query returns is kept as it stands without conversion.
            ObjectToFill.Dead_Mar_Etos = "" & reader("Dead_Mar_Etos")
            ObjectToFill.DFA_FName = "" & reader("DFA_FName")
            ObjectToFill.DFA_LName = "" & reader("DFA_LName")
            ObjectToFill.DMA_FName = "" & reader("DMA_FName")
            ObjectToFill.DMA_LNAme = "" & reader("DMA_LNAme")
            ObjectToFill.DSyz_FName = "" & reader("DSyz_FName")
            ObjectToFill.DSyz_LName = "" & reader("DSyz_LName")
            ObjectToFill.DSyz_Genos = "" & reader("DSyz_Genos")
            ObjectToFill.Death_Place = "" & reader("Death_Place")
            ObjectToFill.Death_PlaceSpec = "" & reader("Death_PlaceSpec")
            If DBNull.Value Is reader("Death_Date") Then
                ObjectToFill.Death_Date = Nothing
            Else
                ObjectToFill.Death_Date = Convert.ToDateTime(reader("Death_Date"))
            End If
            If DBNull.Value Is reader("Death_Time") Then
                ObjectToFill.Death_Time = Nothing
            Else
                ObjectToFill.Death_Time = Convert.ToDateTime(reader("Death_Time"))
            End If
            ObjectToFill.Death_Cause = "" & reader("Death_Cause")
            ObjectToFill.DD_Name = "" & reader("DD_Name")
            ObjectToFill.DD_Location = "" & reader("DD_Location")
            If DBNull.Value Is reader("DD_CertDate") Then
                ObjectToFill.DD_CertDate = Nothing
            Else
                ObjectToFill.DD_CertDate = Convert.ToDateTime(reader("DD_CertDate"))
            End If
            ObjectToFill.Death_Comments = "" & reader("Death_Comments")

            If DBNull.Value Is reader("Stat_Death_DDID") Then
                ObjectToFill.Stat_Death_DDID = Nothing
            Else
                ObjectToFill.Stat_Death_DDID = Convert.ToInt32(reader("Stat_Death_DDID"))
            End If
            If DBNull.Value Is reader("Stat_Death_OTAID") Then
                ObjectToFill.Stat_Death_OTAID = Nothing
            Else
                ObjectToFill.Stat_Death_OTAID = Convert.ToInt32(reader("Stat_Death_OTAID"))
            End If
            ' Stat_Death_Place is converted to an Integer, unlike the text Death_Place read
            ' earlier, so the query must return a number or NULL in this column.
            If DBNull.Value Is reader("Stat_Death_Place") Then
                ObjectToFill.Stat_Death_Place = Nothing
            Else
                ObjectToFill.Stat_Death_Place = Convert.ToInt32(reader("Stat_Death_Place"))
            End If
            If DBNull.Value Is reader("Stat_Syz_Age") Then
                ObjectToFill.Stat_Syz_Age = Nothing
            Else
                ObjectToFill.Stat_Syz_Age = Convert.ToInt32(reader("Stat_Syz_Age"))
            End If
            ' The Stat_ descriptions are read as text with no check against the numeric Stat_ IDs
            ' above; each pair is copied exactly as the query returns it.
            ObjectToFill.Stat_Death_DDDescr = "" & reader("Stat_Death_DDDescr")
            ObjectToFill.Stat_Death_OtaDescr = "" & reader("Stat_Death_OtaDescr")
            ObjectToFill.DilD_Grafeio = "" & reader("DilD_Grafeio")
            ObjectToFill.DilD_Grafeio_Phone = "" & reader("DilD_Grafeio_Phone")
            If DBNull.Value Is reader("Stat_Death_Certification") Then
                ObjectToFill.Stat_Death_Certification = Nothing
            Else
                ObjectToFill.Stat_Death_Certification = Convert.ToInt32(reader("Stat_Death_Certification"))
            End If
            ObjectToFill.LixiarxosName = "" & reader("LixiarxosName")
            ObjectToFill.DilD_EpagDescr = "" & reader("DilD_EpagDescr")
            ObjectToFill.Dead_EpagDescr = "" & reader("Dead_EpagDescr")
            ' These two column names come from Tables_Var rather than literals, so the select
            ' statement must alias the columns with exactly the strings Tables_Var holds. If
            ' either side changes alone, the reader throws IndexOutOfRangeException for a missing
            ' column.
            ObjectToFill.Dead_ThriskDescr = "" & reader(Tables_Var.ThriskDescr)
            ObjectToFill.Dead_YpikDescr = "" & reader(Tables_Var.YpikDescr)
            ObjectToFill.Dead_Dim_OtaDescr = "" & reader("Dead_Dim_OtaDescr")
            ObjectToFill.Dead_Dim_DDDescr = "" & reader("Dead_Dim_DDDescr")
            ObjectToFill.Dead_Mar_OtaDescr = "" & reader("Dead_Mar_OtaDescr")
            ObjectToFill.Dead_Mar_DDDescr = "" & reader("Dead_Mar_DDDescr")
            ' Each KALID value is read as a nullable integer and is followed by its _Descr text
            ' column. NULL in the ID leaves Nothing in the property, while the description still
            ' becomes "".
            If DBNull.Value Is reader("Dead_Dim_OtaKALID") Then
                ObjectToFill.Dead_Dim_OtaKALID = Nothing
            Else
                ObjectToFill.Dead_Dim_OtaKALID = Convert.ToInt32(reader("Dead_Dim_OtaKALID"))
            End If
            ObjectToFill.Dead_Dim_OtaKALID_Descr = "" & reader("Dead_Dim_OtaKALID_Descr")
            If DBNull.Value Is reader("Dead_Mar_OtaKALID") Then
                ObjectToFill.Dead_Mar_OtaKALID = Nothing
            Else
                ObjectToFill.Dead_Mar_OtaKALID = Convert.ToInt32(reader("Dead_Mar_OtaKALID"))
            End If
            ObjectToFill.Dead_Mar_OtaKALID_Descr = "" & reader("Dead_Mar_OtaKALID_Descr")
            If DBNull.Value Is reader("Stat_Death_OtaKALID") Then
                ObjectToFill.Stat_Death_OtaKALID = Nothing
            Else
                ObjectToFill.Stat_Death_OtaKALID = Convert.ToInt32(reader("Stat_Death_OtaKALID"))
            End If
            ObjectToFill.Stat_Death_OtaKALID_Descr = "" & reader("Stat_Death_OtaKALID_Descr")

            ' The object is added only after every column has been mapped, so a conversion error
            ' on any field keeps that row, and the whole result, from being returned.
            ObjectCollectionToFill.Add(ObjectToFill)
        End While
        ' Closing and disposing here repeats what the End Using blocks do. Dispose and Close can
        ' be called more than once on these SqlClient types without error.
        reader.Close()
        command.Dispose()
        connection.Close()
        connection.Dispose()
        ' The collection lives in memory and stays usable after the connection closes. Returning
        ' from inside the Using blocks still runs each disposal on the way out.
        Return ObjectCollectionToFill
        End Using
        End Using
        End Using
    End Function
End Class
