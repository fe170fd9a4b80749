Imports System.Data.SqlClient

Public Class ExportTests

    ''' <summary>
    ''' This is the path of the Jet file that the constructor builds. The last test deletes this
    ''' file to make the exports fail.
    ''' </summary>
    Private ReadOnly jet As String

    ' A fresh database, the statistics service's Jet file (prefecture 19 has batch 42), the office's
    ' statistics settings and name, and one nationality and one religion code.
    Public Sub New()
        ' Each test gets a fresh database. The Jet path is whatever TestDb.Fresh returns with
        ' ".mdb" appended, and it is stored below as the Statistics_DB_Path setting that the
        ' exports read.
        jet = TestDb.Fresh() & ".mdb"
        Using cn As New SqlConnection("Database=" & jet)
            cn.Open()
            ' The '18' row with batch 7 sits beside the '19' row. The BATCH_NO_NR assertion of 42
            ' therefore shows that the export picks the '19' row, which pairs with OTA ID 1905,
            ' and not just any row.
            Call New SqlCommand("CREATE TABLE prefecture_batch (prefecture_code_tx text, batch_no_nr int); INSERT INTO prefecture_batch VALUES ('18', 7), ('19', 42)", cn).ExecuteNonQuery()
        End Using
        Globals.SetDefaultValue(Globals.App_ID, "Statistics_DB_Path", jet)
        Globals.SetDefaultValue(Globals.App_ID, "Statistics_OTA_ID", "1905")
        ' The genitive name and the Nomarxia form the place text. The births export joins them
        ' with ", " and the marriages export joins them with a single space.
        DataProviderSql.UpdateSqlOta_Params(New Ota_Params With {.Ota_Name_Gen = "Αθηναίων", .Ota_Nomarxia = "Αττικής"})
        ' In these code tables, ID 5 maps to nationality '049' and ID 7 maps to religion '11'. The
        ' records below set their Ypik and Thrisk IDs to 5 or 7 to pick up these codes.
        Globals.SetDataSet("INSERT INTO Statistics_Yphkoothta VALUES (5, '049'); INSERT INTO Statistics_Thriskeyma VALUES (7, '11')")
    End Sub

    ''' <summary>
    ''' Builds a birth of 2024-03-01 in which only the declaration date DilG_Date varies, and the
    ''' export filters on that date. Times ride on a 1900-01-01 date, so only their time of day is
    ''' used: 08:15 here.
    ''' </summary>
    Private Shared Function Birth(dil As DateTime) As Gardetro_Gen
        Return New Gardetro_Gen With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 1, .DilG_Date = dil, .Child_Sex = "Κ",
            .Birth_Date = New DateTime(2024, 3, 1), .Birth_Time = New DateTime(1900, 1, 1, 8, 15, 0), .MA_BirthDate = New DateTime(1994, 2, 20),
            .FA_BirthYear = 1990, .FA_YpikID = 5, .MA_ThriskID = 7, .MA_AddrCity = "Πάτρα", .MA_AddrCountry = "Ελλάδα"}
    End Function

    <Fact>
    Public Sub BirthsExportGivesTheBirthsDeclaredInTheRange()
        ' Two declarations fall inside March and the 2024-04-01 one falls outside, which gives two
        ' rows.
        DataProviderSql.AddSqlGardetro_Gen(Birth(New DateTime(2024, 3, 6)))
        DataProviderSql.AddSqlGardetro_Gen(Birth(New DateTime(2024, 3, 9)))
        DataProviderSql.AddSqlGardetro_Gen(Birth(New DateTime(2024, 4, 1)))
        Dim t As DataTable = Globals.Export_Gen_Stats("2024-03-01", "2024-03-31").Tables(0)
        Assert.Equal(2, t.Rows.Count)
        Dim r As DataRow = t.Rows(0)
        ' SUIN_ID holds the declaration date as yyyy-MM-dd. ENTRY_DATE_DT holds the same date with
        ' a T00:00:00 time.
        Assert.Equal("2024-03-06", CStr(r("SUIN_ID")))
        Assert.Equal("2024-03-06T00:00:00", CStr(r("ENTRY_DATE_DT")))
        Assert.Equal("Αθηναίων, Αττικής", CStr(r("BIRTH_PLACE_TX")))
        ' This is the OTA ID setting 1905 followed by "01".
        Assert.Equal("190501", CStr(r("BIRTH_PLACE_CL")))
        Assert.Equal(42, CInt(r("BATCH_NO_NR")))
        ' The city and the country are joined by ", " around an empty middle part, because Birth
        ' sets no value between them.
        Assert.Equal("Πάτρα, , Ελλάδα", CStr(r("MOTHER_PLACE_TX")))
        ' Only FA_BirthYear is set, so the father's birth date column holds just "1990". The
        ' mother has a full MA_BirthDate, so she gets yyyy-MM-dd.
        Assert.Equal("1990", CStr(r("FATHER_BIRTHDATE_DT")))
        Assert.Equal("1994-02-20", CStr(r("MOTHER_BIRTHDATE_DT")))
        ' The mother was born 1994-02-20 and the child 2024-03-01, so her birthday has passed and
        ' she is 30.
        Assert.Equal("30", CStr(r("MOTHER_AGE_NR")))
        Assert.Equal("049", CStr(r("FATHER_NATIONALITY_CL")))
        Assert.Equal("11", CStr(r("MOTHER_RELIGION_CL")))
        ' Child_Sex "Κ" is exported as "2".
        Assert.Equal("2", CStr(r("SEX_CL")))
    End Sub

    <Fact>
    Public Sub MarriagesExportGivesAgesFromBirthYearOrBirthDate()
        DataProviderSql.AddSqlGardetro_Wed(New Gardetro_Wed With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 3, .DilW_Date = New DateTime(2024, 6, 3),
            .W_Type = "Π", .W_Date = New DateTime(2024, 6, 1), .M_BirthYear = 1985, .F_BirthDate = New DateTime(1990, 9, 15), .M_YpikID = 5, .F_ThriskID = 7})
        DataProviderSql.AddSqlGardetro_Wed(New Gardetro_Wed With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 4, .DilW_Date = New DateTime(2024, 6, 4),
            .W_Type = "Θ", .W_Date = New DateTime(2024, 6, 2), .M_BirthDate = New DateTime(1980, 1, 5), .F_BirthYear = 1999})
        ' The range June 1 to 30 covers both declarations, 06-03 and 06-04.
        Dim t As DataTable = Globals.Export_Wed_Stats("2024-06-01", "2024-06-30").Tables(0)
        Dim r As DataRow = t.Rows(0)
        Assert.Equal("2024-06-03", CStr(r("SUIN_ID")))
        Assert.Equal("2024-06-01T00:00:00", CStr(r("MARRIAGE_DATE_DT")))
        ' W_Type "Π" is exported as "2", and the second marriage's "Θ" is exported as "1".
        Assert.Equal("2", CStr(r("MARRIAGE_TYPE_CL")))
        ' Unlike BIRTH_PLACE_TX, the two place parts are joined by a single space.
        Assert.Equal("Αθηναίων Αττικής", CStr(r("MARRIAGE_PLACE_TX")))
        Assert.Equal("190501", CStr(r("MARRIAGE_PLACE_CL")))
        ' The groom has only a birth year: 2024 − 1985 = 39.
        Assert.Equal("39", CStr(r("GROOM_AGE_NR")))
        ' The bride has the full date 1990-09-15, which 2024-06-01 has not yet reached. She still
        ' gets 2024 − 1990 = 34, so these ages come from the years alone.
        Assert.Equal("34", CStr(r("BRIDE_AGE_NR")))
        Assert.Equal("049", CStr(r("GROOM_NATIONALITY_CL")))
        Assert.Equal("11", CStr(r("BRIDE_RELIGION_CL")))
        r = t.Rows(1)
        Assert.Equal("1", CStr(r("MARRIAGE_TYPE_CL")))
        ' The second marriage swaps the cases: the groom's full date 1980-01-05 gives 44, and the
        ' bride's year 1999 gives 25.
        Assert.Equal("44", CStr(r("GROOM_AGE_NR")))
        Assert.Equal("25", CStr(r("BRIDE_AGE_NR")))
    End Sub

    <Fact>
    Public Sub PartnershipsExportGivesTheCovenantersAges()
        DataProviderSql.AddSqlGardetro_SS(New Gardetro_SS With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 2, .DilSS_Date = New DateTime(2024, 5, 10),
            .SS_Date = New DateTime(2024, 5, 9), .M_BirthDate = New DateTime(1980, 1, 1), .F_YpikID = 5})
        ' An empty end of range leaves the period open after 2024-05-01.
        Dim r As DataRow = Globals.Export_SS_Stats("2024-05-01", "").Tables(0).Rows(0)
        Assert.Equal("2024-05-10", CStr(r("SUIN_ID")))
        Assert.Equal("2024-05-09T00:00:00", CStr(r("PACT_OF_LIVING_TOGETHER_DATE_DT")))
        Assert.Equal("190501", CStr(r("PACT_OF_LIVING_TOGETHER_PLACE_CL")))
        ' The M_ fields feed the first covenanter: 1980-01-01 to the pact date 2024-05-09 gives
        ' 44.
        Assert.Equal("44", CStr(r("AGE_FIRST_COVENANTER")))
        ' No F_ birth date or year is set, so the second covenanter's age is an empty string. Its
        ' nationality still comes from F_YpikID 5.
        Assert.Equal("", CStr(r("AGE_SECOND_COVENANTER")))
        Assert.Equal("049", CStr(r("SECOND_COVENANTER_NATIONALITY_CL")))
    End Sub

    <Fact>
    Public Sub DeathsExportGivesTheAgePlaceAndCodes()
        ' The Nomos, Ota and DD rows are chained through the IDs each Add returns. The death
        ' record points at the last two through Stat_Death_OTAID and Stat_Death_DDID.
        Dim nomos As Long = DataProviderSql.AddSqlNomos(New Nomos With {.NomosDescr = "Αχαΐας"})
        Dim ota As Long = DataProviderSql.AddSqlOta(New Ota With {.OtaDescr = "Πατρέων", .NomosID = nomos})
        Dim dd As Long = DataProviderSql.AddSqlDD(New DD With {.OtaID = ota, .DDDescr = "Πάτρας"})
        DataProviderSql.AddSqlGardetro_Death(New Gardetro_Death With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 4, .DilD_Date = New DateTime(2024, 2, 2),
            .Dead_Sex = "Α", .Dead_MarStatus = "Έγγαμος", .Dead_BirthYear = 1950, .Death_Date = New DateTime(2024, 2, 1),
            .Dead_YpikID = 5, .Dead_ThriskID = 7, .Stat_Death_OTAID = ota, .Stat_Death_DDID = dd})
        ' An empty start leaves the range open before 2024-02-29.
        Dim r As DataRow = Globals.Export_Death_Stats("", "2024-02-29").Tables(0).Rows(0)
        Assert.Equal("2024-02-02", CStr(r("SUIN_ID")))
        ' The death year 2024 minus Dead_BirthYear 1950 gives 74.
        Assert.Equal("74", CStr(r("AGE")))
        Assert.Equal("1950", CStr(r("DECED_BIRTHDATE_DT")))
        ' Dead_MarStatus "Έγγαμος" and Dead_Sex "Α" are both exported as "1".
        Assert.Equal("1", CStr(r("DECED_FAM_STATUS_CL")))
        Assert.Equal("1", CStr(r("DECED_SEX_CL")))
        ' The three descriptions run from the DD row through the Ota row to the Nomos row, joined
        ' by " - ".
        Assert.Equal("Πάτρας - Πατρέων - Αχαΐας", CStr(r("DECED_PLACE_TX")))
        Assert.Equal("190501", CStr(r("ENTRY_PLACE_CL")))
        Assert.Equal("049", CStr(r("DECED_NATIONALITY_CL")))
        Assert.Equal("11", CStr(r("DECED_RELIGION_CL")))
    End Sub

    <Fact>
    Public Sub NewbornDeathsExportGivesTheBirthsWithADeathAfterTheBirth()
        Dim b As Gardetro_Gen = Birth(New DateTime(2024, 3, 6))
        ' The death at 2024-03-04 10:45 comes after the birth at 2024-03-01 08:15, an age of 3
        ' days, 2 hours and 30 minutes.
        b.Death_Date = New DateTime(2024, 3, 4) : b.Death_Time = New DateTime(1900, 1, 1, 10, 45, 0) : b.Child_DimMiteras = True
        DataProviderSql.AddSqlGardetro_Gen(b)
        b = Birth(New DateTime(2024, 3, 6))
        ' This death at 2024-03-01 07:00 comes before the 08:15 birth, so the export leaves it
        ' out. The third record has no death at all.
        b.Death_Date = New DateTime(2024, 3, 1) : b.Death_Time = New DateTime(1900, 1, 1, 7, 0, 0)
        DataProviderSql.AddSqlGardetro_Gen(b)
        DataProviderSql.AddSqlGardetro_Gen(Birth(New DateTime(2024, 3, 6)))
        Dim t As DataTable = Globals.Export_DeathGen_Stats("2024-03-01", "2024-03-31").Tables(0)
        Assert.Equal(1, t.Rows.Count)
        Dim r As DataRow = t.Rows(0)
        ' Here SUIN_ID is the death date, not the declaration date 2024-03-06 that the births
        ' export uses.
        Assert.Equal("2024-03-04", CStr(r("SUIN_ID")))
        Assert.Equal("2024-03-01T00:00:00", CStr(r("DECED_BIRTHDATE_DT")))
        Assert.Equal(3, CInt(r("AGE_DAYS_NR")))
        Assert.Equal(2, CInt(r("AGE_HOURS_NR")))
        Assert.Equal(30, CInt(r("AGE_MINUTES_NR")))
        Assert.Equal("Πάτρα, , Ελλάδα", CStr(r("DECED_PLACE_TX")))
        Assert.Equal("11", CStr(r("DECED_RELIGION_CL")))
    End Sub

    <Fact>
    Public Sub DeathsExportGivesAnInfantsAgeInDaysOrInMonths()
        ' Only the three dates are set on these records.
        DataProviderSql.AddSqlGardetro_Death(New Gardetro_Death With {.DilD_Date = New DateTime(2024, 1, 20), .Dead_BirthDate = New DateTime(2024, 1, 1), .Death_Date = New DateTime(2024, 1, 11)})
        DataProviderSql.AddSqlGardetro_Death(New Gardetro_Death With {.DilD_Date = New DateTime(2024, 1, 20), .Dead_BirthDate = New DateTime(2023, 12, 1), .Death_Date = New DateTime(2024, 1, 15)})
        Dim t As DataTable = Globals.Export_Death_Stats("2024-01-01", "2024-01-31").Tables(0)
        ' Born 2024-01-01 and died 2024-01-11: 0 months, 10 days, and AGE 0.
        Assert.Equal({"0", "10", "0"}, {CStr(t.Rows(0)("AGE_MONTHS_NR")), CStr(t.Rows(0)("AGE_DAYS_NR")), CStr(t.Rows(0)("AGE"))})
        ' Born 2023-12-01 and died 2024-01-15, which is 1 month and 14 days. AGE_MONTHS_NR is 1
        ' and AGE_DAYS_NR is 0. AGE is 2024 − 2023 = 1, taken from the years alone.
        Assert.Equal({"1", "0", "1"}, {CStr(t.Rows(1)("AGE_MONTHS_NR")), CStr(t.Rows(1)("AGE_DAYS_NR")), CStr(t.Rows(1)("AGE"))})
    End Sub

    <Fact>
    Public Sub ExportsGiveNothingWhenNoRecordFallsInTheRange()
        ' On a fresh database each export returns Nothing, not an empty DataSet or table.
        Assert.Null(Globals.Export_Gen_Stats("2024-01-01", "2024-12-31"))
        Assert.Null(Globals.Export_Wed_Stats("2024-01-01", "2024-12-31"))
        Assert.Null(Globals.Export_SS_Stats("2024-01-01", "2024-12-31"))
        Assert.Null(Globals.Export_Death_Stats("2024-01-01", "2024-12-31"))
        Assert.Null(Globals.Export_DeathGen_Stats("2024-01-01", "2024-12-31"))
    End Sub

    <Fact>
    Public Sub AnExportWithoutTheJetFileAsksToCheckTheSettingsOrThePath()
        ' With the file deleted, the export throws an ApplicationException even though the range
        ' is empty.
        IO.File.Delete(jet)
        Assert.Contains("ελέγξτε τις ρυθμίσεις", Assert.Throws(Of ApplicationException)(Function() Globals.Export_Gen_Stats("", "")).Message)
        ' The setting now names a file inside a folder named after the deleted file, and that
        ' folder does not exist. The death export is then expected to report "Αδύνατη εύρεση
        ' αρχείου".
        Globals.SetDefaultValue(Globals.App_ID, "Statistics_DB_Path", IO.Path.Combine(jet, "none.mdb"))
        Assert.Contains("Αδύνατη εύρεση αρχείου", Assert.Throws(Of ApplicationException)(Function() Globals.Export_Death_Stats("", "")).Message)
    End Sub

End Class
