Public Class SettingsTests

    Public Sub New()
        TestDb.Fresh()
    End Sub

    ''' <summary>
    ''' The seq argument becomes Sequence, which orders the report list: "Deaths" with 1 comes
    ''' before "Births" with 2.
    ''' </summary>
    Private Shared Function AddReport(title As String, seq As Integer) As Integer
        Return CInt(DataProviderSql.AddSqlReport(New Report With {.ReportTitle = title, .SQLQuery = "SELECT 1", .ReportType = "List", .Sequence = seq}))
    End Function

    Private Shared Sub AddParameter(reportId As Integer, caption As String)
        DataProviderSql.AddSqlReportParameter(New ReportParameter With {.ReportID = reportId, .Caption = caption, .Name = "@p", .ParameterType = "Text", .Sequence = 1, .P_Enabled = True})
    End Sub

    Private Shared Function ParametersOf(reportId As Integer) As ReportParameterCollection
        Return ObjectDbLoader.LoadAllReportParametersFromDb("", CStr(reportId), "", "", "", "", "", -1)
    End Function

    ' ---------------- default values ----------------

    <Fact>
    Public Sub DefaultValuesAreAddedLoadedUpdatedAndDeleted()
        ' The application of Globals.App_ID exists in the schema, and the loader brings back its
        ' name 'Ληξιαρχείο'.
        Dim id As Integer = CInt(DataProviderSql.AddSqlDefaultValue(New DefaultValue With {.AppID = Globals.App_ID, .DefValueName = "gardetro_etos", .DefValue = "2020"}))
        Dim dv As DefaultValue = ObjectDbLoader.LoadDefaultValueFromDb(id)
        Assert.Equal("Ληξιαρχείο", CStr(dv.AppName))
        dv.DefValue = "2021"
        DataProviderSql.UpdateSqlDefaultValue(dv)
        ' The "*" in "202*1" is a wildcard, so it matches the updated value "2021".
        Assert.Equal(1, ObjectDbLoader.LoadAllDefaultValueFromDb("", Globals.App_ID, "", "202*1", -1).Count)
        ' No id is given; the row is found by DefValueName alone.
        DataProviderSql.UpdateSqlDefaultValue_ByValName(New DefaultValue With {.DefValueName = "gardetro_etos", .DefValue = "2022"})
        Assert.Equal("2022", CStr(ObjectDbLoader.LoadDefaultValueFromDb(id).DefValue))
        DataProviderSql.DeleteSqlDefaultValue(id)
        Assert.Equal(0, ObjectDbLoader.LoadAllDefaultValueFromDb("", Globals.App_ID, "gardetro_etos", "", -1).Count)
    End Sub

    <Fact>
    Public Sub SetDefaultValueAddsThenChangesAndGetDefaultValueReadsIt()
        Assert.True(Globals.SetDefaultValue(Globals.App_ID, "gardetro_tomos", "A") > 0)
        ' SetDefaultValue returns a positive new id when it inserts and -1 when it updates an
        ' existing name, so only one row remains.
        Assert.Equal(-1, Globals.SetDefaultValue(Globals.App_ID, "gardetro_tomos", "B"))
        Assert.Equal("B", Globals.GetDefaultValue(Globals.App_ID, "gardetro_tomos"))
        Assert.Equal(1, ObjectDbLoader.LoadAllDefaultValueFromDb("", Globals.App_ID, "gardetro_tomos", "", -1).Count)
    End Sub

    <Fact>
    Public Sub GetDefaultValueGivesEmptyTextForAnUnknownNameOrAnotherApplication()
        DataProviderSql.AddSqlApplication(New Application With {.AppID = 4, .AppName = "Other"})
        Globals.SetDefaultValue(4, "gardetro_tomos", "A")
        ' Values are kept per application: a name set for application 4 is empty under App_ID, and
        ' an unknown name also gives empty text.
        Assert.Equal("", Globals.GetDefaultValue(Globals.App_ID, "gardetro_tomos"))
        Assert.Equal("", Globals.GetDefaultValue(4, "no_such_name"))
    End Sub

    ' ---------------- reports and their parameters ----------------

    <Fact>
    Public Sub ReportsAreAddedWithTheNextTagLoadedUpdatedAndDeleted()
        Dim first As Integer = AddReport("Births", 2)
        Dim second As Integer = AddReport("Deaths", 1)
        Assert.Equal("01", Globals.Execute_ScalarSQL("SELECT Tag_Name FROM Torlafen_Reports WHERE ReportID = " & first))
        ' Tag_Name follows insertion order as two-digit text, whatever the Sequence: the first
        ' report gets "01" even though its Sequence is 2. An update keeps the tag.
        Assert.Equal("02", Globals.Execute_ScalarSQL("SELECT Tag_Name FROM Torlafen_Reports WHERE ReportID = " & second))
        Dim r As Report = ObjectDbLoader.LoadReportsFromDb(first)
        r.ReportTitle = "Births by year"
        DataProviderSql.UpdateSqlReport(r)
        Assert.Equal("01", Globals.Execute_ScalarSQL("SELECT Tag_Name FROM Torlafen_Reports WHERE ReportID = " & first))
        Assert.Equal("Deaths", CStr(ObjectDbLoader.LoadAllReportsFromDb(-1)(0).ReportTitle))
        Assert.Equal(first, CInt(ObjectDbLoader.LoadAllReportsFromDb("", "births*year", "List", "", -1)(0).ReportID))
        DataProviderSql.DeleteSqlReport(second)
        Assert.Equal(1, ObjectDbLoader.LoadAllReportsFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub DeleteSqlReportRemovesItsParametersOnly()
        Dim kept As Integer = AddReport("Births", 1)
        Dim gone As Integer = AddReport("Deaths", 2)
        AddParameter(kept, "Year")
        AddParameter(gone, "Year")
        ' Deleting the report removes its own parameter, and the other report's parameter stays.
        DataProviderSql.DeleteSqlReport(gone)
        Assert.Equal(kept, CInt(ObjectDbLoader.LoadAllReportParametersFromDb(-1)(0).ReportID))
        Assert.Equal(1, ObjectDbLoader.LoadAllReportParametersFromDb(-1).Count)
    End Sub

    <Fact>
    Public Sub ReportParametersAreAddedLoadedUpdatedAndDeleted()
        Dim rep As Integer = AddReport("Births", 1)
        Dim other As Integer = AddReport("Deaths", 2)
        AddParameter(rep, "Year")
        AddParameter(rep, "Month")
        Dim p As ReportParameter = ObjectDbLoader.LoadReportParametersFromDb(CInt(ParametersOf(rep)(0).ParameterID))
        Assert.True(CBool(p.P_Enabled))
        p.ReportID = other
        p.P_Enabled = False
        DataProviderSql.UpdateSqlReportParameter(p)
        ' The update has moved the parameter to the other report and disabled it; filtering by
        ' that report's id with "0" as the last text finds it.
        Assert.Equal(1, ObjectDbLoader.LoadAllReportParametersFromDb("", CStr(other), "", "", "", "", "0", -1).Count)
        DataProviderSql.DeleteSqlReportParameter(CInt(p.ParameterID))
        Assert.Equal(0, ParametersOf(other).Count)
        DataProviderSql.DeleteSqlReportParametersForReport(rep)
        ' The remaining "Month" parameter goes with its report's parameters, while both reports
        ' remain.
        Assert.Equal(0, ObjectDbLoader.LoadAllReportParametersFromDb(-1).Count)
        Assert.Equal(2, ObjectDbLoader.LoadAllReportsFromDb(-1).Count)
    End Sub

    ' ---------------- per-user counters ----------------

    <Fact>
    Public Sub CountersAreSavedPerUserAndLoadedBack()
        ' A unique user name gives a settings file of its own, which the Finally block deletes
        ' even when an assert fails.
        Globals.UserName = "t" & Guid.NewGuid().ToString("N")
        Dim file As String = AppContext.BaseDirectory & "\1032\settings_" & Globals.UserName & ".xml"
        Try
            Assert.Equal("", Globals.Load_Count_fromSettings("Gen", "A"))
            Globals.Save_Count_toSettings("Gen", "A", "5")
            Globals.Save_Count_toSettings("Gen", "B", "7")
            Globals.Save_Count_toSettings("Wed", "A", "9")
            ' Saving the same section and name again replaces 5 with 6. "Wed"/"A" is kept apart
            ' from "Gen"/"A", and a pair never saved reads as empty text.
            Globals.Save_Count_toSettings("Gen", "A", "6")
            Assert.Equal("6", Globals.Load_Count_fromSettings("Gen", "A"))
            Assert.Equal("7", Globals.Load_Count_fromSettings("Gen", "B"))
            Assert.Equal("9", Globals.Load_Count_fromSettings("Wed", "A"))
            Assert.Equal("", Globals.Load_Count_fromSettings("Wed", "B"))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    ' ---------------- upgrade scripts ----------------

    <Fact>
    Public Sub MaxUpdateVersionGivesTheHighestDataScriptOfThisApplication()
        Dim file As String = TestDb.Fresh(withSchema:=False)
        Globals.SetDataSet("CREATE TABLE Scripts (S_ID int, S_Statement ntext, S_Data int, S_App_ID int)")
        ' Update_ConString opens the same file through OLE DB, so the Scripts table created
        ' through ConString is what MaxUpdateVersion reads.
        Globals.Update_ConString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file
        Assert.Equal(0, Globals.MaxUpdateVersion(""))
        ' Only rows with S_Data -1 for application 3 (the application App_ID refers to) count. Row
        ' 9 has S_Data 0 and row 12 belongs to application 4, so the highest S_ID is 5; with an
        ' empty table the result is 0.
        Globals.SetDataSet("INSERT INTO Scripts VALUES (4, 'a', -1, 3), (5, 'b', -1, 3), (9, 'c', 0, 3), (12, 'd', -1, 4)")
        Assert.Equal(5, Globals.MaxUpdateVersion(""))
    End Sub

End Class
