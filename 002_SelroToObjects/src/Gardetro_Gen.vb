Imports SelroTo.Interfaces

''' <summary>
''' Represents a record in the 'Gardetro_Gen' DB Table
''' </summary>
<Serializable()> _
Public Class Gardetro_Gen
	Implements IGardetro_Gen

#Region "SelectStatement"

	Public Shared SelectStatement As String = "T1.GenID, " _
		& "T1.ID_Etos, " _
		& "T1.ID_Tomos, " _
		& "T1.ID_ArTomos, " _
		& "T1.ID_OTADD_ID, " _
		& "T24.DDDescr, " _
		& "T1.Child_FName, " _
		& "T1.Child_LName, " _
		& "T1.Child_Sex, " _
		& "T1.Birth_Date, " _
		& "T1.Birth_Time, " _
		& "T1.BirthTypeID, " _
		& "T1.Birth_ChildAA, " _
		& "T1.Birth_Place, " _
		& "T1.IsBornDead, " _
		& "T1.ClinicID, " _
		& "T1.Child_Mar_OtaID, " _
		& "T1.Child_Mar_DDID, " _
		& "T1.DilG_Date, " _
		& "T1.DilG_Year, " _
		& "T1.DilG_No, " _
		& "T1.LixiarxeioAddress, " _
		& "T1.LixiarxosID, " _
		& "T1.DilG_Lname, " _
		& "T1.DilG_Fname, " _
		& "T1.DilG_ADT, " _
		& "T1.DilG_EpagID, " _
		& "T1.FA_Lname, " _
		& "T1.FA_Fname, " _
		& "T1.FA_FatherName, " _
		& "T1.FA_EpagID, " _
		& "T1.FA_ThriskID, " _
		& "T1.FA_YpikID, " _
		& "T1.FA_AddrRoad, " _
		& "T1.FA_AddrNo, " _
		& "T1.FA_AddrCity, " _
		& "T1.FA_AddrNomos, " _
		& "T1.FA_AddrCountry, " _
		& "T1.FA_Dim_OtaID, " _
		& "T1.FA_Dim_DDID, " _
		& "T1.FA_Dim_No, " _
		& "T1.FA_BirthDate, " _
		& "T1.FA_BirthYear, " _
		& "T1.FA_EducationID, " _
		& "T1.FA_Dim_OTA_Pre, " _
		& "T1.FA_Mar_OtaID, " _
		& "T1.FA_Mar_DDID, " _
		& "T1.FA_Mar_No, " _
		& "T1.FA_ADT, " _
		& "T1.FA_ADT_Ekdosi, " _
		& "T1.FA_ADT_Date, " _
		& "T1.FA_ChildAA, " _
		& "T1.MA_Lname, " _
		& "T1.MA_Fname, " _
		& "T1.MA_FatherName, " _
		& "T1.MA_Genos, " _
		& "T1.MA_EpagID, " _
		& "T1.MA_ThriskID, " _
		& "T1.MA_YpikID, " _
		& "T1.MA_AddrRoad, " _
		& "T1.MA_AddrNo, " _
		& "T1.MA_AddrCity, " _
		& "T1.MA_AddrNomos, " _
		& "T1.MA_AddrCountry, " _
		& "T1.MA_Dim_OTA_Pre, " _
		& "T1.MA_Dim_OtaID, " _
		& "T1.MA_Dim_DDID, " _
		& "T1.MA_Dim_No, " _
		& "T1.MA_BirthDate, " _
		& "T1.MA_BirthYear, " _
		& "T1.MA_EducationID, " _
		& "T1.MA_ADT, " _
		& "T1.MA_ADT_Ekdosi, " _
		& "T1.MA_ADT_Date, " _
		& "T1.MA_ChildAA, " _
		& "T1.VAP_Date, " _
		& "T1.VAP_Place, " _
		& "T1.VAP_ChurchType, " _
		& "T1.VAP_ChurchName, " _
		& "T1.VAP_ThriskID, " _
		& "T1.VAP_IereasType, " _
		& "T1.VAP_IereasName, " _
		& "T1.VAP_Anadoxos, " _
		& "T1.VAP_Dil_Name, " _
		& "T1.VAP_Dil_ADT, " _
		& "T1.VAP_Dil_addrRoad, " _
		& "T1.VAP_Dil_addrNo, " _
		& "T1.VAP_Dil_addrCity, " _
		& "T1.VAP_Dil_addrNomos, " _
		& "T1.VAP_Dil_addrCountry, " _
		& "T1.VAP_Dil_Date, " _
		& "T1.VAP_Comment, " _
		& "T1.IsOnomatodosia, " _
		& "T1.Onomat_date, " _
		& "T1.Death_Doctor, " _
		& "T1.Death_Vev_Date, " _
		& "T1.Death_Place, " _
		& "T1.Death_Place_Eidos, " _
		& "T1.Death_reason, " _
		& "T1.Death_Date, " _
		& "T1.Death_Time, " _
		& "T1.IsClassified, " _
		& "T1.IsAnagnorisi, " _
		& "T1.IsApokirixi, " _
		& "T1.Comments, " _
		& "T1.Child_DimMiteras, " _
		& "T1.Child_Weight, " _
		& "T1.Child_IsLegal, " _
		& "T1.Parent_WedDate, " _
		& "T1.Child_Delivery, " _
		& "T1.MA_TotalChildren, " _
		& "T1.MA_Ch_Alive, " _
		& "T1.MA_Ch_BornDead, " _
		& "T1.MA_Ch_Dead, " _
		& "T1.Preg_duration, " _
		& "T1.Gen_Place, " _
		& "T1.XMLSync, " _
		& "T1.Paravolo_Paid, " _
		& "T1.IsCourier, " _
		& "T1.Child_Mar_OTA_Pre, " _
		& "T1.FA_Mar_OTA_Pre, " _
		& "T1.Paravolo_No, " _
		& "T1.Vap_Dilon_ID, " _
		& "T1.FA_Mar_Etos, " _
		& "T1.DilG_AddrRoad, " _
		& "T1.DilG_AddrNo, " _
		& "T1.DilG_AddrCity, " _
		& "T1.DilG_AddrNomos, " _
		& "T1.DilG_AddrCountry, " _
		& "T1.FA_MotherName, " _
		& "T1.MA_MotherName, " _
		& "T1.Stat_Death_Place, " _
		& "T1.Stat_Death_Certification, " _
		& "T1.Child_Mar_OtaKALID, " _
		& "T1.FA_Dim_OtaKALID, " _
		& "T1.FA_Mar_OtaKALID, " _
		& "T1.MA_Dim_OtaKALID, " _
		& "T2.BirthTypeDescr, " _
		& "T3.PERIGRAFH AS ClinicDescr, " _
		& "T4.OtaDescr AS Child_Mar_OtaDescr, " _
		& "T5.DDDescr AS Child_Mar_DDDescr, " _
		& "T6.LixiarxosName AS LixiarxosDescr, " _
		& "T7." & Tables_Var.JobDescr & " AS DilG_EpagDescr, " _
		& "T8." & Tables_Var.JobDescr & " AS FA_EpagDescr, " _
		& "T9." & Tables_Var.ThriskDescr & " AS FA_ThriskDescr, " _
		& "T10." & Tables_Var.YpikDescr & " AS FA_YpikDescr, " _
		& "T11.OtaDescr AS FA_Dim_OtaDescr, " _
		& "T12.DDDescr AS FA_Dim_DDDescr, " _
		& "T13.EducationDescr AS FA_EducationDescr, " _
		& "T14.OtaDescr AS FA_Mar_OtaDescr, " _
		& "T15.DDDescr AS FA_Mar_DDDescr, " _
		& "T16." & Tables_Var.JobDescr & " AS MA_EpagDescr, " _
		& "T17." & Tables_Var.ThriskDescr & " AS MA_ThriskDescr, " _
		& "T18." & Tables_Var.YpikDescr & " AS MA_YpikDescr, " _
		& "T19.OtaDescr AS MA_Dim_OtaDescr, " _
		& "T20.DDDescr AS MA_Dim_DDDescr, " _
		& "T21.EducationDescr AS MA_EducationDescr, " _
		& "T22." & Tables_Var.ThriskDescr & " AS VAP_ThriskDescr " _
		& ", T25.OtaDescr AS Child_Mar_OtaKALID_Descr, " _
		& "T26.OtaDescr AS FA_Dim_OtaKALID_Descr, " _
		& "T27.OtaDescr AS FA_Mar_OtaKALID_Descr, " _
		& "T28.OtaDescr AS MA_Dim_OtaKALID_Descr " _
		& "FROM ((((((((((((((((((((((((((Gardetro_Gen T1 LEFT OUTER JOIN " _
		&  "Gardetro_BirthType T2 ON T1.BirthTypeID=T2.BirthTypeID) LEFT OUTER JOIN " _
		&  "Gardetro_Klinikes T3 ON T1.ClinicID=T3.ClinicID) LEFT OUTER JOIN " _
		&  Tables_Var.ListOta & " T4 ON T1.Child_Mar_OtaID=T4.OtaID) LEFT OUTER JOIN " _
		&  Tables_Var.ListDD & " T5 ON T1.Child_Mar_DDID=T5.DDID) LEFT OUTER JOIN " _
		&  "Gardetro_Lixiarxos T6 ON T1.LixiarxosID=T6.LixiarxosID) LEFT OUTER JOIN " _
		&  Tables_Var.ListJobs & " T7 ON T1.DilG_EpagID=T7." & Tables_Var.JobID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListJobs & " T8 ON T1.FA_EpagID=T8." & Tables_Var.JobID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListThrisk & " T9 ON T1.FA_ThriskID=T9." & Tables_Var.ThriskID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListYpikoot & " T10 ON T1.FA_YpikID=T10." & Tables_Var.YpikID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListOta & " T11 ON T1.FA_Dim_OtaID=T11.OtaID) LEFT OUTER JOIN " _
		&  Tables_Var.ListDD & " T12 ON T1.FA_Dim_DDID=T12.DDID) LEFT OUTER JOIN " _
		&  "Torlafen_Education T13 ON T1.FA_EducationID=T13.EducationID) LEFT OUTER JOIN " _
		&  Tables_Var.ListOta & " T14 ON T1.FA_Mar_OtaID=T14.OtaID) LEFT OUTER JOIN " _
		&  Tables_Var.ListDD & " T15 ON T1.FA_Mar_DDID=T15.DDID) LEFT OUTER JOIN " _
		&  Tables_Var.ListJobs & " T16 ON T1.MA_EpagID=T16." & Tables_Var.JobID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListThrisk & " T17 ON T1.MA_ThriskID=T17." & Tables_Var.ThriskID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListYpikoot & " T18 ON T1.MA_YpikID=T18." & Tables_Var.YpikID & ") LEFT OUTER JOIN " _
		&  Tables_Var.ListOta & " T19 ON T1.MA_Dim_OtaID=T19.OtaID) LEFT OUTER JOIN " _
		&  Tables_Var.ListDD & " T20 ON T1.MA_Dim_DDID=T20.DDID) LEFT OUTER JOIN " _
		&  "Torlafen_Education T21 ON T1.MA_EducationID=T21.EducationID) LEFT OUTER JOIN " _
		&  Tables_Var.ListThrisk & " T22 ON T1.VAP_ThriskID=T22." & Tables_Var.ThriskID & ") " _
		&  "LEFT OUTER JOIN " & Tables_Var.ListDD & " T24 ON T1.ID_OTADD_ID=T24.DDID)" _
		&  "LEFT OUTER JOIN " & Tables_Var.ListOta & " T25 ON T1.Child_Mar_OtaKALID=T25.OtaID) " _
		&  "LEFT OUTER JOIN " & Tables_Var.ListOta & " T26 ON T1.FA_Dim_OtaKALID=T26.OtaID) " _
		&  "LEFT OUTER JOIN " & Tables_Var.ListOta & " T27 ON T1.FA_Mar_OtaKALID=T27.OtaID) " _
		&  "LEFT OUTER JOIN " & Tables_Var.ListOta & " T28 ON T1.MA_Dim_OtaKALID=T28.OtaID) "

#End Region

    ''' <summary>
    ''' This is an instance field, so it is serialized with each record and can differ per instance,
    ''' while the Shared SelectStatement is not part of serialized state. Its value repeats the T1
    ''' table name in SelectStatement as a separate literal, so a rename must change both.
    ''' </summary>
    Public Table_Name As String = "Gardetro_Gen"

	''' <summary>
	''' Resets every value through its setter rather than its field. A setter given Nothing stores
	''' Nothing on either branch, so the result matches the field initializers. OTA_DDDescr and
	''' XMLSync are not listed here; they start as Nothing from their field initializers.
	''' </summary>
	Public Sub New()
		' Each assignment below touches only its own backing field and reads no other property.
		' Their order, which differs from the order of the regions further down, does not change
		' the result.
		GenID = Nothing
		ID_Etos = Nothing
		ID_Tomos = Nothing
		ID_ArTomos = Nothing
		ID_OTADD_ID = Nothing
		Child_FName = Nothing
		Child_LName = Nothing
		Child_Sex = Nothing
		Birth_Date = Nothing
		Birth_Time = Nothing
		BirthTypeID = Nothing
		Birth_ChildAA = Nothing
		Birth_Place = Nothing
		' For fields read as Boolean, such as IsBornDead, this leaves the answer unknown rather
		' than False. IsBornDead_IsNull becomes True and the getter returns Nothing, not the False
		' that CType of Nothing would give.
		IsBornDead = Nothing
		ClinicID = Nothing
		Child_Mar_OtaID = Nothing
		Child_Mar_DDID = Nothing
		DilG_Date = Nothing
		DilG_Year = Nothing
		DilG_No = Nothing
		LixiarxeioAddress = Nothing
		LixiarxosID = Nothing
		DilG_Lname = Nothing
		DilG_Fname = Nothing
		DilG_ADT = Nothing
		DilG_EpagID = Nothing
		FA_Lname = Nothing
		FA_Fname = Nothing
		FA_FatherName = Nothing
		FA_EpagID = Nothing
		FA_ThriskID = Nothing
		FA_YpikID = Nothing
		FA_AddrRoad = Nothing
		FA_AddrNo = Nothing
		FA_AddrCity = Nothing
		FA_AddrNomos = Nothing
		FA_AddrCountry = Nothing
		FA_Dim_OTA_Pre = Nothing
		FA_Dim_OtaID = Nothing
		FA_Dim_DDID = Nothing
		FA_Dim_No = Nothing
		' Clearing FA_BirthDate does not clear FA_BirthYear. The next line does that separately,
		' and later code may fill either one without the other.
		FA_BirthDate = Nothing
		FA_BirthYear = Nothing
		FA_EducationID = Nothing
		FA_Mar_OtaID = Nothing
		FA_Mar_DDID = Nothing
		FA_Mar_No = Nothing
		FA_ADT = Nothing
		FA_ADT_Ekdosi = Nothing
		FA_ADT_Date = Nothing
		FA_ChildAA = Nothing
		MA_Lname = Nothing
		MA_Fname = Nothing
		MA_FatherName = Nothing
		MA_Genos = Nothing
		MA_EpagID = Nothing
		MA_ThriskID = Nothing
		MA_YpikID = Nothing
		MA_AddrRoad = Nothing
		MA_AddrNo = Nothing
		MA_AddrCity = Nothing
		MA_AddrNomos = Nothing
		MA_AddrCountry = Nothing
		MA_Dim_OTA_Pre = Nothing
		MA_Dim_OtaID = Nothing
		MA_Dim_DDID = Nothing
		MA_Dim_No = Nothing
		MA_BirthDate = Nothing
		MA_BirthYear = Nothing
		MA_EducationID = Nothing
		MA_ADT = Nothing
		MA_ADT_Ekdosi = Nothing
		MA_ADT_Date = Nothing
		MA_ChildAA = Nothing
		VAP_Date = Nothing
		VAP_Place = Nothing
		VAP_ChurchType = Nothing
		VAP_ChurchName = Nothing
		VAP_ThriskID = Nothing
		VAP_IereasType = Nothing
		VAP_IereasName = Nothing
		VAP_Anadoxos = Nothing
		VAP_Dil_Name = Nothing
		VAP_Dil_ADT = Nothing
		VAP_Dil_addrRoad = Nothing
		VAP_Dil_addrNo = Nothing
		VAP_Dil_addrCity = Nothing
		VAP_Dil_addrNomos = Nothing
		VAP_Dil_addrCountry = Nothing
		VAP_Dil_Date = Nothing
		VAP_Comment = Nothing
		IsOnomatodosia = Nothing
		Onomat_date = Nothing
		Death_Doctor = Nothing
		Death_Vev_Date = Nothing
		Death_Place = Nothing
		Death_Place_Eidos = Nothing
		Death_reason = Nothing
		Death_Date = Nothing
		Death_Time = Nothing
		IsClassified = Nothing
		IsAnagnorisi = Nothing
		IsApokirixi = Nothing
		Child_DimMiteras = Nothing
		Child_Weight = Nothing
		Child_IsLegal = Nothing
		Parent_WedDate = Nothing
		Child_Delivery = Nothing
		MA_TotalChildren = Nothing
		MA_Ch_Alive = Nothing
		MA_Ch_BornDead = Nothing
		MA_Ch_Dead = Nothing
		Preg_duration = Nothing
		Gen_Place = Nothing
		Child_Mar_OTA_Pre = Nothing
		FA_Mar_OTA_Pre = Nothing
		' BirthTypeDescr and the descriptions after it, up to VAP_ThriskDescr, match joined lookup
		' columns in SelectStatement rather than columns of Gardetro_Gen. They are reset here the
		' same way as the stored columns.
		BirthTypeDescr = Nothing
		ClinicDescr = Nothing
		Child_Mar_OtaDescr = Nothing
		Child_Mar_DDDescr = Nothing
		LixiarxosDescr = Nothing
		DilG_EpagDescr = Nothing
		FA_EpagDescr = Nothing
		FA_ThriskDescr = Nothing
		FA_YpikDescr = Nothing
		FA_Dim_OtaDescr = Nothing
		FA_Dim_DDDescr = Nothing
		FA_EducationDescr = Nothing
		FA_Mar_OtaDescr = Nothing
		FA_Mar_DDDescr = Nothing
		MA_EpagDescr = Nothing
		MA_ThriskDescr = Nothing
		MA_YpikDescr = Nothing
		MA_Dim_OtaDescr = Nothing
		MA_Dim_DDDescr = Nothing
		MA_EducationDescr = Nothing
		VAP_ThriskDescr = Nothing
		' From IsCourier onward the assignments no longer follow the order in which the regions
		' are declared. This does no harm, because each setter is independent.
		IsCourier = Nothing
		Paravolo_Paid = Nothing
		Paravolo_No = Nothing
		' Vap_Dilon_ID and the properties assigned after it have no _IsNull companion. After this
		' line, an empty value in them shows only as a getter returning Nothing.
		Vap_Dilon_ID = Nothing
		Comments = Nothing
		FA_Mar_Etos = Nothing
		DilG_AddrCity = Nothing
		DilG_AddrCountry = Nothing
		DilG_AddrNo = Nothing
		DilG_AddrNomos = Nothing
		DilG_AddrRoad = Nothing
		' FA_MotherName and MA_MotherName write to fields prefixed f_ rather than _. The prefix
		' matters only to code inside this class that reads the backing fields directly.
		FA_MotherName = Nothing
		MA_MotherName = Nothing
		Stat_Death_Certification = Nothing
		Stat_Death_Place = Nothing
		' These four KALID keys and the four descriptions reset below are the last columns of
		' SelectStatement and come from the joins T25 to T28.
		Child_Mar_OtaKALID = Nothing
		FA_Dim_OtaKALID = Nothing
		FA_Mar_OtaKALID = Nothing
		MA_Dim_OtaKALID = Nothing
		Child_Mar_OtaKALID_Descr = Nothing
		FA_Dim_OtaKALID_Descr = Nothing
		FA_Mar_OtaKALID_Descr = Nothing
		MA_Dim_OtaKALID_Descr = Nothing
	End Sub

#Region "Props"

#Region "GenID"

	''' <summary>
	''' Every value is kept as an Object exactly as it was assigned. Conversion to the field's type
	''' happens on every read, not on the way in. Nothing is the only empty marker, so any other
	''' stored value counts as present.
	''' </summary>
	Private _GenID As Object = Nothing
	''' <summary>
	''' True only when nothing is stored. A stored value that the getter cannot convert still gives
	''' False here, while the getter returns Nothing. Check both when the difference matters.
	''' </summary>
	Public ReadOnly Property GenID_IsNull() As Boolean Implements IGardetro_Gen.GenID_IsNull
		Get
			' Uses a reference test with Is, so a stored DBNull.Value, an empty string or 0 counts
			' as present. Only a real Nothing makes this True.
			Return _GenID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as a boxed Long. Conversion failures are caught and read as Nothing instead of being
	''' thrown, for example a number beyond the Long range. A numeric string with a fraction is
	''' rounded to even: "2.5" reads as 2 and "3.5" reads as 4.
	''' </summary>
	Public Property GenID() As Object Implements IGardetro_Gen.GenID
		Get
			' This check is needed: CType of Nothing to Long gives 0, not Nothing. Without it, an
			' empty field would read back as 0, an empty flag as False and an empty date as the
			' minimum Date.
			If GenID_IsNull Then Return Nothing
			Try
				' A stored Long comes back unchanged. A stored "12" is parsed again with the
				' current culture on each read, and a Double such as 12.0 converts directly. The
				' result is boxed again because the property type is Object.
				Return CType(Me._GenID, Long)
			Catch ex As Exception
				' The exception is dropped with no record of it. From the getter alone a caller
				' cannot tell a failed conversion from an empty key, but GenID_IsNull separates
				' the two cases.
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Only values that IsNumeric accepts are kept. Anything else, including an empty
			' string, clears the key, so GenID_IsNull becomes True. An accepted value is stored as
			' given, so "12" stays a string until it is read.
			If IsNumeric(Value) Then
				' DBNull.Value fails IsNumeric, so assigning a database null clears the key here.
				' The unvalidated setters further down keep a DBNull as a present value instead.
				Me._GenID = Value
			Else
				Me._GenID = Nothing
			End If
		End Set
	End Property

#End Region

#Region "ID_Etos"

	Private _ID_Etos As Object = Nothing
	Public ReadOnly Property ID_Etos_IsNull() As Boolean Implements IGardetro_Gen.ID_Etos_IsNull
		Get
			Return _ID_Etos Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Long like GenID, but the value reaches the field without any filter.
	''' </summary>
	Public Property ID_Etos() As Object Implements IGardetro_Gen.ID_Etos
		Get
			If ID_Etos_IsNull Then Return Nothing
			Try
				' Example: after ID_Etos = "2019" the field holds that string and this returns
				' 2019. After ID_Etos = DBNull.Value the conversion throws, and the Catch returns
				' Nothing while ID_Etos_IsNull stays False.
				Return CType(Me._ID_Etos, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' There is no IsNumeric check here, unlike GenID. A non-numeric value is kept,
			' ID_Etos_IsNull reports False, and the getter returns Nothing. The same holds for
			' every unvalidated numeric setter in this class.
			Me._ID_Etos = Value
		End Set
	End Property

#End Region

#Region "ID_Tomos"

	Private _ID_Tomos As Object = Nothing
	Public ReadOnly Property ID_Tomos_IsNull() As Boolean Implements IGardetro_Gen.ID_Tomos_IsNull
		Get
			Return _ID_Tomos Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as String, while the other ID_ fields read as Long. A number stored here comes back as
	''' its text, for example 7 as "7".
	''' </summary>
	Public Property ID_Tomos() As Object Implements IGardetro_Gen.ID_Tomos
		Get
			If ID_Tomos_IsNull Then Return Nothing
			Try
				' Converting to String fails only for values such as DBNull.Value or objects with
				' no String conversion. The Try turns those into Nothing rather than an exception.
				Return CType(Me._ID_Tomos, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._ID_Tomos = Value
		End Set
	End Property

#End Region

#Region "ID_ArTomos"

	Private _ID_ArTomos As Object = Nothing
	Public ReadOnly Property ID_ArTomos_IsNull() As Boolean Implements IGardetro_Gen.ID_ArTomos_IsNull
		Get
			Return _ID_ArTomos Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Long, while ID_Tomos beside it reads as String. For example, "12a" would read back
	''' as "12a" through ID_Tomos but as Nothing here.
	''' </summary>
	Public Property ID_ArTomos() As Object Implements IGardetro_Gen.ID_ArTomos
		Get
			If ID_ArTomos_IsNull Then Return Nothing
			Try
				Return CType(Me._ID_ArTomos, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Stored with no check, so the only conversion happens in the getter on each read.
			Me._ID_ArTomos = Value
		End Set
	End Property

#End Region

#Region "ID_OTADD_ID"

	Private _ID_OTADD_ID As Object = Nothing
	Public ReadOnly Property ID_OTADD_ID_IsNull() As Boolean Implements IGardetro_Gen.ID_OTADD_ID_IsNull
		Get
			Return _ID_OTADD_ID Is Nothing
		End Get
	End Property

	''' <summary>
	''' This key is the one joined as T24, on T1.ID_OTADD_ID = T24.DDID against the DD list. That
	''' join's description arrives in OTA_DDDescr.
	''' </summary>
	Public Property ID_OTADD_ID() As Object Implements IGardetro_Gen.ID_OTADD_ID
		Get
			If ID_OTADD_ID_IsNull Then Return Nothing
			Try
				Return CType(Me._ID_OTADD_ID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Assigning a new key does not update OTA_DDDescr. The description matches only the
			' key it was loaded with.
			Me._ID_OTADD_ID = Value
		End Set
	End Property

#End Region

#Region "DDDescr"

	Private _OTA_DDDescr As Object = Nothing
	Public ReadOnly Property OTA_DDDescr_IsNull() As Boolean Implements IGardetro_Gen.OTA_DDDescr_IsNull
		Get
			Return _OTA_DDDescr Is Nothing
		End Get
	End Property

	''' <summary>
	''' Corresponds to T24.DDDescr in SelectStatement, which has no alias and is returned under the
	''' column name DDDescr, not OTA_DDDescr.
	''' </summary>
	Public Property OTA_DDDescr() As Object Implements IGardetro_Gen.OTA_DDDescr
		Get
			If OTA_DDDescr_IsNull Then Return Nothing
			' There is no Try here, unlike the numeric getters. A stored value that cannot be
			' converted to String makes this getter throw instead of returning Nothing. Every
			' plain string getter in this class behaves this way.
			Return CType(Me._OTA_DDDescr, String)
		End Get
		Set(ByVal Value As Object)
			' No check on the way in. A number stored here comes back as its text, so 5 reads as
			' "5".
			Me._OTA_DDDescr = Value
		End Set
	End Property

#End Region

#Region "Child_FName"

	Private _Child_FName As Object = Nothing
	Public ReadOnly Property Child_FName_IsNull() As Boolean Implements IGardetro_Gen.Child_FName_IsNull
		Get
			Return _Child_FName Is Nothing
		End Get
	End Property

	Public Property Child_FName() As Object Implements IGardetro_Gen.Child_FName
		Get
			If Child_FName_IsNull Then Return Nothing
			' A stored string is returned as it is and a number as its text. A stored DBNull.Value
			' raises InvalidCastException out of this getter, because nothing catches it.
			Return CType(Me._Child_FName, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_FName = Value
		End Set
	End Property

#End Region

#Region "Child_LName"

	Private _Child_LName As Object = Nothing
	Public ReadOnly Property Child_LName_IsNull() As Boolean Implements IGardetro_Gen.Child_LName_IsNull
		Get
			Return _Child_LName Is Nothing
		End Get
	End Property

	Public Property Child_LName() As Object Implements IGardetro_Gen.Child_LName
		Get
			If Child_LName_IsNull Then Return Nothing
			' An empty string is stored and returned as "", and Child_LName_IsNull reports False
			' for it. Only Nothing counts as empty.
			Return CType(Me._Child_LName, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_LName = Value
		End Set
	End Property

#End Region

#Region "Child_Sex"

	Private _Child_Sex As Object = Nothing
	Public ReadOnly Property Child_Sex_IsNull() As Boolean Implements IGardetro_Gen.Child_Sex_IsNull
		Get
			Return _Child_Sex Is Nothing
		End Get
	End Property

	Public Property Child_Sex() As Object Implements IGardetro_Gen.Child_Sex
		Get
			If Child_Sex_IsNull Then Return Nothing
			' No set of allowed codes is enforced. Whatever was assigned goes through String
			' conversion, so a Char 'M' reads as "M".
			Return CType(Me._Child_Sex, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_Sex = Value
		End Set
	End Property

#End Region

#Region "Birth_Date"

	Private _Birth_Date As Object = Nothing
	Public ReadOnly Property Birth_Date_IsNull() As Boolean Implements IGardetro_Gen.Birth_Date_IsNull
		Get
			Return _Birth_Date Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Date. Text is parsed on each read with the current culture, so the same stored
	''' string can give a different date, or Nothing, after the culture setting changes.
	''' </summary>
	Public Property Birth_Date() As Object Implements IGardetro_Gen.Birth_Date
		Get
			If Birth_Date_IsNull Then Return Nothing
			Try
				' Example under a day-first culture: "31/12/2020" passes IsDate and reads back as
				' 31 December 2020. A Date value assigned directly reads back identical.
				Return CType(Me._Birth_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate decides what is kept, and it follows the current culture. For example,
			' "13/01/2020" is rejected under a month-first culture and accepted under a day-first
			' one. Rejected text clears the field instead of being stored.
			If IsDate(Value) Then
				' A rejected value also wipes any date stored earlier, because the else branch
				' writes Nothing over it.
				Me._Birth_Date = Value
			Else
				Me._Birth_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "Birth_Time"

	Private _Birth_Time As Object = Nothing
	Public ReadOnly Property Birth_Time_IsNull() As Boolean Implements IGardetro_Gen.Birth_Time_IsNull
		Get
			Return _Birth_Time Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read back as a full Date value, date part included. A caller that needs only the time must
	''' take the time of day itself.
	''' </summary>
	Public Property Birth_Time() As Object Implements IGardetro_Gen.Birth_Time
		Get
			If Birth_Time_IsNull Then Return Nothing
			Try
				Return CType(Me._Birth_Time, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Uses the same IsDate filter as the date fields, so a time string such as "14:30" is
			' kept, while text IsDate rejects clears the field.
			If IsDate(Value) Then
				Me._Birth_Time = Value
			Else
				Me._Birth_Time = Nothing
			End If
		End Set
	End Property

#End Region

#Region "BirthTypeID"

	Private _BirthTypeID As Object = Nothing
	Public ReadOnly Property BirthTypeID_IsNull() As Boolean Implements IGardetro_Gen.BirthTypeID_IsNull
		Get
			Return _BirthTypeID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined to Gardetro_BirthType as T2. The matching text arrives separately in BirthTypeDescr,
	''' which is the one joined column besides T24.DDDescr that has no AS alias.
	''' </summary>
	Public Property BirthTypeID() As Object Implements IGardetro_Gen.BirthTypeID
		Get
			If BirthTypeID_IsNull Then Return Nothing
			Try
				Return CType(Me._BirthTypeID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._BirthTypeID = Value
		End Set
	End Property

#End Region

#Region "Birth_ChildAA"

	Private _Birth_ChildAA As Object = Nothing
	Public ReadOnly Property Birth_ChildAA_IsNull() As Boolean Implements IGardetro_Gen.Birth_ChildAA_IsNull
		Get
			Return _Birth_ChildAA Is Nothing
		End Get
	End Property

	''' <summary>
	''' Validated like GenID: non-numeric input clears it.
	''' </summary>
	Public Property Birth_ChildAA() As Object Implements IGardetro_Gen.Birth_ChildAA
		Get
			If Birth_ChildAA_IsNull Then Return Nothing
			Try
				Return CType(Me._Birth_ChildAA, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsNumeric accepts fractions and negatives, so -1 and 1.5 are both kept. Only the
			' Long conversion on read changes them, to -1 and 2.
			If IsNumeric(Value) Then
				Me._Birth_ChildAA = Value
			Else
				Me._Birth_ChildAA = Nothing
			End If
		End Set
	End Property

#End Region

#Region "Birth_Place"

	Private _Birth_Place As Object = Nothing
	Public ReadOnly Property Birth_Place_IsNull() As Boolean Implements IGardetro_Gen.Birth_Place_IsNull
		Get
			Return _Birth_Place Is Nothing
		End Get
	End Property

	Public Property Birth_Place() As Object Implements IGardetro_Gen.Birth_Place
		Get
			If Birth_Place_IsNull Then Return Nothing
			' Free text read as String without a Try. Gen_Place further down is a separate field,
			' read as Integer.
			Return CType(Me._Birth_Place, String)
		End Get
		Set(ByVal Value As Object)
			Me._Birth_Place = Value
		End Set
	End Property

#End Region

#Region "IsBornDead"

	Private _IsBornDead As Object = Nothing
	Public ReadOnly Property IsBornDead_IsNull() As Boolean Implements IGardetro_Gen.IsBornDead_IsNull
		Get
			Return _IsBornDead Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Boolean. A number converts to False when it is zero and to True otherwise, so -1 and
	''' 1 both give True. The strings "True" and "False" and numeric strings also convert. Any other
	''' text fails and reads as Nothing.
	''' </summary>
	Public Property IsBornDead() As Object Implements IGardetro_Gen.IsBornDead
		Get
			If IsBornDead_IsNull Then Return Nothing
			Try
				Return CType(Me._IsBornDead, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' There is no Boolean check on the way in. IsBornDead_IsNull is False for any assigned
			' value, including text the getter will turn into Nothing.
			Me._IsBornDead = Value
		End Set
	End Property

#End Region

#Region "ClinicID"

	Private _ClinicID As Object = Nothing
	Public ReadOnly Property ClinicID_IsNull() As Boolean Implements IGardetro_Gen.ClinicID_IsNull
		Get
			Return _ClinicID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined to Gardetro_Klinikes as T3 on ClinicID. The matching text is exposed as ClinicDescr.
	''' </summary>
	Public Property ClinicID() As Object Implements IGardetro_Gen.ClinicID
		Get
			If ClinicID_IsNull Then Return Nothing
			Try
				Return CType(Me._ClinicID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._ClinicID = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_OtaID"

	Private _Child_Mar_OtaID As Object = Nothing
	Public ReadOnly Property Child_Mar_OtaID_IsNull() As Boolean Implements IGardetro_Gen.Child_Mar_OtaID_IsNull
		Get
			Return _Child_Mar_OtaID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined to the Ota list named by Tables_Var.ListOta as T4 on OtaID. Its description is
	''' Child_Mar_OtaDescr.
	''' </summary>
	Public Property Child_Mar_OtaID() As Object Implements IGardetro_Gen.Child_Mar_OtaID
		Get
			If Child_Mar_OtaID_IsNull Then Return Nothing
			Try
				Return CType(Me._Child_Mar_OtaID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Child_Mar_OtaID = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_DDID"

	Private _Child_Mar_DDID As Object = Nothing
	Public ReadOnly Property Child_Mar_DDID_IsNull() As Boolean Implements IGardetro_Gen.Child_Mar_DDID_IsNull
		Get
			Return _Child_Mar_DDID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined to the DD list named by Tables_Var.ListDD as T5 on DDID. Child_Mar_DDDescr holds the
	''' matching text.
	''' </summary>
	Public Property Child_Mar_DDID() As Object Implements IGardetro_Gen.Child_Mar_DDID
		Get
			If Child_Mar_DDID_IsNull Then Return Nothing
			Try
				Return CType(Me._Child_Mar_DDID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Child_Mar_DDID = Value
		End Set
	End Property

#End Region

#Region "DilG_Date"

	Private _DilG_Date As Object = Nothing
	Public ReadOnly Property DilG_Date_IsNull() As Boolean Implements IGardetro_Gen.DilG_Date_IsNull
		Get
			Return _DilG_Date Is Nothing
		End Get
	End Property

	''' <summary>
	''' Filled and checked independently of DilG_Year. Nothing here derives one from the other, so a
	''' record can hold either one alone.
	''' </summary>
	Public Property DilG_Date() As Object Implements IGardetro_Gen.DilG_Date
		Get
			If DilG_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._DilG_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			If IsDate(Value) Then
				Me._DilG_Date = Value
			Else
				Me._DilG_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "DilG_Year"

	Private _DilG_Year As Object = Nothing
	Public ReadOnly Property DilG_Year_IsNull() As Boolean Implements IGardetro_Gen.DilG_Year_IsNull
		Get
			Return _DilG_Year Is Nothing
		End Get
	End Property

	Public Property DilG_Year() As Object Implements IGardetro_Gen.DilG_Year
		Get
			If DilG_Year_IsNull Then Return Nothing
			Try
				' Example: "2021" passes IsNumeric, is stored as that string and reads as 2021.
				' "2021a" fails and clears the field.
				Return CType(Me._DilG_Year, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsNumeric filters the input, so non-numeric text leaves DilG_Year empty instead of
			' stored.
			If IsNumeric(Value) Then
				Me._DilG_Year = Value
			Else
				Me._DilG_Year = Nothing
			End If
		End Set
	End Property

#End Region

#Region "DilG_No"

	Private _DilG_No As Object = Nothing
	Public ReadOnly Property DilG_No_IsNull() As Boolean Implements IGardetro_Gen.DilG_No_IsNull
		Get
			Return _DilG_No Is Nothing
		End Get
	End Property

	Public Property DilG_No() As Object Implements IGardetro_Gen.DilG_No
		Get
			If DilG_No_IsNull Then Return Nothing
			' Read as String, so 15 comes back as "15". No numeric check is made, although
			' DilG_Year beside it is validated.
			Return CType(Me._DilG_No, String)
		End Get
		Set(ByVal Value As Object)
			Me._DilG_No = Value
		End Set
	End Property

#End Region

#Region "LixiarxeioAddress"

	Private _LixiarxeioAddress As Object = Nothing
	Public ReadOnly Property LixiarxeioAddress_IsNull() As Boolean Implements IGardetro_Gen.LixiarxeioAddress_IsNull
		Get
			Return _LixiarxeioAddress Is Nothing
		End Get
	End Property

	Public Property LixiarxeioAddress() As Object Implements IGardetro_Gen.LixiarxeioAddress
		Get
			If LixiarxeioAddress_IsNull Then Return Nothing
			' Free text with no link to LixiarxosID. Neither value is filled from the other.
			Return CType(Me._LixiarxeioAddress, String)
		End Get
		Set(ByVal Value As Object)
			Me._LixiarxeioAddress = Value
		End Set
	End Property

#End Region

#Region "LixiarxosID"

	Private _LixiarxosID As Object = Nothing
	Public ReadOnly Property LixiarxosID_IsNull() As Boolean Implements IGardetro_Gen.LixiarxosID_IsNull
		Get
			Return _LixiarxosID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined to Gardetro_Lixiarxos as T6. LixiarxosDescr receives that table's LixiarxosName
	''' column.
	''' </summary>
	Public Property LixiarxosID() As Object Implements IGardetro_Gen.LixiarxosID
		Get
			If LixiarxosID_IsNull Then Return Nothing
			Try
				Return CType(Me._LixiarxosID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._LixiarxosID = Value
		End Set
	End Property

#End Region

#Region "DilG_Lname"

	Private _DilG_Lname As Object = Nothing
	Public ReadOnly Property DilG_Lname_IsNull() As Boolean Implements IGardetro_Gen.DilG_Lname_IsNull
		Get
			Return _DilG_Lname Is Nothing
		End Get
	End Property

	Public Property DilG_Lname() As Object Implements IGardetro_Gen.DilG_Lname
		Get
			If DilG_Lname_IsNull Then Return Nothing
			' Plain text. Nothing here trims spaces or changes case, so " Smith " comes back with
			' its spaces.
			Return CType(Me._DilG_Lname, String)
		End Get
		Set(ByVal Value As Object)
			Me._DilG_Lname = Value
		End Set
	End Property

#End Region

#Region "DilG_Fname"

	Private _DilG_Fname As Object = Nothing
	Public ReadOnly Property DilG_Fname_IsNull() As Boolean Implements IGardetro_Gen.DilG_Fname_IsNull
		Get
			Return _DilG_Fname Is Nothing
		End Get
	End Property

	Public Property DilG_Fname() As Object Implements IGardetro_Gen.DilG_Fname
		Get
			If DilG_Fname_IsNull Then Return Nothing
			' Read as String without a Try, the same way as DilG_Lname.
			Return CType(Me._DilG_Fname, String)
		End Get
		Set(ByVal Value As Object)
			Me._DilG_Fname = Value
		End Set
	End Property

#End Region

#Region "DilG_ADT"

	Private _DilG_ADT As Object = Nothing
	Public ReadOnly Property DilG_ADT_IsNull() As Boolean Implements IGardetro_Gen.DilG_ADT_IsNull
		Get
			Return _DilG_ADT Is Nothing
		End Get
	End Property

	Public Property DilG_ADT() As Object Implements IGardetro_Gen.DilG_ADT
		Get
			If DilG_ADT_IsNull Then Return Nothing
			' Read as String. A number assigned here comes back as its digits, so leading zeros
			' survive only if the value was assigned as text: 012 given as a number reads as "12".
			Return CType(Me._DilG_ADT, String)
		End Get
		Set(ByVal Value As Object)
			Me._DilG_ADT = Value
		End Set
	End Property

#End Region

#Region "DilG_EpagID"

	Private _DilG_EpagID As Object = Nothing
	Public ReadOnly Property DilG_EpagID_IsNull() As Boolean Implements IGardetro_Gen.DilG_EpagID_IsNull
		Get
			Return _DilG_EpagID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined to the jobs list as T7. The ID and description column names come from
	''' Tables_Var.JobID and Tables_Var.JobDescr.
	''' </summary>
	Public Property DilG_EpagID() As Object Implements IGardetro_Gen.DilG_EpagID
		Get
			If DilG_EpagID_IsNull Then Return Nothing
			Try
				Return CType(Me._DilG_EpagID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._DilG_EpagID = Value
		End Set
	End Property

#End Region

#Region "FA_Lname"

	Private _FA_Lname As Object = Nothing
	Public ReadOnly Property FA_Lname_IsNull() As Boolean Implements IGardetro_Gen.FA_Lname_IsNull
		Get
			Return _FA_Lname Is Nothing
		End Get
	End Property

	Public Property FA_Lname() As Object Implements IGardetro_Gen.FA_Lname
		Get
			If FA_Lname_IsNull Then Return Nothing
			' Text with no Try. A stored DBNull.Value makes this getter throw rather than return
			' Nothing.
			Return CType(Me._FA_Lname, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Lname = Value
		End Set
	End Property

#End Region

#Region "FA_Fname"

	Private _FA_Fname As Object = Nothing
	Public ReadOnly Property FA_Fname_IsNull() As Boolean Implements IGardetro_Gen.FA_Fname_IsNull
		Get
			Return _FA_Fname Is Nothing
		End Get
	End Property

	Public Property FA_Fname() As Object Implements IGardetro_Gen.FA_Fname
		Get
			If FA_Fname_IsNull Then Return Nothing
			' Read as String. Setting it does not affect FA_Lname or any description column.
			Return CType(Me._FA_Fname, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Fname = Value
		End Set
	End Property

#End Region

#Region "FA_FatherName"

	Private _FA_FatherName As Object = Nothing
	Public ReadOnly Property FA_FatherName_IsNull() As Boolean Implements IGardetro_Gen.FA_FatherName_IsNull
		Get
			Return _FA_FatherName Is Nothing
		End Get
	End Property

	Public Property FA_FatherName() As Object Implements IGardetro_Gen.FA_FatherName
		Get
			If FA_FatherName_IsNull Then Return Nothing
			' Free text with no check. An empty string is kept as present.
			Return CType(Me._FA_FatherName, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_FatherName = Value
		End Set
	End Property

#End Region

#Region "FA_EpagID"

	Private _FA_EpagID As Object = Nothing
	Public ReadOnly Property FA_EpagID_IsNull() As Boolean Implements IGardetro_Gen.FA_EpagID_IsNull
		Get
			Return _FA_EpagID Is Nothing
		End Get
	End Property

	''' <summary>
	''' This is the same jobs list as DilG_EpagID, joined again as T8 so this key gets its own
	''' description column, FA_EpagDescr.
	''' </summary>
	Public Property FA_EpagID() As Object Implements IGardetro_Gen.FA_EpagID
		Get
			If FA_EpagID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_EpagID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_EpagID = Value
		End Set
	End Property

#End Region

#Region "FA_ThriskID"

	Private _FA_ThriskID As Object = Nothing
	Public ReadOnly Property FA_ThriskID_IsNull() As Boolean Implements IGardetro_Gen.FA_ThriskID_IsNull
		Get
			Return _FA_ThriskID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T9 to the list named by Tables_Var.ListThrisk. MA_ThriskID and VAP_ThriskID join
	''' that same list as T17 and T22.
	''' </summary>
	Public Property FA_ThriskID() As Object Implements IGardetro_Gen.FA_ThriskID
		Get
			If FA_ThriskID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_ThriskID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_ThriskID = Value
		End Set
	End Property

#End Region

#Region "FA_YpikID"

	Private _FA_YpikID As Object = Nothing
	Public ReadOnly Property FA_YpikID_IsNull() As Boolean Implements IGardetro_Gen.FA_YpikID_IsNull
		Get
			Return _FA_YpikID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T10 to Tables_Var.ListYpikoot on the column named by Tables_Var.YpikID. The text
	''' arrives as FA_YpikDescr.
	''' </summary>
	Public Property FA_YpikID() As Object Implements IGardetro_Gen.FA_YpikID
		Get
			If FA_YpikID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_YpikID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_YpikID = Value
		End Set
	End Property

#End Region

#Region "FA_AddrRoad"

	Private _FA_AddrRoad As Object = Nothing
	Public ReadOnly Property FA_AddrRoad_IsNull() As Boolean Implements IGardetro_Gen.FA_AddrRoad_IsNull
		Get
			Return _FA_AddrRoad Is Nothing
		End Get
	End Property

	Public Property FA_AddrRoad() As Object Implements IGardetro_Gen.FA_AddrRoad
		Get
			If FA_AddrRoad_IsNull Then Return Nothing
			' The FA_Addr group (Road, No, City, Nomos, Country) is five separate text fields.
			' Nothing here checks that they are filled together.
			Return CType(Me._FA_AddrRoad, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_AddrRoad = Value
		End Set
	End Property

#End Region

#Region "FA_AddrNo"

	Private _FA_AddrNo As Object = Nothing
	Public ReadOnly Property FA_AddrNo_IsNull() As Boolean Implements IGardetro_Gen.FA_AddrNo_IsNull
		Get
			Return _FA_AddrNo Is Nothing
		End Get
	End Property

	Public Property FA_AddrNo() As Object Implements IGardetro_Gen.FA_AddrNo
		Get
			If FA_AddrNo_IsNull Then Return Nothing
			' Read as String rather than a number, so a value such as "12A" survives unchanged.
			Return CType(Me._FA_AddrNo, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_AddrNo = Value
		End Set
	End Property

#End Region

#Region "FA_AddrCity"

	Private _FA_AddrCity As Object = Nothing
	Public ReadOnly Property FA_AddrCity_IsNull() As Boolean Implements IGardetro_Gen.FA_AddrCity_IsNull
		Get
			Return _FA_AddrCity Is Nothing
		End Get
	End Property

	Public Property FA_AddrCity() As Object Implements IGardetro_Gen.FA_AddrCity
		Get
			If FA_AddrCity_IsNull Then Return Nothing
			' Text, read without a Try.
			Return CType(Me._FA_AddrCity, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_AddrCity = Value
		End Set
	End Property

#End Region

#Region "FA_AddrNomos"

	Private _FA_AddrNomos As Object = Nothing
	Public ReadOnly Property FA_AddrNomos_IsNull() As Boolean Implements IGardetro_Gen.FA_AddrNomos_IsNull
		Get
			Return _FA_AddrNomos Is Nothing
		End Get
	End Property

	Public Property FA_AddrNomos() As Object Implements IGardetro_Gen.FA_AddrNomos
		Get
			If FA_AddrNomos_IsNull Then Return Nothing
			' Text with no lookup join, unlike the FA_Dim keys further down.
			Return CType(Me._FA_AddrNomos, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_AddrNomos = Value
		End Set
	End Property

#End Region

#Region "FA_AddrCountry"

	Private _FA_AddrCountry As Object = Nothing
	Public ReadOnly Property FA_AddrCountry_IsNull() As Boolean Implements IGardetro_Gen.FA_AddrCountry_IsNull
		Get
			Return _FA_AddrCountry Is Nothing
		End Get
	End Property

	Public Property FA_AddrCountry() As Object Implements IGardetro_Gen.FA_AddrCountry
		Get
			If FA_AddrCountry_IsNull Then Return Nothing
			' Text. An empty string is stored as present, not cleared.
			Return CType(Me._FA_AddrCountry, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_AddrCountry = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_OTA_Pre"

	Private _FA_Dim_OTA_Pre As Object = Nothing
	Public ReadOnly Property FA_Dim_OTA_Pre_IsNull() As Boolean Implements IGardetro_Gen.FA_Dim_OTA_Pre_IsNull
		Get
			Return _FA_Dim_OTA_Pre Is Nothing
		End Get
	End Property

	''' <summary>
	''' The String conversion is inside a Try, so a failed conversion reads as Nothing instead of
	''' throwing, unlike the plain string getters.
	''' </summary>
	Public Property FA_Dim_OTA_Pre() As Object Implements IGardetro_Gen.FA_Dim_OTA_Pre
		Get
			If FA_Dim_OTA_Pre_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_Dim_OTA_Pre, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Stored with no check. The getter's Try matters only for values with no String
			' conversion, such as DBNull.Value.
			Me._FA_Dim_OTA_Pre = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_OtaID"

	Private _FA_Dim_OtaID As Object = Nothing
	Public ReadOnly Property FA_Dim_OtaID_IsNull() As Boolean Implements IGardetro_Gen.FA_Dim_OtaID_IsNull
		Get
			Return _FA_Dim_OtaID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T11 to the Ota list. FA_Dim_OtaKALID is a second key into the same list, joined as
	''' T26.
	''' </summary>
	Public Property FA_Dim_OtaID() As Object Implements IGardetro_Gen.FA_Dim_OtaID
		Get
			If FA_Dim_OtaID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_Dim_OtaID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_Dim_OtaID = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_DDID"

	Private _FA_Dim_DDID As Object = Nothing
	Public ReadOnly Property FA_Dim_DDID_IsNull() As Boolean Implements IGardetro_Gen.FA_Dim_DDID_IsNull
		Get
			Return _FA_Dim_DDID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T12 to the DD list. The description is FA_Dim_DDDescr.
	''' </summary>
	Public Property FA_Dim_DDID() As Object Implements IGardetro_Gen.FA_Dim_DDID
		Get
			If FA_Dim_DDID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_Dim_DDID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_Dim_DDID = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_No"

	Private _FA_Dim_No As Object = Nothing
	Public ReadOnly Property FA_Dim_No_IsNull() As Boolean Implements IGardetro_Gen.FA_Dim_No_IsNull
		Get
			Return _FA_Dim_No Is Nothing
		End Get
	End Property

	Public Property FA_Dim_No() As Object Implements IGardetro_Gen.FA_Dim_No
		Get
			If FA_Dim_No_IsNull Then Return Nothing
			' Read as String, while the FA_Dim keys beside it read as Long.
			Return CType(Me._FA_Dim_No, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Dim_No = Value
		End Set
	End Property

#End Region

#Region "FA_BirthDate"

	Private _FA_BirthDate As Object = Nothing
	Public ReadOnly Property FA_BirthDate_IsNull() As Boolean Implements IGardetro_Gen.FA_BirthDate_IsNull
		Get
			Return _FA_BirthDate Is Nothing
		End Get
	End Property

	''' <summary>
	''' Kept apart from FA_BirthYear. A record can carry only the year, and nothing here fills one
	''' from the other.
	''' </summary>
	Public Property FA_BirthDate() As Object Implements IGardetro_Gen.FA_BirthDate
		Get
			If FA_BirthDate_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_BirthDate, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			If IsDate(Value) Then
				Me._FA_BirthDate = Value
			Else
				Me._FA_BirthDate = Nothing
			End If
		End Set
	End Property

#End Region

#Region "FA_BirthYear"

	Private _FA_BirthYear As Object = Nothing
	Public ReadOnly Property FA_BirthYear_IsNull() As Boolean Implements IGardetro_Gen.FA_BirthYear_IsNull
		Get
			Return _FA_BirthYear Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Integer, not Long like the ID fields. A value above 2,147,483,647 overflows and
	''' reads back as Nothing.
	''' </summary>
	Public Property FA_BirthYear() As Object Implements IGardetro_Gen.FA_BirthYear
		Get
			If FA_BirthYear_IsNull Then Return Nothing
			Try
				' Example: a stored "1975" reads as 1975. A stored 1975.5 reads as 1976 under
				' rounding to even.
				Return CType(Me._FA_BirthYear, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_BirthYear = Value
		End Set
	End Property

#End Region

#Region "FA_EducationID"

	Private _FA_EducationID As Object = Nothing
	Public ReadOnly Property FA_EducationID_IsNull() As Boolean Implements IGardetro_Gen.FA_EducationID_IsNull
		Get
			Return _FA_EducationID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T13 to Torlafen_Education on EducationID. MA_EducationID uses the same table as
	''' T21.
	''' </summary>
	Public Property FA_EducationID() As Object Implements IGardetro_Gen.FA_EducationID
		Get
			If FA_EducationID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_EducationID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_EducationID = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_OtaID"

	Private _FA_Mar_OtaID As Object = Nothing
	Public ReadOnly Property FA_Mar_OtaID_IsNull() As Boolean Implements IGardetro_Gen.FA_Mar_OtaID_IsNull
		Get
			Return _FA_Mar_OtaID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T14 to the Ota list. FA_Mar_OtaKALID joins the same list as T27.
	''' </summary>
	Public Property FA_Mar_OtaID() As Object Implements IGardetro_Gen.FA_Mar_OtaID
		Get
			If FA_Mar_OtaID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_Mar_OtaID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_Mar_OtaID = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_DDID"

	Private _FA_Mar_DDID As Object = Nothing
	Public ReadOnly Property FA_Mar_DDID_IsNull() As Boolean Implements IGardetro_Gen.FA_Mar_DDID_IsNull
		Get
			Return _FA_Mar_DDID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T15 to the DD list. The description is FA_Mar_DDDescr.
	''' </summary>
	Public Property FA_Mar_DDID() As Object Implements IGardetro_Gen.FA_Mar_DDID
		Get
			If FA_Mar_DDID_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_Mar_DDID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_Mar_DDID = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_No"

	Private _FA_Mar_No As Object = Nothing
	Public ReadOnly Property FA_Mar_No_IsNull() As Boolean Implements IGardetro_Gen.FA_Mar_No_IsNull
		Get
			Return _FA_Mar_No Is Nothing
		End Get
	End Property

	Public Property FA_Mar_No() As Object Implements IGardetro_Gen.FA_Mar_No
		Get
			If FA_Mar_No_IsNull Then Return Nothing
			' Read as String, with no Try and no numeric check.
			Return CType(Me._FA_Mar_No, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Mar_No = Value
		End Set
	End Property

#End Region

#Region "FA_ADT"

	Private _FA_ADT As Object = Nothing
	Public ReadOnly Property FA_ADT_IsNull() As Boolean Implements IGardetro_Gen.FA_ADT_IsNull
		Get
			Return _FA_ADT Is Nothing
		End Get
	End Property

	Public Property FA_ADT() As Object Implements IGardetro_Gen.FA_ADT
		Get
			If FA_ADT_IsNull Then Return Nothing
			' Text read without a Try. A value with no String conversion raises an exception to
			' the caller.
			Return CType(Me._FA_ADT, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_ADT = Value
		End Set
	End Property

#End Region

#Region "FA_ADT_Ekdosi"

	Private _FA_ADT_Ekdosi As Object = Nothing
	Public ReadOnly Property FA_ADT_Ekdosi_IsNull() As Boolean Implements IGardetro_Gen.FA_ADT_Ekdosi_IsNull
		Get
			Return _FA_ADT_Ekdosi Is Nothing
		End Get
	End Property

	Public Property FA_ADT_Ekdosi() As Object Implements IGardetro_Gen.FA_ADT_Ekdosi
		Get
			If FA_ADT_Ekdosi_IsNull Then Return Nothing
			' Text read as String. It is not tied to FA_ADT_Date or FA_ADT.
			Return CType(Me._FA_ADT_Ekdosi, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_ADT_Ekdosi = Value
		End Set
	End Property

#End Region

#Region "FA_ADT_Date"

	Private _FA_ADT_Date As Object = Nothing
	Public ReadOnly Property FA_ADT_Date_IsNull() As Boolean Implements IGardetro_Gen.FA_ADT_Date_IsNull
		Get
			Return _FA_ADT_Date Is Nothing
		End Get
	End Property

	Public Property FA_ADT_Date() As Object Implements IGardetro_Gen.FA_ADT_Date
		Get
			If FA_ADT_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._FA_ADT_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Uses the IsDate filter, so text the current culture cannot read as a date clears any
			' earlier value.
			If IsDate(Value) Then
				Me._FA_ADT_Date = Value
			Else
				Me._FA_ADT_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "FA_ChildAA"

	Private _FA_ChildAA As Object = Nothing
	Public ReadOnly Property FA_ChildAA_IsNull() As Boolean Implements IGardetro_Gen.FA_ChildAA_IsNull
		Get
			Return _FA_ChildAA Is Nothing
		End Get
	End Property

	Public Property FA_ChildAA() As Object Implements IGardetro_Gen.FA_ChildAA
		Get
			If FA_ChildAA_IsNull Then Return Nothing
			Try
				' Example: a stored "3" reads as 3. A stored 2.5 was accepted by IsNumeric and
				' reads as 2.
				Return CType(Me._FA_ChildAA, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Validated like GenID: non-numeric input clears it instead of being kept.
			If IsNumeric(Value) Then
				Me._FA_ChildAA = Value
			Else
				Me._FA_ChildAA = Nothing
			End If
		End Set
	End Property

#End Region

#Region "MA_Lname"

	Private _MA_Lname As Object = Nothing
	Public ReadOnly Property MA_Lname_IsNull() As Boolean Implements IGardetro_Gen.MA_Lname_IsNull
		Get
			Return _MA_Lname Is Nothing
		End Get
	End Property

	Public Property MA_Lname() As Object Implements IGardetro_Gen.MA_Lname
		Get
			If MA_Lname_IsNull Then Return Nothing
			' Text with no Try, the same as the FA name fields.
			Return CType(Me._MA_Lname, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_Lname = Value
		End Set
	End Property

#End Region

#Region "MA_Fname"

	Private _MA_Fname As Object = Nothing
	Public ReadOnly Property MA_Fname_IsNull() As Boolean Implements IGardetro_Gen.MA_Fname_IsNull
		Get
			Return _MA_Fname Is Nothing
		End Get
	End Property

	Public Property MA_Fname() As Object Implements IGardetro_Gen.MA_Fname
		Get
			If MA_Fname_IsNull Then Return Nothing
			' Read as String. An empty string stays present.
			Return CType(Me._MA_Fname, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_Fname = Value
		End Set
	End Property

#End Region

#Region "MA_FatherName"

	Private _MA_FatherName As Object = Nothing
	Public ReadOnly Property MA_FatherName_IsNull() As Boolean Implements IGardetro_Gen.MA_FatherName_IsNull
		Get
			Return _MA_FatherName Is Nothing
		End Get
	End Property

	Public Property MA_FatherName() As Object Implements IGardetro_Gen.MA_FatherName
		Get
			If MA_FatherName_IsNull Then Return Nothing
			' Free text with no check.
			Return CType(Me._MA_FatherName, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_FatherName = Value
		End Set
	End Property

#End Region

#Region "MA_Genos"

	Private _MA_Genos As Object = Nothing
	Public ReadOnly Property MA_Genos_IsNull() As Boolean Implements IGardetro_Gen.MA_Genos_IsNull
		Get
			Return _MA_Genos Is Nothing
		End Get
	End Property

	Public Property MA_Genos() As Object Implements IGardetro_Gen.MA_Genos
		Get
			If MA_Genos_IsNull Then Return Nothing
			' Read as String without a Try. Nothing validates its content.
			Return CType(Me._MA_Genos, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_Genos = Value
		End Set
	End Property

#End Region

#Region "MA_EpagID"

	Private _MA_EpagID As Object = Nothing
	Public ReadOnly Property MA_EpagID_IsNull() As Boolean Implements IGardetro_Gen.MA_EpagID_IsNull
		Get
			Return _MA_EpagID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T16 to the jobs list, the third join on that list after T7 and T8. Its text is
	''' MA_EpagDescr.
	''' </summary>
	Public Property MA_EpagID() As Object Implements IGardetro_Gen.MA_EpagID
		Get
			If MA_EpagID_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_EpagID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_EpagID = Value
		End Set
	End Property

#End Region

#Region "MA_ThriskID"

	Private _MA_ThriskID As Object = Nothing
	Public ReadOnly Property MA_ThriskID_IsNull() As Boolean Implements IGardetro_Gen.MA_ThriskID_IsNull
		Get
			Return _MA_ThriskID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T17 to the list named by Tables_Var.ListThrisk. Its text is MA_ThriskDescr.
	''' </summary>
	Public Property MA_ThriskID() As Object Implements IGardetro_Gen.MA_ThriskID
		Get
			If MA_ThriskID_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_ThriskID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_ThriskID = Value
		End Set
	End Property

#End Region

#Region "MA_YpikID"

	Private _MA_YpikID As Object = Nothing
	Public ReadOnly Property MA_YpikID_IsNull() As Boolean Implements IGardetro_Gen.MA_YpikID_IsNull
		Get
			Return _MA_YpikID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T18 to Tables_Var.ListYpikoot. Its text is MA_YpikDescr.
	''' </summary>
	Public Property MA_YpikID() As Object Implements IGardetro_Gen.MA_YpikID
		Get
			If MA_YpikID_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_YpikID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_YpikID = Value
		End Set
	End Property

#End Region

#Region "MA_AddrRoad"

	Private _MA_AddrRoad As Object = Nothing
	Public ReadOnly Property MA_AddrRoad_IsNull() As Boolean Implements IGardetro_Gen.MA_AddrRoad_IsNull
		Get
			Return _MA_AddrRoad Is Nothing
		End Get
	End Property

	Public Property MA_AddrRoad() As Object Implements IGardetro_Gen.MA_AddrRoad
		Get
			If MA_AddrRoad_IsNull Then Return Nothing
			' The MA_Addr group mirrors FA_Addr field by field. The two groups share no storage,
			' so copying one address to the other needs five assignments.
			Return CType(Me._MA_AddrRoad, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_AddrRoad = Value
		End Set
	End Property

#End Region

#Region "MA_AddrNo"

	Private _MA_AddrNo As Object = Nothing
	Public ReadOnly Property MA_AddrNo_IsNull() As Boolean Implements IGardetro_Gen.MA_AddrNo_IsNull
		Get
			Return _MA_AddrNo Is Nothing
		End Get
	End Property

	Public Property MA_AddrNo() As Object Implements IGardetro_Gen.MA_AddrNo
		Get
			If MA_AddrNo_IsNull Then Return Nothing
			' Read as String, so "12A" survives.
			Return CType(Me._MA_AddrNo, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_AddrNo = Value
		End Set
	End Property

#End Region

#Region "MA_AddrCity"

	Private _MA_AddrCity As Object = Nothing
	Public ReadOnly Property MA_AddrCity_IsNull() As Boolean Implements IGardetro_Gen.MA_AddrCity_IsNull
		Get
			Return _MA_AddrCity Is Nothing
		End Get
	End Property

	Public Property MA_AddrCity() As Object Implements IGardetro_Gen.MA_AddrCity
		Get
			If MA_AddrCity_IsNull Then Return Nothing
			' Text, read without a Try.
			Return CType(Me._MA_AddrCity, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_AddrCity = Value
		End Set
	End Property

#End Region

#Region "MA_AddrNomos"

	Private _MA_AddrNomos As Object = Nothing
	Public ReadOnly Property MA_AddrNomos_IsNull() As Boolean Implements IGardetro_Gen.MA_AddrNomos_IsNull
		Get
			Return _MA_AddrNomos Is Nothing
		End Get
	End Property

	Public Property MA_AddrNomos() As Object Implements IGardetro_Gen.MA_AddrNomos
		Get
			If MA_AddrNomos_IsNull Then Return Nothing
			' Text with no lookup join.
			Return CType(Me._MA_AddrNomos, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_AddrNomos = Value
		End Set
	End Property

#End Region

#Region "MA_AddrCountry"

	Private _MA_AddrCountry As Object = Nothing
	Public ReadOnly Property MA_AddrCountry_IsNull() As Boolean Implements IGardetro_Gen.MA_AddrCountry_IsNull
		Get
			Return _MA_AddrCountry Is Nothing
		End Get
	End Property

	Public Property MA_AddrCountry() As Object Implements IGardetro_Gen.MA_AddrCountry
		Get
			If MA_AddrCountry_IsNull Then Return Nothing
			' Text. An empty string counts as present.
			Return CType(Me._MA_AddrCountry, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_AddrCountry = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_OTA_Pre"

	Private _MA_Dim_OTA_Pre As Object = Nothing
	Public ReadOnly Property MA_Dim_OTA_Pre_IsNull() As Boolean Implements IGardetro_Gen.MA_Dim_OTA_Pre_IsNull
		Get
			Return _MA_Dim_OTA_Pre Is Nothing
		End Get
	End Property

	Public Property MA_Dim_OTA_Pre() As Object Implements IGardetro_Gen.MA_Dim_OTA_Pre
		Get
			If MA_Dim_OTA_Pre_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_Dim_OTA_Pre, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Stored with no check. The getter's Try returns Nothing for values with no String
			' conversion.
			Me._MA_Dim_OTA_Pre = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_OtaID"

	Private _MA_Dim_OtaID As Object = Nothing
	Public ReadOnly Property MA_Dim_OtaID_IsNull() As Boolean Implements IGardetro_Gen.MA_Dim_OtaID_IsNull
		Get
			Return _MA_Dim_OtaID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T19 to the Ota list. MA_Dim_OtaKALID joins the same list as T28.
	''' </summary>
	Public Property MA_Dim_OtaID() As Object Implements IGardetro_Gen.MA_Dim_OtaID
		Get
			If MA_Dim_OtaID_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_Dim_OtaID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_Dim_OtaID = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_DDID"

	Private _MA_Dim_DDID As Object = Nothing
	Public ReadOnly Property MA_Dim_DDID_IsNull() As Boolean Implements IGardetro_Gen.MA_Dim_DDID_IsNull
		Get
			Return _MA_Dim_DDID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T20 to the DD list. The description is MA_Dim_DDDescr.
	''' </summary>
	Public Property MA_Dim_DDID() As Object Implements IGardetro_Gen.MA_Dim_DDID
		Get
			If MA_Dim_DDID_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_Dim_DDID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_Dim_DDID = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_No"

	Private _MA_Dim_No As Object = Nothing
	Public ReadOnly Property MA_Dim_No_IsNull() As Boolean Implements IGardetro_Gen.MA_Dim_No_IsNull
		Get
			Return _MA_Dim_No Is Nothing
		End Get
	End Property

	Public Property MA_Dim_No() As Object Implements IGardetro_Gen.MA_Dim_No
		Get
			If MA_Dim_No_IsNull Then Return Nothing
			' Read as String, while the MA_Dim keys beside it read as Long.
			Return CType(Me._MA_Dim_No, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_Dim_No = Value
		End Set
	End Property

#End Region

#Region "MA_BirthDate"

	Private _MA_BirthDate As Object = Nothing
	Public ReadOnly Property MA_BirthDate_IsNull() As Boolean Implements IGardetro_Gen.MA_BirthDate_IsNull
		Get
			Return _MA_BirthDate Is Nothing
		End Get
	End Property

	Public Property MA_BirthDate() As Object Implements IGardetro_Gen.MA_BirthDate
		Get
			If MA_BirthDate_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_BirthDate, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Same IsDate filter as FA_BirthDate. A rejected value wipes the earlier date.
			If IsDate(Value) Then
				Me._MA_BirthDate = Value
			Else
				Me._MA_BirthDate = Nothing
			End If
		End Set
	End Property

#End Region

#Region "MA_BirthYear"

	Private _MA_BirthYear As Object = Nothing
	Public ReadOnly Property MA_BirthYear_IsNull() As Boolean Implements IGardetro_Gen.MA_BirthYear_IsNull
		Get
			Return _MA_BirthYear Is Nothing
		End Get
	End Property

	Public Property MA_BirthYear() As Object Implements IGardetro_Gen.MA_BirthYear
		Get
			If MA_BirthYear_IsNull Then Return Nothing
			Try
				' Read as Integer like FA_BirthYear. A value past 2,147,483,647 overflows inside
				' the Try and reads as Nothing.
				Return CType(Me._MA_BirthYear, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_BirthYear = Value
		End Set
	End Property

#End Region

#Region "MA_EducationID"

	Private _MA_EducationID As Object = Nothing
	Public ReadOnly Property MA_EducationID_IsNull() As Boolean Implements IGardetro_Gen.MA_EducationID_IsNull
		Get
			Return _MA_EducationID Is Nothing
		End Get
	End Property

	Public Property MA_EducationID() As Object Implements IGardetro_Gen.MA_EducationID
		Get
			If MA_EducationID_IsNull Then Return Nothing
			Try
				' Joined as T21 to Torlafen_Education. The text is MA_EducationDescr.
				Return CType(Me._MA_EducationID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_EducationID = Value
		End Set
	End Property

#End Region

#Region "MA_ADT"

	Private _MA_ADT As Object = Nothing
	Public ReadOnly Property MA_ADT_IsNull() As Boolean Implements IGardetro_Gen.MA_ADT_IsNull
		Get
			Return _MA_ADT Is Nothing
		End Get
	End Property

	Public Property MA_ADT() As Object Implements IGardetro_Gen.MA_ADT
		Get
			If MA_ADT_IsNull Then Return Nothing
			' Text with no Try. DBNull.Value stored here makes the getter throw.
			Return CType(Me._MA_ADT, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_ADT = Value
		End Set
	End Property

#End Region

#Region "MA_ADT_Ekdosi"

	Private _MA_ADT_Ekdosi As Object = Nothing
	Public ReadOnly Property MA_ADT_Ekdosi_IsNull() As Boolean Implements IGardetro_Gen.MA_ADT_Ekdosi_IsNull
		Get
			Return _MA_ADT_Ekdosi Is Nothing
		End Get
	End Property

	Public Property MA_ADT_Ekdosi() As Object Implements IGardetro_Gen.MA_ADT_Ekdosi
		Get
			If MA_ADT_Ekdosi_IsNull Then Return Nothing
			' Text, read as String without a Try.
			Return CType(Me._MA_ADT_Ekdosi, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_ADT_Ekdosi = Value
		End Set
	End Property

#End Region

#Region "MA_ADT_Date"

	Private _MA_ADT_Date As Object = Nothing
	Public ReadOnly Property MA_ADT_Date_IsNull() As Boolean Implements IGardetro_Gen.MA_ADT_Date_IsNull
		Get
			Return _MA_ADT_Date Is Nothing
		End Get
	End Property

	Public Property MA_ADT_Date() As Object Implements IGardetro_Gen.MA_ADT_Date
		Get
			If MA_ADT_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_ADT_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter. Text rejected under the current culture clears the field.
			If IsDate(Value) Then
				Me._MA_ADT_Date = Value
			Else
				Me._MA_ADT_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "MA_ChildAA"

	Private _MA_ChildAA As Object = Nothing
	Public ReadOnly Property MA_ChildAA_IsNull() As Boolean Implements IGardetro_Gen.MA_ChildAA_IsNull
		Get
			Return _MA_ChildAA Is Nothing
		End Get
	End Property

	Public Property MA_ChildAA() As Object Implements IGardetro_Gen.MA_ChildAA
		Get
			If MA_ChildAA_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_ChildAA, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Validated like GenID. Non-numeric input clears it, so MA_ChildAA_IsNull becomes
			' True.
			If IsNumeric(Value) Then
				Me._MA_ChildAA = Value
			Else
				Me._MA_ChildAA = Nothing
			End If
		End Set
	End Property

#End Region

#Region "VAP_Date"

	Private _VAP_Date As Object = Nothing
	Public ReadOnly Property VAP_Date_IsNull() As Boolean Implements IGardetro_Gen.VAP_Date_IsNull
		Get
			Return _VAP_Date Is Nothing
		End Get
	End Property

	Public Property VAP_Date() As Object Implements IGardetro_Gen.VAP_Date
		Get
			If VAP_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._VAP_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter. A Date value is kept as a Date, a string as a string.
			If IsDate(Value) Then
				Me._VAP_Date = Value
			Else
				Me._VAP_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "VAP_Place"

	Private _VAP_Place As Object = Nothing
	Public ReadOnly Property VAP_Place_IsNull() As Boolean Implements IGardetro_Gen.VAP_Place_IsNull
		Get
			Return _VAP_Place Is Nothing
		End Get
	End Property

	Public Property VAP_Place() As Object Implements IGardetro_Gen.VAP_Place
		Get
			If VAP_Place_IsNull Then Return Nothing
			' Free text with no check.
			Return CType(Me._VAP_Place, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Place = Value
		End Set
	End Property

#End Region

#Region "VAP_ChurchType"

	Private _VAP_ChurchType As Object = Nothing
	Public ReadOnly Property VAP_ChurchType_IsNull() As Boolean Implements IGardetro_Gen.VAP_ChurchType_IsNull
		Get
			Return _VAP_ChurchType Is Nothing
		End Get
	End Property

	Public Property VAP_ChurchType() As Object Implements IGardetro_Gen.VAP_ChurchType
		Get
			If VAP_ChurchType_IsNull Then Return Nothing
			' Read as String. No list of allowed values is applied here.
			Return CType(Me._VAP_ChurchType, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_ChurchType = Value
		End Set
	End Property

#End Region

#Region "VAP_ChurchName"

	Private _VAP_ChurchName As Object = Nothing
	Public ReadOnly Property VAP_ChurchName_IsNull() As Boolean Implements IGardetro_Gen.VAP_ChurchName_IsNull
		Get
			Return _VAP_ChurchName Is Nothing
		End Get
	End Property

	Public Property VAP_ChurchName() As Object Implements IGardetro_Gen.VAP_ChurchName
		Get
			If VAP_ChurchName_IsNull Then Return Nothing
			' Text, read without a Try.
			Return CType(Me._VAP_ChurchName, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_ChurchName = Value
		End Set
	End Property

#End Region

#Region "VAP_ThriskID"

	Private _VAP_ThriskID As Object = Nothing
	Public ReadOnly Property VAP_ThriskID_IsNull() As Boolean Implements IGardetro_Gen.VAP_ThriskID_IsNull
		Get
			Return _VAP_ThriskID Is Nothing
		End Get
	End Property

	''' <summary>
	''' Joined as T22 to the list named by Tables_Var.ListThrisk. Its text is VAP_ThriskDescr.
	''' </summary>
	Public Property VAP_ThriskID() As Object Implements IGardetro_Gen.VAP_ThriskID
		Get
			If VAP_ThriskID_IsNull Then Return Nothing
			Try
				Return CType(Me._VAP_ThriskID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._VAP_ThriskID = Value
		End Set
	End Property

#End Region

#Region "VAP_IereasType"

	Private _VAP_IereasType As Object = Nothing
	Public ReadOnly Property VAP_IereasType_IsNull() As Boolean Implements IGardetro_Gen.VAP_IereasType_IsNull
		Get
			Return _VAP_IereasType Is Nothing
		End Get
	End Property

	Public Property VAP_IereasType() As Object Implements IGardetro_Gen.VAP_IereasType
		Get
			If VAP_IereasType_IsNull Then Return Nothing
			' Read as String, with no lookup join, unlike VAP_ThriskID.
			Return CType(Me._VAP_IereasType, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_IereasType = Value
		End Set
	End Property

#End Region

#Region "VAP_IereasName"

	Private _VAP_IereasName As Object = Nothing
	Public ReadOnly Property VAP_IereasName_IsNull() As Boolean Implements IGardetro_Gen.VAP_IereasName_IsNull
		Get
			Return _VAP_IereasName Is Nothing
		End Get
	End Property

	Public Property VAP_IereasName() As Object Implements IGardetro_Gen.VAP_IereasName
		Get
			If VAP_IereasName_IsNull Then Return Nothing
			' Free text without a Try.
			Return CType(Me._VAP_IereasName, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_IereasName = Value
		End Set
	End Property

#End Region

#Region "VAP_Anadoxos"

	Private _VAP_Anadoxos As Object = Nothing
	Public ReadOnly Property VAP_Anadoxos_IsNull() As Boolean Implements IGardetro_Gen.VAP_Anadoxos_IsNull
		Get
			Return _VAP_Anadoxos Is Nothing
		End Get
	End Property

	Public Property VAP_Anadoxos() As Object Implements IGardetro_Gen.VAP_Anadoxos
		Get
			If VAP_Anadoxos_IsNull Then Return Nothing
			' Text with no check.
			Return CType(Me._VAP_Anadoxos, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Anadoxos = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_Name"

	Private _VAP_Dil_Name As Object = Nothing
	Public ReadOnly Property VAP_Dil_Name_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_Name_IsNull
		Get
			Return _VAP_Dil_Name Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_Name() As Object Implements IGardetro_Gen.VAP_Dil_Name
		Get
			If VAP_Dil_Name_IsNull Then Return Nothing
			' Text. An empty string is kept as present.
			Return CType(Me._VAP_Dil_Name, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_Name = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_ADT"

	Private _VAP_Dil_ADT As Object = Nothing
	Public ReadOnly Property VAP_Dil_ADT_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_ADT_IsNull
		Get
			Return _VAP_Dil_ADT Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_ADT() As Object Implements IGardetro_Gen.VAP_Dil_ADT
		Get
			If VAP_Dil_ADT_IsNull Then Return Nothing
			' Read as String, so leading zeros survive only when the value was assigned as text.
			Return CType(Me._VAP_Dil_ADT, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_ADT = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_addrRoad"

	Private _VAP_Dil_addrRoad As Object = Nothing
	Public ReadOnly Property VAP_Dil_addrRoad_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_addrRoad_IsNull
		Get
			Return _VAP_Dil_addrRoad Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_addrRoad() As Object Implements IGardetro_Gen.VAP_Dil_addrRoad
		Get
			If VAP_Dil_addrRoad_IsNull Then Return Nothing
			' The VAP_Dil address group has the same five parts as FA_Addr, with lower-case addr
			' in the names. The casing does not matter to VB, but it does when matching these
			' names as text.
			Return CType(Me._VAP_Dil_addrRoad, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_addrRoad = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_addrNo"

	Private _VAP_Dil_addrNo As Object = Nothing
	Public ReadOnly Property VAP_Dil_addrNo_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_addrNo_IsNull
		Get
			Return _VAP_Dil_addrNo Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_addrNo() As Object Implements IGardetro_Gen.VAP_Dil_addrNo
		Get
			If VAP_Dil_addrNo_IsNull Then Return Nothing
			' Read as String, so "12A" survives.
			Return CType(Me._VAP_Dil_addrNo, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_addrNo = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_addrCity"

	Private _VAP_Dil_addrCity As Object = Nothing
	Public ReadOnly Property VAP_Dil_addrCity_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_addrCity_IsNull
		Get
			Return _VAP_Dil_addrCity Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_addrCity() As Object Implements IGardetro_Gen.VAP_Dil_addrCity
		Get
			If VAP_Dil_addrCity_IsNull Then Return Nothing
			' Text, read without a Try.
			Return CType(Me._VAP_Dil_addrCity, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_addrCity = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_addrNomos"

	Private _VAP_Dil_addrNomos As Object = Nothing
	Public ReadOnly Property VAP_Dil_addrNomos_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_addrNomos_IsNull
		Get
			Return _VAP_Dil_addrNomos Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_addrNomos() As Object Implements IGardetro_Gen.VAP_Dil_addrNomos
		Get
			If VAP_Dil_addrNomos_IsNull Then Return Nothing
			' Text with no lookup join.
			Return CType(Me._VAP_Dil_addrNomos, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_addrNomos = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_addrCountry"

	Private _VAP_Dil_addrCountry As Object = Nothing
	Public ReadOnly Property VAP_Dil_addrCountry_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_addrCountry_IsNull
		Get
			Return _VAP_Dil_addrCountry Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_addrCountry() As Object Implements IGardetro_Gen.VAP_Dil_addrCountry
		Get
			If VAP_Dil_addrCountry_IsNull Then Return Nothing
			' Text. An empty string counts as present.
			Return CType(Me._VAP_Dil_addrCountry, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Dil_addrCountry = Value
		End Set
	End Property

#End Region

#Region "VAP_Dil_Date"

	Private _VAP_Dil_Date As Object = Nothing
	Public ReadOnly Property VAP_Dil_Date_IsNull() As Boolean Implements IGardetro_Gen.VAP_Dil_Date_IsNull
		Get
			Return _VAP_Dil_Date Is Nothing
		End Get
	End Property

	Public Property VAP_Dil_Date() As Object Implements IGardetro_Gen.VAP_Dil_Date
		Get
			If VAP_Dil_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._VAP_Dil_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter, as for VAP_Date. The two dates are stored independently.
			If IsDate(Value) Then
				Me._VAP_Dil_Date = Value
			Else
				Me._VAP_Dil_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "VAP_Comment"

	Private _VAP_Comment As Object = Nothing
	Public ReadOnly Property VAP_Comment_IsNull() As Boolean Implements IGardetro_Gen.VAP_Comment_IsNull
		Get
			Return _VAP_Comment Is Nothing
		End Get
	End Property

	Public Property VAP_Comment() As Object Implements IGardetro_Gen.VAP_Comment
		Get
			If VAP_Comment_IsNull Then Return Nothing
			' Free text, read without a Try.
			Return CType(Me._VAP_Comment, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_Comment = Value
		End Set
	End Property

#End Region

#Region "IsOnomatodosia"

	Private _IsOnomatodosia As Object = Nothing
	Public ReadOnly Property IsOnomatodosia_IsNull() As Boolean Implements IGardetro_Gen.IsOnomatodosia_IsNull
		Get
			Return _IsOnomatodosia Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Boolean under the same rules as IsBornDead.
	''' </summary>
	Public Property IsOnomatodosia() As Object Implements IGardetro_Gen.IsOnomatodosia
		Get
			If IsOnomatodosia_IsNull Then Return Nothing
			Try
				' Nothing ties this flag to Onomat_date. Either can be set while the other stays
				' empty.
				Return CType(Me._IsOnomatodosia, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._IsOnomatodosia = Value
		End Set
	End Property

#End Region

#Region "Onomat_date"

	Private _Onomat_date As Object = Nothing
	Public ReadOnly Property Onomat_date_IsNull() As Boolean Implements IGardetro_Gen.Onomat_date_IsNull
		Get
			Return _Onomat_date Is Nothing
		End Get
	End Property

	Public Property Onomat_date() As Object Implements IGardetro_Gen.Onomat_date
		Get
			If Onomat_date_IsNull Then Return Nothing
			Try
				Return CType(Me._Onomat_date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter, while IsOnomatodosia beside it takes any value.
			If IsDate(Value) Then
				Me._Onomat_date = Value
			Else
				Me._Onomat_date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "Death_Doctor"

	Private _Death_Doctor As Object = Nothing
	Public ReadOnly Property Death_Doctor_IsNull() As Boolean Implements IGardetro_Gen.Death_Doctor_IsNull
		Get
			Return _Death_Doctor Is Nothing
		End Get
	End Property

	Public Property Death_Doctor() As Object Implements IGardetro_Gen.Death_Doctor
		Get
			If Death_Doctor_IsNull Then Return Nothing
			' Free text with no check.
			Return CType(Me._Death_Doctor, String)
		End Get
		Set(ByVal Value As Object)
			Me._Death_Doctor = Value
		End Set
	End Property

#End Region

#Region "Death_Vev_Date"

	Private _Death_Vev_Date As Object = Nothing
	Public ReadOnly Property Death_Vev_Date_IsNull() As Boolean Implements IGardetro_Gen.Death_Vev_Date_IsNull
		Get
			Return _Death_Vev_Date Is Nothing
		End Get
	End Property

	Public Property Death_Vev_Date() As Object Implements IGardetro_Gen.Death_Vev_Date
		Get
			If Death_Vev_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._Death_Vev_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter. Rejected text clears any earlier date.
			If IsDate(Value) Then
				Me._Death_Vev_Date = Value
			Else
				Me._Death_Vev_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "Death_Place"

	Private _Death_Place As Object = Nothing
	Public ReadOnly Property Death_Place_IsNull() As Boolean Implements IGardetro_Gen.Death_Place_IsNull
		Get
			Return _Death_Place Is Nothing
		End Get
	End Property

	Public Property Death_Place() As Object Implements IGardetro_Gen.Death_Place
		Get
			If Death_Place_IsNull Then Return Nothing
			' Read as String, while Stat_Death_Place further down reads as Integer.
			Return CType(Me._Death_Place, String)
		End Get
		Set(ByVal Value As Object)
			Me._Death_Place = Value
		End Set
	End Property

#End Region

#Region "Death_Place_Eidos"

	Private _Death_Place_Eidos As Object = Nothing
	Public ReadOnly Property Death_Place_Eidos_IsNull() As Boolean Implements IGardetro_Gen.Death_Place_Eidos_IsNull
		Get
			Return _Death_Place_Eidos Is Nothing
		End Get
	End Property

	Public Property Death_Place_Eidos() As Object Implements IGardetro_Gen.Death_Place_Eidos
		Get
			If Death_Place_Eidos_IsNull Then Return Nothing
			' Text with no lookup join.
			Return CType(Me._Death_Place_Eidos, String)
		End Get
		Set(ByVal Value As Object)
			Me._Death_Place_Eidos = Value
		End Set
	End Property

#End Region

#Region "Death_reason"

	Private _Death_reason As Object = Nothing
	Public ReadOnly Property Death_reason_IsNull() As Boolean Implements IGardetro_Gen.Death_reason_IsNull
		Get
			Return _Death_reason Is Nothing
		End Get
	End Property

	Public Property Death_reason() As Object Implements IGardetro_Gen.Death_reason
		Get
			If Death_reason_IsNull Then Return Nothing
			' Free text, read without a Try.
			Return CType(Me._Death_reason, String)
		End Get
		Set(ByVal Value As Object)
			Me._Death_reason = Value
		End Set
	End Property

#End Region

#Region "Death_Date"

	Private _Death_Date As Object = Nothing
	Public ReadOnly Property Death_Date_IsNull() As Boolean Implements IGardetro_Gen.Death_Date_IsNull
		Get
			Return _Death_Date Is Nothing
		End Get
	End Property

	Public Property Death_Date() As Object Implements IGardetro_Gen.Death_Date
		Get
			If Death_Date_IsNull Then Return Nothing
			Try
				Return CType(Me._Death_Date, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter, independent of Death_Time below.
			If IsDate(Value) Then
				Me._Death_Date = Value
			Else
				Me._Death_Date = Nothing
			End If
		End Set
	End Property

#End Region

#Region "Death_Time"

	Private _Death_Time As Object = Nothing
	Public ReadOnly Property Death_Time_IsNull() As Boolean Implements IGardetro_Gen.Death_Time_IsNull
		Get
			Return _Death_Time Is Nothing
		End Get
	End Property

	Public Property Death_Time() As Object Implements IGardetro_Gen.Death_Time
		Get
			If Death_Time_IsNull Then Return Nothing
			Try
				Return CType(Me._Death_Time, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' IsDate filter, so a time-only string such as "08:15" is kept.
			If IsDate(Value) Then
				Me._Death_Time = Value
			Else
				Me._Death_Time = Nothing
			End If
		End Set
	End Property

#End Region

#Region "IsClassified"

	Private _IsClassified As Object = Nothing
	Public ReadOnly Property IsClassified_IsNull() As Boolean Implements IGardetro_Gen.IsClassified_IsNull
		Get
			Return _IsClassified Is Nothing
		End Get
	End Property

	Public Property IsClassified() As Object Implements IGardetro_Gen.IsClassified
		Get
			If IsClassified_IsNull Then Return Nothing
			Try
				' Example: a stored 0 reads as False and a stored -1 as True. A stored "no" fails
				' and reads as Nothing.
				Return CType(Me._IsClassified, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._IsClassified = Value
		End Set
	End Property

#End Region

#Region "IsAnagnorisi"

	Private _IsAnagnorisi As Object = Nothing
	Public ReadOnly Property IsAnagnorisi_IsNull() As Boolean Implements IGardetro_Gen.IsAnagnorisi_IsNull
		Get
			Return _IsAnagnorisi Is Nothing
		End Get
	End Property

	Public Property IsAnagnorisi() As Object Implements IGardetro_Gen.IsAnagnorisi
		Get
			If IsAnagnorisi_IsNull Then Return Nothing
			Try
				' No check on the way in, so IsAnagnorisi_IsNull is False for text the getter
				' rejects.
				Return CType(Me._IsAnagnorisi, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._IsAnagnorisi = Value
		End Set
	End Property

#End Region

#Region "IsApokirixi"

	Private _IsApokirixi As Object = Nothing
	Public ReadOnly Property IsApokirixi_IsNull() As Boolean Implements IGardetro_Gen.IsApokirixi_IsNull
		Get
			Return _IsApokirixi Is Nothing
		End Get
	End Property

	Public Property IsApokirixi() As Object Implements IGardetro_Gen.IsApokirixi
		Get
			If IsApokirixi_IsNull Then Return Nothing
			Try
				' Read as Boolean under the same rules as IsClassified.
				Return CType(Me._IsApokirixi, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._IsApokirixi = Value
		End Set
	End Property

#End Region

#Region "BirthTypeDescr"

	Private _BirthTypeDescr As Object = Nothing
	Public ReadOnly Property BirthTypeDescr_IsNull() As Boolean Implements IGardetro_Gen.BirthTypeDescr_IsNull
		Get
			Return _BirthTypeDescr Is Nothing
		End Get
	End Property

	''' <summary>
	''' Lookup description from the outer join on BirthTypeID. Setting it does not change
	''' BirthTypeID, and changing BirthTypeID does not refresh it. The two stay consistent only as
	''' loaded. The same holds for every Descr property below.
	''' </summary>
	Public Property BirthTypeDescr() As Object Implements IGardetro_Gen.BirthTypeDescr
		Get
			If BirthTypeDescr_IsNull Then Return Nothing
			Return CType(Me._BirthTypeDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._BirthTypeDescr = Value
		End Set
	End Property

#End Region

#Region "ClinicDescr"

	Private _ClinicDescr As Object = Nothing
	''' <summary>
	''' The key that produces this value is ClinicID, through the T3 join.
	''' </summary>
	Public ReadOnly Property ClinicDescr_IsNull() As Boolean Implements IGardetro_Gen.ClinicDescr_IsNull
		Get
			Return _ClinicDescr Is Nothing
		End Get
	End Property

	''' <summary>
	''' Comes from T3.PERIGRAFH through the ClinicDescr alias in SelectStatement.
	''' </summary>
	Public Property ClinicDescr() As Object Implements IGardetro_Gen.ClinicDescr
		Get
			If ClinicDescr_IsNull Then Return Nothing
			Return CType(Me._ClinicDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._ClinicDescr = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_OtaDescr"

	Private _Child_Mar_OtaDescr As Object = Nothing
	Public ReadOnly Property Child_Mar_OtaDescr_IsNull() As Boolean Implements IGardetro_Gen.Child_Mar_OtaDescr_IsNull
		Get
			Return _Child_Mar_OtaDescr Is Nothing
		End Get
	End Property

	Public Property Child_Mar_OtaDescr() As Object Implements IGardetro_Gen.Child_Mar_OtaDescr
		Get
			If Child_Mar_OtaDescr_IsNull Then Return Nothing
			' Filled from T4.OtaDescr under the alias Child_Mar_OtaDescr. Because T4 is an outer
			' join, the column is null when Child_Mar_OtaID is empty or has no match.
			Return CType(Me._Child_Mar_OtaDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_Mar_OtaDescr = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_DDDescr"

	Private _Child_Mar_DDDescr As Object = Nothing
	Public ReadOnly Property Child_Mar_DDDescr_IsNull() As Boolean Implements IGardetro_Gen.Child_Mar_DDDescr_IsNull
		Get
			Return _Child_Mar_DDDescr Is Nothing
		End Get
	End Property

	Public Property Child_Mar_DDDescr() As Object Implements IGardetro_Gen.Child_Mar_DDDescr
		Get
			If Child_Mar_DDDescr_IsNull Then Return Nothing
			' Filled from T5.DDDescr under the alias Child_Mar_DDDescr.
			Return CType(Me._Child_Mar_DDDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_Mar_DDDescr = Value
		End Set
	End Property

#End Region

#Region "LixiarxosDescr"

	Private _LixiarxosDescr As Object = Nothing
	Public ReadOnly Property LixiarxosDescr_IsNull() As Boolean Implements IGardetro_Gen.LixiarxosDescr_IsNull
		Get
			Return _LixiarxosDescr Is Nothing
		End Get
	End Property

	Public Property LixiarxosDescr() As Object Implements IGardetro_Gen.LixiarxosDescr
		Get
			If LixiarxosDescr_IsNull Then Return Nothing
			' Filled from T6.LixiarxosName under the alias LixiarxosDescr.
			Return CType(Me._LixiarxosDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._LixiarxosDescr = Value
		End Set
	End Property

#End Region

#Region "DilG_EpagDescr"

	Private _DilG_EpagDescr As Object = Nothing
	Public ReadOnly Property DilG_EpagDescr_IsNull() As Boolean Implements IGardetro_Gen.DilG_EpagDescr_IsNull
		Get
			Return _DilG_EpagDescr Is Nothing
		End Get
	End Property

	''' <summary>
	''' The source column name comes from Tables_Var.JobDescr. The DilG_EpagDescr alias keeps this
	''' property's column name fixed whatever that name is.
	''' </summary>
	Public Property DilG_EpagDescr() As Object Implements IGardetro_Gen.DilG_EpagDescr
		Get
			If DilG_EpagDescr_IsNull Then Return Nothing
			Return CType(Me._DilG_EpagDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._DilG_EpagDescr = Value
		End Set
	End Property

#End Region

#Region "FA_EpagDescr"

	Private _FA_EpagDescr As Object = Nothing
	Public ReadOnly Property FA_EpagDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_EpagDescr_IsNull
		Get
			Return _FA_EpagDescr Is Nothing
		End Get
	End Property

	Public Property FA_EpagDescr() As Object Implements IGardetro_Gen.FA_EpagDescr
		Get
			If FA_EpagDescr_IsNull Then Return Nothing
			' Filled from the T8 jobs join under the alias FA_EpagDescr.
			Return CType(Me._FA_EpagDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_EpagDescr = Value
		End Set
	End Property

#End Region

#Region "FA_ThriskDescr"

	Private _FA_ThriskDescr As Object = Nothing
	Public ReadOnly Property FA_ThriskDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_ThriskDescr_IsNull
		Get
			Return _FA_ThriskDescr Is Nothing
		End Get
	End Property

	Public Property FA_ThriskDescr() As Object Implements IGardetro_Gen.FA_ThriskDescr
		Get
			If FA_ThriskDescr_IsNull Then Return Nothing
			' Filled from the T9 join under the alias FA_ThriskDescr. The source column name comes
			' from Tables_Var.ThriskDescr.
			Return CType(Me._FA_ThriskDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_ThriskDescr = Value
		End Set
	End Property

#End Region

#Region "FA_YpikDescr"

	Private _FA_YpikDescr As Object = Nothing
	Public ReadOnly Property FA_YpikDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_YpikDescr_IsNull
		Get
			Return _FA_YpikDescr Is Nothing
		End Get
	End Property

	Public Property FA_YpikDescr() As Object Implements IGardetro_Gen.FA_YpikDescr
		Get
			If FA_YpikDescr_IsNull Then Return Nothing
			' Filled from the T10 join. The source column name comes from Tables_Var.YpikDescr.
			Return CType(Me._FA_YpikDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_YpikDescr = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_OtaDescr"

	Private _FA_Dim_OtaDescr As Object = Nothing
	Public ReadOnly Property FA_Dim_OtaDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_Dim_OtaDescr_IsNull
		Get
			Return _FA_Dim_OtaDescr Is Nothing
		End Get
	End Property

	Public Property FA_Dim_OtaDescr() As Object Implements IGardetro_Gen.FA_Dim_OtaDescr
		Get
			If FA_Dim_OtaDescr_IsNull Then Return Nothing
			' Filled from T11.OtaDescr under the alias FA_Dim_OtaDescr.
			Return CType(Me._FA_Dim_OtaDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Dim_OtaDescr = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_DDDescr"

	Private _FA_Dim_DDDescr As Object = Nothing
	Public ReadOnly Property FA_Dim_DDDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_Dim_DDDescr_IsNull
		Get
			Return _FA_Dim_DDDescr Is Nothing
		End Get
	End Property

	Public Property FA_Dim_DDDescr() As Object Implements IGardetro_Gen.FA_Dim_DDDescr
		Get
			If FA_Dim_DDDescr_IsNull Then Return Nothing
			' Filled from T12.DDDescr under the alias FA_Dim_DDDescr.
			Return CType(Me._FA_Dim_DDDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Dim_DDDescr = Value
		End Set
	End Property

#End Region

#Region "FA_EducationDescr"

	Private _FA_EducationDescr As Object = Nothing
	Public ReadOnly Property FA_EducationDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_EducationDescr_IsNull
		Get
			Return _FA_EducationDescr Is Nothing
		End Get
	End Property

	Public Property FA_EducationDescr() As Object Implements IGardetro_Gen.FA_EducationDescr
		Get
			If FA_EducationDescr_IsNull Then Return Nothing
			' Filled from T13.EducationDescr under the alias FA_EducationDescr.
			Return CType(Me._FA_EducationDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_EducationDescr = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_OtaDescr"

	Private _FA_Mar_OtaDescr As Object = Nothing
	Public ReadOnly Property FA_Mar_OtaDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_Mar_OtaDescr_IsNull
		Get
			Return _FA_Mar_OtaDescr Is Nothing
		End Get
	End Property

	Public Property FA_Mar_OtaDescr() As Object Implements IGardetro_Gen.FA_Mar_OtaDescr
		Get
			If FA_Mar_OtaDescr_IsNull Then Return Nothing
			' Filled from T14.OtaDescr under the alias FA_Mar_OtaDescr.
			Return CType(Me._FA_Mar_OtaDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Mar_OtaDescr = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_DDDescr"

	Private _FA_Mar_DDDescr As Object = Nothing
	Public ReadOnly Property FA_Mar_DDDescr_IsNull() As Boolean Implements IGardetro_Gen.FA_Mar_DDDescr_IsNull
		Get
			Return _FA_Mar_DDDescr Is Nothing
		End Get
	End Property

	Public Property FA_Mar_DDDescr() As Object Implements IGardetro_Gen.FA_Mar_DDDescr
		Get
			If FA_Mar_DDDescr_IsNull Then Return Nothing
			' Filled from T15.DDDescr under the alias FA_Mar_DDDescr.
			Return CType(Me._FA_Mar_DDDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._FA_Mar_DDDescr = Value
		End Set
	End Property

#End Region

#Region "MA_EpagDescr"

	Private _MA_EpagDescr As Object = Nothing
	Public ReadOnly Property MA_EpagDescr_IsNull() As Boolean Implements IGardetro_Gen.MA_EpagDescr_IsNull
		Get
			Return _MA_EpagDescr Is Nothing
		End Get
	End Property

	Public Property MA_EpagDescr() As Object Implements IGardetro_Gen.MA_EpagDescr
		Get
			If MA_EpagDescr_IsNull Then Return Nothing
			' Filled from the T16 jobs join under the alias MA_EpagDescr.
			Return CType(Me._MA_EpagDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_EpagDescr = Value
		End Set
	End Property

#End Region

#Region "MA_ThriskDescr"

	Private _MA_ThriskDescr As Object = Nothing
	Public ReadOnly Property MA_ThriskDescr_IsNull() As Boolean Implements IGardetro_Gen.MA_ThriskDescr_IsNull
		Get
			Return _MA_ThriskDescr Is Nothing
		End Get
	End Property

	Public Property MA_ThriskDescr() As Object Implements IGardetro_Gen.MA_ThriskDescr
		Get
			If MA_ThriskDescr_IsNull Then Return Nothing
			' Filled from the T17 join under the alias MA_ThriskDescr.
			Return CType(Me._MA_ThriskDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_ThriskDescr = Value
		End Set
	End Property

#End Region

#Region "MA_YpikDescr"

	Private _MA_YpikDescr As Object = Nothing
	Public ReadOnly Property MA_YpikDescr_IsNull() As Boolean Implements IGardetro_Gen.MA_YpikDescr_IsNull
		Get
			Return _MA_YpikDescr Is Nothing
		End Get
	End Property

	Public Property MA_YpikDescr() As Object Implements IGardetro_Gen.MA_YpikDescr
		Get
			If MA_YpikDescr_IsNull Then Return Nothing
			' Filled from the T18 join under the alias MA_YpikDescr.
			Return CType(Me._MA_YpikDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_YpikDescr = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_OtaDescr"

	Private _MA_Dim_OtaDescr As Object = Nothing
	Public ReadOnly Property MA_Dim_OtaDescr_IsNull() As Boolean Implements IGardetro_Gen.MA_Dim_OtaDescr_IsNull
		Get
			Return _MA_Dim_OtaDescr Is Nothing
		End Get
	End Property

	Public Property MA_Dim_OtaDescr() As Object Implements IGardetro_Gen.MA_Dim_OtaDescr
		Get
			If MA_Dim_OtaDescr_IsNull Then Return Nothing
			' Filled from T19.OtaDescr under the alias MA_Dim_OtaDescr.
			Return CType(Me._MA_Dim_OtaDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_Dim_OtaDescr = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_DDDescr"

	Private _MA_Dim_DDDescr As Object = Nothing
	Public ReadOnly Property MA_Dim_DDDescr_IsNull() As Boolean Implements IGardetro_Gen.MA_Dim_DDDescr_IsNull
		Get
			Return _MA_Dim_DDDescr Is Nothing
		End Get
	End Property

	Public Property MA_Dim_DDDescr() As Object Implements IGardetro_Gen.MA_Dim_DDDescr
		Get
			If MA_Dim_DDDescr_IsNull Then Return Nothing
			' Filled from T20.DDDescr under the alias MA_Dim_DDDescr.
			Return CType(Me._MA_Dim_DDDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_Dim_DDDescr = Value
		End Set
	End Property

#End Region

#Region "MA_EducationDescr"

	Private _MA_EducationDescr As Object = Nothing
	Public ReadOnly Property MA_EducationDescr_IsNull() As Boolean Implements IGardetro_Gen.MA_EducationDescr_IsNull
		Get
			Return _MA_EducationDescr Is Nothing
		End Get
	End Property

	Public Property MA_EducationDescr() As Object Implements IGardetro_Gen.MA_EducationDescr
		Get
			If MA_EducationDescr_IsNull Then Return Nothing
			' Filled from T21.EducationDescr under the alias MA_EducationDescr.
			Return CType(Me._MA_EducationDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._MA_EducationDescr = Value
		End Set
	End Property

#End Region

#Region "VAP_ThriskDescr"

	Private _VAP_ThriskDescr As Object = Nothing
	Public ReadOnly Property VAP_ThriskDescr_IsNull() As Boolean Implements IGardetro_Gen.VAP_ThriskDescr_IsNull
		Get
			Return _VAP_ThriskDescr Is Nothing
		End Get
	End Property

	Public Property VAP_ThriskDescr() As Object Implements IGardetro_Gen.VAP_ThriskDescr
		Get
			If VAP_ThriskDescr_IsNull Then Return Nothing
			' Filled from the T22 join, the last alias before the KALID descriptions in
			' SelectStatement.
			Return CType(Me._VAP_ThriskDescr, String)
		End Get
		Set(ByVal Value As Object)
			Me._VAP_ThriskDescr = Value
		End Set
	End Property

#End Region

#Region "IsCourier"

	Private _IsCourier As Object = Nothing
	Public ReadOnly Property IsCourier_IsNull() As Boolean Implements IGardetro_Gen.IsCourier_IsNull
		Get
			Return _IsCourier Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Boolean under the same rules as IsBornDead.
	''' </summary>
	Public Property IsCourier() As Object Implements IGardetro_Gen.IsCourier
		Get
			If IsCourier_IsNull Then Return Nothing
			Try
				Return CType(Me._IsCourier, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' No Boolean check on the way in. Any assigned value makes IsCourier_IsNull False.
			Me._IsCourier = Value
		End Set
	End Property

#End Region

#Region "Comments"

	Private _Comments As Object = Nothing
	Public ReadOnly Property Comments_IsNull() As Boolean Implements IGardetro_Gen.Comments_IsNull
		Get
			Return _Comments Is Nothing
		End Get
	End Property

	Public Property Comments() As Object Implements IGardetro_Gen.Comments
		Get
			If Comments_IsNull Then Return Nothing
			' Free text, read without a Try. A stored DBNull.Value makes this getter throw.
			Return CType(Me._Comments, String)
		End Get
		Set(ByVal Value As Object)
			Me._Comments = Value
		End Set
	End Property

#End Region

#Region "Child_DimMiteras"

	Private _Child_DimMiteras As Object = Nothing
	Public ReadOnly Property Child_DimMiteras_IsNull() As Boolean Implements IGardetro_Gen.Child_DimMiteras_IsNull
		Get
			Return _Child_DimMiteras Is Nothing
		End Get
	End Property

	Public Property Child_DimMiteras() As Object Implements IGardetro_Gen.Child_DimMiteras
		Get
			If Child_DimMiteras_IsNull Then Return Nothing
			' Read as String with no check, even though the name ends like the Dim keys that read
			' as Long.
			Return CType(Me._Child_DimMiteras, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_DimMiteras = Value
		End Set
	End Property

#End Region

#Region "Child_Weight"

	Private _Child_Weight As Object = Nothing
	Public ReadOnly Property Child_Weight_IsNull() As Boolean Implements IGardetro_Gen.Child_Weight_IsNull
		Get
			Return _Child_Weight Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as String even when a number is assigned, for example 3250 comes back as "3250".
	''' </summary>
	Public Property Child_Weight() As Object Implements IGardetro_Gen.Child_Weight
		Get
			If Child_Weight_IsNull Then Return Nothing
			Return CType(Me._Child_Weight, String)
		End Get
		Set(ByVal Value As Object)
			Me._Child_Weight = Value
		End Set
	End Property

#End Region

#Region "Child_IsLegal"

	Private _Child_IsLegal As Object = Nothing
	Public ReadOnly Property Child_IsLegal_IsNull() As Boolean Implements IGardetro_Gen.Child_IsLegal_IsNull
		Get
			Return _Child_IsLegal Is Nothing
		End Get
	End Property

	Public Property Child_IsLegal() As Object Implements IGardetro_Gen.Child_IsLegal
		Get
			If Child_IsLegal_IsNull Then Return Nothing
			Try
				' Read as Boolean like IsBornDead. A stored "yes" fails and reads as Nothing.
				Return CType(Me._Child_IsLegal, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Child_IsLegal = Value
		End Set
	End Property

#End Region

#Region "Parent_WedDate"

	Private _Parent_WedDate As Object = Nothing
	Public ReadOnly Property Parent_WedDate_IsNull() As Boolean Implements IGardetro_Gen.Parent_WedDate_IsNull
		Get
			Return _Parent_WedDate Is Nothing
		End Get
	End Property

	Public Property Parent_WedDate() As Object Implements IGardetro_Gen.Parent_WedDate
		Get
			If Parent_WedDate_IsNull Then Return Nothing
			Try
				' Because the setter does not filter, this Try is the only place a non-date value
				' is caught.
				Return CType(Me._Parent_WedDate, Date)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' This is the only date setter that skips IsDate. Any value is kept and
			' Parent_WedDate_IsNull reports False, but text that is not a date reads back as
			' Nothing.
			Me._Parent_WedDate = Value
		End Set
	End Property

#End Region

#Region "Child_Delivery"

	Private _Child_Delivery As Object = Nothing
	Public ReadOnly Property Child_Delivery_IsNull() As Boolean Implements IGardetro_Gen.Child_Delivery_IsNull
		Get
			Return _Child_Delivery Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Integer. Non-numeric text, or a value beyond the Integer range, reads back as
	''' Nothing.
	''' </summary>
	Public Property Child_Delivery() As Object Implements IGardetro_Gen.Child_Delivery
		Get
			If Child_Delivery_IsNull Then Return Nothing
			Try
				' Example: a stored "2" reads as 2. A stored "two" fails and reads as Nothing.
				Return CType(Me._Child_Delivery, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Child_Delivery = Value
		End Set
	End Property

#End Region

#Region "MA_TotalChildren"

	Private _MA_TotalChildren As Object = Nothing
	Public ReadOnly Property MA_TotalChildren_IsNull() As Boolean Implements IGardetro_Gen.MA_TotalChildren_IsNull
		Get
			Return _MA_TotalChildren Is Nothing
		End Get
	End Property

	''' <summary>
	''' Nothing here ties this to MA_Ch_Alive, MA_Ch_BornDead or MA_Ch_Dead. Each count is stored
	''' and read on its own, with no sum check.
	''' </summary>
	Public Property MA_TotalChildren() As Object Implements IGardetro_Gen.MA_TotalChildren
		Get
			If MA_TotalChildren_IsNull Then Return Nothing
			Try
				Return CType(Me._MA_TotalChildren, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_TotalChildren = Value
		End Set
	End Property

#End Region

#Region "MA_Ch_Alive"

	Private _MA_Ch_Alive As Object = Nothing
	Public ReadOnly Property MA_Ch_Alive_IsNull() As Boolean Implements IGardetro_Gen.MA_Ch_Alive_IsNull
		Get
			Return _MA_Ch_Alive Is Nothing
		End Get
	End Property

	Public Property MA_Ch_Alive() As Object Implements IGardetro_Gen.MA_Ch_Alive
		Get
			If MA_Ch_Alive_IsNull Then Return Nothing
			Try
				' Example: with MA_TotalChildren 3 and MA_Ch_Alive 5 both stored, each reads back
				' as given, and no error is raised.
				Return CType(Me._MA_Ch_Alive, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_Ch_Alive = Value
		End Set
	End Property

#End Region

#Region "MA_Ch_BornDead"

	Private _MA_Ch_BornDead As Object = Nothing
	Public ReadOnly Property MA_Ch_BornDead_IsNull() As Boolean Implements IGardetro_Gen.MA_Ch_BornDead_IsNull
		Get
			Return _MA_Ch_BornDead Is Nothing
		End Get
	End Property

	Public Property MA_Ch_BornDead() As Object Implements IGardetro_Gen.MA_Ch_BornDead
		Get
			If MA_Ch_BornDead_IsNull Then Return Nothing
			Try
				' Read as Integer on its own, like the other MA_Ch counts.
				Return CType(Me._MA_Ch_BornDead, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_Ch_BornDead = Value
		End Set
	End Property

#End Region

#Region "MA_Ch_Dead"

	Private _MA_Ch_Dead As Object = Nothing
	Public ReadOnly Property MA_Ch_Dead_IsNull() As Boolean Implements IGardetro_Gen.MA_Ch_Dead_IsNull
		Get
			Return _MA_Ch_Dead Is Nothing
		End Get
	End Property

	Public Property MA_Ch_Dead() As Object Implements IGardetro_Gen.MA_Ch_Dead
		Get
			If MA_Ch_Dead_IsNull Then Return Nothing
			Try
				' Read as Integer. A value past the Integer range reads as Nothing.
				Return CType(Me._MA_Ch_Dead, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._MA_Ch_Dead = Value
		End Set
	End Property

#End Region

#Region "Preg_duration"

	Private _Preg_duration As Object = Nothing
	Public ReadOnly Property Preg_duration_IsNull() As Boolean Implements IGardetro_Gen.Preg_duration_IsNull
		Get
			Return _Preg_duration Is Nothing
		End Get
	End Property

	Public Property Preg_duration() As Object Implements IGardetro_Gen.Preg_duration
		Get
			If Preg_duration_IsNull Then Return Nothing
			Try
				' Read as String inside a Try. A number assigned here comes back as its text, so
				' 38 reads as "38".
				Return CType(Me._Preg_duration, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Preg_duration = Value
		End Set
	End Property

#End Region

#Region "Gen_Place"

	Private _Gen_Place As Object = Nothing
	Public ReadOnly Property Gen_Place_IsNull() As Boolean Implements IGardetro_Gen.Gen_Place_IsNull
		Get
			Return _Gen_Place Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Integer. Text that is not a number reads back as Nothing.
	''' </summary>
	Public Property Gen_Place() As Object Implements IGardetro_Gen.Gen_Place
		Get
			If Gen_Place_IsNull Then Return Nothing
			Try
				' Example: a stored "1" reads as 1 and a stored 1.5 as 2. Text such as "home"
				' reads as Nothing.
				Return CType(Me._Gen_Place, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Gen_Place = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_OTA_Pre"

	Private _Child_Mar_OTA_Pre As Object = Nothing
	Public ReadOnly Property Child_Mar_OTA_Pre_IsNull() As Boolean Implements IGardetro_Gen.Child_Mar_OTA_Pre_IsNull
		Get
			Return _Child_Mar_OTA_Pre Is Nothing
		End Get
	End Property

	Public Property Child_Mar_OTA_Pre() As Object Implements IGardetro_Gen.Child_Mar_OTA_Pre
		Get
			If Child_Mar_OTA_Pre_IsNull Then Return Nothing
			Try
				' Read as String inside a Try, the same as FA_Dim_OTA_Pre.
				Return CType(Me._Child_Mar_OTA_Pre, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Child_Mar_OTA_Pre = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_OTA_Pre"

	Private _FA_Mar_OTA_Pre As Object = Nothing
	Public ReadOnly Property FA_Mar_OTA_Pre_IsNull() As Boolean Implements IGardetro_Gen.FA_Mar_OTA_Pre_IsNull
		Get
			Return _FA_Mar_OTA_Pre Is Nothing
		End Get
	End Property

	Public Property FA_Mar_OTA_Pre() As Object Implements IGardetro_Gen.FA_Mar_OTA_Pre
		Get
			If FA_Mar_OTA_Pre_IsNull Then Return Nothing
			Try
				' Read as String inside a Try. It is not linked to FA_Mar_OtaID or
				' FA_Mar_OtaKALID.
				Return CType(Me._FA_Mar_OTA_Pre, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._FA_Mar_OTA_Pre = Value
		End Set
	End Property

#End Region

#Region "XMLSync"

	Private _XMLSync As Object = Nothing
	Public ReadOnly Property XMLSync_IsNull() As Boolean Implements IGardetro_Gen.XMLSync_IsNull
		Get
			Return _XMLSync Is Nothing
		End Get
	End Property

	''' <summary>
	''' Not reset in the constructor, so it starts as Nothing from its field initializer. Read as
	''' Boolean under the same rules as IsBornDead.
	''' </summary>
	Public Property XMLSync() As Object Implements IGardetro_Gen.XMLSync
		Get
			If XMLSync_IsNull Then Return Nothing
			Try
				' A stored 0 reads as False, while an unset XMLSync reads as Nothing. Callers that
				' need a Boolean must decide what Nothing means.
				Return CType(Me._XMLSync, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._XMLSync = Value
		End Set
	End Property

#End Region

#Region "Paravolo_Paid"

	Private _Paravolo_Paid As Object = Nothing
	Public ReadOnly Property Paravolo_Paid_IsNull() As Boolean Implements IGardetro_Gen.Paravolo_Paid_IsNull
		Get
			Return _Paravolo_Paid Is Nothing
		End Get
	End Property

	''' <summary>
	''' Read as Boolean under the same rules as IsBornDead.
	''' </summary>
	Public Property Paravolo_Paid() As Object Implements IGardetro_Gen.Paravolo_Paid
		Get
			If Paravolo_Paid_IsNull Then Return Nothing
			Try
				' No check on the way in. A stored "paid" fails the conversion and reads as
				' Nothing.
				Return CType(Me._Paravolo_Paid, Boolean)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Paravolo_Paid = Value
		End Set
	End Property

#End Region

#Region "Paravolo_No"

	Private _Paravolo_No As Object = Nothing
	Public ReadOnly Property Paravolo_No_IsNull() As Boolean Implements IGardetro_Gen.Paravolo_No_IsNull
		Get
			Return _Paravolo_No Is Nothing
		End Get
	End Property

	Public Property Paravolo_No() As Object Implements IGardetro_Gen.Paravolo_No
		Get
			If Paravolo_No_IsNull Then Return Nothing
			Try
				' Read as String inside a Try, so a number assigned here returns as its text.
				Return CType(Me._Paravolo_No, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			Me._Paravolo_No = Value
		End Set
	End Property

#End Region

#Region "Vap_Dilon_ID"

	''' <summary>
	''' From here on the properties have no _IsNull companion, so test the property itself for
	''' Nothing. That Nothing covers both an empty field and a stored value that failed conversion.
	''' These fields have no initializer, but an Object field starts as Nothing anyway.
	''' </summary>
	Private _Vap_Dilon_ID As Object
	Public Property Vap_Dilon_ID() As Object Implements IGardetro_Gen.Vap_Dilon_ID
		Get
			Try
				' The check before CType is required, as in the earlier getters. Without it an
				' empty field would convert to 0 instead of reading as Nothing.
				If _Vap_Dilon_ID Is Nothing Then Return Nothing
				' Read as Long. A stored DBNull.Value or non-numeric text throws inside the Try
				' and comes back as Nothing.
				Return CType(_Vap_Dilon_ID, Long)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' There is no IsNumeric filter, so text is kept even when the getter cannot read it.
			_Vap_Dilon_ID = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_Etos"

	Private _FA_Mar_Etos As Object
	Public Property FA_Mar_Etos() As Object Implements IGardetro_Gen.FA_Mar_Etos
		Get
			' This check is outside any Try, so a stored value with no String conversion raises an
			' exception from the next line.
			If _FA_Mar_Etos Is Nothing Then Return Nothing
			' Read as String, while ID_Etos and DilG_Year read as Long.
			Return CType(_FA_Mar_Etos, String)
		End Get
		Set(ByVal Value As Object)
			' Stored with no check. The value is only converted when read.
			_FA_Mar_Etos = Value
		End Set
	End Property

#End Region

#Region "DilG_AddrCity"

	''' <summary>
	''' The DilG address fields have the same five parts as the FA and MA groups, but no _IsNull
	''' properties. Their regions are in alphabetical order, not the column order of
	''' SelectStatement.
	''' </summary>
	Private _DilG_AddrCity As Object
	Public Property DilG_AddrCity() As Object Implements IGardetro_Gen.DilG_AddrCity
		Get
			If _DilG_AddrCity Is Nothing Then Return Nothing
			' Read as String with no Try. A stored DBNull.Value raises an exception here.
			Return CType(_DilG_AddrCity, String)
		End Get
		Set(ByVal Value As Object)
			_DilG_AddrCity = Value
		End Set
	End Property

#End Region

#Region "DilG_AddrCountry"

	Private _DilG_AddrCountry As Object
	Public Property DilG_AddrCountry() As Object Implements IGardetro_Gen.DilG_AddrCountry
		Get
			If _DilG_AddrCountry Is Nothing Then Return Nothing
			' Text with no Try, the same as DilG_AddrCity.
			Return CType(_DilG_AddrCountry, String)
		End Get
		Set(ByVal Value As Object)
			_DilG_AddrCountry = Value
		End Set
	End Property

#End Region

#Region "DilG_AddrNo"

	Private _DilG_AddrNo As Object
	Public Property DilG_AddrNo() As Object Implements IGardetro_Gen.DilG_AddrNo
		Get
			If _DilG_AddrNo Is Nothing Then Return Nothing
			' Read as String, so "12A" survives unchanged.
			Return CType(_DilG_AddrNo, String)
		End Get
		Set(ByVal Value As Object)
			_DilG_AddrNo = Value
		End Set
	End Property

#End Region

#Region "DilG_AddrNomos"

	Private _DilG_AddrNomos As Object
	Public Property DilG_AddrNomos() As Object Implements IGardetro_Gen.DilG_AddrNomos
		Get
			If _DilG_AddrNomos Is Nothing Then Return Nothing
			' Text with no lookup join.
			Return CType(_DilG_AddrNomos, String)
		End Get
		Set(ByVal Value As Object)
			_DilG_AddrNomos = Value
		End Set
	End Property

#End Region

#Region "DilG_AddrRoad"

	Private _DilG_AddrRoad As Object
	Public Property DilG_AddrRoad() As Object Implements IGardetro_Gen.DilG_AddrRoad
		Get
			If _DilG_AddrRoad Is Nothing Then Return Nothing
			' Text. An empty string is returned as "" rather than Nothing.
			Return CType(_DilG_AddrRoad, String)
		End Get
		Set(ByVal Value As Object)
			_DilG_AddrRoad = Value
		End Set
	End Property

#End Region

#Region "FA_MotherName"

	''' <summary>
	''' Dim at class level declares a Private field, the same access as the Private backing fields
	''' above.
	''' </summary>
	Dim f_FA_MotherName As Object
	Public Property FA_MotherName() As Object Implements IGardetro_Gen.FA_MotherName
		Get
			If f_FA_MotherName Is Nothing Then Return Nothing
			' Read as String with no Try, so a value with no String conversion raises an
			' exception.
			Return CType(f_FA_MotherName, String)
		End Get
		Set(ByVal Value As Object)
			f_FA_MotherName = Value
		End Set
	End Property

#End Region

#Region "MA_MotherName"

	Dim f_MA_MotherName As Object
	Public Property MA_MotherName() As Object Implements IGardetro_Gen.MA_MotherName
		Get
			If f_MA_MotherName Is Nothing Then Return Nothing
			' Same as FA_MotherName. The f_ field starts as Nothing and only this property writes
			' it.
			Return CType(f_MA_MotherName, String)
		End Get
		Set(ByVal Value As Object)
			f_MA_MotherName = Value
		End Set
	End Property

#End Region

#Region "Stat_Death_Certification"

	Private f_Stat_Death_Certification As Object
	''' <summary>
	''' Read as Integer. A failed conversion, including an overflow, reads back as Nothing.
	''' </summary>
	Public Property Stat_Death_Certification() As Object Implements IGardetro_Gen.Stat_Death_Certification
		Get
			Try
				If f_Stat_Death_Certification Is Nothing Then Return Nothing
				' Example: a stored "2" reads as 2. A stored "two" throws inside the Try and reads
				' as Nothing.
				Return CType(f_Stat_Death_Certification, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_Stat_Death_Certification = Value
		End Set
	End Property

#End Region

#Region "Stat_Death_Place"

	''' <summary>
	''' Separate storage from Death_Place. Setting one never changes the other.
	''' </summary>
	Private f_Stat_Death_Place As Object
	Public Property Stat_Death_Place() As Object Implements IGardetro_Gen.Stat_Death_Place
		Get
			Try
				If f_Stat_Death_Place Is Nothing Then Return Nothing
				' Read as Integer, while Death_Place reads as String. The two are separate fields.
				Return CType(f_Stat_Death_Place, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_Stat_Death_Place = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_OtaKALID"

	Dim f_Child_Mar_OtaKALID As Object
	''' <summary>
	''' Read as Integer, while Child_Mar_OtaID reads as Long. Both are joined to the same Ota list
	''' in SelectStatement, as T25 and T4.
	''' </summary>
	Public Property Child_Mar_OtaKALID() As Object Implements IGardetro_Gen.Child_Mar_OtaKALID
		Get
			Try
				If f_Child_Mar_OtaKALID Is Nothing Then Return Nothing
				' Example: a stored "45" reads as 45. A stored 3000000000 overflows Integer and
				' reads as Nothing.
				Return CType(f_Child_Mar_OtaKALID, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_Child_Mar_OtaKALID = Value
		End Set
	End Property

#End Region

#Region "Child_Mar_OtaKALID_Descr"

	Dim f_Child_Mar_OtaKALID_Descr As Object
	''' <summary>
	''' Matches the T25 alias in SelectStatement. Because of the outer join it is null when
	''' Child_Mar_OtaKALID is empty or has no match.
	''' </summary>
	Public Property Child_Mar_OtaKALID_Descr() As Object Implements IGardetro_Gen.Child_Mar_OtaKALID_Descr
		Get
			Try
				If f_Child_Mar_OtaKALID_Descr Is Nothing Then Return Nothing
				' Read as String inside a Try, so a DBNull.Value here reads as Nothing rather than
				' throwing.
				Return CType(f_Child_Mar_OtaKALID_Descr, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_Child_Mar_OtaKALID_Descr = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_OtaKALID"

	Dim f_FA_Dim_OtaKALID As Object
	''' <summary>
	''' Joined as T26 on FA_Dim_OtaKALID = T26.OtaID. Its text is FA_Dim_OtaKALID_Descr.
	''' </summary>
	Public Property FA_Dim_OtaKALID() As Object Implements IGardetro_Gen.FA_Dim_OtaKALID
		Get
			Try
				If f_FA_Dim_OtaKALID Is Nothing Then Return Nothing
				Return CType(f_FA_Dim_OtaKALID, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_FA_Dim_OtaKALID = Value
		End Set
	End Property

#End Region

#Region "FA_Dim_OtaKALID_Descr"

	Dim f_FA_Dim_OtaKALID_Descr As Object
	Public Property FA_Dim_OtaKALID_Descr() As Object Implements IGardetro_Gen.FA_Dim_OtaKALID_Descr
		Get
			Try
				If f_FA_Dim_OtaKALID_Descr Is Nothing Then Return Nothing
				' Filled from T26.OtaDescr through its alias. A new FA_Dim_OtaKALID does not
				' refresh it.
				Return CType(f_FA_Dim_OtaKALID_Descr, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_FA_Dim_OtaKALID_Descr = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_OtaKALID"

	Dim f_FA_Mar_OtaKALID As Object
	''' <summary>
	''' Joined as T27 on FA_Mar_OtaKALID = T27.OtaID. It is read as Integer while FA_Mar_OtaID reads
	''' as Long.
	''' </summary>
	Public Property FA_Mar_OtaKALID() As Object Implements IGardetro_Gen.FA_Mar_OtaKALID
		Get
			Try
				If f_FA_Mar_OtaKALID Is Nothing Then Return Nothing
				Return CType(f_FA_Mar_OtaKALID, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_FA_Mar_OtaKALID = Value
		End Set
	End Property

#End Region

#Region "FA_Mar_OtaKALID_Descr"

	Dim f_FA_Mar_OtaKALID_Descr As Object
	Public Property FA_Mar_OtaKALID_Descr() As Object Implements IGardetro_Gen.FA_Mar_OtaKALID_Descr
		Get
			Try
				If f_FA_Mar_OtaKALID_Descr Is Nothing Then Return Nothing
				' Filled from T27.OtaDescr through its alias. Because of the outer join it is null
				' when the key has no match.
				Return CType(f_FA_Mar_OtaKALID_Descr, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_FA_Mar_OtaKALID_Descr = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_OtaKALID"

	Dim f_MA_Dim_OtaKALID As Object
	''' <summary>
	''' Joined as T28 on MA_Dim_OtaKALID = T28.OtaID, the last join in SelectStatement.
	''' </summary>
	Public Property MA_Dim_OtaKALID() As Object Implements IGardetro_Gen.MA_Dim_OtaKALID
		Get
			Try
				If f_MA_Dim_OtaKALID Is Nothing Then Return Nothing
				Return CType(f_MA_Dim_OtaKALID, Integer)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_MA_Dim_OtaKALID = Value
		End Set
	End Property

#End Region

#Region "MA_Dim_OtaKALID_Descr"

	Dim f_MA_Dim_OtaKALID_Descr As Object
	Public Property MA_Dim_OtaKALID_Descr() As Object Implements IGardetro_Gen.MA_Dim_OtaKALID_Descr
		Get
			Try
				If f_MA_Dim_OtaKALID_Descr Is Nothing Then Return Nothing
				' Filled from T28.OtaDescr through its alias. It is read as String inside a Try,
				' so a failed conversion gives Nothing.
				Return CType(f_MA_Dim_OtaKALID_Descr, String)
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_MA_Dim_OtaKALID_Descr = Value
		End Set
	End Property

#End Region

#End Region

End Class
