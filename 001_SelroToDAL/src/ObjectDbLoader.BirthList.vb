' Reads rows from SQL Server and turns each row into a Gardetro_Gen object, collecting them in a
' Gardetro_GenCollection. The one shared function builds its SQL by putting SELECT and an optional
' TOP clause in front of Gardetro_Gen.SelectStatement. It runs that SQL on a new connection from
' Globals.GetNewConnection and copies each column, by name, into a property of the object. NULL
' columns become empty strings, False or Nothing, depending on the column. The reader, command and
' connection are released in a Finally block whether or not reading succeeds.
Imports System.Data.SqlClient

Imports SelroTo.Objects

Partial Public Class ObjectDbLoader


	''' <summary>
	'''  Loads all instances of <see cref="Gardetro_Gen"/> from db 
	''' </summary>
	Public Overloads Shared Function LoadAllGardetro_GenFromDb(ByVal iCount As Integer) As Gardetro_GenCollection

		' Every column read by name below has to be in Gardetro_Gen.SelectStatement. A missing or
		' renamed column makes dr("...") throw IndexOutOfRangeException, and no collection is
		' returned. ExecuteReader needs this connection to be open already when it is returned
		' here.
		Dim conn As SqlConnection = Globals.GetNewConnection()
		Dim cmd As SqlCommand
		Dim dr As SqlDataReader
		Dim items As Gardetro_GenCollection
		Dim item As Gardetro_Gen
        ' top stays empty unless a row limit is asked for, so by default the query text goes
        ' straight from SELECT to the column list.
        Dim top As String = ""
        ' -1 is the only value that means no limit, and any other count is written into the SQL as
        ' it is. For example, iCount = 5 gives " TOP 5 ", and iCount = 0 gives TOP 0, which
        ' returns no rows and so an empty collection.
        If Not (iCount = -1) Then top = " TOP " & iCount & " "
		' SelectStatement comes right after SELECT and the TOP clause, so it has to begin with the
		' column list and hold its own FROM. With iCount = 5 the text is "SELECT  TOP 5   "
		' followed by it, and the extra spaces do not matter to SQL.
		cmd = New SqlCommand("SELECT " & top & " " & Gardetro_Gen.SelectStatement, conn)
		Try
		' ExecuteReader sits inside the Try, so a failing query still reaches the cleanup in
		' Finally.
		dr = cmd.ExecuteReader()
		' The collection is created only after the query has run, so a query that returns no rows
		' gives an empty collection rather than Nothing.
		items = New Gardetro_GenCollection()
		' One Gardetro_Gen is built per row, in the order the reader returns the rows. No sorting
		' happens here.
		Do While dr.Read()
			item = New Gardetro_Gen()
			' GenID has no DBNull check. A NULL here makes Convert.ToInt32 throw
			' InvalidCastException, which ends the whole load, so this column must never be NULL.
			item.GenID = Convert.ToInt32(dr("GenID"))
			' Nullable numeric columns follow one pattern. DBNull.Value is a single shared
			' instance, so the Is test catches SQL NULL, and the property is then set to Nothing,
			' which gives it the default of its type. Each such column is looked up by name twice.
			If DBNull.Value Is dr("ID_Etos") Then item.ID_Etos = Nothing Else	item.ID_Etos = Convert.ToInt32(dr("ID_Etos"))
			' Text columns are joined to an empty string instead of being tested. VB's & treats
			' DBNull as "", so these properties get "" for NULL and never Nothing.
			item.ID_Tomos = "" & dr("ID_Tomos")
			If DBNull.Value Is dr("ID_ArTomos") Then item.ID_ArTomos = Nothing Else	item.ID_ArTomos = Convert.ToInt32(dr("ID_ArTomos"))
			If DBNull.Value Is dr("ID_OTADD_ID") Then item.ID_OTADD_ID = Nothing Else	item.ID_OTADD_ID = Convert.ToInt32(dr("ID_OTADD_ID"))
			' Here the property and column names differ: OTA_DDDescr is filled from the DDDescr
			' column. Renaming either side means changing this line.
			item.OTA_DDDescr = "" & dr("DDDescr")
			item.Child_FName = "" & dr("Child_FName")
			item.Child_LName = "" & dr("Child_LName")
			item.Child_Sex = "" & dr("Child_Sex")
			' Date and time columns go through Convert.ToDateTime. A NULL leaves the property at
			' its type's default, not at any chosen date.
			If DBNull.Value Is dr("Birth_Date") Then item.Birth_Date = Nothing Else	item.Birth_Date = Convert.ToDateTime(dr("Birth_Date"))
			If DBNull.Value Is dr("Birth_Time") Then item.Birth_Time = Nothing Else	item.Birth_Time = Convert.ToDateTime(dr("Birth_Time"))
			If DBNull.Value Is dr("BirthTypeID") Then item.BirthTypeID = Nothing Else	item.BirthTypeID = Convert.ToInt32(dr("BirthTypeID"))
			If DBNull.Value Is dr("Birth_ChildAA") Then item.Birth_ChildAA = Nothing Else	item.Birth_ChildAA = Convert.ToInt32(dr("Birth_ChildAA"))
			item.Birth_Place = "" & dr("Birth_Place")
			' Flag columns map NULL to False, so once loaded, a NULL flag and a false flag look
			' the same. Convert.ToBoolean also takes numeric values and treats any nonzero number
			' as True.
			If DBNull.Value Is dr("IsBornDead") Then item.IsBornDead = False Else	item.IsBornDead = Convert.ToBoolean(dr("IsBornDead"))
			If DBNull.Value Is dr("ClinicID") Then item.ClinicID = Nothing Else	item.ClinicID = Convert.ToInt32(dr("ClinicID"))
			If DBNull.Value Is dr("Child_Mar_OtaID") Then item.Child_Mar_OtaID = Nothing Else	item.Child_Mar_OtaID = Convert.ToInt32(dr("Child_Mar_OtaID"))
			If DBNull.Value Is dr("Child_Mar_DDID") Then item.Child_Mar_DDID = Nothing Else	item.Child_Mar_DDID = Convert.ToInt32(dr("Child_Mar_DDID"))
			If DBNull.Value Is dr("DilG_Date") Then item.DilG_Date = Nothing Else	item.DilG_Date = Convert.ToDateTime(dr("DilG_Date"))
			If DBNull.Value Is dr("DilG_Year") Then item.DilG_Year = Nothing Else	item.DilG_Year = Convert.ToInt32(dr("DilG_Year"))
			item.DilG_No = "" & dr("DilG_No")
			item.LixiarxeioAddress = "" & dr("LixiarxeioAddress")
			If DBNull.Value Is dr("LixiarxosID") Then item.LixiarxosID = Nothing Else	item.LixiarxosID = Convert.ToInt32(dr("LixiarxosID"))
			item.DilG_Lname = "" & dr("DilG_Lname")
			item.DilG_Fname = "" & dr("DilG_Fname")
			item.DilG_ADT = "" & dr("DilG_ADT")
			If DBNull.Value Is dr("DilG_EpagID") Then item.DilG_EpagID = Nothing Else	item.DilG_EpagID = Convert.ToInt32(dr("DilG_EpagID"))
			' The FA_ columns from here and the MA_ columns further down are read with the same
			' three patterns. Each column needs its own line, because nothing maps names
			' automatically.
			item.FA_Lname = "" & dr("FA_Lname")
			item.FA_Fname = "" & dr("FA_Fname")
			item.FA_FatherName = "" & dr("FA_FatherName")
			If DBNull.Value Is dr("FA_EpagID") Then item.FA_EpagID = Nothing Else	item.FA_EpagID = Convert.ToInt32(dr("FA_EpagID"))
			If DBNull.Value Is dr("FA_ThriskID") Then item.FA_ThriskID = Nothing Else	item.FA_ThriskID = Convert.ToInt32(dr("FA_ThriskID"))
			If DBNull.Value Is dr("FA_YpikID") Then item.FA_YpikID = Nothing Else	item.FA_YpikID = Convert.ToInt32(dr("FA_YpikID"))
			item.FA_AddrRoad = "" & dr("FA_AddrRoad")
			item.FA_AddrNo = "" & dr("FA_AddrNo")
			item.FA_AddrCity = "" & dr("FA_AddrCity")
			item.FA_AddrNomos = "" & dr("FA_AddrNomos")
			item.FA_AddrCountry = "" & dr("FA_AddrCountry")
			If DBNull.Value Is dr("FA_Dim_OtaID") Then item.FA_Dim_OtaID = Nothing Else	item.FA_Dim_OtaID = Convert.ToInt32(dr("FA_Dim_OtaID"))
			If DBNull.Value Is dr("FA_Dim_DDID") Then item.FA_Dim_DDID = Nothing Else	item.FA_Dim_DDID = Convert.ToInt32(dr("FA_Dim_DDID"))
			item.FA_Dim_No = "" & dr("FA_Dim_No")
			item.FA_Dim_OTA_Pre = "" & dr("FA_Dim_OTA_Pre")
			If DBNull.Value Is dr("FA_BirthDate") Then item.FA_BirthDate = Nothing Else	item.FA_BirthDate = Convert.ToDateTime(dr("FA_BirthDate"))
			If DBNull.Value Is dr("FA_BirthYear") Then item.FA_BirthYear = Nothing Else	item.FA_BirthYear = Convert.ToInt32(dr("FA_BirthYear"))
			If DBNull.Value Is dr("FA_EducationID") Then item.FA_EducationID = Nothing Else	item.FA_EducationID = Convert.ToInt32(dr("FA_EducationID"))
			If DBNull.Value Is dr("FA_Mar_OtaID") Then item.FA_Mar_OtaID = Nothing Else	item.FA_Mar_OtaID = Convert.ToInt32(dr("FA_Mar_OtaID"))
			If DBNull.Value Is dr("FA_Mar_DDID") Then item.FA_Mar_DDID = Nothing Else	item.FA_Mar_DDID = Convert.ToInt32(dr("FA_Mar_DDID"))
			item.FA_Mar_No = "" & dr("FA_Mar_No")
			item.FA_ADT = "" & dr("FA_ADT")
			item.FA_ADT_Ekdosi = "" & dr("FA_ADT_Ekdosi")
			If DBNull.Value Is dr("FA_ADT_Date") Then item.FA_ADT_Date = Nothing Else	item.FA_ADT_Date = Convert.ToDateTime(dr("FA_ADT_Date"))
			If DBNull.Value Is dr("FA_ChildAA") Then item.FA_ChildAA = Nothing Else	item.FA_ChildAA = Convert.ToInt32(dr("FA_ChildAA"))
			' The MA_ block is not a copy of the FA_ block. MA_Genos has no FA_ counterpart, and
			' the FA_Mar_ columns have no MA_ counterpart.
			item.MA_Lname = "" & dr("MA_Lname")
			item.MA_Fname = "" & dr("MA_Fname")
			item.MA_FatherName = "" & dr("MA_FatherName")
			item.MA_Genos = "" & dr("MA_Genos")
			If DBNull.Value Is dr("MA_EpagID") Then item.MA_EpagID = Nothing Else	item.MA_EpagID = Convert.ToInt32(dr("MA_EpagID"))
			If DBNull.Value Is dr("MA_ThriskID") Then item.MA_ThriskID = Nothing Else	item.MA_ThriskID = Convert.ToInt32(dr("MA_ThriskID"))
			If DBNull.Value Is dr("MA_YpikID") Then item.MA_YpikID = Nothing Else	item.MA_YpikID = Convert.ToInt32(dr("MA_YpikID"))
			item.MA_AddrRoad = "" & dr("MA_AddrRoad")
			item.MA_AddrNo = "" & dr("MA_AddrNo")
			item.MA_AddrCity = "" & dr("MA_AddrCity")
			item.MA_AddrNomos = "" & dr("MA_AddrNomos")
			item.MA_AddrCountry = "" & dr("MA_AddrCountry")
			If DBNull.Value Is dr("MA_Dim_OtaID") Then item.MA_Dim_OtaID = Nothing Else	item.MA_Dim_OtaID = Convert.ToInt32(dr("MA_Dim_OtaID"))
			If DBNull.Value Is dr("MA_Dim_DDID") Then item.MA_Dim_DDID = Nothing Else	item.MA_Dim_DDID = Convert.ToInt32(dr("MA_Dim_DDID"))
			item.MA_Dim_No = "" & dr("MA_Dim_No")
			item.MA_Dim_OTA_Pre = "" & dr("MA_Dim_OTA_Pre")
			If DBNull.Value Is dr("MA_BirthDate") Then item.MA_BirthDate = Nothing Else	item.MA_BirthDate = Convert.ToDateTime(dr("MA_BirthDate"))
			If DBNull.Value Is dr("MA_BirthYear") Then item.MA_BirthYear = Nothing Else	item.MA_BirthYear = Convert.ToInt32(dr("MA_BirthYear"))
			If DBNull.Value Is dr("MA_EducationID") Then item.MA_EducationID = Nothing Else	item.MA_EducationID = Convert.ToInt32(dr("MA_EducationID"))
			item.MA_ADT = "" & dr("MA_ADT")
			item.MA_ADT_Ekdosi = "" & dr("MA_ADT_Ekdosi")
			If DBNull.Value Is dr("MA_ADT_Date") Then item.MA_ADT_Date = Nothing Else	item.MA_ADT_Date = Convert.ToDateTime(dr("MA_ADT_Date"))
			If DBNull.Value Is dr("MA_ChildAA") Then item.MA_ChildAA = Nothing Else	item.MA_ChildAA = Convert.ToInt32(dr("MA_ChildAA"))
			If DBNull.Value Is dr("VAP_Date") Then item.VAP_Date = Nothing Else	item.VAP_Date = Convert.ToDateTime(dr("VAP_Date"))
			item.VAP_Place = "" & dr("VAP_Place")
			item.VAP_ChurchType = "" & dr("VAP_ChurchType")
			item.VAP_ChurchName = "" & dr("VAP_ChurchName")
			If DBNull.Value Is dr("VAP_ThriskID") Then item.VAP_ThriskID = Nothing Else	item.VAP_ThriskID = Convert.ToInt32(dr("VAP_ThriskID"))
			item.VAP_IereasType = "" & dr("VAP_IereasType")
			item.VAP_IereasName = "" & dr("VAP_IereasName")
			item.VAP_Anadoxos = "" & dr("VAP_Anadoxos")
			item.VAP_Dil_Name = "" & dr("VAP_Dil_Name")
			item.VAP_Dil_ADT = "" & dr("VAP_Dil_ADT")
			item.VAP_Dil_addrRoad = "" & dr("VAP_Dil_addrRoad")
			item.VAP_Dil_addrNo = "" & dr("VAP_Dil_addrNo")
			item.VAP_Dil_addrCity = "" & dr("VAP_Dil_addrCity")
			item.VAP_Dil_addrNomos = "" & dr("VAP_Dil_addrNomos")
			item.VAP_Dil_addrCountry = "" & dr("VAP_Dil_addrCountry")
			If DBNull.Value Is dr("VAP_Dil_Date") Then item.VAP_Dil_Date = Nothing Else	item.VAP_Dil_Date = Convert.ToDateTime(dr("VAP_Dil_Date"))
			item.VAP_Comment = "" & dr("VAP_Comment")
			If DBNull.Value Is dr("IsOnomatodosia") Then item.IsOnomatodosia = False Else	item.IsOnomatodosia = Convert.ToBoolean(dr("IsOnomatodosia"))
			If DBNull.Value Is dr("Onomat_date") Then item.Onomat_date = Nothing Else	item.Onomat_date = Convert.ToDateTime(dr("Onomat_date"))
			item.Death_Doctor = "" & dr("Death_Doctor")
			If DBNull.Value Is dr("Death_Vev_Date") Then item.Death_Vev_Date = Nothing Else	item.Death_Vev_Date = Convert.ToDateTime(dr("Death_Vev_Date"))
			item.Death_Place = "" & dr("Death_Place")
			item.Death_Place_Eidos = "" & dr("Death_Place_Eidos")
			item.Death_reason = "" & dr("Death_reason")
			If DBNull.Value Is dr("Death_Date") Then item.Death_Date = Nothing Else	item.Death_Date = Convert.ToDateTime(dr("Death_Date"))
			If DBNull.Value Is dr("Death_Time") Then item.Death_Time = Nothing Else	item.Death_Time = Convert.ToDateTime(dr("Death_Time"))
			If DBNull.Value Is dr("IsClassified") Then item.IsClassified = False Else	item.IsClassified = Convert.ToBoolean(dr("IsClassified"))
			If DBNull.Value Is dr("IsAnagnorisi") Then item.IsAnagnorisi = False Else	item.IsAnagnorisi = Convert.ToBoolean(dr("IsAnagnorisi"))
			If DBNull.Value Is dr("IsApokirixi") Then item.IsApokirixi = False Else	item.IsApokirixi = Convert.ToBoolean(dr("IsApokirixi"))
			item.Child_Mar_OTA_Pre = "" & dr("Child_Mar_OTA_Pre")
			item.FA_Mar_OTA_Pre = "" & dr("FA_Mar_OTA_Pre")
			' From here, the ...Descr columns are plain text read with the string pattern. A NULL
			' description comes back as "" even when the ID column with the same prefix, read
			' earlier, holds a value.
			item.BirthTypeDescr = "" & dr("BirthTypeDescr")
			item.ClinicDescr = "" & dr("ClinicDescr")
			item.Child_Mar_OtaDescr = "" & dr("Child_Mar_OtaDescr")
			item.Child_Mar_DDDescr = "" & dr("Child_Mar_DDDescr")
			item.DilG_EpagDescr = "" & dr("DilG_EpagDescr")
			item.FA_EpagDescr = "" & dr("FA_EpagDescr")
			item.FA_ThriskDescr = "" & dr("FA_ThriskDescr")
			item.FA_YpikDescr = "" & dr("FA_YpikDescr")
			item.FA_Dim_OtaDescr = "" & dr("FA_Dim_OtaDescr")
			item.FA_Dim_DDDescr = "" & dr("FA_Dim_DDDescr")
			item.FA_EducationDescr = "" & dr("FA_EducationDescr")
			item.FA_Mar_OtaDescr = "" & dr("FA_Mar_OtaDescr")
			item.FA_Mar_DDDescr = "" & dr("FA_Mar_DDDescr")
			item.MA_EpagDescr = "" & dr("MA_EpagDescr")
			item.MA_ThriskDescr = "" & dr("MA_ThriskDescr")
			item.MA_YpikDescr = "" & dr("MA_YpikDescr")
			item.MA_Dim_OtaDescr = "" & dr("MA_Dim_OtaDescr")
			item.MA_Dim_DDDescr = "" & dr("MA_Dim_DDDescr")
			item.VAP_ThriskDescr = "" & dr("VAP_ThriskDescr")
			item.MA_EducationDescr = "" & dr("MA_EducationDescr")
			item.Comments = "" & dr("Comments")
			item.LixiarxosDescr = "" & dr("LixiarxosDescr")
			If DBNull.Value Is dr("Child_DimMiteras") Then item.Child_DimMiteras = False Else	item.Child_DimMiteras = Convert.ToBoolean(dr("Child_DimMiteras"))
			' Child_Weight is taken as text. Whatever the column holds is turned into its string
			' form by &, so no numeric check happens here.
			item.Child_Weight = "" & dr("Child_Weight")
			If DBNull.Value Is dr("Child_IsLegal") Then item.Child_IsLegal = False Else	item.Child_IsLegal = Convert.ToBoolean(dr("Child_IsLegal"))
			If DBNull.Value Is dr("Parent_WedDate") Then item.Parent_WedDate = Nothing Else	item.Parent_WedDate = Convert.ToDateTime(dr("Parent_WedDate"))
			If DBNull.Value Is dr("Child_Delivery") Then item.Child_Delivery = Nothing Else	item.Child_Delivery = Convert.ToInt32(dr("Child_Delivery"))
			If DBNull.Value Is dr("MA_TotalChildren") Then item.MA_TotalChildren = Nothing Else	item.MA_TotalChildren = Convert.ToInt32(dr("MA_TotalChildren"))
			' The column name is typed in Latin letters, as the query returns it.
			If DBNull.Value Is dr("MA_Ch_Alive") Then item.MA_Ch_Alive = Nothing Else	item.MA_Ch_Alive = Convert.ToInt32(dr("MA_Ch_Alive"))
			If DBNull.Value Is dr("MA_Ch_BornDead") Then item.MA_Ch_BornDead = Nothing Else	item.MA_Ch_BornDead = Convert.ToInt32(dr("MA_Ch_BornDead"))
			If DBNull.Value Is dr("MA_Ch_Dead") Then item.MA_Ch_Dead = Nothing Else	item.MA_Ch_Dead = Convert.ToInt32(dr("MA_Ch_Dead"))
			item.Preg_duration = "" & dr("Preg_duration")
			' Gen_Place is read as an Int32, unlike text place fields such as Birth_Place. A value
			' that cannot be converted makes Convert.ToInt32 throw.
			If DBNull.Value Is dr("Gen_Place") Then item.Gen_Place = Nothing Else	item.Gen_Place = Convert.ToInt32(dr("Gen_Place"))
			If DBNull.Value Is dr("XMLSync") Then item.XMLSync = False Else	item.XMLSync = Convert.ToBoolean(dr("XMLSync"))
			If DBNull.Value Is dr("Paravolo_Paid") Then item.Paravolo_Paid = False Else	item.Paravolo_Paid = Convert.ToBoolean(dr("Paravolo_Paid"))
			item.Paravolo_No = "" & dr("Paravolo_No")
			If DBNull.Value Is dr("IsCourier") Then item.IsCourier = False Else	item.IsCourier = Convert.ToBoolean(dr("IsCourier"))
			If DBNull.Value Is dr("Vap_Dilon_ID") Then item.Vap_Dilon_ID = Nothing Else	item.Vap_Dilon_ID = Convert.ToInt32(dr("Vap_Dilon_ID"))
			' FA_Mar_Etos is read with the string pattern, unlike the year columns above, which
			' are converted to Int32.
			item.FA_Mar_Etos = "" & dr("FA_Mar_Etos")
			item.DilG_AddrCity = "" & dr("DilG_AddrCity")
			item.DilG_AddrCountry = "" & dr("DilG_AddrCountry")
			item.DilG_AddrNo = "" & dr("DilG_AddrNo")
			item.DilG_AddrNomos = "" & dr("DilG_AddrNomos")
			item.DilG_AddrRoad = "" & dr("DilG_AddrRoad")
			item.FA_MotherName = "" & dr("FA_MotherName")
			item.MA_MotherName = "" & dr("MA_MotherName")
			If DBNull.Value Is dr("Stat_Death_Certification") Then item.Stat_Death_Certification = Nothing Else	item.Stat_Death_Certification = Convert.ToInt32(dr("Stat_Death_Certification"))
			If DBNull.Value Is dr("Stat_Death_Place") Then item.Stat_Death_Place = Nothing Else	item.Stat_Death_Place = Convert.ToInt32(dr("Stat_Death_Place"))
            ' Each of the four KALID pairs below reads an integer ID with the NULL check, followed
            ' by its _Descr text with the string pattern.
            If DBNull.Value Is dr("Child_Mar_OtaKALID") Then item.Child_Mar_OtaKALID = Nothing Else item.Child_Mar_OtaKALID = Convert.ToInt32(dr("Child_Mar_OtaKALID"))
            item.Child_Mar_OtaKALID_Descr = "" & dr("Child_Mar_OtaKALID_Descr")
            If DBNull.Value Is dr("FA_Dim_OtaKALID") Then item.FA_Dim_OtaKALID = Nothing Else item.FA_Dim_OtaKALID = Convert.ToInt32(dr("FA_Dim_OtaKALID"))
            item.FA_Dim_OtaKALID_Descr = "" & dr("FA_Dim_OtaKALID_Descr")
            If DBNull.Value Is dr("FA_Mar_OtaKALID") Then item.FA_Mar_OtaKALID = Nothing Else item.FA_Mar_OtaKALID = Convert.ToInt32(dr("FA_Mar_OtaKALID"))
            item.FA_Mar_OtaKALID_Descr = "" & dr("FA_Mar_OtaKALID_Descr")
            If DBNull.Value Is dr("MA_Dim_OtaKALID") Then item.MA_Dim_OtaKALID = Nothing Else item.MA_Dim_OtaKALID = Convert.ToInt32(dr("MA_Dim_OtaKALID"))
            item.MA_Dim_OtaKALID_Descr = "" & dr("MA_Dim_OtaKALID_Descr")
            ' The item is added only after all of its columns are read. A conversion error on any
            ' column leaves the loop through the exception, so no collection is returned at all.
            items.Add(item)
		Loop
		Finally
		' The reader is closed before the connection it reads from. The Nothing check covers the
		' case where ExecuteReader threw and dr was never set.
		If dr IsNot Nothing Then dr.Close()
		cmd.Dispose()
		' The connection is closed and disposed both on success and on any exception, because this
		' runs in Finally.
		conn.Close()
		conn.Dispose()
		End Try

		' This line is reached only when the loop ends without an exception. On a failure the
		' Finally block still runs and the exception passes to the caller, so a partly filled
		' collection is never returned.
		Return items
	End Function


End Class
