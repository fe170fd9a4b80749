Public Class SchemaTests

    <Fact>
    Public Sub ABirthRecordedIsOpenedAgainWithTheSameFields()
        TestDb.Fresh()
        Dim e As New Gardetro_Gen With {
            .ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 7,
            .Child_FName = "Μαρία", .Child_LName = "Παπαδοπούλου", .Child_Sex = "Κ",
            .Birth_Date = New DateTime(2024, 3, 5), .Birth_Time = New DateTime(1900, 1, 1, 14, 30, 0),
            .IsBornDead = False, .MA_TotalChildren = 2, .Child_Weight = "3,250"}
        Dim id As Long = DataProviderSql.AddSqlGardetro_Gen(e)
        Assert.True(id > 0)

        Dim loaded As Gardetro_Gen = ObjectDbLoader.LoadGardetro_GenFromDb(id)
        Assert.Equal(id, CLng(loaded.GenID))
        Assert.Equal(2024, CInt(loaded.ID_Etos))
        Assert.Equal("1", CStr(loaded.ID_Tomos))
        Assert.Equal(7, CInt(loaded.ID_ArTomos))
        Assert.Equal("Μαρία", CStr(loaded.Child_FName))
        Assert.Equal("Παπαδοπούλου", CStr(loaded.Child_LName))
        Assert.Equal(New DateTime(2024, 3, 5), CDate(loaded.Birth_Date))
        Assert.Equal(New DateTime(1900, 1, 1, 14, 30, 0), CDate(loaded.Birth_Time))
        Assert.Equal(2, CInt(loaded.MA_TotalChildren))
        Assert.Equal("3,250", CStr(loaded.Child_Weight))
    End Sub

End Class
