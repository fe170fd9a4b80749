' Stores and changes rows in four tables through parameterized SQL commands on SQL Server:
' children of a death record, the declarant of a death, wedding places and WT_Name entries. Each
' method gets its own connection from GetNewConnection, fills one SqlCommand from the passed
' object or key, and runs it once. It then closes and disposes the connection in a Finally block,
' so no connection or other state is shared between calls. Add methods return the value
' LastIdentity reads on the same connection right after the insert, and any exception is rethrown
' to the caller.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports SelroTo.Objects

Partial Public Class DataProviderSql

#Region "Gardetro_Death_Child"
''' <summary>
''' Inserts one child row for a death record and returns the key read by LastIdentity; the key
''' column DChildID is not in the insert list, so it is never taken from e.
''' </summary>
Public Shared Function AddSqlGardetro_Death_Child(ByVal e As SelroTo.Objects.Gardetro_Death_Child) As Int64
	Dim res As Int64 = -1
	' No Open call is made before ExecuteNonQuery, so this relies on GetNewConnection handing back
	' a connection that is already open; the same holds in every method below.
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	cmd.CommandText = "INSERT INTO Gardetro_Death_Child (DeathID , DChild_Name , DChild_BirthDate , DChild_BirthPlace ) VALUES (@DeathID ,@DChild_Name ,@DChild_BirthDate ,@DChild_BirthPlace )"
	Dim p As SqlParameter
	p = New SqlParameter("@DeathID", SqlDbType.Decimal)
	' A DeathID of Nothing is sent as DBNull.Value, so the column is stored as NULL rather than
	' zero.
	If e.DeathID Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.DeathID
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@DChild_Name", SqlDbType.NVarChar)
	' Concatenating with "" turns a Nothing string into an empty string, so a missing name is
	' stored as "" and never as NULL; every text field in this file uses the same pattern.
	p.Value = "" & e.DChild_Name
	cmd.Parameters.Add(p)
	p = New SqlParameter("@DChild_BirthDate", SqlDbType.DateTime)
	If e.DChild_BirthDate Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.DChild_BirthDate
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@DChild_BirthPlace", SqlDbType.NVarChar)
	p.Value = "" & e.DChild_BirthPlace
	cmd.Parameters.Add(p)
	
	
	Try
		cmd.ExecuteNonQuery()
		' LastIdentity is called inside the Try, before the Finally closes the connection, so it
		' runs on the same connection as the insert; moving it after the Try would hand it a
		' closed, disposed connection.
		res = LastIdentity(cnn)
	Catch ex As Exception
		Throw ex
	Finally
		' Close and Dispose run whether the command succeeded or failed, so each call releases its
		' connection even when the exception is rethrown.
		cnn.Close()
           cnn.Dispose()
	End Try
	Return res
End Function


''' <summary>
''' Overwrites all four data columns of the child row whose DChildID equals e.DChildID; fields that
''' are Nothing become NULL or "" as in AddSqlGardetro_Death_Child, so a partly filled object clears
''' the columns it leaves empty.
''' </summary>
Public Shared Sub UpdateSqlGardetro_Death_Child(ByVal e As SelroTo.Objects.Gardetro_Death_Child)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	cmd.CommandText = "UPDATE Gardetro_Death_Child SET  DeathID=@DeathID, DChild_Name=@DChild_Name, DChild_BirthDate=@DChild_BirthDate, DChild_BirthPlace=@DChild_BirthPlace WHERE  DChildID=@DChildID"
	Dim p As SqlParameter
	p = New SqlParameter("@DeathID", SqlDbType.Decimal)
	If e.DeathID Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.DeathID
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@DChild_Name", SqlDbType.NVarChar)
	p.Value = "" & e.DChild_Name
	cmd.Parameters.Add(p)
	p = New SqlParameter("@DChild_BirthDate", SqlDbType.DateTime)
	If e.DChild_BirthDate Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.DChild_BirthDate
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@DChild_BirthPlace", SqlDbType.NVarChar)
	p.Value = "" & e.DChild_BirthPlace
	cmd.Parameters.Add(p)
	
	
	' SqlClient binds parameters by name, so adding the key after the data fields does not matter;
	' if no row has this DChildID the update changes zero rows and no error is raised, since the
	' count from ExecuteNonQuery is ignored.
	p = New SqlParameter("@DChildID", SqlDbType.Decimal)
	p.Value = e.DChildID
	cmd.Parameters.Add(p)
	
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


''' <summary>
''' Removes a single child row by its DChildID; the Int64 key is sent as a Decimal parameter, and a
''' key that matches no row deletes nothing without error.
''' </summary>
Public Shared Sub DeleteSqlGardetro_Death_Child(ByVal DChildID As Int64)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	cmd.CommandText = " DELETE FROM Gardetro_Death_Child WHERE DChildID=@DChildID"
	Dim p As SqlParameter
	p = New SqlParameter("@DChildID", SqlDbType.Decimal)
	p.Value = DChildID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub

''' <summary>
''' Removes every child row that belongs to the given DeathID in one statement, for example all
''' three children of death 42 at once; it does not report how many rows were removed.
''' </summary>
Public Shared Sub DeleteSqlAllGardetro_Death_Child(ByVal DeathID As Int64)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	cmd.CommandText = "DELETE FROM Gardetro_Death_Child WHERE DeathID=@DeathID"
	Dim p As SqlParameter
	p = New SqlParameter("@DeathID", SqlDbType.Decimal)
	p.Value = DeathID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub
#End Region

#Region "Gardetro_Death_Dil"
''' <summary>
''' Inserts one declarant row from e and returns the key read by LastIdentity; Dil_Death_ID is not
''' in the insert list, and nothing in this method links the row to a death record.
''' </summary>
Public Shared Function AddSqlGardetro_Death_Dil(ByVal e As SelroTo.Objects.Gardetro_Death_Dil) As Int64
	Dim res As Int64 = -1
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	' The fifteen columns in the list and the fifteen names in VALUES must stay in the same order,
	' since the insert pairs them by position, while the parameters added below are matched to the
	' text by name.
	cmd.CommandText = "INSERT INTO Gardetro_Death_Dil (D_LName , D_FName , D_EpagID , D_Age , D_Sex , D_ADT , D_ADT_Ekdosi , D_ADT_Date , D_AddrRoad , D_AddrNo , D_AddrCity , D_AddrNomos , D_AddrCountry, D_Grafeio, D_Grafeio_Phone) VALUES (@D_LName ,@D_FName ,@D_EpagID ,@D_Age ,@D_Sex ,@D_ADT ,@D_ADT_Ekdosi ,@D_ADT_Date ,@D_AddrRoad ,@D_AddrNo ,@D_AddrCity ,@D_AddrNomos ,@D_AddrCountry, @D_Grafeio, @D_Grafeio_Phone)"
	Dim p As SqlParameter
	p = New SqlParameter("@D_LName", SqlDbType.NVarChar)
	p.Value = "" & e.D_LName
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_FName", SqlDbType.NVarChar)
	p.Value = "" & e.D_FName
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_EpagID", SqlDbType.Decimal)
	If e.D_EpagID Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.D_EpagID
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_Age", SqlDbType.Decimal)
	' Age, like EpagID above, goes in as NULL when Nothing, so an unknown age is stored as NULL
	' and not as 0.
	If e.D_Age Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.D_Age
	End If
	cmd.Parameters.Add(p)
	' Setting Size to 1 makes SqlClient send only the first character of a longer string, so
	' "Male" would be stored as "M"; an empty string stays empty.
	p = New SqlParameter("@D_Sex", SqlDbType.NVarChar,1)
	p.Value = "" & e.D_Sex
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_ADT", SqlDbType.NVarChar)
	p.Value = "" & e.D_ADT
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_ADT_Ekdosi", SqlDbType.NVarChar)
	p.Value = "" & e.D_ADT_Ekdosi
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_ADT_Date", SqlDbType.DateTime)
	If e.D_ADT_Date Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.D_ADT_Date
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrRoad", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrRoad
	cmd.Parameters.Add(p)
	' With Size 10 a longer house number is cut to its first ten characters, for example
	' "12345678901" becomes "1234567890".
	p = New SqlParameter("@D_AddrNo", SqlDbType.NVarChar,10)
	p.Value = "" & e.D_AddrNo
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrCity", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrCity
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrNomos", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrNomos
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrCountry", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrCountry
       cmd.Parameters.Add(p)
        ' These two fields use VarChar, so they are sent as non-Unicode text, unlike the NVarChar
        ' fields above.
        p = New SqlParameter("@D_Grafeio", SqlDbType.VarChar)
       p.Value = "" & e.D_Grafeio
       cmd.Parameters.Add(p)
       p = New SqlParameter("@D_Grafeio_Phone", SqlDbType.VarChar)
       p.Value = "" & e.D_Grafeio_Phone
	cmd.Parameters.Add(p)
	
	Try
		cmd.ExecuteNonQuery()
		res = LastIdentity(cnn)
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
	Return res
End Function


''' <summary>
''' Rewrites all fifteen data columns of the declarant row whose Dil_Death_ID equals e.Dil_Death_ID,
''' applying the same NULL and empty-string rules and the same size limits as the insert.
''' </summary>
Public Shared Sub UpdateSqlGardetro_Death_Dil(ByVal e As SelroTo.Objects.Gardetro_Death_Dil)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	cmd.CommandText = "UPDATE Gardetro_Death_Dil SET D_LName=@D_LName, D_FName=@D_FName, D_EpagID=@D_EpagID, D_Age=@D_Age, D_Sex=@D_Sex, D_ADT=@D_ADT, D_ADT_Ekdosi=@D_ADT_Ekdosi, D_ADT_Date=@D_ADT_Date, D_AddrRoad=@D_AddrRoad, D_AddrNo=@D_AddrNo, D_AddrCity=@D_AddrCity, D_AddrNomos=@D_AddrNomos, D_AddrCountry=@D_AddrCountry, D_Grafeio=@D_Grafeio, D_Grafeio_Phone=@D_Grafeio_Phone WHERE Dil_Death_ID=@Dil_Death_ID"
	Dim p As SqlParameter
	p = New SqlParameter("@D_LName", SqlDbType.NVarChar)
	p.Value = "" & e.D_LName
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_FName", SqlDbType.NVarChar)
	p.Value = "" & e.D_FName
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_EpagID", SqlDbType.Decimal)
	If e.D_EpagID Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.D_EpagID
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_Age", SqlDbType.Decimal)
	If e.D_Age Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.D_Age
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_Sex", SqlDbType.NVarChar,1)
	p.Value = "" & e.D_Sex
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_ADT", SqlDbType.NVarChar)
	p.Value = "" & e.D_ADT
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_ADT_Ekdosi", SqlDbType.NVarChar)
	p.Value = "" & e.D_ADT_Ekdosi
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_ADT_Date", SqlDbType.DateTime)
	If e.D_ADT_Date Is Nothing Then
		p.Value = DBNull.Value
	Else
		p.Value = e.D_ADT_Date
	End If
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrRoad", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrRoad
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrNo", SqlDbType.NVarChar,10)
	p.Value = "" & e.D_AddrNo
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrCity", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrCity
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrNomos", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrNomos
	cmd.Parameters.Add(p)
	p = New SqlParameter("@D_AddrCountry", SqlDbType.NVarChar)
	p.Value = "" & e.D_AddrCountry
       cmd.Parameters.Add(p)
       p = New SqlParameter("@D_Grafeio", SqlDbType.VarChar)
       p.Value = "" & e.D_Grafeio
       cmd.Parameters.Add(p)
       p = New SqlParameter("@D_Grafeio_Phone", SqlDbType.VarChar)
       p.Value = "" & e.D_Grafeio_Phone
	cmd.Parameters.Add(p)
	
	
	' The key is added last and matched by name in the WHERE clause; a key with no row leaves the
	' table unchanged without an error.
	p = New SqlParameter("@Dil_Death_ID", SqlDbType.Decimal)
	p.Value = e.Dil_Death_ID
	cmd.Parameters.Add(p)
	
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


''' <summary>
''' Deletes one declarant row by its key; it does not touch any Gardetro_Death_Child rows.
''' </summary>
Public Shared Sub DeleteSqlGardetro_Death_Dil(ByVal Dil_Death_ID As Int64)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
	cmd.CommandText = "DELETE FROM Gardetro_Death_Dil WHERE Dil_Death_ID=@Dil_Death_ID"
	Dim p As SqlParameter
	p = New SqlParameter("@Dil_Death_ID", SqlDbType.Decimal)
	p.Value = Dil_Death_ID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


#End Region

       #Region "Wed_Place"
''' <summary>
''' Inserts one wedding place description and returns the key from LastIdentity; unlike the regions
''' above, the table and column names are read from Tables_Var.
''' </summary>
Public Shared Function AddSqlW_Place(ByVal e As SelroTo.Objects.Wed_Place) As Int64
	Dim res As Int64 = -1
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
       ' Only the table and column names from Tables_Var are joined into the SQL text; the value
       ' itself stays in the @W_PlaceDescr parameter, whose name must match the one added below.
       cmd.CommandText = "INSERT INTO " & Tables_Var.Torlafen_Wed_Place & " (" & Tables_Var.W_PlaceDescr & ") " & _
                     "VALUES (@W_PlaceDescr)"
	Dim p As SqlParameter
	' Size 50 means a longer description is cut to its first 50 characters before it is sent.
	p = New SqlParameter("@W_PlaceDescr", SqlDbType.NVarChar,50)
	p.Value = "" & e.W_PlaceDescr
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
		res = LastIdentity(cnn)
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
	Return res
End Function


''' <summary>
''' Changes the description of the place whose W_PlaceID equals e.W_PlaceID, with the same
''' 50-character cut as the insert; an id with no row updates nothing.
''' </summary>
Public Shared Sub UpdateSqlW_Place(ByVal e As SelroTo.Objects.Wed_Place)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
       cmd.CommandText = "UPDATE " & Tables_Var.Torlafen_Wed_Place & " SET " & _
           Tables_Var.W_PlaceDescr & "=@W_PlaceDescr " & _
                     "WHERE " & Tables_Var.W_PlaceID & "=@W_PlaceID"
	Dim p As SqlParameter
	p = New SqlParameter("@W_PlaceDescr", SqlDbType.NVarChar,50)
	p.Value = "" & e.W_PlaceDescr
	cmd.Parameters.Add(p)
	p = New SqlParameter("@W_PlaceID", SqlDbType.Decimal)
	p.Value = e.W_PlaceID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


''' <summary>
''' Deletes one place by its id, building the statement from the same Tables_Var names as the insert
''' and update.
''' </summary>
Public Shared Sub DeleteSqlWed_Place(ByVal W_PlaceID As Int64)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
       cmd.CommandText = "DELETE FROM " & Tables_Var.Torlafen_Wed_Place & " WHERE " & Tables_Var.W_PlaceID & "=@W_PlaceID"
	Dim p As SqlParameter
	p = New SqlParameter("@W_PlaceID", SqlDbType.Decimal)
	p.Value = W_PlaceID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


#End Region

       #Region "WT_Name"
''' <summary>
''' Inserts one name entry with its description and title and returns the key from LastIdentity; a
''' Nothing value for either field is stored as "".
''' </summary>
Public Shared Function AddSqlWT_Name(ByVal e As SelroTo.Objects.WT_Name) As Int64
	Dim res As Int64 = -1
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
       cmd.CommandText = "INSERT INTO " & Tables_Var.Torlafen_WT_Name & " (" & Tables_Var.WT_NameDescr & ", " & Tables_Var.WT_Title & ") " & _
                     "VALUES (@WT_NameDescr, @WT_Title)"
	Dim p As SqlParameter
	p = New SqlParameter("@WT_NameDescr", SqlDbType.NVarChar)
	p.Value = "" & e.WT_NameDescr
	cmd.Parameters.Add(p)
	p = New SqlParameter("@WT_Title", SqlDbType.NVarChar)
	p.Value = "" & e.WT_Title
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
		res = LastIdentity(cnn)
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
	Return res
End Function


''' <summary>
''' Updates the description and title of the entry whose WT_NameID equals e.WT_NameID; the SQL text
''' is built from Tables_Var names, so the three parameter names in it must match those added below.
''' </summary>
Public Shared Sub UpdateSqlWT_Name(ByVal e As SelroTo.Objects.WT_Name)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
       cmd.CommandText = "UPDATE " & Tables_Var.Torlafen_WT_Name & " SET " & Tables_Var.WT_NameDescr & " = @WT_NameDescr ," & Tables_Var.WT_Title & " = @WT_Title " & _
                     "WHERE " & Tables_Var.WT_NameID & " = @WT_NameID"

       Dim p As SqlParameter
       p = New SqlParameter("@WT_NameDescr", SqlDbType.VarChar)
       p.Value = "" & e.WT_NameDescr
       cmd.Parameters.Add(p)
       p = New SqlParameter("@WT_Title", SqlDbType.VarChar)
       p.Value = "" & e.WT_Title
       cmd.Parameters.Add(p)
	p = New SqlParameter("@WT_NameID", SqlDbType.Decimal)
	p.Value = e.WT_NameID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


''' <summary>
''' Deletes one name entry by its WT_NameID; an id with no matching row removes nothing and raises
''' no error.
''' </summary>
Public Shared Sub DeleteSqlWT_Name(ByVal WT_NameID As Int64)
	Dim cnn As SqlConnection = GetNewConnection()
	Dim cmd As New SqlCommand
	cmd.Connection = cnn
       cmd.CommandText = "DELETE FROM " & Tables_Var.Torlafen_WT_Name & " WHERE " & Tables_Var.WT_NameID & "=@WT_NameID"
	Dim p As SqlParameter
	p = New SqlParameter("@WT_NameID", SqlDbType.Decimal)
	p.Value = WT_NameID
	cmd.Parameters.Add(p)
	Try
		cmd.ExecuteNonQuery()
	Catch ex As Exception
		Throw ex
	Finally
		cnn.Close()
           cnn.Dispose()
	End Try
End Sub


#End Region


End Class
