''' <summary>
''' Exercises Gardetro_SS records end to end: existence and duplicate checks, insert, load, update,
''' deletion together with their GardetroMet links, limited listing, and the wildcard search run
''' through MarriageTests.Search. Each test starts on a fresh database, so the first inserted record
''' gets SSID 1. The SS helper fixes year 2024, tomos "1" and both partners' names, so tests vary
''' only the number, one surname and the date.
''' </summary>
Public Class PartnershipTests

    Public Sub New()
        TestDb.Fresh()
    End Sub

    ''' <summary>
    ''' SS_Date is typed Object so callers can pass Nothing and store a null date. SS_SPraxi is
    ''' built from the number, so number 1 gives "Π-1", which the duplicate checks compare.
    ''' </summary>
    Private Shared Function SS(ar As Integer, lName As String, ssDate As Object) As Gardetro_SS
        Dim s As New Gardetro_SS
        s.ID_Etos = 2024 : s.ID_Tomos = "1" : s.ID_ArTomos = ar
        s.M_FName = "Γιώργος" : s.M_LName = lName : s.F_FName = "Ελένη" : s.F_LName = "Δημητρίου"
        s.SS_Date = ssDate : s.SS_SPraxi = "Π-" & ar
        Return s
    End Function

    <Fact>
    Public Sub RegisterAPartnershipAfterTheChecks()
        Assert.False(Globals.CheckExistance_SS(2024, "1", 1, ""))
        ' The check compares both partners' names, the date as yyyy-MM-dd text, and the act text.
        Assert.False(Globals.Check_Duplicates_SS("Γιώργος", "Αλεξίου", "Ελένη", "Δημητρίου", "2024-03-10", "Π-1"))
        Assert.Equal(1L, DataProviderSql.AddSqlGardetro_SS(SS(1, "Αλεξίου", New DateTime(2024, 3, 10))))
        Assert.True(Globals.CheckExistance_SS(2024, "1", 1, ""))
        Assert.True(Globals.Check_Duplicates_SS("Γιώργος", "Αλεξίου", "Ελένη", "Δημητρίου", "2024-03-10", "Π-1"))
    End Sub

    <Fact>
    Public Sub DuplicateCheckSkipsTheDateOnNullAndTheActWhenEmpty()
        DataProviderSql.AddSqlGardetro_SS(SS(1, "Αλεξίου", New DateTime(2024, 3, 10)))
        ' The text "Null" leaves the date out of the comparison and an empty act leaves the act
        ' out. The next two calls are False because the act "Π-2", and then the date 2024-03-11,
        ' differ from the stored record.
        Assert.True(Globals.Check_Duplicates_SS("Γιώργος", "Αλεξίου", "Ελένη", "Δημητρίου", "Null", ""))
        Assert.False(Globals.Check_Duplicates_SS("Γιώργος", "Αλεξίου", "Ελένη", "Δημητρίου", "Null", "Π-2"))
        Assert.False(Globals.Check_Duplicates_SS("Γιώργος", "Αλεξίου", "Ελένη", "Δημητρίου", "2024-03-11", ""))
    End Sub

    <Fact>
    Public Sub ProposeVolumeAndNumber()
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_ss_etos", "2024")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_ss_tomos", "1")
        ' The stored maximum of 2 numbers per tomos is what later turns tomos "1" into "Full".
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_ss_max_ar_tomos", "2")
        DataProviderSql.AddSqlGardetro_SS(SS(1, "Αλεξίου", Nothing))
        Assert.Equal("1", Globals.GetMaxTomos_SS(2024))
        Assert.Equal(1, Globals.GetMaxArTomos_SS(2024, "1"))
        Assert.Equal(2, Globals.GetNextGardetroSSArTomos(2024, "1"))
        Assert.Equal("1", Globals.GetTomosForYear_SS(2024))
        ' With only number 1 used, tomos "1" still has room and 2 is proposed next.
        Assert.Equal(2, Globals.GetArTomosForYearAndTomos_SS(2024, "1"))
        DataProviderSql.AddSqlGardetro_SS(SS(2, "Μιχαήλ", Nothing))
        ' Number 2 reaches the maximum, so the year reports "Full" and the next number becomes 0;
        ' a year with no records gives empty text.
        Assert.Equal("Full", Globals.GetTomosForYear_SS(2024))
        Assert.Equal(0, Globals.GetArTomosForYearAndTomos_SS(2024, "1"))
        Assert.Equal("", Globals.GetMaxTomos_SS(2025))
    End Sub

    <Fact>
    Public Sub OpenAPartnership()
        Dim s As Gardetro_SS = SS(1, "Αλεξίου", New DateTime(2024, 3, 10))
        s.SST_LName = "Ιωάννου" : s.Div_Typos = 2 : s.Dil_FName = "Άννα"
        Dim id As Long = DataProviderSql.AddSqlGardetro_SS(s)
        Dim r As Gardetro_SS = ObjectDbLoader.LoadGardetro_SSFromDb(id)
        Assert.Equal(id, CLng(r.SSID))
        Assert.Equal(New DateTime(2024, 3, 10), CDate(r.SS_Date))
        Assert.Equal("Ιωάννου", CStr(r.SST_LName))
        Assert.Equal("Άννα", CStr(r.Dil_FName))
        Assert.Equal(2, CInt(r.Div_Typos))
        ' A field never set comes back as Nothing, not a default date.
        Assert.Null(r.Div_Date)
        ' A missing id gives an object whose SSID is Nothing.
        Assert.Null(ObjectDbLoader.LoadGardetro_SSFromDb(id + 1).SSID)
    End Sub

    <Fact>
    Public Sub EditAPartnership()
        Dim id As Long = DataProviderSql.AddSqlGardetro_SS(SS(1, "Αλεξίου", New DateTime(2024, 3, 10)))
        Dim other As Long = DataProviderSql.AddSqlGardetro_SS(SS(2, "Μιχαήλ", Nothing))
        Dim s As Gardetro_SS = ObjectDbLoader.LoadGardetro_SSFromDb(id)
        ' The edit check ignores the record being edited: record id may keep its own number 1, but
        ' record other asking for number 1 clashes with id.
        Assert.False(Globals.CheckExistance_EditSS(CInt(id), 2024, "1", 1, ""))
        Assert.True(Globals.CheckExistance_EditSS(CInt(other), 2024, "1", 1, ""))
        s.F_LName = "Σταύρου" : s.SS_Date = Nothing
        DataProviderSql.UpdateSqlGardetro_SS(s)
        Dim r As Gardetro_SS = ObjectDbLoader.LoadGardetro_SSFromDb(id)
        Assert.Equal("Σταύρου", CStr(r.F_LName))
        Assert.Null(r.SS_Date)
        Assert.Equal("Μιχαήλ", CStr(ObjectDbLoader.LoadGardetro_SSFromDb(other).M_LName))
    End Sub

    <Fact>
    Public Sub DeleteAPartnershipWithItsLinks()
        Dim id As Long = DataProviderSql.AddSqlGardetro_SS(SS(1, "Αλεξίου", Nothing))
        Dim keep As Long = DataProviderSql.AddSqlGardetro_SS(SS(2, "Μιχαήλ", Nothing))
        For Each sid As Long In {id, keep}
            Dim m As New GardetroMet
            m.SSID = sid : m.MetText = "Λύση"
            DataProviderSql.AddSqlGardetroMet(m)
        Next
        ' The links are deleted before the record. Only id's link goes; keep's link stays, as the
        ' two counts show.
        DataProviderSql.DeleteSqlSSAllMet(CStr(id))
        DataProviderSql.DeleteSqlGardetro_SS(id)
        Assert.Null(ObjectDbLoader.LoadGardetro_SSFromDb(id).SSID)
        Assert.Equal("0", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Gardetro_M2M_Met WHERE SSID=" & id))
        Assert.Equal("1", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Gardetro_M2M_Met WHERE SSID=" & keep))
    End Sub

    <Fact>
    Public Sub ListPartnerships()
        DataProviderSql.AddSqlGardetro_SS(SS(1, "Αλεξίου", Nothing))
        DataProviderSql.AddSqlGardetro_SS(SS(2, "Μιχαήλ", Nothing))
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_SSFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_SSFromDb(1).Count)
    End Sub

    <Fact>
    Public Sub SearchPartnerships()
        Dim s As Gardetro_SS = SS(1, "Αλεξίου", New DateTime(2024, 3, 10))
        s.SST_LName = "Ιωάννου"
        DataProviderSql.AddSqlGardetro_SS(s)
        DataProviderSql.AddSqlGardetro_SS(SS(2, "Αλεξανδρής", New DateTime(2024, 3, 12)))
        DataProviderSql.AddSqlGardetro_SS(SS(3, "Αλεξίου", New DateTime(2024, 5, 1)))
        ' Search takes the loader name, the row limit and then name/value pairs. Lowercase "αλεξ*"
        ' matches both Αλεξίου and Αλεξανδρής, and the March range drops the May record, so 2 of
        ' the 3 rows remain.
        Dim found As Gardetro_SSCollection = MarriageTests.Search("LoadAllGardetro_SSFromDb", -1,
            "pM_LName", "αλεξ*", "pSS_FromDate", "2024-03-01", "pSS_ToDate", "2024-03-31")
        Assert.Equal(2, found.Count)
        found = MarriageTests.Search("LoadAllGardetro_SSFromDb", -1, "pM_LName", "αλεξ*", "pSST_LName", "ιω")
        Assert.Equal(1L, CLng(Assert.Single(found).SSID))
    End Sub

    <Fact>
    Public Sub SearchByTheDissolution()
        Dim s As Gardetro_SS = SS(1, "Αλεξίου", Nothing)
        s.Div_Praxi = "Λ-15/2024" : s.Div_Typos = 1
        ' The same object is inserted again after each change; every AddSqlGardetro_SS call adds a
        ' new row, so each filter below matches only the row that carries its value.
        DataProviderSql.AddSqlGardetro_SS(s)
        s.Div_Praxi = "Λ-16/2024" : s.Div_Typos = 2 : s.SST_FName = "Κώστας"
        DataProviderSql.AddSqlGardetro_SS(s)
        Assert.Single(MarriageTests.Search("LoadAllGardetro_SSFromDb", -1, "pDiv_Praxi", "λ-15"))
        Assert.Single(MarriageTests.Search("LoadAllGardetro_SSFromDb", -1, "pDiv_Typos", "2"))
        Assert.Single(MarriageTests.Search("LoadAllGardetro_SSFromDb", -1, "pSST_FName", "κώ"))
        s.Div_Date = New DateTime(2024, 5, 1)
        DataProviderSql.AddSqlGardetro_SS(s)
        ' The date value carries its own operator. Only the third row has a Div_Date, so exactly
        ' one row matches.
        Assert.Single(MarriageTests.Search("LoadAllGardetro_SSFromDb", -1, "pDiv_Date", "< '2024-06-01'"))
    End Sub

End Class
