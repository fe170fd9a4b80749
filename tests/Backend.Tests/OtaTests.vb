''' <summary>
''' Exercises the Ota, DD, Nomos and Nomarxia records through DataProviderSql writes and
''' ObjectDbLoader reads, the installation parameters in SelroTo_Params, and the link to a second
''' registry database named by Globals.Dim_ConString. xUnit builds a new instance per test, so the
''' constructor gives each test its own database file and Dispose clears the registry link
''' afterwards. NewOta and NewDD create parent rows on demand: every NewOta call first inserts its
''' own Nomos, and NewDD needs an existing Ota id. Registry switches Globals.ConString while it
''' builds the second database and restores it before returning.
''' </summary>
Public Class OtaTests
    Implements IDisposable

    Public Sub New()
        ' Fresh points Globals.ConString at a new copy of the schema, so identity values start
        ' again in every test; later asserts rely on this, for example the second Ota created
        ' getting id 2.
        TestDb.Fresh()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Globals.Dim_ConString = ""
    End Sub

    Private Shared Function NewOta(name As String) As Long
        Dim nomos As Long = DataProviderSql.AddSqlNomos(New Nomos With {.NomosDescr = "Αττικής"})
        Return DataProviderSql.AddSqlOta(New Ota With {.OtaDescr = name, .NomosID = nomos})
    End Function

    Private Shared Function NewDD(ota As Long, name As String) As Long
        Return DataProviderSql.AddSqlDD(New DD With {.OtaID = ota, .DDDescr = name})
    End Function

    ' A second database holding the registry's DimParam, ListOta and ListNomos.
    Private Shared Function Registry(withParam As Boolean) As String
        ' TestDb.Fresh overwrites Globals.ConString, so the main database's string is kept here
        ' and put back once the registry file is built.
        Dim main As String = Globals.ConString
        TestDb.Fresh(withSchema:=False)
        ' The ListOta row 7 points at NomosID 2, which the ListNomos row resolves to 'Νομός Υ';
        ' the default-value test expects exactly these texts.
        Globals.SetDataSet("CREATE TABLE DimParam (DimCurrentOtaID int); CREATE TABLE ListOta (OtaID int, OtaDescr nvarchar(50), NomosID int); " &
                           "CREATE TABLE ListNomos (NomosID int, NomosDescr nvarchar(50)); INSERT INTO ListOta VALUES (7, N'Δήμος Χ', 2); INSERT INTO ListNomos VALUES (2, N'Νομός Υ')")
        ' An empty DimParam is what the failure test relies on to make Get_Dimotologio_OTA_info
        ' return False.
        If withParam Then Globals.SetDataSet("INSERT INTO DimParam VALUES (7)")
        Dim reg As String = Globals.ConString
        Globals.ConString = main
        Return reg
    End Function

    Private Shared Sub Citizens(rows As String)
        ' Both lookup rows get id 1, so caller rows use 1 in their sixth and seventh columns to
        ' join them; each tuple must give the eight DimMain columns in the listed order.
        Globals.SetDataSet("INSERT INTO DimCmbStatus VALUES (1, N'Ενεργός'); INSERT INTO DimCmbFylo VALUES (1, N'Άρρεν'); " &
            "INSERT INTO DimMain (DimMainID, ED_NeosArithMeridas, DimMerida, DimOnoma, DimSxeshID, DimStatusID, DimFyloID, AaSyzygou) VALUES " & rows)
    End Sub

    <Fact>
    Public Sub MunicipalityIsAddedListedUpdatedAndDeleted()
        Dim id As Long = NewOta("Αθηναίων")
        Dim o As Ota = ObjectDbLoader.LoadOtaFromDb(id)
        Assert.Equal("Αττικής", CStr(o.NomosDescr))
        o.OtaDescr = "Δήμος Αθηναίων"
        DataProviderSql.UpdateSqlOta(o)
        ' An argument of 1 caps the list at one row, while -1 lists every row.
        Assert.Equal("Δήμος Αθηναίων", CStr(ObjectDbLoader.LoadAllOtaFromDb(1)(0).OtaDescr))
        ' In the eleven-argument search the third text matches the "Δήμος" prefix of the new
        ' description, and the empty texts add no condition.
        Assert.Equal(1, ObjectDbLoader.LoadAllOtaFromDb("", "", "Δήμος", "", "", "", "", "", "", "", -1).Count)
        DataProviderSql.DeleteSqlOta(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllOtaFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub OnlyATwelveDigitKalIdStartingWith9MarksAKallikratisMunicipality()
        ' Three Kal_ID cases: 12 digits starting with 9, 12 digits starting with 1, and 11 digits
        ' starting with 9. Each NewOta(k) runs before its UPDATE, so the Ota ids are 1, 2 and 3 in
        ' that order.
        For Each k As String In {"912345678901", "112345678901", "91234567890"}
            Globals.SetDataSet("UPDATE SelroTo SET Kal_ID='" & k & "' WHERE OtaID=" & NewOta(k))
        Next
        ' The second Ota gets a StartDate yet still loads without the suffix, so a date alone does
        ' not mark a row.
        Globals.SetDataSet("UPDATE SelroTo SET StartDate='2011-01-01' WHERE Kal_ID LIKE '1%'")
        ' The ninth filter text "1" keeps only marked rows; "0" keeps the rest, here the
        ' 1-prefixed and the 11-digit ids, hence a count of 2.
        Dim kal As OtaCollection = ObjectDbLoader.LoadAllOtaFromDb("", "", "", "", "", "", "", "", "1", "", -1)
        Assert.Equal("912345678901 (ΚΑΛ)", CStr(Assert.Single(kal.ToArray()).OtaDescr))
        Assert.Equal("112345678901", CStr(ObjectDbLoader.LoadOtaFromDb(2).OtaDescr))
        Assert.Equal(2, ObjectDbLoader.LoadAllOtaFromDb("", "", "", "", "", "", "", "", "0", "", -1).Count)
    End Sub

    <Fact>
    Public Sub DistrictIsAddedListedUpdatedAndDeleted()
        Dim ota As Long = NewOta("Αθηναίων")
        Dim id As Long = NewDD(ota, "Κηφισιάς")
        Dim d As DD = ObjectDbLoader.LoadDDFromDb(id)
        Assert.Equal("Αθηναίων", CStr(d.OtaDescr))
        d.DDDescr = "Νέας Κηφισιάς"
        d.DDIsEdra = True
        DataProviderSql.UpdateSqlDD(d)
        Assert.Equal("Νέας Κηφισιάς", CStr(ObjectDbLoader.LoadAllDDFromDb(1)(0).DDDescr))
        ' The parent OtaID as text and the "Νέας" prefix together match only the renamed DD.
        Assert.Equal(1, ObjectDbLoader.LoadAllDDFromDb("", CStr(ota), "Νέας", "", "", "1", "", -1).Count)
        DataProviderSql.DeleteSqlDD(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllDDFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub TheInstallationsDistrictsAreThoseOfItsMunicipality()
        Dim ota As Long = NewOta("Αθηναίων")
        Dim own As Long = NewDD(ota, "Α")
        Dim other As Long = NewDD(ota, "Β")
        Dim foreign As Long = NewDD(NewOta("Πειραιώς"), "Γ")
        DataProviderSql.UpdateSqlOta_Params(New Ota_Params With {.Ota_ID = ota, .Ota_DD_ID = own})
        ' DD_IDExists returns the configured Ota_DD_ID only while that DD belongs to Ota_ID; once
        ' it points at the other Ota's DD, no rows come back.
        Assert.Equal(own, CLng(Assert.Single(Globals.DD_IDExists().Tables(0).Rows)("DDID")))
        Assert.Equal(2, Globals.Load_Custom_DD("").Tables(0).Rows.Count)
        ' An empty argument lists both DDs of the installation's Ota and leaves out the foreign
        ' one; passing an id drops that DD, leaving only "other".
        Assert.Equal(other, CLng(Assert.Single(Globals.Load_Custom_DD(CStr(own)).Tables(0).Rows)("DDID")))
        DataProviderSql.UpdateSqlOta_Params(New Ota_Params With {.Ota_ID = ota, .Ota_DD_ID = foreign})
        Assert.Empty(Globals.DD_IDExists().Tables(0).Rows)
    End Sub

    <Fact>
    Public Sub PrefectureIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlNomos(New Nomos With {.NomosDescr = "Αττικής"})
        DataProviderSql.UpdateSqlNomos(New Nomos With {.NomosID = id, .NomosDescr = "Βοιωτίας"})
        Assert.Equal("Βοιωτίας", CStr(ObjectDbLoader.LoadNomosFromDb(id).NomosDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllNomosFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllNomosFromDb(CStr(id), "Βοι", "", -1).Count)
        DataProviderSql.DeleteSqlNomos(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllNomosFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub TheKallikratisListLeavesOutPrefecturesWithLongIds()
        ' Rows go straight into Torlafen_Nomos so their ids can be chosen: 1 and 10001. The "KAL"
        ' filter keeps 1 and drops 10001.
        Globals.SetDataSet("INSERT INTO Torlafen_Nomos (NomosID, NomosDescr) VALUES (1, N'Α'), (10001, N'Β')")
        Assert.Equal("Α", CStr(Assert.Single(ObjectDbLoader.LoadAllNomosFromDb("", "", "KAL", -1).ToArray()).NomosDescr))
        Assert.Equal(2, ObjectDbLoader.LoadAllNomosFromDb("", "", "", -1).Count)
    End Sub

    <Fact>
    Public Sub PrefecturalAuthorityIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlNomarxia(New Nomarxia With {.NomarxDescr = "Ανατολικής Αττικής"})
        DataProviderSql.UpdateSqlNomarxia(New Nomarxia With {.NomarxID = id, .NomarxDescr = "Δυτικής Αττικής"})
        Assert.Equal("Δυτικής Αττικής", CStr(ObjectDbLoader.LoadNomarxiaFromDb(id).NomarxDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllNomarxiaFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllNomarxiaFromDb(CStr(id), "Δυτ", -1).Count)
        DataProviderSql.DeleteSqlNomarxia(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllNomarxiaFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub InstallationParametersAreSavedAndLoaded()
        Dim ota As Long = NewOta("Αθηναίων")
        Dim dd As Long = NewDD(ota, "Κέντρου")
        ' Only ids are saved for the Ota and its DD; LoadAll_OTA_Params resolves them to OtaDescr
        ' and OtaDDDescr.
        DataProviderSql.UpdateSqlOta_Params(New Ota_Params With {.Ota_IsDimos = True, .Ota_Name_Gen = "Δήμου Αθηναίων", .Ota_ID = ota, .Ota_DD_ID = dd})
        Dim p As Ota_Params = ObjectDbLoader.LoadAll_OTA_Params()
        Assert.Equal("Δήμου Αθηναίων", CStr(p.Ota_Name_Gen))
        Assert.Equal("Αθηναίων", CStr(p.OtaDescr))
        Assert.Equal("Κέντρου", CStr(p.OtaDDDescr))
        Assert.False(Globals.Check_TorlafenKeys())
        ' The update sets the stored flag and also the cached Globals.TorlafenKeys, and both are
        ' checked.
        DataProviderSql.Update_Ota_Params_TorlafenKeys(New Ota_Params With {.TorlafenKeys = True})
        Assert.True(Globals.Check_TorlafenKeys())
        Assert.True(Globals.TorlafenKeys)
        ' The apostrophe in the path checks that a single quote reaches Icon_Dimou intact.
        Globals.Icon_Dimou("C:\O'Brien\logo.png")
        Assert.Equal("C:\O'Brien\logo.png", Globals.Execute_ScalarSQL("SELECT Icon_Dimou FROM SelroTo_Params"))
    End Sub

    <Fact>
    Public Sub KeysOffOrUnsetMeanNotTheProductionDatabase()
        Globals.TorlafenKeys = True
        DataProviderSql.Update_Ota_Params_TorlafenKeys(New Ota_Params With {.TorlafenKeys = False})
        Assert.False(Globals.TorlafenKeys)
        ' A NULL flag reads as not set, the same as False.
        Globals.SetDataSet("UPDATE SelroTo_Params SET TorlafenKeys=NULL")
        Assert.False(Globals.Check_TorlafenKeys())
        Globals.SetDataSet("DELETE FROM SelroTo_Params")
        ' When there is no parameters row, the loader returns Nothing, not an empty object.
        Assert.Null(ObjectDbLoader.LoadAll_OTA_Params())
    End Sub

    <Fact>
    Public Sub TheRegistrysMunicipalityIsStoredAsDefaultValues()
        ' Get_Dimotologio_OTA_info follows DimParam 7 to ListOta 7 and NomosID 2, then stores the
        ' id and both descriptions as default values under App_ID, read back as text such as "7".
        Globals.Dim_ConString = Registry(True)
        Assert.True(Globals.Get_Dimotologio_OTA_info())
        Assert.Equal("7", Globals.GetDefaultValue(Globals.App_ID, "Dim_OTAID"))
        Assert.Equal("Δήμος Χ", Globals.GetDefaultValue(Globals.App_ID, "Dim_OTADescr"))
        Assert.Equal("Νομός Υ", Globals.GetDefaultValue(Globals.App_ID, "Dim_OTA_NomosDescr"))
    End Sub

    <Fact>
    Public Sub RegistryCitizensAreSearchedAndASpouseFound()
        Citizens("(1, ' 12', '12', N'Γιώργος', 1, 1, 1, 1), (2, ' 12', '12', N'Ελένη', 2, 1, NULL, 1)")
        Assert.Equal(2, ObjectDbLoader.LoadAllDimMainFromDb(-1).Count)
        Dim g As DimMain = Assert.Single(ObjectDbLoader.LoadAllDimMainFromDb("Γιώ", "", "", "12", "1", -1).ToArray())
        Assert.Equal("12", CStr(g.DimMerida))
        Assert.Equal(1, CInt(g.DimStatusID))
        Assert.Equal("Άρρεν", CStr(g.DimFyloDescr))
        ' With False the lookup picks the family's DimSxeshID 2 row, here citizen 2, whose NULL
        ' DimFyloID does not stop it loading.
        Dim wife As DimMain = ObjectDbLoader.LoadDimMain_Syzygos_FromDb("12", False)
        Assert.Equal(2, CInt(wife.DimMainID))
        Assert.Equal(1, CInt(wife.DimStatusID))
    End Sub

    <Fact>
    Public Sub TheSpouseIsTheLatestHusbandOrWifeNotStruckOff()
        Citizens("(1, '5', '5', 'a', 1, 1, 1, 1), (2, '5', '5', 'b', 1, 2, 1, 5), (3, '5', '5', 'c', 1, 4, 1, 9), (4, '5', '5', 'd', 2, 4, 1, 9)")
        ' With True only DimSxeshID 1 rows count, which are ids 1, 2 and 3. Id 3 has DimStatusID 4
        ' and is skipped. Between ids 1 and 2 the higher AaSyzygou wins (5 against 1), so the
        ' result is id 2.
        Assert.Equal(2, CInt(ObjectDbLoader.LoadDimMain_Syzygos_FromDb("5", True).DimMainID))
        ' The only DimSxeshID 2 row also has DimStatusID 4, so the result is an object whose
        ' DimMainID is Nothing.
        Assert.Null(ObjectDbLoader.LoadDimMain_Syzygos_FromDb("5", False).DimMainID)
    End Sub

    <Fact>
    Public Sub WhenTheRegistryCannotBeReadTheLinkReportsFailure()
        Globals.Dim_ConString = Registry(False)
        Assert.False(Globals.Get_Dimotologio_OTA_info())
        Assert.Equal("", Globals.GetDefaultValue(Globals.App_ID, "Dim_OTAID"))
        ' With the link pointed at this registry, the citizen loaders return Nothing instead of a
        ' collection or an object.
        Assert.Null(ObjectDbLoader.LoadAllDimMainFromDb(-1))
        Assert.Null(ObjectDbLoader.LoadDimMain_Syzygos_FromDb("", True))
    End Sub

End Class
