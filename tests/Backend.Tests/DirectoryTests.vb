''' <summary>
''' Checks the lookup catalogues (doctors, clinics, cemeteries, registrars, signatures and postal
''' addresses) through add, load, update, list, search and delete calls, on a database reset by
''' TestDb.Fresh before each test. It also checks that Delete_Clinic_Recs purges births by
''' declaration date and deletes nothing when a date cannot be read. Other tests check that only one
''' registrar stays default and is copied into the application defaults, and that a signature marked
''' non-deletable refuses deletion.
''' </summary>
Public Class DirectoryTests

    Public Sub New()
        TestDb.Fresh()
    End Sub

    <Fact>
    Public Sub DoctorsAreKeptAndSearched()
        Dim id As Long = DataProviderSql.AddSqlGardetro_Doctors(New Gardetro_Doctors With {.Doctor_Descr = "Ζήσης", .Doctor_Location = "Λάρισα"})
        DataProviderSql.AddSqlGardetro_Doctors(New Gardetro_Doctors With {.Doctor_Descr = "Αλεξίου", .Doctor_Location = "Βόλος"})
        Dim d As Gardetro_Doctors = ObjectDbLoader.LoadGardetro_DoctorsFromDb(id)
        d.Doctor_Location = "Τρίκαλα"
        DataProviderSql.UpdateSqlGardetro_Doctors(d)
        Assert.Equal("Τρίκαλα", CStr(ObjectDbLoader.LoadGardetro_DoctorsFromDb(id).Doctor_Location))
        Assert.Equal(2, ObjectDbLoader.LoadAllGardetro_DoctorsFromDb(-1).Count)
        Assert.Equal("Αλεξίου", CStr(ObjectDbLoader.LoadAllGardetro_DoctorsFromDb(1)(0).Doctor_Descr))
        ' In the search fragment * is a wildcard and case is ignored, so the name pattern and the
        ' location fragment together find the renamed doctor.
        Assert.Equal(CInt(id), CInt(ObjectDbLoader.LoadAllGardetro_DoctorsFromDb("", "ζ*σ", "τρί", -1)(0).Doctor_ID))
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_DoctorsFromDb(CStr(id), "", "", -1).Count)
        DataProviderSql.DeleteSqlGardetro_Doctors(id)
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_DoctorsFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub ClinicsAreKeptAndTheirPlaceIsLookedUp()
        Dim id As Long = DataProviderSql.AddSqlKlinikes(New Klinikes With {.PERIGRAFH = "Μαιευτήριο Έλενα", .ODOS = "Αθήνα"})
        DataProviderSql.AddSqlKlinikes(New Klinikes With {.PERIGRAFH = "Ιασώ"})
        Dim k As Klinikes = ObjectDbLoader.LoadKlinikesFromDb(id)
        k.ODOS = "Πάτρα"
        DataProviderSql.UpdateSqlKlinikes(k)
        ' Get_Clinic_Place takes the id as text and returns the ODOS value as updated.
        Assert.Equal("Πάτρα", Globals.Get_Clinic_Place(CStr(id)))
        Assert.Equal("Ιασώ", CStr(ObjectDbLoader.LoadAllKlinikesFromDb(1)(0).PERIGRAFH))
        Assert.Equal(CInt(id), CInt(ObjectDbLoader.LoadAllKlinikesFromDb("", "μαι*έλ", "πάτ", "", "", "", "", "", "", "", "", -1)(0).ClinicID))
        DataProviderSql.DeleteSqlKlinikes(id)
        Assert.Equal(1, ObjectDbLoader.LoadAllKlinikesFromDb(-1).Count)
        ' For a deleted clinic the place lookup gives empty text, and loading gives an object with
        ' a Nothing key.
        Assert.Equal("", Globals.Get_Clinic_Place(CStr(id)))
        Assert.Null(ObjectDbLoader.LoadKlinikesFromDb(id).ClinicID)
    End Sub

    <Fact>
    Public Sub DeleteClinicRecsPurgesTheBirthsDeclaredInTheRangeBothEndsIncluded()
        For Each day As Integer In {1, 10, 20, 21}
            ' Declarations on days 1, 10, 20 and 21 of one month; the range covers the first three
            ' with both ends included, so one row is left.
            DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.Child_Weight = "3,250", .DilG_Date = New DateTime(2024, 3, day)})
        Next
        DataProviderSql.Delete_Clinic_Recs("2024-03-01", "2024-03-20")
        Assert.Equal("1", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Gardetro_Gen"))
    End Sub

    <Fact>
    Public Sub DeleteClinicRecsRefusesADateItCannotReadAndDeletesNothing()
        DataProviderSql.AddSqlGardetro_Gen(New Gardetro_Gen With {.Child_Weight = "3,250", .DilG_Date = New DateTime(2024, 3, 1)})
        ' An unreadable end date throws FormatException, and the count shows that nothing was
        ' deleted before the throw.
        Assert.Throws(Of FormatException)(Sub() DataProviderSql.Delete_Clinic_Recs("2024-03-01", "no date"))
        Assert.Equal("1", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Gardetro_Gen"))
    End Sub

    <Fact>
    Public Sub CemeteriesAreKeptAndSearched()
        Dim id As Long = DataProviderSql.AddSqlGardetro_Cemeteries(New Table_TwoFields With {.T_Descr = "Α' Νεκροταφείο"})
        DataProviderSql.AddSqlGardetro_Cemeteries(New Table_TwoFields With {.T_Descr = "Β' Νεκροταφείο"})
        Dim c As Table_TwoFields = ObjectDbLoader.LoadGardetro_CemeteriesFromDb(id)
        c.T_Descr = "Ζωγράφου"
        DataProviderSql.UpdateSqlGardetro_Cemeteries(c)
        Assert.Equal("Ζωγράφου", CStr(ObjectDbLoader.LoadGardetro_CemeteriesFromDb(id).T_Descr))
        Assert.Equal("Β' Νεκροταφείο", CStr(ObjectDbLoader.LoadAllGardetro_CemeteriesFromDb(1)(0).T_Descr))
        ' The id and description filters combine: the id matches with the wildcard fragment of its
        ' new name but not with the other cemetery's name.
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_CemeteriesFromDb(CStr(id), "ζω*φ", -1).Count)
        Assert.Equal(0, ObjectDbLoader.LoadAllGardetro_CemeteriesFromDb(CStr(id), "Β'", -1).Count)
        DataProviderSql.DeleteSqlGardetro_Cemeteries(CStr(id))
        Assert.Equal(1, ObjectDbLoader.LoadAllGardetro_CemeteriesFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub RegistrarsKeepOneDefaultAndTheOneOnDutyIsFound()
        ' Adding a second default registrar clears the flag on the first and writes the new id
        ' into the application defaults.
        Dim a As Long = DataProviderSql.AddSqlLixiarxos(New Lixiarxos With {.LixiarxosName = "Παππάς", .IsDefault = True, .ActiveFrom = New DateTime(2020, 1, 1), .ActiveTo = New DateTime(2020, 12, 31)})
        Dim b As Long = DataProviderSql.AddSqlLixiarxos(New Lixiarxos With {.LixiarxosName = "Οικονόμου", .IsDefault = True})
        Assert.False(CBool(ObjectDbLoader.LoadLixiarxosFromDb(a).IsDefault))
        Assert.Equal(CStr(b), Globals.GetDefaultValue(Globals.App_ID, "gardetro_lixiarxos_id"))
        Dim l As Lixiarxos = ObjectDbLoader.LoadLixiarxosFromDb(a)
        l.IsDefault = True
        ' Flagging the first registrar again through an update moves both the stored default name
        ' and id back to it.
        DataProviderSql.UpdateSqlLixiarxos(l)
        Assert.Equal("Παππάς", Globals.GetDefaultValue(Globals.App_ID, "gardetro_lixiarxos_name"))
        Assert.Equal(CStr(a), Globals.GetDefaultValue(Globals.App_ID, "gardetro_lixiarxos_id"))
        ' With "0" in the third position and a name fragment, the test expects the second
        ' registrar, which is no longer default.
        Assert.Equal(CInt(b), CInt(ObjectDbLoader.LoadAllLixiarxosFromDb("", "οικ", "0", -1)(0).LixiarxosID))
        ' Get_Lixiarxo returns the registrar on duty at a date, with the name at index 1. The last
        ' day of the active period still counts, and the next day gives an empty result.
        Assert.Equal("Παππάς", CStr(Globals.Get_Lixiarxo("2020-12-31")(1)))
        Assert.Empty(Globals.Get_Lixiarxo("2021-01-01"))
        DataProviderSql.DeleteSqlLixiarxos(b)
        Assert.Equal(1, ObjectDbLoader.LoadAllLixiarxosFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub SignaturesAreKeptAndAnAddedOneMayBeDeleted()
        Dim id As Long = DataProviderSql.AddSqlTorlafen_Signatures(New Torlafen_Signatures With {.S_Title = "Ο Ληξίαρχος", .S_Text = "κείμενο"})
        Dim s As Torlafen_Signatures = ObjectDbLoader.LoadTorlafen_SignaturesFromDb(id)
        ' A newly added signature allows deletion.
        Assert.True(CBool(s.S_Allow_Delete))
        s.S_Order = 2
        DataProviderSql.UpdateSqlTorlafen_Signatures(s)
        Assert.Equal("2", CStr(ObjectDbLoader.LoadAllTorlafen_SignaturesFromDb(-1)(0).S_Order))
        Assert.Equal(1, ObjectDbLoader.LoadAllTorlafen_SignaturesFromDb(CStr(id), "ο λη*α", -1).Count)
        DataProviderSql.DeleteSqlTorlafen_Signatures(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllTorlafen_SignaturesFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub ASignatureThatDoesNotAllowDeletingIsShownAsSuchAndKept()
        Dim id As Long = DataProviderSql.AddSqlTorlafen_Signatures(New Torlafen_Signatures With {.S_Title = "Ο Δήμαρχος"})
        ' The flag is cleared directly in the table. The list then shows it, deletion throws
        ' ApplicationException, and the row stays.
        Globals.SetDataSet("UPDATE Torlafen_Signatures SET S_Allow_Delete = 0")
        Assert.False(CBool(ObjectDbLoader.LoadAllTorlafen_SignaturesFromDb("", "", -1)(0).S_Allow_Delete))
        Assert.Throws(Of ApplicationException)(Sub() DataProviderSql.DeleteSqlTorlafen_Signatures(id))
        Assert.Equal(1, ObjectDbLoader.LoadAllTorlafen_SignaturesFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub PostalAddressesAreKeptAndSearched()
        Dim id As Long = DataProviderSql.AddSqlTorlafen_EltaAddress(New AddrRoad With {.street = "Πανεπιστημίου", .no = "12", .zip = "10679", .area = "Αθήνα"})
        DataProviderSql.AddSqlTorlafen_EltaAddress(New AddrRoad With {.street = "Πατησίων", .no = "12", .zip = "10434", .area = "Αθήνα"})
        Dim a As AddrRoad = ObjectDbLoader.LoadTorlafen_EltaAddressFromDb(id)
        a.no = "14"
        DataProviderSql.UpdateSqlTorlafen_EltaAddress(a)
        ' zip reads back as a number and is left unchanged by the update to the street number.
        Assert.Equal(10679L, CLng(ObjectDbLoader.LoadTorlafen_EltaAddressFromDb(id).zip))
        Assert.Equal(1, ObjectDbLoader.LoadAllTorlafen_EltaAddressFromDb(1).Count)
        ' Street and area fragments ignore case, and each fragment here fits both addresses.
        Assert.Equal(2, ObjectDbLoader.LoadAllTorlafen_EltaAddressFromDb("πα", "", "", "αθ", -1).Count)
        Assert.Equal(CInt(id), CInt(ObjectDbLoader.LoadAllTorlafen_EltaAddressFromDb("", "14", "10679", "", -1)(0).Addr_ID))
        DataProviderSql.DeleteSqlTorlafen_EltaAddress(id)
        Assert.Equal(1, ObjectDbLoader.LoadAllTorlafen_EltaAddressFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub APostalAddressWithoutZipLoadsWithNoZip()
        Dim id As Long = DataProviderSql.AddSqlTorlafen_EltaAddress(New AddrRoad With {.street = "Ερμού"})
        ' Without a zip, the field loads as Nothing in both the single load and the list search.
        Assert.Null(ObjectDbLoader.LoadTorlafen_EltaAddressFromDb(id).zip)
        Assert.Null(ObjectDbLoader.LoadAllTorlafen_EltaAddressFromDb("ερ", "", "", "", -1)(0).zip)
    End Sub

End Class
