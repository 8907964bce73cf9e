-- MasterDB: the clinic's main database (settings, patients, reservations, receipts and the
-- tables behind the controls library's user controls). Columns and types are those the project's SQL uses.

-- Key/value settings: OKAdmin's MainForm (DB-structure version), SvrConnectedComputerListsForm,
-- ESignAutoSetupForm (UPDATEHosp), the controls library's DatabaseUserSetting callers (SMS, beacon).
CREATE TABLE [dbo].[t_HospSetup] (
  [HS_Key] nvarchar(100) NOT NULL,
  [HS_Value] ntext NULL,
  CONSTRAINT [PK_t_HospSetup] PRIMARY KEY ([HS_Key])
);

-- ESignAutoSetupForm.UPDATEHosp only switches an existing '0' row to '1' and never inserts it.
INSERT INTO [t_HospSetup] ([HS_Key],[HS_Value]) VALUES (N'KSI-전자서명모듈사용', N'0');

-- Patients: the controls library's GrpMsgDAO, MPatientSearchDAO, OKChannelDAO, OtherPeopleAccountInfoDAO, VIPChangeDAO.
-- sex: 0 = female, 1 = male. SMSRefuse: '1' = refuses SMS.
CREATE TABLE [dbo].[CUSTOMER] (
  [Customer_PK] int IDENTITY(1,1) NOT NULL,
  [sn] nvarchar(20) NULL,
  [name] nvarchar(50) NULL,
  [sex] int NULL,
  [Birth] datetime NULL,
  [tel] nvarchar(20) NULL,
  [cell] nvarchar(20) NULL,
  [recent] datetime NULL,
  [TreatCurrent] nvarchar(50) NULL,
  [SMSRefuse] nvarchar(1) NULL,
  [reg_date] datetime NULL,
  [VIP] nvarchar(20) NULL,
  [regFamily] int NULL,
  [suggcustPK] int NULL,
  CONSTRAINT [PK_CUSTOMER] PRIMARY KEY ([Customer_PK])
);

-- Names to warn about: the controls library's BlackNewCustomerDAO (updatable). Name is a LIKE pattern;
-- Birthyear is four characters, '0000' = unknown year.
CREATE TABLE [dbo].[BlackNewCustomer] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [Name] nvarchar(50) NULL,
  [Birthyear] nvarchar(4) NULL,
  [Contents] nvarchar(1000) NULL,
  CONSTRAINT [PK_BlackNewCustomer] PRIMARY KEY ([PK])
);

-- Word lists per group: the controls library's DictionaryDAO (updatable).
CREATE TABLE [dbo].[DictionaryM] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [GroupKey] nvarchar(50) NULL,
  [Value] nvarchar(200) NULL,
  [Seq] int NULL,
  [Visible] bit NULL,
  CONSTRAINT [PK_DictionaryM] PRIMARY KEY ([PK])
);

-- Saved settings files: the controls library's EnviromentIODAO (updatable). FileIO holds a .reg or .xml file.
CREATE TABLE [dbo].[tEnvironmentIO] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [FileRegDte] datetime NULL,
  [FileDescription] nvarchar(1000) NULL,
  [FileName] nvarchar(50) NULL,
  [FileIO] varbinary(max) NULL,
  [FilePass] nvarchar(8) NULL,
  CONSTRAINT [PK_tEnvironmentIO] PRIMARY KEY ([PK])
);

-- Herbal-dose shortcuts: the controls library's GenDrugAmountDAO (updatable).
CREATE TABLE [dbo].[tdic4gendrugamount] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [KeySign] nvarchar(20) NULL,
  [ChupSu] real NULL,
  [Weight] int NULL,
  [DAYTU] real NULL,
  [TxCount] int NULL,
  [PakSu] real NULL,
  [disporder] int NULL,
  CONSTRAINT [PK_tdic4gendrugamount] PRIMARY KEY ([PK])
);

-- Group-message groups: the controls library's GrpMsgDAO (updatable; a new group's PK is read back at once).
CREATE TABLE [dbo].[GrpMsgMst] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [GrpName] nvarchar(50) NULL,
  [Catalog] nvarchar(20) NULL,
  [Seq] int NULL,
  CONSTRAINT [PK_GrpMsgMst] PRIMARY KEY ([PK])
);

-- Messages of a group: the controls library's GrpMsgDAO (updatable). StartCase '오늘' or 'n일 후'; ReservationTime 'HH:mm'.
CREATE TABLE [dbo].[GrpMsgCMst] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [GrpPK] int NULL,
  [Message] nvarchar(2000) NULL,
  [SMSType] nvarchar(10) NULL,
  [MMSFileName] nvarchar(260) NULL,
  [MMSFile] varbinary(max) NULL,
  [StartCase] nvarchar(20) NULL,
  [ReservationTime] nvarchar(5) NULL,
  [ComName] nvarchar(50) NULL,
  [WriteTime] datetime NULL,
  CONSTRAINT [PK_GrpMsgCMst] PRIMARY KEY ([PK])
);

-- Saved SMS phrases, with an optional MMS image: the SMS manager's SMSFavoriteForm (the phrase picker of the SMS settings).
CREATE TABLE [dbo].[SMSFavorite] ([PK] int IDENTITY(1,1) NOT NULL, [Seq] int NULL, [Title] nvarchar(50) NULL, [Message] nvarchar(2000) NULL, [FileName] nvarchar(260) NULL, [FileData] varbinary(max) NULL, CONSTRAINT [PK_SMSFavorite] PRIMARY KEY ([PK]));

-- Privacy-consent signatures: the controls library's ImageSignDAO (updatable). Images are PNG bytes.
CREATE TABLE [dbo].[PersonInfoAgreement] (
  [PK] int IDENTITY(1,1) NOT NULL,
  [Customer_PK] int NULL,
  [RequesterName] nvarchar(50) NULL,
  [RequesterSSN] nvarchar(20) NULL,
  [SignImage] varbinary(max) NULL,
  [Addressee] nvarchar(50) NULL,
  [Reg_date] nvarchar(30) NULL,
  [version] nvarchar(2) NULL,
  [대리인관계] nvarchar(50) NULL,
  [대리인연락처] nvarchar(50) NULL,
  [대리인성명] nvarchar(50) NULL,
  [Sign동의함] varbinary(max) NULL,
  [Sign동의안함] varbinary(max) NULL,
  CONSTRAINT [PK_PersonInfoAgreement] PRIMARY KEY ([PK])
);

-- Reservations: the controls library's OKChannelDAO, ReservationTxtBoxDAO. Res_Date is the day as 'yyyy-MM-dd',
-- which both compare with a 'yyyy-MM-dd' string (equal to today, or from today on).
CREATE TABLE [dbo].[Reservation_New] (
  [Res_Key] int IDENTITY(1,1) NOT NULL,
  [Res_Customer_PK] int NULL,
  [Res_Date] varchar(10) NULL,
  CONSTRAINT [PK_Reservation_New] PRIMARY KEY ([Res_Key])
);

-- Payments: the controls library's OtherPeopleAccountInfoDAO (sums per patient; TxDate BETWEEN two 'yyyy-MM-dd' dates).
CREATE TABLE [dbo].[receipt] (
  [Customer_PK] int NULL,
  [TxDate] varchar(10) NULL,
  [Bonin_Money] int NULL,
  [CheongGu_Money] int NULL,
  [General_Money] int NULL
);

-- Address shortcuts: the controls library's ShortCutZipCodeDAO (updatable, key SangZipPK).
CREATE TABLE [dbo].[SangZip] (
  [SangZipPK] int IDENTITY(1,1) NOT NULL,
  [CallSign] nvarchar(50) NULL,
  [ZIPCODE] nvarchar(7) NULL,
  [address] nvarchar(200) NULL,
  CONSTRAINT [PK_SangZip] PRIMARY KEY ([SangZipPK])
);
