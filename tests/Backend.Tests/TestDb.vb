Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from a new SQLite file made from Schema.sql (one batch per GO) through the
''' SqlClient stand-in, with Globals.ConString pointing at it. The schema is run once, into a file
''' that no test writes to; each test gets a copy of it.
''' </summary>
Public Module TestDb

    Private Template As String

    Public Function Fresh(Optional withSchema As Boolean = True) As String
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "backend-tests", Guid.NewGuid().ToString("N") & ".db")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        Globals.ConString = "Server=localhost;Database=" & file & ";User ID=sa;Password=unused"
        If withSchema AndAlso Template Is Nothing Then
            Dim schema As String = IO.File.ReadAllText(IO.Path.Combine(AppContext.BaseDirectory, "db", "Schema.sql"))
            For Each batch As String In Regex.Split(schema, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim() <> "" Then Globals.SetDataSet(batch)
            Next
            Template = file
            Return Fresh()
        ElseIf withSchema Then
            IO.File.Copy(Template, file)
        End If
        Return file
    End Function

End Module
