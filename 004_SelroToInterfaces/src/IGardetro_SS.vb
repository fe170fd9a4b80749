''' <summary>
''' Declares a flat record of Object-typed read-write properties for one kind of entry. The members
''' are grouped by prefix: general and register fields, SS_ and SST_ values, a mother set under M_,
''' a father set under F_, a Dil_ set, and a DivD_ and Div_ set. Text descriptors and KALID pairs
''' come last. Any value may hold anything the implementer stores.
''' </summary>
Public Interface IGardetro_SS

    ''' <summary>
    ''' This interface has no IsNull flags, unlike IGardetro_Gen and IGardetro_Death_Dil. An empty field
    ''' can only be detected from the value itself.
    ''' </summary>
    Property SSID()
    ''' <summary>
    ''' ID_Etos through LixiarxosID repeat member names from IGardetro_Gen. A class implementing
    ''' both interfaces can back each pair with one property whose Implements clause lists both
    ''' members.
    ''' </summary>
    Property ID_Etos()
    Property ID_Tomos()
    Property ID_ArTomos()
    Property ID_OTADD_ID()
    Property LixiarxeioAddress()
    Property LixiarxosID()
    Property DilSS_Date()
    Property DilSS_Time()

    Property SS_Location()
    Property SS_SPraxi()
    Property SS_Date()
    Property SST_Edra()
    Property SST_FName()
    Property SST_LName()
    Property SS_ChildLName()
    ''' <summary>
    ''' The M_ and F_ groups list the same members in the same order, from FName through ADT_Date.
    ''' Code handling one parent can mirror the other by swapping the prefix.
    ''' </summary>
    Property M_FName()
    Property M_LName()
    Property MF_Name()
    Property MM_Name()
    Property M_EpagID()
    Property M_ThriskID()
    Property M_YpikID()
    Property M_AddrRoad()
    Property M_AddrNo()
    Property M_AddrCity()
    Property M_AddrNomos()
    Property M_AddrCountry()
    Property M_BirthDate()
    Property M_BirthPlace()
    Property M_Dim_OtaID()
    Property M_Dim_DDID()
    Property M_Dim_AA()
    Property M_ADT()
    Property M_ADT_Ekdosi()
    Property M_ADT_Date()
    Property F_FName()
    Property F_LName()
    Property FF_Name()
    Property FM_Name()
    Property F_EpagID()
    Property F_ThriskID()
    Property F_YpikID()
    Property F_AddrRoad()
    Property F_AddrNo()
    Property F_AddrCity()
    Property F_AddrNomos()
    Property F_AddrCountry()
    Property F_BirthDate()
    Property F_BirthPlace()
    Property F_Dim_OtaID()
    Property F_Dim_DDID()
    Property F_Dim_AA()
    Property F_ADT()
    Property F_ADT_Ekdosi()
    Property F_ADT_Date()
    ''' <summary>
    ''' The Dil_ group uses the same five address parts as M_ and F_ and adds Dil_Sex, which neither
    ''' parent group has.
    ''' </summary>
    Property Dil_LName()
    Property Dil_FName()
    Property Dil_Sex()
    Property Dil_EpagID()
    Property Dil_ThriskID()
    Property Dil_YpikID()
    Property Dil_ADT()
    Property Dil_ADT_Ekdosi()
    Property Dil_ADT_Date()
    Property Dil_AddrRoad()
    Property Dil_AddrNo()
    Property Dil_AddrCity()
    Property Dil_AddrNomos()
    Property Dil_AddrCountry()
    ''' <summary>
    ''' The DivD_ group holds its name as one DivD_FullName and its address as one DivD_Address. It
    ''' cannot be mapped part for part onto the split fields of the Dil_, M_ or F_ groups.
    ''' </summary>
    Property DivD_FullName()
    Property DivD_EpagID()
    Property DivD_ThriskID()
    Property DivD_Address()
    Property DivD_ADT()
    Property DivD_ADT_Ekdosi()
    Property DivD_ADT_Date()
    Property Div_Praxi()
    Property Div_Lixiarxeio()
    Property Div_Date()
    Property Div_Typos()
    Property Div_DilDate()
    Property SS_Comment()

    ''' <summary>
    ''' Descriptors
    ''' </summary>
    Property M_ThriskDescr()
    ''' <summary>
    ''' Each Descr here partners an ID member of the same prefix above. DivD_ has Thrisk and Epag
    ''' descriptors but no Ypik one, because it declares no DivD_YpikID.
    ''' </summary>
    Property F_ThriskDescr()
    Property Dil_ThriskDescr()
    Property DivD_ThriskDescr()
    Property M_YpikDescr()
    Property F_YpikDescr()
    Property Dil_YpikDescr()
    Property M_EpagDescr()
    Property F_EpagDescr()
    Property Dil_EpagDescr()
    Property DivD_EpagDescr()
    ''' <summary>
    ''' ID_OTADD_Descr pairs with ID_OTADD_ID, and LixiarxosName plays the text role for
    ''' LixiarxosID.
    ''' </summary>
    Property ID_OTADD_Descr()
    Property M_Dim_OtaDescr()
    Property F_Dim_OtaDescr()
    Property M_Dim_DDDescr()
    Property F_Dim_DDDescr()
    Property LixiarxosName()

    ''' <summary>
    ''' The Kall AA of
    ''' Anagnorisi
    ''' ID actually.
    ''' </summary>
    Property M_Dim_OtaKALID()
    ''' <summary>
    ''' F_Dim_OtaKALID mirrors M_Dim_OtaKALID, and the two _Descr members that follow pair with them
    ''' in the same order.
    ''' </summary>
    Property F_Dim_OtaKALID()
    Property M_Dim_OtaKALID_Descr()
    Property F_Dim_OtaKALID_Descr()

End Interface
