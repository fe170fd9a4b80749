''' <summary>
''' Declares 47 read-write Object properties and no _IsNull flags, so a missing value can only show
''' through the Object itself, and callers cast every read. Several codes sit beside a matching
''' description, such as DimJobID with JobDescr, DimThriskID with ThriskDescr and DimStatusID with
''' Status_Descr. The contract does not keep any pair in step; that is left to whatever implements
''' it. DateBorn and EtosBorn are likewise separate members.
''' </summary>
Public Interface IDimMain

	Property DimMainID() As Object

	Property DimMerida() As Object

	Property DimMelos() As Object

	Property DimEponymo() As Object

	Property DimOnoma() As Object

	Property DimEponFather() As Object

	Property DimOnomaFather() As Object

	Property DimEponMother() As Object

	Property DimOnomaMother() As Object

	Property DateBorn() As Object

	Property DimJobID() As Object

	Property DimThriskID() As Object

	Property DimIthagID() As Object

	Property EtosBorn() As Object

	Property DimStreetName() As Object

	Property DimPerioxhID() As Object

	Property DimStreetNo() As Object

	Property DimZipKatoik() As Object

	Property DimOtaKatoikiaID() As Object

	Property DimDDKatoikiaID() As Object

	Property Adt() As Object

	Property DimGenosGyn() As Object

	Property DimStatusID() As Object

	Property DimBathGamMale() As Object

	Property DimBathGamFemale() As Object

	Property DimGenosMother() As Object

	Property ToposBorn() As Object

	Property DimFyloID() As Object

	Property DimFyloDescr() As Object

	Property DimOikogStatID() As Object

	Property DimArMar() As Object

	Property DimEtosMar() As Object

	Property DimOTAMarID() As Object

	Property DimDDMarID() As Object

	Property Dim_DDID() As Object

	Property Dim_DDDescr() As Object

	Property Kat_NomosDescr() As Object

	Property OtaMarDescr() As Object

	Property DDMarDescr() As Object

	Property DimOTAMar_NomosDescr() As Object

	Property JobDescr() As Object

	Property ThriskDescr() As Object

	Property IthagDescr() As Object

	Property PerioxhDescr() As Object

	Property OtaKatoikiaDescr() As Object

	Property DDKatoikiaDescr() As Object

	Property Status_Descr() As Object
End Interface
