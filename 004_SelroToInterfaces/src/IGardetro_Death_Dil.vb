''' <summary>
''' Declares a record in which most values are read-write properties with no As clause, so they are
''' typed Object. Each such value is paired with a read-only Boolean named after it with an _IsNull
''' suffix, and callers check that flag before trusting the value. The interface has no way to set a
''' flag, so the implementer alone decides how each flag follows its value.
''' </summary>
Public Interface IGardetro_Death_Dil

    ReadOnly Property Dil_Death_ID_IsNull() As Boolean
    Property Dil_Death_ID()
    ReadOnly Property D_LName_IsNull() As Boolean
    Property D_LName()
    ReadOnly Property D_FName_IsNull() As Boolean
    Property D_FName()
    ReadOnly Property D_EpagID_IsNull() As Boolean
    Property D_EpagID()
    ReadOnly Property D_Age_IsNull() As Boolean
    Property D_Age()
    ReadOnly Property D_Sex_IsNull() As Boolean
    Property D_Sex()
    ReadOnly Property D_ADT_IsNull() As Boolean
    Property D_ADT()
    ReadOnly Property D_ADT_Ekdosi_IsNull() As Boolean
    Property D_ADT_Ekdosi()
    ReadOnly Property D_ADT_Date_IsNull() As Boolean
    Property D_ADT_Date()
    ReadOnly Property D_AddrRoad_IsNull() As Boolean
    Property D_AddrRoad()
    ReadOnly Property D_AddrNo_IsNull() As Boolean
    Property D_AddrNo()
    ReadOnly Property D_AddrCity_IsNull() As Boolean
    Property D_AddrCity()
    ReadOnly Property D_AddrNomos_IsNull() As Boolean
    Property D_AddrNomos()
    ReadOnly Property D_AddrCountry_IsNull() As Boolean
    Property D_AddrCountry()
    ''' <summary>
    ''' D_Grafeio and D_Grafeio_Phone have no _IsNull partner, so emptiness can only be judged from
    ''' the returned Object.
    ''' </summary>
    Property D_Grafeio()
    Property D_Grafeio_Phone()
    ReadOnly Property D_EpagDescr_IsNull() As Boolean
    Property D_EpagDescr()
    ''' <summary>
    ''' D_FullName is the only String-typed member and has no setter, so its text comes from the
    ''' implementer and can't be assigned here.
    ''' </summary>
    ReadOnly Property D_FullName() As String

End Interface
