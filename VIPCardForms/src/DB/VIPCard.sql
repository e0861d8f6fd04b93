-- VIP card system: Firebird 3 schema and the least seed data of a fresh install.
-- Plain statements, each ended by a semicolon, with none inside a statement or comment: a tool may
-- split the file at each semicolon and run the parts. Create the database with character set UTF8.
-- Tables are named <Area>_<Name>, every table carries RegisterID (tenant), and the data tables
-- DeleteFlag (soft delete), ShopID, State and Modify_Date.

-- Registration (tenant): one row per registered account, RegistryInfo reads its flags.
CREATE TABLE Sys_Registry (
    RegisterID INTEGER NOT NULL PRIMARY KEY,
    RegAccountID VARCHAR(50) NOT NULL,
    RegWorkNo VARCHAR(50),
    RegPassword VARCHAR(50),
    RegDatabase VARCHAR(255),
    DatabaseType INTEGER DEFAULT 0,
    ProfessionID INTEGER DEFAULT 0,
    IsTesting SMALLINT DEFAULT 0,
    RegState INTEGER DEFAULT 0,
    Cut_Off_Date TIMESTAMP,
    MaxShopCount INTEGER DEFAULT 1,
    MaxConnectionCount INTEGER DEFAULT 1,
    ContactPhoneNo VARCHAR(50),
    MustMultiMention SMALLINT DEFAULT 0,
    IsServiceProfession SMALLINT DEFAULT 0,
    StopProductInventory SMALLINT DEFAULT 0,
    AllowEmployeeMention SMALLINT DEFAULT 0,
    AllowIntroducerFunc SMALLINT DEFAULT 0,
    EnableMemberInvest SMALLINT DEFAULT 0,
    AllowOtherJoinMe SMALLINT DEFAULT 0,
    TotalMaxJoinedCount INTEGER DEFAULT 0,
    MaxJoinedMeCount INTEGER DEFAULT 0,
    MustUseCacheDB SMALLINT DEFAULT 0,
    MustShareStoredValue SMALLINT DEFAULT 0,
    MustShareStoredScore SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE UNIQUE INDEX UX_Sys_Registry_Account ON Sys_Registry (RegAccountID);

-- Shops: a tree (ParentShopID 0 = top shop).
CREATE TABLE Sales_Shop (
    ShopID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopName VARCHAR(100) NOT NULL,
    ParentShopID INTEGER DEFAULT 0,
    ShopOwnerUserID INTEGER DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- User groups and their rights (one row per function of the menu catalogue the group may run).
CREATE TABLE HR_UGroup (
    GroupID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    GroupName VARCHAR(50) NOT NULL,
    GroupNote VARCHAR(255),
    GroupType INTEGER DEFAULT 0,
    MemberAccessRight INTEGER DEFAULT 0,
    NavigateIDList VARCHAR(1000),
    MinDiscountRate NUMERIC(9,4) DEFAULT 0,
    EnableOrderLineDiscount SMALLINT DEFAULT 0,
    EnableWholeOrderDiscount SMALLINT DEFAULT 0,
    EnableOrderZeroAmount SMALLINT DEFAULT 0,
    ZeroMoneyAmount NUMERIC(18,2) DEFAULT 0,
    EnablePresentFunc SMALLINT DEFAULT 0,
    AllowModifySalesPerson SMALLINT DEFAULT 0,
    StopInputCardNoManually SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE HR_UGroupRight (
    RegisterID INTEGER NOT NULL,
    GroupID INTEGER NOT NULL,
    FuncID INTEGER NOT NULL,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (GroupID, FuncID)
);

-- Users: WorkerNo is the account typed at logon, OpShopID the shop the user works for.
CREATE TABLE HR_User (
    UserID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    WorkerNo VARCHAR(50) NOT NULL,
    Name VARCHAR(50),
    Password VARCHAR(50) DEFAULT '',
    GroupID INTEGER NOT NULL,
    UserType INTEGER DEFAULT 0,
    OpShopID INTEGER DEFAULT 0,
    PhoneNo VARCHAR(50),
    MobilePhoneNo VARCHAR(50),
    SetShopRange SMALLINT DEFAULT 0,
    StartSafeLogon SMALLINT DEFAULT 0,
    StartCountTimeProduct SMALLINT DEFAULT 0,
    GridAccessRuleID INTEGER DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE UNIQUE INDEX UX_HR_User_WorkerNo ON HR_User (RegisterID, WorkerNo);

-- Core parameters: one value per group (ConsumeParams, PasswordParams...) and name.
CREATE TABLE Sys_CoreParameter (
    RegisterID INTEGER NOT NULL,
    ParamGroup VARCHAR(50) NOT NULL,
    ParamName VARCHAR(50) NOT NULL,
    ParamValue VARCHAR(255),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (RegisterID, ParamGroup, ParamName)
);

-- Operation log.
CREATE TABLE Sys_SysLog (
    LogID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    OpUserID INTEGER DEFAULT 0,
    OpType INTEGER DEFAULT 0,
    LogDate TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    LogMsg VARCHAR(1000),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Accounting periods: a month without a row is the calendar month.
CREATE TABLE Sys_Perio (
    RegisterID INTEGER NOT NULL,
    YearID INTEGER NOT NULL,
    MonthID INTEGER NOT NULL,
    PeriodStart DATE,
    PeriodEnd DATE,
    PeriodWorkDays INTEGER DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (RegisterID, YearID, MonthID)
);

-- Pages of the navigation screen and steps of the first-use guide (NavContent: a drawn page).
CREATE TABLE Sys_NavigateHeader (
    NavigateID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    NavigateName VARCHAR(100),
    RelatedFuncID INTEGER DEFAULT 0,
    GroupIDList VARCHAR(1000),
    NavContent BLOB SUB_TYPE 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Sys_FirstNavNotice (
    NavigateID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    NavigateName VARCHAR(100),
    RelatedFuncID INTEGER DEFAULT 0,
    GroupIDList VARCHAR(1000),
    NavContent BLOB SUB_TYPE 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Page, title and footer of each kind of print (PrintCategoryID = lbePrinterCateg).
CREATE TABLE Sys_PrinterSetup (
    RegisterID INTEGER NOT NULL,
    PrintCategoryID INTEGER NOT NULL,
    PaperType INTEGER DEFAULT 0,
    Orientation INTEGER DEFAULT 0,
    PageWidth NUMERIC(9,2) DEFAULT 0,
    PageHeight NUMERIC(9,2) DEFAULT 0,
    MarginLeft NUMERIC(9,2) DEFAULT 0,
    MarginTop NUMERIC(9,2) DEFAULT 0,
    MarginRight NUMERIC(9,2) DEFAULT 0,
    MarginBottom NUMERIC(9,2) DEFAULT 0,
    TitleText VARCHAR(255),
    FooterText VARCHAR(255),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (RegisterID, PrintCategoryID)
);

-- The tenant's company, and files kept in the database (pictures, documents).
CREATE TABLE Sys_LtdInfo (
    RegisterID INTEGER NOT NULL PRIMARY KEY,
    LtdName VARCHAR(100),
    LtdURL VARCHAR(255),
    LtdPhoneNo VARCHAR(50),
    LogoFileID INTEGER DEFAULT 0,
    SmallIconFileID INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Sys_File (
    FileID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    FileTitle VARCHAR(255),
    FileBody BLOB SUB_TYPE 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Highest ID issued per table (CIDGeneratorTbl).
CREATE TABLE Sys_IDGenerator (
    TableName VARCHAR(50) NOT NULL PRIMARY KEY,
    KeyFieldName VARCHAR(50),
    MaxID INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Seed: one registration, one shop, the administrator group and user, core parameters.
INSERT INTO Sys_Registry (RegisterID, RegAccountID, RegWorkNo, IsTesting, RegState, MaxShopCount) VALUES (1, 'VIP00001', 'admin', 0, 0, 1);
INSERT INTO Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) VALUES (1, 1, '总店', 0, 1);
INSERT INTO HR_UGroup (GroupID, RegisterID, ShopID, GroupName, GroupType, NavigateIDList, MinDiscountRate, EnableOrderLineDiscount, EnableWholeOrderDiscount, EnableOrderZeroAmount, EnablePresentFunc, AllowModifySalesPerson) VALUES (1, 1, 1, '系统管理员', 1, '1', 0, 1, 1, 1, 1, 1);
INSERT INTO HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) VALUES (1, 1, 1, 'admin', '系统管理员', 'admin', 1, 1);
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('Sales_Shop', 'ShopID', 1);
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('HR_UGroup', 'GroupID', 1);
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('HR_User', 'UserID', 1);
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('Sys_SysLog', 'LogID', 0);
-- One navigation page (seen by the administrator group) and one first-use step: pages drawn with lbDrawEngine
-- (RptPage.Write, stored BZip2-compressed as the data layer keeps binary fields), a title and buttons named by the FuncID they open (101 会员登记, 104 会员列表, 901 用户列表);
-- the first-use step's page is 640x480 pixels (ptCustom, smPixel), a screen's size: frmFirstNavNotice sizes its window from it.
INSERT INTO Sys_NavigateHeader (NavigateID, RegisterID, NavigateName, RelatedFuncID, GroupIDList, NavContent) VALUES (1, 1, '会员', 100, '1', x'425A68313141592653595DD24D5D0000327FFDFEB40C11008966A41F205D003EE7DEE059767CF0A44144AE000607E08000B00158042144D1EA00340000000000000340D069A19A4381A0D321A68D0C206434304686993468064188000D048A4C89926D2026688DA268C9EA643D23134DA3D423101A6234032683639A328C890DA22A01076E133562AE3D11CD579577B3775630198EB4E942C94320D5D6883590C41FF04D7E3ABA4A0228698228189361A4D4188576FCAA517211F9C11099D62813EB91514104D5686481440E0A54811B9A5209D314D050F4482757E13CB598A843356F134C69BD4772303783703D416AFB96031C70441AC44EB0FCB06D061B02E5A5D556101CD7B181A3391896EA3782C0B614C1150501895B0C482C0D53C6A70DF0A031C3F5EC5E9DF5C2A947085817566058482F87942E229061AC6507782A5C4AA5505A2D19C026A2BCD4054279A41DC72E21825E9C4EE80889AD803B370FBDE17D0B4C587921ED7BA67945648882548C57F403141FC8BA29CFD910D2941690B2000278800F51113443F8BB9229C28482EE926AE8');
INSERT INTO Sys_FirstNavNotice (NavigateID, RegisterID, NavigateName, RelatedFuncID, GroupIDList, NavContent) VALUES (1, 1, '第一步', 101, '1', x'425A68313141592653596E2FE6B700001BFFFDFFF40C01408962A41E281D0036E7DEE0542E38721207406E00044FE0C000B00116190D291A1A68000000000000000341A18D4D044D2691EA193400D34D0000006800000000024923489EA191A0034007A9A00346CA7EA80000001EA1440E731CC8A0CD00308A650446FA867EAA8AC06130007C290A4423B2081461095928EC8E4148329FBF04893302A83092ACCE11EBED11134A27125A238C1CD2A61E1183363C1E82B327BC19C3DA2CF8884416E44E309CE466B3A72D9B848F9A570503E926374E21F5F581D355195FA9F7D5C2058195D1213CA4E8814197214150AE5BB57215540A0AD80503C81683726A0E1103D10023A1144201012B37CF698B0648DA993562D15312FCD226C03300F4D43C28115C9358972DEA93AFC791C73D1C5B05FD4454E8A4B3954F8E60CFEB737E2CAFEA94D83B41925E081CBFC5DC914E14241B8BF9ADC0');
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('Sys_NavigateHeader', 'NavigateID', 1);
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('Sys_FirstNavNotice', 'NavigateID', 1);
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'ConsumeParams', '积分抵现值', '100');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'ConsumeParams', '储值兑现比例', '100');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'ConsumeParams', '会员级别最低折扣', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'ConsumeParams', '是否允许修改总金额', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'ConsumeParams', '是否允许修改单价', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'PasswordParams', '密码输入模式', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'PasswordParams', '储值消费是否需要密码', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'PasswordParams', '会员登记是否输入密码', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'PasswordParams', '会员卡初始密码', '');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'PlaceParams', '结帐后是否设置为停用状态', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'AuthorizeParams', '员工提成', '1');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'AuthorizeParams', '单据撤消', '1');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'AuthorizeParams', '顾客退货', '1');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'OtherParams', '会员充值模式', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'Params', 'XF_CheckOutFormOption', '0');
INSERT INTO Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) VALUES (1, 'Params', 'EnableSimplePayMode', '0');
-- Rights of the administrator group: every function of Menus/FuncList.mnu.
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 12);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 13);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 14);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 15);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10205);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10206);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10207);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10208);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10209);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10210);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10401);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10402);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10403);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10404);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10405);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10406);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10407);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10408);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10409);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10410);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10411);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10412);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10413);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10414);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10415);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10416);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10417);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10418);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10419);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10420);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10421);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10422);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10423);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10424);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 105);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10501);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10502);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10503);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10504);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10505);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10506);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 106);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 107);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10701);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10702);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10703);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 10704);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 108);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 109);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 110);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11001);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11002);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11003);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11004);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 111);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 112);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 11204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 200);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20105);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20106);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 20107);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 2010701);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 2010702);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 205);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 206);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 300);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 303);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 304);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 305);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 306);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 307);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 308);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 309);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 310);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 31001);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 31002);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 3100201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 3100202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 3100203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 311);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 312);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 313);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 31301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 31302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 31303);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 31304);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 400);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 401);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40105);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40106);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40107);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40108);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40109);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40110);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40111);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40112);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40113);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40114);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40115);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40116);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40117);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 402);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40205);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 403);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40303);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40304);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 404);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40401);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40402);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40403);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40404);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 405);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40501);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40502);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40503);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40504);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 406);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40601);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40602);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40603);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40604);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 407);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40701);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40702);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40703);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40704);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 408);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40801);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40802);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40803);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 40804);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 409);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 410);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 500);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 501);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 502);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 50203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 503);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 504);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 505);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 506);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 507);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 508);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 509);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 510);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 600);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 601);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 602);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 603);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60303);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60304);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 604);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60401);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60402);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60403);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60404);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 60405);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 700);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 701);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 70101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 70102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 70103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 702);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 703);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 800);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 801);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 802);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 803);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 804);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 805);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 806);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 807);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 808);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 809);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 810);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 811);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 812);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 813);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 814);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 815);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 900);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 901);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 902);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90210);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 903);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90303);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90304);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90305);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90306);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90307);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 904);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90401);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9040101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9040102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9040103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9040104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9040105);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9040106);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 905);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 906);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 907);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90701);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90702);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90703);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90704);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90705);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90706);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90707);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90708);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90709);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90710);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90711);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 908);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 909);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90901);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90902);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90903);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 90904);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 910);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 911);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 91101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 912);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 913);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 914);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 915);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 916);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 91601);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 91602);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 91603);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9160301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9160302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 91604);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9160401);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 91605);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 9160501);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1000);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1001);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1002);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1003);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100301);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100302);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100303);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100304);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1004);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1005);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1006);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1007);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100701);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100702);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100703);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 100704);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1008);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1009);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1010);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1011);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1012);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1013);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1014);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1015);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1016);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1017);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1018);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1019);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1020);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102001);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102002);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102003);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102004);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102005);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102006);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1021);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1022);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102201);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102202);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102203);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 102204);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1023);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1024);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1100);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1101);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1102);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1103);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1104);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1200);
INSERT INTO HR_UGroupRight (RegisterID, GroupID, FuncID) VALUES (1, 1, 1201);

-- ==== Sys / Sys.Msg / HumanResources / AutoTasks ====
-- Saved searches and sorts of the list forms, per main table (OwnerTableName).
CREATE TABLE Sys_SearchHeader (
    SearchID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    OwnerTableName VARCHAR(50) NOT NULL,
    SearchName VARCHAR(100) NOT NULL,
    SearchType INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_SearchDetail (
    SearchID INTEGER NOT NULL,
    SearchLineID INTEGER NOT NULL,
    ConditionType INTEGER DEFAULT 0,
    TableAlias VARCHAR(10),
    FieldName VARCHAR(50),
    ValueA VARCHAR(255),
    ValueB VARCHAR(255),
    RecentDateRangeVal INTEGER DEFAULT 0,
    PRIMARY KEY (SearchID, SearchLineID)
);
CREATE TABLE Sys_SearchCtlValues (
    SearchID INTEGER NOT NULL,
    CtlName VARCHAR(100) NOT NULL,
    CtlValue VARCHAR(255),
    PRIMARY KEY (SearchID, CtlName)
);
CREATE TABLE Sys_SortHeader (
    SortID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    OwnerTableName VARCHAR(50) NOT NULL,
    SortName VARCHAR(100) NOT NULL,
    SortType INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_SortDetail (
    SortID INTEGER NOT NULL,
    SortLineID INTEGER NOT NULL,
    TableAlias VARCHAR(10),
    FieldName VARCHAR(50),
    SortType INTEGER DEFAULT 0,
    PRIMARY KEY (SortID, SortLineID)
);

-- Expand tables the user defines and their fields (the physical tables are made at run time).
CREATE TABLE Sys_SysTable (
    TableID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    TableType INTEGER DEFAULT 0,
    TableName VARCHAR(100),
    TableCreated INTEGER DEFAULT 0,
    EditorColumns INTEGER DEFAULT 2,
    DefaultEditorHeight INTEGER DEFAULT 21,
    EditorRowSep INTEGER DEFAULT 4,
    EditorColumnSep INTEGER DEFAULT 8,
    EditorLabelWidth INTEGER DEFAULT 80,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_SysField (
    FieldID INTEGER NOT NULL PRIMARY KEY,
    TableID INTEGER NOT NULL,
    FieldText VARCHAR(50),
    FieldType INTEGER DEFAULT 0,
    DataLength INTEGER DEFAULT 50,
    CanRepeated SMALLINT DEFAULT 1,
    AllowNull SMALLINT DEFAULT 1,
    ShowInGrid SMALLINT DEFAULT 1,
    IsSearchField SMALLINT DEFAULT 0,
    EditorType INTEGER DEFAULT 0,
    EditorWidthMode INTEGER DEFAULT 0,
    EditorWidth INTEGER DEFAULT 0,
    EditorHeightMode INTEGER DEFAULT 0,
    EditorHeight INTEGER DEFAULT 0,
    ValueList VARCHAR(1000),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Help of the functions, template files, program tasks.
CREATE TABLE Sys_HelpInfo (
    VersionID INTEGER NOT NULL,
    ProfessionID INTEGER NOT NULL,
    FuncID INTEGER NOT NULL,
    DevelopDoc BLOB SUB_TYPE 0,
    UserDoc BLOB SUB_TYPE 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (VersionID, ProfessionID, FuncID)
);
CREATE TABLE Sys_TemplateFile (
    RegisterID INTEGER NOT NULL,
    VersionID INTEGER NOT NULL,
    ProfessionID INTEGER NOT NULL,
    FuncID INTEGER NOT NULL,
    FileTitle VARCHAR(255),
    TemplateFile BLOB SUB_TYPE 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (RegisterID, VersionID, ProfessionID, FuncID)
);
CREATE TABLE Sys_ProgramTaskType (
    TaskTypeID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    TaskTypeText VARCHAR(100),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_ProgramTask (
    TaskID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    TaskTypeID INTEGER DEFAULT 0,
    TaskName VARCHAR(255),
    SharedWithAll SMALLINT DEFAULT 0,
    TaskState INTEGER DEFAULT 0,
    TaskStartDate TIMESTAMP,
    TaskDays INTEGER DEFAULT 0,
    TaskNote VARCHAR(1000),
    FileID INTEGER DEFAULT 0,
    SovledFileID INTEGER DEFAULT 0,
    UserID INTEGER DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Devices per computer, logons, grid column setups, help notes of the forms.
CREATE TABLE Sys_HardwareSetting (
    RegisterID INTEGER NOT NULL,
    ComputerName VARCHAR(100) NOT NULL,
    MoneyBoxEnabled INTEGER DEFAULT 0,
    MoneyBoxStartBy INTEGER DEFAULT 0,
    MoneyBoxAutoPopup INTEGER DEFAULT 0,
    MoneyBoxPrinterType INTEGER DEFAULT 0,
    CustomerDisplayEnabled INTEGER DEFAULT 0,
    CustomerDisplayPortNum INTEGER DEFAULT 1,
    CustomerDisplayBaudRate INTEGER DEFAULT 2400,
    ElectronicScaleMode INTEGER DEFAULT 0,
    ElecScaleMarkCode VARCHAR(10),
    ElecScaleProdCodeFrom INTEGER DEFAULT 0,
    ElecScaleProdCodeTo INTEGER DEFAULT 0,
    ElecScaleIntFrom INTEGER DEFAULT 0,
    ElecScaleIntTo INTEGER DEFAULT 0,
    ElecScaleDecimalFrom INTEGER DEFAULT 0,
    ElecScaleDecimalTo INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (RegisterID, ComputerName)
);
CREATE TABLE Sys_LoginHistory (
    LoginID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    UserID INTEGER DEFAULT 0,
    ShopID INTEGER DEFAULT 0,
    ComputerName VARCHAR(100),
    LoginDate TIMESTAMP,
    LogoutDate TIMESTAMP,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_GridControl (
    GridID VARCHAR(100) NOT NULL,
    GridAccessRuleID INTEGER NOT NULL,
    FieldName VARCHAR(50) NOT NULL,
    RegisterID INTEGER NOT NULL,
    ShowInGrid SMALLINT DEFAULT 1,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (GridID, GridAccessRuleID, FieldName)
);
CREATE TABLE Sys_FormHelpNote (
    FormName VARCHAR(100) NOT NULL,
    CtlName VARCHAR(100) NOT NULL,
    HelpNote VARCHAR(1000),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (FormName, CtlName)
);

-- SMS: settings, templates, credit bought, messages sent.
CREATE TABLE Sys_MsgSetting (
    RegisterID INTEGER NOT NULL PRIMARY KEY,
    Enabled SMALLINT DEFAULT 0,
    MsgSupplierID INTEGER DEFAULT 0,
    MsgAccountNo VARCHAR(50),
    MsgAccountPwd VARCHAR(50),
    MsgUnitPrice NUMERIC(18,4) DEFAULT 0.1,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_MsgTemplate (
    MsgTemplateID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    TemplateName VARCHAR(100),
    TemplateType INTEGER DEFAULT 0,
    TemplateContent VARCHAR(1000),
    DefaultContent VARCHAR(1000),
    ReleatedFuncID INTEGER DEFAULT 0,
    Enabled SMALLINT DEFAULT 1,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_MsgCost (
    CostID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    BuyDate TIMESTAMP,
    MsgQty INTEGER DEFAULT 0,
    Amount NUMERIC(18,2) DEFAULT 0,
    Note VARCHAR(255),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_MsgSendHeader (
    SendID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER DEFAULT 0,
    ShopID INTEGER DEFAULT 0,
    UserID INTEGER DEFAULT 0,
    FuncKey VARCHAR(50),
    MsgContent VARCHAR(1000),
    ReceiverCount INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE Sys_MsgSendDetail (
    SendID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    PhoneNo VARCHAR(50),
    ReturnValue VARCHAR(100),
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (SendID, LineNumber)
);

-- Workers, their positions and the commission rule rows.
CREATE TABLE HR_Worker (
    WorkerID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    WorkerNo VARCHAR(50) NOT NULL,
    WorkerName VARCHAR(50),
    PosiID INTEGER DEFAULT 0,
    Sex INTEGER DEFAULT 0,
    MobilePhoneNo VARCHAR(50),
    IsSalesWorker SMALLINT DEFAULT 1,
    CanBePointed SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE HR_WKType (
    PosiID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    PosiName VARCHAR(50) NOT NULL,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE HR_EmployeeConsumeMention (
    MentionID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(100),
    CategoryID INTEGER DEFAULT 0,
    MemberGradeID INTEGER DEFAULT 0,
    CashMentionType INTEGER DEFAULT 0,
    CashMentionValue NUMERIC(18,4) DEFAULT 0,
    CashMentionValue2 NUMERIC(18,4) DEFAULT 0,
    ApplyToOtherProduct SMALLINT DEFAULT 0,
    ApplyToSameCategoryProduct SMALLINT DEFAULT 0,
    PosiID INTEGER DEFAULT 0,
    State SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE HR_EmployeeCountConsumeMention (
    MentionID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(100),
    CategoryID INTEGER DEFAULT 0,
    MemberGradeID INTEGER DEFAULT 0,
    CashMentionType INTEGER DEFAULT 0,
    CashMentionValue NUMERIC(18,4) DEFAULT 0,
    CashMentionValue2 NUMERIC(18,4) DEFAULT 0,
    ApplyToOtherProduct SMALLINT DEFAULT 0,
    ApplyToSameCategoryProduct SMALLINT DEFAULT 0,
    PosiID INTEGER DEFAULT 0,
    State SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE HR_EmployeeStoreValMention (
    MentionID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ReceiveMoneyFrom NUMERIC(18,2) DEFAULT 0,
    ReceiveMoneyTo NUMERIC(18,2) DEFAULT 0,
    MentionType INTEGER DEFAULT 0,
    MentionValue NUMERIC(18,4) DEFAULT 0,
    PosiID INTEGER DEFAULT 0,
    State SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE HR_EmployeeSaleCardMention (
    MentionID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    MemberGradeID INTEGER DEFAULT 0,
    MentionType INTEGER DEFAULT 0,
    MentionValue NUMERIC(18,4) DEFAULT 0,
    PosiID INTEGER DEFAULT 0,
    State SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Times of the automatic tasks (one row per registration).
CREATE TABLE AutoTasks_Time (
    RegisterID INTEGER NOT NULL PRIMARY KEY,
    RuleStoreValTime TIMESTAMP,
    AutoStoreVal SMALLINT DEFAULT 0,
    ServicePlanTime TIMESTAMP,
    AutoServicePlan SMALLINT DEFAULT 0,
    ManageFeeTime TIMESTAMP,
    AutoManageFee SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Seed: SMS off, and the positions a fresh install offers.
INSERT INTO Sys_MsgSetting (RegisterID, Enabled, MsgSupplierID, MsgUnitPrice) VALUES (1, 0, 0, 0.1);
INSERT INTO HR_WKType (PosiID, RegisterID, ShopID, PosiName) VALUES (1, 1, 0, '店长');
INSERT INTO HR_WKType (PosiID, RegisterID, ShopID, PosiName) VALUES (2, 1, 0, '收银员');
INSERT INTO HR_WKType (PosiID, RegisterID, ShopID, PosiName) VALUES (3, 1, 0, '服务员');

-- ==== VIPServer (registry and upgrade server) ====
-- The upgrade server's database is a VIP card database too (its Sys_Registry holds every
-- registration), with these tables: the trades, the published versions and their files, and the
-- database changes of each version. Text of the commands: statements split at semicolons, or a
-- block between the markers BlockStart and BlockEnd in comment brackets.
CREATE TABLE Svr_Profession (
    ProfessionID INTEGER NOT NULL PRIMARY KEY,
    ProfessionName VARCHAR(100),
    TemplateRegisterID INTEGER DEFAULT 0,
    State SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Svr_VersionHeader (
    VersionID INTEGER NOT NULL PRIMARY KEY,
    ProfessionID INTEGER DEFAULT 0,
    VersionNbr INTEGER DEFAULT 0,
    SubVersionNbr INTEGER DEFAULT 0,
    EffectDate TIMESTAMP,
    VersionState SMALLINT DEFAULT 0,
    UpdDatabaseObject SMALLINT DEFAULT 0,
    UpdUserRegistry SMALLINT DEFAULT 0,
    UpdFirstNavNotice SMALLINT DEFAULT 0,
    UpdMsgTemplate SMALLINT DEFAULT 0,
    UpdNavigate SMALLINT DEFAULT 0,
    UpdProfessionRights SMALLINT DEFAULT 0,
    UpdUserCoreParam SMALLINT DEFAULT 0,
    CmdsForFirebird BLOB SUB_TYPE TEXT,
    CmdsForMSSql BLOB SUB_TYPE TEXT,
    CmdsForOracle BLOB SUB_TYPE TEXT,
    Note VARCHAR(1000),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Svr_VersionDetail (
    VersionID INTEGER NOT NULL,
    FileID INTEGER NOT NULL,
    FileName VARCHAR(255) NOT NULL,
    FileBody BLOB SUB_TYPE 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (VersionID, FileID)
);

CREATE TABLE Svr_DBChangeHistory (
    ChangeID INTEGER NOT NULL PRIMARY KEY,
    ProfessionID INTEGER DEFAULT 0,
    VersionNbr INTEGER DEFAULT 0,
    SubVersionNbr INTEGER DEFAULT 0,
    CmdsForFirebird BLOB SUB_TYPE TEXT,
    CmdsForMSSql BLOB SUB_TYPE TEXT,
    CmdsForOracle BLOB SUB_TYPE TEXT,
    Note VARCHAR(1000),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- What the applicant of a registration enters (frmRegistry).
ALTER TABLE Sys_Registry ADD CompanyName VARCHAR(100), ADD AddressLine1 VARCHAR(100), ADD AddressLine2 VARCHAR(100),
    ADD AddressLine3 VARCHAR(100), ADD AddressLine4 VARCHAR(100), ADD ContactPerson VARCHAR(50),
    ADD ContactSexID INTEGER DEFAULT 0, ADD ContactQQ VARCHAR(50);

-- A new registration takes the next RegisterID. The one trade of a fresh install has the seed
-- registration's groups, rights and parameters as its templates.
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('Sys_Registry', 'RegisterID', 1);
INSERT INTO Svr_Profession (ProfessionID, ProfessionName, TemplateRegisterID) VALUES (0, '通用', 1);

-- ==== Products and Purchase ====
-- Products (ProductType 1 = product set), their categories, units, commission steps, overtime
-- rules, the products and shops of a set, the shops of a category and the description. Child
-- tables are keyed by their owner (ProductID, CategoryID, OrderNumber).
CREATE TABLE Prod_Product (
    ProductID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(200),
    ProductType SMALLINT DEFAULT 0,
    CategoryID INTEGER DEFAULT 0,
    UnitID INTEGER DEFAULT 0,
    Specification VARCHAR(100),
    ShortCut VARCHAR(50),
    ABC VARCHAR(10),
    PurchasePrice NUMERIC(18,2) DEFAULT 0,
    SalePrice NUMERIC(18,2) DEFAULT 0,
    SalePrice1 NUMERIC(18,2) DEFAULT 0,
    SalePrice2 NUMERIC(18,2) DEFAULT 0,
    SafetyStockLevel NUMERIC(18,4) DEFAULT 0,
    AllowDiscount SMALLINT DEFAULT 1,
    AllowScore SMALLINT DEFAULT 1,
    AllowLimitShop SMALLINT DEFAULT 0,
    SP_IsSpecialProduct SMALLINT DEFAULT 0,
    SP_SpecialPrice NUMERIC(18,2) DEFAULT 0,
    CT_ChargeUnit INTEGER DEFAULT 0,
    CT_FirstPeriodTakeAll SMALLINT DEFAULT 0,
    PhotoFileID INTEGER DEFAULT 0,
    ProductNote VARCHAR(500),
    Insert_DateRecent TIMESTAMP,
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE INDEX IX_Prod_Product_Code ON Prod_Product (RegisterID, ProductCode);

CREATE TABLE Prod_ProductCategory (
    CategoryID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopOwnerUserID INTEGER DEFAULT 0,
    CategoryName VARCHAR(100),
    CategoryType SMALLINT DEFAULT 0,
    SafetyStockLevel NUMERIC(18,4) DEFAULT 0,
    AllowShopLimited SMALLINT DEFAULT 0,
    CategoryNote VARCHAR(200),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Prod_CategoryShop (
    CategoryID INTEGER NOT NULL,
    ShopID INTEGER NOT NULL,
    PRIMARY KEY (CategoryID, ShopID)
);

CREATE TABLE Prod_Unit (
    UnitID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopOwnerUserID INTEGER DEFAULT 0,
    UnitName VARCHAR(50),
    UnitNote VARCHAR(200),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Prod_ProductMention (
    MentionID INTEGER NOT NULL PRIMARY KEY,
    ProductID INTEGER NOT NULL,
    LineNumber INTEGER DEFAULT 0,
    MentionName VARCHAR(100),
    MentionType SMALLINT DEFAULT 0,
    MentionValue NUMERIC(18,4) DEFAULT 0,
    MentionValue2 NUMERIC(18,4) DEFAULT 0,
    DeductFromTotal SMALLINT DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Prod_ProductOverTimeRule (
    RuleID INTEGER NOT NULL PRIMARY KEY,
    ProductID INTEGER NOT NULL,
    LineNumber INTEGER DEFAULT 0,
    LessThanTimePeriod NUMERIC(18,4) DEFAULT 0,
    ChargeTimePeriod NUMERIC(18,4) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Prod_ProductSetProduct (
    SetProductID INTEGER NOT NULL,
    ProductID INTEGER NOT NULL,
    Qty NUMERIC(18,4) DEFAULT 0,
    SalesAmount NUMERIC(18,2) DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (SetProductID, ProductID)
);

CREATE TABLE Prod_ProductSetShop (
    ProductID INTEGER NOT NULL,
    ShopID INTEGER NOT NULL,
    PRIMARY KEY (ProductID, ShopID)
);

CREATE TABLE Prod_ProductDocument (
    ProductID INTEGER NOT NULL PRIMARY KEY,
    Document BLOB SUB_TYPE 1,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Discount and points rules of single products per shop and member grades ("1,3").
CREATE TABLE Prod_ProductParam (
    ParamID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductID INTEGER DEFAULT 0,
    DiscountFactor NUMERIC(9,4) DEFAULT 0,
    ScoreFactorType SMALLINT DEFAULT 0,
    ScoreFactor NUMERIC(18,4) DEFAULT 0,
    OnlyProductScore SMALLINT DEFAULT 0,
    ApplyToSameCategoryProduct SMALLINT DEFAULT 0,
    MemberGradeIDList VARCHAR(500),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Stock per product and shop, and the stocktaking corrections.
CREATE TABLE Prod_ProductInventory (
    ProductID INTEGER NOT NULL,
    ShopID INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    Quantity NUMERIC(18,4) DEFAULT 0,
    OpUserID INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (ProductID, ShopID)
);

CREATE TABLE Prod_InventoryAdjustHistory (
    AdjustID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ProductID INTEGER NOT NULL,
    ShopID INTEGER NOT NULL,
    QtyBeforeAdjust NUMERIC(18,4) DEFAULT 0,
    QtyAfterAdjust NUMERIC(18,4) DEFAULT 0,
    QtyAdjusted NUMERIC(18,4) DEFAULT 0,
    AdjustNote VARCHAR(200),
    OpUserID INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Gifts exchanged for points, and how many of each a member exchanged.
CREATE TABLE Prod_GiftCategory (
    GiftCategoryID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    CategoryName VARCHAR(100),
    CategoryNote VARCHAR(200),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Prod_Gift (
    GiftID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    GiftCategoryID INTEGER DEFAULT 0,
    GiftName VARCHAR(100),
    NeedScoreQty NUMERIC(18,2) DEFAULT 0,
    MaxExchangeQty NUMERIC(18,2) DEFAULT 0,
    Quantity NUMERIC(18,2) DEFAULT 0,
    CutOffDate DATE,
    PhotoFileID INTEGER DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Prod_MemberGiftQty (
    MemberID INTEGER NOT NULL,
    GiftID INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    CurrentQty NUMERIC(18,2) DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (MemberID, GiftID)
);

CREATE TABLE Prod_MemberProductQty (
    MemberID INTEGER NOT NULL,
    ProductID INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    CurrentQty NUMERIC(18,4) DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (MemberID, ProductID)
);

-- Vendors (PayAmount: owed to the vendor), purchase orders and their lines, payments.
CREATE TABLE Purch_Vendor (
    VendorID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    VendorName VARCHAR(100),
    ContactName VARCHAR(50),
    PhoneNo VARCHAR(50),
    MobilePhoneNo VARCHAR(50),
    EmailAddress VARCHAR(100),
    QQ VARCHAR(50),
    AddressLine1 VARCHAR(200),
    AddressLine2 VARCHAR(200),
    AddressLine3 VARCHAR(200),
    AddressLine4 VARCHAR(200),
    PostalCode VARCHAR(20),
    BankName VARCHAR(100),
    AccountNumber VARCHAR(50),
    TaxNumber VARCHAR(50),
    CreditRating SMALLINT DEFAULT 0,
    ActiveFlag SMALLINT DEFAULT 1,
    dboWebServiceURL VARCHAR(200),
    VendorNote VARCHAR(500),
    PayAmount NUMERIC(18,2) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Purch_OrderHeader (
    OrderNumber INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    OrderType SMALLINT DEFAULT 0,
    OrderDate TIMESTAMP,
    ShopID INTEGER DEFAULT 0,
    VendorID INTEGER DEFAULT 0,
    WorkerID INTEGER DEFAULT 0,
    AdjustOutShopID INTEGER DEFAULT 0,
    AdjustInShopID INTEGER DEFAULT 0,
    RefOrderNumber INTEGER DEFAULT 0,
    TotalQtyOrdered NUMERIC(18,4) DEFAULT 0,
    SubTotal NUMERIC(18,2) DEFAULT 0,
    TotalDue NUMERIC(18,2) DEFAULT 0,
    OrderNote VARCHAR(500),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Purch_OrderDetail (
    OrderNumber INTEGER NOT NULL,
    PurchaseOrderLineID INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(200),
    UnitPrice NUMERIC(18,2) DEFAULT 0,
    QtyOrdered NUMERIC(18,4) DEFAULT 0,
    LineTotal NUMERIC(18,2) DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (OrderNumber, PurchaseOrderLineID)
);

CREATE TABLE Purch_Pay (
    PayID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    VendorID INTEGER DEFAULT 0,
    WorkerID INTEGER DEFAULT 0,
    PayDate TIMESTAMP,
    PayType SMALLINT DEFAULT 0,
    PayAmount NUMERIC(18,2) DEFAULT 0,
    PayNote VARCHAR(200),
    AdjustAmount NUMERIC(18,2) DEFAULT 0,
    AdjustNote VARCHAR(200),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- ==== Sales (members, grades, balances, shop parameters) ====
-- Members, their balances are in Sales_MemberData (one row per member).
CREATE TABLE Sales_Member (
    MemberID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    CardNo VARCHAR(50) NOT NULL,
    SubCardNo VARCHAR(50),
    MemberName VARCHAR(100),
    MemberGradeID INTEGER DEFAULT 0,
    Sex SMALLINT DEFAULT 0,
    Birthday DATE,
    BirthdayType SMALLINT DEFAULT 0,
    wkidno VARCHAR(50),
    PasswordHash VARCHAR(100),
    IntroducerID INTEGER DEFAULT 0,
    SalesPersonWorkerID INTEGER DEFAULT 0,
    MobilePhoneNo VARCHAR(50),
    PhoneNo VARCHAR(50),
    AddressLine1 VARCHAR(200),
    AddressLine2 VARCHAR(200),
    AddressLine3 VARCHAR(200),
    AddressLine4 VARCHAR(200),
    PostalCode VARCHAR(20),
    EmailAddress VARCHAR(100),
    QQ VARCHAR(50),
    UnitID INTEGER DEFAULT 0,
    PeriodOfValidity INTEGER DEFAULT 0,
    ValidityType SMALLINT DEFAULT 0,
    Cut_Off_Date TIMESTAMP,
    RegisterDate TIMESTAMP,
    PhotoFileID INTEGER DEFAULT 0,
    MemberNote VARCHAR(500),
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE INDEX IX_Sales_Member_CardNo ON Sales_Member (RegisterID, CardNo);

CREATE TABLE Sales_MemberData (
    MemberID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0 NOT NULL,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0 NOT NULL,
    AccTotalScoreQty NUMERIC(18,2) DEFAULT 0 NOT NULL,
    ConsumedCount INTEGER DEFAULT 0 NOT NULL,
    ConsumedAmount NUMERIC(18,2) DEFAULT 0 NOT NULL,
    LastConsumedDate TIMESTAMP,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Every change of a member's balances, with its reason (lbeStoredValReasonID / order type).
CREATE TABLE Sales_MemberStoredValHistory (
    HistoryID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    MemberID INTEGER NOT NULL,
    OrderID INTEGER DEFAULT 0,
    ReasonID INTEGER DEFAULT 0,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    Note VARCHAR(255),
    OpUserID INTEGER DEFAULT 0,
    StoredDate TIMESTAMP,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE INDEX IX_Sales_MemberSVH_Member ON Sales_MemberStoredValHistory (MemberID);

-- Member grades and their detail rows (initial product counts, rule top-ups, quick top-ups, management fees).
CREATE TABLE Sales_MemberGrade (
    MemberGradeID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    GradeName VARCHAR(50) NOT NULL,
    DiccountFactor NUMERIC(9,2) DEFAULT 100,
    ScoreFactor NUMERIC(9,2) DEFAULT 0,
    InitStoredValueAmount NUMERIC(18,2) DEFAULT 0,
    InitStoredScoreQty NUMERIC(18,2) DEFAULT 0,
    CardSalePrice NUMERIC(18,2) DEFAULT 0,
    PeriodOfValidity INTEGER DEFAULT 0,
    ValidityType SMALLINT DEFAULT 0,
    BitArrayVal INTEGER DEFAULT 0,
    GradeNote VARCHAR(255),
    DeleteFlag SMALLINT DEFAULT 0,
    State SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
INSERT INTO Sales_MemberGrade (MemberGradeID, RegisterID, GradeName, DiccountFactor, ScoreFactor) VALUES (1, 1, '普通会员', 100, 100);

CREATE TABLE Sales_MemberGradeInit (
    MemberGradeID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    ProductID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(100),
    InitProductValue NUMERIC(18,2) DEFAULT 0,
    PeriodOfValidity INTEGER DEFAULT 0,
    ValidityType SMALLINT DEFAULT 0,
    PRIMARY KEY (MemberGradeID, LineNumber)
);

CREATE TABLE Sales_MemberGradeStoreValueRule (
    MemberGradeID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    FirstGiveAmount NUMERIC(18,2) DEFAULT 0,
    FirstGiveScoreQty NUMERIC(18,2) DEFAULT 0,
    SeperateDays INTEGER DEFAULT 0,
    GiveAmountEveryTime NUMERIC(18,2) DEFAULT 0,
    GiveTotalCount INTEGER DEFAULT 0,
    PRIMARY KEY (MemberGradeID, LineNumber)
);

CREATE TABLE Sales_MemberGradeQuickStore (
    MemberGradeID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    StoredValueAmountFrom NUMERIC(18,2) DEFAULT 0,
    StoredValueAmountTo NUMERIC(18,2) DEFAULT 0,
    GivePercent NUMERIC(9,2) DEFAULT 0,
    PRIMARY KEY (MemberGradeID, LineNumber)
);

CREATE TABLE Sales_MemberManagementFee (
    MemberGradeID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    DeductType SMALLINT DEFAULT 0,
    DayOfWeek SMALLINT DEFAULT 0,
    DeductDateTime TIMESTAMP,
    DeductActionType SMALLINT DEFAULT 0,
    DeductValue NUMERIC(18,2) DEFAULT 0,
    PRIMARY KEY (MemberGradeID, LineNumber)
);

-- Grade upgrade rules: accumulated points StoredScoreQty lead from one grade to the next, costing DeductScoreQty.
CREATE TABLE Sales_MemberUpgrade (
    UpgradeID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    MemberGradeIDBefore INTEGER NOT NULL,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    MemberGradeIDAfter INTEGER NOT NULL,
    DeductScoreQty NUMERIC(18,2) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Investment (理财) rules and the members' investments.
CREATE TABLE Sales_MemberInvestRule (
    RuleID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    RuleName VARCHAR(100) NOT NULL,
    PeriodOperation SMALLINT DEFAULT 0,
    PeriodValue INTEGER DEFAULT 0,
    PeriodType SMALLINT DEFAULT 2,
    IncomeRatePerYear NUMERIC(9,2) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Sales_MemberInvestHistory (
    InvestID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    MemberID INTEGER NOT NULL,
    OrderID INTEGER DEFAULT 0,
    RuleID INTEGER DEFAULT 0,
    RuleName VARCHAR(100),
    PeriodOperation SMALLINT DEFAULT 0,
    PeriodValue INTEGER DEFAULT 0,
    PeriodType SMALLINT DEFAULT 2,
    IncomeRatePerYear NUMERIC(9,2) DEFAULT 0,
    StoreTime TIMESTAMP,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    CutOffDate DATE,
    SalesWorkerID INTEGER DEFAULT 0,
    Completed SMALLINT DEFAULT 0,
    ClosedOrderID INTEGER DEFAULT 0,
    ClosedTime TIMESTAMP,
    ClosedIncomeRatePerYear NUMERIC(9,2) DEFAULT 0,
    IsAHeadOfTime SMALLINT DEFAULT 0,
    InterestAmount NUMERIC(18,2) DEFAULT 0,
    ClosedAmount NUMERIC(18,2) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Introducer bonus rules by level below the introducer.
CREATE TABLE Sales_IntroducerRule (
    RuleID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    Lvl INTEGER DEFAULT 1,
    MinSalesAmountLtd NUMERIC(18,2) DEFAULT 0,
    MemtionType SMALLINT DEFAULT 0,
    MemtionValue NUMERIC(18,2) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Gifts taken for points, the lines of an exchange order.
CREATE TABLE Sales_MemberExchangeGift (
    ExchangeID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    OrderID INTEGER DEFAULT 0,
    LineNumber INTEGER DEFAULT 0,
    MemberID INTEGER NOT NULL,
    GiftID INTEGER NOT NULL,
    QtyOrdered NUMERIC(18,2) DEFAULT 0,
    NeedScoreQty NUMERIC(18,2) DEFAULT 0,
    CostedScoreQty NUMERIC(18,2) DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- Shop parameters (one row per shop) and their time-section and whole-order rules.
CREATE TABLE Sales_ShopParameter (
    ShopID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    InheritsFromHomeShop SMALLINT DEFAULT 0,
    AllowMemberGradeScore SMALLINT DEFAULT 1,
    AllowProductScore SMALLINT DEFAULT 1,
    ShopScoreFactor NUMERIC(9,2) DEFAULT 100,
    BirthdayScoreFactor NUMERIC(9,2) DEFAULT 100,
    AllowMemberGradeDiscount SMALLINT DEFAULT 1,
    AllowProductDiscount SMALLINT DEFAULT 1,
    ShopDiscountFactor NUMERIC(9,2) DEFAULT 100,
    BirthdayDiscountFactor NUMERIC(9,2) DEFAULT 100,
    AllowTimeSectionRule SMALLINT DEFAULT 0,
    AllowWholeOrderRule SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
INSERT INTO Sales_ShopParameter (ShopID, RegisterID) VALUES (1, 1);

CREATE TABLE Sales_ShopParamTimeRule (
    ShopID INTEGER NOT NULL,
    RuleType SMALLINT NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    StartDate DATE,
    EndDate DATE,
    DayOfWeek SMALLINT DEFAULT 0,
    TimeFrameID INTEGER DEFAULT 0,
    PRIMARY KEY (ShopID, RuleType, LineNumber)
);

CREATE TABLE Sales_ShopParamOrderRule (
    ShopID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    OrderAmountFrom NUMERIC(18,2) DEFAULT 0,
    OrderAmountTo NUMERIC(18,2) DEFAULT 0,
    DiscountSpecialFavour NUMERIC(9,2) DEFAULT 100,
    ScoreSpecialFavour NUMERIC(9,2) DEFAULT 100,
    PRIMARY KEY (ShopID, LineNumber)
);

-- Time frame types and their sections.
CREATE TABLE Sales_TimeFrameH (
    TimeFrameID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    TFName VARCHAR(50) NOT NULL,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Sales_TimeFrameD (
    LineID INTEGER NOT NULL PRIMARY KEY,
    TimeFrameID INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    StartTime TIMESTAMP,
    EndTime TIMESTAMP,
    DiscountFactor NUMERIC(9,2) DEFAULT 100,
    ScoreFactor NUMERIC(9,2) DEFAULT 100,
    ProductID INTEGER DEFAULT 0,
    DeleteFlag SMALLINT DEFAULT 0
);

-- Quotas of the shops (stored value, points, SMS count) and their changes.
CREATE TABLE Sales_ShopData (
    ShopID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    StoredMsgCount INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Sales_ShopStoredValHistory (
    HistoryID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER NOT NULL,
    RelatedShopID INTEGER DEFAULT 0,
    StoredType SMALLINT DEFAULT 0,
    OpType SMALLINT DEFAULT 0,
    StoredValue NUMERIC(18,2) DEFAULT 0,
    Note VARCHAR(255),
    OpUserID INTEGER DEFAULT 0,
    StoredDate TIMESTAMP,
    DeleteFlag SMALLINT DEFAULT 0
);

-- Calls received from members, and files kept for a member.
CREATE TABLE Sales_MemberCallInHistory (
    CallInID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    MemberID INTEGER DEFAULT 0,
    CallInPhoneNo VARCHAR(50),
    CallInDateTime TIMESTAMP,
    UserReceived SMALLINT DEFAULT 0,
    ShopPhoneNo VARCHAR(50),
    DeleteFlag SMALLINT DEFAULT 0
);

CREATE TABLE Sales_MemberFile (
    MemberFileID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    MemberID INTEGER NOT NULL,
    FileTitle VARCHAR(255),
    FileBody BLOB SUB_TYPE 0,
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- The members' expand table: only its key until fields are added to it through the system table and field forms.
CREATE TABLE Sales_MemberExpand (
    MemberID INTEGER NOT NULL PRIMARY KEY
);
-- Its entry among the expand tables, marked as made.
INSERT INTO Sys_SysTable (TableID, RegisterID, TableType, TableName, TableCreated) VALUES (1, 1, 0, '会员扩展表', 1);
INSERT INTO Sys_IDGenerator (TableName, KeyFieldName, MaxID) VALUES ('Sys_SysTable', 'TableID', 1);

-- ==== Sales.Order (orders, suspended orders, member counts, rule gift schedule, summary) ====
-- Sales orders of every type (lbeSalesOrderType), StoredValueAmount/StoredScoreQty: the change to the member's balances.
CREATE TABLE Sales_OrderHeader (
    OrderID INTEGER NOT NULL PRIMARY KEY,
    OrderNumber VARCHAR(30),
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    OrderType SMALLINT DEFAULT 0,
    OrderType2 SMALLINT DEFAULT 0,
    OrderDate TIMESTAMP,
    MemberID INTEGER DEFAULT 0,
    MemberSex SMALLINT DEFAULT 0,
    SalesWorkerID INTEGER DEFAULT 0,
    OpUserID INTEGER DEFAULT 0,
    TotalAmount NUMERIC(18,2) DEFAULT 0,
    TotalAmountPayable NUMERIC(18,2) DEFAULT 0,
    OrderDiscountFactor NUMERIC(9,4) DEFAULT 1,
    DiscountFactorPointed NUMERIC(9,4) DEFAULT 0,
    DiscountUserID INTEGER DEFAULT 0,
    WholeOrdDiscountAmount NUMERIC(18,2) DEFAULT 0,
    RemoveZeroAmount NUMERIC(18,2) DEFAULT 0,
    RemoveZeroUserID INTEGER DEFAULT 0,
    TotalAmountDiscount NUMERIC(18,2) DEFAULT 0,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    Payment_Cash NUMERIC(18,2) DEFAULT 0,
    Payment_StoredVal NUMERIC(18,2) DEFAULT 0,
    Payment_BankCard NUMERIC(18,2) DEFAULT 0,
    Payment_Other NUMERIC(18,2) DEFAULT 0,
    Payment_ReplaceMoney NUMERIC(18,2) DEFAULT 0,
    RefOrderID INTEGER DEFAULT 0,
    OrderNote VARCHAR(255),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
CREATE INDEX IX_Sales_OrderHeader_Member ON Sales_OrderHeader (MemberID);
CREATE INDEX IX_Sales_OrderHeader_Date ON Sales_OrderHeader (OrderDate);

CREATE TABLE Sales_OrderDetail (
    OrderID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(100),
    UnitPrice NUMERIC(18,2) DEFAULT 0,
    DiscountFactor NUMERIC(9,4) DEFAULT 1,
    UnitPriceDiscount NUMERIC(18,2) DEFAULT 0,
    QtyOrdered NUMERIC(18,3) DEFAULT 0,
    QtyPresent NUMERIC(18,3) DEFAULT 0,
    QtyShipped NUMERIC(18,3) DEFAULT 0,
    QtyRejected NUMERIC(18,3) DEFAULT 0,
    LineAmountDiscount NUMERIC(18,2) DEFAULT 0,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    SalesWorkerID INTEGER DEFAULT 0,
    SalesWorkerPointed SMALLINT DEFAULT 0,
    MentionMoney NUMERIC(18,2) DEFAULT 0,
    DiscountFactorPointed NUMERIC(9,4) DEFAULT 0,
    DiscountUserID INTEGER DEFAULT 0,
    PresentUserID INTEGER DEFAULT 0,
    IsGift SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (OrderID, LineNumber)
);

-- Suspended (parked) orders, same columns.
CREATE TABLE Sales_OrderHeaderCache (
    OrderID INTEGER NOT NULL PRIMARY KEY,
    OrderNumber VARCHAR(30),
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    OrderType SMALLINT DEFAULT 0,
    OrderType2 SMALLINT DEFAULT 0,
    OrderDate TIMESTAMP,
    MemberID INTEGER DEFAULT 0,
    MemberSex SMALLINT DEFAULT 0,
    SalesWorkerID INTEGER DEFAULT 0,
    OpUserID INTEGER DEFAULT 0,
    TotalAmount NUMERIC(18,2) DEFAULT 0,
    TotalAmountPayable NUMERIC(18,2) DEFAULT 0,
    OrderDiscountFactor NUMERIC(9,4) DEFAULT 1,
    DiscountFactorPointed NUMERIC(9,4) DEFAULT 0,
    DiscountUserID INTEGER DEFAULT 0,
    WholeOrdDiscountAmount NUMERIC(18,2) DEFAULT 0,
    RemoveZeroAmount NUMERIC(18,2) DEFAULT 0,
    RemoveZeroUserID INTEGER DEFAULT 0,
    TotalAmountDiscount NUMERIC(18,2) DEFAULT 0,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    Payment_Cash NUMERIC(18,2) DEFAULT 0,
    Payment_StoredVal NUMERIC(18,2) DEFAULT 0,
    Payment_BankCard NUMERIC(18,2) DEFAULT 0,
    Payment_Other NUMERIC(18,2) DEFAULT 0,
    Payment_ReplaceMoney NUMERIC(18,2) DEFAULT 0,
    RefOrderID INTEGER DEFAULT 0,
    OrderNote VARCHAR(255),
    DeleteFlag SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

CREATE TABLE Sales_OrderDetailCache (
    OrderID INTEGER NOT NULL,
    LineNumber INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(100),
    UnitPrice NUMERIC(18,2) DEFAULT 0,
    DiscountFactor NUMERIC(9,4) DEFAULT 1,
    UnitPriceDiscount NUMERIC(18,2) DEFAULT 0,
    QtyOrdered NUMERIC(18,3) DEFAULT 0,
    QtyPresent NUMERIC(18,3) DEFAULT 0,
    QtyShipped NUMERIC(18,3) DEFAULT 0,
    QtyRejected NUMERIC(18,3) DEFAULT 0,
    LineAmountDiscount NUMERIC(18,2) DEFAULT 0,
    StoredScoreQty NUMERIC(18,2) DEFAULT 0,
    SalesWorkerID INTEGER DEFAULT 0,
    SalesWorkerPointed SMALLINT DEFAULT 0,
    MentionMoney NUMERIC(18,2) DEFAULT 0,
    DiscountFactorPointed NUMERIC(9,4) DEFAULT 0,
    DiscountUserID INTEGER DEFAULT 0,
    PresentUserID INTEGER DEFAULT 0,
    IsGift SMALLINT DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (OrderID, LineNumber)
);

-- The members' prepaid product counts.
CREATE TABLE Sales_MemberProductInventory (
    MemberID INTEGER NOT NULL,
    ProductID INTEGER NOT NULL,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    ProductCode VARCHAR(50),
    ProductName VARCHAR(100),
    Quantity NUMERIC(18,3) DEFAULT 0,
    Cut_Off_Date DATE,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP,
    PRIMARY KEY (MemberID, ProductID)
);

-- Later gifts of rule top-ups (given by the timer task).
CREATE TABLE Sales_RuleStoredValHistory (
    HistoryID INTEGER NOT NULL PRIMARY KEY,
    RegisterID INTEGER NOT NULL,
    ShopID INTEGER DEFAULT 0,
    MemberID INTEGER NOT NULL,
    OrderID INTEGER DEFAULT 0,
    StoreDate DATE,
    StoredValueAmount NUMERIC(18,2) DEFAULT 0,
    SeperateDays INTEGER DEFAULT 0,
    GiveAmountEveryTime NUMERIC(18,2) DEFAULT 0,
    GiveTotalCount INTEGER DEFAULT 0,
    GaveCount INTEGER DEFAULT 0,
    LastGiveDate DATE,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);

-- ==== Owner settings, shop contact fields ====
CREATE TABLE Sys_OwnerConfig (
    RegisterID INTEGER NOT NULL PRIMARY KEY,
    AllowICDevice SMALLINT DEFAULT 0,
    ICDeviceType INTEGER DEFAULT 0,
    ICCardType INTEGER DEFAULT 0,
    Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP
);
ALTER TABLE Sales_Shop ADD ContactPerson VARCHAR(50);
ALTER TABLE Sales_Shop ADD PhoneNo VARCHAR(50);
ALTER TABLE Sales_Shop ADD AddressLine1 VARCHAR(100);
ALTER TABLE Sales_Shop ADD AddressLine2 VARCHAR(100);
ALTER TABLE Sales_Shop ADD AddressLine3 VARCHAR(100);
ALTER TABLE Sales_Shop ADD AddressLine4 VARCHAR(100);
ALTER TABLE Sales_Shop ADD PostNo VARCHAR(20);
ALTER TABLE Sales_Shop ADD Note VARCHAR(255);
ALTER TABLE Sales_Shop ADD MentionRateForOtherShop NUMERIC(18,4) DEFAULT 0;
ALTER TABLE Sales_Shop ADD StoredValConsumeModeIfNo INTEGER DEFAULT 0;
ALTER TABLE Sales_Shop ADD ScoreConsumeModeIfNo INTEGER DEFAULT 0;
ALTER TABLE Sales_Shop ADD AllowSendMsgIfNo INTEGER DEFAULT 0;
