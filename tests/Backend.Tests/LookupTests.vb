''' <summary>
''' Exercises each lookup table through DataProviderSql and ObjectDbLoader on a fresh database for
''' every test. Every table follows one cycle. AddSql… returns the new ID, UpdateSql… rewrites the
''' description for that ID, and Load…FromDb(id) reads one record back. LoadAll…FromDb lists rows,
''' either with just a count (-1 for no limit) or with an ID string, a description pattern and a
''' count. DeleteSql… removes the row. The last tests pin down the pattern syntax, how a count cuts
''' the list, and what an unknown ID loads.
''' </summary>
Public Class LookupTests

    ''' <summary>
    ''' Runs before each test, so every test starts from an empty database and the counts of 1 and 0
    ''' below hold.
    ''' </summary>
    Public Sub New()
        TestDb.Fresh()
    End Sub

    <Fact>
    Public Sub CitizenshipIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlYpikootita(New Ypikootita With {.YpikDescr = "Ελληνική"})
        DataProviderSql.UpdateSqlYpikootita(New Ypikootita With {.YpikID = id, .YpikDescr = "Κυπριακή"})
        Assert.Equal("Κυπριακή", CStr(ObjectDbLoader.LoadYpikootitaFromDb(id).YpikDescr))
        ' A count of -1 asks for every row, which is one after a single add.
        Assert.Equal(1, ObjectDbLoader.LoadAllYpikootitaFromDb(-1).Count)
        ' The filtered overload narrows by the ID as a string and by a description starting "Κυπ".
        ' Both match the updated row.
        Assert.Equal(1, ObjectDbLoader.LoadAllYpikootitaFromDb(CStr(id), "Κυπ", -1).Count)
        DataProviderSql.DeleteSqlYpikootita(id)
        ' After the delete, the unfiltered list is empty.
        Assert.Equal(0, ObjectDbLoader.LoadAllYpikootitaFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub OccupationIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlEpaggelma(New Epaggelma With {.EpagDescr = "Γιατρός"})
        DataProviderSql.UpdateSqlEpaggelma(New Epaggelma With {.EpagID = id, .EpagDescr = "Δικηγόρος"})
        Assert.Equal("Δικηγόρος", CStr(ObjectDbLoader.LoadEpaggelmaFromDb(id).EpagDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllEpaggelmaFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllEpaggelmaFromDb(CStr(id), "Δικ", -1).Count)
        DataProviderSql.DeleteSqlEpaggelma(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllEpaggelmaFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub ReligionIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlThriskeuma(New Thriskeuma With {.ThriskDescr = "Ορθόδοξο"})
        DataProviderSql.UpdateSqlThriskeuma(New Thriskeuma With {.ThriskID = id, .ThriskDescr = "Καθολικό"})
        Assert.Equal("Καθολικό", CStr(ObjectDbLoader.LoadThriskeumaFromDb(id).ThriskDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllThriskeumaFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllThriskeumaFromDb(CStr(id), "Καθ", -1).Count)
        DataProviderSql.DeleteSqlThriskeuma(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllThriskeumaFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub MaleFirstNameIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlName(New Name With {.NameDescr = "Γιώργος"})
        DataProviderSql.UpdateSqlName(New Name With {.NameID = id, .NameDescr = "Νίκος"})
        Assert.Equal("Νίκος", CStr(ObjectDbLoader.LoadNamesFromDb(id).NameDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllNameFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllNameFromDb(CStr(id), "Νίκ", -1).Count)
        DataProviderSql.DeleteSqlName(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllNameFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub FemaleFirstNameIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlF_Name(New F_Name With {.NameDescr = "Μαρία"})
        DataProviderSql.UpdateSqlF_Name(New F_Name With {.NameID = id, .NameDescr = "Ελένη"})
        Assert.Equal("Ελένη", CStr(ObjectDbLoader.LoadF_NamesFromDb(id).NameDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllF_NameFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllF_NameFromDb(CStr(id), "Ελέ", -1).Count)
        DataProviderSql.DeleteSqlF_Name(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllF_NameFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub MaleSurnameIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlSurname(New Surnames With {.SurnameDescr = "Παπάς"})
        DataProviderSql.UpdateSqlSurname(New Surnames With {.SurnameID = id, .SurnameDescr = "Νικολάου"})
        Assert.Equal("Νικολάου", CStr(ObjectDbLoader.LoadSurnamesFromDb(id).SurnameDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllSurnameFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllSurnameFromDb(CStr(id), "Νικ", -1).Count)
        DataProviderSql.DeleteSqlSurname(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllSurnameFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub FemaleSurnameIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlF_Surname(New F_Surname With {.SurnameDescr = "Παπά"})
        DataProviderSql.UpdateSqlF_Surname(New F_Surname With {.SurnameID = id, .SurnameDescr = "Νικολάου"})
        Assert.Equal("Νικολάου", CStr(ObjectDbLoader.LoadF_SurnamesFromDb(id).SurnameDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllF_SurnameFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllF_SurnameFromDb(CStr(id), "Νικ", -1).Count)
        DataProviderSql.DeleteSqlF_Surname(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllF_SurnameFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub BirthTypeIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlBirthType(New BirthType With {.BirthTypeDescr = "Μονή"})
        DataProviderSql.UpdateSqlBirthType(New BirthType With {.BirthTypeID = id, .BirthTypeDescr = "Δίδυμη"})
        Assert.Equal("Δίδυμη", CStr(ObjectDbLoader.LoadBirthTypeFromDb(id).BirthTypeDescr))
        Assert.Equal(1, ObjectDbLoader.LoadAllBirthTypeFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllBirthTypeFromDb(CStr(id), "Δίδ", -1).Count)
        DataProviderSql.DeleteSqlBirthType(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllBirthTypeFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub EducationIsAddedListedUpdatedAndDeleted()
        Dim id As Long = DataProviderSql.AddSqlEducation(New Education With {.EducationDescr = "Λύκειο"})
        ' Educ_StatID stays null when the added record leaves it unset. The update then stores 3.
        Assert.Null(ObjectDbLoader.LoadEducationFromDb(id).Educ_StatID)
        DataProviderSql.UpdateSqlEducation(New Education With {.EducationID = id, .EducationDescr = "Πανεπιστήμιο", .Educ_StatID = 3})
        Dim e As Education = ObjectDbLoader.LoadEducationFromDb(id)
        Assert.Equal("Πανεπιστήμιο", CStr(e.EducationDescr))
        Assert.Equal(3, CInt(e.Educ_StatID))
        Assert.Equal(1, ObjectDbLoader.LoadAllEducationFromDb(-1).Count)
        Assert.Equal(1, ObjectDbLoader.LoadAllEducationFromDb(CStr(id), "Παν", -1).Count)
        DataProviderSql.DeleteSqlEducation(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllEducationFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub TheDescriptionFilterIsAPrefixWithStarAsWildcard()
        For Each n As String In {"Αλέξανδρος", "Αλκιβιάδης", "Βασίλης"}
            DataProviderSql.AddSqlName(New Name With {.NameDescr = n})
        Next
        ' A star stands for any run of characters, so "Αλ*ξ" matches "Αλέξανδρος". It does not
        ' match "Αλκιβιάδης", which has no ξ after "Αλ".
        Assert.Equal("Αλέξανδρος", CStr(Assert.Single(ObjectDbLoader.LoadAllNameFromDb("", "Αλ*ξ", -1).ToArray()).NameDescr))
        ' The pattern must match from the start of the description: "λέξ" occurs inside
        ' "Αλέξανδρος" yet finds nothing.
        Assert.Equal(0, ObjectDbLoader.LoadAllNameFromDb("", "λέξ", -1).Count)
    End Sub

    <Fact>
    Public Sub ACountKeepsTheFirstInListOrder()
        For Each n As String In {"Γ", "Α", "Β"}
            DataProviderSql.AddSqlSurname(New Surnames With {.SurnameDescr = n})
            DataProviderSql.AddSqlEducation(New Education With {.EducationDescr = n})
        Next
        ' The surnames were added as Γ, Α, Β and are listed by description, so a count of 2 keeps
        ' Α and Β and drops Γ.
        Dim s As SurnameCollection = ObjectDbLoader.LoadAllSurnameFromDb(2)
        Assert.Equal("Α Β", CStr(s(0).SurnameDescr & " " & s(1).SurnameDescr))
        ' For education, a count of 1 keeps Γ, the first one added, so this list does not follow
        ' description order.
        Assert.Equal("Γ", CStr(Assert.Single(ObjectDbLoader.LoadAllEducationFromDb(1).ToArray()).EducationDescr))
    End Sub

    <Fact>
    Public Sub AnUnknownIdLoadsAnEmptyRecord()
        ' ID 99 was never added, yet the loader returns an object whose ThriskID is null rather
        ' than Nothing.
        Assert.Null(ObjectDbLoader.LoadThriskeumaFromDb(99).ThriskID)
    End Sub

End Class
