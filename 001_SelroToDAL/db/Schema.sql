-- Schema.sql: the database definition that the data layer (001_SelroToDAL) reads and writes.
-- SQL Server DDL; run it one batch at a time, splitting on the lines that hold only GO.

-- ====================================================================================================
-- Births
-- ====================================================================================================

-- Birth records. Written by DataProviderSql.BirthAdd/.BirthUpdate (GenID read back through LastIdentity), read
-- by ObjectDbLoader.BirthLoad/.BirthList/.BirthSearch and Globals.
CREATE TABLE Gardetro_Gen (
    GenID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_Etos int NULL,
    ID_Tomos nvarchar(255) NULL,
    ID_ArTomos int NULL,
    ID_OTADD_ID int NULL,
    Child_FName nvarchar(255) NULL,
    Child_LName nvarchar(255) NULL,
    Child_Sex nvarchar(255) NULL,
    Birth_Date datetime NULL,
    Birth_Time datetime NULL,
    BirthTypeID int NULL,
    Birth_ChildAA int NULL,
    Birth_Place nvarchar(255) NULL,
    IsBornDead bit NULL,
    ClinicID int NULL,
    Child_Mar_OtaID int NULL,
    Child_Mar_DDID int NULL,
    DilG_Date datetime NULL,
    DilG_Year int NULL,
    DilG_No nvarchar(255) NULL,
    LixiarxeioAddress nvarchar(255) NULL,
    LixiarxosID int NULL,
    DilG_Lname nvarchar(255) NULL,
    DilG_Fname nvarchar(255) NULL,
    DilG_ADT nvarchar(255) NULL,
    DilG_EpagID int NULL,
    FA_Lname nvarchar(255) NULL,
    FA_Fname nvarchar(255) NULL,
    FA_FatherName nvarchar(255) NULL,
    FA_EpagID int NULL,
    FA_ThriskID int NULL,
    FA_YpikID int NULL,
    FA_AddrRoad nvarchar(255) NULL,
    FA_AddrNo nvarchar(255) NULL,
    FA_AddrCity nvarchar(255) NULL,
    FA_AddrNomos nvarchar(255) NULL,
    FA_AddrCountry nvarchar(255) NULL,
    FA_Dim_OtaID int NULL,
    FA_Dim_DDID int NULL,
    FA_Dim_No nvarchar(255) NULL,
    FA_BirthDate datetime NULL,
    FA_BirthYear int NULL,
    FA_EducationID int NULL,
    FA_Dim_OTA_Pre nvarchar(255) NULL,
    FA_Mar_OtaID int NULL,
    FA_Mar_DDID int NULL,
    FA_Mar_No nvarchar(255) NULL,
    FA_ADT nvarchar(255) NULL,
    FA_ADT_Ekdosi nvarchar(255) NULL,
    FA_ADT_Date datetime NULL,
    FA_ChildAA int NULL,
    MA_Lname nvarchar(255) NULL,
    MA_Fname nvarchar(255) NULL,
    MA_FatherName nvarchar(255) NULL,
    MA_Genos nvarchar(255) NULL,
    MA_EpagID int NULL,
    MA_ThriskID int NULL,
    MA_YpikID int NULL,
    MA_AddrRoad nvarchar(255) NULL,
    MA_AddrNo nvarchar(255) NULL,
    MA_AddrCity nvarchar(255) NULL,
    MA_AddrNomos nvarchar(255) NULL,
    MA_AddrCountry nvarchar(255) NULL,
    MA_Dim_OTA_Pre nvarchar(255) NULL,
    MA_Dim_OtaID int NULL,
    MA_Dim_DDID int NULL,
    MA_Dim_No nvarchar(255) NULL,
    MA_BirthDate datetime NULL,
    MA_BirthYear int NULL,
    MA_EducationID int NULL,
    MA_ADT nvarchar(255) NULL,
    MA_ADT_Ekdosi nvarchar(255) NULL,
    MA_ADT_Date datetime NULL,
    MA_ChildAA int NULL,
    VAP_Date datetime NULL,
    VAP_Place nvarchar(255) NULL,
    VAP_ChurchType nvarchar(255) NULL,
    VAP_ChurchName nvarchar(255) NULL,
    VAP_ThriskID int NULL,
    VAP_IereasType nvarchar(255) NULL,
    VAP_IereasName nvarchar(255) NULL,
    VAP_Anadoxos nvarchar(255) NULL,
    VAP_Dil_Name nvarchar(255) NULL,
    VAP_Dil_ADT nvarchar(255) NULL,
    VAP_Dil_addrRoad nvarchar(255) NULL,
    VAP_Dil_addrNo nvarchar(255) NULL,
    VAP_Dil_addrCity nvarchar(255) NULL,
    VAP_Dil_addrNomos nvarchar(255) NULL,
    VAP_Dil_addrCountry nvarchar(255) NULL,
    VAP_Dil_Date datetime NULL,
    VAP_Comment nvarchar(4000) NULL,
    IsOnomatodosia bit NULL,
    Onomat_date datetime NULL,
    Death_Doctor nvarchar(255) NULL,
    Death_Vev_Date datetime NULL,
    Death_Place nvarchar(255) NULL,
    Death_Place_Eidos nvarchar(255) NULL,
    Death_reason nvarchar(255) NULL,
    Death_Date datetime NULL,
    Death_Time datetime NULL,
    IsClassified bit NULL,
    IsAnagnorisi bit NULL,
    IsApokirixi bit NULL,
    Comments nvarchar(4000) NULL,
    Child_DimMiteras bit NULL,
    Child_Weight nvarchar(255) NULL,
    Child_IsLegal bit NULL,
    Parent_WedDate datetime NULL,
    Child_Delivery int NULL,
    MA_TotalChildren int NULL,
    MA_Ch_Alive int NULL,
    MA_Ch_BornDead int NULL,
    MA_Ch_Dead int NULL,
    Preg_duration nvarchar(255) NULL,
    Gen_Place int NULL,
    XMLSync bit NULL,
    Paravolo_Paid bit NULL,
    IsCourier bit NULL,
    Child_Mar_OTA_Pre nvarchar(255) NULL,
    FA_Mar_OTA_Pre nvarchar(255) NULL,
    Paravolo_No nvarchar(255) NULL,
    Vap_Dilon_ID int NULL,
    FA_Mar_Etos nvarchar(255) NULL,
    DilG_AddrRoad nvarchar(255) NULL,
    DilG_AddrNo nvarchar(255) NULL,
    DilG_AddrCity nvarchar(255) NULL,
    DilG_AddrNomos nvarchar(255) NULL,
    DilG_AddrCountry nvarchar(255) NULL,
    FA_MotherName nvarchar(255) NULL,
    MA_MotherName nvarchar(255) NULL,
    Stat_Death_Place int NULL,
    Stat_Death_Certification int NULL,
    Child_Mar_OtaKALID int NULL,
    FA_Dim_OtaKALID int NULL,
    FA_Mar_OtaKALID int NULL,
    MA_Dim_OtaKALID int NULL
)
GO

-- Kinds of birth (single, twins, ...); joined by Gardetro_Gen.SelectStatement.
CREATE TABLE Gardetro_BirthType (
    BirthTypeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BirthTypeDescr nvarchar(255) NULL
)
GO

-- Clinics; PERIGRAFH is the clinic name (read as ClinicDescr by the births select).
CREATE TABLE Gardetro_Klinikes (
    ClinicID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PERIGRAFH nvarchar(255) NULL,
    ODOS nvarchar(255) NULL,
    NUM_ODOS nvarchar(255) NULL,
    EPON_YPAL nvarchar(255) NULL,
    ONOM_YPAL nvarchar(255) NULL,
    ADT_DHL nvarchar(255) NULL,
    ROAD_YPAL nvarchar(255) NULL,
    NUM_ROAD_YPAL nvarchar(255) NULL,
    DIMOS_YPAL nvarchar(255) NULL,
    NOMOS_YPAL nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Marriages and civil partnerships
-- ====================================================================================================

-- Marriage records. Written by DataProviderSql.Marriage*, read by ObjectDbLoader.Marriage* and Globals.
CREATE TABLE Gardetro_Wed (
    WedID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_Etos int NULL,
    ID_Tomos nvarchar(255) NULL,
    ID_ArTomos int NULL,
    ID_OTADD_ID int NULL,
    LixiarxeioAddress nvarchar(255) NULL,
    LixiarxosID int NULL,
    DilW_Date datetime NULL,
    DilW_Time datetime NULL,
    W_Location nvarchar(255) NULL,
    W_Type nvarchar(1) NULL,
    W_ThriskID int NULL,
    W_PlaceType nvarchar(255) NULL,
    W_Place nvarchar(255) NULL,
    W_Date datetime NULL,
    W_Time datetime NULL,
    WT_Title nvarchar(255) NULL,
    WT_FName nvarchar(255) NULL,
    WT_LName nvarchar(255) NULL,
    WML_No nvarchar(255) NULL,
    WML_Ekdotis nvarchar(255) NULL,
    WFL_No nvarchar(255) NULL,
    WFL_Ekdotis nvarchar(255) NULL,
    W_ChildLName nvarchar(255) NULL,
    M_FName nvarchar(255) NULL,
    M_LName nvarchar(255) NULL,
    MF_FName nvarchar(255) NULL,
    MF_LName nvarchar(255) NULL,
    MM_FName nvarchar(255) NULL,
    MM_LName nvarchar(255) NULL,
    MM_Genos nvarchar(255) NULL,
    M_EpagID int NULL,
    M_ThriskID int NULL,
    M_YpikID int NULL,
    M_AddrRoad nvarchar(255) NULL,
    M_AddrNo nvarchar(255) NULL,
    M_AddrCity nvarchar(255) NULL,
    M_AddrNomos nvarchar(255) NULL,
    M_AddrCountry nvarchar(255) NULL,
    M_BirthDate datetime NULL,
    M_Age nvarchar(255) NULL,
    M_Dim_OtaID int NULL,
    M_Dim_DDID int NULL,
    M_Dim_AA nvarchar(255) NULL,
    M_Dim_OTA_Pre nvarchar(255) NULL,
    M_ADT nvarchar(255) NULL,
    M_ADT_Ekdosi nvarchar(255) NULL,
    M_ADT_Date datetime NULL,
    M_Child_AA int NULL,
    M_W_Bathmos nvarchar(255) NULL,
    M_Mar_OtaID int NULL,
    M_Mar_DDID int NULL,
    M_Mar_AA nvarchar(255) NULL,
    F_FName nvarchar(255) NULL,
    F_LName nvarchar(255) NULL,
    F_Genos nvarchar(255) NULL,
    FF_FName nvarchar(255) NULL,
    FF_LName nvarchar(255) NULL,
    FM_FName nvarchar(255) NULL,
    FM_LName nvarchar(255) NULL,
    FM_Genos nvarchar(255) NULL,
    F_EpagID int NULL,
    F_ThriskID int NULL,
    F_YpikID int NULL,
    F_AddrRoad nvarchar(255) NULL,
    F_AddrNo nvarchar(255) NULL,
    F_AddrCity nvarchar(255) NULL,
    F_AddrNomos nvarchar(255) NULL,
    F_AddrCountry nvarchar(255) NULL,
    F_BirthDate datetime NULL,
    F_Age nvarchar(255) NULL,
    F_Dim_OtaID int NULL,
    F_Dim_DDID int NULL,
    F_Dim_AA nvarchar(255) NULL,
    F_Dim_OTA_Pre nvarchar(255) NULL,
    F_ADT nvarchar(255) NULL,
    F_ADT_Ekdosi nvarchar(255) NULL,
    F_ADT_Date datetime NULL,
    F_Child_AA int NULL,
    F_W_Bathmos nvarchar(255) NULL,
    Dil_LName nvarchar(255) NULL,
    Dil_FNAme nvarchar(255) NULL,
    Dil_Sex nvarchar(255) NULL,
    Dil_EpagID int NULL,
    Dil_ThriskID int NULL,
    Dil_YpikID int NULL,
    Dil_ADT nvarchar(255) NULL,
    Dil_ADT_Ekdosi nvarchar(255) NULL,
    Dil_ADT_Date datetime NULL,
    Dil_AddrRoad nvarchar(255) NULL,
    Dil_AddrNo nvarchar(255) NULL,
    Dil_AddrCity nvarchar(255) NULL,
    Dil_AddrNomos nvarchar(255) NULL,
    Dil_AddrCountry nvarchar(255) NULL,
    DivD_FullName nvarchar(255) NULL,
    DivD_EpagID int NULL,
    DivD_ThriskID int NULL,
    DivD_Address nvarchar(255) NULL,
    DivD_ADT nvarchar(255) NULL,
    DivD_ADT_Ekdosi nvarchar(255) NULL,
    DivD_ADT_Date datetime NULL,
    Div_Mitr nvarchar(255) NULL,
    Div_Mitr_No nvarchar(255) NULL,
    Div_Prot nvarchar(255) NULL,
    Div_Prot_No nvarchar(255) NULL,
    Div_Prot_IsFinal bit NULL,
    Div_IsAgree bit NULL,
    Div_Teles_Pist nvarchar(255) NULL,
    W_Comment nvarchar(4000) NULL,
    Div_ParEndika nvarchar(255) NULL,
    M_BirthPlace nvarchar(255) NULL,
    F_BirthPlace nvarchar(255) NULL,
    M_Mar_OTA_Pre nvarchar(255) NULL,
    M_Mar_Etos nvarchar(255) NULL,
    Div_DilDate datetime NULL,
    M_Stat_MarStatus int NULL,
    M_Stat_PrevWed int NULL,
    M_Stat_Education int NULL,
    F_Stat_MarStatus int NULL,
    F_Stat_PrevWed int NULL,
    F_Stat_Education int NULL,
    M_BirthYear int NULL,
    F_BirthYear int NULL,
    Civil_Aitisi_Telesis_Date datetime NULL,
    Civil_Aitisi_Adeias_Date datetime NULL,
    Civil_Xorigisi_Adeias_Date datetime NULL,
    Civil_ProtApospasmatos nvarchar(255) NULL,
    Civil_isDimarxos bit NULL,
    M_Dim_OtaKALID int NULL,
    M_Mar_OtaKALID int NULL,
    F_Dim_OtaKALID int NULL
)
GO

-- Civil-partnership records. Written by DataProviderSql.Partnership*, read by ObjectDbLoader.Partnership* and Globals.
CREATE TABLE Gardetro_SS (
    SSID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_Etos int NULL,
    ID_Tomos nvarchar(255) NULL,
    ID_ArTomos int NULL,
    ID_OTADD_ID int NULL,
    LixiarxeioAddress nvarchar(255) NULL,
    LixiarxosID int NULL,
    DilSS_Date datetime NULL,
    DilSS_Time datetime NULL,
    SS_Location nvarchar(255) NULL,
    SS_SPraxi nvarchar(255) NULL,
    SS_Date datetime NULL,
    SST_Edra nvarchar(255) NULL,
    SST_FName nvarchar(255) NULL,
    SST_LName nvarchar(255) NULL,
    SS_ChildLName nvarchar(255) NULL,
    M_FName nvarchar(255) NULL,
    M_LName nvarchar(255) NULL,
    MF_Name nvarchar(255) NULL,
    MM_Name nvarchar(255) NULL,
    M_EpagID int NULL,
    M_ThriskID int NULL,
    M_YpikID int NULL,
    M_AddrRoad nvarchar(255) NULL,
    M_AddrNo nvarchar(255) NULL,
    M_AddrCity nvarchar(255) NULL,
    M_AddrNomos nvarchar(255) NULL,
    M_AddrCountry nvarchar(255) NULL,
    M_BirthDate datetime NULL,
    M_BirthPlace nvarchar(255) NULL,
    M_Dim_OtaID int NULL,
    M_Dim_DDID int NULL,
    M_Dim_AA nvarchar(255) NULL,
    M_ADT nvarchar(255) NULL,
    M_ADT_Ekdosi nvarchar(255) NULL,
    M_ADT_Date datetime NULL,
    F_FName nvarchar(255) NULL,
    F_LName nvarchar(255) NULL,
    FF_Name nvarchar(255) NULL,
    FM_Name nvarchar(255) NULL,
    F_EpagID int NULL,
    F_ThriskID int NULL,
    F_YpikID int NULL,
    F_AddrRoad nvarchar(255) NULL,
    F_AddrNo nvarchar(255) NULL,
    F_AddrCity nvarchar(255) NULL,
    F_AddrNomos nvarchar(255) NULL,
    F_AddrCountry nvarchar(255) NULL,
    F_BirthDate datetime NULL,
    F_BirthPlace nvarchar(255) NULL,
    F_Dim_OtaID int NULL,
    F_Dim_DDID int NULL,
    F_Dim_AA nvarchar(255) NULL,
    F_ADT nvarchar(255) NULL,
    F_ADT_Ekdosi nvarchar(255) NULL,
    F_ADT_Date datetime NULL,
    Dil_LName nvarchar(255) NULL,
    Dil_FName nvarchar(255) NULL,
    Dil_Sex nvarchar(255) NULL,
    Dil_EpagID int NULL,
    Dil_ThriskID int NULL,
    Dil_YpikID int NULL,
    Dil_ADT nvarchar(255) NULL,
    Dil_ADT_Ekdosi nvarchar(255) NULL,
    Dil_ADT_Date datetime NULL,
    Dil_AddrRoad nvarchar(255) NULL,
    Dil_AddrNo nvarchar(255) NULL,
    Dil_AddrCity nvarchar(255) NULL,
    Dil_AddrNomos nvarchar(255) NULL,
    Dil_AddrCountry nvarchar(255) NULL,
    DivD_FullName nvarchar(255) NULL,
    DivD_EpagID int NULL,
    DivD_ThriskID int NULL,
    DivD_Address nvarchar(255) NULL,
    DivD_ADT nvarchar(255) NULL,
    DivD_ADT_Ekdosi nvarchar(255) NULL,
    DivD_ADT_Date datetime NULL,
    Div_Praxi nvarchar(255) NULL,
    Div_Lixiarxeio nvarchar(255) NULL,
    Div_Date datetime NULL,
    Div_Typos int NULL,
    Div_DilDate datetime NULL,
    SS_Comment nvarchar(4000) NULL,
    M_Dim_OtaKALID int NULL,
    F_Dim_OtaKALID int NULL
)
GO

-- Pick list of wedding places (Tables_Var.Torlafen_Wed_Place).
CREATE TABLE Torlafen_Wed_Place (
    W_PlaceID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    W_PlaceDescr nvarchar(50) NULL
)
GO

-- Pick list of wedding officiants (Tables_Var.Torlafen_WT_Name).
CREATE TABLE Torlafen_WT_Name (
    WT_NameID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    WT_NameDescr nvarchar(255) NULL,
    WT_Title nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Deaths
-- ====================================================================================================

-- Death records. Written by DataProviderSql.Death*, read by ObjectDbLoader.Death* and Globals.
CREATE TABLE Gardetro_Death (
    DeathID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ID_Etos int NULL,
    ID_Tomos nvarchar(255) NULL,
    ID_ArTomos int NULL,
    ID_OTADD_ID int NULL,
    LixiarxeioAddress nvarchar(255) NULL,
    LixiarxosID int NULL,
    DilD_Date datetime NULL,
    DilD_Time datetime NULL,
    D_ArProtokGardetro nvarchar(255) NULL,
    DilD_LName nvarchar(255) NULL,
    DilD_FName nvarchar(255) NULL,
    DilD_EpagID int NULL,
    DilD_Age int NULL,
    DilD_Sex nvarchar(1) NULL,
    DilD_ADT nvarchar(255) NULL,
    DilD_ADT_Ekdosi nvarchar(255) NULL,
    DilD_ADT_Date datetime NULL,
    DilD_AddrRoad nvarchar(255) NULL,
    DilD_AddrNo nvarchar(10) NULL,
    DilD_AddrCity nvarchar(255) NULL,
    DilD_AddrNomos nvarchar(255) NULL,
    DilD_AddrCountry nvarchar(255) NULL,
    Dead_Lname nvarchar(255) NULL,
    Dead_Fname nvarchar(255) NULL,
    Dead_Sex nvarchar(1) NULL,
    Dead_Genos nvarchar(255) NULL,
    Dead_EpagID int NULL,
    Dead_MarStatus nvarchar(255) NULL,
    Dead_BirthDate datetime NULL,
    Dead_BirthYear int NULL,
    Dead_BirthPlace nvarchar(255) NULL,
    Dead_ThriskID int NULL,
    Dead_YpikID int NULL,
    Dead_AddrRoad nvarchar(255) NULL,
    Dead_AddrNo nvarchar(10) NULL,
    Dead_AddrCity nvarchar(255) NULL,
    Dead_AddrNomos nvarchar(255) NULL,
    Dead_AddrCountry nvarchar(255) NULL,
    Dead_Dim_OTA_Pre nvarchar(255) NULL,
    Dead_Dim_OtaID int NULL,
    Dead_Dim_DDID int NULL,
    Dead_Dim_No nvarchar(255) NULL,
    Dead_Mar_OTA_Pre nvarchar(255) NULL,
    Dead_Mar_OtaID int NULL,
    Dead_Mar_DDID int NULL,
    Dead_Mar_No nvarchar(255) NULL,
    DFA_FName nvarchar(255) NULL,
    DFA_LName nvarchar(255) NULL,
    DMA_FName nvarchar(255) NULL,
    DMA_LNAme nvarchar(255) NULL,
    DSyz_FName nvarchar(255) NULL,
    DSyz_LName nvarchar(255) NULL,
    DSyz_Genos nvarchar(255) NULL,
    Death_Place nvarchar(255) NULL,
    Death_PlaceSpec nvarchar(255) NULL,
    Death_Date datetime NULL,
    Death_Time datetime NULL,
    Death_Cause nvarchar(255) NULL,
    DD_Name nvarchar(255) NULL,
    DD_Location nvarchar(255) NULL,
    DD_CertDate datetime NULL,
    Death_Comments ntext NULL,
    Dead_Mar_Etos nvarchar(255) NULL,
    Stat_Syz_Age int NULL,
    Stat_Death_OtaID int NULL,
    Stat_Death_DDID int NULL,
    Stat_Death_Place int NULL,
    DilD_Grafeio nvarchar(255) NULL,
    DilD_Grafeio_Phone nvarchar(255) NULL,
    Stat_Death_Certification int NULL,
    Dead_Dim_OtaKALID int NULL,
    Dead_Mar_OtaKALID int NULL,
    Stat_Death_OtaKALID int NULL
)
GO

-- Children of a deceased person (DeathID).
CREATE TABLE Gardetro_Death_Child (
    DChildID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DeathID int NULL,
    DChild_Name nvarchar(255) NULL,
    DChild_BirthDate datetime NULL,
    DChild_BirthPlace nvarchar(255) NULL
)
GO

-- Directory of death declarants (not linked to a death).
CREATE TABLE Gardetro_Death_Dil (
    Dil_Death_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    D_LName nvarchar(255) NULL,
    D_FName nvarchar(255) NULL,
    D_EpagID int NULL,
    D_Age int NULL,
    D_Sex nvarchar(1) NULL,
    D_ADT nvarchar(255) NULL,
    D_ADT_Ekdosi nvarchar(255) NULL,
    D_ADT_Date datetime NULL,
    D_AddrRoad nvarchar(255) NULL,
    D_AddrNo nvarchar(10) NULL,
    D_AddrCity nvarchar(255) NULL,
    D_AddrNomos nvarchar(255) NULL,
    D_AddrCountry nvarchar(255) NULL,
    D_Grafeio nvarchar(255) NULL,
    D_Grafeio_Phone nvarchar(255) NULL
)
GO

-- Doctors.
CREATE TABLE Gardetro_Doctors (
    Doctor_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Doctor_Descr nvarchar(255) NULL,
    Doctor_Location nvarchar(255) NULL
)
GO

-- Cemeteries.
CREATE TABLE Gardetro_Cemeteries (
    C_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    C_Descr nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Book of declarations
-- ====================================================================================================

-- Book of declarations. The INSERT names its columns as B.col; the stand-in drops the qualifier.
CREATE TABLE Gardetro_BookEkth (
    Gardetro_EkthID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Gardetro_EkthEtos int NULL,
    Gardetro_EkthTomos nvarchar(255) NULL,
    Gardetro_EkthArTomos int NULL,
    ID_OTADD_ID int NULL,
    Gardetro_EkthDate datetime NULL,
    Gardetro_EkthEgegram_F nvarchar(255) NULL,
    Gardetro_EkthEgegram_L nvarchar(255) NULL,
    Gardetro_EkthDescr ntext NULL,
    Gardetro_EkthSxolia ntext NULL,
    Gardetro_EkthKatigID int NULL,
    Gardetro_EkthDilEtos int NULL,
    Gardetro_EkthDilDate datetime NULL,
    Gardetro_EkthDilTime datetime NULL,
    Gardetro_LixiarxosID int NULL,
    Gardetro_EkthDilNumber nvarchar(255) NULL,
    Gardetro_EkthDilousFylo nvarchar(255) NULL,
    Gardetro_EkthDilousEpon nvarchar(255) NULL,
    Gardetro_EkthDilousOnoma nvarchar(255) NULL,
    Gardetro_EkthDilousJobID int NULL,
    Gardetro_EkthDilousADT nvarchar(255) NULL,
    Gardetro_EkthDilousArxiADT nvarchar(255) NULL,
    Gardetro_EkthDilousAge int NULL,
    Gardetro_EkthDilousAddress nvarchar(255) NULL,
    Gardetro_EkthDilousOTAID int NULL,
    Gardetro_EkthDilousDDID int NULL,
    Gardetro_EkthDilousOta_Pre nvarchar(255) NULL
)
GO

-- Categories of the book of declarations, with a document template.
CREATE TABLE Gardetro_EkthCat (
    EkthCat_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EkthCat_Descr nvarchar(50) NULL,
    EkthCat_Template ntext NULL
)
GO

-- ====================================================================================================
-- Marginal notes (amendments)
-- ====================================================================================================

-- Marginal notes attached to a birth, death, marriage or partnership record.
CREATE TABLE Gardetro_M2M_Met (
    MetAA int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    GenID int NULL,
    WedID int NULL,
    DeathID int NULL,
    SSID int NULL,
    MetID int NULL,
    MetText nvarchar(4000) NULL,
    MetOrder int NULL,
    MetDate datetime NULL,
    MetPrint bit NULL
)
GO

-- Kinds of marginal note.
CREATE TABLE Gardetro_Metavoles (
    MetID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MetTitle nvarchar(255) NULL,
    MetType int NULL,
    MetText nvarchar(4000) NULL,
    MetVisibleType int NULL,
    No_Edit bit NULL,
    No_Delete bit NULL
)
GO

-- ====================================================================================================
-- Registry office: registrars, volumes, signatures, pictures, addresses
-- ====================================================================================================

-- Registrars. IsDefault marks the registrar that new records get.
CREATE TABLE Gardetro_Lixiarxos (
    LixiarxosID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LixiarxosName nvarchar(255) NULL,
    IsDefault bit NULL,
    LixiarxosText nvarchar(4000) NULL,
    ActiveFrom datetime NULL,
    ActiveTo datetime NULL
)
GO

-- Volume numbering: volume number and its display text (Arabic, Greek or Latin numerals). The code spells it
-- Gardetro_ID_TOMOS and gardetro_id_tomos; no code inserts rows (see the seed below).
CREATE TABLE Gardetro_ID_TOMOS (
    id_tom int NOT NULL PRIMARY KEY,
    id_tomos_txt nvarchar(255) NULL,
    id_arabic nvarchar(255) NULL,
    id_greek nvarchar(255) NULL,
    id_latinika nvarchar(255) NULL
)
GO

-- Signature texts. Only rows with S_Allow_Delete = 1 can be deleted; AddSqlTorlafen_Signatures does not set
-- S_Allow_Delete, so a signature added there gets the default and can be deleted.
CREATE TABLE Torlafen_Signatures (
    S_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    S_Title nvarchar(50) NULL,
    S_Text ntext NULL,
    S_Order int NULL,
    S_Allow_Delete bit NULL DEFAULT 1
)
GO

-- Pictures attached to records; only Globals.DeleteSqlTorlafen_Pic touches it (RecID, TableName). No key is
-- named in the code.
CREATE TABLE Gardetro_Pic (
    RecID int NULL,
    TableName nvarchar(255) NULL
)
GO

-- Postal addresses, written by DataProviderSql.UsersRolesAndLookups and read through AddrRoad.SelectStatement.
CREATE TABLE Torlafen_EltaAddress (
    Addr_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    street nvarchar(255) NULL,
    no nvarchar(255) NULL,
    zip nvarchar(255) NULL,
    area nvarchar(255) NULL,
    nomos nvarchar(255) NULL,
    perif nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Municipalities and geography
-- ====================================================================================================

-- Municipalities (Tables_Var.ListOta).
CREATE TABLE SelroTo (
    OtaID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OtaDescr nvarchar(50) NULL,
    IsDimos bit NULL,
    NomosID int NULL,
    NomarxID int NULL,
    OtaPopul int NULL,
    IsSpecialGardetro bit NULL,
    Kod_Eklog nvarchar(4) NULL,
    Kal_ID nvarchar(255) NULL,
    StartDate datetime NULL
)
GO

-- Municipal districts (Tables_Var.ListDD).
CREATE TABLE Torlafen_DD (
    DDID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OtaID int NULL,
    DDDescr nvarchar(50) NULL,
    DDXaraktir nvarchar(6) NULL,
    DDPopul int NULL,
    DDIsEdra bit NULL,
    DDIsDimos bit NULL
)
GO

-- Prefectures (Tables_Var.ListNomos).
CREATE TABLE Torlafen_Nomos (
    NomosID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NomosDescr nvarchar(50) NULL
)
GO

-- Prefectural authorities (Tables_Var.ListNomarxia).
CREATE TABLE Torlafen_Nomarxia (
    NomarxID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NomarxDescr nvarchar(50) NULL
)
GO

-- The registry office's own settings: exactly one row, no key (every UPDATE has no WHERE). The code spells it
-- SelroTo_Params and selroto_params.
CREATE TABLE SelroTo_Params (
    OTA_IsDimos bit NULL,
    OTA_Text nvarchar(50) NULL,
    OTA_Name nvarchar(50) NULL,
    OTA_Name_Gen nvarchar(50) NULL,
    OTA_Nomarxia nvarchar(50) NULL,
    OTA_Perifereia nvarchar(50) NULL,
    OTA_DD_ID int NULL,
    OTA_ID int NULL,
    Icon_Dimou nvarchar(255) NULL,
    TorlafenKeys bit NULL
)
GO

-- ====================================================================================================
-- Lookup lists
-- ====================================================================================================

-- Occupations (Tables_Var.ListJobs).
CREATE TABLE ListJobs (
    JobID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    JobDescr nvarchar(50) NULL
)
GO

-- Religions (Tables_Var.ListThrisk).
CREATE TABLE ListThrisk (
    ThriskID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ThriskDescr nvarchar(50) NULL
)
GO

-- Nationalities (Tables_Var.ListYpikoot).
CREATE TABLE DimListIthag (
    IthagID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IthagDescr nvarchar(50) NULL
)
GO

-- Education levels; Educ_StatID is the statistics service code.
CREATE TABLE Torlafen_Education (
    EducationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EducationDescr nvarchar(255) NULL,
    Educ_StatID int NULL
)
GO

-- Pick list of male first names.
CREATE TABLE Torlafen_M_Name (
    NameID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NameDescr nvarchar(255) NULL
)
GO

-- Pick list of female first names.
CREATE TABLE Torlafen_F_Name (
    NameID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NameDescr nvarchar(255) NULL
)
GO

-- Pick list of male surnames.
CREATE TABLE Torlafen_M_Surname (
    SurnameID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SurnameDescr nvarchar(255) NULL
)
GO

-- Pick list of female surnames.
CREATE TABLE Torlafen_F_Surname (
    SurnameID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SurnameDescr nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Statistics service codes
-- ====================================================================================================

-- Statistics service nationality code per DimListIthag.IthagID; read only by the exports.
CREATE TABLE Statistics_Yphkoothta (
    IthagID int NOT NULL PRIMARY KEY,
    DECED_NATIONALITY_CL nvarchar(255) NULL
)
GO

-- Statistics service religion code per ListThrisk.ThriskID; read only by the exports.
CREATE TABLE Statistics_Thriskeyma (
    ThriskID int NOT NULL PRIMARY KEY,
    DECED_RELIGION_CL nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Applications, users, rights, settings and logs
-- ====================================================================================================

-- Applications. AppID is supplied by the caller (AddSqlApplication inserts it).
CREATE TABLE Torlafen_App (
    AppID int NOT NULL PRIMARY KEY,
    AppName nvarchar(50) NULL,
    AppText ntext NULL,
    AppVer nvarchar(20) NULL,
    AppDate datetime NULL,
    IsActive bit NULL
)
GO

-- Users. The code spells it Torlafen_User and TorlaFen_User.
CREATE TABLE Torlafen_User (
    UserID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserPass nvarchar(255) NULL,
    UserName nvarchar(255) NULL,
    UserFullName nvarchar(255) NULL,
    UserPassNT nvarchar(255) NULL,
    UserNameNT nvarchar(255) NULL
)
GO

-- Roles of an application.
CREATE TABLE Torlafen_Role (
    RoleID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RoleDescr nvarchar(50) NULL,
    AppID int NULL
)
GO

-- A user's roles.
CREATE TABLE Torlafen_UserRole (
    UserID int NOT NULL,
    RoleID int NOT NULL,
    PRIMARY KEY (UserID, RoleID)
)
GO

-- Actions of an application. ActionID is supplied by the caller (AddSqlAction inserts it).
CREATE TABLE Torlafen_Action (
    ActionID int NOT NULL PRIMARY KEY,
    ActionDescr nvarchar(250) NULL,
    AppID int NULL,
    ActionDateIn datetime NULL
)
GO

-- A role's actions.
CREATE TABLE Torlafen_UserRight (
    RoleID int NOT NULL,
    ActionID int NOT NULL,
    PRIMARY KEY (RoleID, ActionID)
)
GO

-- Settings as name/value pairs, read through an INNER JOIN to Torlafen_App.
CREATE TABLE Torlafen_DefaultValues (
    DefValID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AppID int NULL,
    DefValueName nvarchar(255) NULL,
    DefValue nvarchar(255) NULL
)
GO

-- Reports; SQLQuery holds the query text that the front end runs.
CREATE TABLE Torlafen_Reports (
    ReportID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReportTitle nvarchar(100) NULL,
    SQLQuery ntext NULL,
    ReportType nvarchar(100) NULL,
    Sequence int NULL,
    ReportFileName nvarchar(50) NULL,
    ReportCategory nvarchar(50) NULL,
    Tag_Name nvarchar(50) NULL,
    Changed bit NULL
)
GO

-- Report parameters. AddSqlReportParameter does not insert ParameterID, so the database generates it.
CREATE TABLE Torlafen_Report_Parameters (
    ParameterID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReportID int NULL,
    Caption nvarchar(100) NULL,
    Name nvarchar(100) NULL,
    ParameterType nvarchar(100) NULL,
    SQLQuery ntext NULL,
    Sequence int NULL,
    P_Enabled bit NULL
)
GO

-- Audit log written by Globals.AuditLog. The code never names the key, but it reads SELECT @@IDENTITY after each
-- insert (NULL on SQL Server without an identity column), so AL_ID is the identity.
CREATE TABLE Torlafen_AuditLog (
    AL_ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AL_AppID int NULL,
    AL_UserID int NULL,
    AL_PC_Name nvarchar(255) NULL,
    AL_Action nvarchar(255) NULL,
    AL_Table nvarchar(255) NULL,
    AL_Data_Curr image NULL,
    AL_Rec_ID nvarchar(255) NULL,
    AL_DateIn datetime NULL
)
GO

-- Action log, read only through ActionLog.SelectStatement (no DAL method uses it). Values is a reserved word,
-- hence the brackets.
CREATE TABLE Torlafen_ActionLog (
    LogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserID int NULL,
    ActionID int NULL,
    ActionDate datetime NULL,
    RecordID int NULL,
    [Values] nvarchar(4000) NULL
)
GO

-- ====================================================================================================
-- Municipal registry tables (DimMain loaders read these from this database when Globals.Dim_ConString is empty)
-- ObjectDbLoader.DimMain/.DimMainSpouseAndDeclarations run DimMain.SelectStatement on Globals.Dim_ConString,
-- or on this database when that is empty. The registry's own database (and DimParam, which only
-- Globals.Get_Dimotologio_OTA_info reads there) belongs to another program.
-- ====================================================================================================

-- Citizens of the municipal registry. ED_NeosArithMeridas is returned as DimMerida; DimMerida itself is only
-- filtered on.
CREATE TABLE DimMain (
    DimMainID int NOT NULL PRIMARY KEY,
    DimMelos int NULL,
    DimEponymo nvarchar(255) NULL,
    DimOnoma nvarchar(255) NULL,
    DimEponFather nvarchar(255) NULL,
    DimOnomaFather nvarchar(255) NULL,
    DimEponMother nvarchar(255) NULL,
    DimOnomaMother nvarchar(255) NULL,
    DateBorn datetime NULL,
    EtosBorn int NULL,
    Adt nvarchar(255) NULL,
    DimStreetName nvarchar(255) NULL,
    DimPerioxhID int NULL,
    DimStreetNo nvarchar(255) NULL,
    DimZipKatoik nvarchar(255) NULL,
    DimArMar nvarchar(255) NULL,
    DimEtosMar int NULL,
    DimOTAMarID int NULL,
    DimDDMarID int NULL,
    DimGenosGyn nvarchar(255) NULL,
    DimOtaKatoikiaID int NULL,
    DimDDKatoikiaID int NULL,
    DimJobID int NULL,
    IthagID int NULL,
    ThriskID int NULL,
    DimStatusID int NULL,
    DimBathGamMale nvarchar(255) NULL,
    DimBathGamFemale nvarchar(255) NULL,
    DimGenosMother nvarchar(255) NULL,
    ToposBorn nvarchar(255) NULL,
    DimFyloID int NULL,
    DimOikogStatID int NULL,
    AaSyzygou int NULL,
    DimDiamerID int NULL,
    DimMerida nvarchar(255) NULL,
    DimSxeshID int NULL,
    ED_NeosArithMeridas nvarchar(255) NULL
)
GO

-- Registry status of a citizen.
CREATE TABLE DimCmbStatus (
    StatusID int NOT NULL PRIMARY KEY,
    StatusDescr nvarchar(255) NULL
)
GO

-- Registry areas.
CREATE TABLE DimPerioxes (
    DimPerioxhID int NOT NULL PRIMARY KEY,
    DimPerioxhDescr nvarchar(255) NULL
)
GO

-- Sexes.
CREATE TABLE DimCmbFylo (
    FyloID int NOT NULL PRIMARY KEY,
    FyloDescr nvarchar(255) NULL
)
GO

-- Family status; DimMain.SelectStatement joins it but reads no column from it.
CREATE TABLE DimCmbOikogStat (
    OikogStatID int NOT NULL PRIMARY KEY
)
GO

-- The registry's municipalities (the DimMain select spells it ListOta and ListOTA).
CREATE TABLE ListOta (
    OTAID int NOT NULL PRIMARY KEY,
    NomosID int NULL,
    OtaDescr nvarchar(255) NULL
)
GO

-- The registry's prefectures.
CREATE TABLE ListNomos (
    NomosID int NOT NULL PRIMARY KEY,
    NomosDescr nvarchar(255) NULL
)
GO

-- The registry's municipal districts.
CREATE TABLE ListDD (
    DDID int NOT NULL PRIMARY KEY,
    DDDescr nvarchar(255) NULL
)
GO

-- ====================================================================================================
-- Views read by the code
-- ====================================================================================================

-- Births with the lookups the statistics exports need (Globals.sSQL_Export_Gen_Stats,
-- sSQL_Export_DeathGen_Stats).
CREATE VIEW qryGenClinic AS
SELECT G.GenID, G.ID_Etos, G.ID_Tomos, G.ID_ArTomos, G.DilG_Date,
    G.Child_LName, G.Child_FName, G.Child_Sex, G.Child_IsLegal, G.Child_DimMiteras, G.Child_Weight, G.Child_Delivery,
    G.Birth_Date, G.Birth_Time, G.BirthTypeID, G.Birth_ChildAA, G.Gen_Place, G.IsBornDead, G.Preg_duration, G.Parent_WedDate,
    G.Death_Date, G.Death_Time, G.Death_reason, G.Death_Doctor, G.Stat_Death_Place, G.Stat_Death_Certification, G.Comments,
    G.FA_BirthDate, G.FA_BirthYear, G.FA_YpikID, G.FA_ThriskID, G.FA_AddrCity, G.FA_AddrNomos, G.FA_AddrCountry,
    FJ.JobDescr AS FA_EpagDescr, FR.ThriskDescr AS FA_ThriskDescr, FI.IthagDescr AS FA_Ypik, FE.Educ_StatID AS FA_Educ_Stat,
    G.MA_Lname, G.MA_Fname, G.MA_FatherName, G.MA_Genos, G.MA_BirthDate, G.MA_BirthYear, G.MA_YpikID, G.MA_ThriskID,
    G.MA_AddrCity, G.MA_AddrNomos, G.MA_AddrCountry, G.MA_TotalChildren, G.MA_Ch_Alive, G.MA_Ch_BornDead, G.MA_Ch_Dead,
    MJ.JobDescr AS MA_EpagDescr, MR.ThriskDescr AS MA_ThriskDescr, MI.IthagDescr AS MA_Ypik, ME.Educ_StatID AS MA_Educ_Stat,
    P.OTA_Name_Gen, P.OTA_Nomarxia
FROM Gardetro_Gen G
    LEFT JOIN ListJobs FJ ON G.FA_EpagID = FJ.JobID
    LEFT JOIN ListThrisk FR ON G.FA_ThriskID = FR.ThriskID
    LEFT JOIN DimListIthag FI ON G.FA_YpikID = FI.IthagID
    LEFT JOIN Torlafen_Education FE ON G.FA_EducationID = FE.EducationID
    LEFT JOIN ListJobs MJ ON G.MA_EpagID = MJ.JobID
    LEFT JOIN ListThrisk MR ON G.MA_ThriskID = MR.ThriskID
    LEFT JOIN DimListIthag MI ON G.MA_YpikID = MI.IthagID
    LEFT JOIN Torlafen_Education ME ON G.MA_EducationID = ME.EducationID
    CROSS JOIN SelroTo_Params P
GO

-- Marriages with the lookups the statistics export needs (Globals.sSQL_Export_Wed_Stats).
CREATE VIEW qryWedMet1 AS
SELECT W.WedID, W.ID_Etos, W.ID_Tomos, W.ID_ArTomos, W.DilW_Date, W.W_Type, W.W_Date, W.W_Comment,
    W.M_BirthDate, W.M_BirthYear, W.M_YpikID, W.M_ThriskID, W.M_AddrCity, W.M_AddrNomos, W.M_AddrCountry,
    W.M_Stat_Education, W.M_Stat_MarStatus, W.M_Stat_PrevWed,
    MI.IthagDescr AS M_YpikDescr, MR.ThriskDescr AS M_ThriskDescr, MJ.JobDescr AS M_EpagDescr,
    W.F_BirthDate, W.F_BirthYear, W.F_YpikID, W.F_ThriskID, W.F_AddrCity, W.F_AddrNomos, W.F_AddrCountry,
    W.F_Stat_Education, W.F_Stat_MarStatus, W.F_Stat_PrevWed,
    FI.IthagDescr AS F_YpikDescr, FR.ThriskDescr AS F_ThriskDescr, FJ.JobDescr AS F_EpagDescr,
    P.OTA_Name_Gen, P.OTA_Nomarxia
FROM Gardetro_Wed W
    LEFT JOIN DimListIthag MI ON W.M_YpikID = MI.IthagID
    LEFT JOIN ListThrisk MR ON W.M_ThriskID = MR.ThriskID
    LEFT JOIN ListJobs MJ ON W.M_EpagID = MJ.JobID
    LEFT JOIN DimListIthag FI ON W.F_YpikID = FI.IthagID
    LEFT JOIN ListThrisk FR ON W.F_ThriskID = FR.ThriskID
    LEFT JOIN ListJobs FJ ON W.F_EpagID = FJ.JobID
    CROSS JOIN SelroTo_Params P
GO

-- Civil partnerships with the lookups the statistics export needs (Globals.sSQL_Export_SS_Stats).
CREATE VIEW uvw_Gardetro_SS_Report AS
SELECT S.SSID, S.ID_Etos, S.ID_Tomos, S.ID_ArTomos, S.DilSS_Date, S.SS_Date, S.SS_Comment,
    S.M_BirthDate, S.M_YpikID, MI.IthagDescr AS M_YpikDescr, MJ.JobDescr AS M_EpagDescr,
    S.F_BirthDate, S.F_YpikID, FI.IthagDescr AS F_YpikDescr, FJ.JobDescr AS F_EpagDescr
FROM Gardetro_SS S
    LEFT JOIN DimListIthag MI ON S.M_YpikID = MI.IthagID
    LEFT JOIN ListJobs MJ ON S.M_EpagID = MJ.JobID
    LEFT JOIN DimListIthag FI ON S.F_YpikID = FI.IthagID
    LEFT JOIN ListJobs FJ ON S.F_EpagID = FJ.JobID
GO

-- Deaths with the lookups the statistics export needs (Globals.sSQL_Export_Death_Stats). The place of death is
-- Stat_Death_DDID / Stat_Death_OtaID and that municipality's prefecture.
CREATE VIEW qryDeathMet AS
SELECT D.DeathID, D.ID_Etos, D.ID_Tomos, D.ID_ArTomos, D.DilD_Date,
    D.Dead_Lname, D.Dead_Fname, D.Dead_Sex, D.Dead_MarStatus, D.Dead_BirthDate, D.Dead_BirthYear,
    D.Dead_YpikID, D.Dead_ThriskID, D.Death_Date, D.Death_Cause, D.DD_Name, D.Death_Comments,
    D.Stat_Death_Place, D.Stat_Death_Certification, D.Stat_Syz_Age,
    J.JobDescr AS EpagDescr, R.ThriskDescr AS ThriskDescr, I.IthagDescr AS YpikDescr,
    SD.DDDescr AS Stat_DDDescr, SO.OtaDescr AS Stat_OTADescr, SN.NomosDescr AS Stat_NomosDescr,
    P.OTA_Name_Gen, P.OTA_Nomarxia
FROM Gardetro_Death D
    LEFT JOIN ListJobs J ON D.Dead_EpagID = J.JobID
    LEFT JOIN ListThrisk R ON D.Dead_ThriskID = R.ThriskID
    LEFT JOIN DimListIthag I ON D.Dead_YpikID = I.IthagID
    LEFT JOIN Torlafen_DD SD ON D.Stat_Death_DDID = SD.DDID
    LEFT JOIN SelroTo SO ON D.Stat_Death_OtaID = SO.OtaID
    LEFT JOIN Torlafen_Nomos SN ON SO.NomosID = SN.NomosID
    CROSS JOIN SelroTo_Params P
GO

-- ====================================================================================================
-- Seed rows (only where a job cannot run without them)
-- ====================================================================================================

-- Seed (job: every load of default values, roles and actions, and Globals.SetDefaultValue/GetDefaultValue):
-- DefaultValue, Role and Action selects INNER JOIN Torlafen_App, so the application's own row
-- (Globals.App_ID = 3, Globals.App_Name) must exist or no setting, role or action is ever seen.
INSERT INTO Torlafen_App (AppID, AppName, IsActive) VALUES (3, N'Ληξιαρχείο', 1)
GO

-- Seed (jobs: saving and loading the office settings through DataProviderSql.UpdateSqlOta_Params and
-- ObjectDbLoader.LoadAll_OTA_Params, Globals.Check_TorlafenKeys, the statistics exports): the one row of
-- SelroTo_Params. No code inserts it (UpdateSqlOta_Params, Icon_Dimou and Update_Ota_Params_TorlafenKeys
-- update it without a WHERE), the views cross join it, and Check_TorlafenKeys reads its first row.
INSERT INTO SelroTo_Params (TorlafenKeys) VALUES (0)
GO

-- Seed (job: the municipal-registry link, Globals.Get_Dimotologio_OTA_info): it stores the registry's
-- municipality through DataProviderSql.UpdateSqlDefaultValue_ByValName, which only updates rows that exist,
-- and no code inserts them.
INSERT INTO Torlafen_DefaultValues (AppID, DefValueName, DefValue) VALUES
    (3, N'Dim_OTAID', N''),
    (3, N'Dim_OTADescr', N''),
    (3, N'Dim_OTA_NomosDescr', N'')
GO

-- Seed (job: the volume-number style, Update_Gardetro_Id_Tomos, Check_Tomos_Type, Fill_TomosTable,
-- ConvertTomos_ToString/ConvertTomos_ToInteger): no code inserts volume rows, Check_Tomos_Type reads the first
-- row (and fails on an empty table), and a conversion needs a row for its volume. Two volumes, shown in Arabic
-- numerals (Check_Tomos_Type then returns 1); Update_Gardetro_Id_Tomos switches the display column.
INSERT INTO Gardetro_ID_TOMOS (id_tom, id_tomos_txt, id_arabic, id_greek, id_latinika) VALUES
    (1, N'1', N'1', N'Α', N'I'),
    (2, N'2', N'2', N'Β', N'II')
GO
