''' <summary>
''' Declares a wide record contract of Object values. Most come with a read-only _IsNull Boolean,
''' but Dead_Mar_Etos through Stat_Death_OtaKALID, and the five description members at the end, have
''' none, so for those callers can only inspect the value itself. Many codes are mirrored by
''' description members, such as Dead_EpagID with Dead_EpagDescr and Dead_Dim_OtaID with
''' Dead_Dim_OtaDescr; nothing here keeps a code and its description in step. Dates and times are
''' split, as in Death_Date and Death_Time, and, being Object, carry no date type.
''' </summary>
Public Interface IGardetro_Death

	ReadOnly Property DeathID_IsNull() As Boolean

	''' <summary>
	''' DeathID shares its name with the DeathID members of IGardetro_Death_Child and IGardetroMet.
	''' </summary>
	Property DeathID() As Object

	ReadOnly Property ID_Etos_IsNull() As Boolean

	Property ID_Etos() As Object

	ReadOnly Property ID_Tomos_IsNull() As Boolean

	Property ID_Tomos() As Object

	ReadOnly Property ID_ArTomos_IsNull() As Boolean

	Property ID_ArTomos() As Object

	ReadOnly Property ID_OTADD_ID_IsNull() As Boolean

	Property ID_OTADD_ID() As Object

	ReadOnly Property OTA_DDDescr_IsNull() As Boolean

	Property OTA_DDDescr() As Object

	ReadOnly Property LixiarxeioAddress_IsNull() As Boolean

	Property LixiarxeioAddress() As Object

	ReadOnly Property LixiarxosID_IsNull() As Boolean

	Property LixiarxosID() As Object

	ReadOnly Property DilD_Date_IsNull() As Boolean

	Property DilD_Date() As Object

	ReadOnly Property DilD_Time_IsNull() As Boolean

	Property DilD_Time() As Object

	ReadOnly Property D_ArProtokGardetro_IsNull() As Boolean

	Property D_ArProtokGardetro() As Object

	ReadOnly Property DilD_LName_IsNull() As Boolean

	Property DilD_LName() As Object

	ReadOnly Property DilD_FName_IsNull() As Boolean

	Property DilD_FName() As Object

	ReadOnly Property DilD_EpagID_IsNull() As Boolean

	Property DilD_EpagID() As Object

	ReadOnly Property DilD_Age_IsNull() As Boolean

	Property DilD_Age() As Object

	ReadOnly Property DilD_Sex_IsNull() As Boolean

	Property DilD_Sex() As Object

	ReadOnly Property DilD_ADT_IsNull() As Boolean

	Property DilD_ADT() As Object

	ReadOnly Property DilD_ADT_Ekdosi_IsNull() As Boolean

	Property DilD_ADT_Ekdosi() As Object

	ReadOnly Property DilD_ADT_Date_IsNull() As Boolean

	Property DilD_ADT_Date() As Object

	ReadOnly Property DilD_AddrRoad_IsNull() As Boolean

	Property DilD_AddrRoad() As Object

	ReadOnly Property DilD_AddrNo_IsNull() As Boolean

	Property DilD_AddrNo() As Object

	ReadOnly Property DilD_AddrCity_IsNull() As Boolean

	Property DilD_AddrCity() As Object

	ReadOnly Property DilD_AddrNomos_IsNull() As Boolean

	Property DilD_AddrNomos() As Object

	ReadOnly Property DilD_AddrCountry_IsNull() As Boolean

	Property DilD_AddrCountry() As Object

	ReadOnly Property Dead_Lname_IsNull() As Boolean

	Property Dead_Lname() As Object

	ReadOnly Property Dead_Fname_IsNull() As Boolean

	Property Dead_Fname() As Object

	ReadOnly Property Dead_Sex_IsNull() As Boolean

	Property Dead_Sex() As Object

	ReadOnly Property Dead_Genos_IsNull() As Boolean

	Property Dead_Genos() As Object

	ReadOnly Property Dead_EpagID_IsNull() As Boolean

	Property Dead_EpagID() As Object

	ReadOnly Property Dead_MarStatus_IsNull() As Boolean

	Property Dead_MarStatus() As Object

	ReadOnly Property Dead_BirthDate_IsNull() As Boolean

	Property Dead_BirthDate() As Object

	ReadOnly Property Dead_BirthYear_IsNull() As Boolean

	Property Dead_BirthYear() As Object

	ReadOnly Property Dead_BirthPlace_IsNull() As Boolean

	Property Dead_BirthPlace() As Object

	ReadOnly Property Dead_ThriskID_IsNull() As Boolean

	Property Dead_ThriskID() As Object

	ReadOnly Property Dead_YpikID_IsNull() As Boolean

	Property Dead_YpikID() As Object

	ReadOnly Property Dead_AddrRoad_IsNull() As Boolean

	Property Dead_AddrRoad() As Object

	ReadOnly Property Dead_AddrNo_IsNull() As Boolean

	Property Dead_AddrNo() As Object

	ReadOnly Property Dead_AddrCity_IsNull() As Boolean

	Property Dead_AddrCity() As Object

	ReadOnly Property Dead_AddrNomos_IsNull() As Boolean

	Property Dead_AddrNomos() As Object

	ReadOnly Property Dead_AddrCountry_IsNull() As Boolean

	Property Dead_AddrCountry() As Object

	ReadOnly Property Dead_Dim_OTA_Pre_IsNull() As Boolean

	Property Dead_Dim_OTA_Pre() As Object

	ReadOnly Property Dead_Dim_OtaID_IsNull() As Boolean

	Property Dead_Dim_OtaID() As Object

	ReadOnly Property Dead_Dim_DDID_IsNull() As Boolean

	Property Dead_Dim_DDID() As Object

	ReadOnly Property Dead_Dim_No_IsNull() As Boolean

	Property Dead_Dim_No() As Object

	ReadOnly Property Dead_Mar_OTA_Pre_IsNull() As Boolean

	Property Dead_Mar_OTA_Pre() As Object

	ReadOnly Property Dead_Mar_OtaID_IsNull() As Boolean

	Property Dead_Mar_OtaID() As Object

	ReadOnly Property Dead_Mar_DDID_IsNull() As Boolean

	Property Dead_Mar_DDID() As Object

	ReadOnly Property Dead_Mar_No_IsNull() As Boolean

	Property Dead_Mar_No() As Object

	ReadOnly Property DFA_FName_IsNull() As Boolean

	Property DFA_FName() As Object

	ReadOnly Property DFA_LName_IsNull() As Boolean

	Property DFA_LName() As Object

	ReadOnly Property DMA_FName_IsNull() As Boolean

	Property DMA_FName() As Object

	ReadOnly Property DMA_LNAme_IsNull() As Boolean

	Property DMA_LNAme() As Object

	ReadOnly Property DSyz_FName_IsNull() As Boolean

	Property DSyz_FName() As Object

	ReadOnly Property DSyz_LName_IsNull() As Boolean

	Property DSyz_LName() As Object

	ReadOnly Property DSyz_Genos_IsNull() As Boolean

	Property DSyz_Genos() As Object

	ReadOnly Property Death_Place_IsNull() As Boolean

	Property Death_Place() As Object

	ReadOnly Property Death_PlaceSpec_IsNull() As Boolean

	Property Death_PlaceSpec() As Object

	ReadOnly Property Death_Date_IsNull() As Boolean

	Property Death_Date() As Object

	ReadOnly Property Death_Time_IsNull() As Boolean

	Property Death_Time() As Object

	ReadOnly Property Death_Cause_IsNull() As Boolean

	Property Death_Cause() As Object

	ReadOnly Property DD_Name_IsNull() As Boolean

	Property DD_Name() As Object

	ReadOnly Property DD_Location_IsNull() As Boolean

	Property DD_Location() As Object

	ReadOnly Property DD_CertDate_IsNull() As Boolean

	Property DD_CertDate() As Object

	ReadOnly Property Death_Comments_IsNull() As Boolean

	Property Death_Comments() As Object

	Property Dead_Mar_Etos() As Object

	Property Stat_Syz_Age() As Object

	Property Stat_Death_OTAID() As Object

	Property Stat_Death_DDID() As Object

	Property Stat_Death_Place() As Object

	Property DilD_Grafeio() As Object

	Property DilD_Grafeio_Phone() As Object

	Property Stat_Death_Certification() As Object

	Property Dead_Dim_OtaKALID() As Object

	Property Dead_Mar_OtaKALID() As Object

	Property Stat_Death_OtaKALID() As Object

	ReadOnly Property LixiarxosName_IsNull() As Boolean

	Property LixiarxosName() As Object

	ReadOnly Property DilD_EpagDescr_IsNull() As Boolean

	Property DilD_EpagDescr() As Object

	ReadOnly Property Dead_EpagDescr_IsNull() As Boolean

	Property Dead_EpagDescr() As Object

	ReadOnly Property Dead_ThriskDescr_IsNull() As Boolean

	Property Dead_ThriskDescr() As Object

	ReadOnly Property Dead_YpikDescr_IsNull() As Boolean

	Property Dead_YpikDescr() As Object

	ReadOnly Property Dead_Dim_OtaDescr_IsNull() As Boolean

	Property Dead_Dim_OtaDescr() As Object

	ReadOnly Property Dead_Dim_DDDescr_IsNull() As Boolean

	Property Dead_Dim_DDDescr() As Object

	ReadOnly Property Dead_Mar_OtaDescr_IsNull() As Boolean

	Property Dead_Mar_OtaDescr() As Object

	ReadOnly Property Dead_Mar_DDDescr_IsNull() As Boolean

	Property Dead_Mar_DDDescr() As Object

	Property Stat_Death_OtaDescr() As Object

	Property Stat_Death_DDDescr() As Object

	Property Dead_Dim_OtaKALID_Descr() As Object

	Property Dead_Mar_OtaKALID_Descr() As Object

	Property Stat_Death_OtaKALID_Descr() As Object

End Interface
