''' <summary>
''' xUnit tests that run the record back end (DataProviderSql, ObjectDbLoader and Globals) against a
''' test database that the constructor resets, so no test depends on another or on the order they
''' run in. Birth inserts a record with fixed defaults and returns its new key, which later calls
''' use to load, edit, delete or check it. Search reaches the many-parameter overload of
''' LoadAllGardetro_GenFromDb by reflection, so a test names only the filters it sets. Most tests
''' first set up rows or default values through SetDefaultValue and then assert what the Globals
''' checks report.
''' </summary>
Public Class BirthTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so this reset runs before every test.
        TestDb.Fresh()
    End Sub

    Private Shared Function Birth(ar As Integer, Optional tomos As String = "1", Optional lname As String = "Παπαδοπούλου",
                                  Optional born As Date = #3/5/2024#, Optional etos As Integer = 2024) As Long
        ' Fills the fields that other tests read back, such as MA_Ch_Alive and the two prefixes,
        ' and returns the key given by AddSqlGardetro_Gen.
        Return DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {
            .ID_Etos = etos, .ID_Tomos = tomos, .ID_ArTomos = ar, .Child_FName = "Μαρία", .Child_LName = lname,
            .Child_Sex = "Κ", .Birth_Date = born, .Birth_Place = "Αθήνα", .MA_Fname = "Ελένη", .MA_Lname = "Παπαδοπούλου",
            .MA_Ch_Alive = 1, .FA_Dim_OTA_Pre = "Δ.", .MA_Dim_OTA_Pre = "Κ."})
    End Function

    ' Calls the search as a front end does: every filter empty except the ones named.
    Private Shared Function Search(iCount As Integer, ParamArray filters() As String) As Gardetro_GenCollection
        ' Picks the overload with more than one parameter; the one-parameter overload takes only
        ' the row count, as in ListBirths.
        Dim m = GetType(ObjectDbLoader).GetMethods().First(Function(x) x.Name = "LoadAllGardetro_GenFromDb" AndAlso x.GetParameters().Length > 1)
        Dim ps = m.GetParameters()
        ' Filters arrive as name/value pairs, so ("pBirthYear", "2024") sets that one parameter. A
        ' name that matches no parameter makes FindIndex return -1, and indexing with it throws.
        Dim args = ps.Select(Function(p) CObj("")).ToArray()
        For i = 0 To filters.Length - 1 Step 2
            args(Array.FindIndex(ps, Function(p) p.Name = filters(i))) = filters(i + 1)
        Next
        ' The last parameter is taken as the row count, with -1 meaning all rows, as in
        ' ListBirths.
        args(ps.Length - 1) = iCount
        ' Invoke wraps any exception from the method in TargetInvocationException, which is why
        ' SearchBirths expects that type.
        Return CType(m.Invoke(Nothing, args), Gardetro_GenCollection)
    End Function

    ' ---- one test a job ----

    <Fact>
    Public Sub RegisterABirthAfterTheFrontEndChecks()
        Assert.False(Globals.CheckExistance_Gen(2024, "1", 1, ""))
        Assert.False(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "Ελένη", "Παπαδοπούλου", "2024-03-05", "Αθήνα", Nothing))
        Assert.True(Globals.Valid_Statistical_Children_Sum("3", "2", "1", "0"))
        ' With the father's ids set, a boy is expected to take the father's KAL and DD ids and to
        ' have Child_DimMiteras False.
        Dim e = Globals.Grant_Dimotikotita(New Gardetro_Gen With {.Child_Sex = "Α", .FA_Dim_OtaKALID = 5, .FA_Dim_OtaID = 6, .FA_Dim_DDID = 7})
        Assert.Equal(5, CInt(e.Child_Mar_OtaKALID))
        Assert.Equal(7, CInt(e.Child_Mar_DDID))
        Assert.False(CBool(e.Child_DimMiteras))

        Dim id = Birth(1)
        Assert.True(id > 0)
        ' A weight that was never set is expected to read back as an empty string, not Nothing.
        Assert.Equal("", CStr(ObjectDbLoader.LoadGardetro_GenFromDb(id).Child_Weight))
        Assert.True(Globals.CheckExistance_Gen(2024, "1", 1, ""))
        Assert.True(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "Ελένη", "Παπαδοπούλου", "2024-03-05", "Αθήνα", Nothing))
    End Sub

    <Fact>
    Public Sub ProposeTheVolumeAndTheNextNumber()
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_tomos", "2")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_etos", "2024")
        ' With a maximum of 5 and rows numbered 1 and 2 in volume "2", the next free number is
        ' expected to be 3.
        Globals.SetDefaultValue(Globals.App_ID, "GARDETRO_MAX_AR_TOMOS", "5")
        Birth(1, "2")
        Birth(2, "2")
        Assert.Equal("2", Globals.GetMaxTomos_Gen(2024))
        Assert.Equal("2", Globals.GetTomosForYear_Gen(2024))
        Assert.Equal(2, Globals.GetMaxArTomos_Gen(2024, "2"))
        Assert.Equal(3, Globals.GetArTomosForYearAndTomos_Gen(2024, "2"))
        Assert.Equal(3, Globals.GetNextGardetroArTomos(2024, "2"))
    End Sub

    <Fact>
    Public Sub OpenABirthWithItsLookups()
        Dim ddid = DataProviderSql.AddSqlDD(New DD With {.DDDescr = "Κηφισιά"})
        Dim id = DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 1, .ID_OTADD_ID = ddid, .Child_LName = "Νικολάου",
            .Birth_Time = New DateTime(1900, 1, 1, 14, 30, 0), .Child_Weight = "3,250"})
        Dim g = ObjectDbLoader.LoadGardetro_GenFromDb(id)
        Assert.Equal("Κηφισιά", CStr(g.OTA_DDDescr))
        Assert.Equal("Νικολάου", CStr(g.Child_LName))
        Assert.Equal(New DateTime(1900, 1, 1, 14, 30, 0), CDate(g.Birth_Time))
        Assert.Equal("3,250", CStr(g.Child_Weight))
        ' A key with no row still gives an object, whose GenID is Nothing.
        Assert.Null(ObjectDbLoader.LoadGardetro_GenFromDb(id + 1).GenID)
    End Sub

    <Fact>
    Public Sub EditABirth()
        Dim id = Birth(1)
        Birth(2)
        ' The edit check leaves out the record being edited: number 1 is its own, so no clash,
        ' while number 2 belongs to the other row.
        Assert.False(Globals.CheckExistance_EditGen(CInt(id), 2024, "1", 1, ""))
        Assert.True(Globals.CheckExistance_EditGen(CInt(id), 2024, "1", 2, ""))
        ' The update does not set Child_Weight, and the test expects it to read back as empty
        ' afterwards.
        DataProviderSql.UpdateSqlGardetro_Gen(New Gardetro_Gen With {.GenID = id, .ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 3, .Child_LName = "Γεωργίου"})
        Dim g = ObjectDbLoader.LoadGardetro_GenFromDb(id)
        Assert.Equal(3, CInt(g.ID_ArTomos))
        Assert.Equal("Γεωργίου", CStr(g.Child_LName))
        Assert.Equal("", CStr(g.Child_Weight))
    End Sub

    <Fact>
    Public Sub DeleteABirth()
        Birth(1)
        Dim last = Birth(2)
        ' With numbers 1 and 2 in volume "1", the check is expected to be true for "2" and false
        ' for "3".
        Assert.True(Globals.Check_Gen_Tomos_LeapForward("2024", "1", "2"))
        Assert.False(Globals.Check_Gen_Tomos_LeapForward("2024", "1", "3"))
        DataProviderSql.DeleteSqlGardetro_Gen(last)
        Assert.Null(ObjectDbLoader.LoadGardetro_GenFromDb(last).GenID)
        Assert.False(Globals.CheckExistance_Gen(2024, "1", 2, ""))
    End Sub

    <Fact>
    Public Sub ListBirths()
        Birth(1)
        Birth(2)
        Birth(3)
        ' Of three rows, a count of 2 returns two, and -1 returns all three.
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_GenFromDb(2).Count)
        Dim all = ObjectDbLoader.LoadAllGardetro_GenFromDb(-1)
        Assert.Equal(3, all.Count)
        Assert.Equal(1, CInt(all(0).MA_Ch_Alive))
        Assert.Equal("Δ.", CStr(all(0).FA_Dim_OTA_Pre))
        Assert.Equal("Κ.", CStr(all(0).MA_Dim_OTA_Pre))
    End Sub

    <Fact>
    Public Sub SearchBirths()
        Birth(1, born:=#3/5/2024#)
        Birth(2, born:=#4/5/2024#)
        Birth(3, lname:="Νικολάου", born:=#3/6/2024#)
        Birth(1, born:=#3/5/2023#, etos:=2023)
        ' Of the four rows only the first passes: the second falls in April, the third has another
        ' surname and the fourth another year. The surname fragment is lower-case, so the match is
        ' expected to ignore case.
        Dim found = Search(-1, "pChild_LName", "παπα", "pBirthYear", "2024", "pFromBirthDate", "2024-03-01", "pToBirthDate", "2024-03-31")
        Assert.Equal(1, found.Count)
        Assert.Equal(#3/5/2024#, CDate(found(0).Birth_Date))
        Assert.Equal("Κ.", CStr(found(0).MA_Dim_OTA_Pre))
        Assert.Equal("Δ.", CStr(found(0).FA_Dim_OTA_Pre))
        Dim withMother = DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.MA_BirthDate = #2/20/1994#})
        ' The operator goes in with the value. The earlier rows have no mother's birth date, and a
        ' comparison with NULL is not true in SQL, so only the new row is expected.
        Assert.Equal(withMother, CLng(Assert.Single(Search(-1, "pMA_BirthDate", "<> '1994-02-21'").ToArray()).GenID))
        ' A count of -2 is expected to fail inside the invoked method.
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() Search(-2))
    End Sub

    <Fact>
    Public Sub CountBirthsAndTheDemoLimit()
        Birth(1)
        Birth(2)
        ' Both counts are expected to equal the two rows inserted.
        Assert.Equal(2, Globals.GetGardetroGenCount("Gardetro_Gen", "GenID"))
        Assert.Equal(2, Globals.Demo_Count())
    End Sub

    ' ---- rules, branches and error paths ----

    <Fact>
    Public Sub ARegisterNumberIsTakenOnlyInItsYearVolumeAndDistrict()
        DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 1, .ID_OTADD_ID = 4})
        ' A number is taken only with a matching year, volume and district. Earlier, an empty
        ' district was checked against a row that had none and was reported as taken.
        Assert.True(Globals.CheckExistance_Gen(2024, "1", 1, "4"))
        Assert.False(Globals.CheckExistance_Gen(2024, "1", 1, "5"))
        Assert.False(Globals.CheckExistance_Gen(2024, "2", 1, ""))
        Assert.False(Globals.CheckExistance_Gen(2023, "1", 1, ""))
    End Sub

    <Fact>
    Public Sub DuplicatesIgnoreBlankFieldsAndMatchTheChildsOrder()
        DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.Child_FName = "Μαρία", .Child_LName = "Παπαδοπούλου", .MA_Fname = "Ελένη", .Birth_Date = #3/5/2024#, .Birth_ChildAA = 2})
        ' Blank fields are passed over, so the surname alone finds the row.
        Assert.True(Globals.Check_Duplicates_Gen("", "Παπαδοπούλου", "", "", "", "", Nothing))
        ' The child's order 2 matches the stored Birth_ChildAA; order 1 does not.
        Assert.True(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "Ελένη", "", "2024-03-05", "", "2"))
        Assert.False(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "Ελένη", "", "2024-03-05", "", "1"))
        ' The text "Null" is expected to find no match, unlike Nothing in the first check.
        Assert.False(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "", "", "", "", "Null"))
        Assert.False(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "Σοφία", "", "", "", Nothing))
        Assert.False(Globals.Check_Duplicates_Gen("Μαρία", "Παπαδοπούλου", "", "", "2024-03-06", "", Nothing))
    End Sub

    <Fact>
    Public Sub ChildCountsMustAddUpWithBlanksAsZero()
        ' The first count must equal the sum of the other three, with blanks as zero: 2 = 1 + 0 +
        ' 1 passes and 3 = 2 + 0 + 0 fails.
        Assert.True(Globals.Valid_Statistical_Children_Sum("", "", "", ""))
        Assert.True(Globals.Valid_Statistical_Children_Sum("2", "1", "", "1"))
        Assert.False(Globals.Valid_Statistical_Children_Sum("3", "2", "", ""))
        ' Text that is not a number is expected to throw an InvalidCastException or a type derived
        ' from it.
        Assert.ThrowsAny(Of InvalidCastException)(Function() Globals.Valid_Statistical_Children_Sum("τρία", "", "", ""))
    End Sub

    <Fact>
    Public Sub WithoutTheFathersMunicipalityTheMothersIsGivenAndOnlyABoyIsRegistered()
        ' With no father's ids, the mother's ids are used and Child_DimMiteras is True.
        Dim boy = Globals.Grant_Dimotikotita(New Gardetro_Gen With {.Child_Sex = "Α", .MA_Dim_OtaKALID = 8, .MA_Dim_OtaID = 9, .MA_Dim_DDID = 10})
        Assert.True(CBool(boy.Child_DimMiteras))
        Assert.Equal(8, CInt(boy.Child_Mar_OtaKALID))
        Assert.Equal(9, CInt(boy.Child_Mar_OtaID))
        ' A child of sex "Κ" with the father's ids is expected to get no Child_Mar ids and
        ' Child_DimMiteras False.
        Dim girl = Globals.Grant_Dimotikotita(New Gardetro_Gen With {.Child_Sex = "Κ", .FA_Dim_OtaKALID = 5, .FA_Dim_OtaID = 6})
        Assert.False(CBool(girl.Child_DimMiteras))
        Assert.Null(girl.Child_Mar_OtaKALID)
    End Sub

    <Fact>
    Public Sub AFullVolumeIsReportedAndANewYearStartsAtVolumeOne()
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_tomos", "2")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_etos", "2023")
        Globals.SetDefaultValue(Globals.App_ID, "GARDETRO_MAX_AR_TOMOS", "2")
        ' The asked year 2024 differs from the default year 2023, so no maximum volume is reported
        ' and volume "1" is proposed.
        Assert.Equal("", Globals.GetMaxTomos_Gen(2024))
        Assert.Equal("1", Globals.GetTomosForYear_Gen(2024))
        Birth(1, "2", etos:=2023)
        Assert.Equal(2, Globals.GetArTomosForYearAndTomos_Gen(2023, "2"))
        Birth(2, "2", etos:=2023)
        ' With a maximum of 2, two rows fill volume "2". The volume is then reported as "Full" and
        ' its count as 0, yet the next number still continues at 3.
        Assert.Equal("Full", Globals.GetTomosForYear_Gen(2023))
        Assert.Equal(0, Globals.GetArTomosForYearAndTomos_Gen(2023, "2"))
        Assert.Equal(3, Globals.GetNextGardetroArTomos(2023, "2"))
        ' A volume with no rows starts at number 1.
        Assert.Equal(1, Globals.GetNextGardetroArTomos(2023, "3"))
    End Sub

    <Fact>
    Public Sub WithoutAMaximumEveryVolumeIsFull()
        ' With no GARDETRO_MAX_AR_TOMOS default set, the volume is expected to be reported as
        ' full.
        Assert.Equal("Full", Globals.GetTomosForYear_Gen(2024))
        Assert.Equal(0, Globals.GetArTomosForYearAndTomos_Gen(2024, "1"))
    End Sub

    <Fact>
    Public Sub ANumberHeldByTheSameBirthIsNoClashOnEdit()
        Dim id = DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 1, .ID_OTADD_ID = 4})
        Assert.False(Globals.CheckExistance_EditGen(CInt(id), 2024, "1", 1, "4"))
        ' Checked against another record's key, the same year, volume, number and district is a
        ' clash. A different district is not.
        Assert.True(Globals.CheckExistance_EditGen(CInt(id) + 1, 2024, "1", 1, "4"))
        Assert.False(Globals.CheckExistance_EditGen(CInt(id) + 1, 2024, "1", 1, "5"))
    End Sub

    <Fact>
    Public Sub ADeleteInTheCallersTransactionIsUndoneByItsRollback()
        Dim id = Birth(1)
        Dim cn = Globals.GetNewConnection()
        Dim tr = cn.BeginTransaction()
        ' The delete runs on the caller's connection and transaction, so the rollback below is
        ' expected to bring the row back.
        DataProviderSql.DeleteSqlGardetro_Gen(id, cn, tr)
        tr.Rollback()
        cn.Close()
        Assert.Equal(id, CLng(ObjectDbLoader.LoadGardetro_GenFromDb(id).GenID))
    End Sub

    <Fact>
    Public Sub SearchByAmendmentsCountAndAnUnreadableDate()
        Dim withMet = Birth(1)
        Birth(2)
        DataProviderSql.AddSqlGardetroMet(New GardetroMet With {.GenID = withMet, .MetText = "x"})
        DataProviderSql.AddSqlGardetroMet(New GardetroMet With {.GenID = withMet, .MetText = "y"})
        ' Two amendments on one record still give one row for "1", and "0" gives the other record.
        Assert.Equal(withMet, CLng(Search(-1, "pHasMetavoles", "1")(0).GenID))
        Assert.Equal(1, Search(-1, "pHasMetavoles", "1").Count)
        Assert.Equal(1, Search(-1, "pHasMetavoles", "0").Count)
        Assert.Equal(1, Search(1).Count)
        ' A from-date that cannot be read is expected to be ignored, so both rows come back.
        Assert.Equal(2, Search(-1, "pFromBirthDate", "not a date").Count)
    End Sub

    <Fact>
    Public Sub TheTimeFiltersMatchTheTimeOfDay()
        Dim early = DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.Birth_Time = New DateTime(1900, 1, 1, 14, 30, 0), .Death_Time = New DateTime(1900, 1, 1, 15, 0, 0)})
        Dim late = DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.Birth_Time = New DateTime(2024, 3, 5, 9, 0, 0), .Death_Time = New DateTime(2024, 3, 5, 14, 30, 0)})
        ' Each time filter is expected to match on the time of day alone, whatever the date part.
        ' That is why 14:30 finds one row by birth time and the other by death time.
        Assert.Equal(early, CLng(Assert.Single(Search(-1, "pBirth_Time", "14:30").ToArray()).GenID))
        Assert.Equal(late, CLng(Assert.Single(Search(-1, "pDeath_Time", "14:30").ToArray()).GenID))
    End Sub

    <Fact>
    Public Sub ACapitalSurnameEndingInSigmaIsFoundAsTheCollationMatchesIt()
        Birth(1, lname:="Παπαδόπουλος")
        ' An upper-case query ending in capital sigma is expected to find the surname stored with
        ' a final sigma.
        Assert.Single(Search(-1, "pChild_LName", "ΠΑΠΑΔΌΠΟΥΛΟΣ").ToArray())
    End Sub

    <Fact>
    Public Sub TheCountStopsAtTenAndTheDemoCountAtTwenty()
        For i = 1 To 21
            Birth(i)
        Next
        ' With 21 rows, the count is expected to stop at 10 and the demo count at 20.
        Assert.Equal(10, Globals.GetGardetroGenCount("Gardetro_Gen", "GenID"))
        Assert.Equal(20, Globals.Demo_Count())
    End Sub

End Class
