' Reads rows of the Gardetro_Cemeteries table into a Table_TwoFieldsCollection, sorted by
' description. Column aliases map C_ID and C_Descr onto the T_ID and T_Descr fields. Both
' overloads share the same read loop, and the second adds optional filters. Each call closes and
' disposes the connection from GetNewConnection in Finally, even when reading throws.
Imports SelroTo.Objects
Imports System.Data.SqlClient

Partial Public Class ObjectDbLoader
	Public Shared Function LoadAllGardetro_CemeteriesFromDb(ByVal iCount As Integer) As Table_TwoFieldsCollection
		Dim oConn As SqlClient.SqlConnection = GetNewConnection()
		Dim oCmd As SqlClient.SqlCommand
		Dim oReader As SqlClient.SqlDataReader
		Dim oTable As Table_TwoFields

		Dim sCount As String = ""
		' An iCount of -1 means no row limit; 5 gives "SELECT  TOP 5  C_ID ...".
		If iCount <> -1 Then sCount = " TOP " & iCount & " "
		oCmd = New SqlClient.SqlCommand("SELECT " & sCount & " C_ID as T_ID, C_Descr as T_Descr FROM Gardetro_Cemeteries ORDER BY C_Descr", oConn)

		Dim oList As New Table_TwoFieldsCollection
		Try
			oReader = oCmd.ExecuteReader()
			Do While oReader.Read()
				oTable = New Table_TwoFields
				oTable.T_ID = Convert.ToInt32(oReader("T_ID"))
				' Concatenating with "" turns a DBNull description into an empty string.
				oTable.T_Descr = "" & oReader("T_Descr")
				oList.Add(oTable)
			Loop
		Finally
			' oReader is still Nothing if ExecuteReader throws.
			If oReader IsNot Nothing Then oReader.Close()
			oCmd.Dispose()
			oConn.Close()
			oConn.Dispose()
		End Try
		Return oList
	End Function

	Public Shared Function LoadAllGardetro_CemeteriesFromDb(ByVal pID As String, ByVal pDescr As String, ByVal iCount As Integer) As Table_TwoFieldsCollection
		Dim oConn As SqlClient.SqlConnection = GetNewConnection()
		Dim oCmd As SqlClient.SqlCommand
		Dim oReader As SqlClient.SqlDataReader
		Dim oTable As Table_TwoFields

		Dim sCount As String = ""
		' "1=1" lets each filter be appended with AND, whichever comes first.
		Dim sWhere As String = "WHERE 1=1"
		If iCount <> -1 Then sCount = " TOP " & iCount & " "
		If pID <> "" Then
			sWhere = sWhere + " AND C_ID = @ID"
		End If
		If pDescr <> "" Then
			sWhere = sWhere + " AND C_Descr LIKE @Descr"
		End If

		oCmd = New SqlClient.SqlCommand("SELECT " & sCount & " C_ID as T_ID, C_Descr as T_Descr FROM Gardetro_Cemeteries " & sWhere & " ORDER BY C_Descr", oConn)
		If pID <> "" Then
			oCmd.Parameters.AddWithValue("@ID", pID)
		End If
		If pDescr <> "" Then
			' Asterisks become wildcards and the trailing % makes a prefix match, so "St*ry"
			' becomes "St%ry%".
			oCmd.Parameters.AddWithValue("@Descr", pDescr.Replace("*", "%") & "%")
		End If

		Dim oList As New Table_TwoFieldsCollection
		Try
			oReader = oCmd.ExecuteReader()
			Do While oReader.Read()
				oTable = New Table_TwoFields
				oTable.T_ID = Convert.ToInt32(oReader("T_ID"))
				oTable.T_Descr = "" & oReader("T_Descr")
				oList.Add(oTable)
			Loop
		Finally
			If oReader IsNot Nothing Then oReader.Close()
			oCmd.Dispose()
			oConn.Close()
			oConn.Dispose()
		End Try
		Return oList
	End Function

End Class
