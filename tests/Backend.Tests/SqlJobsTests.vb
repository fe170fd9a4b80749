''' <summary>
''' Checks Globals' raw SQL helpers against a one-table database that the constructor builds without
''' the schema. Execute_ScalarSQL returns the first value as text, or empty text when the statement
''' fails. GetDataSet returns one table per result set, named Table, Table1 and so on, with typed
''' values and DBNull where a column was never filled.
''' </summary>
Public Class SqlJobsTests

    Public Sub New()
        TestDb.Fresh(withSchema:=False)
        Globals.SetDataSet("CREATE TABLE Towns (TownID int IDENTITY(1,1) NOT NULL PRIMARY KEY, TownName nvarchar(50), Founded datetime)")
        ' The second town gets no Founded value, which later reads back as DBNull.
        Globals.SetDataSet("INSERT INTO Towns (TownName, Founded) VALUES (N'Αθήνα', '1834-09-18'); INSERT INTO Towns (TownName) VALUES ('Πάτρα')")
    End Sub

    <Fact>
    Public Sub Execute_ScalarSQLGivesOneValue()
        Assert.Equal("2", Globals.Execute_ScalarSQL("SELECT COUNT(*) FROM Towns"))
        ' The lowercase 'αθ' pattern still finds 'Αθήνα', so the LIKE comparison ignores case for
        ' Greek letters.
        Assert.Equal("Αθήνα", Globals.Execute_ScalarSQL("SELECT TOP 1 TownName FROM Towns WHERE TownName LIKE 'αθ' + '%'"))
    End Sub

    <Fact>
    Public Sub Execute_ScalarSQLGivesEmptyTextWhenTheSqlFails()
        Assert.Equal("", Globals.Execute_ScalarSQL("SELECT Nothing FROM NoSuchTable"))
    End Sub

    <Fact>
    Public Sub GetDataSetGivesTypedRowsAndOneTablePerResult()
        Dim ds As DataSet = Globals.GetDataSet("SELECT TownID, TownName, Founded FROM Towns ORDER BY TownID; SELECT COUNT(*) AS N FROM Towns")
        Assert.Equal(2, ds.Tables.Count)
        Dim first As DataRow = ds.Tables("Table").Rows(0)
        Assert.Equal(1, first("TownID"))
        Assert.Equal(New DateTime(1834, 9, 18), first("Founded"))
        Assert.Equal(DBNull.Value, ds.Tables(0).Rows(1)("Founded"))
        Assert.Equal(2, ds.Tables("Table1").Rows(0)("N"))
    End Sub

End Class
