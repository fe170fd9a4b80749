' Builds Gardetro_SS objects from the rows of one SELECT against SQL Server and returns them in a
' Gardetro_SSCollection. The query text is the shared Gardetro_SS.SelectStatement, with an
' optional TOP clause placed in front of it. It runs over a connection from
' Globals.GetNewConnection, which this method alone closes and disposes. Each row is copied field
' by field: nullable integer and date columns map DBNull to an empty Nullable, and text columns
' are concatenated onto an empty string so they are never Nothing. Reader, command and connection
' are released in a Finally block, so an error reaches the caller only after cleanup and no
' partial collection is returned.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class ObjectDbLoader

    ''' <summary>
    ''' Loads Gardetro_SS rows into a new collection, one object per row, in the order the reader
    ''' returns them. iCount limits the row count through TOP, or -1 means no limit. An empty
    ''' result gives an empty collection, never Nothing.
    ''' </summary>
    Public Shared Function LoadAllGardetro_SSFromDb(ByVal iCount As Integer) As Gardetro_SSCollection
        Dim cmd As SqlCommand
        ' The connection must already be open when it comes back, because nothing here calls Open
        ' and ExecuteReader requires an open connection. It is created outside the Try, so if
        ' GetNewConnection throws there is nothing to clean up.
        Dim conn As SqlConnection = Globals.GetNewConnection()
        ' Left as Nothing by default, which the Finally block relies on when ExecuteReader fails
        ' before assigning it.
        Dim oReader As SqlDataReader
        Dim oGardetro_SS As Gardetro_SS
        Dim oGardetro_SSCol As Gardetro_SSCollection
        ' Stays empty when iCount is -1, so the query then has no TOP clause.
        Dim strSelectTop As String = ""
        ' Only -1 means no limit; every other value, 0 included, goes into the SQL as written.
        ' With 0 the query returns no rows and the result is an empty collection.
        If iCount <> -1 Then
            ' For iCount = 10 this gives " TOP 10 ", and the command text becomes "SELECT  TOP 10
            ' " followed by SelectStatement; the extra spaces do not matter to SQL. iCount is an
            ' Integer, so only digits and a minus sign can reach the query text from here.
            strSelectTop = " TOP " & iCount & " "
        End If

        ' SelectStatement must begin with the column list and not with SELECT, because both the
        ' keyword and TOP are added here. It must also return every column named below, since
        ' reading a missing name from the reader throws IndexOutOfRangeException.
        cmd = New SqlCommand("SELECT " & strSelectTop & " " & Gardetro_SS.SelectStatement, conn)

        ' There is no Catch, so any SQL or conversion error reaches the caller once the Finally
        ' block has released the reader, command and connection.
        Try
        ' ExecuteReader runs with the default CommandBehavior, so the connection stays open until
        ' the Finally block closes it.
        oReader = cmd.ExecuteReader()

        ' Created only after the query has succeeded, so a collection exists only on the path that
        ' reaches the Return.
        oGardetro_SSCol = New Gardetro_SSCollection()
        ' Columns are looked up by name and not by position, so their order in SelectStatement
        ' does not matter. The reader is not in sequential mode, so each nullable column can be
        ' read twice: once for the DBNull test and once for the conversion.
        While oReader.Read()
            oGardetro_SS = New Gardetro_SS()
            ' SSID has no DBNull check, so this column must never be NULL. Convert.ToInt32 throws
            ' InvalidCastException on DBNull, and that ends the whole load.
            oGardetro_SS.SSID = Convert.ToInt32(oReader("SSID"))
            ' DBNull.Value is a single shared instance, so a reference test with Is detects a NULL
            ' column. A NULL becomes an empty Nullable (HasValue False) and not 0, which keeps "no
            ' value" apart from a real zero.
            If CType(System.DBNull.Value, System.Object) Is oReader("ID_Etos") Then
                oGardetro_SS.ID_Etos = CType(Nothing, Nullable(Of Integer))
            Else
                ' Convert.ToInt32 converts whatever numeric type the column returns; a value
                ' outside the Integer range throws OverflowException.
                oGardetro_SS.ID_Etos = CType(Convert.ToInt32((oReader("ID_Etos"))), [Nullable](Of Integer))
            End If
            ' Concatenating onto "" turns DBNull into an empty string and any other value into its
            ' text. For example, NULL gives "" and 'abc' gives "abc". String properties are
            ' therefore never Nothing, but a NULL and an empty string read back the same.
            oGardetro_SS.ID_Tomos = "" & oReader("ID_Tomos")
            If CType(System.DBNull.Value, System.Object) Is oReader("ID_ArTomos") Then
                oGardetro_SS.ID_ArTomos = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.ID_ArTomos = CType(Convert.ToInt32((oReader("ID_ArTomos"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("ID_OTADD_ID") Then
                oGardetro_SS.ID_OTADD_ID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.ID_OTADD_ID = CType(Convert.ToInt32((oReader("ID_OTADD_ID"))), [Nullable](Of Integer))
            End If
            ' The code ID and its description come from separate columns and are not checked
            ' against each other here, so one can be empty while the other is set.
            oGardetro_SS.ID_OTADD_Descr = "" & oReader("ID_OTADD_Descr")
            oGardetro_SS.LixiarxeioAddress = "" & oReader("LixiarxeioAddress")
            If CType(System.DBNull.Value, System.Object) Is oReader("LixiarxosID") Then
                oGardetro_SS.LixiarxosID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.LixiarxosID = CType(Convert.ToInt32((oReader("LixiarxosID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("DilSS_Date") Then
                ' Date columns use the same DBNull pattern with Nullable(Of Date), so a NULL
                ' leaves HasValue False and not DateTime.MinValue.
                oGardetro_SS.DilSS_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.DilSS_Date = CType(Convert.ToDateTime((oReader("DilSS_Date"))), [Nullable](Of Date))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("DilSS_Time") Then
                oGardetro_SS.DilSS_Time = CType(Nothing, Nullable(Of Date))
            Else
                ' DilSS_Time is kept as a full Date through Convert.ToDateTime, so the column must
                ' return a value that converts to DateTime, and any date part comes along with the
                ' time.
                oGardetro_SS.DilSS_Time = CType(Convert.ToDateTime((oReader("DilSS_Time"))), [Nullable](Of Date))
            End If
            oGardetro_SS.SS_Location = "" & oReader("SS_Location")
            oGardetro_SS.SS_SPraxi = "" & oReader("SS_SPraxi")
            oGardetro_SS.SST_Edra = "" & oReader("SST_Edra")
            oGardetro_SS.SST_FName = "" & oReader("SST_FName")
            oGardetro_SS.SST_LName = "" & oReader("SST_LName")
            oGardetro_SS.SS_ChildLName = "" & oReader("SS_ChildLName")
            If CType(System.DBNull.Value, System.Object) Is oReader("SS_Date") Then
                oGardetro_SS.SS_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.SS_Date = CType(Convert.ToDateTime((oReader("SS_Date"))), [Nullable](Of Date))
            End If
            oGardetro_SS.M_FName = "" & oReader("M_FName")
            oGardetro_SS.M_LName = "" & oReader("M_LName")
            oGardetro_SS.MF_Name = "" & oReader("MF_Name")
            oGardetro_SS.MM_Name = "" & oReader("MM_Name")
            If CType(System.DBNull.Value, System.Object) Is oReader("M_EpagID") Then
                oGardetro_SS.M_EpagID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.M_EpagID = CType(Convert.ToInt32((oReader("M_EpagID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("M_ThriskID") Then
                oGardetro_SS.M_ThriskID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.M_ThriskID = CType(Convert.ToInt32((oReader("M_ThriskID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("M_YpikID") Then
                oGardetro_SS.M_YpikID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.M_YpikID = CType(Convert.ToInt32((oReader("M_YpikID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.M_AddrRoad = "" & oReader("M_AddrRoad")
            oGardetro_SS.M_AddrNo = "" & oReader("M_AddrNo")
            oGardetro_SS.M_AddrCity = "" & oReader("M_AddrCity")
            oGardetro_SS.M_AddrNomos = "" & oReader("M_AddrNomos")
            oGardetro_SS.M_AddrCountry = "" & oReader("M_AddrCountry")
            ' Birth and ID-card dates follow the same pattern. Code that uses them must test
            ' HasValue before reading Value, or an empty value throws InvalidOperationException.
            If CType(System.DBNull.Value, System.Object) Is oReader("M_BirthDate") Then
                oGardetro_SS.M_BirthDate = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.M_BirthDate = CType(Convert.ToDateTime((oReader("M_BirthDate"))), [Nullable](Of Date))
            End If
            oGardetro_SS.M_BirthPlace = "" & oReader("M_BirthPlace")
            If CType(System.DBNull.Value, System.Object) Is oReader("M_Dim_OtaID") Then
                oGardetro_SS.M_Dim_OtaID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.M_Dim_OtaID = CType(Convert.ToInt32((oReader("M_Dim_OtaID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("M_Dim_DDID") Then
                oGardetro_SS.M_Dim_DDID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.M_Dim_DDID = CType(Convert.ToInt32((oReader("M_Dim_DDID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.M_Dim_AA = "" & oReader("M_Dim_AA")
            oGardetro_SS.M_ADT = "" & oReader("M_ADT")
            oGardetro_SS.M_ADT_Ekdosi = "" & oReader("M_ADT_Ekdosi")
            If CType(System.DBNull.Value, System.Object) Is oReader("M_ADT_Date") Then
                oGardetro_SS.M_ADT_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.M_ADT_Date = CType(Convert.ToDateTime((oReader("M_ADT_Date"))), [Nullable](Of Date))
            End If
            oGardetro_SS.F_FName = "" & oReader("F_FName")
            oGardetro_SS.F_LName = "" & oReader("F_LName")
            oGardetro_SS.FF_Name = "" & oReader("FF_Name")
            oGardetro_SS.FM_Name = "" & oReader("FM_Name")
            If CType(System.DBNull.Value, System.Object) Is oReader("F_EpagID") Then
                oGardetro_SS.F_EpagID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.F_EpagID = CType(Convert.ToInt32((oReader("F_EpagID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("F_ThriskID") Then
                oGardetro_SS.F_ThriskID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.F_ThriskID = CType(Convert.ToInt32((oReader("F_ThriskID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("F_YpikID") Then
                oGardetro_SS.F_YpikID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.F_YpikID = CType(Convert.ToInt32((oReader("F_YpikID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.F_AddrRoad = "" & oReader("F_AddrRoad")
            oGardetro_SS.F_AddrNo = "" & oReader("F_AddrNo")
            oGardetro_SS.F_AddrCity = "" & oReader("F_AddrCity")
            oGardetro_SS.F_AddrNomos = "" & oReader("F_AddrNomos")
            oGardetro_SS.F_AddrCountry = "" & oReader("F_AddrCountry")
            If CType(System.DBNull.Value, System.Object) Is oReader("F_BirthDate") Then
                oGardetro_SS.F_BirthDate = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.F_BirthDate = CType(Convert.ToDateTime((oReader("F_BirthDate"))), [Nullable](Of Date))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("F_Dim_OtaID") Then
                oGardetro_SS.F_Dim_OtaID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.F_Dim_OtaID = CType(Convert.ToInt32((oReader("F_Dim_OtaID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.F_BirthPlace = "" & oReader("F_BirthPlace")
            If CType(System.DBNull.Value, System.Object) Is oReader("F_Dim_DDID") Then
                oGardetro_SS.F_Dim_DDID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.F_Dim_DDID = CType(Convert.ToInt32((oReader("F_Dim_DDID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.F_Dim_AA = "" & oReader("F_Dim_AA")
            oGardetro_SS.F_ADT = "" & oReader("F_ADT")
            oGardetro_SS.F_ADT_Ekdosi = "" & oReader("F_ADT_Ekdosi")
            If CType(System.DBNull.Value, System.Object) Is oReader("F_ADT_Date") Then
                oGardetro_SS.F_ADT_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.F_ADT_Date = CType(Convert.ToDateTime((oReader("F_ADT_Date"))), [Nullable](Of Date))
            End If
            oGardetro_SS.Dil_LName = "" & oReader("Dil_LName")
            ' The column is spelled Dil_FNAme here. It still resolves, because the reader's name
            ' lookup tries an exact match first and then a case-insensitive one.
            oGardetro_SS.Dil_FName = "" & oReader("Dil_FNAme")
            oGardetro_SS.Dil_Sex = "" & oReader("Dil_Sex")
            If CType(System.DBNull.Value, System.Object) Is oReader("Dil_EpagID") Then
                oGardetro_SS.Dil_EpagID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.Dil_EpagID = CType(Convert.ToInt32((oReader("Dil_EpagID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("Dil_ThriskID") Then
                oGardetro_SS.Dil_ThriskID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.Dil_ThriskID = CType(Convert.ToInt32((oReader("Dil_ThriskID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("Dil_YpikID") Then
                oGardetro_SS.Dil_YpikID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.Dil_YpikID = CType(Convert.ToInt32((oReader("Dil_YpikID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.Dil_ADT = "" & oReader("Dil_ADT")
            oGardetro_SS.Dil_ADT_Ekdosi = "" & oReader("Dil_ADT_Ekdosi")
            If CType(System.DBNull.Value, System.Object) Is oReader("Dil_ADT_Date") Then
                oGardetro_SS.Dil_ADT_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.Dil_ADT_Date = CType(Convert.ToDateTime((oReader("Dil_ADT_Date"))), [Nullable](Of Date))
            End If
            oGardetro_SS.Dil_AddrRoad = "" & oReader("Dil_AddrRoad")
            oGardetro_SS.Dil_AddrNo = "" & oReader("Dil_AddrNo")
            oGardetro_SS.Dil_AddrCity = "" & oReader("Dil_AddrCity")
            oGardetro_SS.Dil_AddrNomos = "" & oReader("Dil_AddrNomos")
            oGardetro_SS.Dil_AddrCountry = "" & oReader("Dil_AddrCountry")
            oGardetro_SS.DivD_FullName = "" & oReader("DivD_FullName")
            If CType(System.DBNull.Value, System.Object) Is oReader("DivD_EpagID") Then
                oGardetro_SS.DivD_EpagID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.DivD_EpagID = CType(Convert.ToInt32((oReader("DivD_EpagID"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("DivD_ThriskID") Then
                oGardetro_SS.DivD_ThriskID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.DivD_ThriskID = CType(Convert.ToInt32((oReader("DivD_ThriskID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.DivD_Address = "" & oReader("DivD_Address")
            oGardetro_SS.DivD_ADT = "" & oReader("DivD_ADT")
            oGardetro_SS.DivD_ADT_Ekdosi = "" & oReader("DivD_ADT_Ekdosi")
            If CType(System.DBNull.Value, System.Object) Is oReader("DivD_ADT_Date") Then
                oGardetro_SS.DivD_ADT_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.DivD_ADT_Date = CType(Convert.ToDateTime((oReader("DivD_ADT_Date"))), [Nullable](Of Date))
            End If
            oGardetro_SS.Div_Praxi = "" & oReader("Div_Praxi")
            oGardetro_SS.Div_Lixiarxeio = "" & oReader("Div_Lixiarxeio")
            oGardetro_SS.SS_Comment = "" & oReader("SS_Comment")
            If CType(System.DBNull.Value, System.Object) Is oReader("Div_Date") Then
                oGardetro_SS.Div_Date = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.Div_Date = CType(Convert.ToDateTime((oReader("Div_Date"))), [Nullable](Of Date))
            End If
            ' Div_Typos is held as a nullable integer, so code that reads it must handle Nothing
            ' as well as its numeric values.
            If CType(System.DBNull.Value, System.Object) Is oReader("Div_Typos") Then
                oGardetro_SS.Div_Typos = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.Div_Typos = CType(Convert.ToInt32((oReader("Div_Typos"))), [Nullable](Of Integer))
            End If
            If CType(System.DBNull.Value, System.Object) Is oReader("Div_DilDate") Then
                oGardetro_SS.Div_DilDate = CType(Nothing, Nullable(Of Date))
            Else
                oGardetro_SS.Div_DilDate = CType(Convert.ToDateTime((oReader("Div_DilDate"))), [Nullable](Of Date))
            End If
            ' From here on, the text columns hold descriptions that pair with numeric IDs read
            ' above. A NULL description arrives as "" even when its ID has a value.
            oGardetro_SS.LixiarxosName = "" & oReader("LixiarxosName")
            oGardetro_SS.M_EpagDescr = "" & oReader("M_EpagDescr")
            oGardetro_SS.M_ThriskDescr = "" & oReader("M_ThriskDescr")
            oGardetro_SS.M_YpikDescr = "" & oReader("M_YpikDescr")
            oGardetro_SS.M_Dim_OtaDescr = "" & oReader("M_Dim_OtaDescr")
            oGardetro_SS.M_Dim_DDDescr = "" & oReader("M_Dim_DDDescr")
            oGardetro_SS.F_EpagDescr = "" & oReader("F_EpagDescr")
            oGardetro_SS.F_ThriskDescr = "" & oReader("F_ThriskDescr")
            oGardetro_SS.F_YpikDescr = "" & oReader("F_YpikDescr")
            oGardetro_SS.F_Dim_OtaDescr = "" & oReader("F_Dim_OtaDescr")
            oGardetro_SS.F_Dim_DDDescr = "" & oReader("F_Dim_DDDescr")
            oGardetro_SS.Dil_EpagDescr = "" & oReader("Dil_EpagDescr")
            oGardetro_SS.Dil_ThriskDescr = "" & oReader("Dil_ThriskDescr")
            oGardetro_SS.Dil_YpikDescr = "" & oReader("Dil_YpikDescr")
            oGardetro_SS.DivD_EpagDescr = "" & oReader("DivD_EpagDescr")
            oGardetro_SS.DivD_ThriskDescr = "" & oReader("DivD_ThriskDescr")
            ' The KALID pairs follow the same split: a nullable integer ID, then its description
            ' as a never-Nothing string.
            If CType(System.DBNull.Value, System.Object) Is oReader("M_Dim_OtaKALID") Then
                oGardetro_SS.M_Dim_OtaKALID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.M_Dim_OtaKALID = CType(Convert.ToInt32((oReader("M_Dim_OtaKALID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.M_Dim_OtaKALID_Descr = "" & oReader("M_Dim_OtaKALID_Descr")
            If CType(System.DBNull.Value, System.Object) Is oReader("F_Dim_OtaKALID") Then
                oGardetro_SS.F_Dim_OtaKALID = CType(Nothing, Nullable(Of Integer))
            Else
                oGardetro_SS.F_Dim_OtaKALID = CType(Convert.ToInt32((oReader("F_Dim_OtaKALID"))), [Nullable](Of Integer))
            End If
            oGardetro_SS.F_Dim_OtaKALID_Descr = "" & oReader("F_Dim_OtaKALID_Descr")

            ' Each row gets its own new object before it is added, so entries in the collection
            ' never share state.
            oGardetro_SSCol.Add(oGardetro_SS)
        End While

        Finally
        ' Closing the reader first frees the connection it holds. The Nothing check covers an
        ' ExecuteReader failure, where oReader was never assigned.
        If oReader IsNot Nothing Then oReader.Close()
        cmd.Dispose()
        ' Close and then Dispose both release the connection, and calling Dispose after Close is
        ' harmless.
        conn.Close()
        conn.Dispose()
        End Try

        ' Reached only when the loop finished without an exception, so the collection holds every
        ' row the query returned.
        Return oGardetro_SSCol
    End Function

End Class
