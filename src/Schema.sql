-- Schema of the approval-group setup (T-SQL). Every table and column that the program reads or writes.
-- Each request type has a group table and a member (Cmb) table. Every group table carries the Sunday
-- approver column that the screen binds, the others only where the code reads them.

CREATE TABLE TAM_ApproveGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    viewpersonid1 int NULL, viewpersonid2 int NULL, Email_NorrarixEngine nvarchar(250) NULL, notsendmail bit NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveLeaveGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    pmkapprovepattern nvarchar(50) NULL, notsendmail bit NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveLeaveCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveTimeInoutGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    notsendmail bit NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveTimeInoutCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveWelfareGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveWelfareCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveAllowanceGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveAllowanceCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveTrainningGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    AOT_2 nvarchar(250) NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveTrainningCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveAllegroGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    viewpersonid1 int NULL, viewpersonid2 int NULL, viewpersonid3 int NULL, viewpersonid4 int NULL, viewpersonid5 int NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveAllegroCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveFenladorGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveFenladorCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE TAM_ApproveExpensesGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE TAM_ApproveExpensesCmb (groupid int NOT NULL, cmbid int NOT NULL);
CREATE TABLE PRM_ApproveIncomeGroup (groupid int IDENTITY(1,1) NOT NULL PRIMARY KEY, groupcode nvarchar(50) NOT NULL, companyid int NOT NULL,
    personid1 int NULL, personid2 int NULL, personid3 int NULL, personid4 int NULL, personid5 int NULL, personid6 int NULL,
    JALTELIXApproveCaseLeaveSunday int NULL, remark nvarchar(250) NULL);
CREATE TABLE PRM_ApproveIncomeCmb (groupid int NOT NULL, cmbid int NOT NULL);

CREATE TABLE TAM_ApproveGroup_LOG (id int IDENTITY(1,1) NOT NULL PRIMARY KEY, CreateDate datetime NULL, CreateBy nvarchar(50) NULL,
    Module nvarchar(20) NULL, groupid int NULL, groupcode nvarchar(50) NULL, personid1 nvarchar(50) NULL, personid2 nvarchar(50) NULL,
    personid3 nvarchar(50) NULL, personid4 nvarchar(50) NULL, personid5 nvarchar(50) NULL, personid6 nvarchar(50) NULL,
    remark nvarchar(250) NULL, companyid nvarchar(250) NULL, Action nvarchar(10) NULL, ckHRApprove bit NULL, ckCrossCompany bit NULL);

CREATE TABLE TAM_ConfigProgramTime (ShowAllCompany bit NULL, LdapPath_VelnoRio nvarchar(250) NULL,
    AdminCanDeleteApproveOT bit NULL, AdminCanDeleteApproveInOut bit NULL, AdminCanEditApproveOT bit NULL,
    AdminCanAddOtForEmployee bit NULL, AdminCanAddLeaveForEmployee bit NULL, TrainingCareerPath bit NULL,
    PasswordExpire bit NULL, PasswordExpireWeb bit NULL, PasswordExpireDay tinyint NULL, PasswordStrong bit NULL,
    PasswordStrongWeb bit NULL, PasswordStrongChar tinyint NULL, PasswordStrongSpecialChar tinyint NULL,
    PasswordLock bit NULL, PasswordLockTime tinyint NULL, PasswordLockTime_Web tinyint NULL, PasswordNotDuplicate bit NULL,
    PasswordGenerateBy int NULL, chkPasswordHistory bit NULL, PasswordHistoryTotal int NULL, PasswordHistoryMinDay int NULL);

CREATE TABLE TAM_SETUPCompany (id_company int NOT NULL PRIMARY KEY, CkHR_Alert bit NULL, CkHR_AlertOT bit NULL,
    CkHR_AlertTimeInOut bit NULL, CkHR_AlertWelfare bit NULL, CkHR_AlertAllowance bit NULL, CkHR_AlertTrainning bit NULL,
    CkHR_AlertExpenses bit NULL, CkHR_AlertIncome bit NULL);

CREATE TABLE COM_Company (id_company int NOT NULL PRIMARY KEY, company_code nvarchar(20) NULL, company_namet nvarchar(250) NULL,
    company_namee nvarchar(250) NULL);
CREATE TABLE ADM_GroupUser (ID_GrpouUser int NOT NULL PRIMARY KEY, GroupName nvarchar(100) NULL);
CREATE TABLE ADM_User (id_user int NOT NULL PRIMARY KEY, username nvarchar(50) NULL, ID_GroupUser int NULL);
CREATE TABLE ADM_Menu (ID_Menu int NOT NULL PRIMARY KEY, Menu_Prog nvarchar(10) NULL, Menu_Code nvarchar(10) NULL,
    Menu_Name nvarchar(100) NULL);
CREATE TABLE ADM_ckMenu (ID_User int NOT NULL, ID_Menu int NOT NULL, ckadd bit NULL, ckedit bit NULL, ckdel bit NULL);
CREATE TABLE ADM_ckPerson (ID_User int NOT NULL, PersonID int NOT NULL);

CREATE TABLE PNM_Initial (InitialID int NOT NULL PRIMARY KEY, InitialT nvarchar(50) NULL, InitialE nvarchar(50) NULL);
CREATE TABLE PNM_Position (PositionID int NOT NULL PRIMARY KEY, PositionNameT nvarchar(100) NULL, PositionNameE nvarchar(100) NULL);
CREATE TABLE PNM_Cmb1 (Cmb1ID int NOT NULL PRIMARY KEY, Cmb1Code nvarchar(20) NULL, Cmb1NameT nvarchar(100) NULL, Cmb1NameE nvarchar(100) NULL);
CREATE TABLE PNM_Cmb2 (Cmb2ID int NOT NULL PRIMARY KEY, Cmb2Code nvarchar(20) NULL, Cmb2NameT nvarchar(100) NULL, Cmb2NameE nvarchar(100) NULL);
CREATE TABLE PNM_Cmb3 (Cmb3ID int NOT NULL PRIMARY KEY, Cmb3Code nvarchar(20) NULL, Cmb3NameT nvarchar(100) NULL, Cmb3NameE nvarchar(100) NULL);
CREATE TABLE PNM_Cmb4 (Cmb4ID int NOT NULL PRIMARY KEY, Cmb4Code nvarchar(20) NULL, Cmb4NameT nvarchar(100) NULL, Cmb4NameE nvarchar(100) NULL);
CREATE TABLE PNM_Cmb5 (Cmb5ID int NOT NULL PRIMARY KEY, Cmb5Code nvarchar(20) NULL, Cmb5NameT nvarchar(100) NULL, Cmb5NameE nvarchar(100) NULL);
CREATE TABLE PNM_Cmb6 (Cmb6ID int NOT NULL PRIMARY KEY, Cmb6Code nvarchar(20) NULL, Cmb6NameT nvarchar(100) NULL, Cmb6NameE nvarchar(100) NULL);
CREATE TABLE PNT_Person (PersonID int NOT NULL PRIMARY KEY, PersonCode nvarchar(20) NOT NULL, CompanyID int NOT NULL,
    InitialID int NULL, FnameT nvarchar(100) NULL, LnameT nvarchar(100) NULL, FnameE nvarchar(100) NULL, LnameE nvarchar(100) NULL,
    PositionID int NULL, Cmb1ID int NULL, Cmb2ID int NULL, Cmb3ID int NULL, Cmb4ID int NULL, Cmb5ID int NULL, Cmb6ID int NULL,
    ResignStatus bit NOT NULL, chkDeletePerson bit NOT NULL);

CREATE TABLE PNM_Province (ProvinceID int NOT NULL PRIMARY KEY, ProvinceNameT nvarchar(100) NULL, ProvinceNameE nvarchar(100) NULL);
CREATE TABLE PNM_Amphur (AmphurID int NOT NULL PRIMARY KEY, ProvinceID int NULL, AmphurNameT nvarchar(100) NULL, AmphurNameE nvarchar(100) NULL);
CREATE TABLE PNM_District (DistrictID int NOT NULL PRIMARY KEY, AmphurID int NULL, DistrictNameT nvarchar(100) NULL, DistrictNameE nvarchar(100) NULL);
CREATE TABLE tn_icom (icom nvarchar(20) NOT NULL);
