''' <summary>
''' Declares a wide record grouped by #Region into General, Child, Dilotis, Father, Mother, VAP_,
''' Onomatodosia, death, classification and Desriptors blocks. Most values are read-write properties
''' with no As clause, so they are typed Object. Each is paired with a read-only Boolean of the same
''' name plus _IsNull, which callers test before reading the value. How a flag stays in step with
''' its value is left wholly to the implementer. The members after the Comments, XMLSync and
''' Paravolo blocks, from Vap_Dilon_ID to the KALID set, have no flag at all.
''' </summary>
Public Interface IGardetro_Gen

#Region " General "
    ''' <summary>
    ''' Here the flag comes before its value, and the pairs keep that order down to IsCourier. A
    ''' flag is ReadOnly, so marking a value empty has to happen through the implementer's own
    ''' setter or loading logic.
    ''' </summary>
    ReadOnly Property GenID_IsNull() As Boolean
    Property GenID()
    ReadOnly Property ID_Etos_IsNull() As Boolean
    Property ID_Etos()
    ReadOnly Property ID_Tomos_IsNull() As Boolean
    Property ID_Tomos()
    ReadOnly Property ID_ArTomos_IsNull() As Boolean
    Property ID_ArTomos()
    ''' <summary>
    ''' ID_OTADD_ID pairs with OTA_DDDescr rather than a matching ID_OTADD_Descr. A maintainer
    ''' searching by prefix will miss the descriptor.
    ''' </summary>
    ReadOnly Property ID_OTADD_ID_IsNull() As Boolean
    Property ID_OTADD_ID()
    ReadOnly Property OTA_DDDescr_IsNull() As Boolean
    Property OTA_DDDescr()
    ReadOnly Property LixiarxeioAddress_IsNull() As Boolean
    Property LixiarxeioAddress()
    ''' <summary>
    ''' LixiarxosID's text partner, LixiarxosDescr, sits in the Desriptors region rather than beside
    ''' it.
    ''' </summary>
    ReadOnly Property LixiarxosID_IsNull() As Boolean
    Property LixiarxosID()
#End Region

#Region " Child "
    ReadOnly Property Child_FName_IsNull() As Boolean
    Property Child_FName()
    ReadOnly Property Child_LName_IsNull() As Boolean
    Property Child_LName()
    ReadOnly Property Child_Sex_IsNull() As Boolean
    Property Child_Sex()
    ''' <summary>
    ''' Birth_Date and Birth_Time are separate Object values with separate flags. One can be set
    ''' while the other is flagged empty, and nothing here joins them.
    ''' </summary>
    ReadOnly Property Birth_Date_IsNull() As Boolean
    Property Birth_Date()
    ReadOnly Property Birth_Time_IsNull() As Boolean
    Property Birth_Time()
    ReadOnly Property BirthTypeID_IsNull() As Boolean
    Property BirthTypeID()
    ReadOnly Property Birth_ChildAA_IsNull() As Boolean
    Property Birth_ChildAA()
    ReadOnly Property Birth_Place_IsNull() As Boolean
    Property Birth_Place()
    ''' <summary>
    ''' IsBornDead is Object-typed like the rest, not Boolean, so a caller must convert it after
    ''' checking IsBornDead_IsNull.
    ''' </summary>
    ReadOnly Property IsBornDead_IsNull() As Boolean
    Property IsBornDead()
    ReadOnly Property ClinicID_IsNull() As Boolean
    Property ClinicID()
    ''' <summary>
    ''' Child_Mar_OtaID, Child_Mar_DDID and Child_Mar_OTA_Pre form one group. Their descriptors come
    ''' later as Child_Mar_OtaDescr and Child_Mar_DDDescr, and the KALID pair comes at the end of
    ''' the interface.
    ''' </summary>
    ReadOnly Property Child_Mar_OtaID_IsNull() As Boolean
    Property Child_Mar_OtaID()
    ReadOnly Property Child_Mar_DDID_IsNull() As Boolean
    Property Child_Mar_DDID()
    ReadOnly Property Child_Mar_OTA_Pre_IsNull() As Boolean
    Property Child_Mar_OTA_Pre()
#End Region

#Region " Dilotis "
    ''' <summary>
    ''' The Dilotis block declares an ADT but no ADT_Ekdosi or ADT_Date, unlike Father and Mother.
    ''' Its address parts appear only near the end and have no flags.
    ''' </summary>
    ReadOnly Property DilG_Date_IsNull() As Boolean
    Property DilG_Date()
    ReadOnly Property DilG_Year_IsNull() As Boolean
    Property DilG_Year()
    ReadOnly Property DilG_No_IsNull() As Boolean
    Property DilG_No()
    ReadOnly Property DilG_Lname_IsNull() As Boolean
    Property DilG_Lname()
    ReadOnly Property DilG_Fname_IsNull() As Boolean
    Property DilG_Fname()
    ReadOnly Property DilG_ADT_IsNull() As Boolean
    Property DilG_ADT()
    ReadOnly Property DilG_EpagID_IsNull() As Boolean
    Property DilG_EpagID()
#End Region

#Region " Father "
    ''' <summary>
    ''' The Father and Mother regions mirror each other member for member, with a few exceptions.
    ''' Mother adds MA_Genos, and only Father has the FA_Mar_ group. Code that loops over both
    ''' parents by prefix must allow for those differences.
    ''' </summary>
    ReadOnly Property FA_Lname_IsNull() As Boolean
    Property FA_Lname()
    ReadOnly Property FA_Fname_IsNull() As Boolean
    Property FA_Fname()
    ReadOnly Property FA_FatherName_IsNull() As Boolean
    Property FA_FatherName()
    ReadOnly Property FA_EpagID_IsNull() As Boolean
    Property FA_EpagID()
    ReadOnly Property FA_ThriskID_IsNull() As Boolean
    Property FA_ThriskID()
    ReadOnly Property FA_YpikID_IsNull() As Boolean
    Property FA_YpikID()
    ''' <summary>
    ''' The same five address parts, Road, No, City, Nomos and Country, recur for D_, FA_, MA_,
    ''' VAP_Dil_ and DilG_. Each prefix keeps them in this order.
    ''' </summary>
    ReadOnly Property FA_AddrRoad_IsNull() As Boolean
    Property FA_AddrRoad()
    ReadOnly Property FA_AddrNo_IsNull() As Boolean
    Property FA_AddrNo()
    ReadOnly Property FA_AddrCity_IsNull() As Boolean
    Property FA_AddrCity()
    ReadOnly Property FA_AddrNomos_IsNull() As Boolean
    Property FA_AddrNomos()
    ReadOnly Property FA_AddrCountry_IsNull() As Boolean
    Property FA_AddrCountry()
    ''' <summary>
    ''' FA_Dim_OTA_Pre, FA_Dim_OtaID, FA_Dim_DDID and FA_Dim_No form one group. The ID members get
    ''' text partners in the Desriptors region, and the OtaID gets a KALID pair at the end.
    ''' </summary>
    ReadOnly Property FA_Dim_OTA_Pre_IsNull() As Boolean
    Property FA_Dim_OTA_Pre()
    ReadOnly Property FA_Dim_OtaID_IsNull() As Boolean
    Property FA_Dim_OtaID()
    ReadOnly Property FA_Dim_DDID_IsNull() As Boolean
    Property FA_Dim_DDID()
    ReadOnly Property FA_Dim_No_IsNull() As Boolean
    Property FA_Dim_No()
    ReadOnly Property FA_BirthDate_IsNull() As Boolean
    Property FA_BirthDate()
    ''' <summary>
    ''' FA_BirthDate and FA_BirthYear are declared independently with their own flags. Nothing in
    ''' this contract makes the year agree with the date.
    ''' </summary>
    ReadOnly Property FA_BirthYear_IsNull() As Boolean
    Property FA_BirthYear()
    ReadOnly Property FA_EducationID_IsNull() As Boolean
    Property FA_EducationID()
    ''' <summary>
    ''' The FA_Mar_ group follows the same shape as FA_Dim_. FA_Mar_Etos, declared near the end,
    ''' belongs with it by prefix but carries no flag.
    ''' </summary>
    ReadOnly Property FA_Mar_OTA_Pre_IsNull() As Boolean
    Property FA_Mar_OTA_Pre()
    ReadOnly Property FA_Mar_OtaID_IsNull() As Boolean
    Property FA_Mar_OtaID()
    ReadOnly Property FA_Mar_DDID_IsNull() As Boolean
    Property FA_Mar_DDID()
    ReadOnly Property FA_Mar_No_IsNull() As Boolean
    Property FA_Mar_No()
    ReadOnly Property FA_ADT_IsNull() As Boolean
    Property FA_ADT()
    ReadOnly Property FA_ADT_Ekdosi_IsNull() As Boolean
    Property FA_ADT_Ekdosi()
    ReadOnly Property FA_ADT_Date_IsNull() As Boolean
    Property FA_ADT_Date()
    ''' <summary>
    ''' FA_ChildAA and MA_ChildAA are each kept per parent, separately from Birth_ChildAA in the
    ''' Child region.
    ''' </summary>
    ReadOnly Property FA_ChildAA_IsNull() As Boolean
    Property FA_ChildAA()
#End Region

#Region " Mother "
    ReadOnly Property MA_Lname_IsNull() As Boolean
    Property MA_Lname()
    ReadOnly Property MA_Fname_IsNull() As Boolean
    Property MA_Fname()
    ReadOnly Property MA_FatherName_IsNull() As Boolean
    Property MA_FatherName()
    ''' <summary>
    ''' MA_Genos has no FA_ counterpart; it is the one member Mother adds over Father.
    ''' </summary>
    ReadOnly Property MA_Genos_IsNull() As Boolean
    Property MA_Genos()
    ReadOnly Property MA_EpagID_IsNull() As Boolean
    Property MA_EpagID()
    ReadOnly Property MA_ThriskID_IsNull() As Boolean
    Property MA_ThriskID()
    ReadOnly Property MA_YpikID_IsNull() As Boolean
    Property MA_YpikID()
    ReadOnly Property MA_AddrRoad_IsNull() As Boolean
    Property MA_AddrRoad()
    ReadOnly Property MA_AddrNo_IsNull() As Boolean
    Property MA_AddrNo()
    ReadOnly Property MA_AddrCity_IsNull() As Boolean
    Property MA_AddrCity()
    ReadOnly Property MA_AddrNomos_IsNull() As Boolean
    Property MA_AddrNomos()
    ReadOnly Property MA_AddrCountry_IsNull() As Boolean
    Property MA_AddrCountry()
    ReadOnly Property MA_Dim_OTA_Pre_IsNull() As Boolean
    Property MA_Dim_OTA_Pre()
    ReadOnly Property MA_Dim_OtaID_IsNull() As Boolean
    Property MA_Dim_OtaID()
    ReadOnly Property MA_Dim_DDID_IsNull() As Boolean
    Property MA_Dim_DDID()
    ReadOnly Property MA_Dim_No_IsNull() As Boolean
    Property MA_Dim_No()
    ''' <summary>
    ''' MA_BirthDate and MA_BirthYear, like the father's pair, are independent values with no
    ''' enforced agreement.
    ''' </summary>
    ReadOnly Property MA_BirthDate_IsNull() As Boolean
    Property MA_BirthDate()
    ReadOnly Property MA_BirthYear_IsNull() As Boolean
    Property MA_BirthYear()
    ReadOnly Property MA_EducationID_IsNull() As Boolean
    Property MA_EducationID()
    ReadOnly Property MA_ADT_IsNull() As Boolean
    Property MA_ADT()
    ReadOnly Property MA_ADT_Ekdosi_IsNull() As Boolean
    Property MA_ADT_Ekdosi()
    ReadOnly Property MA_ADT_Date_IsNull() As Boolean
    Property MA_ADT_Date()
    ReadOnly Property MA_ChildAA_IsNull() As Boolean
    Property MA_ChildAA()
#End Region

#Region " Vapt. / Paraxoriti / Dilotis Thanatou "
    ''' <summary>
    ''' The VAP_ block holds its own declarant set, VAP_Dil_Name, VAP_Dil_ADT and the five address
    ''' parts. VAP_Dil_Name is one value, not split into first and last name like DilG_.
    ''' </summary>
    ReadOnly Property VAP_Date_IsNull() As Boolean
    Property VAP_Date()
    ReadOnly Property VAP_Place_IsNull() As Boolean
    Property VAP_Place()
    ReadOnly Property VAP_ChurchType_IsNull() As Boolean
    Property VAP_ChurchType()
    ReadOnly Property VAP_ChurchName_IsNull() As Boolean
    Property VAP_ChurchName()
    ''' <summary>
    ''' VAP_ThriskID's text partner is VAP_ThriskDescr, the last member of the Desriptors region.
    ''' </summary>
    ReadOnly Property VAP_ThriskID_IsNull() As Boolean
    Property VAP_ThriskID()
    ReadOnly Property VAP_IereasType_IsNull() As Boolean
    Property VAP_IereasType()
    ReadOnly Property VAP_IereasName_IsNull() As Boolean
    Property VAP_IereasName()
    ReadOnly Property VAP_Anadoxos_IsNull() As Boolean
    Property VAP_Anadoxos()
    ReadOnly Property VAP_Dil_Name_IsNull() As Boolean
    Property VAP_Dil_Name()
    ReadOnly Property VAP_Dil_ADT_IsNull() As Boolean
    Property VAP_Dil_ADT()
    ReadOnly Property VAP_Dil_addrRoad_IsNull() As Boolean
    Property VAP_Dil_addrRoad()
    ReadOnly Property VAP_Dil_addrNo_IsNull() As Boolean
    Property VAP_Dil_addrNo()
    ReadOnly Property VAP_Dil_addrCity_IsNull() As Boolean
    Property VAP_Dil_addrCity()
    ReadOnly Property VAP_Dil_addrNomos_IsNull() As Boolean
    Property VAP_Dil_addrNomos()
    ReadOnly Property VAP_Dil_addrCountry_IsNull() As Boolean
    Property VAP_Dil_addrCountry()
    ReadOnly Property VAP_Dil_Date_IsNull() As Boolean
    Property VAP_Dil_Date()
    ReadOnly Property VAP_Comment_IsNull() As Boolean
    Property VAP_Comment()
#End Region

#Region " Onomatodosia "
    ''' <summary>
    ''' IsOnomatodosia, like the other Is-prefixed members, is Object-typed with its own flag, so it
    ''' is three-state: flagged empty, or any value the implementer stores.
    ''' </summary>
    ReadOnly Property IsOnomatodosia_IsNull() As Boolean
    Property IsOnomatodosia()
    ReadOnly Property Onomat_date_IsNull() As Boolean
    Property Onomat_date()
#End Region

#Region " Θάνατος "
    ''' <summary>
    ''' Death_Date and Death_Time are separate, as are Birth_Date and Birth_Time. Death_Vev_Date is
    ''' a third, distinct date in this block.
    ''' </summary>
    ReadOnly Property Death_Doctor_IsNull() As Boolean
    Property Death_Doctor()
    ReadOnly Property Death_Vev_Date_IsNull() As Boolean
    Property Death_Vev_Date()
    ReadOnly Property Death_Place_IsNull() As Boolean
    Property Death_Place()
    ReadOnly Property Death_Place_Eidos_IsNull() As Boolean
    Property Death_Place_Eidos()
    ReadOnly Property Death_reason_IsNull() As Boolean
    Property Death_reason()
    ReadOnly Property Death_Date_IsNull() As Boolean
    Property Death_Date()
    ReadOnly Property Death_Time_IsNull() As Boolean
    Property Death_Time()
#End Region

#Region " Taksinomisi / Anagnorisi / Apokirixi "
    ''' <summary>
    ''' IsClassified, IsAnagnorisi and IsApokirixi are three independent flagged values. The
    ''' contract does not make them exclusive of each other.
    ''' </summary>
    ReadOnly Property IsClassified_IsNull() As Boolean
    Property IsClassified()
    ReadOnly Property IsAnagnorisi_IsNull() As Boolean
    Property IsAnagnorisi()
    ReadOnly Property IsApokirixi_IsNull() As Boolean
    Property IsApokirixi()
#End Region

    ''' <summary>
    ''' This run of members sits outside any region but follows the same value-plus-flag pattern as
    ''' the regions above.
    ''' </summary>
    ReadOnly Property Child_DimMiteras_IsNull() As Boolean
    Property Child_DimMiteras()
    ReadOnly Property Child_Weight_IsNull() As Boolean
    Property Child_Weight()
    ReadOnly Property Child_IsLegal_IsNull() As Boolean
    Property Child_IsLegal()
    ReadOnly Property Parent_WedDate_IsNull() As Boolean
    Property Parent_WedDate()
    ReadOnly Property Child_Delivery_IsNull() As Boolean
    Property Child_Delivery()
    ''' <summary>
    ''' MA_TotalChildren, MA_Ch_Alive, MA_Ch_BornDead and MA_Ch_Dead are separate values. For
    ''' example, a total of 3 stored beside Alive 1, BornDead 0 and Dead 0 is accepted as far as
    ''' this interface goes, so any check that the parts add up belongs to the caller or
    ''' implementer.
    ''' </summary>
    ReadOnly Property MA_TotalChildren_IsNull() As Boolean
    Property MA_TotalChildren()
    ReadOnly Property MA_Ch_Alive_IsNull() As Boolean
    Property MA_Ch_Alive()
    ReadOnly Property MA_Ch_BornDead_IsNull() As Boolean
    Property MA_Ch_BornDead()
    ReadOnly Property MA_Ch_Dead_IsNull() As Boolean
    Property MA_Ch_Dead()
    ReadOnly Property Preg_duration_IsNull() As Boolean
    Property Preg_duration()
    ReadOnly Property Gen_Place_IsNull() As Boolean
    Property Gen_Place()

#Region " Desriptors "
    ''' <summary>
    ''' Each member here is the Descr partner of an ID member with the same prefix elsewhere.
    ''' Because both carry their own flag, an ID can be present while its Descr is flagged empty.
    ''' </summary>
    ReadOnly Property BirthTypeDescr_IsNull() As Boolean
    Property BirthTypeDescr()
    ReadOnly Property ClinicDescr_IsNull() As Boolean
    Property ClinicDescr()
    ReadOnly Property Child_Mar_OtaDescr_IsNull() As Boolean
    Property Child_Mar_OtaDescr()
    ReadOnly Property Child_Mar_DDDescr_IsNull() As Boolean
    Property Child_Mar_DDDescr()
    ReadOnly Property LixiarxosDescr_IsNull() As Boolean
    Property LixiarxosDescr()
    ReadOnly Property DilG_EpagDescr_IsNull() As Boolean
    Property DilG_EpagDescr()
    ReadOnly Property FA_EpagDescr_IsNull() As Boolean
    Property FA_EpagDescr()
    ReadOnly Property FA_ThriskDescr_IsNull() As Boolean
    Property FA_ThriskDescr()
    ReadOnly Property FA_YpikDescr_IsNull() As Boolean
    Property FA_YpikDescr()
    ''' <summary>
    ''' The FA_ and MA_ descriptors follow the same order as their ID members in the parent regions.
    ''' The one exception is that only FA_ has _Mar_ descriptors.
    ''' </summary>
    ReadOnly Property FA_Dim_OtaDescr_IsNull() As Boolean
    Property FA_Dim_OtaDescr()
    ReadOnly Property FA_Dim_DDDescr_IsNull() As Boolean
    Property FA_Dim_DDDescr()
    ReadOnly Property FA_EducationDescr_IsNull() As Boolean
    Property FA_EducationDescr()
    ReadOnly Property FA_Mar_OtaDescr_IsNull() As Boolean
    Property FA_Mar_OtaDescr()
    ReadOnly Property FA_Mar_DDDescr_IsNull() As Boolean
    Property FA_Mar_DDDescr()
    ReadOnly Property MA_EpagDescr_IsNull() As Boolean
    Property MA_EpagDescr()
    ReadOnly Property MA_ThriskDescr_IsNull() As Boolean
    Property MA_ThriskDescr()
    ReadOnly Property MA_YpikDescr_IsNull() As Boolean
    Property MA_YpikDescr()
    ReadOnly Property MA_Dim_OtaDescr_IsNull() As Boolean
    Property MA_Dim_OtaDescr()
    ReadOnly Property MA_Dim_DDDescr_IsNull() As Boolean
    Property MA_Dim_DDDescr()
    ReadOnly Property MA_EducationDescr_IsNull() As Boolean
    Property MA_EducationDescr()
    ReadOnly Property VAP_ThriskDescr_IsNull() As Boolean
    Property VAP_ThriskDescr()
#End Region

    ''' <summary>
    ''' Comments stands alone, outside any region, with the usual flag.
    ''' </summary>
    ReadOnly Property Comments_IsNull() As Boolean
    Property Comments()

    ''' <summary>
    ''' XMLSync, Paravolo_Paid and Paravolo_No keep the flag-first order. IsCourier below lists its
    ''' value before its flag, which makes no difference in an interface declaration.
    ''' </summary>
    ReadOnly Property XMLSync_IsNull() As Boolean
    Property XMLSync()
    ReadOnly Property Paravolo_Paid_IsNull() As Boolean
    Property Paravolo_Paid()
    ReadOnly Property Paravolo_No_IsNull() As Boolean
    Property Paravolo_No()
    Property IsCourier()
    ReadOnly Property IsCourier_IsNull() As Boolean

    ''' <summary>
    ''' From here on no member has an _IsNull partner, so emptiness can only be judged from the
    ''' Object value itself.
    ''' </summary>
    Property Vap_Dilon_ID()

    ''' <summary>
    ''' FA_Mar_Etos shares the FA_Mar_ prefix but, unlike FA_Mar_No and the others, has no flag.
    ''' </summary>
    Property FA_Mar_Etos()

    ''' <summary>
    ''' The dilotis 
    ''' first address parts
    ''' We will add them
    ''' Here for consistancy
    ''' Purposes
    ''' </summary>
    Property DilG_AddrRoad()
    ''' <summary>
    ''' DilG_AddrNo through DilG_AddrCountry complete the five-part address begun by DilG_AddrRoad,
    ''' in the same order as the other address groups.
    ''' </summary>
    Property DilG_AddrNo()
    Property DilG_AddrCity()
    Property DilG_AddrNomos()
    Property DilG_AddrCountry()


    ''' <summary>
    ''' Old Gennisi definition
    ''' had the Father/Mother
    '''  Family name (LName)
    ''' In 2 parts. i.e 
    ''' georgio 
    ''' papadopoyllos
    ''' We want the 
    ''' lname only. so
    ''' we add the 2 fields 
    ''' containing the fathers
    ''' name and mothers
    ''' name 
    ''' </summary>
    Property FA_MotherName
    ''' <summary>
    ''' MA_MotherName is the mother's counterpart of FA_MotherName, and neither has a flag.
    ''' </summary>
    Property MA_MotherName

    ''' <summary>
    ''' Stat_Death_Place and Stat_Death_Certification have no parentheses and no As clause, so they
    ''' are Object-typed properties like the rest. They are distinct from Death_Place in the death
    ''' region.
    ''' </summary>
    Property Stat_Death_Place
    Property Stat_Death_Certification

    ' ΣΤΟΙΧΕΙΑ ΟΤΑ ΠΟΥ ΑΝΉΚΕΙ
    ''' <summary>
    ''' the child mar/verth
    ''' in the new days
    ''' should have the
    ''' kall aa-id
    ''' As well as the descr
    ''' for scan reasons
    ''' ########################
    ''' the mother has the 
    ''' kall aa-id
    ''' the father has this
    ''' with the viothesies array
    ''' ########################
    ''' </summary>
    Property Child_Mar_OtaKALID
    ''' <summary>
    ''' These KALID members parallel Child_Mar_OtaKALID for the father's Dim and Mar groups and the
    ''' mother's Dim group. There is no MA_Mar_ KALID, since Mother has no Mar group.
    ''' </summary>
    Property FA_Dim_OtaKALID
    Property FA_Mar_OtaKALID
    Property MA_Dim_OtaKALID

    ''' <summary>
    ''' Each _Descr member here pairs with the KALID of the same prefix above, in the same order:
    ''' Child_Mar, FA_Dim, FA_Mar, MA_Dim.
    ''' </summary>
    Property Child_Mar_OtaKALID_Descr
    Property FA_Dim_OtaKALID_Descr
    Property FA_Mar_OtaKALID_Descr
    Property MA_Dim_OtaKALID_Descr

End Interface
