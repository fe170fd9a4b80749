' Makes a database from Schema.sql in a temporary folder, records a birth through the data layer,
' opens it again and prints it with the surname's forms from Genus and Grammar.
Module Program

    Sub Main()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "backend-example")
        IO.Directory.CreateDirectory(folder)
        Dim file As String = IO.Path.Combine(folder, "registry.db")
        ' Removing the previous run's file means the schema batches below are always applied to a
        ' new, empty database.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        ' The SqlClient stub reads only Database= from such a string, so the server name and login
        ' have no effect there.
        Globals.ConString = "Server=localhost;Database=" & file & ";User ID=sa;Password=unused"
        Dim schema As String = IO.File.ReadAllText(IO.Path.Combine(AppContext.BaseDirectory, "db", "Schema.sql"))
        ' Multiline lets ^ and $ match at each line, so a line holding only GO splits the script:
        ' "A", GO, "B" gives two batches, and each is sent on its own.
        For Each batch As String In Text.RegularExpressions.Regex.Split(schema, "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline)
            ' Blank pieces, such as the one left after a final GO, are skipped.
            If batch.Trim() <> "" Then Globals.SetDataSet(batch)
        Next

        Dim birth As New Gardetro_Gen With {
            .ID_Etos = 2024, .ID_Tomos = "1", .ID_ArTomos = 1, .Child_FName = "Γιώργος", .Child_LName = "Παπαδόπουλος",
            .Child_Sex = "Α", .Birth_Date = New DateTime(2024, 3, 5), .Child_Weight = "3,250"}
        Dim id As Long = DataProviderSql.AddSqlGardetro_Gen(birth)
        Dim loaded As Gardetro_Gen = ObjectDbLoader.LoadGardetro_GenFromDb(id)

        Dim surname As String = CStr(loaded.Child_LName)
        Console.WriteLine("Birth " & loaded.ID_Etos & "/" & loaded.ID_Tomos & "/" & loaded.ID_ArTomos & ": " & loaded.Child_FName & " " & surname & ", born " & CDate(loaded.Birth_Date).ToString("dd/MM/yyyy"))
        Console.WriteLine("Feminine form of the surname: " & New Genus.Genus().ToFeminine(surname))
        Console.WriteLine("Genitive of the surname: " & New Grammar.Grammar().ToGenitive(surname))
    End Sub

End Module
