''' <summary>
''' Covers the marriage register on a fresh database per test. It tests the existence and duplicate
''' checks used around an insert, and the volume and number that the Globals helpers propose from
''' the gardetro_wed_* settings and the stored records. It also covers loading, editing and deleting
''' a marriage together with its amendments, listing and searching through the many-parameter
''' LoadAllGardetro_WedFromDb overload, and the wedding place and officiant lookups. Wed builds the
''' shared sample record, and Search calls a search overload by parameter name, leaving every other
''' filter empty.
''' </summary>
Public Class MarriageTests

    Public Sub New()
        TestDb.Fresh()
    End Sub

    ''' <summary>
    ''' Builds a sample marriage in 2024, volume "2", number ar, with the same couple and the place
    ''' "Αθήνα" every time. wDate is an Object, so tests can pass Nothing for a record without a
    ''' date.
    ''' </summary>
    Private Shared Function Wed(ar As Integer, groomLName As String, wDate As Object) As Gardetro_Wed
        Dim w As New Gardetro_Wed
        w.ID_Etos = 2024 : w.ID_Tomos = "2" : w.ID_ArTomos = ar
        w.M_FName = "Νίκος" : w.M_LName = groomLName : w.F_FName = "Μαρία" : w.F_LName = "Γεωργίου"
        w.W_Date = wDate : w.W_Place = "Αθήνα"
        Return w
    End Function

    ''' <summary>Calls a loader's search overload with every filter empty but the named ones.</summary>
    Friend Shared Function Search(name As String, iCount As Integer, ParamArray filters() As String) As IEnumerable
        ' Picks the one method with this name that has more than three parameters. Single throws
        ' if there is no such method or more than one.
        Dim m = GetType(ObjectDbLoader).GetMethods().Single(Function(x) x.Name = name AndAlso x.GetParameters().Length > 3)
        Dim ps = m.GetParameters()
        ' Every argument starts as an empty string, which these tests use to mean an unset filter.
        Dim args As Object() = ps.Select(Function(p) CObj("")).ToArray()
        ' filters holds name/value pairs. A name that matches no parameter makes FindIndex return
        ' -1, which leads to an index error. An odd count reads past the end of the array.
        For i As Integer = 0 To filters.Length - 1 Step 2
            Dim n As String = filters(i)
            args(Array.FindIndex(ps, Function(p) p.Name = n)) = filters(i + 1)
        Next
        ' The last parameter is treated as the count; -1 in the tests lists every match.
        args(ps.Length - 1) = iCount
        ' The method is Shared, so no instance is passed.
        Return m.Invoke(Nothing, args)
    End Function

    <Fact>
    Public Sub RegisterAMarriageAfterTheChecks()
        ' Before the insert, number 1 of volume "2" in 2024 is free, and no marriage with these
        ' names, date and place exists.
        Assert.False(Globals.CheckExistance_Wed(2024, "2", 1, ""))
        Assert.False(Globals.Check_Duplicates_Wed("Νίκος", "Παππάς", "Μαρία", "Γεωργίου", "2024-06-15", "Αθήνα"))
        Dim id As Long = DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", New DateTime(2024, 6, 15)))
        ' The first row in a fresh database gets ID 1.
        Assert.Equal(1L, id)
        Assert.True(Globals.CheckExistance_Wed(2024, "2", 1, ""))
        Assert.True(Globals.Check_Duplicates_Wed("Νίκος", "Παππάς", "Μαρία", "Γεωργίου", "2024-06-15", "Αθήνα"))
    End Sub

    <Fact>
    Public Sub AFailedInsertThrowsAndStoresNothing()
        Dim w As Gardetro_Wed = Wed(1, "Παππάς", Nothing)
        ' A non-numeric year makes the insert fail.
        w.ID_Etos = "δύο"
        Assert.ThrowsAny(Of Exception)(Function() DataProviderSql.AddSqlGardetro_Wed(w))
        ' No partial row is left behind after the exception.
        Assert.Equal(0, ObjectDbLoader.LoadAllGardetro_WedFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub DuplicateCheckMatchesAMissingDateOnlyThroughNull()
        DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", Nothing))
        ' A record stored without W_Date is found only when the literal text "Null" is given as
        ' the date. A real date, or a different place with "Null", misses it.
        Assert.True(Globals.Check_Duplicates_Wed("Νίκος", "Παππάς", "Μαρία", "Γεωργίου", "Null", "Αθήνα"))
        Assert.False(Globals.Check_Duplicates_Wed("Νίκος", "Παππάς", "Μαρία", "Γεωργίου", "2024-06-15", "Αθήνα"))
        Assert.False(Globals.Check_Duplicates_Wed("Νίκος", "Παππάς", "Μαρία", "Γεωργίου", "Null", "Πάτρα"))
    End Sub

    <Fact>
    Public Sub ExistenceCheckNarrowsByDistrictWhenOneIsGiven()
        Dim w As Gardetro_Wed = Wed(1, "Παππάς", Nothing)
        w.ID_OTADD_ID = 7
        DataProviderSql.AddSqlGardetro_Wed(w)
        ' With ID_OTADD_ID 7 stored, district "7" matches and "8" does not. An empty district
        ' skips that condition, so on the next line the volume alone decides.
        Assert.True(Globals.CheckExistance_Wed(2024, "2", 1, "7"))
        Assert.False(Globals.CheckExistance_Wed(2024, "2", 1, "8"))
        Assert.False(Globals.CheckExistance_Wed(2024, "3", 1, ""))
    End Sub

    <Fact>
    Public Sub ProposeVolumeAndNumber()
        ' The settings give year 2024, volume 2, and at most 2 numbers per volume.
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_etos", "2024")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_tomos", "2")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_max_ar_tomos", "2")
        DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", Nothing))
        ' With number 1 stored, the highest volume is "2", the highest number is 1, and the next
        ' number is 2. The proposal therefore stays on volume "2" with number 2.
        Assert.Equal("2", Globals.GetMaxTomos_Wed(2024))
        Assert.Equal(1, Globals.GetMaxArTomos_Wed(2024, "2"))
        Assert.Equal(2, Globals.GetNextGardetroWedArTomos(2024, "2"))
        Assert.Equal("2", Globals.GetTomosForYear_Wed(2024))
        Assert.Equal(2, Globals.GetArTomosForYearAndTomos_Wed(2024, "2"))
    End Sub

    <Fact>
    Public Sub AFullVolumeProposesNoNumber()
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_etos", "2024")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_tomos", "2")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_max_ar_tomos", "2")
        DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", Nothing))
        DataProviderSql.AddSqlGardetro_Wed(Wed(2, "Νικολάου", Nothing))
        ' Both numbers of the two-number volume are used, so the volume proposal is "Full" and the
        ' number proposal is 0.
        Assert.Equal("Full", Globals.GetTomosForYear_Wed(2024))
        Assert.Equal(0, Globals.GetArTomosForYearAndTomos_Wed(2024, "2"))
    End Sub

    <Fact>
    Public Sub AnotherYearStartsAtVolumeOneNumberOne()
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_etos", "2023")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_tomos", "4")
        Globals.SetDefaultValue(Globals.App_ID, "gardetro_wed_max_ar_tomos", "100")
        ' The settings name 2023, and nothing is stored for 2024. So there is no highest volume
        ' (""), the proposal restarts at volume "1", the next number is 1, and the highest number
        ' is 0.
        Assert.Equal("", Globals.GetMaxTomos_Wed(2024))
        Assert.Equal("1", Globals.GetTomosForYear_Wed(2024))
        Assert.Equal(1, Globals.GetNextGardetroWedArTomos(2024, "1"))
        Assert.Equal(0, Globals.GetMaxArTomos_Wed(2024, "1"))
    End Sub

    <Fact>
    Public Sub OpenAMarriageWithItsRegistrar()
        Dim l As New Lixiarxos
        l.LixiarxosName = "Ιωάννου"
        Dim w As Gardetro_Wed = Wed(1, "Παππάς", New DateTime(2024, 6, 15))
        ' The ID returned for the new record links it to the marriage.
        w.LixiarxosID = DataProviderSql.AddSqlLixiarxos(l)
        w.Div_IsAgree = True : w.M_Stat_MarStatus = 2
        Dim id As Long = DataProviderSql.AddSqlGardetro_Wed(w)
        Dim r As Gardetro_Wed = ObjectDbLoader.LoadGardetro_WedFromDb(id)
        Assert.Equal(id, CLng(r.WedID))
        Assert.Equal("Παππάς", CStr(r.M_LName))
        Assert.Equal(New DateTime(2024, 6, 15), CDate(r.W_Date))
        ' Loading fills LixiarxosDescr with the linked record's LixiarxosName.
        Assert.Equal("Ιωάννου", CStr(r.LixiarxosDescr))
        Assert.True(CBool(r.Div_IsAgree))
        Assert.Equal(2, CInt(r.M_Stat_MarStatus))
        ' DilW_Date was never set, so it loads as null.
        Assert.True(r.DilW_Date_IsNull)
    End Sub

    <Fact>
    Public Sub OpeningAMissingMarriageGivesAnEmptyRecord()
        ' ID 5 does not exist in a fresh database. The loader returns a record whose WedID is null
        ' rather than Nothing.
        Assert.True(ObjectDbLoader.LoadGardetro_WedFromDb(5).WedID_IsNull)
    End Sub

    <Fact>
    Public Sub EditAMarriage()
        Dim id As Long = DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", New DateTime(2024, 6, 15)))
        Dim w As Gardetro_Wed = ObjectDbLoader.LoadGardetro_WedFromDb(id)
        ' The edit check leaves out the record with the given ID, so the record's own volume and
        ' number do not count as taken.
        Assert.False(Globals.CheckExistance_EditWed(CInt(id), 2024, "2", 1, ""))
        ' Setting W_Date to Nothing must store a null, and M_LName, left untouched, must survive
        ' the update.
        w.F_LName = "Κωστοπούλου" : w.W_Date = Nothing
        DataProviderSql.UpdateSqlGardetro_Wed(w)
        Dim r As Gardetro_Wed = ObjectDbLoader.LoadGardetro_WedFromDb(id)
        Assert.Equal("Κωστοπούλου", CStr(r.F_LName))
        Assert.True(r.W_Date_IsNull)
        Assert.Equal("Παππάς", CStr(r.M_LName))
    End Sub

    <Fact>
    Public Sub EditCheckRejectsTheNumberOfAnotherMarriage()
        DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", Nothing))
        Dim other As Long = DataProviderSql.AddSqlGardetro_Wed(Wed(2, "Νικολάου", Nothing))
        ' Record other (number 2) asking for number 1 collides with the first marriage, while
        ' number 3 is free.
        Assert.True(Globals.CheckExistance_EditWed(CInt(other), 2024, "2", 1, ""))
        Assert.False(Globals.CheckExistance_EditWed(CInt(other), 2024, "2", 3, ""))
    End Sub

    <Fact>
    Public Sub DeleteAMarriageWithItsAmendments()
        Dim id As Long = DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", Nothing))
        Dim keep As Long = DataProviderSql.AddSqlGardetro_Wed(Wed(2, "Νικολάου", Nothing))
        ' Two amendments are linked to id and one to keep, so the delete must remove exactly the
        ' first two.
        For Each wid As Long In {id, id, keep}
            Dim m As New GardetroMet
            m.WedID = wid : m.MetText = "Διόρθωση"
            DataProviderSql.AddSqlGardetroMet(m)
        Next
        ' The amendments are removed through their own call, with the ID passed as a string,
        ' before the marriage row is deleted. The counts below show that keep's amendment stays.
        DataProviderSql.DeleteSqlWedAllMet(CStr(id))
        DataProviderSql.DeleteSqlGardetro_Wed(id)
        Assert.True(ObjectDbLoader.LoadGardetro_WedFromDb(id).WedID_IsNull)
        ' Execute_ScalarSQL returns the count as a string.
        Assert.Equal("0", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Gardetro_M2M_Met WHERE WedID=" & id))
        Assert.Equal("1", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Gardetro_M2M_Met WHERE WedID=" & keep))
        Assert.Equal(keep, CLng(ObjectDbLoader.LoadGardetro_WedFromDb(keep).WedID))
    End Sub

    <Fact>
    Public Sub ListMarriages()
        DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παππάς", Nothing))
        DataProviderSql.AddSqlGardetro_Wed(Wed(2, "Νικολάου", Nothing))
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_WedFromDb(-1).Count)
        ' A count of 1 caps the list, while -1 gives both records.
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_WedFromDb(1).Count)
    End Sub

    <Fact>
    Public Sub SearchMarriages()
        DataProviderSql.AddSqlGardetro_Wed(Wed(1, "Παπαδόπουλος", New DateTime(2024, 6, 15)))
        DataProviderSql.AddSqlGardetro_Wed(Wed(2, "Παπαδάκης", New DateTime(2024, 8, 1)))
        DataProviderSql.AddSqlGardetro_Wed(Wed(3, "Νικολόπουλος", New DateTime(2024, 6, 20)))
        ' The lower-case "παπα*ος" matches "Παπαδόπουλος", so case is ignored. "Νικολόπουλος"
        ' fails the prefix. "Παπαδάκης" has no "ος" and also falls outside the June range.
        Dim found As Gardetro_WedCollection = Search("LoadAllGardetro_WedFromDb", -1,
            "pM_LName", "παπα*ος", "pW_FromDate", "2024-06-01", "pW_ToDate", "2024-06-30")
        Assert.Equal("Παπαδόπουλος", CStr(Assert.Single(found).M_LName))
        Dim w As Gardetro_Wed = Wed(4, "Βλάχος", Nothing) : w.M_BirthDate = New DateTime(1980, 1, 5)
        DataProviderSql.AddSqlGardetro_Wed(w)
        ' The birth-date filter takes the comparison operator and the quoted date as one string.
        ' Only Βλάχος has that M_BirthDate.
        Assert.Equal("Βλάχος", CStr(Assert.Single(Search("LoadAllGardetro_WedFromDb", -1, "pM_BirthDate", "= '1980-01-05'").Cast(Of Gardetro_Wed)()).M_LName))
    End Sub

    <Fact>
    Public Sub SearchMarriagesByTheTimeOfDayOfTheWeddingOrTheDeclaration()
        ' A's wedding time and B's declaration time are both 14:30, but on different dates
        ' (1900-01-01 and 2024-06-15). Each time filter finds only the record whose own field is
        ' 14:30, so only the time of day is compared.
        Dim a As Gardetro_Wed = Wed(1, "Α", Nothing) : a.W_Time = New DateTime(1900, 1, 1, 14, 30, 0) : a.DilW_Time = New DateTime(1900, 1, 1, 9, 0, 0)
        Dim b As Gardetro_Wed = Wed(2, "Β", Nothing) : b.W_Time = New DateTime(2024, 6, 15, 9, 0, 0) : b.DilW_Time = New DateTime(2024, 6, 15, 14, 30, 0)
        DataProviderSql.AddSqlGardetro_Wed(a) : DataProviderSql.AddSqlGardetro_Wed(b)
        Dim byWedding As Gardetro_WedCollection = Search("LoadAllGardetro_WedFromDb", -1, "pW_Time", "14:30")
        Assert.Equal("Α", CStr(Assert.Single(byWedding).M_LName))
        Dim byDeclaration As Gardetro_WedCollection = Search("LoadAllGardetro_WedFromDb", -1, "pDilW_Time", "14:30")
        Assert.Equal("Β", CStr(Assert.Single(byDeclaration).M_LName))
    End Sub

    <Fact>
    Public Sub KeepTheWeddingPlaces()
        Dim p As New Wed_Place
        p.W_PlaceDescr = "Δημαρχείο"
        ' The same object is added twice, with a new description the second time, which gives two
        ' rows. id keeps the first.
        Dim id As Long = DataProviderSql.AddSqlW_Place(p)
        p.W_PlaceDescr = "Αγίου Νικολάου"
        DataProviderSql.AddSqlW_Place(p)
        p = ObjectDbLoader.LoadWed_PlaceFromDb(id)
        p.W_PlaceDescr = "Ναός Αγίας Ειρήνης"
        DataProviderSql.UpdateSqlW_Place(p)
        Assert.Equal("Ναός Αγίας Ειρήνης", CStr(ObjectDbLoader.LoadWed_PlaceFromDb(id).W_PlaceDescr))
        ' The unfiltered list puts "Αγίου Νικολάου" ahead of the renamed "Ναός Αγίας Ειρήνης",
        ' which is alphabetical order.
        Assert.Equal("Αγίου Νικολάου", CStr(ObjectDbLoader.LoadAllW_PlaceFromDb(-1)(0).W_PlaceDescr))
        ' The lower-case "ναός*ειρ" matches the renamed place.
        Assert.Equal(id, CLng(Assert.Single(ObjectDbLoader.LoadAllW_PlaceFromDb("", "ναός*ειρ", -1)).W_PlaceID))
        DataProviderSql.DeleteSqlWed_Place(id)
        ' After the delete one place remains, and the ID filter for the deleted place returns
        ' nothing.
        Assert.Equal(1, ObjectDbLoader.LoadAllW_PlaceFromDb("", "", -1).Count)
        Assert.Equal(0, ObjectDbLoader.LoadAllW_PlaceFromDb(CStr(id), "", -1).Count)
    End Sub

    <Fact>
    Public Sub KeepTheOfficiants()
        Dim n As New WT_Name
        n.WT_NameDescr = "Χρήστος Αντωνίου" : n.WT_Title = "Δήμαρχος"
        Dim id As Long = DataProviderSql.AddSqlWT_Name(n)
        n.WT_NameDescr = "Αθανάσιος Πέτρου" : n.WT_Title = "Ιερέας"
        ' Reusing n after changing its fields inserts a second officiant.
        Dim other As Long = DataProviderSql.AddSqlWT_Name(n)
        n = ObjectDbLoader.LoadWT_NameFromDb(id)
        n.WT_Title = "Αντιδήμαρχος"
        DataProviderSql.UpdateSqlWT_Name(n)
        Assert.Equal("Αντιδήμαρχος", CStr(ObjectDbLoader.LoadWT_NameFromDb(id).WT_Title))
        ' The list puts "Αθανάσιος Πέτρου" before "Χρήστος Αντωνίου", in order of name.
        Assert.Equal(other, CLng(ObjectDbLoader.LoadAllWT_NameFromDb(-1)(0).WT_NameID))
        ' The pattern must match from the start, so "χρ*αντ" matches WT_NameDescr "Χρήστος
        ' Αντωνίου", not the title. It still finds the first officiant after the title change.
        Assert.Equal("Αντιδήμαρχος", CStr(Assert.Single(ObjectDbLoader.LoadAllWT_NameFromDb("", "χρ*αντ", -1)).WT_Title))
        DataProviderSql.DeleteSqlWT_Name(id)
        Assert.Equal(other, CLng(Assert.Single(ObjectDbLoader.LoadAllWT_NameFromDb("", "", -1)).WT_NameID))
        ' Loading the deleted ID gives a record whose WT_NameID is null.
        Assert.True(ObjectDbLoader.LoadWT_NameFromDb(id).WT_NameID_IsNull)
    End Sub

End Class
