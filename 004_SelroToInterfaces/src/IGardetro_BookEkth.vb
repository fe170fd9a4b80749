''' <summary>
''' Declares 34 read-write Object properties with no _IsNull flags. Several codes sit beside a
''' description of the same thing: Gardetro_EkthDilousJobID beside JobDescr, Gardetro_LixiarxosID
''' beside LixiarxosName, and Gardetro_EkthKatigID beside EkthCat_Descr and EkthCat_Template. The
''' Dilous OTA and DD codes also sit beside their _Descr members. Each member is stored
''' independently, so keeping a code and its description consistent falls to the implementer.
''' Gardetro_EkthDilDate and Gardetro_EkthDilTime are also kept apart.
''' </summary>
Public Interface IGardetro_BookEkth

	Property Gardetro_EkthID() As Object

	Property Gardetro_EkthEtos() As Object

	Property Gardetro_EkthTomos() As Object

	Property Gardetro_EkthArTomos() As Object

	''' <summary>
	''' ID_OTADD_ID and OTA_DDDescr have the same names as IGardetro_Death members.
	''' </summary>
	Property ID_OTADD_ID() As Object

	Property OTA_DDDescr() As Object

	Property Gardetro_EkthDate() As Object

	Property Gardetro_EkthEgegram_F() As Object

	Property Gardetro_EkthEgegram_L() As Object

	Property Gardetro_EkthDescr() As Object

	Property Gardetro_EkthSxolia() As Object

	Property Gardetro_EkthKatigID() As Object

	Property Gardetro_EkthDilEtos() As Object

	Property Gardetro_EkthDilDate() As Object

	Property Gardetro_EkthDilTime() As Object

	Property Gardetro_LixiarxosID() As Object

	Property Gardetro_EkthDilNumber() As Object

	Property Gardetro_EkthDilousFylo() As Object

	Property Gardetro_EkthDilousEpon() As Object

	Property Gardetro_EkthDilousOnoma() As Object

	Property Gardetro_EkthDilousJobID() As Object

	Property Gardetro_EkthDilousADT() As Object

	Property Gardetro_EkthDilousArxiADT() As Object

	Property Gardetro_EkthDilousAge() As Object

	Property Gardetro_EkthDilousAddress() As Object

	Property Gardetro_EkthDilousOTAID() As Object

	Property Gardetro_EkthDilousDDID() As Object

	Property Gardetro_EkthDilousOta_Pre() As Object

	Property EkthCat_Descr() As Object

	Property EkthCat_Template() As Object

	Property LixiarxosName() As Object

	Property JobDescr() As Object

	Property Gardetro_EkthDilousOTA_Descr() As Object

	Property Gardetro_EkthDilousDD_Descr() As Object

End Interface
