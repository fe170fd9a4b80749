''' <summary>
''' Exercises the book-entry register, its categories, its notes and note types, and the volume
''' style, against a database that the constructor rebuilds with TestDb.Fresh before each test, so
''' each test starts from empty tables. The shared helpers insert rows through DataProviderSql and
''' return the new ids. The tests pass those ids to ObjectDbLoader and Globals to check lookups,
''' searches, numbering and volume conversion. A note needs the id of a type made by AddType first,
''' and the numbering checks read defaults that SetDefaultValue must store beforehand.
''' </summary>
Public Class BookTests

    Public Sub New()
        TestDb.Fresh()
    End Sub

    ''' <summary>
    ''' Inserts a minimal entry identified by year, volume and number. The surname defaults to a
    ''' fixed value, category and district stay Nothing unless given, and the date is fixed, so
    ''' between calls only the identifying fields vary.
    ''' </summary>
    Private Shared Function AddEntry(etos As Integer, tomos As String, ar As Integer, Optional lname As String = "Παπαδόπουλος", Optional cat As Object = Nothing, Optional dd As Object = Nothing) As Long
        Dim b As New Gardetro_BookEkth
        b.Gardetro_EkthEtos = etos : b.Gardetro_EkthTomos = tomos : b.Gardetro_EkthArTomos = ar : b.ID_OTADD_ID = dd
        b.Gardetro_EkthEgegram_L = lname : b.Gardetro_EkthKatigID = cat : b.Gardetro_EkthDate = New DateTime(2024, 5, 6)
        Return DataProviderSql.AddSqlGardetro_BookEkth(b)
    End Function

    Private Shared Function AddDD(descr As String) As Long
        Dim dd As New DD : dd.DDDescr = descr
        Return DataProviderSql.AddSqlDD(dd)
    End Function

    Private Shared Function AddCat(descr As String, template As String) As Long
        Dim c As New Gardetro_EkthCat : c.EkthCat_Descr = descr : c.EkthCat_Template = template
        Return DataProviderSql.AddSqlGardetro_EkthCat(c)
    End Function

    Private Shared Function AddType(title As String, type As Integer) As Long
        Dim t As New GardetroMetavoles : t.MetTitle = title : t.MetText = "Πρότυπο " & title : t.MetType = type
        Return DataProviderSql.AddSqlGardetroMetavoles(t)
    End Function

    ''' <summary>
    ''' GenID, DeathID and order stay Nothing when omitted. The no-order test relies on order
    ''' staying Nothing rather than becoming 0.
    ''' </summary>
    Private Shared Function AddNote(metID As Long, text As String, Optional genID As Object = Nothing, Optional deathID As Object = Nothing, Optional order As Object = Nothing) As Long
        Dim m As New GardetroMet
        m.MetID = metID : m.MetText = text : m.GenID = genID : m.DeathID = deathID : m.MetOrder = order
        m.MetDate = New DateTime(2024, 2, 1) : m.MetPrint = True
        Return DataProviderSql.AddSqlGardetroMet(m)
    End Function

    ''' <summary>
    ''' Wraps the positional search overload so that a test sets only the death link, the type id or
    ''' the text. Every other filter is passed empty, which leaves it off, and -1 asks for no row
    ''' cap.
    ''' </summary>
    Private Shared Function FindNotes(Optional deathID As String = "", Optional metID As String = "", Optional text As String = "") As GardetroMetCollection
        Return ObjectDbLoader.LoadAllGardetroMetFromDb("", "", deathID, "", "", metID, text, "", "", "", -1)
    End Function

    <Fact>
    Public Sub BookEntry_RecordOpenEditDeleteWithTheChecks()
        Dim job As New Epaggelma : job.EpagDescr = "Γεωργός"
        Dim lx As New Lixiarxos : lx.LixiarxosName = "Ληξίαρχος Α"
        ' The last argument is a district filter. Before any insert the year, volume and number
        ' are free, and an empty filter means any district.
        Assert.False(Globals.CheckExistance_Ekth(2024, "1", 1, ""))
        Dim b As New Gardetro_BookEkth
        b.Gardetro_EkthEtos = 2024 : b.Gardetro_EkthTomos = "1" : b.Gardetro_EkthArTomos = 1 : b.ID_OTADD_ID = AddDD("Κέντρο")
        b.Gardetro_EkthKatigID = AddCat("Δήλωση", "κείμενο") : b.Gardetro_EkthDilousJobID = DataProviderSql.AddSqlEpaggelma(job)
        b.Gardetro_LixiarxosID = DataProviderSql.AddSqlLixiarxos(lx) : b.Gardetro_EkthDilousDDID = AddDD("Πλάκα")
        Dim id As Long = DataProviderSql.AddSqlGardetro_BookEkth(b)
        ' A second entry at number 2 of the same volume gives the edit check a conflicting row to
        ' find.
        AddEntry(2024, "1", 2)
        Assert.True(Globals.CheckExistance_Ekth(2024, "1", 1, ""))
        Assert.False(Globals.CheckExistance_Ekth(2024, "1", 1, "99"))
        ' The edit check skips the record being edited. Its own number 1 is not a clash, while
        ' number 2, held by the other entry, is.
        Assert.False(Globals.CheckExistance_EditBookEkth(id, 2024, "1", 1, ""))
        Assert.True(Globals.CheckExistance_EditBookEkth(id, 2024, "1", 2, ""))
        ' Reloading resolves each foreign key to its description, so all five lookups inserted
        ' above come back as text.
        b = ObjectDbLoader.LoadGardetro_BookEkthFromDb(id)
        Assert.Equal("Κέντρο", CStr(b.OTA_DDDescr))
        Assert.Equal("Πλάκα", CStr(b.Gardetro_EkthDilousDD_Descr))
        Assert.Equal("Δήλωση", CStr(b.EkthCat_Descr))
        Assert.Equal("Γεωργός", CStr(b.JobDescr))
        Assert.Equal("Ληξίαρχος Α", CStr(b.LixiarxosName))
        b.Gardetro_EkthDescr = "νέο κείμενο" : b.Gardetro_EkthArTomos = 3
        DataProviderSql.UpdateSqlGardetro_BookEkth(b)
        b = ObjectDbLoader.LoadGardetro_BookEkthFromDb(id)
        Assert.Equal("νέο κείμενο", CStr(b.Gardetro_EkthDescr))
        Assert.Equal(3, CInt(b.Gardetro_EkthArTomos))
        DataProviderSql.DeleteSqlGardetro_BookEkth(id)
        ' A missing id still yields an object, with Nothing in its key, rather than Nothing
        ' itself.
        Assert.Null(ObjectDbLoader.LoadGardetro_BookEkthFromDb(id).Gardetro_EkthID)
    End Sub

    <Fact>
    Public Sub BookEntries_ListAndSearch()
        Dim cat As Long = AddCat("Δήλωση", "")
        AddEntry(2024, "1", 1, "Παπαδόπουλος", cat, AddDD("Κέντρο"))
        AddEntry(2024, "12", 1, "Νικολάου")
        AddEntry(2023, "1", 1, "Παπαδάκης")
        ' -1 returns all rows and a positive value caps the count: 3 entries with -1, 2 with a cap
        ' of 2. With a cap of 1, the test expects the row carrying the district.
        Assert.Equal(3, ObjectDbLoader.LoadAllGardetro_BookEkthFromDb(-1).Count)
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_BookEkthFromDb(2).Count)
        Assert.Equal("Κέντρο", CStr(ObjectDbLoader.LoadAllGardetro_BookEkthFromDb(1)(0).OTA_DDDescr))
        ' Empty filters are off. This call sets only the second and third positions and expects
        ' two of the three entries.
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_BookEkthFromDb("", "2024", "1", "", "", "", "", "", -1).Count)
        ' Matching ignores case and finds the fragment inside the surname, not only at its start.
        ' The upper-case fragment occurs in the middle of two stored surnames and is absent from
        ' the third.
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_BookEkthFromDb("", "", "", "", "", "", "ΠΑΔ", "", -1).Count)
        ' With two filters set, only the entry linked to the category matches, and it still
        ' carries its district description.
        Dim found As Gardetro_BookEkthCollection = ObjectDbLoader.LoadAllGardetro_BookEkthFromDb("", "", "", "1", "", "", "", CStr(cat), -1)
        Assert.Equal(1, found.Count)
        Assert.Equal("Κέντρο", CStr(found(0).OTA_DDDescr))
    End Sub

    <Fact>
    Public Sub BookNumbering_ProposesTheNextNumberUntilTheVolumeIsFull()
        ' The three defaults give the current year, the current volume and the capacity of a
        ' volume. With a capacity of 2, volume 2 fills after its second entry.
        Globals.SetDefaultValue(Globals.App_ID, "BookEkth_etos", "2024")
        Globals.SetDefaultValue(Globals.App_ID, "BookEkth_tomos", "2")
        Globals.SetDefaultValue(Globals.App_ID, "BookEkth_MAX_AR_TOMOS", "2")
        AddEntry(2024, "2", 1)
        ' The highest volume used in a year comes back as text, and as empty text for a year with
        ' no entries.
        Assert.Equal("2", Globals.GetMaxTomos_BookEkth(2024))
        Assert.Equal("", Globals.GetMaxTomos_BookEkth(2025))
        Assert.Equal("2", Globals.GetTomosForYear_BookEkth(2024))
        ' With number 1 used in volume 2, the highest number is 1 and the proposed next number is
        ' 2.
        Assert.Equal(1, Globals.GetMaxArTomos_BookEkth(2024, "2"))
        Assert.Equal(2, Globals.GetArTomosForYearAndTomos_BookEkth(2024, "2"))
        AddEntry(2024, "2", 2)
        ' Number 2 brings the volume to its capacity. The proposed volume becomes the marker
        ' "Full" and the proposed number becomes 0.
        Assert.Equal("Full", Globals.GetTomosForYear_BookEkth(2024))
        Assert.Equal(0, Globals.GetArTomosForYearAndTomos_BookEkth(2024, "2"))
    End Sub

    <Fact>
    Public Sub Categories_KeepAndFetchTheTemplate()
        Dim id As Long = AddCat("Δήλωση γέννησης", "Ο/Η {0}")
        AddCat("Αλλαγή ονόματος", "")
        Dim c As Gardetro_EkthCat = ObjectDbLoader.LoadGardetro_EkthCatFromDb(id)
        c.EkthCat_Template = "Ο/Η {1}"
        DataProviderSql.UpdateSqlGardetro_EkthCat(c)
        ' Get_EkthTemplate takes the category id as text and returns the template as updated, not
        ' as first inserted.
        Assert.Equal("Ο/Η {1}", Globals.Get_EkthTemplate(CStr(id)))
        Assert.Equal("Αλλαγή ονόματος", CStr(ObjectDbLoader.LoadAllGardetro_EkthCatFromDb(1)(0).EkthCat_Descr))
        ' The description search ignores case, so a lower-case fragment matches the capitalised
        ' description, and only one of the two categories.
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_EkthCatFromDb("", "δήλ", -1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_EkthCatFromDb(CStr(id), "", -1).Count)
        DataProviderSql.DeleteSqlGardetro_EkthCat(id)
        ' After deletion, the template lookup returns empty text rather than failing.
        Assert.Equal("", Globals.Get_EkthTemplate(CStr(id)))
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_EkthCatFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub Notes_AddEditListSearchRemove()
        Dim fix As Long = AddType("Διόρθωση", 1)
        Dim other As Long = AddType("Διαζύγιο", 2)
        Dim aa As Long = AddNote(fix, "Διορθώθηκε το όνομα", deathID:=7, order:=1)
        AddNote(other, "Λύθηκε ο γάμος", genID:=3)
        AddNote(fix, "Άλλη διόρθωση", genID:=3)
        ' Loading a note by its id, given as text, also brings back the title of its type.
        Dim m As GardetroMet = ObjectDbLoader.LoadGardetroMetFromDb(CStr(aa))
        Assert.Equal("Διόρθωση", CStr(m.MetTitle))
        Assert.Equal(1, CInt(m.MetOrder))
        m.MetText = "Διορθώθηκε το επώνυμο"
        DataProviderSql.UpdateSqlGardetroMet(m)
        Assert.Equal("Διορθώθηκε το επώνυμο", CStr(ObjectDbLoader.LoadGardetroMetFromDb(CStr(aa)).MetText))
        Assert.Equal(3, ObjectDbLoader.LoadAllGardetroMetFromDb(-1).Count)
        ' Each finder filter narrows on its own: one note links to death 7, and two notes share
        ' the first type.
        Assert.Equal(1, FindNotes(deathID:="7").Count)
        Assert.Equal(2, FindNotes(metID:=CStr(fix)).Count)
        ' The text search ignores case, so the lower-case fragment finds the note whose text
        ' starts with a capital.
        Assert.Equal("Λύθηκε ο γάμος", CStr(FindNotes(text:="λύθ")(0).MetText))
        ' Removes every note with GenID 3, here two of the three, and leaves the note linked only
        ' to a death.
        DataProviderSql.DeleteSqlGardetroAllMet("3")
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetroMetFromDb(-1).Count)
        DataProviderSql.DeleteSqlGardetroMet(CStr(aa))
        Assert.Equal(0, ObjectDbLoader.LoadAllGardetroMetFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub Notes_WithoutAnOrderReadBackAndUpdate()
        Dim aa As Long = AddNote(AddType("Διόρθωση", 1), "χωρίς σειρά", genID:=3)
        Dim m As GardetroMet = ObjectDbLoader.LoadGardetroMetFromDb(CStr(aa))
        ' An omitted order must come back as Nothing from the single load, the list load and the
        ' search alike, never as 0.
        Assert.Null(m.MetOrder)
        Assert.Null(ObjectDbLoader.LoadAllGardetroMetFromDb(-1)(0).MetOrder)
        Assert.Null(FindNotes(text:="χωρ")(0).MetOrder)
        m.MetText = "ακόμη χωρίς σειρά"
        ' An update that does not touch the order must not write a value into it either.
        DataProviderSql.UpdateSqlGardetroMet(m)
        Assert.Null(ObjectDbLoader.LoadGardetroMetFromDb(CStr(aa)).MetOrder)
    End Sub

    <Fact>
    Public Sub NoteTypes_KeepTheCatalogue()
        Dim id As Long = AddType("Διόρθωση", 1)
        AddType("Αναγνώριση", 2)
        Dim t As GardetroMetavoles = ObjectDbLoader.LoadGardetroMetavolesFromDb(id)
        Assert.Equal("Πρότυπο Διόρθωση", CStr(t.MetText))
        ' No_Delete is stored with the type, and the update persists it together with the new
        ' title.
        t.MetTitle = "Διόρθωση στοιχείων" : t.No_Delete = True
        DataProviderSql.UpdateSqlGardetroMetavoles(t)
        t = ObjectDbLoader.LoadGardetroMetavolesFromDb(id)
        Assert.Equal("Διόρθωση στοιχείων", CStr(t.MetTitle))
        Assert.True(CBool(t.No_Delete))
        ' With a cap of 1, the test expects the second type.
        Assert.Equal("Αναγνώριση", CStr(ObjectDbLoader.LoadAllGardetroMetavolesFromDb(1)(0).MetTitle))
        ' With a title fragment in lower case and "1" in the fourth position, only the renamed
        ' type matches.
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetroMetavolesFromDb("", "διόρ", "", "1", -1).Count)
        DataProviderSql.DeleteSqlGardetroMetavoles(id)
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetroMetavolesFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub VolumeStyle_ChooseGreekAndConvert()
        ' The stored style is reported back as text by Check_Tomos_Type. The test fills the
        ' conversion table only after setting the style, then converts.
        DataProviderSql.Update_Gardetro_Id_Tomos(2)
        Assert.Equal("2", Globals.Check_Tomos_Type())
        Globals.Fill_TomosTable()
        ' In style 2, volume 2 converts to the Greek numeral letter and back again.
        Assert.Equal("Β", Globals.ConvertTomos_ToString("2"))
        Assert.Equal("2", Globals.ConvertTomos_ToInteger("Β"))
    End Sub

    <Fact>
    Public Sub VolumeStyle_ArabicAndLatinAreRecognised()
        ' A fresh database reports style 1.
        Assert.Equal("1", Globals.Check_Tomos_Type())
        DataProviderSql.Update_Gardetro_Id_Tomos(3)
        Assert.Equal("3", Globals.Check_Tomos_Type())
        Globals.Fill_TomosTable()
        ' In style 3, volume 2 is written as a Roman numeral.
        Assert.Equal("II", Globals.ConvertTomos_ToString("2"))
    End Sub

    <Fact>
    Public Sub ConvertTomos_PassesUnknownVolumesThrough()
        Globals.Fill_TomosTable()
        ' A volume absent from the table passes through unchanged in both directions. An unknown
        ' letter converts to "0", and empty text stays empty.
        Assert.Equal("7", Globals.ConvertTomos_ToString("7"))
        Assert.Equal("7", Globals.ConvertTomos_ToInteger("7"))
        Assert.Equal("0", Globals.ConvertTomos_ToInteger("Ω"))
        Assert.Equal("", Globals.ConvertTomos_ToInteger(""))
    End Sub

End Class
