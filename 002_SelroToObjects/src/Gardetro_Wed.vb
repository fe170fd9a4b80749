Imports SelroTo.Interfaces

''' <summary>
''' One marriage entry. Each column of the Gardetro_Wed row and each joined description is kept in an
''' Object field, where Nothing means no value. The class is marked Serializable, so every value
''' assigned to a property must itself be serializable for the object graph to serialize.
''' </summary>
<Serializable()> _
Public Class Gardetro_Wed
	Implements SelroTo.Interfaces.IGardetro_Wed

	''' <summary>
	''' Column list and FROM clause for reading entries, without the SELECT keyword, so the
	''' caller puts SELECT (or SELECT plus a row limit) in front. The string ends with the last
	''' closing parenthesis and a space, so a WHERE or ORDER BY clause can be added straight
	''' after it.
	''' </summary>
	Public Shared SelectStatement As String = "T1.WedID, " & _
		"T1.ID_Etos, T1.ID_Tomos, T1.ID_ArTomos, T1.ID_OTADD_ID, T22.DDDescr, T1.LixiarxeioAddress, " & _
		"T1.LixiarxosID, T1.DilW_Date, T1.DilW_Time, T1.W_Location, T1.W_Type, T1.W_ThriskID, T1.W_PlaceType, " & _
		"T1.W_Place, T1.W_Date, T1.W_Time, T1.WT_Title, T1.WT_FName, T1.WT_LName, " & _
		"T1.WML_No, T1.WML_Ekdotis, T1.WFL_No, T1.WFL_Ekdotis, " & _
		"T1.W_ChildLName, " & _
		"T1.M_FName, T1.M_LName, T1.MF_FName, T1.MF_LName, T1.MM_FName, T1.MM_LName, " & _
		"T1.MM_Genos, T1.M_EpagID, T1.M_ThriskID, T1.M_YpikID, " & _
		"T1.M_AddrRoad, T1.M_AddrNo, T1.M_AddrCity, " & _
		"T1.M_AddrNomos, T1.M_AddrCountry, T1.M_BirthDate, T1.M_Age, " & _
		"T1.M_Dim_OtaID, T1.M_Dim_DDID, T1.M_Dim_AA, T1.M_Dim_OTA_Pre, " & _
		"T1.M_ADT, T1.M_ADT_Ekdosi, T1.M_ADT_Date, T1.M_Child_AA, T1.M_W_Bathmos, " & _
		"T1.M_Mar_OtaID, " & _
		"T1.M_Mar_DDID, T1.M_Mar_AA, " & _
		"T1.F_FName, T1.F_LName, T1.F_Genos, T1.FF_FName, T1.FF_LName, T1.FM_FName, " & _
		"T1.FM_LName, " & _
		"T1.FM_Genos, T1.F_EpagID, T1.F_ThriskID, T1.F_YpikID, " & _
		"T1.F_AddrRoad, T1.F_AddrNo, T1.F_AddrCity, T1.F_AddrNomos, " & _
		"T1.F_AddrCountry, T1.F_BirthDate, T1.F_Age, T1.F_Dim_OtaID, " & _
		"T1.F_Dim_DDID, T1.F_Dim_AA, T1.F_Dim_OTA_Pre, T1.F_ADT, T1.F_ADT_Ekdosi, " & _
		"T1.F_ADT_Date, T1.F_Child_AA, " & _
		"T1.F_W_Bathmos, T1.Dil_LName, T1.Dil_FNAme, T1.Dil_Sex, T1.Dil_EpagID, " & _
		"T1.Dil_ThriskID, T1.Dil_YpikID, " & _
		"T1.Dil_ADT, T1.Dil_ADT_Ekdosi, T1.Dil_ADT_Date, T1.Dil_AddrRoad, T1.Dil_AddrNo, " & _
		"T1.Dil_AddrCity, " & _
		"T1.Dil_AddrNomos, T1.Dil_AddrCountry, T1.DivD_FullName, T1.DivD_EpagID, " & _
		"T1.DivD_ThriskID, " & _
		"T1.DivD_Address, T1.DivD_ADT, T1.DivD_ADT_Ekdosi, T1.DivD_ADT_Date, T1.Div_Mitr, " & _
		"T1.Div_Mitr_No, " & _
		"T1.Div_Prot, T1.Div_Prot_No, T1.Div_Prot_IsFinal, T1.Div_IsAgree, " & _
		"T1.Div_Teles_Pist, " & _
		"T1.W_Comment, T1.Div_ParEndika, T1.M_BirthPlace, T1.F_BirthPlace, " & _
		"T1.M_Mar_OTA_Pre, " & _
		"T1.M_Mar_Etos, T1.Div_DilDate, " & _
		"T1.M_Stat_MarStatus, T1.M_Stat_PrevWed, T1.M_Stat_Education, " & _
		"T1.F_Stat_MarStatus, T1.F_Stat_PrevWed, T1.F_Stat_Education, " & _
		"T1.M_BirthYear, T1.F_BirthYear, " & _
		"T1.Civil_Aitisi_Telesis_Date, T1.Civil_Aitisi_Adeias_Date, " & _
		"T1.Civil_Xorigisi_Adeias_Date, T1.Civil_ProtApospasmatos, T1.Civil_isDimarxos, " & _
		"T1.M_Dim_OtaKALID, T1.M_Mar_OtaKALID, T1.F_Dim_OtaKALID, " & _
		"T2.LixiarxosName AS LixiarxosDescr, " & _
		"T3." & Tables_Var.ThriskDescr & " AS W_ThriskDescr, " & _
		" T4." & Tables_Var.JobDescr & " AS M_EpagDescr, " & _
		" T5." & Tables_Var.ThriskDescr & " AS M_ThriskDescr, " & _
		" T6." & Tables_Var.YpikDescr & " AS M_YpikDescr, " & _
		" T7.OtaDescr AS M_Dim_OtaDescr, " & _
		" T8.DDDEscr AS M_Dim_DDDescr, " & _
		" T9.OtaDescr AS M_Mar_OtaDescr, " & _
		" T10.DDDEscr AS M_Mar_DDDescr, " & _
		" T11." & Tables_Var.JobDescr & " AS F_EpagDescr, " & _
		" T12." & Tables_Var.ThriskDescr & " AS F_ThriskDescr, " & _
		" T13." & Tables_Var.YpikDescr & " AS F_YpikDescr, " & _
		" T14.OtaDescr AS F_Dim_OtaDescr, " & _
		" T15.DDDEscr AS F_Dim_DDDescr, " & _
		" T16." & Tables_Var.JobDescr & " AS Dil_EpagDescr, " & _
		" T17." & Tables_Var.ThriskDescr & " AS Dil_ThriskDescr, " & _
		" T18." & Tables_Var.YpikDescr & " AS Dil_YpikDescr, " & _
		" T19." & Tables_Var.JobDescr & " AS DivD_EpagDescr, " & _
		" T20." & Tables_Var.ThriskDescr & " AS DivD_ThriskDescr, " & _
		"T23.OtaDescr AS M_Dim_OtaKALID_Descr, " & _
		" T24.OtaDescr AS M_Mar_OtaKALID_Descr, " & _
		" T25.OtaDescr AS F_Dim_OtaKALID_Descr" & _
		" FROM  " & _
		" (((((((((((((((((((((((Gardetro_Wed T1 LEFT OUTER JOIN Gardetro_Lixiarxos T2" & _
		" ON T1.LixiarxosID=T2.LixiarxosID)" & _
		" LEFT OUTER JOIN " & Tables_Var.ListThrisk & " T3 ON T1.W_ThriskID=T3." & Tables_Var.ThriskID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListJobs & " T4 ON T1.M_EpagID=T4." & Tables_Var.JobID & ") LEFT OUTER JOIN " & Tables_Var.ListThrisk & " T5 ON " & _
		"T1.M_ThriskID=T5." & Tables_Var.ThriskID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListYpikoot & " T6 ON T1.M_YpikID=T6." & Tables_Var.YpikID & ") LEFT OUTER JOIN " & Tables_Var.ListOta & _
		" T7 ON T1.M_Dim_OtaID=T7.OtaID) LEFT OUTER JOIN " & _
		Tables_Var.ListDD & " T8 ON T1.M_Dim_DDID=T8.DDID) LEFT OUTER JOIN " & Tables_Var.ListOta & _
		" T9 ON T1.M_Mar_OtaID=T9.OtaID) LEFT OUTER JOIN " & Tables_Var.ListDD & " T10 ON" & _
		" T1.M_Mar_DDID=T10.DDID) LEFT OUTER JOIN " & Tables_Var.ListJobs & " T11 ON T1.F_EpagID=T11." & Tables_Var.JobID & ") " & _
		"LEFT OUTER JOIN " & Tables_Var.ListThrisk & " T12 ON T1.F_ThriskID=T12." & Tables_Var.ThriskID & ") LEFT " & _
		"OUTER JOIN " & Tables_Var.ListYpikoot & " T13 ON T1.F_YpikID=T13." & Tables_Var.YpikID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListOta & " T14 ON T1.F_Dim_OtaID=T14.OtaID) LEFT OUTER JOIN " & Tables_Var.ListDD & _
		" T15 ON T1.F_Dim_DDID=T15.DDID) LEFT OUTER JOIN " & Tables_Var.ListJobs & " T16 ON " & _
		"T1.Dil_EpagID=T16." & Tables_Var.JobID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListThrisk & " T17 ON T1.Dil_ThriskID=T17." & Tables_Var.ThriskID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListYpikoot & " T18 ON T1.Dil_YpikID=T18." & Tables_Var.YpikID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListJobs & " T19 ON T1.DivD_EpagID=T19." & Tables_Var.JobID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListThrisk & " T20 ON T1.DivD_ThriskID=T20." & Tables_Var.ThriskID & ") LEFT OUTER JOIN " & _
		Tables_Var.ListDD & " T22 ON T1.ID_OTADD_ID=T22.DDID) LEFT OUTER JOIN " & _
		Tables_Var.ListOta & " T23 ON T1.M_Dim_OtaKALID=T23.OtaID) LEFT OUTER JOIN " & _
		Tables_Var.ListOta & " T24 ON T1.M_Mar_OtaKALID=T24.OtaID) LEFT OUTER JOIN " & _
		Tables_Var.ListOta & " T25 ON T1.F_Dim_OtaKALID=T25.OtaID) "


	''' <summary>
	''' Same table name as the T1 source in SelectStatement. The two must be changed together.
	''' </summary>
	Public Table_Name As String = "Gardetro_Wed"
	''' <summary>
	''' Pattern shared by every *_IsNull property below: it is True only while the backing field
	''' is Nothing. DBNull.Value is not Nothing, so a field holding DBNull.Value reports False
	''' here. Its getter then passes DBNull.Value to the conversion, and CLng, CStr, CDate and
	''' CBool all throw InvalidCastException for it. Map DBNull.Value to Nothing before
	''' assigning.
	''' </summary>
	Public ReadOnly Property WedID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WedID_IsNull
		Get
			' The WedID getter calls this property instead of testing _WedID itself, so each
			' column's null rule sits in one place. Change the test here and WedID's return value
			' changes with it.
			Return _WedID Is Nothing
		End Get
	End Property
	''' <summary>
	''' Backing fields are typed Object so that Nothing can mean "no value". The setter stores
	''' whatever it is given with no check. A wrong type or unparsable text is therefore
	''' accepted on assignment and only fails when the getter converts it.
	''' </summary>
	Private _WedID As Object = Nothing
	''' <summary>
	''' The getter converts on every read and returns a boxed Long. Examples: 17 or "17" read
	''' back as 17L. 2.5 reads back as 2, because CLng rounds halves to the even number. "abc"
	''' throws InvalidCastException, and a value beyond the Long range throws OverflowException.
	''' </summary>
	Public Property WedID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WedID
		Get
			' This test has to come before the conversion. CLng(Nothing) returns 0, so without it
			' an unset WedID would read back as 0 and look the same as a stored zero.
			If WedID_IsNull Then
				' A caller that passes this result to CLng gets 0 again. A caller that must tell
				' unset from zero should check WedID_IsNull, or test for Nothing, before
				' converting.
				Return Nothing
			Else
				' Each read converts again and boxes a new Long, so two reads compared with Is are
				' different objects; compare with = instead. A stored True reads back as -1,
				' because CLng maps True to -1.
				Return CLng(_WedID)
			End If
		End Get
		Set(ByVal Value As Object)
			' Stored as given. Assigning 0 does not count as null, because only Nothing makes
			' WedID_IsNull True.
			_WedID = Value
		End Set
	End Property

	''' <summary>
	''' Reads _ID_Etos, the same field the ID_Etos setter writes. The getter below uses this result
	''' to skip CLng when no value is stored.
	''' </summary>
	Public ReadOnly Property ID_Etos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.ID_Etos_IsNull
		Get
			Return _ID_Etos Is Nothing
		End Get
	End Property
	''' <summary>
	''' Field initialisers run before the body of Sub New, so this is already Nothing when the
	''' constructor assigns Nothing through the setter. That assignment changes no state.
	''' </summary>
	Private _ID_Etos As Object = Nothing
	''' <summary>
	''' Read back as Long, by the same rules as WedID.
	''' </summary>
	Public Property ID_Etos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.ID_Etos
		Get
			' The order matters as in WedID. Without this test, an unset ID_Etos would come back
			' as 0 from CLng(Nothing).
			If ID_Etos_IsNull Then
				Return Nothing
			Else
				' CLng also accepts VB hexadecimal text, so a stored "&H10" reads back as 16. Text
				' with stray letters, such as "12a", throws InvalidCastException on this line, not
				' when it is assigned.
				Return CLng(_ID_Etos)
			End If
		End Get
		Set(ByVal Value As Object)
			' No check runs here. A value CLng cannot convert is stored as given and only fails
			' the next time ID_Etos is read.
			_ID_Etos = Value
		End Set
	End Property

	Public ReadOnly Property ID_Tomos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.ID_Tomos_IsNull
		Get
			' Same reference test as the other *_IsNull properties. For this String-returning
			' column a stored 0 still counts as a value and reads back as "0".
			Return _ID_Tomos Is Nothing
		End Get
	End Property
	Private _ID_Tomos As Object = Nothing
	''' <summary>
	''' Returned as String, unlike the other ID_ properties, which return Long. A numeric 5
	''' stored here reads back as "5", so comparing it with a number needs an explicit
	''' conversion.
	''' </summary>
	Public Property ID_Tomos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.ID_Tomos
		Get
			' CStr(Nothing) also gives Nothing, so for this String column the test does not change
			' the result. It does keep the getter and ID_Tomos_IsNull reading the same field by
			' the same rule.
			If ID_Tomos_IsNull Then
				Return Nothing
			Else
				' CStr turns a stored number into text, so 12L reads "12" and True reads "True". A
				' String stored here comes back as the same text.
				Return CStr(_ID_Tomos)
			End If
		End Get
		Set(ByVal Value As Object)
			' The field keeps whatever type was assigned. A number stored here stays a number in
			' the field and when the object is serialised; only reads turn it into text.
			_ID_Tomos = Value
		End Set
	End Property

	Public ReadOnly Property ID_ArTomos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.ID_ArTomos_IsNull
		Get
			Return _ID_ArTomos Is Nothing
		End Get
	End Property
	Private _ID_ArTomos As Object = Nothing
	''' <summary>
	''' Read back as Long, by the same rules as WedID.
	''' </summary>
	Public Property ID_ArTomos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.ID_ArTomos
		Get
			' Skipping this test would turn an unset ID_ArTomos into 0, the value CLng gives for
			' Nothing.
			If ID_ArTomos_IsNull Then
				Return Nothing
			Else
				' Overflow is checked here, not on assignment. A stored Double of 1E19 is beyond
				' 9223372036854775807 and throws OverflowException when read.
				Return CLng(_ID_ArTomos)
			End If
		End Get
		Set(ByVal Value As Object)
			' Stored without conversion. A String "12" assigned here stays a String in the field
			' and becomes 12L on each read.
			_ID_ArTomos = Value
		End Set
	End Property

	Public ReadOnly Property ID_OTADD_ID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.ID_OTADD_ID_IsNull
		Get
			Return _ID_OTADD_ID Is Nothing
		End Get
	End Property
	Private _ID_OTADD_ID As Object = Nothing
	''' <summary>
	''' Key that SelectStatement joins to Tables_Var.ListDD as T22. Its description fills
	''' OTA_DDDescr.
	''' </summary>
	Public Property ID_OTADD_ID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.ID_OTADD_ID
		Get
			If ID_OTADD_ID_IsNull Then
				Return Nothing
			Else
				' A stored key with no row in the T22 lookup still reads back here as a Long. Only
				' the description side of the query shows the miss.
				Return CLng(_ID_OTADD_ID)
			End If
		End Get
		Set(ByVal Value As Object)
			' Changing this key does not clear or refresh OTA_DDDescr. The description keeps
			' whatever was last assigned until the values are set again from a new query row.
			_ID_OTADD_ID = Value
		End Set
	End Property

	''' <summary>
	''' Filled from the unaliased T22.DDDescr column of SelectStatement. It is NULL when
	''' ID_OTADD_ID has no row in the T22 table.
	''' </summary>
	Public ReadOnly Property OTA_DDDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.OTA_DDDescr_IsNull
		Get
			Return _OTA_DDDescr Is Nothing
		End Get
	End Property
	Private _OTA_DDDescr As Object = Nothing
	''' <summary>
	''' Not assigned in the constructor. It starts as Nothing only because of its field
	''' initialiser.
	''' </summary>
	Public Property OTA_DDDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.OTA_DDDescr
		Get
			If OTA_DDDescr_IsNull Then
				Return Nothing
			Else
				' CStr of a String leaves the text as it is, so the description reads back with
				' the spelling and case it had in the lookup row.
				Return CStr(_OTA_DDDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			' The setter accepts any text, so a description that does not belong to the current
			' ID_OTADD_ID can be assigned. Nothing here checks the pair.
			_OTA_DDDescr = Value
		End Set
	End Property


	Public ReadOnly Property LixiarxeioAddress_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.LixiarxeioAddress_IsNull
		Get
			Return _LixiarxeioAddress Is Nothing
		End Get
	End Property
	Private _LixiarxeioAddress As Object = Nothing
	Public Property LixiarxeioAddress() As Object Implements SelroTo.Interfaces.IGardetro_Wed.LixiarxeioAddress
		Get
			If LixiarxeioAddress_IsNull Then
				Return Nothing
			Else
				' Returned as text through CStr. No trimming or formatting is applied anywhere in
				' this class, so spaces around the stored address come back unchanged.
				Return CStr(_LixiarxeioAddress)
			End If
		End Get
		Set(ByVal Value As Object)
			_LixiarxeioAddress = Value
		End Set
	End Property

	Public ReadOnly Property LixiarxosID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.LixiarxosID_IsNull
		Get
			Return _LixiarxosID Is Nothing
		End Get
	End Property
	Private _LixiarxosID As Object = Nothing
	''' <summary>
	''' Key that SelectStatement joins to Gardetro_Lixiarxos as T2. LixiarxosDescr holds the matching
	''' T2.LixiarxosName.
	''' </summary>
	Public Property LixiarxosID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.LixiarxosID
		Get
			' Testing first keeps an unset key from becoming 0 through CLng(Nothing), which would
			' otherwise read as a real key 0.
			If LixiarxosID_IsNull Then
				Return Nothing
			Else
				' The result is the key that SelectStatement matches against T2.LixiarxosID. A
				' value read here as 0 was stored as 0, because the Nothing case returned above.
				Return CLng(_LixiarxosID)
			End If
		End Get
		Set(ByVal Value As Object)
			' Assigning a new key leaves LixiarxosDescr unchanged. The two only agree when both
			' are filled from the same result row.
			_LixiarxosID = Value
		End Set
	End Property

	Public ReadOnly Property DilW_Date_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DilW_Date_IsNull
		Get
			Return _DilW_Date Is Nothing
		End Get
	End Property
	Private _DilW_Date As Object = Nothing
	''' <summary>
	''' CDate parses a string with the current culture, so "03/04/2020" gives a different month
	''' depending on the machine settings. A Date value passes through unchanged.
	''' </summary>
	Public Property DilW_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DilW_Date
		Get
			' CDate(Nothing) gives the default Date, midnight on 1 January of year 1. This test is
			' what keeps an unset date from reading back as that value.
			If DilW_Date_IsNull Then
				Return Nothing
			Else
				' A string is parsed again at every read, not once on assignment. If the thread
				' culture changes between two reads, the same stored text can give a different
				' Date.
				Return CDate(_DilW_Date)
			End If
		End Get
		Set(ByVal Value As Object)
			_DilW_Date = Value
		End Set
	End Property

	Public ReadOnly Property DilW_Time_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DilW_Time_IsNull
		Get
			Return _DilW_Time Is Nothing
		End Get
	End Property
	Private _DilW_Time As Object = Nothing
	''' <summary>
	''' Read with CDate, like the date fields, so the result is a full Date. Only its
	''' time-of-day part is meaningful for comparisons.
	''' </summary>
	Public Property DilW_Time() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DilW_Time
		Get
			' Without the test, an unset time would read as the default Date, whose time of day is
			' midnight, and could pass for a real 00:00.
			If DilW_Time_IsNull Then
				Return Nothing
			Else
				' CDate gives a time-only string such as "14:30" the default date part, so its
				' Date falls on 1 January of year 1. A full Date stored here keeps its own date
				' part.
				Return CDate(_DilW_Time)
			End If
		End Get
		Set(ByVal Value As Object)
			_DilW_Time = Value
		End Set
	End Property

	Public ReadOnly Property W_Location_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_Location_IsNull
		Get
			Return _W_Location Is Nothing
		End Get
	End Property
	Private _W_Location As Object = Nothing
	Public Property W_Location() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_Location
		Get
			If W_Location_IsNull Then
				Return Nothing
			Else
				' A code or number assigned here reads back as its text, so a stored 3 reads "3".
				' Comparisons should use text or convert first.
				Return CStr(_W_Location)
			End If
		End Get
		Set(ByVal Value As Object)
			' Any value is stored as given, and the getter's CStr decides how it looks. A stored
			' Date, for example, reads back as text formatted with the current culture.
			_W_Location = Value
		End Set
	End Property

	Public ReadOnly Property W_Type_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_Type_IsNull
		Get
			Return _W_Type Is Nothing
		End Get
	End Property
	Private _W_Type As Object = Nothing
	Public Property W_Type() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_Type
		Get
			If W_Type_IsNull Then
				Return Nothing
			Else
				' Returned as String, not as a number, unlike the ID columns around it. A stored 1
				' reads "1".
				Return CStr(_W_Type)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_Type = Value
		End Set
	End Property

	Public ReadOnly Property W_ThriskID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_ThriskID_IsNull
		Get
			Return _W_ThriskID Is Nothing
		End Get
	End Property
	Private _W_ThriskID As Object = Nothing
	''' <summary>
	''' Key that SelectStatement joins to Tables_Var.ListThrisk as T3. W_ThriskDescr holds the
	''' description.
	''' </summary>
	Public Property W_ThriskID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_ThriskID
		Get
			If W_ThriskID_IsNull Then
				Return Nothing
			Else
				' The key comes back as Long whatever numeric type was stored. A Short 4, an
				' Integer 4 and the text "4" all read 4L.
				Return CLng(_W_ThriskID)
			End If
		End Get
		Set(ByVal Value As Object)
			' The setter does not look up W_ThriskDescr. The description changes only when it is
			' assigned itself.
			_W_ThriskID = Value
		End Set
	End Property

	Public ReadOnly Property W_PlaceType_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_PlaceType_IsNull
		Get
			Return _W_PlaceType Is Nothing
		End Get
	End Property
	Private _W_PlaceType As Object = Nothing
	Public Property W_PlaceType() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_PlaceType
		Get
			If W_PlaceType_IsNull Then
				Return Nothing
			Else
				' Returned as String, so a place-type code assigned as a number reads back as its
				' digits in text.
				Return CStr(_W_PlaceType)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_PlaceType = Value
		End Set
	End Property

	Public ReadOnly Property W_Place_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_Place_IsNull
		Get
			Return _W_Place Is Nothing
		End Get
	End Property
	Private _W_Place As Object = Nothing
	Public Property W_Place() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_Place
		Get
			' As for the other text columns, this test and CStr(Nothing) both give Nothing, so
			' removing the test would not change the result.
			If W_Place_IsNull Then
				Return Nothing
			Else
				Return CStr(_W_Place)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_Place = Value
		End Set
	End Property

	Public ReadOnly Property W_Date_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_Date_IsNull
		Get
			Return _W_Date Is Nothing
		End Get
	End Property
	Private _W_Date As Object = Nothing
	Public Property W_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_Date
		Get
			' CDate(Nothing) would give midnight on 1 January of year 1. This check keeps an unset
			' W_Date from reading back as that.
			If W_Date_IsNull Then
				Return Nothing
			Else
				' CDate keeps any time part of a stored Date. A value holding 10:00 will not equal
				' a date-only value for the same day; W_Time is held in its own field.
				Return CDate(_W_Date)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_Date = Value
		End Set
	End Property

	Public ReadOnly Property W_Time_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_Time_IsNull
		Get
			Return _W_Time Is Nothing
		End Get
	End Property
	Private _W_Time As Object = Nothing
	''' <summary>
	''' Same conversion as DilW_Time. Use the time-of-day part of the returned Date.
	''' </summary>
	Public Property W_Time() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_Time
		Get
			' As with DilW_Time, skipping this test would make an unset value read as midnight of
			' the default Date.
			If W_Time_IsNull Then
				Return Nothing
			Else
				Return CDate(_W_Time)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_Time = Value
		End Set
	End Property

	Public ReadOnly Property WT_Title_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WT_Title_IsNull
		Get
			Return _WT_Title Is Nothing
		End Get
	End Property
	Private _WT_Title As Object = Nothing
	Public Property WT_Title() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WT_Title
		Get
			If WT_Title_IsNull Then
				Return Nothing
			Else
				' CStr returns stored text unchanged, and this class applies no trimming or case
				' change. "ab" and "ab " therefore stay different values.
				Return CStr(_WT_Title)
			End If
		End Get
		Set(ByVal Value As Object)
			_WT_Title = Value
		End Set
	End Property

	Public ReadOnly Property WT_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WT_FName_IsNull
		Get
			Return _WT_FName Is Nothing
		End Get
	End Property
	Private _WT_FName As Object = Nothing
	Public Property WT_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WT_FName
		Get
			If WT_FName_IsNull Then
				Return Nothing
			Else
				Return CStr(_WT_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_WT_FName = Value
		End Set
	End Property

	Public ReadOnly Property WT_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WT_LName_IsNull
		Get
			Return _WT_LName Is Nothing
		End Get
	End Property
	Private _WT_LName As Object = Nothing
	Public Property WT_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WT_LName
		Get
			If WT_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_WT_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_WT_LName = Value
		End Set
	End Property

	Public ReadOnly Property WML_No_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WML_No_IsNull
		Get
			Return _WML_No Is Nothing
		End Get
	End Property
	Private _WML_No As Object = Nothing
	Public Property WML_No() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WML_No
		Get
			If WML_No_IsNull Then
				Return Nothing
			Else
				' Held as text, so leading zeros survive only if they were assigned as text. "007"
				' reads back as "007", while the number 7 reads "7".
				Return CStr(_WML_No)
			End If
		End Get
		Set(ByVal Value As Object)
			' Assigning the number 7 keeps an Integer in the field. The text form appears only on
			' read.
			_WML_No = Value
		End Set
	End Property

	Public ReadOnly Property WML_Ekdotis_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WML_Ekdotis_IsNull
		Get
			Return _WML_Ekdotis Is Nothing
		End Get
	End Property
	Private _WML_Ekdotis As Object = Nothing
	Public Property WML_Ekdotis() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WML_Ekdotis
		Get
			If WML_Ekdotis_IsNull Then
				Return Nothing
			Else
				Return CStr(_WML_Ekdotis)
			End If
		End Get
		Set(ByVal Value As Object)
			_WML_Ekdotis = Value
		End Set
	End Property

	Public ReadOnly Property WFL_No_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WFL_No_IsNull
		Get
			Return _WFL_No Is Nothing
		End Get
	End Property
	Private _WFL_No As Object = Nothing
	Public Property WFL_No() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WFL_No
		Get
			If WFL_No_IsNull Then
				Return Nothing
			Else
				' Same text rule as WML_No: "007" keeps its zeros, and the number 7 reads "7".
				Return CStr(_WFL_No)
			End If
		End Get
		Set(ByVal Value As Object)
			_WFL_No = Value
		End Set
	End Property

	Public ReadOnly Property WFL_Ekdotis_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.WFL_Ekdotis_IsNull
		Get
			Return _WFL_Ekdotis Is Nothing
		End Get
	End Property
	Private _WFL_Ekdotis As Object = Nothing
	Public Property WFL_Ekdotis() As Object Implements SelroTo.Interfaces.IGardetro_Wed.WFL_Ekdotis
		Get
			If WFL_Ekdotis_IsNull Then
				Return Nothing
			Else
				Return CStr(_WFL_Ekdotis)
			End If
		End Get
		Set(ByVal Value As Object)
			_WFL_Ekdotis = Value
		End Set
	End Property

	Public ReadOnly Property W_ChildLName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_ChildLName_IsNull
		Get
			Return _W_ChildLName Is Nothing
		End Get
	End Property
	Private _W_ChildLName As Object = Nothing
	Public Property W_ChildLName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_ChildLName
		Get
			If W_ChildLName_IsNull Then
				Return Nothing
			Else
				Return CStr(_W_ChildLName)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_ChildLName = Value
		End Set
	End Property

	Public ReadOnly Property M_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_FName_IsNull
		Get
			Return _M_FName Is Nothing
		End Get
	End Property
	Private _M_FName As Object = Nothing
	Public Property M_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_FName
		Get
			If M_FName_IsNull Then
				Return Nothing
			Else
				' No trimming, case folding or length check happens on this path, so the name
				' reads back exactly as it was assigned.
				Return CStr(_M_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_FName = Value
		End Set
	End Property

	Public ReadOnly Property M_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_LName_IsNull
		Get
			Return _M_LName Is Nothing
		End Get
	End Property
	Private _M_LName As Object = Nothing
	Public Property M_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_LName
		Get
			If M_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_LName = Value
		End Set
	End Property

	Public ReadOnly Property MF_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.MF_FName_IsNull
		Get
			Return _MF_FName Is Nothing
		End Get
	End Property
	Private _MF_FName As Object = Nothing
	Public Property MF_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.MF_FName
		Get
			If MF_FName_IsNull Then
				Return Nothing
			Else
				Return CStr(_MF_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_MF_FName = Value
		End Set
	End Property

	Public ReadOnly Property MF_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.MF_LName_IsNull
		Get
			Return _MF_LName Is Nothing
		End Get
	End Property
	Private _MF_LName As Object = Nothing
	Public Property MF_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.MF_LName
		Get
			If MF_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_MF_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_MF_LName = Value
		End Set
	End Property

	Public ReadOnly Property MM_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.MM_FName_IsNull
		Get
			Return _MM_FName Is Nothing
		End Get
	End Property
	Private _MM_FName As Object = Nothing
	Public Property MM_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.MM_FName
		Get
			If MM_FName_IsNull Then
				Return Nothing
			Else
				Return CStr(_MM_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_MM_FName = Value
		End Set
	End Property

	Public ReadOnly Property MM_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.MM_LName_IsNull
		Get
			Return _MM_LName Is Nothing
		End Get
	End Property
	Private _MM_LName As Object = Nothing
	Public Property MM_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.MM_LName
		Get
			If MM_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_MM_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_MM_LName = Value
		End Set
	End Property

	Public ReadOnly Property MM_Genos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.MM_Genos_IsNull
		Get
			Return _MM_Genos Is Nothing
		End Get
	End Property
	Private _MM_Genos As Object = Nothing
	Public Property MM_Genos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.MM_Genos
		Get
			If MM_Genos_IsNull Then
				Return Nothing
			Else
				' Returned as text like the name fields before it. A value stored as a number
				' reads back as its digits.
				Return CStr(_MM_Genos)
			End If
		End Get
		Set(ByVal Value As Object)
			_MM_Genos = Value
		End Set
	End Property

	Public ReadOnly Property M_EpagID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_EpagID_IsNull
		Get
			Return _M_EpagID Is Nothing
		End Get
	End Property
	Private _M_EpagID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListJobs as T4. M_EpagDescr holds the description.
	''' </summary>
	Public Property M_EpagID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_EpagID
		Get
			If M_EpagID_IsNull Then
				Return Nothing
			Else
				' The job key is returned as Long. The readable job text is M_EpagDescr, which is
				' not derived from this value anywhere in the class.
				Return CLng(_M_EpagID)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_EpagID = Value
		End Set
	End Property

	Public ReadOnly Property M_ThriskID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_ThriskID_IsNull
		Get
			Return _M_ThriskID Is Nothing
		End Get
	End Property
	Private _M_ThriskID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListThrisk as T5. M_ThriskDescr holds the description.
	''' </summary>
	Public Property M_ThriskID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_ThriskID
		Get
			If M_ThriskID_IsNull Then
				Return Nothing
			Else
				' No range check is made. A stored -1 reads back as -1 and a stored 0 as 0; only
				' Nothing reads back as Nothing.
				Return CLng(_M_ThriskID)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_ThriskID = Value
		End Set
	End Property

	Public ReadOnly Property M_YpikID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_YpikID_IsNull
		Get
			Return _M_YpikID Is Nothing
		End Get
	End Property
	Private _M_YpikID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListYpikoot as T6. M_YpikDescr holds the description.
	''' </summary>
	Public Property M_YpikID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_YpikID
		Get
			If M_YpikID_IsNull Then
				Return Nothing
			Else
				' CLng rounds rather than cutting off, so a stored 7.4 reads 7 and 7.6 reads 8.
				Return CLng(_M_YpikID)
			End If
		End Get
		Set(ByVal Value As Object)
			' The setter accepts any value. M_YpikDescr is a separate field and is neither looked
			' up nor cleared when this key changes.
			_M_YpikID = Value
		End Set
	End Property

	Public ReadOnly Property M_AddrRoad_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrRoad_IsNull
		Get
			Return _M_AddrRoad Is Nothing
		End Get
	End Property
	Private _M_AddrRoad As Object = Nothing
	Public Property M_AddrRoad() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrRoad
		Get
			If M_AddrRoad_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_AddrRoad)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_AddrRoad = Value
		End Set
	End Property

	Public ReadOnly Property M_AddrNo_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrNo_IsNull
		Get
			Return _M_AddrNo Is Nothing
		End Get
	End Property
	Private _M_AddrNo As Object = Nothing
	Public Property M_AddrNo() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrNo
		Get
			If M_AddrNo_IsNull Then
				Return Nothing
			Else
				' The street number is kept as text, so "12A" reads back whole. A stored number 12
				' reads "12".
				Return CStr(_M_AddrNo)
			End If
		End Get
		Set(ByVal Value As Object)
			' Keeping the number as text lets values like "12A" or "12-14" be stored. Any numeric
			' test on it needs its own parsing.
			_M_AddrNo = Value
		End Set
	End Property

	Public ReadOnly Property M_AddrCity_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrCity_IsNull
		Get
			Return _M_AddrCity Is Nothing
		End Get
	End Property
	Private _M_AddrCity As Object = Nothing
	Public Property M_AddrCity() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrCity
		Get
			If M_AddrCity_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_AddrCity)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_AddrCity = Value
		End Set
	End Property

	Public ReadOnly Property M_AddrNomos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrNomos_IsNull
		Get
			Return _M_AddrNomos Is Nothing
		End Get
	End Property
	Private _M_AddrNomos As Object = Nothing
	Public Property M_AddrNomos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrNomos
		Get
			If M_AddrNomos_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_AddrNomos)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_AddrNomos = Value
		End Set
	End Property

	Public ReadOnly Property M_AddrCountry_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrCountry_IsNull
		Get
			Return _M_AddrCountry Is Nothing
		End Get
	End Property
	Private _M_AddrCountry As Object = Nothing
	Public Property M_AddrCountry() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_AddrCountry
		Get
			If M_AddrCountry_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_AddrCountry)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_AddrCountry = Value
		End Set
	End Property

	Public ReadOnly Property M_BirthDate_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_BirthDate_IsNull
		Get
			Return _M_BirthDate Is Nothing
		End Get
	End Property
	Private _M_BirthDate As Object = Nothing
	Public Property M_BirthDate() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_BirthDate
		Get
			' Checking first keeps an unset M_BirthDate from reading as the default Date that
			' CDate(Nothing) would give.
			If M_BirthDate_IsNull Then
				Return Nothing
			Else
				' A stored Date keeps any time part it carries. M_Age and M_BirthYear are held in
				' their own fields and are not computed from this date anywhere in the class.
				Return CDate(_M_BirthDate)
			End If
		End Get
		Set(ByVal Value As Object)
			' No check ties this date to M_Age or M_BirthYear. Each of them can be assigned a
			' value that disagrees with the others.
			_M_BirthDate = Value
		End Set
	End Property

	Public ReadOnly Property M_Age_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Age_IsNull
		Get
			Return _M_Age Is Nothing
		End Get
	End Property
	Private _M_Age As Object = Nothing
	''' <summary>
	''' Returned as String, not as a number. 30 reads back as "30", so arithmetic on it needs a
	''' conversion first.
	''' </summary>
	Public Property M_Age() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Age
		Get
			If M_Age_IsNull Then
				Return Nothing
			Else
				' No range check is applied, so stored values such as -3 or 300 read back as "-3"
				' and "300".
				Return CStr(_M_Age)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Age = Value
		End Set
	End Property

	Public ReadOnly Property M_Dim_OtaID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OtaID_IsNull
		Get
			Return _M_Dim_OtaID Is Nothing
		End Get
	End Property
	Private _M_Dim_OtaID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListOta as T7. M_Dim_OtaDescr holds the description.
	''' </summary>
	Public Property M_Dim_OtaID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OtaID
		Get
			If M_Dim_OtaID_IsNull Then
				Return Nothing
			Else
				Return CLng(_M_Dim_OtaID)
			End If
		End Get
		Set(ByVal Value As Object)
			' Changing this key leaves M_Dim_OtaDescr and M_Dim_OtaKALID as they were, since each
			' is a separate field.
			_M_Dim_OtaID = Value
		End Set
	End Property

	Public ReadOnly Property M_Dim_DDID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_DDID_IsNull
		Get
			Return _M_Dim_DDID Is Nothing
		End Get
	End Property
	Private _M_Dim_DDID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListDD as T8. M_Dim_DDDescr holds the description.
	''' </summary>
	Public Property M_Dim_DDID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_DDID
		Get
			If M_Dim_DDID_IsNull Then
				Return Nothing
			Else
				' A key with no ListDD row still reads back here as a number. Only the joined
				' description, M_Dim_DDDescr, is NULL in the query result.
				Return CLng(_M_Dim_DDID)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Dim_DDID = Value
		End Set
	End Property

	Public ReadOnly Property M_Dim_AA_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_AA_IsNull
		Get
			Return _M_Dim_AA Is Nothing
		End Get
	End Property
	Private _M_Dim_AA As Object = Nothing
	''' <summary>
	''' Returned as String, although other counters such as M_Child_AA return Long.
	''' </summary>
	Public Property M_Dim_AA() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_AA
		Get
			If M_Dim_AA_IsNull Then
				Return Nothing
			Else
				' Because the values are text, they sort as strings, so "10" comes before "9".
				' Convert to a number before ordering or comparing sizes.
				Return CStr(_M_Dim_AA)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Dim_AA = Value
		End Set
	End Property

	Public ReadOnly Property M_Dim_OTA_Pre_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OTA_Pre_IsNull
		Get
			Return _M_Dim_OTA_Pre Is Nothing
		End Get
	End Property
	Private _M_Dim_OTA_Pre As Object = Nothing
	Public Property M_Dim_OTA_Pre() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OTA_Pre
		Get
			If M_Dim_OTA_Pre_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_Dim_OTA_Pre)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Dim_OTA_Pre = Value
		End Set
	End Property

	Public ReadOnly Property M_ADT_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_ADT_IsNull
		Get
			Return _M_ADT Is Nothing
		End Get
	End Property
	Private _M_ADT As Object = Nothing
	Public Property M_ADT() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_ADT
		Get
			If M_ADT_IsNull Then
				Return Nothing
			Else
				' The identity-card text is returned as stored. CStr does not change letter case
				' or remove spaces.
				Return CStr(_M_ADT)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_ADT = Value
		End Set
	End Property

	Public ReadOnly Property M_ADT_Ekdosi_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_ADT_Ekdosi_IsNull
		Get
			Return _M_ADT_Ekdosi Is Nothing
		End Get
	End Property
	Private _M_ADT_Ekdosi As Object = Nothing
	Public Property M_ADT_Ekdosi() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_ADT_Ekdosi
		Get
			If M_ADT_Ekdosi_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_ADT_Ekdosi)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_ADT_Ekdosi = Value
		End Set
	End Property

	Public ReadOnly Property M_ADT_Date_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_ADT_Date_IsNull
		Get
			Return _M_ADT_Date Is Nothing
		End Get
	End Property
	Private _M_ADT_Date As Object = Nothing
	Public Property M_ADT_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_ADT_Date
		Get
			If M_ADT_Date_IsNull Then
				Return Nothing
			Else
				' Same CDate rules as DilW_Date: text is parsed with the current culture, and an
				' unset value reads as Nothing, not as the default Date.
				Return CDate(_M_ADT_Date)
			End If
		End Get
		Set(ByVal Value As Object)
			' A string assigned here is kept as text and parsed only on read, so its meaning
			' depends on the culture at read time.
			_M_ADT_Date = Value
		End Set
	End Property

	Public ReadOnly Property M_Child_AA_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Child_AA_IsNull
		Get
			Return _M_Child_AA Is Nothing
		End Get
	End Property
	Private _M_Child_AA As Object = Nothing
	''' <summary>
	''' Returned as Long. A fractional value is rounded half to even, so 2.5 reads back as 2.
	''' </summary>
	Public Property M_Child_AA() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Child_AA
		Get
			If M_Child_AA_IsNull Then
				Return Nothing
			Else
				' Text without a fraction converts too, so a stored "3" reads 3L. Text with
				' letters throws InvalidCastException here.
				Return CLng(_M_Child_AA)
			End If
		End Get
		Set(ByVal Value As Object)
			' Assigning 2.5 stores 2.5 itself. The rounding to 2 is done on each read, so the
			' field, and anything serialised from it, keeps the fraction.
			_M_Child_AA = Value
		End Set
	End Property

	Public ReadOnly Property M_W_Bathmos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_W_Bathmos_IsNull
		Get
			Return _M_W_Bathmos Is Nothing
		End Get
	End Property
	Private _M_W_Bathmos As Object = Nothing
	Public Property M_W_Bathmos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_W_Bathmos
		Get
			If M_W_Bathmos_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_W_Bathmos)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_W_Bathmos = Value
		End Set
	End Property

	Public ReadOnly Property M_Mar_OtaID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OtaID_IsNull
		Get
			Return _M_Mar_OtaID Is Nothing
		End Get
	End Property
	Private _M_Mar_OtaID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListOta as T9. M_Mar_OtaDescr holds the description.
	''' </summary>
	Public Property M_Mar_OtaID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OtaID
		Get
			If M_Mar_OtaID_IsNull Then
				Return Nothing
			Else
				Return CLng(_M_Mar_OtaID)
			End If
		End Get
		Set(ByVal Value As Object)
			' Changing this key does not refresh M_Mar_OtaDescr or M_Mar_OtaKALID.
			_M_Mar_OtaID = Value
		End Set
	End Property

	Public ReadOnly Property M_Mar_DDID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_DDID_IsNull
		Get
			Return _M_Mar_DDID Is Nothing
		End Get
	End Property
	Private _M_Mar_DDID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListDD as T10. M_Mar_DDDescr holds the description.
	''' </summary>
	Public Property M_Mar_DDID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_DDID
		Get
			If M_Mar_DDID_IsNull Then
				Return Nothing
			Else
				Return CLng(_M_Mar_DDID)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Mar_DDID = Value
		End Set
	End Property

	Public ReadOnly Property M_Mar_AA_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_AA_IsNull
		Get
			Return _M_Mar_AA Is Nothing
		End Get
	End Property
	Private _M_Mar_AA As Object = Nothing
	Public Property M_Mar_AA() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_AA
		Get
			If M_Mar_AA_IsNull Then
				Return Nothing
			Else
				' Unlike M_Child_AA, this counter is returned as text, so a stored 5 reads "5"
				' rather than 5L.
				Return CStr(_M_Mar_AA)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Mar_AA = Value
		End Set
	End Property

	Public ReadOnly Property F_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_FName_IsNull
		Get
			Return _F_FName Is Nothing
		End Get
	End Property
	Private _F_FName As Object = Nothing
	Public Property F_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_FName
		Get
			If F_FName_IsNull Then
				Return Nothing
			Else
				' The F_ name fields follow the same text rules as the M_ ones: no trimming, no
				' case change, and Nothing only when unset.
				Return CStr(_F_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_FName = Value
		End Set
	End Property

	Public ReadOnly Property F_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_LName_IsNull
		Get
			Return _F_LName Is Nothing
		End Get
	End Property
	Private _F_LName As Object = Nothing
	Public Property F_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_LName
		Get
			If F_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_LName = Value
		End Set
	End Property

	Public ReadOnly Property F_Genos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Genos_IsNull
		Get
			Return _F_Genos Is Nothing
		End Get
	End Property
	Private _F_Genos As Object = Nothing
	Public Property F_Genos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Genos
		Get
			If F_Genos_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_Genos)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Genos = Value
		End Set
	End Property

	Public ReadOnly Property FF_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.FF_FName_IsNull
		Get
			Return _FF_FName Is Nothing
		End Get
	End Property
	Private _FF_FName As Object = Nothing
	Public Property FF_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.FF_FName
		Get
			If FF_FName_IsNull Then
				Return Nothing
			Else
				Return CStr(_FF_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_FF_FName = Value
		End Set
	End Property

	Public ReadOnly Property FF_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.FF_LName_IsNull
		Get
			Return _FF_LName Is Nothing
		End Get
	End Property
	Private _FF_LName As Object = Nothing
	Public Property FF_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.FF_LName
		Get
			If FF_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_FF_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_FF_LName = Value
		End Set
	End Property

	Public ReadOnly Property FM_FName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.FM_FName_IsNull
		Get
			Return _FM_FName Is Nothing
		End Get
	End Property
	Private _FM_FName As Object = Nothing
	Public Property FM_FName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.FM_FName
		Get
			If FM_FName_IsNull Then
				Return Nothing
			Else
				Return CStr(_FM_FName)
			End If
		End Get
		Set(ByVal Value As Object)
			_FM_FName = Value
		End Set
	End Property

	Public ReadOnly Property FM_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.FM_LName_IsNull
		Get
			Return _FM_LName Is Nothing
		End Get
	End Property
	Private _FM_LName As Object = Nothing
	Public Property FM_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.FM_LName
		Get
			If FM_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_FM_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_FM_LName = Value
		End Set
	End Property

	Public ReadOnly Property FM_Genos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.FM_Genos_IsNull
		Get
			Return _FM_Genos Is Nothing
		End Get
	End Property
	Private _FM_Genos As Object = Nothing
	Public Property FM_Genos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.FM_Genos
		Get
			If FM_Genos_IsNull Then
				Return Nothing
			Else
				Return CStr(_FM_Genos)
			End If
		End Get
		Set(ByVal Value As Object)
			_FM_Genos = Value
		End Set
	End Property

	Public ReadOnly Property F_EpagID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_EpagID_IsNull
		Get
			Return _F_EpagID Is Nothing
		End Get
	End Property
	Private _F_EpagID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListJobs as T11. F_EpagDescr holds the description.
	''' </summary>
	Public Property F_EpagID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_EpagID
		Get
			If F_EpagID_IsNull Then
				Return Nothing
			Else
				' A stored key of any numeric type reads back as Long. F_EpagDescr is not
				' refreshed when this value changes.
				Return CLng(_F_EpagID)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_EpagID = Value
		End Set
	End Property

	Public ReadOnly Property F_ThriskID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_ThriskID_IsNull
		Get
			Return _F_ThriskID Is Nothing
		End Get
	End Property
	Private _F_ThriskID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListThrisk as T12. F_ThriskDescr holds the description.
	''' </summary>
	Public Property F_ThriskID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_ThriskID
		Get
			If F_ThriskID_IsNull Then
				Return Nothing
			Else
				Return CLng(_F_ThriskID)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_ThriskID = Value
		End Set
	End Property

	Public ReadOnly Property F_YpikID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_YpikID_IsNull
		Get
			Return _F_YpikID Is Nothing
		End Get
	End Property
	Private _F_YpikID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListYpikoot as T13. F_YpikDescr holds the description.
	''' </summary>
	Public Property F_YpikID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_YpikID
		Get
			If F_YpikID_IsNull Then
				Return Nothing
			Else
				Return CLng(_F_YpikID)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_YpikID = Value
		End Set
	End Property

	Public ReadOnly Property F_AddrRoad_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrRoad_IsNull
		Get
			Return _F_AddrRoad Is Nothing
		End Get
	End Property
	Private _F_AddrRoad As Object = Nothing
	Public Property F_AddrRoad() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrRoad
		Get
			If F_AddrRoad_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_AddrRoad)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_AddrRoad = Value
		End Set
	End Property

	Public ReadOnly Property F_AddrNo_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrNo_IsNull
		Get
			Return _F_AddrNo Is Nothing
		End Get
	End Property
	Private _F_AddrNo As Object = Nothing
	Public Property F_AddrNo() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrNo
		Get
			If F_AddrNo_IsNull Then
				Return Nothing
			Else
				' Same as M_AddrNo: "12A" stays text, and a number 12 reads "12".
				Return CStr(_F_AddrNo)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_AddrNo = Value
		End Set
	End Property

	Public ReadOnly Property F_AddrCity_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrCity_IsNull
		Get
			Return _F_AddrCity Is Nothing
		End Get
	End Property
	Private _F_AddrCity As Object = Nothing
	Public Property F_AddrCity() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrCity
		Get
			If F_AddrCity_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_AddrCity)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_AddrCity = Value
		End Set
	End Property

	Public ReadOnly Property F_AddrNomos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrNomos_IsNull
		Get
			Return _F_AddrNomos Is Nothing
		End Get
	End Property
	Private _F_AddrNomos As Object = Nothing
	Public Property F_AddrNomos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrNomos
		Get
			If F_AddrNomos_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_AddrNomos)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_AddrNomos = Value
		End Set
	End Property

	Public ReadOnly Property F_AddrCountry_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrCountry_IsNull
		Get
			Return _F_AddrCountry Is Nothing
		End Get
	End Property
	Private _F_AddrCountry As Object = Nothing
	Public Property F_AddrCountry() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_AddrCountry
		Get
			If F_AddrCountry_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_AddrCountry)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_AddrCountry = Value
		End Set
	End Property

	Public ReadOnly Property F_BirthDate_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_BirthDate_IsNull
		Get
			Return _F_BirthDate Is Nothing
		End Get
	End Property
	Private _F_BirthDate As Object = Nothing
	Public Property F_BirthDate() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_BirthDate
		Get
			If F_BirthDate_IsNull Then
				Return Nothing
			Else
				' Checking F_BirthDate_IsNull first keeps an unset date from reading back as
				' midnight on 1 January of year 1.
				Return CDate(_F_BirthDate)
			End If
		End Get
		Set(ByVal Value As Object)
			' The value is stored as given. F_Age and F_BirthYear are separate fields and are not
			' derived from it here.
			_F_BirthDate = Value
		End Set
	End Property

	Public ReadOnly Property F_Age_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Age_IsNull
		Get
			Return _F_Age Is Nothing
		End Get
	End Property
	Private _F_Age As Object = Nothing
	''' <summary>
	''' Returned as String, the same as M_Age.
	''' </summary>
	Public Property F_Age() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Age
		Get
			If F_Age_IsNull Then
				Return Nothing
			Else
				' The text "30" and the number 30 both read back as "30", so the stored type is
				' lost on read.
				Return CStr(_F_Age)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Age = Value
		End Set
	End Property

	Public ReadOnly Property F_Dim_OtaID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OtaID_IsNull
		Get
			Return _F_Dim_OtaID Is Nothing
		End Get
	End Property
	Private _F_Dim_OtaID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListOta as T14. F_Dim_OtaDescr holds the description.
	''' </summary>
	Public Property F_Dim_OtaID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OtaID
		Get
			If F_Dim_OtaID_IsNull Then
				Return Nothing
			Else
				' Returned as Long. F_Dim_OtaKALID is held in a separate field and is not set from
				' this one.
				Return CLng(_F_Dim_OtaID)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Dim_OtaID = Value
		End Set
	End Property

	Public ReadOnly Property F_Dim_DDID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_DDID_IsNull
		Get
			Return _F_Dim_DDID Is Nothing
		End Get
	End Property
	Private _F_Dim_DDID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListDD as T15. F_Dim_DDDescr holds the description.
	''' </summary>
	Public Property F_Dim_DDID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_DDID
		Get
			If F_Dim_DDID_IsNull Then
				Return Nothing
			Else
				Return CLng(_F_Dim_DDID)
			End If
		End Get
		Set(ByVal Value As Object)
			' A new key does not update F_Dim_DDDescr. That text changes only when it is assigned.
			_F_Dim_DDID = Value
		End Set
	End Property

	Public ReadOnly Property F_Dim_AA_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_AA_IsNull
		Get
			Return _F_Dim_AA Is Nothing
		End Get
	End Property
	Private _F_Dim_AA As Object = Nothing
	Public Property F_Dim_AA() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_AA
		Get
			If F_Dim_AA_IsNull Then
				Return Nothing
			Else
				' Returned as text, as M_Dim_AA is, while F_Child_AA returns Long.
				Return CStr(_F_Dim_AA)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Dim_AA = Value
		End Set
	End Property

	Public ReadOnly Property F_Dim_OTA_Pre_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OTA_Pre_IsNull
		Get
			Return _F_Dim_OTA_Pre Is Nothing
		End Get
	End Property
	Private _F_Dim_OTA_Pre As Object = Nothing
	Public Property F_Dim_OTA_Pre() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OTA_Pre
		Get
			If F_Dim_OTA_Pre_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_Dim_OTA_Pre)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Dim_OTA_Pre = Value
		End Set
	End Property

	Public ReadOnly Property F_ADT_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_ADT_IsNull
		Get
			Return _F_ADT Is Nothing
		End Get
	End Property
	Private _F_ADT As Object = Nothing
	Public Property F_ADT() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_ADT
		Get
			If F_ADT_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_ADT)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_ADT = Value
		End Set
	End Property

	Public ReadOnly Property F_ADT_Ekdosi_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_ADT_Ekdosi_IsNull
		Get
			Return _F_ADT_Ekdosi Is Nothing
		End Get
	End Property
	Private _F_ADT_Ekdosi As Object = Nothing
	Public Property F_ADT_Ekdosi() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_ADT_Ekdosi
		Get
			If F_ADT_Ekdosi_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_ADT_Ekdosi)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_ADT_Ekdosi = Value
		End Set
	End Property

	Public ReadOnly Property F_ADT_Date_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_ADT_Date_IsNull
		Get
			Return _F_ADT_Date Is Nothing
		End Get
	End Property
	Private _F_ADT_Date As Object = Nothing
	Public Property F_ADT_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_ADT_Date
		Get
			If F_ADT_Date_IsNull Then
				Return Nothing
			Else
				' Same CDate behaviour as the other date columns: text is parsed with the current
				' culture on every read.
				Return CDate(_F_ADT_Date)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_ADT_Date = Value
		End Set
	End Property

	Public ReadOnly Property F_Child_AA_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Child_AA_IsNull
		Get
			Return _F_Child_AA Is Nothing
		End Get
	End Property
	Private _F_Child_AA As Object = Nothing
	Public Property F_Child_AA() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Child_AA
		Get
			If F_Child_AA_IsNull Then
				Return Nothing
			Else
				' Returned as Long, the same as M_Child_AA.
				Return CLng(_F_Child_AA)
			End If
		End Get
		Set(ByVal Value As Object)
			' Text such as "abc" is accepted here. The InvalidCastException appears only when
			' F_Child_AA is read.
			_F_Child_AA = Value
		End Set
	End Property

	Public ReadOnly Property F_W_Bathmos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_W_Bathmos_IsNull
		Get
			Return _F_W_Bathmos Is Nothing
		End Get
	End Property
	Private _F_W_Bathmos As Object = Nothing
	Public Property F_W_Bathmos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_W_Bathmos
		Get
			If F_W_Bathmos_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_W_Bathmos)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_W_Bathmos = Value
		End Set
	End Property

	Public ReadOnly Property Dil_LName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_LName_IsNull
		Get
			Return _Dil_LName Is Nothing
		End Get
	End Property
	Private _Dil_LName As Object = Nothing
	Public Property Dil_LName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_LName
		Get
			If Dil_LName_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_LName)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_LName = Value
		End Set
	End Property

	Public ReadOnly Property Dil_FNAme_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_FNAme_IsNull
		Get
			Return _Dil_FNAme Is Nothing
		End Get
	End Property
	Private _Dil_FNAme As Object = Nothing
	Public Property Dil_FNAme() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_FNAme
		Get
			If Dil_FNAme_IsNull Then
				Return Nothing
			Else
				' VB identifiers ignore case, so Dil_FName and Dil_FNAme both name this property
				' in VB code. The SQL column list spells it Dil_FNAme.
				Return CStr(_Dil_FNAme)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_FNAme = Value
		End Set
	End Property

	Public ReadOnly Property Dil_Sex_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_Sex_IsNull
		Get
			Return _Dil_Sex Is Nothing
		End Get
	End Property
	Private _Dil_Sex As Object = Nothing
	Public Property Dil_Sex() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_Sex
		Get
			If Dil_Sex_IsNull Then
				Return Nothing
			Else
				' Returned as text, with no check against a set of allowed values. A number stored
				' here reads back as its digits.
				Return CStr(_Dil_Sex)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_Sex = Value
		End Set
	End Property

	Public ReadOnly Property Dil_EpagID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_EpagID_IsNull
		Get
			Return _Dil_EpagID Is Nothing
		End Get
	End Property
	Private _Dil_EpagID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListJobs as T16. Dil_EpagDescr holds the description.
	''' </summary>
	Public Property Dil_EpagID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_EpagID
		Get
			If Dil_EpagID_IsNull Then
				Return Nothing
			Else
				' The key comes back as Long. Dil_EpagDescr, filled from T16, is the readable form
				' and is set separately.
				Return CLng(_Dil_EpagID)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_EpagID = Value
		End Set
	End Property

	Public ReadOnly Property Dil_ThriskID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ThriskID_IsNull
		Get
			Return _Dil_ThriskID Is Nothing
		End Get
	End Property
	Private _Dil_ThriskID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListThrisk as T17. Dil_ThriskDescr holds the description.
	''' </summary>
	Public Property Dil_ThriskID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ThriskID
		Get
			If Dil_ThriskID_IsNull Then
				Return Nothing
			Else
				Return CLng(_Dil_ThriskID)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_ThriskID = Value
		End Set
	End Property

	Public ReadOnly Property Dil_YpikID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_YpikID_IsNull
		Get
			Return _Dil_YpikID Is Nothing
		End Get
	End Property
	Private _Dil_YpikID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListYpikoot as T18. Dil_YpikDescr holds the description.
	''' </summary>
	Public Property Dil_YpikID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_YpikID
		Get
			If Dil_YpikID_IsNull Then
				Return Nothing
			Else
				Return CLng(_Dil_YpikID)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_YpikID = Value
		End Set
	End Property

	Public ReadOnly Property Dil_ADT_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ADT_IsNull
		Get
			Return _Dil_ADT Is Nothing
		End Get
	End Property
	Private _Dil_ADT As Object = Nothing
	Public Property Dil_ADT() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ADT
		Get
			If Dil_ADT_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_ADT)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_ADT = Value
		End Set
	End Property

	Public ReadOnly Property Dil_ADT_Ekdosi_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ADT_Ekdosi_IsNull
		Get
			Return _Dil_ADT_Ekdosi Is Nothing
		End Get
	End Property
	Private _Dil_ADT_Ekdosi As Object = Nothing
	Public Property Dil_ADT_Ekdosi() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ADT_Ekdosi
		Get
			If Dil_ADT_Ekdosi_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_ADT_Ekdosi)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_ADT_Ekdosi = Value
		End Set
	End Property

	Public ReadOnly Property Dil_ADT_Date_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ADT_Date_IsNull
		Get
			Return _Dil_ADT_Date Is Nothing
		End Get
	End Property
	Private _Dil_ADT_Date As Object = Nothing
	Public Property Dil_ADT_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ADT_Date
		Get
			If Dil_ADT_Date_IsNull Then
				Return Nothing
			Else
				' Same CDate rules as DilW_Date, and an unset value reads as Nothing.
				Return CDate(_Dil_ADT_Date)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_ADT_Date = Value
		End Set
	End Property

	Public ReadOnly Property Dil_AddrRoad_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrRoad_IsNull
		Get
			Return _Dil_AddrRoad Is Nothing
		End Get
	End Property
	Private _Dil_AddrRoad As Object = Nothing
	Public Property Dil_AddrRoad() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrRoad
		Get
			If Dil_AddrRoad_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_AddrRoad)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_AddrRoad = Value
		End Set
	End Property

	Public ReadOnly Property Dil_AddrNo_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrNo_IsNull
		Get
			Return _Dil_AddrNo Is Nothing
		End Get
	End Property
	Private _Dil_AddrNo As Object = Nothing
	Public Property Dil_AddrNo() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrNo
		Get
			If Dil_AddrNo_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_AddrNo)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_AddrNo = Value
		End Set
	End Property

	Public ReadOnly Property Dil_AddrCity_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrCity_IsNull
		Get
			Return _Dil_AddrCity Is Nothing
		End Get
	End Property
	Private _Dil_AddrCity As Object = Nothing
	Public Property Dil_AddrCity() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrCity
		Get
			If Dil_AddrCity_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_AddrCity)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_AddrCity = Value
		End Set
	End Property

	Public ReadOnly Property Dil_AddrNomos_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrNomos_IsNull
		Get
			Return _Dil_AddrNomos Is Nothing
		End Get
	End Property
	Private _Dil_AddrNomos As Object = Nothing
	Public Property Dil_AddrNomos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrNomos
		Get
			If Dil_AddrNomos_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_AddrNomos)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_AddrNomos = Value
		End Set
	End Property

	Public ReadOnly Property Dil_AddrCountry_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrCountry_IsNull
		Get
			Return _Dil_AddrCountry Is Nothing
		End Get
	End Property
	Private _Dil_AddrCountry As Object = Nothing
	Public Property Dil_AddrCountry() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_AddrCountry
		Get
			If Dil_AddrCountry_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_AddrCountry)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_AddrCountry = Value
		End Set
	End Property

	Public ReadOnly Property DivD_FullName_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_FullName_IsNull
		Get
			Return _DivD_FullName Is Nothing
		End Get
	End Property
	Private _DivD_FullName As Object = Nothing
	Public Property DivD_FullName() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_FullName
		Get
			If DivD_FullName_IsNull Then
				Return Nothing
			Else
				' The full name is a single text field, unlike the separate FName and LName pairs
				' above. Nothing in this class splits or joins them.
				Return CStr(_DivD_FullName)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_FullName = Value
		End Set
	End Property

	Public ReadOnly Property DivD_EpagID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_EpagID_IsNull
		Get
			Return _DivD_EpagID Is Nothing
		End Get
	End Property
	Private _DivD_EpagID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListJobs as T19. DivD_EpagDescr holds the description.
	''' </summary>
	Public Property DivD_EpagID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_EpagID
		Get
			If DivD_EpagID_IsNull Then
				Return Nothing
			Else
				Return CLng(_DivD_EpagID)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_EpagID = Value
		End Set
	End Property

	Public ReadOnly Property DivD_ThriskID_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ThriskID_IsNull
		Get
			Return _DivD_ThriskID Is Nothing
		End Get
	End Property
	Private _DivD_ThriskID As Object = Nothing
	''' <summary>
	''' Key joined to Tables_Var.ListThrisk as T20. DivD_ThriskDescr holds the description.
	''' </summary>
	Public Property DivD_ThriskID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ThriskID
		Get
			If DivD_ThriskID_IsNull Then
				Return Nothing
			Else
				Return CLng(_DivD_ThriskID)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_ThriskID = Value
		End Set
	End Property

	Public ReadOnly Property DivD_Address_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_Address_IsNull
		Get
			Return _DivD_Address Is Nothing
		End Get
	End Property
	Private _DivD_Address As Object = Nothing
	Public Property DivD_Address() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_Address
		Get
			If DivD_Address_IsNull Then
				Return Nothing
			Else
				' DivD_Address is one text field, while the Dil_ address is split into road,
				' number, city, Nomos and country. No code here converts between the two forms.
				Return CStr(_DivD_Address)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_Address = Value
		End Set
	End Property

	Public ReadOnly Property DivD_ADT_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ADT_IsNull
		Get
			Return _DivD_ADT Is Nothing
		End Get
	End Property
	Private _DivD_ADT As Object = Nothing
	Public Property DivD_ADT() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ADT
		Get
			If DivD_ADT_IsNull Then
				Return Nothing
			Else
				Return CStr(_DivD_ADT)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_ADT = Value
		End Set
	End Property

	Public ReadOnly Property DivD_ADT_Ekdosi_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ADT_Ekdosi_IsNull
		Get
			Return _DivD_ADT_Ekdosi Is Nothing
		End Get
	End Property
	Private _DivD_ADT_Ekdosi As Object = Nothing
	Public Property DivD_ADT_Ekdosi() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ADT_Ekdosi
		Get
			If DivD_ADT_Ekdosi_IsNull Then
				Return Nothing
			Else
				Return CStr(_DivD_ADT_Ekdosi)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_ADT_Ekdosi = Value
		End Set
	End Property

	Public ReadOnly Property DivD_ADT_Date_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ADT_Date_IsNull
		Get
			Return _DivD_ADT_Date Is Nothing
		End Get
	End Property
	Private _DivD_ADT_Date As Object = Nothing
	Public Property DivD_ADT_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ADT_Date
		Get
			If DivD_ADT_Date_IsNull Then
				Return Nothing
			Else
				' Text stored here is parsed by CDate under the current culture on each read. A
				' Date passes through unchanged.
				Return CDate(_DivD_ADT_Date)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_ADT_Date = Value
		End Set
	End Property

	Public ReadOnly Property Div_Mitr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_Mitr_IsNull
		Get
			Return _Div_Mitr Is Nothing
		End Get
	End Property
	Private _Div_Mitr As Object = Nothing
	Public Property Div_Mitr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_Mitr
		Get
			If Div_Mitr_IsNull Then
				Return Nothing
			Else
				Return CStr(_Div_Mitr)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_Mitr = Value
		End Set
	End Property

	Public ReadOnly Property Div_Mitr_No_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_Mitr_No_IsNull
		Get
			Return _Div_Mitr_No Is Nothing
		End Get
	End Property
	Private _Div_Mitr_No As Object = Nothing
	Public Property Div_Mitr_No() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_Mitr_No
		Get
			If Div_Mitr_No_IsNull Then
				Return Nothing
			Else
				Return CStr(_Div_Mitr_No)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_Mitr_No = Value
		End Set
	End Property

	Public ReadOnly Property Div_Prot_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_Prot_IsNull
		Get
			Return _Div_Prot Is Nothing
		End Get
	End Property
	Private _Div_Prot As Object = Nothing
	Public Property Div_Prot() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_Prot
		Get
			If Div_Prot_IsNull Then
				Return Nothing
			Else
				Return CStr(_Div_Prot)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_Prot = Value
		End Set
	End Property

	Public ReadOnly Property Div_Prot_No_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_Prot_No_IsNull
		Get
			Return _Div_Prot_No Is Nothing
		End Get
	End Property
	Private _Div_Prot_No As Object = Nothing
	Public Property Div_Prot_No() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_Prot_No
		Get
			If Div_Prot_No_IsNull Then
				Return Nothing
			Else
				Return CStr(_Div_Prot_No)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_Prot_No = Value
		End Set
	End Property

	Public ReadOnly Property Div_Prot_IsFinal_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_Prot_IsFinal_IsNull
		Get
			Return _Div_Prot_IsFinal Is Nothing
		End Get
	End Property
	Private _Div_Prot_IsFinal As Object = Nothing
	''' <summary>
	''' CBool with no Try. 0 reads False and any other number reads True. Text other than
	''' "True", "False" or a number throws on read.
	''' </summary>
	Public Property Div_Prot_IsFinal() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_Prot_IsFinal
		Get
			' CBool(Nothing) would return False. This test is what keeps an unset flag reading as
			' Nothing rather than False.
			If Div_Prot_IsFinal_IsNull Then
				Return Nothing
			Else
				' Numeric text is read as a number, so a stored "1" reads True and "0" reads
				' False.
				Return CBool(_Div_Prot_IsFinal)
			End If
		End Get
		Set(ByVal Value As Object)
			' Assigning -1, 1 or "True" reads back as True later; assigning 0 or "False" reads
			' back as False.
			_Div_Prot_IsFinal = Value
		End Set
	End Property

	Public ReadOnly Property W_Comment_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_Comment_IsNull
		Get
			Return _W_Comment Is Nothing
		End Get
	End Property
	Private _W_Comment As Object = Nothing
	Public Property W_Comment() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_Comment
		Get
			If W_Comment_IsNull Then
				Return Nothing
			Else
				' Comment text is returned as stored, line breaks and spacing included, because
				' CStr does not alter a String.
				Return CStr(_W_Comment)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_Comment = Value
		End Set
	End Property

	Public ReadOnly Property Div_Teles_Pist_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_Teles_Pist_IsNull
		Get
			Return _Div_Teles_Pist Is Nothing
		End Get
	End Property
	Private _Div_Teles_Pist As Object = Nothing
	''' <summary>
	''' Not assigned in the constructor. It starts as Nothing only because of its field
	''' initialiser.
	''' </summary>
	Public Property Div_Teles_Pist() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_Teles_Pist
		Get
			If Div_Teles_Pist_IsNull Then
				Return Nothing
			Else
				Return CStr(_Div_Teles_Pist)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_Teles_Pist = Value
		End Set
	End Property

	Public ReadOnly Property Div_ParEndika_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_ParEndika_IsNull
		Get
			Return _Div_ParEndika Is Nothing
		End Get
	End Property
	Private _Div_ParEndika As Object = Nothing
	''' <summary>
	''' Not assigned in the constructor. It starts as Nothing only because of its field
	''' initialiser.
	''' </summary>
	Public Property Div_ParEndika() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_ParEndika
		Get
			If Div_ParEndika_IsNull Then
				Return Nothing
			Else
				Return CStr(_Div_ParEndika)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_ParEndika = Value
		End Set
	End Property

	Public ReadOnly Property M_BirthPlace_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_BirthPlace_IsNull
		Get
			Return _M_BirthPlace Is Nothing
		End Get
	End Property
	Private _M_BirthPlace As Object = Nothing
	''' <summary>
	''' Not assigned in the constructor. It starts as Nothing only because of its field
	''' initialiser.
	''' </summary>
	Public Property M_BirthPlace() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_BirthPlace
		Get
			If M_BirthPlace_IsNull Then
				Return Nothing
			Else
				' Returned through CStr like the other text fields. The birth-place fields are not
				' tied to the address fields or to M_BirthDate.
				Return CStr(_M_BirthPlace)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_BirthPlace = Value
		End Set
	End Property

	Public ReadOnly Property F_BirthPlace_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_BirthPlace_IsNull
		Get
			Return _F_BirthPlace Is Nothing
		End Get
	End Property
	Private _F_BirthPlace As Object = Nothing
	''' <summary>
	''' Not assigned in the constructor. It starts as Nothing only because of its field
	''' initialiser.
	''' </summary>
	Public Property F_BirthPlace() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_BirthPlace
		Get
			If F_BirthPlace_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_BirthPlace)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_BirthPlace = Value
		End Set
	End Property

	''' <summary>
	''' Declared away from its field and property below. Member order has no effect in a class.
	''' </summary>
	Public ReadOnly Property LixiarxosDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.LixiarxosDescr_IsNull
		Get
			Return _LixiarxosDescr Is Nothing
		End Get
	End Property
	Public ReadOnly Property M_Mar_OTA_Pre_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OTA_Pre_IsNull
		Get
			Return _M_Mar_OTA_Pre Is Nothing
		End Get
	End Property
	Private _M_Mar_OTA_Pre As Object = Nothing
	Public Property M_Mar_OTA_Pre() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OTA_Pre
		Get
			If M_Mar_OTA_Pre_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_Mar_OTA_Pre)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Mar_OTA_Pre = Value
		End Set
	End Property

	''' <summary>
	''' Declared after M_Mar_OTA_Pre, yet its initialiser still runs with the others before Sub New.
	''' LixiarxosDescr_IsNull above is therefore True on a new instance.
	''' </summary>
	Private _LixiarxosDescr As Object = Nothing
	''' <summary>
	''' Filled from T2.LixiarxosName through the LixiarxosDescr alias. It is NULL when
	''' LixiarxosID is NULL or has no row in Gardetro_Lixiarxos.
	''' </summary>
	Public Property LixiarxosDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.LixiarxosDescr
		Get
			If LixiarxosDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_LixiarxosDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_LixiarxosDescr = Value
		End Set
	End Property

	Public ReadOnly Property W_ThriskDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.W_ThriskDescr_IsNull
		Get
			Return _W_ThriskDescr Is Nothing
		End Get
	End Property
	Private _W_ThriskDescr As Object = Nothing
	''' <summary>
	''' From T3 through the W_ThriskDescr alias. It is NULL whenever W_ThriskID finds no lookup
	''' row.
	''' </summary>
	Public Property W_ThriskDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.W_ThriskDescr
		Get
			If W_ThriskDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_W_ThriskDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_W_ThriskDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_EpagDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_EpagDescr_IsNull
		Get
			Return _M_EpagDescr Is Nothing
		End Get
	End Property
	Private _M_EpagDescr As Object = Nothing
	''' <summary>
	''' Description columns like this one are written with a value from the SelectStatement
	''' result. Changing the stored text has no effect on the matching ID property, and the two
	''' can drift apart.
	''' </summary>
	Public Property M_EpagDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_EpagDescr
		Get
			If M_EpagDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_EpagDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_EpagDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_ThriskDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_ThriskDescr_IsNull
		Get
			Return _M_ThriskDescr Is Nothing
		End Get
	End Property
	Private _M_ThriskDescr As Object = Nothing
	Public Property M_ThriskDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_ThriskDescr
		Get
			If M_ThriskDescr_IsNull Then
				Return Nothing
			Else
				' The description is returned as text. M_ThriskID and this property are set by
				' separate assignments, and neither setter touches the other.
				Return CStr(_M_ThriskDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_ThriskDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_YpikDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_YpikDescr_IsNull
		Get
			Return _M_YpikDescr Is Nothing
		End Get
	End Property
	Private _M_YpikDescr As Object = Nothing
	Public Property M_YpikDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_YpikDescr
		Get
			If M_YpikDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_YpikDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_YpikDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_Dim_OtaDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OtaDescr_IsNull
		Get
			Return _M_Dim_OtaDescr Is Nothing
		End Get
	End Property
	Private _M_Dim_OtaDescr As Object = Nothing
	Public Property M_Dim_OtaDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OtaDescr
		Get
			If M_Dim_OtaDescr_IsNull Then
				Return Nothing
			Else
				' After a read through SelectStatement, NULL here means M_Dim_OtaID found no
				' ListOta row or was NULL itself. The LEFT OUTER JOIN returns the entry either
				' way.
				Return CStr(_M_Dim_OtaDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Dim_OtaDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_Dim_DDDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_DDDescr_IsNull
		Get
			Return _M_Dim_DDDescr Is Nothing
		End Get
	End Property
	Private _M_Dim_DDDescr As Object = Nothing
	Public Property M_Dim_DDDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_DDDescr
		Get
			If M_Dim_DDDescr_IsNull Then
				Return Nothing
			Else
				' Same LEFT OUTER JOIN rule: when M_Dim_DDID has no ListDD row, this description
				' is NULL in the result while the entry row is still returned.
				Return CStr(_M_Dim_DDDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Dim_DDDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_Mar_OtaDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OtaDescr_IsNull
		Get
			Return _M_Mar_OtaDescr Is Nothing
		End Get
	End Property
	Private _M_Mar_OtaDescr As Object = Nothing
	Public Property M_Mar_OtaDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OtaDescr
		Get
			If M_Mar_OtaDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_Mar_OtaDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			' Filled from T9 through the M_Mar_OtaDescr alias. It is NULL when M_Mar_OtaID has no
			' ListOta row.
			_M_Mar_OtaDescr = Value
		End Set
	End Property

	Public ReadOnly Property M_Mar_DDDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_DDDescr_IsNull
		Get
			Return _M_Mar_DDDescr Is Nothing
		End Get
	End Property
	Private _M_Mar_DDDescr As Object = Nothing
	Public Property M_Mar_DDDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_DDDescr
		Get
			If M_Mar_DDDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_M_Mar_DDDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			' Filled from T10. The LEFT OUTER JOIN leaves it NULL when M_Mar_DDID finds no ListDD
			' row.
			_M_Mar_DDDescr = Value
		End Set
	End Property

	Public ReadOnly Property F_EpagDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_EpagDescr_IsNull
		Get
			Return _F_EpagDescr Is Nothing
		End Get
	End Property
	Private _F_EpagDescr As Object = Nothing
	Public Property F_EpagDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_EpagDescr
		Get
			If F_EpagDescr_IsNull Then
				Return Nothing
			Else
				' F_EpagDescr comes from T11 and is NULL when F_EpagID has no match in ListJobs.
				' The entry itself is still returned.
				Return CStr(_F_EpagDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_EpagDescr = Value
		End Set
	End Property

	Public ReadOnly Property F_ThriskDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_ThriskDescr_IsNull
		Get
			Return _F_ThriskDescr Is Nothing
		End Get
	End Property
	Private _F_ThriskDescr As Object = Nothing
	Public Property F_ThriskDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_ThriskDescr
		Get
			If F_ThriskDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_ThriskDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_ThriskDescr = Value
		End Set
	End Property

	Public ReadOnly Property F_YpikDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_YpikDescr_IsNull
		Get
			Return _F_YpikDescr Is Nothing
		End Get
	End Property
	Private _F_YpikDescr As Object = Nothing
	Public Property F_YpikDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_YpikDescr
		Get
			If F_YpikDescr_IsNull Then
				Return Nothing
			Else
				' Filled from T13 through the F_YpikDescr alias. It is NULL when F_YpikID has no
				' ListYpikoot row.
				Return CStr(_F_YpikDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_YpikDescr = Value
		End Set
	End Property

	Public ReadOnly Property F_Dim_OtaDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OtaDescr_IsNull
		Get
			Return _F_Dim_OtaDescr Is Nothing
		End Get
	End Property
	Private _F_Dim_OtaDescr As Object = Nothing
	Public Property F_Dim_OtaDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OtaDescr
		Get
			If F_Dim_OtaDescr_IsNull Then
				Return Nothing
			Else
				' F_Dim_OtaDescr comes from T14. F_Dim_OtaKALID_Descr, from T25, is a separate
				' lookup on the same ListOta table and is stored apart.
				Return CStr(_F_Dim_OtaDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Dim_OtaDescr = Value
		End Set
	End Property

	Public ReadOnly Property F_Dim_DDDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_DDDescr_IsNull
		Get
			Return _F_Dim_DDDescr Is Nothing
		End Get
	End Property
	Private _F_Dim_DDDescr As Object = Nothing
	Public Property F_Dim_DDDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_DDDescr
		Get
			If F_Dim_DDDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_F_Dim_DDDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_F_Dim_DDDescr = Value
		End Set
	End Property

	Public ReadOnly Property Dil_EpagDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_EpagDescr_IsNull
		Get
			Return _Dil_EpagDescr Is Nothing
		End Get
	End Property
	Private _Dil_EpagDescr As Object = Nothing
	Public Property Dil_EpagDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_EpagDescr
		Get
			If Dil_EpagDescr_IsNull Then
				Return Nothing
			Else
				Return CStr(_Dil_EpagDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_EpagDescr = Value
		End Set
	End Property

	Public ReadOnly Property Dil_ThriskDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ThriskDescr_IsNull
		Get
			Return _Dil_ThriskDescr Is Nothing
		End Get
	End Property
	Private _Dil_ThriskDescr As Object = Nothing
	Public Property Dil_ThriskDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_ThriskDescr
		Get
			If Dil_ThriskDescr_IsNull Then
				Return Nothing
			Else
				' Filled from T17. Dil_ThriskID and this text are only consistent when both came
				' from the same query row.
				Return CStr(_Dil_ThriskDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_ThriskDescr = Value
		End Set
	End Property

	Public ReadOnly Property Dil_YpikDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Dil_YpikDescr_IsNull
		Get
			Return _Dil_YpikDescr Is Nothing
		End Get
	End Property
	Private _Dil_YpikDescr As Object = Nothing
	Public Property Dil_YpikDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Dil_YpikDescr
		Get
			If Dil_YpikDescr_IsNull Then
				Return Nothing
			Else
				' Filled from T18. Dil_YpikID and this text are assigned separately.
				Return CStr(_Dil_YpikDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_Dil_YpikDescr = Value
		End Set
	End Property

	Public ReadOnly Property DivD_EpagDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_EpagDescr_IsNull
		Get
			Return _DivD_EpagDescr Is Nothing
		End Get
	End Property
	Private _DivD_EpagDescr As Object = Nothing
	Public Property DivD_EpagDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_EpagDescr
		Get
			If DivD_EpagDescr_IsNull Then
				Return Nothing
			Else
				' Filled from T19 through the DivD_EpagDescr alias and returned as text, like the
				' other description columns.
				Return CStr(_DivD_EpagDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_EpagDescr = Value
		End Set
	End Property

	Public ReadOnly Property DivD_ThriskDescr_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ThriskDescr_IsNull
		Get
			Return _DivD_ThriskDescr Is Nothing
		End Get
	End Property
	Private _DivD_ThriskDescr As Object = Nothing
	Public Property DivD_ThriskDescr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.DivD_ThriskDescr
		Get
			If DivD_ThriskDescr_IsNull Then
				Return Nothing
			Else
				' Filled from T20 through the DivD_ThriskDescr alias. It is NULL in the result
				' when DivD_ThriskID has no ListThrisk row.
				Return CStr(_DivD_ThriskDescr)
			End If
		End Get
		Set(ByVal Value As Object)
			_DivD_ThriskDescr = Value
		End Set
	End Property

	Public ReadOnly Property Div_IsAgree_IsNull() As Boolean Implements SelroTo.Interfaces.IGardetro_Wed.Div_IsAgree_IsNull
		Get
			Return _Div_IsAgree Is Nothing
		End Get
	End Property
	Private _Div_IsAgree As Object = Nothing
	''' <summary>
	''' Same CBool rules as Div_Prot_IsFinal: 0 reads False, any other number reads True, and
	''' unparsable text throws.
	''' </summary>
	Public Property Div_IsAgree() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_IsAgree
		Get
			' Testing first matters because CBool(Nothing) is False. Without it, an unset
			' Div_IsAgree would read as a definite False.
			If Div_IsAgree_IsNull Then
				Return Nothing
			Else
				' There is no Try here, so a stored "yes" throws InvalidCastException to the
				' caller, while a stored 2 reads True.
				Return CBool(_Div_IsAgree)
			End If
		End Get
		Set(ByVal Value As Object)
			_Div_IsAgree = Value
		End Set
	End Property

	Private _W_PlaceID As Object
	Private _WT_NameID As Object

	''' <summary>
	''' There is no M_Mar_Etos_IsNull. Test the returned value for Nothing. Any stored value
	''' reads back as String, so the year 2010 reads "2010".
	''' </summary>
	Public Property M_Mar_Etos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_Etos
		Get
			' This property has no _IsNull companion, so the field is tested directly. The effect
			' is the same rule the other getters apply through their IsNull properties.
			If _M_Mar_Etos Is Nothing Then
				Return Nothing
			Else
				' The field keeps the assigned type. A year stored as an Integer stays an Integer
				' when serialised and only becomes text on read.
				Return CStr(_M_Mar_Etos)
			End If
		End Get
		Set(ByVal Value As Object)
			_M_Mar_Etos = Value
		End Set
	End Property
	''' <summary>
	''' Declared after its property. Field initialisers run in declaration order before Sub New, so
	''' this is Nothing when the constructor assigns M_Mar_Etos.
	''' </summary>
	Private _M_Mar_Etos As Object = Nothing

	''' <summary>
	''' This field and the ones below use the f_ prefix instead of _, so a search for _Div_DilDate
	''' finds nothing.
	''' </summary>
	Private f_Div_DilDate As Object = Nothing
	''' <summary>
	''' There is no *_IsNull companion, and CDate is not guarded. Unparsable text throws on read
	''' instead of returning Nothing.
	''' </summary>
	Public Property Div_DilDate() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Div_DilDate
		Get
			' CDate(Nothing) would return midnight on 1 January of year 1. This direct test keeps
			' an unset Div_DilDate as Nothing.
			If f_Div_DilDate Is Nothing Then
				Return Nothing
			Else
				Return CDate(f_Div_DilDate)
			End If
		End Get
		Set(ByVal Value As Object)
			f_Div_DilDate = Value
		End Set
	End Property

	''' <summary>
	''' Unlike the properties above, this getter catches any conversion failure and returns
	''' Nothing, and it has no *_IsNull companion. Nothing from here means either "never set" or
	''' "value could not be converted". Examples: "3" reads 3, "3.5" reads 4, "2.5" reads 2, "x"
	''' reads Nothing, and 3000000000 overflows Integer and reads Nothing.
	''' </summary>
	Public Property F_Stat_Education() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Stat_Education
		Get
			' Integer, not Long, so the readable range is -2147483648 to 2147483647. Anything
			' outside it lands in the Catch below.
			Dim f_F_Stat_Education_Number As Integer
			' The Nothing test is inside the Try but cannot throw. Only the CInt below can reach
			' the Catch.
			Try
				If f_F_Stat_Education Is Nothing Then
					Return Nothing
				Else
					' CInt rounds to even before the range check, so a stored 2147483647.4 reads
					' 2147483647 while 2147483648 lands in the Catch.
					f_F_Stat_Education_Number = CInt(f_F_Stat_Education)
					' Boxed as Integer, not Long. TypeOf ... Is Long is False for this value,
					' although the ID properties above return Long.
					Return f_F_Stat_Education_Number
				End If
			Catch ex As Exception
				' InvalidCastException from bad text and OverflowException from range both end
				' here, and nothing is logged, so a caller cannot tell which one occurred.
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' The raw value stays in the field even when it cannot convert. It is serialised with
			' the object, although every read returns Nothing.
			f_F_Stat_Education = Value
		End Set
	End Property
	''' <summary>
	''' Declared after the property that uses it. Like the other fields, it is Nothing before the
	''' constructor body runs.
	''' </summary>
	Private f_F_Stat_Education As Object = Nothing
	''' <summary>
	''' Same conversion and failure rules as F_Stat_Education: an unconvertible or out-of-range
	''' value reads back as Nothing.
	''' </summary>
	Public Property F_Stat_MarStatus() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Stat_MarStatus
		Get
			' Holds the CInt result before it is returned as Object. It is only read after a
			' successful conversion.
			Dim f_F_Stat_MarStatus_Number As Integer
			Try
				If f_F_Stat_MarStatus Is Nothing Then
					Return Nothing
				Else
					' A stored True reads -1, because CInt maps True to -1. A stored "2" reads 2.
					f_F_Stat_MarStatus_Number = CInt(f_F_Stat_MarStatus)
					Return f_F_Stat_MarStatus_Number
				End If
			Catch ex As Exception
				' Same silent Catch as F_Stat_Education: any conversion error becomes Nothing.
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' The setter stores the value unchecked. A bad code shows up only as Nothing on read.
			f_F_Stat_MarStatus = Value
		End Set
	End Property
	Private f_F_Stat_MarStatus As Object = Nothing
	''' <summary>
	''' There is no F_Stat_PrevWed_IsNull. A caller tests the returned value for Nothing, and that
	''' test also covers values that failed to convert.
	''' </summary>
	Public Property F_Stat_PrevWed() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Stat_PrevWed
		Get
			Dim f_F_Stat_PrevWed_Number As Integer
			Try
				If f_F_Stat_PrevWed Is Nothing Then
					Return Nothing
				Else
					' CInt accepts numeric text as well as numbers, so "1" and 1.0 both read 1,
					' while "one" ends in the Catch.
					f_F_Stat_PrevWed_Number = CInt(f_F_Stat_PrevWed)
					Return f_F_Stat_PrevWed_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_F_Stat_PrevWed = Value
		End Set
	End Property
	Private f_F_Stat_PrevWed As Object = Nothing
	''' <summary>
	''' Same Try-guarded CInt read as the F_Stat_ properties, applied to f_M_Stat_Education.
	''' </summary>
	Public Property M_Stat_Education() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Stat_Education
		Get
			' Holds the CInt result as an Integer before it is boxed into the Object return value.
			Dim f_M_Stat_Education_Number As Integer
			Try
				If f_M_Stat_Education Is Nothing Then
					Return Nothing
				Else
					' A stored 3.5 reads 4 and 4.5 also reads 4, because CInt rounds halves to the
					' even number.
					f_M_Stat_Education_Number = CInt(f_M_Stat_Education)
					Return f_M_Stat_Education_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Stat_Education = Value
		End Set
	End Property
	Private f_M_Stat_Education As Object = Nothing
	''' <summary>
	''' Same pattern as F_Stat_MarStatus. An unset value and an unconvertible one both read as
	''' Nothing.
	''' </summary>
	Public Property M_Stat_MarStatus() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Stat_MarStatus
		Get
			Dim f_M_Stat_MarStatus_Number As Integer
			Try
				If f_M_Stat_MarStatus Is Nothing Then
					Return Nothing
				Else
					' By CInt's round-half-to-even rule, a stored 1.5 reads 2 and 2.5 also reads
					' 2.
					f_M_Stat_MarStatus_Number = CInt(f_M_Stat_MarStatus)
					Return f_M_Stat_MarStatus_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Stat_MarStatus = Value
		End Set
	End Property
	Private f_M_Stat_MarStatus As Object = Nothing
	''' <summary>
	''' Same pattern again. With no IsNull property, Nothing is the only signal for missing or bad
	''' data.
	''' </summary>
	Public Property M_Stat_PrevWed() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Stat_PrevWed
		Get
			Dim f_M_Stat_PrevWed_Number As Integer
			Try
				If f_M_Stat_PrevWed Is Nothing Then
					Return Nothing
				Else
					' No set of allowed codes is checked, so -1 stored here reads -1.
					f_M_Stat_PrevWed_Number = CInt(f_M_Stat_PrevWed)
					Return f_M_Stat_PrevWed_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Stat_PrevWed = Value
		End Set
	End Property
	Private f_M_Stat_PrevWed As Object = Nothing
	''' <summary>
	''' Same rules as F_Stat_Education. "1985" reads 1985, while "19x5" reads Nothing.
	''' </summary>
	Public Property F_BirthYear() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_BirthYear
		Get
			Dim f_F_BirthYear_Number As Integer
			Try
				If f_F_BirthYear Is Nothing Then
					Return Nothing
				Else
					' Nothing ties this year to F_BirthDate. A stored 1985 reads 1985 even if
					' F_BirthDate holds another year, and "0" reads 0.
					f_F_BirthYear_Number = CInt(f_F_BirthYear)
					Return f_F_BirthYear_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_F_BirthYear = Value
		End Set
	End Property
	Private f_F_BirthYear As Object = Nothing
	''' <summary>
	''' Same rules as F_BirthYear.
	''' </summary>
	Public Property M_BirthYear() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_BirthYear
		Get
			' Holds the converted year, which is returned boxed as Integer, the same type
			' F_BirthYear returns.
			Dim f_M_BirthYear_Number As Integer
			Try
				If f_M_BirthYear Is Nothing Then
					Return Nothing
				Else
					f_M_BirthYear_Number = CInt(f_M_BirthYear)
					Return f_M_BirthYear_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_BirthYear = Value
		End Set
	End Property
	Private f_M_BirthYear As Object = Nothing
	''' <summary>
	''' CDate inside Try, so a string that does not parse as a date under the current culture
	''' reads back as Nothing instead of throwing. The same string can parse on one machine and
	''' not on another when the culture's date order differs.
	''' </summary>
	Public Property Civil_Aitisi_Adeias_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Civil_Aitisi_Adeias_Date
		Get
			' Declared as Date, so the value returned is a boxed Date. A failed parse never
			' reaches it, because CDate throws first.
			Dim f_Civil_Aitisi_Adeias_Date_Number As Date
			Try
				If f_Civil_Aitisi_Adeias_Date Is Nothing Then
					Return Nothing
				Else
					' A Date stored here passes through. A string is parsed under the current
					' culture, and text CDate cannot parse jumps to the Catch.
					f_Civil_Aitisi_Adeias_Date_Number = CDate(f_Civil_Aitisi_Adeias_Date)
					Return f_Civil_Aitisi_Adeias_Date_Number
				End If
			Catch ex As Exception
				' Any parse failure is swallowed here, so a bad date and an unset one both read
				' back as Nothing.
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' The setter keeps unparsable text in the field. It stays there and is serialised,
			' though every read gives Nothing.
			f_Civil_Aitisi_Adeias_Date = Value
		End Set
	End Property
	Private f_Civil_Aitisi_Adeias_Date As Object = Nothing
	''' <summary>
	''' Same rules as Civil_Aitisi_Adeias_Date: an unparsable value reads back as Nothing.
	''' </summary>
	Public Property Civil_Aitisi_Telesis_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Civil_Aitisi_Telesis_Date
		Get
			Dim f_Civil_Aitisi_Telesis_Date_Number As Date
			Try
				If f_Civil_Aitisi_Telesis_Date Is Nothing Then
					Return Nothing
				Else
					' Parsed like Civil_Aitisi_Adeias_Date: a Date passes through, and text is
					' read with the current culture.
					f_Civil_Aitisi_Telesis_Date_Number = CDate(f_Civil_Aitisi_Telesis_Date)
					Return f_Civil_Aitisi_Telesis_Date_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_Civil_Aitisi_Telesis_Date = Value
		End Set
	End Property
	Private f_Civil_Aitisi_Telesis_Date As Object = Nothing
	''' <summary>
	''' No Try here and no *_IsNull companion. Test the returned value for Nothing, and expect a
	''' conversion failure to reach the caller.
	''' </summary>
	Public Property Civil_ProtApospasmatos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Civil_ProtApospasmatos
		Get
			' Tested directly, because there is no IsNull property. CStr of a stored number or
			' Date gives its text form.
			If f_Civil_ProtApospasmatos Is Nothing Then
				Return Nothing
			Else
				' This is outside any Try, so a stored DBNull.Value throws InvalidCastException
				' here, while the KALID description properties below return Nothing for it.
				Return CStr(f_Civil_ProtApospasmatos)
			End If
		End Get
		Set(ByVal Value As Object)
			f_Civil_ProtApospasmatos = Value
		End Set
	End Property
	Private f_Civil_ProtApospasmatos As Object = Nothing
	''' <summary>
	''' Same rules as Civil_Aitisi_Adeias_Date.
	''' </summary>
	Public Property Civil_Xorigisi_Adeias_Date() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Civil_Xorigisi_Adeias_Date
		Get
			Dim f_Civil_Xorigisi_Adeias_Date_Number As Date
			Try
				If f_Civil_Xorigisi_Adeias_Date Is Nothing Then
					Return Nothing
				Else
					' Same parsing as the other Civil_ dates. The result is a Date, or Nothing
					' from the Catch on failure.
					f_Civil_Xorigisi_Adeias_Date_Number = CDate(f_Civil_Xorigisi_Adeias_Date)
					Return f_Civil_Xorigisi_Adeias_Date_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_Civil_Xorigisi_Adeias_Date = Value
		End Set
	End Property
	Private f_Civil_Xorigisi_Adeias_Date As Object = Nothing
	''' <summary>
	''' CBool without Try. 0 reads False, any other number reads True (for example 1 or -1), and
	''' the text "True" or "False" is parsed. Text CBool cannot parse throws to the caller.
	''' </summary>
	Public Property Civil_isDimarxos() As Object Implements SelroTo.Interfaces.IGardetro_Wed.Civil_isDimarxos
		Get
			' CBool(Nothing) returns False, so this direct test is what keeps an unset
			' Civil_isDimarxos apart from a stored False.
			If f_Civil_isDimarxos Is Nothing Then
				Return Nothing
			Else
				Return CBool(f_Civil_isDimarxos)
			End If
		End Get
		Set(ByVal Value As Object)
			' Any value is accepted here. Only the read decides whether it becomes True, False or
			' an exception.
			f_Civil_isDimarxos = Value
		End Set
	End Property
	Private f_Civil_isDimarxos As Object = Nothing
	''' <summary>
	''' Read with CInt, while the OtaID columns it is joined against (M_Dim_OtaID and others)
	''' are read with CLng. An ID above 2147483647 stored here reads back as Nothing, not as a
	''' number.
	''' </summary>
	Public Property F_Dim_OtaKALID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OtaKALID
		Get
			Dim f_F_Dim_OtaKALID_Number As Integer
			Try
				If f_F_Dim_OtaKALID Is Nothing Then
					Return Nothing
				Else
					' A stored Long key within Integer range, such as 25L, reads 25, boxed as
					' Integer rather than Long.
					f_F_Dim_OtaKALID_Number = CInt(f_F_Dim_OtaKALID)
					Return f_F_Dim_OtaKALID_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_F_Dim_OtaKALID = Value
		End Set
	End Property
	Private f_F_Dim_OtaKALID As Object = Nothing
	''' <summary>
	''' CStr inside Try, so a value CStr cannot convert, such as DBNull.Value, reads back as
	''' Nothing instead of throwing.
	''' </summary>
	Public Property F_Dim_OtaKALID_Descr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.F_Dim_OtaKALID_Descr
		Get
			' Only the CStr below can throw. With a String stored, the Catch is never reached.
			Try
				If f_F_Dim_OtaKALID_Descr Is Nothing Then
					Return Nothing
				Else
					' A stored number is turned into its text, so 12 reads "12".
					Return CStr(f_F_Dim_OtaKALID_Descr)
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			' Setting this text does not change F_Dim_OtaKALID, and setting that key does not
			' clear this text.
			f_F_Dim_OtaKALID_Descr = Value
		End Set
	End Property
	Private f_F_Dim_OtaKALID_Descr As Object = Nothing
	''' <summary>
	''' Same CInt range as F_Dim_OtaKALID. This key is joined to Tables_Var.ListOta as T23.
	''' </summary>
	Public Property M_Dim_OtaKALID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OtaKALID
		Get
			Dim f_M_Dim_OtaKALID_Number As Integer
			Try
				If f_M_Dim_OtaKALID Is Nothing Then
					Return Nothing
				Else
					' Same CInt conversion as F_Dim_OtaKALID, so a stored "25" reads 25 and "abc"
					' reads Nothing.
					f_M_Dim_OtaKALID_Number = CInt(f_M_Dim_OtaKALID)
					Return f_M_Dim_OtaKALID_Number
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Dim_OtaKALID = Value
		End Set
	End Property
	Private f_M_Dim_OtaKALID As Object = Nothing
	''' <summary>
	''' Filled from T23 through the alias of the same name. It is NULL when M_Dim_OtaKALID finds
	''' no ListOta row.
	''' </summary>
	Public Property M_Dim_OtaKALID_Descr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Dim_OtaKALID_Descr
		Get
			Try
				If f_M_Dim_OtaKALID_Descr Is Nothing Then
					Return Nothing
				Else
					Return CStr(f_M_Dim_OtaKALID_Descr)
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Dim_OtaKALID_Descr = Value
		End Set
	End Property
	Private f_M_Dim_OtaKALID_Descr As Object = Nothing
	''' <summary>
	''' Same CInt range as F_Dim_OtaKALID. This key is joined to Tables_Var.ListOta as T24.
	''' </summary>
	Public Property M_Mar_OtaKALID() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OtaKALID
		Get
			Dim f_M_Mar_OtaKALID_Number As Integer
			Try
				If f_M_Mar_OtaKALID Is Nothing Then
					Return Nothing
				Else
					f_M_Mar_OtaKALID_Number = CInt(f_M_Mar_OtaKALID)
					Return f_M_Mar_OtaKALID_Number
				End If
			Catch ex As Exception
				' Same silent Catch as the other KALID keys: unconvertible or out-of-range keys
				' read as Nothing.
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Mar_OtaKALID = Value
		End Set
	End Property
	Private f_M_Mar_OtaKALID As Object = Nothing
	''' <summary>
	''' Filled from T24. Conversion failures read back as Nothing, as for F_Dim_OtaKALID_Descr.
	''' </summary>
	Public Property M_Mar_OtaKALID_Descr() As Object Implements SelroTo.Interfaces.IGardetro_Wed.M_Mar_OtaKALID_Descr
		Get
			Try
				If f_M_Mar_OtaKALID_Descr Is Nothing Then
					Return Nothing
				Else
					' Returned as text when set. A stored DBNull.Value ends in the Catch below and
					' reads as Nothing.
					Return CStr(f_M_Mar_OtaKALID_Descr)
				End If
			Catch ex As Exception
				Return Nothing
			End Try
		End Get
		Set(ByVal Value As Object)
			f_M_Mar_OtaKALID_Descr = Value
		End Set
	End Property
	Private f_M_Mar_OtaKALID_Descr As Object = Nothing

	''' <summary>
	''' All backing fields already start as Nothing from their initialisers. These assignments
	''' go through the setters, so a new instance reports True from every *_IsNull property.
	''' </summary>
	Public Sub New()
		' OTA_DDDescr, Div_Teles_Pist, Div_ParEndika, M_BirthPlace and F_BirthPlace are not
		' assigned below, but their fields are initialised to Nothing, so they start empty as
		' well. A new property needs a field initialiser or a line here to start as Nothing.
		WedID = Nothing
		' Each line goes through a property setter rather than straight to the field, so any check
		' added to a setter later would also run here. No getter is called, so no conversion can
		' throw during construction.
		ID_Etos = Nothing
		ID_Tomos = Nothing
		ID_ArTomos = Nothing
		ID_OTADD_ID = Nothing
		LixiarxeioAddress = Nothing
		LixiarxosID = Nothing
		' Date properties get Nothing here, so their getters return Nothing rather than the
		' default Date until a real value is assigned.
		DilW_Date = Nothing
		DilW_Time = Nothing
		W_Location = Nothing
		W_Type = Nothing
		W_ThriskID = Nothing
		W_PlaceType = Nothing
		W_Place = Nothing
		W_Date = Nothing
		W_Time = Nothing
		WT_Title = Nothing
		WT_FName = Nothing
		WT_LName = Nothing
		WML_No = Nothing
		WML_Ekdotis = Nothing
		WFL_No = Nothing
		WFL_Ekdotis = Nothing
		W_ChildLName = Nothing
		M_FName = Nothing
		M_LName = Nothing
		MF_FName = Nothing
		MF_LName = Nothing
		MM_FName = Nothing
		MM_LName = Nothing
		MM_Genos = Nothing
		M_EpagID = Nothing
		M_ThriskID = Nothing
		M_YpikID = Nothing
		M_AddrRoad = Nothing
		M_AddrNo = Nothing
		M_AddrCity = Nothing
		M_AddrNomos = Nothing
		M_AddrCountry = Nothing
		M_BirthDate = Nothing
		M_Age = Nothing
		M_Dim_OtaID = Nothing
		M_Dim_DDID = Nothing
		M_Dim_AA = Nothing
		M_Dim_OTA_Pre = Nothing
		M_ADT = Nothing
		M_ADT_Ekdosi = Nothing
		M_ADT_Date = Nothing
		' M_Child_AA starts as Nothing, so it reads Nothing rather than 0 until a count is
		' assigned.
		M_Child_AA = Nothing
		M_W_Bathmos = Nothing
		M_Mar_OtaID = Nothing
		M_Mar_DDID = Nothing
		M_Mar_AA = Nothing
		F_FName = Nothing
		F_LName = Nothing
		F_Genos = Nothing
		FF_FName = Nothing
		FF_LName = Nothing
		FM_FName = Nothing
		FM_LName = Nothing
		FM_Genos = Nothing
		F_EpagID = Nothing
		F_ThriskID = Nothing
		F_YpikID = Nothing
		F_AddrRoad = Nothing
		F_AddrNo = Nothing
		F_AddrCity = Nothing
		F_AddrNomos = Nothing
		F_AddrCountry = Nothing
		F_BirthDate = Nothing
		F_Age = Nothing
		F_Dim_OtaID = Nothing
		F_Dim_DDID = Nothing
		F_Dim_AA = Nothing
		F_Dim_OTA_Pre = Nothing
		F_ADT = Nothing
		F_ADT_Ekdosi = Nothing
		F_ADT_Date = Nothing
		F_Child_AA = Nothing
		F_W_Bathmos = Nothing
		Dil_LName = Nothing
		Dil_FNAme = Nothing
		Dil_Sex = Nothing
		Dil_EpagID = Nothing
		Dil_ThriskID = Nothing
		Dil_YpikID = Nothing
		Dil_ADT = Nothing
		Dil_ADT_Ekdosi = Nothing
		Dil_ADT_Date = Nothing
		Dil_AddrRoad = Nothing
		Dil_AddrNo = Nothing
		Dil_AddrCity = Nothing
		Dil_AddrNomos = Nothing
		Dil_AddrCountry = Nothing
		DivD_FullName = Nothing
		DivD_EpagID = Nothing
		DivD_ThriskID = Nothing
		DivD_Address = Nothing
		DivD_ADT = Nothing
		DivD_ADT_Ekdosi = Nothing
		DivD_ADT_Date = Nothing
		Div_Mitr = Nothing
		Div_Mitr_No = Nothing
		Div_Prot = Nothing
		Div_Prot_No = Nothing
		' Div_Prot_IsFinal starts as Nothing, so on a new instance it reads Nothing, not False.
		Div_Prot_IsFinal = Nothing
		W_Comment = Nothing
		M_Mar_OTA_Pre = Nothing
		' Description properties are reset here too, so a new instance carries no text left
		' over from a lookup.
		LixiarxosDescr = Nothing
		W_ThriskDescr = Nothing
		M_EpagDescr = Nothing
		M_ThriskDescr = Nothing
		M_YpikDescr = Nothing
		M_Dim_OtaDescr = Nothing
		M_Dim_DDDescr = Nothing
		M_Mar_OtaDescr = Nothing
		M_Mar_DDDescr = Nothing
		F_EpagDescr = Nothing
		F_ThriskDescr = Nothing
		F_YpikDescr = Nothing
		F_Dim_OtaDescr = Nothing
		F_Dim_DDDescr = Nothing
		Dil_EpagDescr = Nothing
		Dil_ThriskDescr = Nothing
		Dil_YpikDescr = Nothing
		DivD_EpagDescr = Nothing
		DivD_ThriskDescr = Nothing
		' Div_IsAgree is set here with the descriptions rather than next to Div_Prot_IsFinal. The
		' order of these assignments does not matter, since no setter reads another property.
		Div_IsAgree = Nothing
		' M_Mar_Etos and Div_DilDate have no IsNull property. After these lines, their getters'
		' own Is Nothing tests are what return Nothing.
		M_Mar_Etos = Nothing
		Div_DilDate = Nothing
		' These go through the Try-guarded setters and getters. After construction each reads
		' back as Nothing.
		F_Stat_Education = Nothing
		F_Stat_MarStatus = Nothing
		F_Stat_PrevWed = Nothing
		M_Stat_Education = Nothing
		M_Stat_MarStatus = Nothing
		M_Stat_PrevWed = Nothing
		F_BirthYear = Nothing
		M_BirthYear = Nothing
		' The Civil_ dates start as Nothing, so their getters return Nothing through the Is
		' Nothing test, not through the Catch.
		Civil_Aitisi_Adeias_Date = Nothing
		Civil_Aitisi_Telesis_Date = Nothing
		Civil_ProtApospasmatos = Nothing
		Civil_Xorigisi_Adeias_Date = Nothing
		' Civil_isDimarxos starts as Nothing, so it reads Nothing rather than False until it is
		' assigned.
		Civil_isDimarxos = Nothing
		' These KALID keys start empty. They are independent of the OtaID keys assigned above,
		' even though both are joined to the same ListOta table.
		M_Dim_OtaKALID = Nothing
		M_Mar_OtaKALID = Nothing
		F_Dim_OtaKALID = Nothing
		' The KALID descriptions are cleared along with their keys, so a new instance holds no
		' description for a key it does not have.
		M_Dim_OtaKALID_Descr = Nothing
		M_Mar_OtaKALID_Descr = Nothing
		F_Dim_OtaKALID_Descr = Nothing
	End Sub
End Class
