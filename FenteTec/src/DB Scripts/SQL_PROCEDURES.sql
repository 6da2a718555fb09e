-- FenteTec database: stored procedures.
-- Each procedure is dropped and created again, so the script can run on an existing database.
-- Form procedures answer through @RETURNVALUE (0 = saved, -9 = refused with the reason in
-- @frmErrorMessage) and @RETURNID (the key saved); class procedures answer through @ReturnVal
-- (the key saved, -1 = already exists).

IF OBJECT_ID('dbo.USP_NEWUSERS') IS NOT NULL DROP PROCEDURE dbo.USP_NEWUSERS
GO
CREATE PROCEDURE dbo.USP_NEWUSERS
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspUserId varchar(4) = '0',
    @uspUserName varchar(30),
    @uspPassword varchar(255) = NULL,
    @uspIsGateUser varchar(4) = '0',
    @uspEmpFullName varchar(80) = NULL,
    @uspDesignationId varchar(4) = '0',
    @uspDepartmentId varchar(4) = '0',
    @uspPhone varchar(50) = NULL,
    @uspIPAddress varchar(20) = NULL,
    @uspExtNo varchar(15) = NULL,
    @uspMobileNo varchar(20) = NULL,
    @frmOperationMode varchar(4) = 'A',
    @uspActive bit = 1,
    @uspSiteID int = 0,
    @uspAuthorizer int = 0,
    @uspIsAutoAuthorize int = 0
AS
BEGIN
    DECLARE @UserId int
    SET @UserId = CONVERT(int, ISNULL(NULLIF(@uspUserId, ''), '0'))
    SET @frmErrorMessage = ''
    IF LTRIM(RTRIM(ISNULL(@uspUserName, ''))) = ''
    BEGIN
        SET @frmErrorMessage = 'User name is required.'
        SET @RETURNVALUE = -9
        SET @RETURNID = NULL
        RETURN
    END
    IF EXISTS (SELECT UserId FROM dbo.tbl_Users WHERE UPPER(UserName) = UPPER(@uspUserName) AND UserId <> @UserId)
    BEGIN
        SET @frmErrorMessage = 'User name ' + @uspUserName + ' already exists.'
        SET @RETURNVALUE = -9
        SET @RETURNID = NULL
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.tbl_Users SET
            UserName = @uspUserName,
            Password = CASE WHEN ISNULL(@uspPassword, '') = '' THEN Password ELSE @uspPassword END,
            IsGateUser = CASE WHEN @uspIsGateUser IN ('1', 'True') THEN 1 ELSE 0 END,
            EmpFullName = @uspEmpFullName,
            DesignationId = CONVERT(int, ISNULL(NULLIF(@uspDesignationId, ''), '0')),
            DepartmentId = CONVERT(int, ISNULL(NULLIF(@uspDepartmentId, ''), '0')),
            Phone = @uspPhone,
            ExtNo = @uspExtNo,
            MobileNo = @uspMobileNo,
            IsActive = ISNULL(@uspActive, 1),
            SiteID = @uspSiteID,
            IsAuthorizer = CASE WHEN @uspAuthorizer <> 0 THEN 1 ELSE 0 END,
            IsAutoAuthorize = CASE WHEN @uspIsAutoAuthorize <> 0 THEN 1 ELSE 0 END
        WHERE UserId = @UserId
        SET @RETURNID = @UserId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress,
            ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize)
        VALUES (@uspUserName, @uspPassword, CASE WHEN @uspIsGateUser IN ('1', 'True') THEN 1 ELSE 0 END, @uspEmpFullName,
            CONVERT(int, ISNULL(NULLIF(@uspDesignationId, ''), '0')), CONVERT(int, ISNULL(NULLIF(@uspDepartmentId, ''), '0')),
            @uspPhone, @uspIPAddress, @uspExtNo, @uspMobileNo, 2, ISNULL(@uspActive, 1), @uspSiteID,
            CASE WHEN @uspAuthorizer <> 0 THEN 1 ELSE 0 END, CASE WHEN @uspIsAutoAuthorize <> 0 THEN 1 ELSE 0 END)
        SET @RETURNID = SCOPE_IDENTITY()
    END
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_InsertParameters') IS NOT NULL DROP PROCEDURE dbo.USP_InsertParameters
GO
CREATE PROCEDURE dbo.USP_InsertParameters
    @RETURNVALUE int OUTPUT,
    @uspCodeVersion varchar(20) = NULL,
    @uspDataVersion varchar(12) = NULL,
    @uspCompanyName varchar(80) = NULL,
    @uspCompanyAddress varchar(255) = NULL,
    @uspCompanyPhone varchar(50) = NULL,
    @uspInstructions varchar(800) = NULL,
    @ShortVisitorPassFormat smallint = NULL,
    @LongDurationVisitorPassFormat smallint = NULL,
    @VehiclePassFormat smallint = NULL,
    @MaterialPassFormat smallint = NULL,
    @CreatorISAuth bit = NULL,
    @NoOfAuth tinyint = NULL,
    @ReqAuth tinyint = NULL,
    @uspCompanyLogo image = NULL,
    @uspAuthorizationRequired bit = 0,
    @AutoAuthorizeIfoffline bit = NULL,
    @uspLockNo varchar(30) = NULL,
    @uspDesignationRequired bit = 0,
    @uspPurposeRequired bit = 0,
    @uspPurposeReadOnly bit = NULL,
    @uspAutoGenerateTokenNo bit = NULL,
    @uspContinuousToken bit = NULL,
    @uspStartNewToken bit = NULL,
    @uspBroadcastUserStatus bit = 0,
    @uspMessageDisplayTime int = 30,
    @uspMessageHideTime int = 60,
    @uspReminderCount int = 3,
    @uspThroughNetwork bit = NULL,
    @uspThrough1WaySMS bit = NULL,
    @uspThrough2WaySMS bit = NULL,
    @uspAppCreateInfoMsg bit = NULL,
    @uspAppCancelInfoMsg bit = NULL,
    @uspThankyouMsg bit = NULL,
    @uspAuthoReqMsg bit = NULL,
    @uspWelComeMsg bit = NULL,
    @uspSMSUserID varchar(75) = NULL,
    @uspSMSPassword varchar(25) = NULL,
    @uspSenderID1 varchar(8) = NULL,
    @uspSenderID2 varchar(8) = NULL,
    @uspCardScanner varchar(50) = NULL,
    @uspSendCardIMG varchar(8) = NULL,
    @uspStoreCardIMG varchar(8) = NULL,
    @uspDefaultSenderID tinyint = NULL,
    @uspShowHelpMsges bit = 0,
    @uspNetSendSms bit = NULL,
    @uspNetNoResponseTime int = NULL,
    @uspport varchar(15) = NULL,
    @uspbaudrate varchar(10) = NULL,
    @uspparity varchar(10) = NULL,
    @uspdatabit varchar(10) = NULL,
    @uspstopbit varchar(10) = NULL,
    @uspallowvisitor varchar(10) = NULL,
    @usprejectvisitor varchar(10) = NULL,
    @uspSend2WaySMS bit = NULL,
    @uspSend2WayNoResponseTime int = NULL,
    @uspSend2WayForTime int = NULL,
    @uspReject bit = NULL,
    @uspGateUserAllow bit = NULL,
    @uspAllowResponse bit = NULL,
    @uspRejectResponse bit = NULL,
    @uspLDAPReq bit = NULL,
    @LDAPSERIP varchar(20) = NULL,
    @LDAPSERNM varchar(50) = NULL,
    @LDAPPORT varchar(50) = NULL,
    @ShowSecurityInUserList bit = NULL
AS
BEGIN
    IF NOT EXISTS (SELECT DataVersion FROM dbo.TBL_Parameters)
    BEGIN
        INSERT INTO dbo.TBL_Parameters (DataVersion, Version, AuthorizationRequired, DesignationRequired, BroadcastUserStatus,
            ShowHelpMsges, PurposeRequired, MessageDisplayTime, MessageHideTime, MessageReminderCount)
        VALUES (@uspDataVersion, @uspCodeVersion, 0, 0, 0, 0, 0, 30, 60, 3)
    END
    UPDATE dbo.TBL_Parameters SET
        Version = ISNULL(@uspCodeVersion, Version),
        DataVersion = ISNULL(@uspDataVersion, DataVersion),
        CompanyName = @uspCompanyName,
        CompanyAddress = @uspCompanyAddress,
        CompanyPhone = @uspCompanyPhone,
        Instructions = @uspInstructions,
        VisitorPassFormat = @ShortVisitorPassFormat,
        LongDurationVisitorPassFormat = @LongDurationVisitorPassFormat,
        VehiclePassFormat = @VehiclePassFormat,
        MaterialPassFormat = @MaterialPassFormat,
        CreatorISAuth = @CreatorISAuth,
        NoOfAuth = @NoOfAuth,
        ReqAuth = @ReqAuth,
        AuthorizationRequired = ISNULL(@uspAuthorizationRequired, 0),
        AutoAuthorizeIfOffline = @AutoAuthorizeIfoffline,
        LockNo = @uspLockNo,
        DesignationRequired = ISNULL(@uspDesignationRequired, 0),
        PurposeRequired = ISNULL(@uspPurposeRequired, 0),
        PurposeReadOnly = @uspPurposeReadOnly,
        AutoGenerateTokenNo = @uspAutoGenerateTokenNo,
        ContinuousToken = @uspContinuousToken,
        StartNewToken = @uspStartNewToken,
        BroadcastUserStatus = ISNULL(@uspBroadcastUserStatus, 0),
        MessageDisplayTime = ISNULL(@uspMessageDisplayTime, 30),
        MessageHideTime = ISNULL(@uspMessageHideTime, 60),
        MessageReminderCount = ISNULL(@uspReminderCount, 3),
        ThroughNetwork = @uspThroughNetwork,
        Through1WaySMS = @uspThrough1WaySMS,
        Through2WaySMS = @uspThrough2WaySMS,
        AppCreateInfoMsg = @uspAppCreateInfoMsg,
        AppCancelInfoMsg = @uspAppCancelInfoMsg,
        ThankyouMsg = @uspThankyouMsg,
        AuthoReqMsg = @uspAuthoReqMsg,
        WelComeMsg = @uspWelComeMsg,
        SMSUserID = @uspSMSUserID,
        SMSPassword = @uspSMSPassword,
        SenderID1 = @uspSenderID1,
        SenderID2 = @uspSenderID2,
        CardScanner = @uspCardScanner,
        SendCardIMG = CASE WHEN @uspSendCardIMG IN ('True', '1') THEN 1 ELSE 0 END,
        StoreCardIMG = CASE WHEN @uspStoreCardIMG IN ('True', '1') THEN 1 ELSE 0 END,
        DefaultSenderID = @uspDefaultSenderID,
        ShowHelpMsges = ISNULL(@uspShowHelpMsges, 0),
        NetSendSms = ISNULL(@uspNetSendSms, NetSendSms),
        NetNoResponseTime = ISNULL(@uspNetNoResponseTime, NetNoResponseTime),
        Port = ISNULL(@uspport, Port),
        BaudRate = ISNULL(@uspbaudrate, BaudRate),
        Parity = ISNULL(@uspparity, Parity),
        DataBit = ISNULL(@uspdatabit, DataBit),
        StopBit = ISNULL(@uspstopbit, StopBit),
        AllowVisitor = ISNULL(@uspallowvisitor, AllowVisitor),
        RejectVisitor = ISNULL(@usprejectvisitor, RejectVisitor),
        Send2WaySMS = ISNULL(@uspSend2WaySMS, Send2WaySMS),
        Send2WayNoResponseTime = ISNULL(@uspSend2WayNoResponseTime, Send2WayNoResponseTime),
        Send2WayForTime = ISNULL(@uspSend2WayForTime, Send2WayForTime),
        Reject = ISNULL(@uspReject, Reject),
        GateUserAllow = ISNULL(@uspGateUserAllow, GateUserAllow),
        AllowResponse = ISNULL(@uspAllowResponse, AllowResponse),
        RejectResponse = ISNULL(@uspRejectResponse, RejectResponse),
        LDAPReq = @uspLDAPReq,
        LDAPSERIP = @LDAPSERIP,
        LDAPSERNM = @LDAPSERNM,
        LDAPPort = @LDAPPORT,
        ShowSecurityInUserList = @ShowSecurityInUserList
    -- A logo sent as nothing keeps the stored one.
    UPDATE dbo.TBL_Parameters SET CompanyLogo = @uspCompanyLogo WHERE @uspCompanyLogo IS NOT NULL
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_GatePassEntry') IS NOT NULL DROP PROCEDURE dbo.USP_GatePassEntry
GO
CREATE PROCEDURE dbo.USP_GatePassEntry
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID varchar(9) OUTPUT,
    @uspTranId varchar(9),
    @uspVisitDate varchar(12) = NULL,
    @TokenNo nvarchar(10) = NULL,
    @VisitorID nvarchar(10) = NULL,
    @VisitorPhoto image = NULL,
    @uspEntryGate varchar(12) = NULL,
    @uspInTime varchar(12) = NULL,
    @uspIsNewAddress bit = 0,
    @uspAddressId varchar(4) = '0',
    @uspAddress varchar(100) = '',
    @uspCity varchar(100) = '',
    @uspPhone varchar(100) = '',
    @uspCompanyId varchar(4) = '0',
    @uspVehicleDetails varchar(100) = '',
    @uspMaterialWithVisitor varchar(100) = '',
    @uspRemarks varchar(100) = '',
    @uspIssueGatePass bit = 0,
    @uspSiteID int = NULL,
    @uspUserID int = NULL,
    @uspUserIPAddress varchar(50) = NULL,
    @uspPersonsAccompanying varchar(4) = '0'
AS
BEGIN
    DECLARE @TranId numeric(18,0), @CompanyId int, @AddressId int, @TranVisitorId int
    SET @TranId = CONVERT(numeric(18,0), ISNULL(NULLIF(@uspTranId, ''), '0'))
    SET @frmErrorMessage = ''
    SELECT @CompanyId = VisitorCompanyId, @TranVisitorId = VisitorId FROM dbo.TBL_Transaction WHERE TranId = @TranId
    IF @TranVisitorId IS NULL
    BEGIN
        SET @frmErrorMessage = 'The visit to enter was not found.'
        SET @RETURNVALUE = -9
        RETURN
    END
    IF CONVERT(int, ISNULL(NULLIF(@uspCompanyId, ''), '0')) <> 0
        SET @CompanyId = CONVERT(int, @uspCompanyId)
    IF ISNULL(@uspIsNewAddress, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspAddressId, ''), '0')) = 0
    BEGIN
        SELECT @AddressId = AddressId FROM dbo.TBL_CompanyAddresses
        WHERE ExtCompanyId = @CompanyId AND ExtCompanyAddress = @uspAddress
        IF @AddressId IS NULL
        BEGIN
            SELECT @AddressId = ISNULL(MAX(AddressId), 0) + 1 FROM dbo.TBL_CompanyAddresses
            INSERT INTO dbo.TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone)
            VALUES (@AddressId, @CompanyId, @uspAddress, @uspCity, @uspPhone)
        END
    END
    ELSE
    BEGIN
        SET @AddressId = CONVERT(int, @uspAddressId)
        UPDATE dbo.TBL_CompanyAddresses SET ExtCompanyCity = @uspCity, ExtCompanyPhone = @uspPhone WHERE AddressId = @AddressId
    END
    IF @VisitorPhoto IS NOT NULL
        UPDATE dbo.TBL_VisitorMaster SET VisitorPhoto = @VisitorPhoto WHERE VisitorId = @TranVisitorId
    UPDATE dbo.TBL_Transaction SET
        TokenNo = @TokenNo,
        EntryGate = CONVERT(int, ISNULL(NULLIF(@uspEntryGate, ''), '0')),
        InTime = @uspInTime,
        VisitorCompanyId = @CompanyId,
        VisitorCompanyAddressId = @AddressId,
        IssueGatePass = CASE WHEN ISNULL(@uspIssueGatePass, 0) = 1 THEN CONVERT(bit, 1) ELSE IssueGatePass END,
        PersonsAccompanying = CONVERT(int, ISNULL(NULLIF(@uspPersonsAccompanying, ''), '0')),
        VisitorStatusId = 28,
        AuthoRequest = 0,
        VisitorInTime = ISNULL(VisitorInTime, GETDATE())
    WHERE TranId = @TranId
    IF EXISTS (SELECT TranId FROM dbo.TBL_TransactionSub WHERE TranId = @TranId)
        UPDATE dbo.TBL_TransactionSub SET VehicleDetails = @uspVehicleDetails, MaterialWithVisitor = @uspMaterialWithVisitor,
            Remarks = @uspRemarks WHERE TranId = @TranId
    ELSE
        INSERT INTO dbo.TBL_TransactionSub (TranId, VehicleDetails, MaterialWithVisitor, Remarks)
        VALUES (@TranId, @uspVehicleDetails, @uspMaterialWithVisitor, @uspRemarks)
    SET @RETURNID = CONVERT(varchar(9), @TranId)
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_GatePassNoAuthorization') IS NOT NULL DROP PROCEDURE dbo.usp_GatePassNoAuthorization
GO
CREATE PROCEDURE dbo.usp_GatePassNoAuthorization
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID varchar(9) OUTPUT,
    @uspTranId varchar(9) = '0',
    @TokenNo nvarchar(20) = NULL,
    @uspVisitDate varchar(12),
    @uspVisitTime varchar(12) = NULL,
    @uspInTime varchar(12) = NULL,
    @uspIsNewCompany bit = 0,
    @uspVisitorCompanyId varchar(8) = '0',
    @uspVisitorCompanyName varchar(100) = '',
    @uspIsNewVisitor bit = 0,
    @VisitorID int = 0,
    @uspVisitorName varchar(80) = '',
    @uspVisitorPhone varchar(50) = '',
    @uspVisitorPhoto image = NULL,
    @uspVisitorCard image = NULL,
    @uspMainEmpToMeetId varchar(4) = '0',
    @uspVisitorStatusId varchar(4) = '28',
    @uspExpectedDuration varchar(50) = '',
    @MeetingLocation smallint = 0,
    @uspVisitorTypeId varchar(4) = '0',
    @uspVisitTypeId varchar(4) = '0',
    @uspPurpose varchar(256) = '',
    @uspEntryGate varchar(256) = '0',
    @uspAddressId varchar(8) = '0',
    @uspAddress varchar(100) = '',
    @uspIsNewAddress bit = 0,
    @uspCity varchar(100) = '',
    @uspPhone varchar(100) = '',
    @uspVehicleDetails varchar(100) = '',
    @uspMaterialWithVisitor varchar(100) = '',
    @uspRemarks varchar(100) = '',
    @uspIssueGatePass bit = 0,
    @frmOperationMode varchar(4) = 'A',
    @uspPersonsAccompanying varchar(4) = '0',
    @uspSiteID int,
    @uspuserID int = NULL,
    @uspuserIPAddress varchar(50) = NULL,
    @DrivingLicense varchar(50) = NULL,
    @DateofBirth varchar(12) = NULL
AS
BEGIN
    DECLARE @TranId numeric(18,0), @CompanyId int, @AddressId int, @SavedVisitorId int, @StatusId int
    SET @TranId = CONVERT(numeric(18,0), ISNULL(NULLIF(@uspTranId, ''), '0'))
    SET @StatusId = CONVERT(int, ISNULL(NULLIF(@uspVisitorStatusId, ''), '0'))
    SET @frmErrorMessage = ''
    IF LTRIM(RTRIM(ISNULL(@uspVisitorName, ''))) = ''
    BEGIN
        SET @frmErrorMessage = 'Visitor name is required.'
        SET @RETURNVALUE = -9
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M' AND NOT EXISTS (SELECT TranId FROM dbo.TBL_Transaction WHERE TranId = @TranId)
    BEGIN
        SET @frmErrorMessage = 'The visit to modify was not found.'
        SET @RETURNVALUE = -9
        RETURN
    END

    -- The organisation: an existing one, or one typed in (found by name or added).
    IF ISNULL(@uspIsNewCompany, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspVisitorCompanyId, ''), '0')) = 0
    BEGIN
        SELECT @CompanyId = ExtCompanyId FROM dbo.TBL_ExternalCompany WHERE ExtCompanyName = @uspVisitorCompanyName
        IF @CompanyId IS NULL
        BEGIN
            SELECT @CompanyId = ISNULL(MAX(ExtCompanyId), 0) + 1 FROM dbo.TBL_ExternalCompany
            INSERT INTO dbo.TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) VALUES (@CompanyId, @uspVisitorCompanyName, 0)
        END
    END
    ELSE
        SET @CompanyId = CONVERT(int, @uspVisitorCompanyId)

    -- The address of the organisation.
    IF ISNULL(@uspIsNewAddress, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspAddressId, ''), '0')) = 0
    BEGIN
        IF LTRIM(RTRIM(ISNULL(@uspAddress, ''))) <> ''
        BEGIN
            SELECT @AddressId = AddressId FROM dbo.TBL_CompanyAddresses
            WHERE ExtCompanyId = @CompanyId AND ExtCompanyAddress = @uspAddress
            IF @AddressId IS NULL
            BEGIN
                SELECT @AddressId = ISNULL(MAX(AddressId), 0) + 1 FROM dbo.TBL_CompanyAddresses
                INSERT INTO dbo.TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone)
                VALUES (@AddressId, @CompanyId, @uspAddress, @uspCity, @uspPhone)
            END
        END
    END
    ELSE
    BEGIN
        SET @AddressId = CONVERT(int, @uspAddressId)
        UPDATE dbo.TBL_CompanyAddresses SET ExtCompanyCity = @uspCity, ExtCompanyPhone = @uspPhone WHERE AddressId = @AddressId
    END

    -- The visitor: a new one is added, a known one gets the details entered now.
    IF ISNULL(@uspIsNewVisitor, 0) = 1 OR ISNULL(@VisitorID, 0) = 0
    BEGIN
        INSERT INTO dbo.TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, VisitorPhoto, VisitorCard, IsBlackListed, DrivingLicense, DateOfBirth)
        VALUES (@uspVisitorName, @uspVisitorPhone, @CompanyId, @uspVisitorPhoto, @uspVisitorCard, 0, @DrivingLicense,
            CONVERT(datetime, NULLIF(@DateofBirth, '')))
        SET @SavedVisitorId = SCOPE_IDENTITY()
    END
    ELSE
    BEGIN
        SET @SavedVisitorId = @VisitorID
        UPDATE dbo.TBL_VisitorMaster SET
            VisitorPhone = @uspVisitorPhone,
            CompanyId = ISNULL(CompanyId, @CompanyId),
            DrivingLicense = @DrivingLicense,
            DateOfBirth = CONVERT(datetime, NULLIF(@DateofBirth, ''))
        WHERE VisitorId = @SavedVisitorId
        IF @uspVisitorPhoto IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorPhoto = @uspVisitorPhoto WHERE VisitorId = @SavedVisitorId
        IF @uspVisitorCard IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorCard = @uspVisitorCard WHERE VisitorId = @SavedVisitorId
    END

    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Transaction SET
            TokenNo = CASE WHEN ISNULL(@TokenNo, '') = '' THEN TokenNo ELSE @TokenNo END,
            VisitorId = @SavedVisitorId,
            VisitorCompanyId = @CompanyId,
            VisitorCompanyAddressId = @AddressId,
            MainEmpToMeetId = CONVERT(int, ISNULL(NULLIF(@uspMainEmpToMeetId, ''), '0')),
            VisitorStatusId = CASE WHEN @StatusId = 0 THEN VisitorStatusId ELSE @StatusId END,
            ExpectedDuration = @uspExpectedDuration,
            MeetingLocation = @MeetingLocation,
            VisitorTypeId = CONVERT(int, ISNULL(NULLIF(@uspVisitorTypeId, ''), '0')),
            VisitTypeId = CONVERT(int, ISNULL(NULLIF(@uspVisitTypeId, ''), '0')),
            Purpose = @uspPurpose,
            IssueGatePass = CASE WHEN ISNULL(@uspIssueGatePass, 0) = 1 THEN CONVERT(bit, 1) ELSE IssueGatePass END,
            PersonsAccompanying = CONVERT(int, ISNULL(NULLIF(@uspPersonsAccompanying, ''), '0'))
        WHERE TranId = @TranId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Transaction (TokenNo, VisitorId, VisitDate, VisitTime, VisitorCompanyId, VisitorCompanyAddressId,
            MainEmpToMeetId, EntryGate, InTime, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose,
            IssueGatePass, AuthoRequest, PersonsAccompanying, IsAppointment, IsExecuted, MeetingLocation, GatePassID, SiteID,
            VisitorInTime)
        VALUES (@TokenNo, @SavedVisitorId, CONVERT(datetime, @uspVisitDate), NULLIF(@uspVisitTime, ''), @CompanyId, @AddressId,
            CONVERT(int, ISNULL(NULLIF(@uspMainEmpToMeetId, ''), '0')), CONVERT(int, ISNULL(NULLIF(@uspEntryGate, ''), '0')),
            @uspInTime, CASE WHEN @StatusId = 0 THEN 28 ELSE @StatusId END, @uspExpectedDuration,
            CONVERT(int, ISNULL(NULLIF(@uspVisitTypeId, ''), '0')), CONVERT(int, ISNULL(NULLIF(@uspVisitorTypeId, ''), '0')),
            @uspPurpose, ISNULL(@uspIssueGatePass, 0), 0, CONVERT(int, ISNULL(NULLIF(@uspPersonsAccompanying, ''), '0')), 0, 0,
            @MeetingLocation, 0, @uspSiteID, GETDATE())
        SET @TranId = SCOPE_IDENTITY()
    END

    IF EXISTS (SELECT TranId FROM dbo.TBL_TransactionSub WHERE TranId = @TranId)
        UPDATE dbo.TBL_TransactionSub SET VehicleDetails = @uspVehicleDetails, MaterialWithVisitor = @uspMaterialWithVisitor,
            Remarks = @uspRemarks WHERE TranId = @TranId
    ELSE
        INSERT INTO dbo.TBL_TransactionSub (TranId, VehicleDetails, MaterialWithVisitor, Remarks)
        VALUES (@TranId, @uspVehicleDetails, @uspMaterialWithVisitor, @uspRemarks)

    SET @RETURNID = CONVERT(varchar(9), @TranId)
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_NewAuthorization') IS NOT NULL DROP PROCEDURE dbo.USP_NewAuthorization
GO
CREATE PROCEDURE dbo.USP_NewAuthorization
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID varchar(9) OUTPUT,
    @uspTranId varchar(9) = '0',
    @uspVisitDate varchar(12),
    @uspVisitTime varchar(12) = NULL,
    @uspIsNewCompany bit = 0,
    @uspVisitorCompanyId varchar(8) = '0',
    @uspVisitorCompanyName varchar(100) = '',
    @uspIsNewVisitor bit = 0,
    @uspVisitorId varchar(8) = '0',
    @uspVisitorName varchar(80) = '',
    @uspVisitorPhone varchar(50) = '',
    @uspVisitorPhoto image = NULL,
    @uspVisitorCard image = NULL,
    @uspMainEmpToMeetId varchar(4) = '0',
    @uspVisitorStatusId varchar(4) = '32',
    @uspIsMainEmployee bit = 1,
    @uspExpectedDuration varchar(50) = '',
    @MeetingLocation smallint = 0,
    @uspVisitorTypeId varchar(4) = '0',
    @uspVisitTypeId varchar(4) = '0',
    @uspPurpose varchar(256) = '',
    @uspHasAuthoRequest bit = 1,
    @uspSiteID int,
    @frmOperationMode varchar(4) = 'A',
    @uspCompanyAddress varchar(100) = NULL,
    @uspCity varchar(50) = NULL,
    @uspCompanyPhone varchar(50) = NULL,
    @uspInstalledCardReader bit = 0,
    @uspFirstSendDT datetime = NULL,
    @uspis2WaySMS bit = NULL,
    @usplastSendDT datetime = NULL,
    @usptotalSendCnt tinyint = NULL,
    @uspuserID int = NULL,
    @uspuserIPAddress varchar(50) = NULL,
    @uspPersonToMeetMobile varchar(20) = NULL
AS
BEGIN
    DECLARE @TranId numeric(18,0), @CompanyId int, @AddressId int, @VisitorId int, @StatusId int
    SET @TranId = CONVERT(numeric(18,0), ISNULL(NULLIF(@uspTranId, ''), '0'))
    SET @StatusId = CONVERT(int, ISNULL(NULLIF(@uspVisitorStatusId, ''), '0'))
    SET @frmErrorMessage = ''
    IF LTRIM(RTRIM(ISNULL(@uspVisitorName, ''))) = ''
    BEGIN
        SET @frmErrorMessage = 'Visitor name is required.'
        SET @RETURNVALUE = -9
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M' AND NOT EXISTS (SELECT TranId FROM dbo.TBL_Transaction WHERE TranId = @TranId)
    BEGIN
        SET @frmErrorMessage = 'The authorization request to modify was not found.'
        SET @RETURNVALUE = -9
        RETURN
    END

    IF ISNULL(@uspIsNewCompany, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspVisitorCompanyId, ''), '0')) = 0
    BEGIN
        SELECT @CompanyId = ExtCompanyId FROM dbo.TBL_ExternalCompany WHERE ExtCompanyName = @uspVisitorCompanyName
        IF @CompanyId IS NULL
        BEGIN
            SELECT @CompanyId = ISNULL(MAX(ExtCompanyId), 0) + 1 FROM dbo.TBL_ExternalCompany
            INSERT INTO dbo.TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) VALUES (@CompanyId, @uspVisitorCompanyName, 0)
        END
    END
    ELSE
        SET @CompanyId = CONVERT(int, @uspVisitorCompanyId)

    -- An address read by the card reader is kept with the organisation; the visit itself gets
    -- its address at the gate pass entry.
    IF ISNULL(@uspInstalledCardReader, 0) = 1 AND LTRIM(RTRIM(ISNULL(@uspCompanyAddress, ''))) <> ''
    BEGIN
        SELECT @AddressId = AddressId FROM dbo.TBL_CompanyAddresses
        WHERE ExtCompanyId = @CompanyId AND ExtCompanyAddress = @uspCompanyAddress
        IF @AddressId IS NULL
        BEGIN
            SELECT @AddressId = ISNULL(MAX(AddressId), 0) + 1 FROM dbo.TBL_CompanyAddresses
            INSERT INTO dbo.TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone)
            VALUES (@AddressId, @CompanyId, @uspCompanyAddress, @uspCity, @uspCompanyPhone)
        END
    END

    IF ISNULL(@uspIsNewVisitor, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspVisitorId, ''), '0')) = 0
    BEGIN
        INSERT INTO dbo.TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, VisitorPhoto, VisitorCard, IsBlackListed)
        VALUES (@uspVisitorName, @uspVisitorPhone, @CompanyId, @uspVisitorPhoto, @uspVisitorCard, 0)
        SET @VisitorId = SCOPE_IDENTITY()
    END
    ELSE
    BEGIN
        SET @VisitorId = CONVERT(int, @uspVisitorId)
        UPDATE dbo.TBL_VisitorMaster SET VisitorPhone = @uspVisitorPhone, CompanyId = ISNULL(CompanyId, @CompanyId)
        WHERE VisitorId = @VisitorId
        IF @uspVisitorPhoto IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorPhoto = @uspVisitorPhoto WHERE VisitorId = @VisitorId
        IF @uspVisitorCard IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorCard = @uspVisitorCard WHERE VisitorId = @VisitorId
    END

    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Transaction SET
            VisitorId = @VisitorId,
            VisitorCompanyId = @CompanyId,
            MainEmpToMeetId = CONVERT(int, ISNULL(NULLIF(@uspMainEmpToMeetId, ''), '0')),
            VisitorStatusId = CASE WHEN @StatusId = 0 THEN VisitorStatusId ELSE @StatusId END,
            ExpectedDuration = @uspExpectedDuration,
            MeetingLocation = @MeetingLocation,
            VisitorTypeId = CONVERT(int, ISNULL(NULLIF(@uspVisitorTypeId, ''), '0')),
            VisitTypeId = CONVERT(int, ISNULL(NULLIF(@uspVisitTypeId, ''), '0')),
            Purpose = @uspPurpose,
            AuthoRequest = ISNULL(@uspHasAuthoRequest, AuthoRequest),
            Is2WaySMS = ISNULL(@uspis2WaySMS, Is2WaySMS),
            LastSendDT = ISNULL(@usplastSendDT, LastSendDT),
            IsTotalSendCnt = ISNULL(@usptotalSendCnt, IsTotalSendCnt)
        WHERE TranId = @TranId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId,
            ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, IssueGatePass, AuthoRequest, PersonsAccompanying,
            IsAppointment, IsExecuted, MeetingLocation, GatePassID, SiteID, FirstSendDT, Is2WaySMS, LastSendDT, IsTotalSendCnt)
        VALUES (@VisitorId, CONVERT(datetime, @uspVisitDate), NULLIF(@uspVisitTime, ''), @CompanyId,
            CONVERT(int, ISNULL(NULLIF(@uspMainEmpToMeetId, ''), '0')), CASE WHEN @StatusId = 0 THEN 32 ELSE @StatusId END,
            @uspExpectedDuration, CONVERT(int, ISNULL(NULLIF(@uspVisitTypeId, ''), '0')),
            CONVERT(int, ISNULL(NULLIF(@uspVisitorTypeId, ''), '0')), @uspPurpose, 0, ISNULL(@uspHasAuthoRequest, 1), 0,
            0, 0, @MeetingLocation, 0, @uspSiteID, @uspFirstSendDT, @uspis2WaySMS, @usplastSendDT, @usptotalSendCnt)
        SET @TranId = SCOPE_IDENTITY()
    END

    SET @RETURNID = CONVERT(varchar(9), @TranId)
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_NewAppointment') IS NOT NULL DROP PROCEDURE dbo.USP_NewAppointment
GO
CREATE PROCEDURE dbo.USP_NewAppointment
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID varchar(9) OUTPUT,
    @uspTranId varchar(9) = '0',
    @uspVisitDate varchar(12),
    @uspVisitTime varchar(12) = NULL,
    @uspIsNewCompany bit = 0,
    @uspVisitorCompanyId varchar(4) = '0',
    @uspVisitorCompanyName varchar(100) = '',
    @uspIsNewVisitor bit = 0,
    @uspVisitorId varchar(4) = '0',
    @uspVisitorName varchar(80) = '',
    @uspVisitorPhone varchar(50) = '',
    @uspVisitorPhoto image = NULL,
    @uspMainEmpToMeetId varchar(4) = '0',
    @uspVisitorStatusId varchar(4) = '73',
    @uspIsMainEmployee bit = 1,
    @uspExpectedDuration varchar(50) = '',
    @MeetingLocation smallint = 0,
    @uspVisitorTypeId varchar(4) = '0',
    @uspVisitTypeId varchar(4) = '0',
    @uspPurpose varchar(256) = '',
    @uspHasAuthoRequest bit = 1,
    @uspIsAppointment bit = 1,
    @uspIsExecuted bit = 0,
    @uspAppDate varchar(12) = NULL,
    @uspAppTime varchar(15) = NULL,
    @uspRemarks varchar(255) = '',
    @frmOperationMode varchar(4) = 'A',
    @uspSiteID int,
    @uspuserID int = NULL,
    @uspuserIPAddress varchar(50) = NULL
AS
BEGIN
    DECLARE @TranId numeric(18,0), @CompanyId int, @VisitorId int, @StatusId int
    SET @TranId = CONVERT(numeric(18,0), ISNULL(NULLIF(@uspTranId, ''), '0'))
    SET @StatusId = CONVERT(int, ISNULL(NULLIF(@uspVisitorStatusId, ''), '0'))
    SET @frmErrorMessage = ''
    IF LTRIM(RTRIM(ISNULL(@uspVisitorName, ''))) = ''
    BEGIN
        SET @frmErrorMessage = 'Visitor name is required.'
        SET @RETURNVALUE = -9
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M' AND NOT EXISTS (SELECT TranId FROM dbo.TBL_Transaction WHERE TranId = @TranId)
    BEGIN
        SET @frmErrorMessage = 'The appointment to modify was not found.'
        SET @RETURNVALUE = -9
        RETURN
    END

    IF ISNULL(@uspIsNewCompany, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspVisitorCompanyId, ''), '0')) = 0
    BEGIN
        SELECT @CompanyId = ExtCompanyId FROM dbo.TBL_ExternalCompany WHERE ExtCompanyName = @uspVisitorCompanyName
        IF @CompanyId IS NULL
        BEGIN
            SELECT @CompanyId = ISNULL(MAX(ExtCompanyId), 0) + 1 FROM dbo.TBL_ExternalCompany
            INSERT INTO dbo.TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) VALUES (@CompanyId, @uspVisitorCompanyName, 0)
        END
    END
    ELSE
        SET @CompanyId = CONVERT(int, @uspVisitorCompanyId)

    IF ISNULL(@uspIsNewVisitor, 0) = 1 OR CONVERT(int, ISNULL(NULLIF(@uspVisitorId, ''), '0')) = 0
    BEGIN
        INSERT INTO dbo.TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, VisitorPhoto, IsBlackListed)
        VALUES (@uspVisitorName, @uspVisitorPhone, @CompanyId, @uspVisitorPhoto, 0)
        SET @VisitorId = SCOPE_IDENTITY()
    END
    ELSE
    BEGIN
        SET @VisitorId = CONVERT(int, @uspVisitorId)
        UPDATE dbo.TBL_VisitorMaster SET VisitorPhone = @uspVisitorPhone, CompanyId = ISNULL(CompanyId, @CompanyId)
        WHERE VisitorId = @VisitorId
        IF @uspVisitorPhoto IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorPhoto = @uspVisitorPhoto WHERE VisitorId = @VisitorId
    END

    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Transaction SET
            VisitorId = @VisitorId,
            VisitDate = CONVERT(datetime, @uspVisitDate),
            VisitTime = NULLIF(@uspVisitTime, ''),
            VisitorCompanyId = @CompanyId,
            MainEmpToMeetId = CONVERT(int, ISNULL(NULLIF(@uspMainEmpToMeetId, ''), '0')),
            VisitorStatusId = CASE WHEN @StatusId = 0 THEN VisitorStatusId ELSE @StatusId END,
            ExpectedDuration = @uspExpectedDuration,
            MeetingLocation = @MeetingLocation,
            VisitorTypeId = CONVERT(int, ISNULL(NULLIF(@uspVisitorTypeId, ''), '0')),
            VisitTypeId = CONVERT(int, ISNULL(NULLIF(@uspVisitTypeId, ''), '0')),
            Purpose = @uspPurpose,
            AppTime = @uspAppTime
        WHERE TranId = @TranId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId,
            ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, IssueGatePass, AuthoRequest, PersonsAccompanying,
            IsAppointment, IsExecuted, AppDate, AppTime, MeetingLocation, GatePassID, SiteID)
        VALUES (@VisitorId, CONVERT(datetime, @uspVisitDate), NULLIF(@uspVisitTime, ''), @CompanyId,
            CONVERT(int, ISNULL(NULLIF(@uspMainEmpToMeetId, ''), '0')), CASE WHEN @StatusId = 0 THEN 73 ELSE @StatusId END,
            @uspExpectedDuration, CONVERT(int, ISNULL(NULLIF(@uspVisitTypeId, ''), '0')),
            CONVERT(int, ISNULL(NULLIF(@uspVisitorTypeId, ''), '0')), @uspPurpose, 0, ISNULL(@uspHasAuthoRequest, 1), 0,
            ISNULL(@uspIsAppointment, 1), ISNULL(@uspIsExecuted, 0), CONVERT(datetime, NULLIF(@uspAppDate, '')), @uspAppTime,
            @MeetingLocation, 0, @uspSiteID)
        SET @TranId = SCOPE_IDENTITY()
    END

    IF EXISTS (SELECT TranId FROM dbo.TBL_TransactionSub WHERE TranId = @TranId)
        UPDATE dbo.TBL_TransactionSub SET Remarks = @uspRemarks WHERE TranId = @TranId
    ELSE
        INSERT INTO dbo.TBL_TransactionSub (TranId, Remarks) VALUES (@TranId, @uspRemarks)

    SET @RETURNID = CONVERT(varchar(9), @TranId)
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.Pr_Response') IS NOT NULL DROP PROCEDURE dbo.Pr_Response
GO
CREATE PROCEDURE dbo.Pr_Response
    @ResId int = 0,
    @TranId int,
    @ResDate varchar(15) = NULL,
    @ResTime varchar(15) = NULL,
    @ResponseUser varchar(30) = NULL,
    @ResDescp varchar(100) = NULL,
    @ResAction varchar(100) = NULL
AS
BEGIN
    INSERT INTO dbo.TBL_Response (ResId, TranId, ResDate, ResTime, ResponseUser, ResDescp, ResAction)
    VALUES (@ResId, @TranId, @ResDate, @ResTime, @ResponseUser, @ResDescp, @ResAction)
END
GO

IF OBJECT_ID('dbo.usp_InsertCategories') IS NOT NULL DROP PROCEDURE dbo.usp_InsertCategories
GO
CREATE PROCEDURE dbo.usp_InsertCategories
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspCategoryId varchar(4) = '0',
    @uspCategoryType varchar(50),
    @uspCategoryName varchar(100),
    @uspMeetingLocationID int = -1,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @CategoryId int, @ExistingId int
    SET @CategoryId = CONVERT(int, ISNULL(NULLIF(@uspCategoryId, ''), '0'))
    SET @frmErrorMessage = ''
    SELECT @ExistingId = CategoryId FROM dbo.TBL_Categories
    WHERE CategoryType = @uspCategoryType AND CategoryName = @uspCategoryName AND CategoryId <> @CategoryId
    IF @ExistingId IS NOT NULL
    BEGIN
        SET @frmErrorMessage = @uspCategoryType + ' ' + @uspCategoryName + ' already exists.'
        SET @RETURNVALUE = -9
        SET @RETURNID = @ExistingId
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Categories SET CategoryType = @uspCategoryType, CategoryName = @uspCategoryName,
            MeetingLocationID = ISNULL(@uspMeetingLocationID, -1)
        WHERE CategoryId = @CategoryId
        SET @RETURNID = @CategoryId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Categories (CategoryType, CategoryName, MeetingLocationID)
        VALUES (@uspCategoryType, @uspCategoryName, ISNULL(@uspMeetingLocationID, -1))
        SET @RETURNID = SCOPE_IDENTITY()
    END
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_InsertGates') IS NOT NULL DROP PROCEDURE dbo.usp_InsertGates
GO
CREATE PROCEDURE dbo.usp_InsertGates
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspGateId varchar(4) = '0',
    @uspGateName varchar(20),
    @uspGateTransaction varchar(50) = NULL,
    @uspGateSeq int = 0,
    @uspGateType varchar(5) = NULL,
    @uspInstalled bit = 0,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @GateId int
    SET @GateId = CONVERT(int, ISNULL(NULLIF(@uspGateId, ''), '0'))
    SET @frmErrorMessage = ''
    IF EXISTS (SELECT GateID FROM dbo.TBL_Gates WHERE GateName = @uspGateName AND GateID <> @GateId)
    BEGIN
        SET @frmErrorMessage = 'Gate ' + @uspGateName + ' already exists.'
        SET @RETURNVALUE = -9
        SET @RETURNID = NULL
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Gates SET GateName = @uspGateName, GateTransaction = @uspGateTransaction, GateSeq = @uspGateSeq,
            GateType = @uspGateType, InstalledCardScan = @uspInstalled
        WHERE GateID = @GateId
        SET @RETURNID = @GateId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Gates (GateName, GateTransaction, GateSeq, GateType, InstalledCardScan)
        VALUES (@uspGateName, @uspGateTransaction, @uspGateSeq, @uspGateType, @uspInstalled)
        SET @RETURNID = SCOPE_IDENTITY()
    END
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_InsertGroups') IS NOT NULL DROP PROCEDURE dbo.usp_InsertGroups
GO
CREATE PROCEDURE dbo.usp_InsertGroups
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspGroupId varchar(4) = '0',
    @uspGroupName varchar(50),
    @uspAdministrator varchar(4) = 'No',
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @GroupId int
    SET @GroupId = CONVERT(int, ISNULL(NULLIF(@uspGroupId, ''), '0'))
    SET @frmErrorMessage = ''
    IF EXISTS (SELECT GroupId FROM dbo.TBL_Groups WHERE GroupName = @uspGroupName AND GroupId <> @GroupId)
    BEGIN
        SET @frmErrorMessage = 'Group ' + @uspGroupName + ' already exists.'
        SET @RETURNVALUE = -9
        SET @RETURNID = NULL
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Groups SET GroupName = @uspGroupName, Administrator = @uspAdministrator WHERE GroupId = @GroupId
        SET @RETURNID = @GroupId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Groups (GroupName, Administrator) VALUES (@uspGroupName, @uspAdministrator)
        SET @RETURNID = SCOPE_IDENTITY()
    END
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_InsertErrorMsges') IS NOT NULL DROP PROCEDURE dbo.usp_InsertErrorMsges
GO
CREATE PROCEDURE dbo.usp_InsertErrorMsges
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspErrorId varchar(11) = '0',
    @uspErrorCode varchar(20),
    @uspErrorMsges varchar(500) = NULL,
    @uspDefaultMsges varchar(500) = NULL,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @ErrorId int
    SET @ErrorId = CONVERT(int, ISNULL(NULLIF(@uspErrorId, ''), '0'))
    SET @frmErrorMessage = ''
    IF EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = @uspErrorCode AND ErrorId <> @ErrorId)
    BEGIN
        SET @frmErrorMessage = 'Message code ' + @uspErrorCode + ' already exists.'
        SET @RETURNVALUE = -9
        SET @RETURNID = NULL
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_ErrorMsges SET ErrorCode = @uspErrorCode, ErrorMessage = @uspErrorMsges, DefaultMessage = @uspDefaultMsges
        WHERE ErrorId = @ErrorId
        SET @RETURNID = @ErrorId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES (@uspErrorCode, @uspErrorMsges, @uspDefaultMsges)
        SET @RETURNID = SCOPE_IDENTITY()
    END
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_InsertVehicleTransaction') IS NOT NULL DROP PROCEDURE dbo.usp_InsertVehicleTransaction
GO
CREATE PROCEDURE dbo.usp_InsertVehicleTransaction
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspTranId varchar(4) = '0',
    @uspTranName varchar(30),
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @TranId int
    SET @TranId = CONVERT(int, ISNULL(NULLIF(@uspTranId, ''), '0'))
    SET @frmErrorMessage = ''
    IF EXISTS (SELECT TranID FROM dbo.TBL_VehicleTransaction WHERE TranName = @uspTranName AND TranID <> @TranId)
    BEGIN
        SET @frmErrorMessage = 'Vehicle transaction ' + @uspTranName + ' already exists.'
        SET @RETURNVALUE = -9
        SET @RETURNID = @TranId
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_VehicleTransaction SET TranName = @uspTranName WHERE TranID = @TranId
        SET @RETURNID = @TranId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_VehicleTransaction (TranName) VALUES (@uspTranName)
        SET @RETURNID = SCOPE_IDENTITY()
    END
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_InsertVehicleTransactionValue') IS NOT NULL DROP PROCEDURE dbo.usp_InsertVehicleTransactionValue
GO
CREATE PROCEDURE dbo.usp_InsertVehicleTransactionValue
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID int OUTPUT,
    @uspDriverName varchar(20) = NULL,
    @uspCleanerName varchar(20) = NULL,
    @uspPartyName varchar(20) = NULL,
    @uspMaterialDescription varchar(20) = NULL,
    @uspEntryTime varchar(20) = NULL,
    @uspDCNo varchar(20) = NULL,
    @uspWeighBridgeNo varchar(20) = NULL,
    @uspVehicleRegNo varchar(20) = NULL,
    @uspOffLoadingPointNo varchar(20) = NULL,
    @uspEntryDate varchar(20) = NULL,
    @uspDCDate varchar(20) = NULL,
    @uspTranID varchar(20) = '0',
    @uspGateID varchar(20) = '0',
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @TranId int
    SET @TranId = CONVERT(int, ISNULL(NULLIF(@uspTranID, ''), '0'))
    SET @frmErrorMessage = ''
    IF UPPER(@frmOperationMode) = 'M'
    BEGIN
        IF NOT EXISTS (SELECT TranID FROM dbo.TBL_VehicleTransactionValue WHERE TranID = @TranId)
        BEGIN
            SET @frmErrorMessage = 'Vehicle entry ' + @uspTranID + ' was not found.'
            SET @RETURNVALUE = -9
            SET @RETURNID = NULL
            RETURN
        END
        -- Only the fields shown at this gate are sent; the others keep their values.
        UPDATE dbo.TBL_VehicleTransactionValue SET
            DriverName = ISNULL(@uspDriverName, DriverName),
            CleanerName = ISNULL(@uspCleanerName, CleanerName),
            PartyName = ISNULL(@uspPartyName, PartyName),
            MaterialDescription = ISNULL(@uspMaterialDescription, MaterialDescription),
            EntryTime = ISNULL(@uspEntryTime, EntryTime),
            DCNo = ISNULL(@uspDCNo, DCNo),
            WeighBridgeNo = ISNULL(@uspWeighBridgeNo, WeighBridgeNo),
            VehicleRegNo = ISNULL(@uspVehicleRegNo, VehicleRegNo),
            OffLoadingPointNo = ISNULL(@uspOffLoadingPointNo, OffLoadingPointNo),
            EntryDate = ISNULL(CONVERT(datetime, NULLIF(@uspEntryDate, '')), EntryDate),
            DCDate = ISNULL(CONVERT(datetime, NULLIF(@uspDCDate, '')), DCDate)
        WHERE TranID = @TranId
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_VehicleTransactionValue (DriverName, CleanerName, PartyName, MaterialDescription, EntryDate, EntryTime,
            DCNo, DCDate, WeighBridgeNo, VehicleRegNo, OffLoadingPointNo, Status, GateID)
        VALUES (@uspDriverName, @uspCleanerName, @uspPartyName, @uspMaterialDescription,
            ISNULL(CONVERT(datetime, NULLIF(@uspEntryDate, '')), GETDATE()), @uspEntryTime, @uspDCNo,
            CONVERT(datetime, NULLIF(@uspDCDate, '')), @uspWeighBridgeNo, @uspVehicleRegNo, @uspOffLoadingPointNo, 1,
            CONVERT(int, ISNULL(NULLIF(@uspGateID, ''), '0')))
        SET @TranId = SCOPE_IDENTITY()
    END
    SET @RETURNID = @TranId
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_UpdateGatePassField') IS NOT NULL DROP PROCEDURE dbo.usp_UpdateGatePassField
GO
CREATE PROCEDURE dbo.usp_UpdateGatePassField
    @fieldid int,
    @Gateid int,
    @print bit = 0,
    @printLabel bit = 0,
    @mLabel varchar(50) = NULL,
    @mContent varchar(1000) = NULL
AS
BEGIN
    -- @Gateid carries the print format (TBL_GatePass.GatePassID).
    IF EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFields WHERE GatePassID = @Gateid AND FieldID = @fieldid)
        UPDATE dbo.TBL_GatePassFields SET PrintField = @print, PrintLabel = @printLabel, ModifiedLabel = @mLabel,
            ModifiedContent = @mContent
        WHERE GatePassID = @Gateid AND FieldID = @fieldid
    ELSE
        INSERT INTO dbo.TBL_GatePassFields (GatePassID, FieldID, PrintField, PrintLabel, ModifiedLabel, ModifiedContent, IsCustom)
        VALUES (@Gateid, @fieldid, @print, @printLabel, @mLabel, @mContent, 0)
END
GO

IF OBJECT_ID('dbo.USP_SaveVisitorPhotos') IS NOT NULL DROP PROCEDURE dbo.USP_SaveVisitorPhotos
GO
CREATE PROCEDURE dbo.USP_SaveVisitorPhotos
    @ImgID int = 0,
    @TransID int = 0,
    @TrDate nvarchar(30) = NULL,
    @ImgTitle nvarchar(100) = NULL,
    @ImgDesc nvarchar(255) = NULL,
    @Image image = NULL,
    @ReturnID int OUTPUT
AS
BEGIN
    IF ISNULL(@ImgID, 0) > 0 AND EXISTS (SELECT ImgID FROM dbo.TBL_VisitorPhotos WHERE ImgID = @ImgID)
    BEGIN
        UPDATE dbo.TBL_VisitorPhotos SET TransID = @TransID, TrDate = CONVERT(datetime, NULLIF(@TrDate, '')), ImgTitle = @ImgTitle,
            ImgDesc = @ImgDesc
        WHERE ImgID = @ImgID
        IF @Image IS NOT NULL
            UPDATE dbo.TBL_VisitorPhotos SET Image = @Image WHERE ImgID = @ImgID
        SET @ReturnID = @ImgID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_VisitorPhotos (TransID, TrDate, ImgTitle, ImgDesc, Image)
        VALUES (@TransID, CONVERT(datetime, NULLIF(@TrDate, '')), @ImgTitle, @ImgDesc, @Image)
        SET @ReturnID = SCOPE_IDENTITY()
    END
END
GO

IF OBJECT_ID('dbo.USP_SaveGatepass') IS NOT NULL DROP PROCEDURE dbo.USP_SaveGatepass
GO
CREATE PROCEDURE dbo.USP_SaveGatepass
    @ReturnVal int OUTPUT,
    @GatePassID int = 0,
    @VisitorID int = 0,
    @VisitorName nvarchar(80) = '',
    @PhoneNo nvarchar(50) = '',
    @CompanyID int = 0,
    @CompanyName nvarchar(100) = '',
    @CompanyAddID int = 0,
    @CompanyAddress nvarchar(100) = '',
    @CompanyCity nvarchar(100) = '',
    @CompanyPhone nvarchar(100) = '',
    @Photo image = NULL,
    @uspVisitorCard image = NULL,
    @MainEmpToMeet int = 0,
    @VisitType smallint = 0,
    @VisitorType int = 0,
    @Purpose nvarchar(256) = '',
    @IssDate nvarchar(30) = NULL,
    @ValidFrom nvarchar(30) = NULL,
    @ValidUpto nvarchar(30) = NULL,
    @IssUserID int = 0,
    @Remarks nvarchar(255) = '',
    @FromPrint int = 0,
    @IssuedPassNo int = 0,
    @OperationMode varchar(1) = 'A',
    @SiteID int = 0,
    @UspUserID int = NULL,
    @UspUserIPAddress nvarchar(50) = NULL,
    @DrivingLicense nvarchar(50) = NULL,
    @DateOfBirth nvarchar(30) = NULL
AS
BEGIN
    DECLARE @CompanyId2 int, @AddressId int, @VisitorId2 int, @PassId int
    SET @PassId = ISNULL(@GatePassID, 0)
    IF UPPER(@OperationMode) = 'M' AND NOT EXISTS (SELECT GatepassID FROM dbo.TBL_GatePassIssue WHERE GatepassID = @PassId)
    BEGIN
        SET @ReturnVal = -2
        RETURN
    END

    SET @CompanyId2 = ISNULL(@CompanyID, 0)
    IF @CompanyId2 = 0
    BEGIN
        SET @CompanyId2 = NULL
        SELECT @CompanyId2 = ExtCompanyId FROM dbo.TBL_ExternalCompany WHERE ExtCompanyName = @CompanyName
        IF @CompanyId2 IS NULL
        BEGIN
            SELECT @CompanyId2 = ISNULL(MAX(ExtCompanyId), 0) + 1 FROM dbo.TBL_ExternalCompany
            INSERT INTO dbo.TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) VALUES (@CompanyId2, @CompanyName, 0)
        END
    END

    SET @AddressId = ISNULL(@CompanyAddID, 0)
    IF @AddressId = 0
    BEGIN
        SET @AddressId = NULL
        SELECT @AddressId = AddressId FROM dbo.TBL_CompanyAddresses
        WHERE ExtCompanyId = @CompanyId2 AND ExtCompanyAddress = @CompanyAddress
        IF @AddressId IS NULL
        BEGIN
            SELECT @AddressId = ISNULL(MAX(AddressId), 0) + 1 FROM dbo.TBL_CompanyAddresses
            INSERT INTO dbo.TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone)
            VALUES (@AddressId, @CompanyId2, @CompanyAddress, @CompanyCity, @CompanyPhone)
        END
    END
    ELSE
        UPDATE dbo.TBL_CompanyAddresses SET ExtCompanyCity = @CompanyCity, ExtCompanyPhone = @CompanyPhone WHERE AddressId = @AddressId

    SET @VisitorId2 = ISNULL(@VisitorID, 0)
    IF @VisitorId2 = 0
    BEGIN
        INSERT INTO dbo.TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, VisitorPhoto, VisitorCard, IsBlackListed, DrivingLicense, DateOfBirth)
        VALUES (@VisitorName, @PhoneNo, @CompanyId2, @Photo, @uspVisitorCard, 0, @DrivingLicense, CONVERT(datetime, NULLIF(@DateOfBirth, '')))
        SET @VisitorId2 = SCOPE_IDENTITY()
    END
    ELSE
    BEGIN
        UPDATE dbo.TBL_VisitorMaster SET CompanyId = ISNULL(CompanyId, @CompanyId2), DrivingLicense = @DrivingLicense,
            DateOfBirth = CONVERT(datetime, NULLIF(@DateOfBirth, ''))
        WHERE VisitorId = @VisitorId2
        IF @Photo IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorPhoto = @Photo WHERE VisitorId = @VisitorId2
        IF @uspVisitorCard IS NOT NULL
            UPDATE dbo.TBL_VisitorMaster SET VisitorCard = @uspVisitorCard WHERE VisitorId = @VisitorId2
    END

    IF UPPER(@OperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_GatePassIssue SET
            VisitorID = @VisitorId2,
            CompanyID = @CompanyId2,
            CompanyAddID = @AddressId,
            MainEmpToMeet = ISNULL(@MainEmpToMeet, 0),
            VisitType = ISNULL(@VisitType, 0),
            VisitorType = ISNULL(@VisitorType, 0),
            Purpose = ISNULL(@Purpose, ''),
            IssDate = CONVERT(datetime, @IssDate),
            ValidFrom = CONVERT(datetime, @ValidFrom),
            ValidUpto = CONVERT(datetime, @ValidUpto),
            Remarks = ISNULL(@Remarks, ''),
            IssuedPassNo = CASE WHEN @FromPrint = 1 THEN IssuedPassNo + 1 ELSE IssuedPassNo END
        WHERE GatepassID = @PassId
    END
    ELSE
    BEGIN
        -- A pass is counted as issued once it is printed.
        INSERT INTO dbo.TBL_GatePassIssue (VisitorID, CompanyID, CompanyAddID, MainEmpToMeet, VisitType, VisitorType, Purpose,
            IssDate, ValidFrom, ValidUpto, IsValid, IssUserID, Remarks, SiteID, IssuedPassNo)
        VALUES (@VisitorId2, @CompanyId2, @AddressId, ISNULL(@MainEmpToMeet, 0), ISNULL(@VisitType, 0), ISNULL(@VisitorType, 0),
            ISNULL(@Purpose, ''), CONVERT(datetime, @IssDate), CONVERT(datetime, @ValidFrom), CONVERT(datetime, @ValidUpto), 1,
            ISNULL(@IssUserID, 0), ISNULL(@Remarks, ''), ISNULL(@SiteID, 0),
            ISNULL(@IssuedPassNo, 0) + CASE WHEN @FromPrint = 1 THEN 1 ELSE 0 END)
        SET @PassId = SCOPE_IDENTITY()
    END
    SET @ReturnVal = @PassId
END
GO

IF OBJECT_ID('dbo.USP_SaveTransaction') IS NOT NULL DROP PROCEDURE dbo.USP_SaveTransaction
GO
CREATE PROCEDURE dbo.USP_SaveTransaction
    @ReturnVal int OUTPUT,
    @OperationMode varchar(1) = 'A',
    @TranID bigint = 0,
    @VisitorID int,
    @TokenNo nvarchar(20) = NULL,
    @VisitDate nvarchar(30),
    @VisitorCompanyId int = NULL,
    @VisitorCompanyAddressId int = NULL,
    @MainEmpToMeetId int = NULL,
    @VisitTime nvarchar(30) = NULL,
    @EntryGate int = NULL,
    @InTime nvarchar(12) = NULL,
    @VisitorStatusId int = 28,
    @ExpectedDuration nvarchar(50) = NULL,
    @VisitTypeId int = NULL,
    @VisitorTypeId int = NULL,
    @Purpose nvarchar(256) = NULL,
    @IssueGatePass bit = 0,
    @AuthoRequest bit = 0,
    @PersonsAccompanying int = 0,
    @IsAppointment bit = 0,
    @AppDate datetime = NULL,
    @AppTime nvarchar(15) = NULL,
    @MeetingLocation smallint = NULL,
    @GatePassID int = 0,
    @SiteID int
AS
BEGIN
    DECLARE @NewId numeric(18,0)
    IF UPPER(@OperationMode) = 'M'
    BEGIN
        IF NOT EXISTS (SELECT TranId FROM dbo.TBL_Transaction WHERE TranId = @TranID)
        BEGIN
            SET @ReturnVal = -2
            RETURN
        END
        UPDATE dbo.TBL_Transaction SET
            TokenNo = @TokenNo, VisitorId = @VisitorID, VisitDate = CONVERT(datetime, @VisitDate),
            VisitorCompanyId = @VisitorCompanyId, VisitorCompanyAddressId = @VisitorCompanyAddressId,
            MainEmpToMeetId = @MainEmpToMeetId, VisitTime = NULLIF(@VisitTime, ''), EntryGate = @EntryGate,
            InTime = @InTime, VisitorStatusId = @VisitorStatusId, ExpectedDuration = @ExpectedDuration, VisitTypeId = @VisitTypeId,
            VisitorTypeId = @VisitorTypeId, Purpose = @Purpose, IssueGatePass = @IssueGatePass, AuthoRequest = @AuthoRequest,
            PersonsAccompanying = @PersonsAccompanying, IsAppointment = @IsAppointment, AppDate = @AppDate, AppTime = @AppTime,
            MeetingLocation = @MeetingLocation, GatePassID = ISNULL(@GatePassID, 0), SiteID = @SiteID
        WHERE TranId = @TranID
        SET @ReturnVal = @TranID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Transaction (TokenNo, VisitorId, VisitDate, VisitTime, VisitorCompanyId, VisitorCompanyAddressId,
            MainEmpToMeetId, EntryGate, InTime, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose,
            IssueGatePass, AuthoRequest, PersonsAccompanying, IsAppointment, IsExecuted, AppDate, AppTime, MeetingLocation,
            GatePassID, SiteID, VisitorInTime)
        VALUES (@TokenNo, @VisitorID, CONVERT(datetime, @VisitDate), NULLIF(@VisitTime, ''), @VisitorCompanyId,
            @VisitorCompanyAddressId, @MainEmpToMeetId, @EntryGate, @InTime, @VisitorStatusId, @ExpectedDuration, @VisitTypeId,
            @VisitorTypeId, @Purpose, ISNULL(@IssueGatePass, 0), ISNULL(@AuthoRequest, 0), ISNULL(@PersonsAccompanying, 0),
            @IsAppointment, 0, @AppDate, @AppTime, @MeetingLocation, ISNULL(@GatePassID, 0), @SiteID, GETDATE())
        SET @NewId = SCOPE_IDENTITY()
        SET @ReturnVal = @NewId
    END
END
GO

IF OBJECT_ID('dbo.USP_MaterialOutWardEntry') IS NOT NULL DROP PROCEDURE dbo.USP_MaterialOutWardEntry
GO
CREATE PROCEDURE dbo.USP_MaterialOutWardEntry
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID numeric(18,0) OUTPUT,
    @TranID int = 0,
    @DeptID int = NULL,
    @VendorID int = NULL,
    @RespID int = NULL,
    @EntryByID int = NULL,
    @SiteID int = NULL,
    @Remarks varchar(255) = NULL,
    @PrintByID int = NULL,
    @PrintDateTime datetime = NULL,
    @IsPrinted bit = NULL,
    @frmOperationMode varchar(4) = NULL
AS
BEGIN
    DECLARE @Id numeric(18,0), @Mode varchar(4)
    SET @frmErrorMessage = ''
    SET @Mode = UPPER(ISNULL(@frmOperationMode, CASE WHEN ISNULL(@TranID, 0) > 0 THEN 'M' ELSE 'A' END))
    IF @Mode = 'M'
    BEGIN
        SET @Id = @TranID
        IF NOT EXISTS (SELECT TranID FROM dbo.TBL_OutWardMainTran WHERE TranID = @Id)
        BEGIN
            SET @frmErrorMessage = 'The outward entry was not found.'
            SET @RETURNVALUE = -9
            RETURN
        END
        UPDATE dbo.TBL_OutWardMainTran SET
            DeptID = @DeptID,
            VendorID = @VendorID,
            RespID = @RespID,
            EntryByID = ISNULL(@EntryByID, EntryByID),
            SiteID = ISNULL(@SiteID, SiteID),
            Remarks = ISNULL(@Remarks, Remarks)
        WHERE TranID = @Id
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_OutWardMainTran (DeptID, VendorID, RespID, EntryByID, EntryDateTime, IsPrinted, IsAuthorized, SiteID, Remarks)
        VALUES (@DeptID, @VendorID, @RespID, @EntryByID, GETDATE(), 0, 0, @SiteID, @Remarks)
        SET @Id = SCOPE_IDENTITY()
        -- The document number is the entry's number.
        UPDATE dbo.TBL_OutWardMainTran SET DocNo = CONVERT(varchar(50), @Id) WHERE TranID = @Id
    END
    IF @IsPrinted IS NOT NULL
        UPDATE dbo.TBL_OutWardMainTran SET IsPrinted = @IsPrinted, PrintByID = @PrintByID,
            PrintDateTime = ISNULL(@PrintDateTime, GETDATE())
        WHERE TranID = @Id
    SET @RETURNID = @Id
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_MaterialOutWardSUBEntry') IS NOT NULL DROP PROCEDURE dbo.USP_MaterialOutWardSUBEntry
GO
CREATE PROCEDURE dbo.USP_MaterialOutWardSUBEntry
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID numeric(18,0) OUTPUT,
    @TranID numeric(18,0),
    @OutwardType varchar(20) = NULL,
    @ItemID int = NULL,
    @Quantity varchar(25) = NULL,
    @SrNo varchar(50) = NULL,
    @EDR datetime = NULL,
    @Description varchar(255) = NULL,
    @SubTranID numeric(18,0) = -1,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @Id numeric(18,0)
    SET @frmErrorMessage = ''
    IF UPPER(@frmOperationMode) = 'M' AND EXISTS (SELECT SubTranID FROM dbo.TBL_OutwardSubTran WHERE SubTranID = @SubTranID)
    BEGIN
        UPDATE dbo.TBL_OutwardSubTran SET OutwardType = @OutwardType, ItemID = @ItemID, Quantity = @Quantity, SrNo = @SrNo,
            EDR = @EDR, Description = @Description
        WHERE SubTranID = @SubTranID
        SET @Id = @SubTranID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_OutwardSubTran (TranID, OutwardType, ItemID, Quantity, SrNo, EDR, Description, Status)
        VALUES (@TranID, @OutwardType, @ItemID, @Quantity, @SrNo, @EDR, @Description, 'OUT')
        SET @Id = SCOPE_IDENTITY()
    END
    SET @RETURNID = @Id
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_MaterialOutWardAuthorization') IS NOT NULL DROP PROCEDURE dbo.USP_MaterialOutWardAuthorization
GO
CREATE PROCEDURE dbo.USP_MaterialOutWardAuthorization
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID numeric(18,0) OUTPUT,
    @AuthorizationID int = -1,
    @TranID int,
    @AuthorizationByID int,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @Id int, @Required int, @Done int
    SET @frmErrorMessage = ''
    IF EXISTS (SELECT AuthorizationID FROM dbo.TBL_OutWardAuthorization WHERE TranID = @TranID AND AuthorizationByID = @AuthorizationByID)
    BEGIN
        SET @frmErrorMessage = 'You have already authorized this outward entry.'
        SET @RETURNVALUE = -9
        RETURN
    END
    INSERT INTO dbo.TBL_OutWardAuthorization (TranID, AuthorizationByID, AuthorizationDateTime)
    VALUES (@TranID, @AuthorizationByID, GETDATE())
    SET @Id = SCOPE_IDENTITY()
    -- The entry counts as authorized once the number of authorizations the parameters ask for is reached.
    SELECT @Required = ISNULL(ReqAuth, 1) FROM dbo.TBL_Parameters
    SELECT @Done = COUNT(*) FROM dbo.TBL_OutWardAuthorization WHERE TranID = @TranID
    IF @Done >= ISNULL(@Required, 1)
        UPDATE dbo.TBL_OutWardMainTran SET IsAuthorized = 1 WHERE TranID = @TranID
    SET @RETURNID = @Id
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_MaterialInWardEntry') IS NOT NULL DROP PROCEDURE dbo.USP_MaterialInWardEntry
GO
CREATE PROCEDURE dbo.USP_MaterialInWardEntry
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID numeric(18,0) OUTPUT,
    @TranID int = 0,
    @OutWardDocno int,
    @DeptID int = NULL,
    @VendorID int = NULL,
    @RespID int = NULL,
    @EntryByID int = NULL,
    @SiteID int = NULL,
    @Remarks varchar(255) = NULL,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @Id numeric(18,0), @DocNo varchar(50)
    SET @frmErrorMessage = ''
    -- @OutWardDocno carries the outward entry's TranID; its document number is stored.
    SELECT @DocNo = DocNo FROM dbo.TBL_OutWardMainTran WHERE TranID = @OutWardDocno
    IF @DocNo IS NULL
    BEGIN
        SET @frmErrorMessage = 'The outward document was not found.'
        SET @RETURNVALUE = -9
        RETURN
    END
    IF UPPER(@frmOperationMode) = 'M' AND EXISTS (SELECT TranID FROM dbo.TBL_InwardMainTran WHERE TranID = @TranID)
    BEGIN
        UPDATE dbo.TBL_InwardMainTran SET OutwardDocNo = @DocNo, DeptID = @DeptID, VendorID = @VendorID, RespID = @RespID,
            SiteID = @SiteID, Remarks = @Remarks
        WHERE TranID = @TranID
        SET @Id = @TranID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_InwardMainTran (OutwardDocNo, DeptID, VendorID, RespID, EntryBy, EntryDateTime, SiteID, Remarks)
        VALUES (@DocNo, @DeptID, @VendorID, @RespID, @EntryByID, GETDATE(), @SiteID, @Remarks)
        SET @Id = SCOPE_IDENTITY()
        UPDATE dbo.TBL_InwardMainTran SET InwardDocNo = CONVERT(varchar(50), @Id) WHERE TranID = @Id
    END
    SET @RETURNID = @Id
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.USP_MaterialInWardSUBEntry') IS NOT NULL DROP PROCEDURE dbo.USP_MaterialInWardSUBEntry
GO
CREATE PROCEDURE dbo.USP_MaterialInWardSUBEntry
    @frmErrorMessage varchar(256) OUTPUT,
    @RETURNVALUE int OUTPUT,
    @RETURNID numeric(18,0) OUTPUT,
    @TranID numeric(18,0),
    @OutWardSubTranID numeric(18,0),
    @ItemID int = NULL,
    @Quantity varchar(25) = NULL,
    @SrNo varchar(50) = NULL,
    @Description varchar(255) = NULL,
    @Status varchar(5) = 'IN',
    @SubTranID numeric(18,0) = -1,
    @frmOperationMode varchar(4) = 'A'
AS
BEGIN
    DECLARE @Id numeric(18,0)
    SET @frmErrorMessage = ''
    IF UPPER(@frmOperationMode) = 'M' AND EXISTS (SELECT SubTranID FROM dbo.TBL_InwardSubTran WHERE SubTranID = @SubTranID)
    BEGIN
        UPDATE dbo.TBL_InwardSubTran SET ItemID = @ItemID, Quantity = @Quantity, SrNo = @SrNo, Description = @Description
        WHERE SubTranID = @SubTranID
        SET @Id = @SubTranID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_InwardSubTran (TranID, OutWardSubTranID, ItemID, Quantity, SrNo, RetDate, Description)
        VALUES (@TranID, @OutWardSubTranID, @ItemID, @Quantity, @SrNo, GETDATE(), @Description)
        SET @Id = SCOPE_IDENTITY()
    END
    -- The outward line records whether it is back in.
    UPDATE dbo.TBL_OutwardSubTran SET Status = ISNULL(@Status, 'IN') WHERE SubTranID = @OutWardSubTranID
    SET @RETURNID = @Id
    SET @RETURNVALUE = 0
END
GO

IF OBJECT_ID('dbo.usp_SaveSMSSetting') IS NOT NULL DROP PROCEDURE dbo.usp_SaveSMSSetting
GO
CREATE PROCEDURE dbo.usp_SaveSMSSetting
    @AuthSetting int = NULL,
    @LeftVisitor_Ann bit = 0,
    @DeleteReadSMS bit = 0,
    @PreAppVisitorArr_Ann bit = 0,
    @ID int = 1,
    @PortName nvarchar(10) = NULL,
    @BaudRate nvarchar(10) = NULL,
    @Parity nvarchar(10) = NULL,
    @DataBits nvarchar(10) = NULL,
    @StopBits nvarchar(5) = NULL,
    @FlowControl nvarchar(20) = NULL
AS
BEGIN
    DECLARE @ParityValue int, @StopBitsValue int
    -- The names shown on the form are stored with the numbers of System.IO.Ports.Parity and StopBits.
    SET @ParityValue = CASE UPPER(ISNULL(@Parity, 'None')) WHEN 'ODD' THEN 1 WHEN 'EVEN' THEN 2 WHEN 'MARK' THEN 3 WHEN 'SPACE' THEN 4 ELSE 0 END
    SET @StopBitsValue = CASE ISNULL(@StopBits, '1') WHEN '2' THEN 2 WHEN '1.5' THEN 3 ELSE 1 END
    UPDATE dbo.TBL_Parameters SET
        AuthSetting = ISNULL(@AuthSetting, AuthSetting),
        LeftVisitor_Ann = ISNULL(@LeftVisitor_Ann, 0),
        DeleteReadSMS = ISNULL(@DeleteReadSMS, 0),
        PreAPPVisitorArr_Ann = ISNULL(@PreAppVisitorArr_Ann, 0)
    IF EXISTS (SELECT ID FROM dbo.TBL_SMSSetting WHERE ID = @ID)
        UPDATE dbo.TBL_SMSSetting SET PortName = @PortName, BaudRate = CONVERT(int, @BaudRate), Parity = @ParityValue,
            ParityName = @Parity, DataBits = CONVERT(int, @DataBits), StopBits = @StopBitsValue, StopBitsValue = @StopBits,
            FlowControl = @FlowControl
        WHERE ID = @ID
    ELSE
        INSERT INTO dbo.TBL_SMSSetting (ID, PortName, BaudRate, Parity, ParityName, DataBits, StopBits, StopBitsValue, FlowControl)
        VALUES (@ID, @PortName, CONVERT(int, @BaudRate), @ParityValue, @Parity, CONVERT(int, @DataBits), @StopBitsValue, @StopBits,
            @FlowControl)
END
GO

IF OBJECT_ID('dbo.usp_SaveSMSSent') IS NOT NULL DROP PROCEDURE dbo.usp_SaveSMSSent
GO
CREATE PROCEDURE dbo.usp_SaveSMSSent
    @ID int = 0,
    @TransID int = 0,
    @MobileNumber nvarchar(15) = NULL,
    @PersonName nvarchar(80) = NULL,
    @VisitorName nvarchar(80) = NULL,
    @SentDateTime datetime = NULL,
    @SentMessage nvarchar(1000) = NULL,
    @TimeOut nvarchar(10) = NULL,
    @GotReplay int = 0,
    @ReplayDateTime datetime = NULL,
    @ReplayMessage nvarchar(1000) = NULL,
    @OperationMode varchar(1) = 'A'
AS
BEGIN
    DECLARE @PendingId int
    IF UPPER(@OperationMode) = 'M'
    BEGIN
        -- A reply from a number answers the oldest message still waiting for that number.
        SELECT @PendingId = MIN(ID) FROM dbo.TBL_SMSSent WHERE MobileNumber = @MobileNumber AND GotReplay = 0
        UPDATE dbo.TBL_SMSSent SET GotReplay = 1, ReplayDateTime = ISNULL(@ReplayDateTime, ISNULL(@SentDateTime, GETDATE())),
            ReplayMessage = ISNULL(@ReplayMessage, @SentMessage)
        WHERE ID = @PendingId
    END
    ELSE
        INSERT INTO dbo.TBL_SMSSent (TransID, MobileNumber, PersonName, VisitorName, SentDateTime, SentMessage, TimeOut, GotReplay,
            ReplayDateTime, ReplayMessage)
        VALUES (@TransID, @MobileNumber, @PersonName, @VisitorName, ISNULL(@SentDateTime, GETDATE()), @SentMessage, @TimeOut,
            CASE WHEN ISNULL(@GotReplay, 0) <> 0 THEN 1 ELSE 0 END, @ReplayDateTime, @ReplayMessage)
END
GO

IF OBJECT_ID('dbo.USP_SaveContractor') IS NOT NULL DROP PROCEDURE dbo.USP_SaveContractor
GO
CREATE PROCEDURE dbo.USP_SaveContractor
    @ReturnVal int OUTPUT,
    @ContractorID int = 0,
    @CompanyName nvarchar(100),
    @OwnerName nvarchar(80) = NULL,
    @BloodGroup smallint = NULL,
    @IdentityMark nvarchar(100) = NULL,
    @RContactNo nvarchar(50) = NULL,
    @OContactNo nvarchar(50) = NULL,
    @MobileNo nvarchar(50) = NULL,
    @PanNo nvarchar(50) = NULL,
    @PFNo nvarchar(50) = NULL,
    @SerTaxNo nvarchar(50) = NULL,
    @TinNo nvarchar(50) = NULL,
    @WCPNo nvarchar(50) = NULL,
    @Photo image = NULL,
    @OperationMode varchar(1) = 'A',
    @LicenseNo nvarchar(50) = NULL,
    @ValidFrom datetime = NULL,
    @ValidUpto datetime = NULL,
    @NoofWorkers smallint = NULL,
    @IsBlacklisted bit = 0
AS
BEGIN
    DECLARE @Id int
    IF EXISTS (SELECT ContractorID FROM dbo.TBL_Contractor WHERE CompanyName = @CompanyName AND ContractorID <> ISNULL(@ContractorID, 0))
    BEGIN
        SET @ReturnVal = -1
        RETURN
    END
    IF UPPER(@OperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Contractor SET CompanyName = @CompanyName, OwnerName = @OwnerName, BloodGroup = @BloodGroup,
            IdentityMark = @IdentityMark, RContactNo = @RContactNo, OContactNo = @OContactNo, MobileNo = @MobileNo, PanNo = @PanNo,
            PFNo = @PFNo, SerTaxNo = @SerTaxNo, TinNo = @TinNo, WCPNo = @WCPNo, LicenseNo = @LicenseNo, ValidFrom = @ValidFrom,
            ValidUpto = @ValidUpto, NoofWorkers = @NoofWorkers, IsBlacklisted = ISNULL(@IsBlacklisted, 0)
        WHERE ContractorID = @ContractorID
        IF @Photo IS NOT NULL
            UPDATE dbo.TBL_Contractor SET Photo = @Photo WHERE ContractorID = @ContractorID
        SET @Id = @ContractorID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Contractor (CompanyName, OwnerName, BloodGroup, IdentityMark, RContactNo, OContactNo, MobileNo, PanNo,
            PFNo, SerTaxNo, TinNo, WCPNo, Photo, LicenseNo, ValidFrom, ValidUpto, NoofWorkers, IsBlacklisted)
        VALUES (@CompanyName, @OwnerName, @BloodGroup, @IdentityMark, @RContactNo, @OContactNo, @MobileNo, @PanNo, @PFNo,
            @SerTaxNo, @TinNo, @WCPNo, @Photo, @LicenseNo, @ValidFrom, @ValidUpto, @NoofWorkers, ISNULL(@IsBlacklisted, 0))
        SET @Id = SCOPE_IDENTITY()
    END
    SET @ReturnVal = @Id
END
GO

IF OBJECT_ID('dbo.USP_SaveContractorAddress') IS NOT NULL DROP PROCEDURE dbo.USP_SaveContractorAddress
GO
CREATE PROCEDURE dbo.USP_SaveContractorAddress
    @ReturnVal int OUTPUT,
    @AdressID int = 0,
    @ContractorID nvarchar(10),
    @AddType tinyint,
    @Street1 nvarchar(100) = NULL,
    @Street2 nvarchar(100) = NULL,
    @Landmark nvarchar(100) = NULL,
    @City nvarchar(50) = NULL,
    @State nvarchar(50) = NULL,
    @PinCode nvarchar(20) = NULL,
    @OperationMode varchar(1) = 'A'
AS
BEGIN
    DECLARE @Id int, @Contractor int
    SET @Contractor = CONVERT(int, @ContractorID)
    IF EXISTS (SELECT AddressID FROM dbo.TBL_ContractorAddress WHERE ContractorID = @Contractor AND AddType = @AddType
        AND AddressID <> ISNULL(@AdressID, 0))
    BEGIN
        SET @ReturnVal = -1
        RETURN
    END
    IF UPPER(@OperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_ContractorAddress SET ContractorID = @Contractor, AddType = @AddType, Street1 = @Street1, Street2 = @Street2,
            Landmark = @Landmark, City = @City, State = @State, PinCode = @PinCode
        WHERE AddressID = @AdressID
        SET @Id = @AdressID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_ContractorAddress (ContractorID, AddType, Street1, Street2, Landmark, City, State, PinCode)
        VALUES (@Contractor, @AddType, @Street1, @Street2, @Landmark, @City, @State, @PinCode)
        SET @Id = SCOPE_IDENTITY()
    END
    SET @ReturnVal = @Id
END
GO

IF OBJECT_ID('dbo.USP_SaveEmployee') IS NOT NULL DROP PROCEDURE dbo.USP_SaveEmployee
GO
CREATE PROCEDURE dbo.USP_SaveEmployee
    @ReturnVal int OUTPUT,
    @EmpID int = 0,
    @EmpNo nvarchar(50),
    @EmpName nvarchar(80) = NULL,
    @EmpCatg int = NULL,
    @Department smallint = NULL,
    @DOB datetime = NULL,
    @BloodGrp smallint = NULL,
    @IdentityMark nvarchar(100) = NULL,
    @Photo image = NULL,
    @ContactNo nvarchar(50) = NULL,
    @MobileNo nvarchar(50) = NULL,
    @EmergencyContact nvarchar(50) = NULL,
    @PFNo nvarchar(50) = NULL,
    @InsPolicyNo nvarchar(50) = NULL,
    @MedPolicyNo nvarchar(50) = NULL,
    @OperationMode varchar(1) = 'A',
    @PoliceVerification bit = 0,
    @NrPoliceStation nvarchar(100) = NULL,
    @NrPostOffice nvarchar(100) = NULL,
    @Domicile nvarchar(100) = NULL,
    @Trade smallint = NULL,
    @IsBlacklisted bit = 0
AS
BEGIN
    DECLARE @Id int
    IF EXISTS (SELECT EmpID FROM dbo.TBL_Employee WHERE EmpNo = @EmpNo AND EmpID <> ISNULL(@EmpID, 0))
    BEGIN
        SET @ReturnVal = -1
        RETURN
    END
    IF UPPER(@OperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_Employee SET EmpNo = @EmpNo, EmpName = @EmpName, EmpCatg = @EmpCatg, Department = @Department, DOB = @DOB,
            BloodGrp = @BloodGrp, IdentityMark = @IdentityMark, ContactNo = @ContactNo, MobileNo = @MobileNo,
            EmergencyContact = @EmergencyContact, PFNo = @PFNo, InsPolicyNo = @InsPolicyNo, MedPolicyNo = @MedPolicyNo,
            PoliceVerification = @PoliceVerification, NrPoliceStation = @NrPoliceStation, NrPostOffice = @NrPostOffice,
            Domicile = @Domicile, Trade = @Trade, IsBlacklisted = ISNULL(@IsBlacklisted, 0)
        WHERE EmpID = @EmpID
        IF @Photo IS NOT NULL
            UPDATE dbo.TBL_Employee SET Photo = @Photo WHERE EmpID = @EmpID
        SET @Id = @EmpID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_Employee (EmpNo, EmpName, EmpCatg, Department, DOB, BloodGrp, IdentityMark, Photo, ContactNo, MobileNo,
            EmergencyContact, PFNo, InsPolicyNo, MedPolicyNo, PoliceVerification, NrPoliceStation, NrPostOffice, Domicile, Trade,
            IsBlacklisted)
        VALUES (@EmpNo, @EmpName, @EmpCatg, @Department, @DOB, @BloodGrp, @IdentityMark, @Photo, @ContactNo, @MobileNo,
            @EmergencyContact, @PFNo, @InsPolicyNo, @MedPolicyNo, @PoliceVerification, @NrPoliceStation, @NrPostOffice, @Domicile,
            @Trade, ISNULL(@IsBlacklisted, 0))
        SET @Id = SCOPE_IDENTITY()
    END
    SET @ReturnVal = @Id
END
GO

IF OBJECT_ID('dbo.USP_SaveEmpAddress') IS NOT NULL DROP PROCEDURE dbo.USP_SaveEmpAddress
GO
CREATE PROCEDURE dbo.USP_SaveEmpAddress
    @ReturnVal int OUTPUT,
    @AddressID int = 0,
    @EmpID int,
    @AddType tinyint,
    @Street1 nvarchar(100) = NULL,
    @Street2 nvarchar(100) = NULL,
    @Landmark nvarchar(100) = NULL,
    @City nvarchar(50) = NULL,
    @State nvarchar(50) = NULL,
    @PinCode nvarchar(20) = NULL,
    @OperationMode varchar(1) = 'A'
AS
BEGIN
    DECLARE @Id int
    IF EXISTS (SELECT AddressID FROM dbo.TBL_EmpAddress WHERE EmpID = @EmpID AND AddType = @AddType AND AddressID <> ISNULL(@AddressID, 0))
    BEGIN
        SET @ReturnVal = -1
        RETURN
    END
    IF UPPER(@OperationMode) = 'M'
    BEGIN
        UPDATE dbo.TBL_EmpAddress SET EmpID = @EmpID, AddType = @AddType, Street1 = @Street1, Street2 = @Street2,
            Landmark = @Landmark, City = @City, State = @State, PinCode = @PinCode
        WHERE AddressID = @AddressID
        SET @Id = @AddressID
    END
    ELSE
    BEGIN
        INSERT INTO dbo.TBL_EmpAddress (EmpID, AddType, Street1, Street2, Landmark, City, State, PinCode)
        VALUES (@EmpID, @AddType, @Street1, @Street2, @Landmark, @City, @State, @PinCode)
        SET @Id = SCOPE_IDENTITY()
    END
    SET @ReturnVal = @Id
END
GO
