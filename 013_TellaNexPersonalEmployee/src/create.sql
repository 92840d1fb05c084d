/* TellaNex schema: the 35 tables of the personnel system, one CREATE TABLE per batch. */
/* Read by DataBaseDA.CreateTable: a line ending in GO sends the batch, lines starting with / are only logged, */
/* other lines are joined with no separator, so every line inside a statement starts with a space. */
/* Written so that both SQL Server and SQLite accept it. Keep this file ASCII. */
/* mtQualification */
CREATE TABLE mtQualification (
    QualificationID decimal(10, 0) NOT NULL,
    QualificationName nvarchar(40) NULL,
    AuthorizeGroup nvarchar(40) NULL,
    EffectiveStartDate nvarchar(8) NULL,
    EffectiveEndDate nvarchar(8) NULL,
    CONSTRAINT PK_mtQualification PRIMARY KEY (QualificationID)
    )
GO
/* mtOperator */
CREATE TABLE mtOperator (
    OperatorID decimal(10, 0) NOT NULL,
    OperatorName nvarchar(40) NULL,
    AccountID nvarchar(20) NULL,
    AccountPassword nvarchar(20) NULL,
    Authority nvarchar(1) NULL,
    CONSTRAINT PK_mtOperator PRIMARY KEY (OperatorID)
    )
GO
/* mtOperator1 */
CREATE TABLE mtOperator1 (
    OperatorID decimal(10, 0) NOT NULL,
    OperatorName nvarchar(40) NULL,
    AccountID nvarchar(20) NULL,
    AccountPassword nvarchar(20) NULL,
    Authority nvarchar(1) NULL,
    CONSTRAINT PK_mtOperator1 PRIMARY KEY (OperatorID)
    )
GO
/* mtMarkStandard */
CREATE TABLE mtMarkStandard (
    MarkStandard nvarchar(1) NOT NULL,
    MarkStandardName nvarchar(40) NULL,
    MarkMode nvarchar(1) NULL,
    CONSTRAINT PK_mtMarkStandard PRIMARY KEY (MarkStandard)
    )
GO
/* mtMarkEvaluation */
CREATE TABLE mtMarkEvaluation (
    MarkStandard nvarchar(1) NOT NULL,
    MarkEvaluationID decimal(10, 0) NOT NULL,
    Evaluation nvarchar(4) NULL,
    CONSTRAINT PK_mtMarkEvaluation PRIMARY KEY (MarkStandard, MarkEvaluationID)
    )
GO
/* mtEnvironment */
CREATE TABLE mtEnvironment (
    EnvironmentID decimal(10, 0) NOT NULL,
    EnvironmentItem nvarchar(255) NULL,
    EnvironmentSet nvarchar(255) NULL,
    CONSTRAINT PK_mtEnvironment PRIMARY KEY (EnvironmentID)
    )
GO
/* mtForm */
CREATE TABLE mtForm (
    FormID decimal(10, 0) NOT NULL,
    FormName nvarchar(40) NULL,
    Authority nvarchar(1) NULL,
    CONSTRAINT PK_mtForm PRIMARY KEY (FormID)
    )
GO
/* mtTest */
CREATE TABLE mtTest (
    TestID decimal(10, 0) NOT NULL,
    TestName nvarchar(40) NULL,
    TestShortName nvarchar(4) NULL,
    TestClass nvarchar(1) NULL,
    MarkStandard nvarchar(1) NULL,
    CONSTRAINT PK_mtTest PRIMARY KEY (TestID)
    )
GO
/* mtTestClass */
CREATE TABLE mtTestClass (
    TestClass nvarchar(1) NOT NULL,
    TestClassName nvarchar(40) NULL,
    CONSTRAINT PK_mtTestClass PRIMARY KEY (TestClass)
    )
GO
/* mtDutyPlace */
CREATE TABLE mtDutyPlace (
    DutyPlaceID decimal(10, 0) NOT NULL,
    ZipCode nvarchar(8) NULL,
    Prefecture nvarchar(8) NULL,
    City nvarchar(60) NULL,
    CONSTRAINT PK_mtDutyPlace PRIMARY KEY (DutyPlaceID)
    )
GO
/* mtPost */
CREATE TABLE mtPost (
    PostID decimal(10, 0) NOT NULL,
    PostName nvarchar(40) NULL,
    CONSTRAINT PK_mtPost PRIMARY KEY (PostID)
    )
GO
/* mtSection */
CREATE TABLE mtSection (
    SectionID decimal(10, 0) NOT NULL,
    SectionName1 nvarchar(40) NULL,
    SectionName2 nvarchar(40) NULL,
    SectionName3 nvarchar(40) NULL,
    SectionName4 nvarchar(40) NULL,
    SectionName5 nvarchar(40) NULL,
    MainID decimal(10, 0) NULL,
    SubID decimal(10, 0) NULL,
    CONSTRAINT PK_mtSection PRIMARY KEY (SectionID)
    )
GO
/* mtEmploymentClass */
CREATE TABLE mtEmploymentClass (
    EmploymentClassID decimal(10, 0) NOT NULL,
    EmploymentClassName nvarchar(40) NULL,
    CONSTRAINT PK_mtEmploymentClass PRIMARY KEY (EmploymentClassID)
    )
GO
/* mtEmploymentCondition */
CREATE TABLE mtEmploymentCondition (
    EmploymentConditionID decimal(10, 0) NOT NULL,
    EmploymentConditionName nvarchar(40) NULL,
    DutyPlace nvarchar(255) NULL,
    DutyDetails nvarchar(255) NULL,
    StartTime nvarchar(255) NULL,
    EndTime nvarchar(255) NULL,
    BreakTime nvarchar(255) NULL,
    Holiday nvarchar(255) NULL,
    HolidayCondition nvarchar(255) NULL,
    ChangeCondition nvarchar(255) NULL,
    SalaryCondition nvarchar(255) NULL,
    CalcCondition nvarchar(255) NULL,
    SplitCondition nvarchar(255) NULL,
    PayCondition nvarchar(255) NULL,
    RetireCondition nvarchar(255) NULL,
    PeriodCondition nvarchar(255) NULL,
    OverWorkCondition nvarchar(255) NULL,
    CONSTRAINT PK_mtEmploymentCondition PRIMARY KEY (EmploymentConditionID)
    )
GO
/* dtApplicant */
CREATE TABLE dtApplicant (
    ApplicantNO decimal(10, 0) NOT NULL,
    EntryClass nvarchar(1) NULL,
    EntryDate nvarchar(8) NULL,
    EntryOperatorID decimal(10, 0) NULL,
    FamilyName nvarchar(40) NULL,
    FirstName nvarchar(40) NULL,
    FamilyNameKana nvarchar(40) NULL,
    FirstNameKana nvarchar(40) NULL,
    Sex nvarchar(1) NULL,
    Birthday nvarchar(8) NULL,
    Introducer nvarchar(40) NULL,
    ZipCode nvarchar(8) NULL,
    Prefecture nvarchar(8) NULL,
    City nvarchar(60) NULL,
    AddressNO nvarchar(60) NULL,
    AddressOther nvarchar(60) NULL,
    Telephone nvarchar(15) NULL,
    Portablephone nvarchar(15) NULL,
    MailAddress nvarchar(60) NULL,
    PortableMailAddress nvarchar(60) NULL,
    SchoolName nvarchar(40) NULL,
    GraduateClass nvarchar(1) NULL,
    NewGraduateClass nvarchar(1) NULL,
    SelfAdvertisement nvarchar(255) NULL,
    RequestNotes nvarchar(255) NULL,
    BriefingID decimal(10, 0) NULL,
    CONSTRAINT PK_dtApplicant PRIMARY KEY (ApplicantNO)
    )
GO
/* dtApplicantQualification */
CREATE TABLE dtApplicantQualification (
    ApplicantNO decimal(10, 0) NOT NULL,
    QualificationID decimal(10, 0) NOT NULL,
    Timing nvarchar(6) NULL,
    CONSTRAINT PK_dtApplicantQualification PRIMARY KEY (ApplicantNO, QualificationID)
    )
GO
/* dtBriefing */
CREATE TABLE dtBriefing (
    BriefingID decimal(10, 0) NOT NULL,
    BriefingName nvarchar(40) NULL,
    BriefingDate nvarchar(8) NULL,
    BriefingTime nvarchar(4) NULL,
    BriefingSite nvarchar(40) NULL,
    ZipCode nvarchar(8) NULL,
    Prefecture nvarchar(8) NULL,
    City nvarchar(60) NULL,
    AddressNO nvarchar(60) NULL,
    AddressOther nvarchar(60) NULL,
    CONSTRAINT PK_dtBriefing PRIMARY KEY (BriefingID)
    )
GO
/* dtExaminee */
CREATE TABLE dtExaminee (
    ExamineeNO decimal(10, 0) NOT NULL,
    EntryClass nvarchar(1) NULL,
    EntryDate nvarchar(8) NULL,
    EntryOperatorID decimal(10, 0) NULL,
    FamilyName nvarchar(40) NULL,
    FirstName nvarchar(40) NULL,
    FamilyNameKana nvarchar(40) NULL,
    FirstNameKana nvarchar(40) NULL,
    Sex nvarchar(1) NULL,
    Birthday nvarchar(8) NULL,
    Photo image NULL,
    Introducer nvarchar(40) NULL,
    Portablephone nvarchar(15) NULL,
    NoticeClass nvarchar(1) NULL,
    MailAddress nvarchar(60) NULL,
    PortableMailAddress nvarchar(60) NULL,
    DependentCount decimal(2, 0) NULL,
    MarriedCheck nvarchar(1) NULL,
    DependentCheck nvarchar(1) NULL,
    Ambition nvarchar(255) NULL,
    Hobby nvarchar(255) NULL,
    RequestDutyPlace nvarchar(255) NULL,
    RequestOther nvarchar(255) NULL,
    ImportantNotice nvarchar(255) NULL,
    EmployCheck nvarchar(1) NULL,
    CONSTRAINT PK_dtExaminee PRIMARY KEY (ExamineeNO)
    )
GO
/* dtExamineeAddress */
CREATE TABLE dtExamineeAddress (
    ExamineeNO decimal(10, 0) NOT NULL,
    AddressClass decimal(1, 0) NOT NULL,
    ZipCode nvarchar(8) NULL,
    Prefecture nvarchar(8) NULL,
    City nvarchar(60) NULL,
    AddressNO nvarchar(60) NULL,
    AddressOther nvarchar(60) NULL,
    Telephone nvarchar(15) NULL,
    CONSTRAINT PK_dtExamineeAddress PRIMARY KEY (ExamineeNO, AddressClass)
    )
GO
/* dtExamineeSchoolHistory */
CREATE TABLE dtExamineeSchoolHistory (
    ExamineeNO decimal(10, 0) NOT NULL,
    SchoolHistoryID decimal(10, 0) NOT NULL,
    SchoolName nvarchar(40) NULL,
    Timing nvarchar(6) NULL,
    SchoolHistoryClass nvarchar(1) NULL,
    CONSTRAINT PK_dtExamineeSchoolHistory PRIMARY KEY (ExamineeNO, SchoolHistoryID)
    )
GO
/* dtExamineeTest */
CREATE TABLE dtExamineeTest (
    ExamineeNO decimal(10, 0) NOT NULL,
    EmployTestID decimal(10, 0) NOT NULL,
    TestID decimal(10, 0) NOT NULL,
    Score decimal(4, 0) NULL,
    Evaluation nvarchar(4) NULL,
    AttendCheck nvarchar(1) NULL,
    LateCheck nvarchar(1) NULL,
    OutCheck nvarchar(1) NULL,
    PassCheck nvarchar(1) NULL,
    CONSTRAINT PK_dtExamineeTest PRIMARY KEY (ExamineeNO, EmployTestID, TestID)
    )
GO
/* dtExamineeCompanyHistory */
CREATE TABLE dtExamineeCompanyHistory (
    ExamineeNO decimal(10, 0) NOT NULL,
    CompanyHistoryID decimal(10, 0) NOT NULL,
    CompanyName nvarchar(40) NULL,
    Timing nvarchar(6) NULL,
    CompanyHistoryClass nvarchar(1) NULL,
    CONSTRAINT PK_dtExamineeCompanyHistory PRIMARY KEY (ExamineeNO, CompanyHistoryID)
    )
GO
/* dtExamineeQualification */
CREATE TABLE dtExamineeQualification (
    ExamineeNO decimal(10, 0) NOT NULL,
    QualificationID decimal(10, 0) NOT NULL,
    Timing nvarchar(6) NULL,
    CONSTRAINT PK_dtExamineeQualification PRIMARY KEY (ExamineeNO, QualificationID)
    )
GO
/* dtEnforcementTest */
CREATE TABLE dtEnforcementTest (
    EmployTestID decimal(10, 0) NOT NULL,
    TestID decimal(10, 0) NOT NULL,
    CONSTRAINT PK_dtEnforcementTest PRIMARY KEY (EmployTestID, TestID)
    )
GO
/* dtEmployTest */
CREATE TABLE dtEmployTest (
    EmployTestID decimal(10, 0) NOT NULL,
    EmployTestName nvarchar(40) NULL,
    EmployTestDate nvarchar(8) NULL,
    EmployTestTime nvarchar(4) NULL,
    EmployTestSite nvarchar(40) NULL,
    ZipCode nvarchar(8) NULL,
    Prefecture nvarchar(8) NULL,
    City nvarchar(60) NULL,
    AddressNO nvarchar(60) NULL,
    AddressOther nvarchar(60) NULL,
    Transportation nvarchar(255) NULL,
    Map nvarchar(255) NULL,
    CONSTRAINT PK_dtEmployTest PRIMARY KEY (EmployTestID)
    )
GO
/* dtDutyHistory */
CREATE TABLE dtDutyHistory (
    ExamineeNO decimal(10, 0) NOT NULL,
    DutyHistoryID decimal(10, 0) NOT NULL,
    DutyName nvarchar(40) NULL,
    DutyDetails nvarchar(255) NULL,
    StartDate nvarchar(8) NULL,
    EndDate nvarchar(8) NULL,
    Period nvarchar(10) NULL,
    CompanyName nvarchar(40) NULL,
    SectionName nvarchar(40) NULL,
    Results nvarchar(255) NULL,
    SelfAdvertisement nvarchar(255) NULL,
    CONSTRAINT PK_dtDutyHistory PRIMARY KEY (ExamineeNO, DutyHistoryID)
    )
GO
/* dtBeginWorkHistory */
CREATE TABLE dtBeginWorkHistory (
    EmployeeID decimal(10, 0) NOT NULL,
    BeginWorkHistoryID decimal(10, 0) NOT NULL,
    BeginWorkHistoryClass nvarchar(1) NULL,
    Timing nvarchar(8) NULL,
    CONSTRAINT PK_dtBeginWorkHistory PRIMARY KEY (EmployeeID, BeginWorkHistoryID)
    )
GO
/* dtPostHistory */
CREATE TABLE dtPostHistory (
    EmployeeID decimal(10, 0) NOT NULL,
    PostID decimal(10, 0) NOT NULL,
    StartDate nvarchar(8) NOT NULL,
    EndDate nvarchar(8) NOT NULL,
    CONSTRAINT PK_dtPostHistory PRIMARY KEY (EmployeeID, PostID, StartDate, EndDate)
    )
GO
/* dtTransferApplication */
CREATE TABLE dtTransferApplication (
    TransferApplicationID decimal(10, 0) NOT NULL,
    TransferApplicationDate nvarchar(8) NULL,
    ApplicationID decimal(10, 0) NULL,
    TransferID decimal(10, 0) NULL,
    SectionID decimal(10, 0) NULL,
    PostID decimal(10, 0) NULL,
    StartDate nvarchar(8) NULL,
    TransferDecisionClass nvarchar(1) NULL,
    CONSTRAINT PK_dtTransferApplication PRIMARY KEY (TransferApplicationID)
    )
GO
/* dtEmployee */
CREATE TABLE dtEmployee (
    EmployeeID decimal(10, 0) NOT NULL,
    EmployeeNO nvarchar(20) NULL,
    EmploymentClassID decimal(10, 0) NULL,
    FamilyName nvarchar(40) NULL,
    FirstName nvarchar(40) NULL,
    FamilyNameKana nvarchar(40) NULL,
    FirstNameKana nvarchar(40) NULL,
    Sex nvarchar(1) NULL,
    Birthday nvarchar(8) NULL,
    Photo image NULL,
    ZipCode nvarchar(8) NULL,
    Prefecture nvarchar(8) NULL,
    City nvarchar(60) NULL,
    AddressNO nvarchar(60) NULL,
    AddressOther nvarchar(60) NULL,
    Telephone nvarchar(15) NULL,
    Portablephone nvarchar(15) NULL,
    MailAddress nvarchar(60) NULL,
    PortableMailAddress nvarchar(60) NULL,
    ExamineeNO decimal(10, 0) NULL,
    EmploymentConditionID decimal(10, 0) NULL,
    DutyPlaceID decimal(10, 0) NULL,
    CONSTRAINT PK_dtEmployee PRIMARY KEY (EmployeeID)
    )
GO
/* dtEmployeeSchoolHistory */
CREATE TABLE dtEmployeeSchoolHistory (
    EmployeeID decimal(10, 0) NOT NULL,
    SchoolHistoryID decimal(10, 0) NOT NULL,
    SchoolName nvarchar(40) NULL,
    Timing nvarchar(6) NULL,
    SchoolHistoryClass nvarchar(1) NULL,
    CONSTRAINT PK_dtEmployeeSchoolHistory PRIMARY KEY (EmployeeID, SchoolHistoryID)
    )
GO
/* dtEmployeeDutyHistory */
CREATE TABLE dtEmployeeDutyHistory (
    EmployeeID decimal(10, 0) NOT NULL,
    DutyHistoryID decimal(10, 0) NOT NULL,
    DutyName nvarchar(40) NULL,
    DutyDetails nvarchar(255) NULL,
    StartDate nvarchar(8) NULL,
    EndDate nvarchar(8) NULL,
    Period nvarchar(10) NULL,
    CompanyName nvarchar(40) NULL,
    SectionName nvarchar(40) NULL,
    Results nvarchar(255) NULL,
    SelfAdvertisement nvarchar(255) NULL,
    CONSTRAINT PK_dtEmployeeDutyHistory PRIMARY KEY (EmployeeID, DutyHistoryID)
    )
GO
/* dtEmployeeCompanyHistory */
CREATE TABLE dtEmployeeCompanyHistory (
    EmployeeID decimal(10, 0) NOT NULL,
    CompanyHistoryID decimal(10, 0) NOT NULL,
    CompanyName nvarchar(40) NULL,
    Timing nvarchar(6) NULL,
    CompanyHistoryClass nvarchar(1) NULL,
    CONSTRAINT PK_dtEmployeeCompanyHistory PRIMARY KEY (EmployeeID, CompanyHistoryID)
    )
GO
/* dtEmployeeQualification */
CREATE TABLE dtEmployeeQualification (
    EmployeeID decimal(10, 0) NOT NULL,
    QualificationID decimal(10, 0) NOT NULL,
    Timing nvarchar(6) NULL,
    CONSTRAINT PK_dtEmployeeQualification PRIMARY KEY (EmployeeID, QualificationID)
    )
GO
/* dtSectionHistory */
CREATE TABLE dtSectionHistory (
    EmployeeID decimal(10, 0) NOT NULL,
    SectionID decimal(10, 0) NOT NULL,
    StartDate nvarchar(8) NOT NULL,
    EndDate nvarchar(8) NOT NULL,
    CONSTRAINT PK_dtSectionHistory PRIMARY KEY (EmployeeID, SectionID, StartDate, EndDate)
    )
GO
