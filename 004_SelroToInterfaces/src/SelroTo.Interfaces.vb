''' <summary>
''' Declares property-only contracts that implementing classes must fulfil, with no methods, events
''' or logic. Most values are Object properties paired with a read-only Boolean property whose name
''' adds _IsNull, so a caller can test for absence without inspecting the value. How that flag is
''' set is left entirely to each implementing class. Because values are Object, any type can be
''' assigned, and readers must convert what they get back, so a type mismatch shows up only at run
''' time. Several contracts reuse member names such as RoleDescr, OtaDescr or NomosID, and one VB
''' property can satisfy members of several interfaces through a comma-separated Implements clause.
''' </summary>
Public Interface ITable_TwoFields


  ''' <summary>
  ''' Unlike most contracts below, neither field has an _IsNull companion, so callers can judge
  ''' absence only by inspecting the returned Object itself.
  ''' </summary>
  Property T_ID() As Object
  Property T_Descr() As Object




End Interface


''' <summary>
''' An implementing class must supply every member, so adding a property here stops each implementer
''' from compiling until it adds a matching member. Members fall into prefix groups (W_, WT_, M_,
''' MF_, MM_, F_, FF_, FM_, Dil_, DivD_, Div_ and a few unprefixed ones).
''' </summary>
Public Interface IGardetro_Wed

  ''' <summary>
  ''' From here to Div_Teles_Pist each value property is preceded by its own read-only _IsNull flag.
  ''' The contract gives the flag no setter, so whatever marks a value as absent lives in the
  ''' implementing class.
  ''' </summary>
  ReadOnly Property WedID_IsNull() As Boolean
  ''' <summary>
  ''' With Option Strict On, callers must cast or convert this before comparing or doing arithmetic.
  ''' A wrong runtime type surfaces as an InvalidCastException at that conversion, not when the
  ''' value is assigned.
  ''' </summary>
  Property WedID() As Object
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
  ''' <summary>
  ''' IGardetro_Wed declares LixiarxosID and LixiarxosID_IsNull with the same names and types as
  ''' ILixiarxos, so a class implementing both can back each pair with a single property.
  ''' </summary>
  Property LixiarxosID() As Object
  ReadOnly Property DilW_Date_IsNull() As Boolean
  ''' <summary>
  ''' Date and time are separate properties here and again in W_Date/W_Time, and nothing in the
  ''' contract combines them. Code that needs a single moment must join the two values itself,
  ''' checking both _IsNull flags first.
  ''' </summary>
  Property DilW_Date() As Object
  ReadOnly Property DilW_Time_IsNull() As Boolean
  Property DilW_Time() As Object
  ReadOnly Property W_Location_IsNull() As Boolean
  Property W_Location() As Object
  ReadOnly Property W_Type_IsNull() As Boolean
  Property W_Type() As Object
  ReadOnly Property W_ThriskID_IsNull() As Boolean
  Property W_ThriskID() As Object
  ReadOnly Property W_PlaceType_IsNull() As Boolean
  Property W_PlaceType() As Object
  ReadOnly Property W_Place_IsNull() As Boolean
  Property W_Place() As Object
  ReadOnly Property W_Date_IsNull() As Boolean
  Property W_Date() As Object
  ReadOnly Property W_Time_IsNull() As Boolean
  Property W_Time() As Object
  ReadOnly Property WT_Title_IsNull() As Boolean
  Property WT_Title() As Object
  ReadOnly Property WT_FName_IsNull() As Boolean
  Property WT_FName() As Object
  ReadOnly Property WT_LName_IsNull() As Boolean
  Property WT_LName() As Object
  ReadOnly Property WML_No_IsNull() As Boolean
  Property WML_No() As Object
  ReadOnly Property WML_Ekdotis_IsNull() As Boolean
  Property WML_Ekdotis() As Object
  ReadOnly Property WFL_No_IsNull() As Boolean
  Property WFL_No() As Object
  ReadOnly Property WFL_Ekdotis_IsNull() As Boolean
  Property WFL_Ekdotis() As Object
  ReadOnly Property W_ChildLName_IsNull() As Boolean
  Property W_ChildLName() As Object
  ''' <summary>
  ''' The M_ and F_ groups run in parallel with matching suffixes. The F_ side has no Mar_ members
  ''' (no Mar_OtaID, Mar_DDID, Mar_AA, Mar_OTA_Pre, Mar_Etos or Mar_OtaKALID) and adds F_Genos,
  ''' which M_ lacks. Code that handles both sides in one routine cannot assume identical member
  ''' sets.
  ''' </summary>
  ReadOnly Property M_FName_IsNull() As Boolean
  Property M_FName() As Object
  ReadOnly Property M_LName_IsNull() As Boolean
  Property M_LName() As Object
  ReadOnly Property MF_FName_IsNull() As Boolean
  Property MF_FName() As Object
  ReadOnly Property MF_LName_IsNull() As Boolean
  Property MF_LName() As Object
  ReadOnly Property MM_FName_IsNull() As Boolean
  Property MM_FName() As Object
  ReadOnly Property MM_LName_IsNull() As Boolean
  Property MM_LName() As Object
  ReadOnly Property MM_Genos_IsNull() As Boolean
  Property MM_Genos() As Object
  ''' <summary>
  ''' Each ID here has a matching Descr member further down, such as M_EpagDescr. The two are
  ''' independent properties that the contract does not keep in step, so code that changes one is
  ''' responsible for the other.
  ''' </summary>
  ReadOnly Property M_EpagID_IsNull() As Boolean
  Property M_EpagID() As Object
  ReadOnly Property M_ThriskID_IsNull() As Boolean
  Property M_ThriskID() As Object
  ReadOnly Property M_YpikID_IsNull() As Boolean
  Property M_YpikID() As Object
  ReadOnly Property M_AddrRoad_IsNull() As Boolean
  Property M_AddrRoad() As Object
  ReadOnly Property M_AddrNo_IsNull() As Boolean
  Property M_AddrNo() As Object
  ReadOnly Property M_AddrCity_IsNull() As Boolean
  Property M_AddrCity() As Object
  ReadOnly Property M_AddrNomos_IsNull() As Boolean
  Property M_AddrNomos() As Object
  ReadOnly Property M_AddrCountry_IsNull() As Boolean
  Property M_AddrCountry() As Object
  ''' <summary>
  ''' M_BirthDate, M_Age and the later M_BirthYear are three separate properties, and none is
  ''' derived from another here. An implementer or caller that fills one must decide whether the
  ''' others should agree.
  ''' </summary>
  ReadOnly Property M_BirthDate_IsNull() As Boolean
  Property M_BirthDate() As Object
  ReadOnly Property M_Age_IsNull() As Boolean
  Property M_Age() As Object
  ReadOnly Property M_Dim_OtaID_IsNull() As Boolean
  Property M_Dim_OtaID() As Object
  ReadOnly Property M_Dim_DDID_IsNull() As Boolean
  Property M_Dim_DDID() As Object
  ReadOnly Property M_Dim_AA_IsNull() As Boolean
  Property M_Dim_AA() As Object
  ReadOnly Property M_Dim_OTA_Pre_IsNull() As Boolean
  Property M_Dim_OTA_Pre() As Object
  ReadOnly Property M_ADT_IsNull() As Boolean
  Property M_ADT() As Object
  ReadOnly Property M_ADT_Ekdosi_IsNull() As Boolean
  Property M_ADT_Ekdosi() As Object
  ReadOnly Property M_ADT_Date_IsNull() As Boolean
  Property M_ADT_Date() As Object
  ReadOnly Property M_Child_AA_IsNull() As Boolean
  Property M_Child_AA() As Object
  ReadOnly Property M_W_Bathmos_IsNull() As Boolean
  Property M_W_Bathmos() As Object
  ReadOnly Property M_Mar_OtaID_IsNull() As Boolean
  Property M_Mar_OtaID() As Object
  ReadOnly Property M_Mar_DDID_IsNull() As Boolean
  Property M_Mar_DDID() As Object
  ReadOnly Property M_Mar_AA_IsNull() As Boolean
  Property M_Mar_AA() As Object
  ReadOnly Property F_FName_IsNull() As Boolean
  Property F_FName() As Object
  ReadOnly Property F_LName_IsNull() As Boolean
  Property F_LName() As Object
  ReadOnly Property F_Genos_IsNull() As Boolean
  Property F_Genos() As Object
  ReadOnly Property FF_FName_IsNull() As Boolean
  Property FF_FName() As Object
  ReadOnly Property FF_LName_IsNull() As Boolean
  Property FF_LName() As Object
  ReadOnly Property FM_FName_IsNull() As Boolean
  Property FM_FName() As Object
  ReadOnly Property FM_LName_IsNull() As Boolean
  Property FM_LName() As Object
  ReadOnly Property FM_Genos_IsNull() As Boolean
  Property FM_Genos() As Object
  ReadOnly Property F_EpagID_IsNull() As Boolean
  Property F_EpagID() As Object
  ReadOnly Property F_ThriskID_IsNull() As Boolean
  Property F_ThriskID() As Object
  ReadOnly Property F_YpikID_IsNull() As Boolean
  Property F_YpikID() As Object
  ReadOnly Property F_AddrRoad_IsNull() As Boolean
  Property F_AddrRoad() As Object
  ReadOnly Property F_AddrNo_IsNull() As Boolean
  Property F_AddrNo() As Object
  ReadOnly Property F_AddrCity_IsNull() As Boolean
  Property F_AddrCity() As Object
  ReadOnly Property F_AddrNomos_IsNull() As Boolean
  Property F_AddrNomos() As Object
  ReadOnly Property F_AddrCountry_IsNull() As Boolean
  Property F_AddrCountry() As Object
  ReadOnly Property F_BirthDate_IsNull() As Boolean
  Property F_BirthDate() As Object
  ReadOnly Property F_Age_IsNull() As Boolean
  Property F_Age() As Object
  ReadOnly Property F_Dim_OtaID_IsNull() As Boolean
  Property F_Dim_OtaID() As Object
  ReadOnly Property F_Dim_DDID_IsNull() As Boolean
  Property F_Dim_DDID() As Object
  ReadOnly Property F_Dim_AA_IsNull() As Boolean
  Property F_Dim_AA() As Object
  ReadOnly Property F_Dim_OTA_Pre_IsNull() As Boolean
  Property F_Dim_OTA_Pre() As Object
  ReadOnly Property F_ADT_IsNull() As Boolean
  Property F_ADT() As Object
  ReadOnly Property F_ADT_Ekdosi_IsNull() As Boolean
  Property F_ADT_Ekdosi() As Object
  ReadOnly Property F_ADT_Date_IsNull() As Boolean
  Property F_ADT_Date() As Object
  ReadOnly Property F_Child_AA_IsNull() As Boolean
  Property F_Child_AA() As Object
  ReadOnly Property F_W_Bathmos_IsNull() As Boolean
  Property F_W_Bathmos() As Object
  ReadOnly Property Dil_LName_IsNull() As Boolean
  Property Dil_LName() As Object
  ''' <summary>
  ''' VB identifiers ignore case, so Dil_FNAme, Dil_FName and DIL_FNAME all bind to this one member,
  ''' and an Implements clause may use any of those spellings.
  ''' </summary>
  ReadOnly Property Dil_FNAme_IsNull() As Boolean
  Property Dil_FNAme() As Object
  ReadOnly Property Dil_Sex_IsNull() As Boolean
  Property Dil_Sex() As Object
  ReadOnly Property Dil_EpagID_IsNull() As Boolean
  Property Dil_EpagID() As Object
  ReadOnly Property Dil_ThriskID_IsNull() As Boolean
  Property Dil_ThriskID() As Object
  ReadOnly Property Dil_YpikID_IsNull() As Boolean
  Property Dil_YpikID() As Object
  ReadOnly Property Dil_ADT_IsNull() As Boolean
  Property Dil_ADT() As Object
  ReadOnly Property Dil_ADT_Ekdosi_IsNull() As Boolean
  Property Dil_ADT_Ekdosi() As Object
  ReadOnly Property Dil_ADT_Date_IsNull() As Boolean
  Property Dil_ADT_Date() As Object
  ReadOnly Property Dil_AddrRoad_IsNull() As Boolean
  Property Dil_AddrRoad() As Object
  ReadOnly Property Dil_AddrNo_IsNull() As Boolean
  Property Dil_AddrNo() As Object
  ReadOnly Property Dil_AddrCity_IsNull() As Boolean
  Property Dil_AddrCity() As Object
  ReadOnly Property Dil_AddrNomos_IsNull() As Boolean
  Property Dil_AddrNomos() As Object
  ReadOnly Property Dil_AddrCountry_IsNull() As Boolean
  Property Dil_AddrCountry() As Object
  ''' <summary>
  ''' The DivD_ group carries a single DivD_FullName and DivD_Address, whereas the M_, F_ and Dil_
  ''' groups split names and addresses into parts. Code that copies between groups must join or
  ''' split the values itself.
  ''' </summary>
  ReadOnly Property DivD_FullName_IsNull() As Boolean
  Property DivD_FullName() As Object
  ReadOnly Property DivD_EpagID_IsNull() As Boolean
  Property DivD_EpagID() As Object
  ReadOnly Property DivD_ThriskID_IsNull() As Boolean
  Property DivD_ThriskID() As Object
  ReadOnly Property DivD_Address_IsNull() As Boolean
  Property DivD_Address() As Object
  ReadOnly Property DivD_ADT_IsNull() As Boolean
  Property DivD_ADT() As Object
  ReadOnly Property DivD_ADT_Ekdosi_IsNull() As Boolean
  Property DivD_ADT_Ekdosi() As Object
  ReadOnly Property DivD_ADT_Date_IsNull() As Boolean
  Property DivD_ADT_Date() As Object
  ReadOnly Property Div_Mitr_IsNull() As Boolean
  Property Div_Mitr() As Object
  ReadOnly Property Div_Mitr_No_IsNull() As Boolean
  Property Div_Mitr_No() As Object
  ReadOnly Property Div_Prot_IsNull() As Boolean
  Property Div_Prot() As Object
  ReadOnly Property Div_Prot_No_IsNull() As Boolean
  Property Div_Prot_No() As Object
  ''' <summary>
  ''' Even members named Is... are typed Object, so readers must convert with CBool or similar.
  ''' Absence is reported separately by the _IsNull flag, which leaves callers with three cases: a
  ''' value that converts to True, one that converts to False, and no value.
  ''' </summary>
  ReadOnly Property Div_Prot_IsFinal_IsNull() As Boolean
  Property Div_Prot_IsFinal() As Object
  ReadOnly Property Div_IsAgree_IsNull() As Boolean
  Property Div_IsAgree() As Object
  ReadOnly Property Div_ParEndika_IsNull() As Boolean
  Property Div_ParEndika() As Object
  ReadOnly Property M_BirthPlace_IsNull() As Boolean
  Property M_BirthPlace() As Object
  ReadOnly Property F_BirthPlace_IsNull() As Boolean
  Property F_BirthPlace() As Object
  ReadOnly Property M_Mar_OTA_Pre_IsNull() As Boolean
  Property M_Mar_OTA_Pre() As Object
  ReadOnly Property LixiarxosDescr_IsNull() As Boolean
  Property LixiarxosDescr() As Object
  ReadOnly Property W_ThriskDescr_IsNull() As Boolean
  Property W_ThriskDescr() As Object
  ReadOnly Property M_EpagDescr_IsNull() As Boolean
  Property M_EpagDescr() As Object
  ReadOnly Property M_ThriskDescr_IsNull() As Boolean
  Property M_ThriskDescr() As Object
  ReadOnly Property M_YpikDescr_IsNull() As Boolean
  Property M_YpikDescr() As Object
  ReadOnly Property M_Dim_OtaDescr_IsNull() As Boolean
  Property M_Dim_OtaDescr() As Object
  ReadOnly Property M_Dim_DDDescr_IsNull() As Boolean
  Property M_Dim_DDDescr() As Object
  ReadOnly Property M_Mar_OtaDescr_IsNull() As Boolean
  Property M_Mar_OtaDescr() As Object
  ReadOnly Property M_Mar_DDDescr_IsNull() As Boolean
  Property M_Mar_DDDescr() As Object
  ReadOnly Property F_EpagDescr_IsNull() As Boolean
  Property F_EpagDescr() As Object
  ReadOnly Property F_ThriskDescr_IsNull() As Boolean
  Property F_ThriskDescr() As Object
  ReadOnly Property F_YpikDescr_IsNull() As Boolean
  Property F_YpikDescr() As Object
  ReadOnly Property F_Dim_OtaDescr_IsNull() As Boolean
  Property F_Dim_OtaDescr() As Object
  ReadOnly Property F_Dim_DDDescr_IsNull() As Boolean
  Property F_Dim_DDDescr() As Object
  ReadOnly Property Dil_EpagDescr_IsNull() As Boolean
  Property Dil_EpagDescr() As Object
  ReadOnly Property Dil_ThriskDescr_IsNull() As Boolean
  Property Dil_ThriskDescr() As Object
  ReadOnly Property Dil_YpikDescr_IsNull() As Boolean
  Property Dil_YpikDescr() As Object
  ReadOnly Property DivD_EpagDescr_IsNull() As Boolean
  Property DivD_EpagDescr() As Object
  ReadOnly Property DivD_ThriskDescr_IsNull() As Boolean
  Property DivD_ThriskDescr() As Object
  ReadOnly Property W_Comment_IsNull() As Boolean
  Property W_Comment() As Object
  ReadOnly Property Div_Teles_Pist_IsNull() As Boolean
  Property Div_Teles_Pist() As Object

  ''' <summary>
  ''' From here to the end of the interface, properties have no _IsNull companion, so the flag
  ''' pattern above cannot be applied uniformly. Code that looks up name &amp; "_IsNull" by
  ''' reflection would find no such property for these members.
  ''' </summary>
  Property Div_DilDate() As Object
  Property M_BirthYear() As Object
  Property F_BirthYear() As Object
  Property Civil_Aitisi_Telesis_Date() As Object
  Property Civil_Aitisi_Adeias_Date() As Object
  Property Civil_Xorigisi_Adeias_Date() As Object
  Property Civil_ProtApospasmatos() As Object
  Property Civil_isDimarxos() As Object


  Property M_Mar_Etos() As Object
  Property M_Stat_MarStatus() As Object
  Property M_Stat_PrevWed() As Object
  Property M_Stat_Education() As Object
  Property F_Stat_MarStatus() As Object
  Property F_Stat_PrevWed() As Object
  Property F_Stat_Education() As Object
  ''' <summary>
  ''' The KALID properties form another identifier set beside the Dim_ and Mar_ OtaID members, each
  ''' with a _Descr partner below. As with the rest of the F_ group, there is no F_Mar_ counterpart.
  ''' </summary>
  Property M_Dim_OtaKALID() As Object

  Property M_Mar_OtaKALID() As Object
  Property F_Dim_OtaKALID() As Object


  Property M_Dim_OtaKALID_Descr() As Object
  Property M_Mar_OtaKALID_Descr() As Object
  Property F_Dim_OtaKALID_Descr() As Object

End Interface


Public Interface ILixiarxos


  ReadOnly Property LixiarxosID_IsNull() As Boolean
  Property LixiarxosID() As Object
  ReadOnly Property LixiarxosName_IsNull() As Boolean
  Property LixiarxosName() As Object
  ''' <summary>
  ''' IsDefault is Object with a separate null flag, so a reader must convert it before using it as
  ''' a condition, and must treat the flagged-null case on its own.
  ''' </summary>
  ReadOnly Property IsDefault_IsNull() As Boolean
  Property IsDefault() As Object
  ReadOnly Property LixiarxosText_IsNull() As Boolean
  Property LixiarxosText() As Object
  ''' <summary>
  ''' ActiveFrom and ActiveTo have no _IsNull flags, and nothing in the contract requires ActiveFrom
  ''' to come before ActiveTo. Any range check belongs to the caller or the implementing class.
  ''' </summary>
  Property ActiveFrom() As Object
  Property ActiveTo() As Object

End Interface

Public Interface INames


  ReadOnly Property NameID_IsNull() As Boolean
  Property NameID() As Object
  ReadOnly Property NameDescr_IsNull() As Boolean
  Property NameDescr() As Object

End Interface

''' <summary>
''' INomarxia and INomos have the same member names and types as IOta's NomarxID/NomarxDescr and
''' NomosID/NomosDescr pairs. A class implementing IOta can therefore expose these contracts through
''' the same properties.
''' </summary>
Public Interface INomarxia


  ReadOnly Property NomarxID_IsNull() As Boolean
  Property NomarxID() As Object
  ReadOnly Property NomarxDescr_IsNull() As Boolean
  Property NomarxDescr() As Object

End Interface

Public Interface INomos


  ReadOnly Property NomosID_IsNull() As Boolean
  Property NomosID() As Object
  ReadOnly Property NomosDescr_IsNull() As Boolean
  Property NomosDescr() As Object

End Interface

Public Interface IOTA_Params


  ''' <summary>
  ''' The capitalization differs from Ota_IsDimos on the next line, which VB ignores. The flag and
  ''' the value pair only by naming convention, since an interface cannot link them.
  ''' </summary>
  ReadOnly Property Ota_IsDImos_IsNull() As Boolean
  Property Ota_IsDimos() As Object
  ReadOnly Property Ota_Text_IsNull() As Boolean
  Property Ota_Text() As Object
  ReadOnly Property Ota_Name_IsNull() As Boolean
  Property Ota_Name() As Object
  ReadOnly Property Ota_Name_Gen_IsNull() As Boolean
  Property Ota_Name_Gen() As Object
  ReadOnly Property Ota_Nomarxia_IsNull() As Boolean
  Property Ota_Nomarxia() As Object
  ReadOnly Property Ota_Perifereia_IsNull() As Boolean
  Property Ota_Perifereia() As Object
  ReadOnly Property Ota_DD_ID_IsNull() As Boolean
  Property Ota_DD_ID() As Object
  ReadOnly Property Ota_ID_IsNull() As Boolean
  Property Ota_ID() As Object
  ''' <summary>
  ''' TorlafenKeys is typed Object like every other member, so its shape is set by the implementing
  ''' class, not by this contract.
  ''' </summary>
  ReadOnly Property TorlafenKeys_IsNull() As Boolean
  Property TorlafenKeys() As Object
  ReadOnly Property OtaDescr_IsNull() As Boolean
  Property OtaDescr() As Object
  ReadOnly Property OtaDDDescr_IsNull() As Boolean
  Property OtaDDDescr() As Object
End Interface

''' <summary>
''' IOta shares OtaDescr and OtaDescr_IsNull with IOTA_Params, as well as the Nomos and Nomarx pairs
''' noted above. One implementing property can be listed against several interface members.
''' </summary>
Public Interface IOta

  ReadOnly Property OtaID_IsNull() As Boolean
  Property OtaID() As Object
  ReadOnly Property IsDimos_IsNull() As Boolean
  Property IsDimos() As Object
  ReadOnly Property OtaDescr_IsNull() As Boolean
  Property OtaDescr() As Object
  ReadOnly Property NomosID_IsNull() As Boolean
  Property NomosID() As Object
  ReadOnly Property NomarxID_IsNull() As Boolean
  Property NomarxID() As Object
  ReadOnly Property OtaPopul_IsNull() As Boolean
  Property OtaPopul() As Object
  ReadOnly Property IsSpecialGardetro_IsNull() As Boolean
  Property IsSpecialGardetro() As Object
  ReadOnly Property Kod_Eklog_IsNull() As Boolean
  Property Kod_Eklog() As Object
  ReadOnly Property NomosDescr_IsNull() As Boolean
  Property NomosDescr() As Object
  ReadOnly Property NomarxDescr_IsNull() As Boolean
  Property NomarxDescr() As Object
End Interface
''' <summary>
''' ReportID ties a parameter to an IReport by value only, with no object reference in the contract.
''' Finding a report's parameters is a matter of matching IDs in caller code.
''' </summary>
Public Interface IReportParameter


  ReadOnly Property ParameterID_IsNull() As Boolean
  Property ParameterID() As Object
  ReadOnly Property ReportID_IsNull() As Boolean
  Property ReportID() As Object
  ReadOnly Property Caption_IsNull() As Boolean
  Property Caption() As Object
  ReadOnly Property Name_IsNull() As Boolean
  Property Name() As Object
  ReadOnly Property ParameterType_IsNull() As Boolean
  Property ParameterType() As Object
  ReadOnly Property SQLQuery_IsNull() As Boolean
  Property SQLQuery() As Object
  ''' <summary>
  ''' Sequence is Object, so sorting by it needs an explicit numeric conversion. Compared as
  ''' strings, "10" sorts before "2", which would put the tenth parameter ahead of the second.
  ''' </summary>
  ReadOnly Property Sequence_IsNull() As Boolean
  Property Sequence() As Object
  ''' <summary>
  ''' P_Enabled has no _IsNull flag, unlike the rest of this contract, so callers must handle an
  ''' empty value by inspecting P_Enabled directly.
  ''' </summary>
  Property P_Enabled() As Object

End Interface
Public Interface IReport


  ReadOnly Property ReportID_IsNull() As Boolean
  Property ReportID() As Object
  ReadOnly Property ReportTitle_IsNull() As Boolean
  Property ReportTitle() As Object
  ReadOnly Property SQLQuery_IsNull() As Boolean
  ''' <summary>
  ''' IReport and IReportParameter both declare SQLQuery and Sequence with identical signatures. A
  ''' class implementing both must decide in its Implements clauses whether they share storage.
  ''' </summary>
  Property SQLQuery() As Object
  ReadOnly Property ReportType_IsNull() As Boolean
  Property ReportType() As Object
  ReadOnly Property Sequence_IsNull() As Boolean
  Property Sequence() As Object
  ReadOnly Property ReportFileName_IsNull() As Boolean
  Property ReportFileName() As Object
  ReadOnly Property ReportCategory_IsNull() As Boolean
  Property ReportCategory() As Object
End Interface

Public Interface IRole


  ReadOnly Property RoleID_IsNull() As Boolean
  Property RoleID() As Object
  ReadOnly Property RoleDescr_IsNull() As Boolean
  Property RoleDescr() As Object
  ''' <summary>
  ''' AppID and AppName are independent Object properties, and nothing here requires them to
  ''' describe the same application. The same applies to the copies in IUserRole.
  ''' </summary>
  ReadOnly Property AppID_IsNull() As Boolean
  Property AppID() As Object
  ReadOnly Property AppName_IsNull() As Boolean
  Property AppName() As Object

End Interface


Public Interface ISurnames


  ReadOnly Property SurnameID_IsNull() As Boolean
  Property SurnameID() As Object
  ReadOnly Property SurnameDescr_IsNull() As Boolean
  Property SurnameDescr() As Object

End Interface

Public Interface IThriskeuma


  ReadOnly Property ThriskID_IsNull() As Boolean
  Property ThriskID() As Object
  ReadOnly Property ThriskDescr_IsNull() As Boolean
  Property ThriskDescr() As Object

End Interface
''' <summary>
''' Neither member has an _IsNull flag. Executed is Object rather than Boolean, so a caller must
''' convert it before using it in a condition.
''' </summary>
Public Interface IUpdate_ParamTables


  Property SQLStatement() As Object
  Property Executed() As Object
End Interface
Public Interface IUserRight


  ReadOnly Property RoleID_IsNull() As Boolean
  Property RoleID() As Object
  ReadOnly Property ActionID_IsNull() As Boolean
  Property ActionID() As Object
  ReadOnly Property ActionDescr_IsNull() As Boolean
  Property ActionDescr() As Object
  ReadOnly Property RoleDescr_IsNull() As Boolean
  Property RoleDescr() As Object
  ''' <summary>
  ''' Both ActionAppID and RoleAppID are carried, and the contract does not require them to be
  ''' equal. Code that relies on an action and a role belonging to the same application must compare
  ''' them itself.
  ''' </summary>
  ReadOnly Property ActionAppID_IsNull() As Boolean
  Property ActionAppID() As Object
  ReadOnly Property RoleAppID_IsNull() As Boolean
  Property RoleAppID() As Object

End Interface

''' <summary>
''' IUserRole repeats RoleID, RoleDescr, AppID and AppName from IRole with the same signatures. One
''' class can implement both and route each pair to a single property.
''' </summary>
Public Interface IUserRole


  ReadOnly Property UserID_IsNull() As Boolean
  Property UserID() As Object
  ReadOnly Property RoleID_IsNull() As Boolean
  Property RoleID() As Object
  ReadOnly Property RoleDescr_IsNull() As Boolean
  Property RoleDescr() As Object
  ReadOnly Property AppName_IsNull() As Boolean
  Property AppName() As Object
  ReadOnly Property AppID_IsNull() As Boolean
  Property AppID() As Object
  ReadOnly Property UserFullName_IsNull() As Boolean
  Property UserFullName() As Object

End Interface
Public Interface IWT_Name


  ReadOnly Property WT_NameID_IsNull() As Boolean
  Property WT_NameID() As Object
  ReadOnly Property WT_NameDescr_IsNull() As Boolean
  Property WT_NameDescr() As Object
  ''' <summary>
  ''' WT_Title has no _IsNull flag here, while IGardetro_Wed declares a WT_Title with a flag. A
  ''' class implementing both must supply both members, even if one property backs them.
  ''' </summary>
  Property WT_Title() As Object

End Interface

Public Interface IWed_Place


  ReadOnly Property W_PlaceID_IsNull() As Boolean
  Property W_PlaceID() As Object
  ReadOnly Property W_PlaceDescr_IsNull() As Boolean
  Property W_PlaceDescr() As Object

End Interface
''' <summary>
''' ISurnames, IThriskeuma, INames, IWed_Place and this contract all have the same ID-and-Descr
''' shape as ITable_TwoFields, but none inherits it. Code written against ITable_TwoFields cannot
''' accept them without a wrapper that maps the members.
''' </summary>
Public Interface IYpikootita


  ReadOnly Property YpikID_IsNull() As Boolean
  Property YpikID() As Object
  ReadOnly Property YpikDescr_IsNull() As Boolean
  Property YpikDescr() As Object

End Interface
