-- FenteTec database: tables.
-- Run by InstallDB on every install and upgrade, one batch per GO line, so each table is created
-- only when it does not exist yet.

IF OBJECT_ID('dbo.TBL_Categories') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Categories (
        CategoryId int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Categories PRIMARY KEY,
        CategoryType varchar(50) NOT NULL,
        CategoryName varchar(100) NOT NULL,
        MeetingLocationID int NOT NULL CONSTRAINT DF_TBL_Categories_MeetingLocationID DEFAULT (-1)
    )
END
GO

IF OBJECT_ID('dbo.TBL_Parameters') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Parameters (
        CompanyName varchar(80) NULL,
        CompanyAddress varchar(255) NULL,
        CompanyPhone varchar(50) NULL,
        CompanyLogo image NULL,
        Instructions varchar(800) NULL,
        LockNo varchar(30) NULL,
        DataVersion varchar(12) NULL,
        Version varchar(20) NULL,
        AuthorizationRequired bit NOT NULL CONSTRAINT DF_TBL_Parameters_AuthorizationRequired DEFAULT (0),
        AutoAuthorizeIfOffline bit NULL,
        DesignationRequired bit NOT NULL CONSTRAINT DF_TBL_Parameters_DesignationRequired DEFAULT (0),
        BroadcastUserStatus bit NOT NULL CONSTRAINT DF_TBL_Parameters_BroadcastUserStatus DEFAULT (0),
        ShowHelpMsges bit NOT NULL CONSTRAINT DF_TBL_Parameters_ShowHelpMsges DEFAULT (0),
        PurposeRequired bit NOT NULL CONSTRAINT DF_TBL_Parameters_PurposeRequired DEFAULT (0),
        PurposeReadOnly bit NULL,
        AutoGenerateTokenNo bit NULL,
        ContinuousToken bit NULL,
        StartNewToken bit NULL,
        ShowSecurityInUserList bit NULL,
        MessageDisplayTime int NOT NULL CONSTRAINT DF_TBL_Parameters_MessageDisplayTime DEFAULT (30),
        MessageHideTime int NOT NULL CONSTRAINT DF_TBL_Parameters_MessageHideTime DEFAULT (60),
        MessageReminderCount int NOT NULL CONSTRAINT DF_TBL_Parameters_MessageReminderCount DEFAULT (3),
        -- Pass formats: TBL_GatePass.GatePassID, an int like it.
        VisitorPassFormat int NULL,
        LongDurationVisitorPassFormat int NULL,
        VehiclePassFormat int NULL,
        MaterialPassFormat int NULL,
        CreatorISAuth bit NULL,
        NoOfAuth tinyint NULL,
        ReqAuth tinyint NULL,
        DefaultSenderID tinyint NULL,
        SenderID1 varchar(8) NULL,
        SenderID2 varchar(8) NULL,
        SMSUserID varchar(75) NULL,
        SMSPassword varchar(25) NULL,
        AppCreateInfoMsg bit NULL,
        AppCancelInfoMsg bit NULL,
        ThankyouMsg bit NULL,
        AuthoReqMsg bit NULL,
        WelComeMsg bit NULL,
        CardScanner varchar(50) NULL,
        SendCardIMG bit NULL,
        StoreCardIMG bit NULL,
        ThroughNetwork bit NULL,
        Through1WaySMS bit NULL,
        Through2WaySMS bit NULL,
        NetSendSms bit NULL,
        NetNoResponseTime int NULL,
        Send2WaySMS bit NULL,
        Send2WayNoResponseTime int NULL,
        Send2WayForTime int NULL,
        GateUserAllow bit NULL,
        Reject bit NULL,
        AllowResponse bit NULL,
        RejectResponse bit NULL,
        Port varchar(15) NULL,
        Parity varchar(10) NULL,
        BaudRate varchar(10) NULL,
        DataBit varchar(10) NULL,
        StopBit varchar(10) NULL,
        AllowVisitor varchar(10) NULL,
        RejectVisitor varchar(10) NULL,
        LDAPReq bit NULL,
        LDAPSERIP varchar(20) NULL,
        LDAPSERNM varchar(50) NULL,
        LDAPPort varchar(50) NULL,
        AuthSetting int NULL,
        LeftVisitor_Ann bit NOT NULL CONSTRAINT DF_TBL_Parameters_LeftVisitor_Ann DEFAULT (0),
        DeleteReadSMS bit NOT NULL CONSTRAINT DF_TBL_Parameters_DeleteReadSMS DEFAULT (0),
        PreAPPVisitorArr_Ann bit NOT NULL CONSTRAINT DF_TBL_Parameters_PreAPPVisitorArr_Ann DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.tbl_Patch') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_Patch (
        PatchFile image NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_ExternalCompany') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_ExternalCompany (
        ExtCompanyId int NOT NULL CONSTRAINT PK_TBL_ExternalCompany PRIMARY KEY,
        ExtCompanyName varchar(100) NOT NULL,
        IsBlackListed bit NULL CONSTRAINT DF_TBL_ExternalCompany_IsBlackListed DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_CompanyAddresses') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_CompanyAddresses (
        AddressId int NOT NULL CONSTRAINT PK_TBL_CompanyAddresses PRIMARY KEY,
        ExtCompanyId int NOT NULL CONSTRAINT FK_TBL_CompanyAddresses_TBL_ExternalCompany FOREIGN KEY REFERENCES dbo.TBL_ExternalCompany (ExtCompanyId),
        ExtCompanyAddress varchar(100) NULL,
        ExtCompanyCity varchar(100) NULL,
        ExtCompanyPhone varchar(100) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_VisitorMaster') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VisitorMaster (
        VisitorId int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_VisitorMaster PRIMARY KEY,
        VisitorName varchar(80) NOT NULL,
        VisitorPhone varchar(50) NULL,
        CompanyId int NULL CONSTRAINT FK_TBL_VisitorMaster_TBL_ExternalCompany FOREIGN KEY REFERENCES dbo.TBL_ExternalCompany (ExtCompanyId),
        VisitorPhoto image NULL,
        VisitorCard image NULL,
        IsBlackListed bit NULL CONSTRAINT DF_TBL_VisitorMaster_IsBlackListed DEFAULT (0),
        DrivingLicense varchar(50) NULL,
        DateOfBirth datetime NULL
    )
END
GO

IF OBJECT_ID('dbo.tbl_Users') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_Users (
        UserId int IDENTITY(1,1) NOT NULL CONSTRAINT PK_tbl_Users PRIMARY KEY,
        UserName varchar(30) NOT NULL,
        Password varchar(255) NULL,
        IsGateUser bit NOT NULL CONSTRAINT DF_tbl_Users_IsGateUser DEFAULT (0),
        EmpFullName varchar(80) NULL,
        DesignationId int NULL CONSTRAINT DF_tbl_Users_DesignationId DEFAULT (0),
        DepartmentId int NULL CONSTRAINT DF_tbl_Users_DepartmentId DEFAULT (0),
        Phone varchar(50) NULL,
        IPAddress varchar(20) NULL,
        ExtNo varchar(15) NULL,
        MobileNo varchar(20) NULL,
        StatusId int NOT NULL CONSTRAINT DF_tbl_Users_StatusId DEFAULT (2),
        IsActive bit NOT NULL CONSTRAINT DF_tbl_Users_IsActive DEFAULT (1),
        SiteID int NOT NULL,
        IsAuthorizer bit NULL,
        IsAutoAuthorize bit NULL,
        MyAbsenceCallId int NULL,
        MeetingLocation int NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_Groups') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Groups (
        GroupId int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Groups PRIMARY KEY,
        GroupName varchar(50) NOT NULL,
        Administrator varchar(4) NOT NULL CONSTRAINT DF_TBL_Groups_Administrator DEFAULT ('No')
    )
END
GO

IF OBJECT_ID('dbo.TBL_GroupUsers') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GroupUsers (
        GroupId int NOT NULL CONSTRAINT FK_TBL_GroupUsers_TBL_Groups FOREIGN KEY REFERENCES dbo.TBL_Groups (GroupId),
        UserId int NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_Forms') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Forms (
        FormId int NOT NULL CONSTRAINT PK_TBL_Forms PRIMARY KEY,
        FormCaption varchar(100) NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_GroupRights') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GroupRights (
        GroupID int NOT NULL CONSTRAINT FK_TBL_GroupRights_TBL_Groups FOREIGN KEY REFERENCES dbo.TBL_Groups (GroupId),
        FormID int NOT NULL,
        AllowAdd bit NOT NULL CONSTRAINT DF_TBL_GroupRights_AllowAdd DEFAULT (0),
        AllowDelete bit NOT NULL CONSTRAINT DF_TBL_GroupRights_AllowDelete DEFAULT (0),
        AllowModify bit NOT NULL CONSTRAINT DF_TBL_GroupRights_AllowModify DEFAULT (0),
        AllowRead bit NOT NULL CONSTRAINT DF_TBL_GroupRights_AllowRead DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_Gates') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Gates (
        GateID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Gates PRIMARY KEY,
        GateName varchar(20) NOT NULL,
        GateTransaction varchar(50) NULL,
        GateSeq int NULL,
        GateType varchar(5) NULL,
        InstalledCardScan bit NULL CONSTRAINT DF_TBL_Gates_InstalledCardScan DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_GateUser') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GateUser (
        GateID int NOT NULL CONSTRAINT FK_TBL_GateUser_TBL_Gates FOREIGN KEY REFERENCES dbo.TBL_Gates (GateID),
        UserID int NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_TransactionList') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_TransactionList (
        TranID int NOT NULL CONSTRAINT PK_TBL_TransactionList PRIMARY KEY,
        TranName varchar(50) NOT NULL,
        TranType varchar(50) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_GateTransaction') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GateTransaction (
        GateID int NOT NULL CONSTRAINT FK_TBL_GateTransaction_TBL_Gates FOREIGN KEY REFERENCES dbo.TBL_Gates (GateID),
        TranID int NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_GatePassIssue') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GatePassIssue (
        GatepassID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_GatePassIssue PRIMARY KEY,
        VisitorID int NOT NULL CONSTRAINT FK_TBL_GatePassIssue_TBL_VisitorMaster FOREIGN KEY REFERENCES dbo.TBL_VisitorMaster (VisitorId),
        CompanyID int NOT NULL,
        CompanyAddID int NOT NULL,
        MainEmpToMeet int NOT NULL,
        VisitType int NOT NULL,
        VisitorType int NOT NULL,
        Purpose varchar(256) NOT NULL CONSTRAINT DF_TBL_GatePassIssue_Purpose DEFAULT (''),
        IssDate datetime NOT NULL,
        ValidFrom datetime NOT NULL,
        ValidUpto datetime NOT NULL,
        IsValid bit NOT NULL CONSTRAINT DF_TBL_GatePassIssue_IsValid DEFAULT (1),
        IssUserID int NOT NULL,
        Remarks varchar(255) NOT NULL CONSTRAINT DF_TBL_GatePassIssue_Remarks DEFAULT (''),
        SiteID int NOT NULL,
        IssuedPassNo int NOT NULL CONSTRAINT DF_TBL_GatePassIssue_IssuedPassNo DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_Transaction') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Transaction (
        TranId numeric(18,0) IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Transaction PRIMARY KEY,
        TokenNo nvarchar(20) NULL,
        VisitorId int NOT NULL CONSTRAINT FK_TBL_Transaction_TBL_VisitorMaster FOREIGN KEY REFERENCES dbo.TBL_VisitorMaster (VisitorId),
        VisitDate datetime NOT NULL,
        VisitTime varchar(12) NULL,
        VisitorCompanyId int NULL,
        VisitorCompanyAddressId int NULL,
        MainEmpToMeetId int NULL,
        EntryGate int NULL,
        ExitGate int NULL,
        InTime varchar(12) NULL,
        OutTime varchar(12) NULL,
        VisitorStatusId int NOT NULL,
        ExpectedDuration varchar(50) NULL,
        VisitTypeId int NULL,
        VisitorTypeId int NULL,
        Purpose varchar(256) NULL,
        IssueGatePass bit NOT NULL CONSTRAINT DF_TBL_Transaction_IssueGatePass DEFAULT (0),
        AuthoRequest bit NOT NULL CONSTRAINT DF_TBL_Transaction_AuthoRequest DEFAULT (0),
        PersonsAccompanying int NOT NULL CONSTRAINT DF_TBL_Transaction_PersonsAccompanying DEFAULT (0),
        IsAppointment bit NULL,
        IsExecuted bit NULL,
        AppDate datetime NULL,
        AppTime varchar(15) NULL,
        MeetingLocation int NULL,
        MeetingDone bit NULL,
        MeetingEndTime datetime NULL,
        GatePassID int NOT NULL CONSTRAINT DF_TBL_Transaction_GatePassID DEFAULT (0),
        SiteID int NOT NULL,
        VisitorInTime datetime NULL,
        VisitorOutTime datetime NULL,
        LastSendDT datetime NULL,
        IsTotalSendCnt tinyint NULL,
        Is2WaySMS bit NULL,
        FirstSendDT datetime NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_TransactionSub') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_TransactionSub (
        TranId numeric(18,0) NOT NULL CONSTRAINT PK_TBL_TransactionSub PRIMARY KEY
            CONSTRAINT FK_TBL_TransactionSub_TBL_Transaction FOREIGN KEY REFERENCES dbo.TBL_Transaction (TranId),
        VehicleDetails varchar(100) NULL,
        MaterialWithVisitor varchar(100) NULL,
        Remarks varchar(255) NULL,
        Response varchar(500) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_TransactionEmp') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_TransactionEmp (
        TranId numeric(18,0) NOT NULL CONSTRAINT FK_TBL_TransactionEmp_TBL_Transaction FOREIGN KEY REFERENCES dbo.TBL_Transaction (TranId),
        EmpToMeetId int NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_Filter') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Filter (
        UserId int NOT NULL,
        FormCaption varchar(100) NOT NULL,
        Checked bit NOT NULL CONSTRAINT DF_TBL_Filter_Checked DEFAULT (0),
        FieldName varchar(100) NULL,
        Condition varchar(10) NULL,
        FieldValue varchar(255) NULL,
        FieldDataType varchar(50) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_ErrorMsges') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_ErrorMsges (
        ErrorId int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_ErrorMsges PRIMARY KEY,
        ErrorCode varchar(20) NOT NULL,
        ErrorMessage varchar(500) NULL,
        DefaultMessage varchar(500) NULL
    )
END
GO

IF OBJECT_ID('dbo.tbl_ErrorLog') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_ErrorLog (
        ErrorDateTime datetime NULL,
        UserId int NULL,
        TranId numeric(18,0) NULL,
        TranType varchar(255) NULL,
        ErrorMessage varchar(max) NULL,
        FormName varchar(255) NULL,
        StackTrace varchar(max) NULL,
        IPAddress varchar(255) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_Token_No') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Token_No (
        ID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Token_No PRIMARY KEY,
        Last_Token_No int NOT NULL CONSTRAINT DF_TBL_Token_No_Last_Token_No DEFAULT (0),
        Token_DateTime datetime NOT NULL CONSTRAINT DF_TBL_Token_No_Token_DateTime DEFAULT (getdate())
    )
END
GO

IF OBJECT_ID('dbo.TBL_Response') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Response (
        ResId int NULL,
        TranId numeric(18,0) NOT NULL,
        ResDate varchar(15) NULL,
        ResTime varchar(15) NULL,
        ResponseUser varchar(30) NULL,
        ResDescp varchar(100) NULL,
        ResAction varchar(100) NULL
    )
END
GO

IF OBJECT_ID('dbo.tbl_VisitorInbox') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_VisitorInbox (
        UserId int NOT NULL,
        TranId numeric(18,0) NOT NULL,
        IsRead bit NOT NULL CONSTRAINT DF_tbl_VisitorInbox_IsRead DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_VisitorPhotos') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VisitorPhotos (
        ImgID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_VisitorPhotos PRIMARY KEY,
        TransID numeric(18,0) NOT NULL CONSTRAINT DF_TBL_VisitorPhotos_TransID DEFAULT (0),
        TrDate datetime NULL,
        ImgTitle varchar(100) NULL,
        ImgDesc varchar(255) NULL,
        Image image NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_VisitorStatusColor') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VisitorStatusColor (
        ColorId int NOT NULL CONSTRAINT PK_TBL_VisitorStatusColor PRIMARY KEY,
        StatusId int NOT NULL,
        Color varchar(20) NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_SMSTemplete') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_SMSTemplete (
        TempID int NOT NULL CONSTRAINT PK_TBL_SMSTemplete PRIMARY KEY,
        TempName varchar(100) NOT NULL,
        Message varchar(1000) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_SMSHistory') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_SMSHistory (
        MobileNo varchar(15) NULL,
        Message varchar(1000) NULL,
        Response varchar(max) NULL,
        SMSID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_SMSHistory PRIMARY KEY
    )
END
GO

IF OBJECT_ID('dbo.TBL_SMSSent') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_SMSSent (
        ID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_SMSSent PRIMARY KEY,
        TransID int NULL,
        MobileNumber varchar(15) NULL,
        PersonName varchar(80) NULL,
        VisitorName varchar(80) NULL,
        SentDateTime datetime NULL,
        SentMessage varchar(1000) NULL,
        TimeOut varchar(10) NULL,
        GotReplay bit NOT NULL CONSTRAINT DF_TBL_SMSSent_GotReplay DEFAULT (0),
        ReplayDateTime datetime NULL,
        ReplayMessage varchar(1000) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_SMSSetting') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_SMSSetting (
        ID int NOT NULL CONSTRAINT PK_TBL_SMSSetting PRIMARY KEY,
        PortName varchar(10) NULL,
        BaudRate int NULL,
        Parity int NULL,
        ParityName varchar(10) NULL,
        DataBits int NULL,
        StopBits int NULL,
        StopBitsValue varchar(5) NULL,
        FlowControl varchar(20) NULL
    )
END
GO

IF OBJECT_ID('dbo.tbl_ChatSession') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_ChatSession (
        SessionId int NOT NULL CONSTRAINT PK_tbl_ChatSession PRIMARY KEY,
        FromUserId int NOT NULL,
        ToUserId int NOT NULL,
        SessionDate datetime NULL
    )
END
GO

IF OBJECT_ID('dbo.tbl_ChatSessionDetails') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_ChatSessionDetails (
        DetailsId int NOT NULL CONSTRAINT PK_tbl_ChatSessionDetails PRIMARY KEY,
        SessionId int NOT NULL,
        UserId int NOT NULL,
        MsgTime varchar(12) NULL,
        Message varchar(1000) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_Employee') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Employee (
        EmpID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Employee PRIMARY KEY,
        EmpNo varchar(50) NOT NULL,
        EmpName varchar(80) NULL,
        EmpCatg int NULL,
        Department smallint NULL,
        DOB datetime NULL,
        BloodGrp smallint NULL,
        IdentityMark varchar(100) NULL,
        Photo image NULL,
        ContactNo varchar(50) NULL,
        MobileNo varchar(50) NULL,
        EmergencyContact varchar(50) NULL,
        PFNo varchar(50) NULL,
        InsPolicyNo varchar(50) NULL,
        MedPolicyNo varchar(50) NULL,
        PoliceVerification bit NULL,
        NrPoliceStation varchar(100) NULL,
        NrPostOffice varchar(100) NULL,
        Domicile varchar(100) NULL,
        Trade smallint NULL,
        IsBlacklisted bit NULL CONSTRAINT DF_TBL_Employee_IsBlacklisted DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_EmpAddress') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_EmpAddress (
        AddressID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_EmpAddress PRIMARY KEY,
        EmpID int NOT NULL CONSTRAINT FK_TBL_EmpAddress_TBL_Employee FOREIGN KEY REFERENCES dbo.TBL_Employee (EmpID),
        AddType tinyint NOT NULL,
        Street1 varchar(100) NULL,
        Street2 varchar(100) NULL,
        Landmark varchar(100) NULL,
        City varchar(50) NULL,
        State varchar(50) NULL,
        PinCode varchar(20) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_Contractor') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_Contractor (
        ContractorID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_Contractor PRIMARY KEY,
        CompanyName varchar(100) NOT NULL,
        OwnerName varchar(80) NULL,
        BloodGroup smallint NULL,
        IdentityMark varchar(100) NULL,
        RContactNo varchar(50) NULL,
        OContactNo varchar(50) NULL,
        MobileNo varchar(50) NULL,
        PanNo varchar(50) NULL,
        PFNo varchar(50) NULL,
        SerTaxNo varchar(50) NULL,
        TinNo varchar(50) NULL,
        WCPNo varchar(50) NULL,
        Photo image NULL,
        LicenseNo varchar(50) NULL,
        ValidFrom datetime NULL,
        ValidUpto datetime NULL,
        NoofWorkers smallint NULL,
        IsBlacklisted bit NULL CONSTRAINT DF_TBL_Contractor_IsBlacklisted DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_ContractorAddress') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_ContractorAddress (
        AddressID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_ContractorAddress PRIMARY KEY,
        ContractorID int NOT NULL CONSTRAINT FK_TBL_ContractorAddress_TBL_Contractor FOREIGN KEY REFERENCES dbo.TBL_Contractor (ContractorID),
        AddType tinyint NOT NULL,
        Street1 varchar(100) NULL,
        Street2 varchar(100) NULL,
        Landmark varchar(100) NULL,
        City varchar(50) NULL,
        State varchar(50) NULL,
        PinCode varchar(20) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_GatePassFieldsList') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GatePassFieldsList (
        FieldID int NOT NULL CONSTRAINT PK_TBL_GatePassFieldsList PRIMARY KEY,
        FieldName varchar(50) NOT NULL,
        Label varchar(50) NULL,
        Content bit NOT NULL CONSTRAINT DF_TBL_GatePassFieldsList_Content DEFAULT (0),
        ContentDesc varchar(1000) NULL,
        NoOfCharsAllowed int NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_GatePass') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GatePass (
        GatePassID int NOT NULL CONSTRAINT PK_TBL_GatePass PRIMARY KEY,
        GatePassName varchar(100) NOT NULL,
        Size varchar(50) NULL,
        Description varchar(255) NULL,
        ImagePath varchar(255) NULL,
        VehiclePass bit NOT NULL CONSTRAINT DF_TBL_GatePass_VehiclePass DEFAULT (0),
        LongGatePass bit NOT NULL CONSTRAINT DF_TBL_GatePass_LongGatePass DEFAULT (0),
        IsMaterialFormat bit NOT NULL CONSTRAINT DF_TBL_GatePass_IsMaterialFormat DEFAULT (0),
        IsDefaultFormat bit NOT NULL CONSTRAINT DF_TBL_GatePass_IsDefaultFormat DEFAULT (0)
    )
END
GO

IF OBJECT_ID('dbo.TBL_GatePassFields') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_GatePassFields (
        GatePassID int NOT NULL CONSTRAINT FK_TBL_GatePassFields_TBL_GatePass FOREIGN KEY REFERENCES dbo.TBL_GatePass (GatePassID),
        FieldID int NOT NULL CONSTRAINT FK_TBL_GatePassFields_TBL_GatePassFieldsList FOREIGN KEY REFERENCES dbo.TBL_GatePassFieldsList (FieldID),
        PrintField bit NULL,
        PrintLabel bit NULL,
        ModifiedLabel varchar(50) NULL,
        ModifiedContent varchar(1000) NULL,
        FieldType int NULL,
        IsCustom bit NULL CONSTRAINT DF_TBL_GatePassFields_IsCustom DEFAULT (0),
        CONSTRAINT PK_TBL_GatePassFields PRIMARY KEY (GatePassID, FieldID)
    )
END
GO

IF OBJECT_ID('dbo.TBL_VehicleTransaction') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VehicleTransaction (
        TranID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_VehicleTransaction PRIMARY KEY,
        TranName varchar(30) NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_VehicleFieldList') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VehicleFieldList (
        FieldID int NOT NULL CONSTRAINT PK_TBL_VehicleFieldList PRIMARY KEY,
        FieldName varchar(50) NOT NULL,
        Caption varchar(50) NOT NULL,
        FieldDataType varchar(50) NOT NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_VehicleTransactionFields') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VehicleTransactionFields (
        GateID int NULL,
        FieldID int NOT NULL,
        Action char(1) NULL,
        Seq int NULL,
        TranID int NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_VehicleTransactionValue') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VehicleTransactionValue (
        TranID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_VehicleTransactionValue PRIMARY KEY,
        DriverName varchar(20) NULL,
        CleanerName varchar(20) NULL,
        PartyName varchar(20) NULL,
        MaterialDescription varchar(20) NULL,
        EntryDate datetime NULL,
        EntryTime varchar(20) NULL,
        DCNo varchar(20) NULL,
        DCDate datetime NULL,
        WeighBridgeNo varchar(20) NULL,
        VehicleRegNo varchar(20) NULL,
        OffLoadingPointNo varchar(20) NULL,
        Status int NOT NULL CONSTRAINT DF_TBL_VehicleTransactionValue_Status DEFAULT (1),
        CheckOutDtTime datetime NULL,
        GateID int NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_VehicleTrack') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_VehicleTrack (
        VHTranID int NOT NULL,
        GateID int NOT NULL,
        TranName varchar(50) NULL,
        TranDtTime datetime NULL
    )
END
GO

IF OBJECT_ID('dbo.tbl_item') IS NULL
BEGIN
    CREATE TABLE dbo.tbl_item (
        ItemID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_tbl_item PRIMARY KEY,
        Name varchar(50) NOT NULL,
        ItemCode varchar(10) NULL,
        Unit varchar(20) NULL,
        SrNo bit NULL CONSTRAINT DF_tbl_item_SrNo DEFAULT (0),
        Description varchar(255) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_OutWardMainTran') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_OutWardMainTran (
        TranID numeric(18,0) IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_OutWardMainTran PRIMARY KEY,
        DocNo varchar(50) NULL,
        DeptID int NULL,
        VendorID int NULL,
        RespID int NULL,
        EntryByID int NULL,
        EntryDateTime datetime NOT NULL CONSTRAINT DF_TBL_OutWardMainTran_EntryDateTime DEFAULT (getdate()),
        PrintByID int NULL,
        PrintDateTime datetime NULL,
        IsPrinted bit NULL CONSTRAINT DF_TBL_OutWardMainTran_IsPrinted DEFAULT (0),
        IsAuthorized bit NULL CONSTRAINT DF_TBL_OutWardMainTran_IsAuthorized DEFAULT (0),
        SiteID int NULL,
        Remarks varchar(255) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_OutwardSubTran') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_OutwardSubTran (
        SubTranID numeric(18,0) IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_OutwardSubTran PRIMARY KEY,
        TranID numeric(18,0) NOT NULL,
        OutwardType varchar(20) NULL,
        ItemID int NULL,
        Quantity varchar(25) NULL,
        SrNo varchar(50) NULL,
        EDR datetime NULL,
        Description varchar(255) NULL,
        Status varchar(5) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_OutWardAuthorization') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_OutWardAuthorization (
        AuthorizationID int IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_OutWardAuthorization PRIMARY KEY,
        TranID numeric(18,0) NOT NULL,
        AuthorizationByID int NOT NULL,
        AuthorizationDateTime datetime NULL CONSTRAINT DF_TBL_OutWardAuthorization_AuthorizationDateTime DEFAULT (getdate())
    )
END
GO

IF OBJECT_ID('dbo.TBL_InwardMainTran') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_InwardMainTran (
        TranID numeric(18,0) IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_InwardMainTran PRIMARY KEY,
        InwardDocNo varchar(50) NULL,
        OutwardDocNo varchar(50) NOT NULL,
        DeptID int NULL,
        VendorID int NULL,
        RespID int NULL,
        EntryBy int NULL,
        EntryDateTime datetime NOT NULL CONSTRAINT DF_TBL_InwardMainTran_EntryDateTime DEFAULT (getdate()),
        SiteID int NULL,
        Remarks varchar(255) NULL
    )
END
GO

IF OBJECT_ID('dbo.TBL_InwardSubTran') IS NULL
BEGIN
    CREATE TABLE dbo.TBL_InwardSubTran (
        SubTranID numeric(18,0) IDENTITY(1,1) NOT NULL CONSTRAINT PK_TBL_InwardSubTran PRIMARY KEY,
        TranID numeric(18,0) NOT NULL,
        OutWardSubTranID numeric(18,0) NULL,
        ItemID int NULL,
        Quantity varchar(25) NULL,
        SrNo varchar(50) NULL,
        RetDate datetime NULL,
        Description varchar(255) NULL
    )
END
GO

IF OBJECT_ID('dbo.tblDynamicControlSettings') IS NULL
BEGIN
    CREATE TABLE dbo.tblDynamicControlSettings (
        ControlID int NOT NULL CONSTRAINT PK_tblDynamicControlSettings PRIMARY KEY,
        FormID int NOT NULL,
        Sequence int NOT NULL,
        DisplayName varchar(100) NULL,
        FieldType varchar(50) NULL,
        ControlName1 varchar(100) NULL,
        ControlType1 varchar(50) NULL,
        Name1 varchar(100) NULL,
        VisibleName bit NOT NULL CONSTRAINT DF_tblDynamicControlSettings_VisibleName DEFAULT (1),
        DefaultName varchar(100) NULL,
        CompulsaryName varchar(10) NULL,
        ControlName2 varchar(100) NULL,
        ControlType2 varchar(50) NULL,
        Value varchar(255) NULL,
        VisibleValue bit NOT NULL CONSTRAINT DF_tblDynamicControlSettings_VisibleValue DEFAULT (1),
        DefaultValue varchar(255) NULL,
        CompulsaryValue varchar(10) NULL,
        IsDeleted bit NOT NULL CONSTRAINT DF_tblDynamicControlSettings_IsDeleted DEFAULT (0),
        -- What Form Preferences lets change of the label (1) and of the value (2): 1 nothing, 2 visibility,
        -- 3 caption or value, 4 both.
        CompulsaryField1 int NOT NULL CONSTRAINT DF_tblDynamicControlSettings_CompulsaryField1 DEFAULT (4),
        CompulsaryField2 int NOT NULL CONSTRAINT DF_tblDynamicControlSettings_CompulsaryField2 DEFAULT (4)
    )
END
GO
