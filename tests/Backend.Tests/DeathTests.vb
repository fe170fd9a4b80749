''' <summary>
''' Covers registering, numbering, opening, editing, deleting, listing and searching deaths, plus
''' the child and declarant records kept with them, each test on a database rebuilt by TestDb.Fresh
''' in the constructor. NewDeath only builds an unsaved object with a fixed first name and place, so
''' a test can adjust fields before Add saves it and returns the new key. Search and SetNumbering
''' hide a long positional argument list and the default keys. The time and date-filter tests use
''' MarriageTests.Search, which takes the loader name, a row cap, a parameter name and a value.
''' </summary>
Public Class DeathTests

    Public Sub New()
        TestDb.Fresh()
    End Sub

    ''' <summary>
    ''' The object is returned unsaved. The death date and district stay Nothing unless given, which
    ''' the undated-duplicate and district tests rely on.
    ''' </summary>
    Private Shared Function NewDeath(etos As Integer, tomos As String, ar As Integer, lname As String, Optional d As Object = Nothing, Optional dd As Object = Nothing) As Gardetro_Death
        Dim e As New Gardetro_Death
        e.ID_Etos = etos : e.ID_Tomos = tomos : e.ID_ArTomos = ar : e.ID_OTADD_ID = dd
        e.Dead_Lname = lname : e.Dead_Fname = "Γιώργος" : e.Death_Date = d : e.Death_Place = "Αθήνα"
        Return e
    End Function

    Private Shared Function Add(e As Gardetro_Death) As Long
        Return DataProviderSql.AddSqlGardetro_Death(e)
    End Function

    Private Shared Function AddChild(deathID As Long, name As String) As Long
        Dim c As New Gardetro_Death_Child
        c.DeathID = deathID : c.DChild_Name = name : c.DChild_BirthDate = New DateTime(1980, 1, 2) : c.DChild_BirthPlace = "Πάτρα"
        Return DataProviderSql.AddSqlGardetro_Death_Child(c)
    End Function

    Private Shared Function AddDil(lname As String, Optional job As Object = Nothing, Optional adt As String = "") As Long
        Dim d As New Gardetro_Death_Dil
        d.D_LName = lname : d.D_FName = "Μαρία" : d.D_EpagID = job : d.D_Age = 40 : d.D_ADT = adt
        Return DataProviderSql.AddSqlGardetro_Death_Dil(d)
    End Function

    ''' <summary>
    ''' Of the long positional list, only the surname slot and the from and to date slots are set.
    ''' Empty strings leave the other filters off, and -1 removes the row cap.
    ''' </summary>
    Private Shared Function Search(lname As String, dFrom As String, dTo As String) As Gardetro_DeathCollection
        Return ObjectDbLoader.LoadAllGardetro_DeathFromDb("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", lname, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", dFrom, dTo, "", "", "", "", "", "", "", "", -1)
    End Function

    ''' <summary>
    ''' Stores the current year, current volume and volume capacity as application defaults, which
    ''' the numbering lookups then read.
    ''' </summary>
    Private Shared Sub SetNumbering(etos As String, tomos As String, max As String)
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_death_etos", etos)
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_death_tomos", tomos)
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_death_max_ar_tomos", max)
    End Sub

    <Fact>
    Public Sub RegisterDeath_AfterTheChecksGivesTheNewId()
        ' Both checks run before the insert and must find nothing. The number check uses year,
        ' volume and number. The duplicate check uses first name, surname, the date as text and
        ' the place.
        Assert.False(Globals.CheckExistance_Death(2024, "1", 1, ""))
        Assert.False(Globals.Check_Duplicates_Death("Γιώργος", "Παπαδόπουλος", "2024-03-05", "Αθήνα"))
        Dim id As Long = Add(NewDeath(2024, "1", 1, "Παπαδόπουλος", New DateTime(2024, 3, 5)))
        ' Add returns the new key, which is expected to be above zero.
        Assert.True(id > 0)
        Assert.True(Globals.CheckExistance_Death(2024, "1", 1, ""))
        Assert.True(Globals.Check_Duplicates_Death("Γιώργος", "Παπαδόπουλος", "2024-03-05", "Αθήνα"))
    End Sub

    <Fact>
    Public Sub CheckExistance_Death_WithADistrictCountsOnlyThatDistrict()
        ' District 5 is stored with the death. A filter of "5" finds it and "6" does not.
        Add(NewDeath(2024, "1", 1, "Α", Nothing, 5))
        Assert.True(Globals.CheckExistance_Death(2024, "1", 1, "5"))
        Assert.False(Globals.CheckExistance_Death(2024, "1", 1, "6"))
    End Sub

    <Fact>
    Public Sub Check_Duplicates_Death_NullDateMatchesOnlyAnUndatedDeath()
        Add(NewDeath(2024, "1", 1, "Παπαδόπουλος"))
        ' The duplicate check reads the text "Null" as an undated death. A query with a real date
        ' does not match the undated record.
        Assert.True(Globals.Check_Duplicates_Death("Γιώργος", "Παπαδόπουλος", "Null", "Αθήνα"))
        Assert.False(Globals.Check_Duplicates_Death("Γιώργος", "Παπαδόπουλος", "2024-03-05", "Αθήνα"))
    End Sub

    <Fact>
    Public Sub ProposeVolumeAndNumber_FromTheDefaultsAndTheRecordedDeaths()
        ' Capacity 3 with one death at number 1 of volume 2 in the current year gives volume "2"
        ' and next number 2. The previous year's number 7 in the same volume does not count, since
        ' the highest number for the current year is still 1.
        SetNumbering("2024", "2", "3")
        Add(NewDeath(2024, "2", 1, "Α"))
        Add(NewDeath(2023, "2", 7, "Β"))
        Assert.Equal("2", Globals.GetMaxTomos_Death(2024))
        Assert.Equal("2", Globals.GetTomosForYear_Death(2024))
        Assert.Equal(2, Globals.GetArTomosForYearAndTomos_Death(2024, "2"))
        ' GetNextGardetroDeathArTomos gives the same proposal as GetArTomosForYearAndTomos_Death
        ' here.
        Assert.Equal(2, Globals.GetNextGardetroDeathArTomos(2024, "2"))
        Assert.Equal(1, Globals.GetMaxArTomos_Death(2024, "2"))
        ' A volume with no deaths reports 0 as its highest number.
        Assert.Equal(0, Globals.GetMaxArTomos_Death(2024, "1"))
    End Sub

    <Fact>
    Public Sub Numbering_AFullVolumeAndAnotherYear()
        ' Capacity 1 means the single death fills volume 2. The proposal becomes "Full" with
        ' number 0, while a year with no deaths has an empty highest volume and starts at volume
        ' "1".
        SetNumbering("2024", "2", "1")
        Add(NewDeath(2024, "2", 1, "Α"))
        Assert.Equal("Full", Globals.GetTomosForYear_Death(2024))
        Assert.Equal(0, Globals.GetArTomosForYearAndTomos_Death(2024, "2"))
        Assert.Equal("", Globals.GetMaxTomos_Death(2025))
        Assert.Equal("1", Globals.GetTomosForYear_Death(2025))
    End Sub

    <Fact>
    Public Sub OpenDeath_ReadsTheRecordAndItsLookups()
        Dim dd As New DD : dd.DDDescr = "Κέντρο"
        Dim lx As New Lixiarxos : lx.LixiarxosName = "Ληξίαρχος Α"
        Dim job As New Epaggelma : job.EpagDescr = "Γεωργός"
        Dim e As Gardetro_Death = NewDeath(2024, "1", 4, "Παπαδόπουλος", New DateTime(2024, 3, 5), DataProviderSql.AddSqlDD(dd))
        e.LixiarxosID = DataProviderSql.AddSqlLixiarxos(lx) : e.Dead_EpagID = DataProviderSql.AddSqlEpaggelma(job)
        e.Death_Time = New DateTime(2024, 3, 5, 14, 30, 0) : e.Stat_Death_Place = 2 : e.Death_Comments = "σχόλιο"
        ' The loader joins the lookups, so district, registrar and occupation come back as
        ' descriptions, and the death time keeps its hour and minute.
        Dim got As Gardetro_Death = ObjectDbLoader.LoadGardetro_DeathFromDb(Add(e))
        Assert.Equal(4, CInt(got.ID_ArTomos))
        Assert.Equal("Κέντρο", CStr(got.OTA_DDDescr))
        Assert.Equal("Ληξίαρχος Α", CStr(got.LixiarxosName))
        Assert.Equal("Γεωργός", CStr(got.Dead_EpagDescr))
        Assert.Equal(New DateTime(2024, 3, 5, 14, 30, 0), CDate(got.Death_Time))
        Assert.Equal(2, CInt(got.Stat_Death_Place))
        Assert.Equal("σχόλιο", CStr(got.Death_Comments))
        ' A field never set reads back as Nothing, not as a default date.
        Assert.Null(got.Dead_BirthDate)
        ' An unknown id gives an object whose key is Nothing.
        Assert.Null(ObjectDbLoader.LoadGardetro_DeathFromDb(999).DeathID)
    End Sub

    <Fact>
    Public Sub EditDeath_ChecksTheNumberThenUpdates()
        Dim id As Long = Add(NewDeath(2024, "1", 1, "Α"))
        Add(NewDeath(2024, "1", 2, "Β"))
        ' The edit check excludes the record's own id. Number 2 clashes because the other record
        ' holds it.
        Assert.False(Globals.CheckExistance_EditDeath(id, 2024, "1", 1, ""))
        Assert.True(Globals.CheckExistance_EditDeath(id, 2024, "1", 2, ""))
        Dim e As Gardetro_Death = ObjectDbLoader.LoadGardetro_DeathFromDb(id)
        ' Setting Death_Date to Nothing clears it in the table. Fields left alone, such as the
        ' surname, keep their values.
        e.ID_ArTomos = 3 : e.Death_Cause = "ανακοπή" : e.Death_Date = Nothing
        DataProviderSql.UpdateSqlGardetro_Death(e)
        Dim got As Gardetro_Death = ObjectDbLoader.LoadGardetro_DeathFromDb(id)
        Assert.Equal(3, CInt(got.ID_ArTomos))
        Assert.Equal("ανακοπή", CStr(got.Death_Cause))
        Assert.Null(got.Death_Date)
        Assert.Equal("Α", CStr(got.Dead_Lname))
    End Sub

    <Fact>
    Public Sub DeleteDeath_WithItsChildrenOnly()
        Dim id As Long = Add(NewDeath(2024, "1", 1, "Α"))
        Dim other As Long = Add(NewDeath(2024, "1", 2, "Β"))
        AddChild(id, "Νίκος") : AddChild(id, "Ελένη") : AddChild(other, "Άννα")
        ' The children of this death are removed first, then the death itself. The other death and
        ' its child remain.
        DataProviderSql.DeleteSqlAllGardetro_Death_Child(id)
        DataProviderSql.DeleteSqlGardetro_Death(id)
        Assert.Null(ObjectDbLoader.LoadGardetro_DeathFromDb(id).DeathID)
        Dim left As Gardetro_Death_ChildCollection = ObjectDbLoader.LoadAllGardetro_Death_ChildFromDb(-1)
        Assert.Equal(1, left.Count)
        Assert.Equal("Άννα", CStr(left(0).DChild_Name))
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_DeathFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub ListDeaths_AllOrTheFirstN()
        Add(NewDeath(2024, "1", 1, "Α")) : Add(NewDeath(2024, "1", 2, "Β")) : Add(NewDeath(2024, "1", 3, "Γ"))
        Assert.Equal(3, ObjectDbLoader.LoadAllGardetro_DeathFromDb(-1).Count)
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_DeathFromDb(2).Count)
    End Sub

    <Fact>
    Public Sub SearchDeaths_BySurnamePrefixInAnotherCaseAndADateRange()
        Add(NewDeath(2024, "1", 1, "Παπαδόπουλος", New DateTime(2024, 3, 5)))
        Add(NewDeath(2024, "1", 2, "Παπαδάκης", New DateTime(2024, 6, 1)))
        Add(NewDeath(2024, "1", 3, "Νικολάου", New DateTime(2024, 3, 10)))
        ' The surname filter ignores case and, in these cases, matches from the start. The date
        ' range keeps only the death on its last day, so the end is inclusive.
        Dim found As Gardetro_DeathCollection = Search("παπα", "2024-03-01", "2024-03-05")
        Assert.Equal(1, found.Count)
        Assert.Equal("Παπαδόπουλος", CStr(found(0).Dead_Lname))
        ' The range starts on the first death's day and includes it as well as the later death in
        ' the month, so the start is inclusive too.
        Assert.Equal(2, Search("", "2024-03-05", "2024-03-31").Count)
        Assert.Equal(2, Search("ΠΑΠ", "", "").Count)
    End Sub

    <Fact>
    Public Sub SearchDeaths_ByTheTimeOfDayOfTheDeathOrTheDeclaration()
        ' The two records swap times: each has the afternoon time in one field and the morning
        ' time in the other. Their dates differ, so each time filter must pick its record by time
        ' of day alone.
        Dim a As Gardetro_Death = NewDeath(2024, "1", 1, "Α") : a.Death_Time = New DateTime(1900, 1, 1, 14, 30, 0) : a.DilD_Time = New DateTime(1900, 1, 1, 9, 0, 0)
        Dim b As Gardetro_Death = NewDeath(2024, "1", 2, "Β") : b.Death_Time = New DateTime(2024, 3, 5, 9, 0, 0) : b.DilD_Time = New DateTime(2024, 3, 5, 14, 30, 0)
        Dim ida As Long = Add(a), idb As Long = Add(b)
        Dim byDeath As Gardetro_DeathCollection = MarriageTests.Search("LoadAllGardetro_DeathFromDb", -1, "pDeath_Time", "14:30")
        Assert.Equal(ida, CLng(Assert.Single(byDeath).DeathID))
        Dim byDeclaration As Gardetro_DeathCollection = MarriageTests.Search("LoadAllGardetro_DeathFromDb", -1, "pDilD_Time", "14:30")
        Assert.Equal(idb, CLng(Assert.Single(byDeclaration).DeathID))
    End Sub

    <Fact>
    Public Sub SearchDeaths_ByADateFilterWithItsOperator()
        ' The date filter value carries its own operator, a BETWEEN range or IS NULL. A bare date
        ' with no operator is expected to return all three records.
        Dim a As Gardetro_Death = NewDeath(2024, "1", 1, "Α") : a.Dead_BirthDate = New DateTime(1940, 5, 1)
        Dim b As Gardetro_Death = NewDeath(2024, "1", 2, "Β") : b.Dead_BirthDate = New DateTime(1955, 2, 3)
        Add(a) : Add(b) : Add(NewDeath(2024, "1", 3, "Γ"))
        Dim byBirthDate = Function(f As String) MarriageTests.Search("LoadAllGardetro_DeathFromDb", -1, "pDead_BirthDate", f).Cast(Of Gardetro_Death)().Select(Function(d) CStr(d.Dead_Lname)).ToArray()
        Assert.Equal({"Β"}, byBirthDate(">= '1950-01-01'"))
        Assert.Equal({"Α"}, byBirthDate("BETWEEN '1940-01-01' AND '1940-12-31'"))
        Assert.Equal({"Γ"}, byBirthDate("IS NULL"))
        Assert.Equal(3, byBirthDate("1955-02-03").Length)
    End Sub

    <Fact>
    Public Sub KeepChildren_AddEditLoadListSearchRemove()
        Dim death As Long = Add(NewDeath(2024, "1", 1, "Α"))
        Dim id As Long = AddChild(death, "Νίκος")
        AddChild(death, "Ελένη") : AddChild(Add(NewDeath(2024, "1", 2, "Β")), "Νικόλαος")
        ' The update changes only the name and keeps the death link and the birth date.
        Dim c As Gardetro_Death_Child = ObjectDbLoader.LoadGardetro_Death_ChildFromDb(id)
        c.DChild_Name = "Νικήτας"
        DataProviderSql.UpdateSqlGardetro_Death_Child(c)
        c = ObjectDbLoader.LoadGardetro_Death_ChildFromDb(id)
        Assert.Equal("Νικήτας", CStr(c.DChild_Name))
        Assert.Equal(death, CLng(c.DeathID))
        Assert.Equal(New DateTime(1980, 1, 2), CDate(c.DChild_BirthDate))
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_Death_ChildFromDb(2).Count)
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_Death_ChildFromDb("", CStr(death), "", "", "", -1).Count)
        ' Name, birth date and birthplace filters combine without regard to case. After the
        ' rename, two of the three children have names starting with the fragment.
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_Death_ChildFromDb("", "", "νικ", "1980-01-02", "πάτ", -1).Count)
        DataProviderSql.DeleteSqlGardetro_Death_Child(id)
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_Death_ChildFromDb("", CStr(death), "", "", "", -1).Count)
    End Sub

    <Fact>
    Public Sub KeepDeclarants_AddEditLoadListSearchRemove()
        Dim job As New Epaggelma : job.EpagDescr = "Γιατρός"
        Dim id As Long = AddDil("Παππάς", DataProviderSql.AddSqlEpaggelma(job), "ΑΒ123")
        AddDil("Αλεξίου")
        Dim d As Gardetro_Death_Dil = ObjectDbLoader.LoadGardetro_Death_DilFromDb(id)
        Assert.Equal("Γιατρός", CStr(d.D_EpagDescr))
        ' D_FullName joins surname, first name, two spaces and the identity number in parentheses.
        ' With an empty number the parentheses go but the two spaces stay.
        Assert.Equal("Παππάς Μαρία  (ΑΒ123)", d.D_FullName)
        d.D_Age = 41 : d.D_ADT = ""
        DataProviderSql.UpdateSqlGardetro_Death_Dil(d)
        d = ObjectDbLoader.LoadGardetro_Death_DilFromDb(id)
        Assert.Equal(41, CInt(d.D_Age))
        Assert.Equal("Παππάς Μαρία  ", d.D_FullName)
        Assert.Equal("Αλεξίου", CStr(ObjectDbLoader.LoadAllGardetro_Death_DilFromDb(1)(0).D_LName))
        ' The surname fragment plus age 41 match only the edited declarant, and search results
        ' also carry the joined occupation description.
        Dim found As Gardetro_Death_DilCollection = ObjectDbLoader.LoadAllGardetro_Death_DilFromDb("", "παπ", "", "", "41", "", "", "", "", "", "", "", "", "", "", -1)
        Assert.Equal(1, found.Count)
        Assert.Equal("Γιατρός", CStr(found(0).D_EpagDescr))
        DataProviderSql.DeleteSqlGardetro_Death_Dil(id)
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_Death_DilFromDb(-1).Count)
    End Sub

End Class
