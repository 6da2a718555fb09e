-- FenteTec database: the data a new database needs to start and run.
-- Every insert is guarded, so the script can run again on an existing database: reference rows are
-- added when their key is missing; rows the users may change (categories, gates, groups, users,
-- colours) only on a new database.

-- The one row of settings. Every server the data names (the licence lock, the LDAP server) is this computer.
IF NOT EXISTS (SELECT DataVersion FROM dbo.TBL_Parameters)
    INSERT INTO dbo.TBL_Parameters (CompanyName, CompanyAddress, CompanyPhone, Instructions, LockNo, DataVersion, Version,
        AuthorizationRequired, AutoAuthorizeIfOffline, DesignationRequired, BroadcastUserStatus, ShowHelpMsges, PurposeRequired,
        PurposeReadOnly, AutoGenerateTokenNo, ContinuousToken, StartNewToken, ShowSecurityInUserList, MessageDisplayTime,
        MessageHideTime, MessageReminderCount, VisitorPassFormat, LongDurationVisitorPassFormat, VehiclePassFormat,
        MaterialPassFormat, CreatorISAuth, NoOfAuth, ReqAuth, DefaultSenderID, SenderID1, SenderID2, SMSUserID, SMSPassword,
        AppCreateInfoMsg, AppCancelInfoMsg, ThankyouMsg, AuthoReqMsg, WelComeMsg, CardScanner, SendCardIMG, StoreCardIMG,
        ThroughNetwork, Through1WaySMS, Through2WaySMS, NetSendSms, NetNoResponseTime, Send2WaySMS, Send2WayNoResponseTime,
        Send2WayForTime, GateUserAllow, Reject, AllowResponse, RejectResponse, Port, Parity, BaudRate, DataBit, StopBit,
        AllowVisitor, RejectVisitor, LDAPReq, LDAPSERIP, LDAPSERNM, LDAPPort, AuthSetting, LeftVisitor_Ann, DeleteReadSMS,
        PreAPPVisitorArr_Ann)
    VALUES ('Company Name', 'Company Address', '', '', '127.0.0.1', 'Data63', '2.01 Release 19',
        1, 0, 0, 0, 1, 0,
        0, 1, 1, 0, 1, 30,
        60, 3, 1, 41, 3,
        0, 0, 1, 1, 1, '', '', '', '',
        0, 0, 0, 0, 0, '', 0, 0,
        1, 0, 0, 0, 0, 0, 0,
        0, 0, 0, 0, 0, 'COM1', 'None', '9600', '8', '1',
        'Yes', 'No', 0, '127.0.0.1', '', '389', 0, 0, 0,
        0)
GO

-- Lookup lists. Ids 1 and 2 (user status) and 28 to 32, 73 and 74 (visitor status) are fixed in the code;
-- 3 to 27 are the starting lists of a new database, so that a new database has ids 1 to 32 in a row.
SET IDENTITY_INSERT dbo.TBL_Categories ON
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories)
BEGIN
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (3, 'Department', 'Administration', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (4, 'Department', 'Accounts', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (5, 'Department', 'Human Resources', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (6, 'Department', 'Production', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (7, 'Department', 'Purchase', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (8, 'Department', 'Security', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (9, 'Designation', 'Manager', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (10, 'Designation', 'Executive', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (11, 'Designation', 'Officer', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (12, 'Visit Type', 'Official', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (13, 'Visit Type', 'Personal', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (14, 'Visit Type', 'Interview', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (15, 'Visit Type', 'Delivery', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (16, 'Visitor Type', 'Customer', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (17, 'Visitor Type', 'Vendor', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (18, 'Visitor Type', 'Contractor', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (19, 'Visitor Type', 'Guest', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (20, 'Meeting Location', 'Reception', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (21, 'Meeting Location', 'Conference Room', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (22, 'Site', 'Main Branch', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (23, 'Visit Purpose', 'Meeting', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (24, 'Visit Purpose', 'Interview', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (25, 'Field Type', 'Text', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (26, 'Field Type', 'Image', -1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (27, 'Field Type', 'Barcode', -1)
END
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 1)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (1, 'User Status', 'Online', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 2)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (2, 'User Status', 'Not Available', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 28)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (28, 'Visitor Status', 'Inside', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 29)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (29, 'Visitor Status', 'Left', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 30)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (30, 'Visitor Status', 'Overstaying', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 31)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (31, 'Visitor Status', 'Rejected', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 32)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (32, 'Visitor Status', 'Waiting', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 73)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (73, 'Visitor Status', 'Pre Approved', -1)
IF NOT EXISTS (SELECT CategoryId FROM dbo.TBL_Categories WHERE CategoryId = 74)
    INSERT INTO dbo.TBL_Categories (CategoryId, CategoryType, CategoryName, MeetingLocationID) VALUES (74, 'Visitor Status', 'Meeting Over', -1)
SET IDENTITY_INSERT dbo.TBL_Categories OFF
GO

-- Messages and help texts, read by their code.
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E03')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E03', 'This copy of FenteTec is not licensed for this operation. Please contact your dealer.', 'This copy of FenteTec is not licensed for this operation. Please contact your dealer.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E04')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E04', 'The demo version limit has been reached. Please contact your dealer for a licensed version.', 'The demo version limit has been reached. Please contact your dealer for a licensed version.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E05')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E05', 'The licensed number of users is already online. FenteTec will now close.', 'The licensed number of users is already online. FenteTec will now close.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E07')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E07', 'This record is in use and cannot be deleted or changed.', 'This record is in use and cannot be deleted or changed.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E08')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E08', 'The upgrade file could not be found. Please contact your administrator.', 'The upgrade file could not be found. Please contact your administrator.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E09')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E09', 'Please enter the organization name.', 'Please enter the organization name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E10')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E10', 'Please enter the visitor name.', 'Please enter the visitor name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E11')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E11', 'Please select the person to meet.', 'Please select the person to meet.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E12')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E12', 'Please select the department.', 'Please select the department.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E13')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E13', 'Please enter the expected duration of the visit.', 'Please enter the expected duration of the visit.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E14')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E14', 'Please select the user to forward the request to.', 'Please select the user to forward the request to.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E15')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E15', 'Please select the category type.', 'Please select the category type.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E16')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E16', 'Please enter the category name.', 'Please enter the category name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E19')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E19', 'Please select the user to send the message to.', 'Please select the user to send the message to.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E20')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E20', 'The visitor has already left.', 'The visitor has already left.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E21')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E21', 'The visitor has been rejected.', 'The visitor has been rejected.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E22')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E22', 'The visitor is still waiting for authorization.', 'The visitor is still waiting for authorization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E24')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E24', 'The meeting cannot be marked over because the visitor has already left.', 'The meeting cannot be marked over because the visitor has already left.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E26')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E26', 'The visitor has been rejected, so no gate pass can be entered.', 'The visitor has been rejected, so no gate pass can be entered.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E27')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E27', 'Please enter the user name.', 'Please enter the user name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E29')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E29', 'Invalid user name or password.', 'Invalid user name or password.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E30')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E30', 'A gate user can log in only from the gate computer.', 'A gate user can log in only from the gate computer.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E31')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E31', 'This is a demo version of FenteTec.', 'This is a demo version of FenteTec.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E32')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E32', 'Please select a condition.', 'Please select a condition.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E33')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E33', 'Please enter a value.', 'Please enter a value.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E34')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E34', 'Please enter the address.', 'Please enter the address.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E36')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E36', 'Please select the visitor type.', 'Please select the visitor type.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E37')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E37', 'Please select the visit type.', 'Please select the visit type.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E38')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E38', 'Please enter the purpose of the visit.', 'Please enter the purpose of the visit.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E39')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E39', 'This is a built-in category and cannot be changed.', 'This is a built-in category and cannot be changed.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E40')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E40', 'The gate pass entry for this visitor is not complete, so the pass cannot be printed.', 'The gate pass entry for this visitor is not complete, so the pass cannot be printed.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E41')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E41', 'Do you want to delete the selected record?', 'Do you want to delete the selected record?')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E42')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E42', 'Port 9500, used for messages between users, is in use by another program. Click Retry to free it or Cancel to exit.', 'Port 9500, used for messages between users, is in use by another program. Click Retry to free it or Cancel to exit.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E43')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E43', 'Do you want to log off?', 'Do you want to log off?')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E44')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E44', 'Do you want to exit FenteTec?', 'Do you want to exit FenteTec?')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E45')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E45', 'There are no authorized visitors waiting for a gate pass entry.', 'There are no authorized visitors waiting for a gate pass entry.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E49')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E49', 'Please enter the group name.', 'Please enter the group name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E50')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E50', 'The sound is muted.', 'The sound is muted.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E51')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E51', 'Please select a sound file.', 'Please select a sound file.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E52')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E52', 'Please enter the message text.', 'Please enter the message text.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E53')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E53', 'The messages have been exported.', 'The messages have been exported.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E54')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E54', 'The messages have been updated.', 'The messages have been updated.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E55')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E55', 'The database backup is complete.', 'The database backup is complete.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E56')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E56', 'There is no data to show.', 'There is no data to show.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E57')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E57', 'Please select a report.', 'Please select a report.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E58')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E58', 'Please select the path.', 'Please select the path.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E200')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E200', 'No vehicle entry was found with this number.', 'No vehicle entry was found with this number.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E211')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E211', 'Please log in at a gate to read bar codes.', 'Please log in at a gate to read bar codes.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E215')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E215', 'Please choose a valid .CSV file.', 'Please choose a valid .CSV file.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E216')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E216', 'Please choose the type of data to import.', 'Please choose the type of data to import.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E217')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E217', 'The template file for this import could not be found.', 'The template file for this import could not be found.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E218')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E218', 'This organization is blacklisted.', 'This organization is blacklisted.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E219')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E219', 'This visitor is blacklisted.', 'This visitor is blacklisted.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E221')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E221', 'Please select the organizations to merge.', 'Please select the organizations to merge.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'E222')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('E222', 'Please select the visitors to merge.', 'Please select the visitors to merge.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H186')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H186', 'Please wait...', 'Please wait...')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H199')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H199', 'Please enter the appointment time.', 'Please enter the appointment time.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H201')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H201', 'Please enter the visitor or gate pass number.', 'Please enter the visitor or gate pass number.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H202')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H202', 'The visitor number must be numeric.', 'The visitor number must be numeric.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H203')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H203', 'You are not authorized to login from this Gate.', 'You are not authorized to login from this Gate.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H204')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H204', 'Please select the gate.', 'Please select the gate.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H205')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H205', 'Please enter the print format name.', 'Please enter the print format name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H206')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H206', 'Please enter the gate name.', 'Please enter the gate name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H207')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H207', 'Please select the gate type.', 'Please select the gate type.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H208')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H208', 'Please enter the gate transaction name.', 'Please enter the gate transaction name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H209')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H209', 'The gate sequence cannot be 0.', 'The gate sequence cannot be 0.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H210')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H210', 'This sequence number is already used by another field.', 'This sequence number is already used by another field.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H213')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H213', 'Please enter the vehicle transaction name.', 'Please enter the vehicle transaction name.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H214')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H214', 'The value entered does not match.', 'The value entered does not match.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H223')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H223', 'The records have been merged.', 'The records have been merged.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H224')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H224', 'The records could not be merged.', 'The records could not be merged.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H59')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H59', 'The date of the appointment.', 'The date of the appointment.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H60')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H60', 'The time of the appointment.', 'The time of the appointment.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H61')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H61', 'Select the visitor''s organization, or type a new one.', 'Select the visitor''s organization, or type a new one.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H62')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H62', 'Select the visitor, or type the name of a new visitor.', 'Select the visitor, or type the name of a new visitor.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H63')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H63', 'The visitor''s phone number.', 'The visitor''s phone number.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H64')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H64', 'Select the person the visitor wants to meet.', 'Select the person the visitor wants to meet.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H65')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H65', 'The person who authorizes the visit when the person to meet is not available.', 'The person who authorizes the visit when the person to meet is not available.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H66')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H66', 'How long the visit is expected to last (hours:minutes).', 'How long the visit is expected to last (hours:minutes).')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H67')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H67', 'Select the type of visitor.', 'Select the type of visitor.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H68')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H68', 'Select the type of visit.', 'Select the type of visit.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H69')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H69', 'Select or type the purpose of the visit.', 'Select or type the purpose of the visit.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H70')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H70', 'The visitor''s photo. Double-click to take or insert a photo.', 'The visitor''s photo. Double-click to take or insert a photo.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H71')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H71', 'Take the visitor''s photo with the camera.', 'Take the visitor''s photo with the camera.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H72')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H72', 'Close without saving.', 'Close without saving.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H73')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H73', 'Save the record.', 'Save the record.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H74')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H74', 'Save the request and send it for authorization.', 'Save the request and send it for authorization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H81')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H81', 'Back up the database.', 'Back up the database.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H82')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H82', 'Restore the database.', 'Restore the database.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H83')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H83', 'Choose the folder or file for the backup.', 'Choose the folder or file for the backup.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H84')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H84', 'Close without making a backup.', 'Close without making a backup.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H85')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H85', 'Start the backup.', 'Start the backup.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H86')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H86', 'Select the type of category.', 'Select the type of category.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H87')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H87', 'Enter the name of the category.', 'Enter the name of the category.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H110')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H110', 'Select the address of the organization, or type a new one.', 'Select the address of the organization, or type a new one.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H111')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H111', 'The city of the address.', 'The city of the address.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H112')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H112', 'The number of persons with the visitor.', 'The number of persons with the visitor.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H113')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H113', 'Details of the visitor''s vehicle.', 'Details of the visitor''s vehicle.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H114')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H114', 'Material the visitor is carrying.', 'Material the visitor is carrying.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H115')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H115', 'Any remarks about the visit.', 'Any remarks about the visit.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H116')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H116', 'Save the gate pass entry.', 'Save the gate pass entry.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H117')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H117', 'Save the gate pass entry and print the pass.', 'Save the gate pass entry and print the pass.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H127')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H127', 'The department of the person to meet.', 'The department of the person to meet.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H138')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H138', 'Your company name, printed on the passes.', 'Your company name, printed on the passes.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H139')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H139', 'Your company address, printed on the passes.', 'Your company address, printed on the passes.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H140')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H140', 'Your company phone number.', 'Your company phone number.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H141')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H141', 'Your company phone number.', 'Your company phone number.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H142')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H142', 'The address of the computer with the licence lock.', 'The address of the computer with the licence lock.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H143')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H143', 'Visits need the authorization of the person to meet.', 'Visits need the authorization of the person to meet.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H144')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H144', 'The designation of each user must be entered.', 'The designation of each user must be entered.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H145')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H145', 'Tell the other users when a user logs in or out.', 'Tell the other users when a user logs in or out.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H146')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H146', 'Seconds a message stays on the screen.', 'Seconds a message stays on the screen.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H147')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H147', 'Seconds before a message is shown again.', 'Seconds before a message is shown again.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H148')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H148', 'How many times a message is shown.', 'How many times a message is shown.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H149')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H149', 'Colour of visitors who are inside.', 'Colour of visitors who are inside.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H150')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H150', 'Colour of visitors who are overstaying.', 'Colour of visitors who are overstaying.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H151')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H151', 'Colour of visitors who have left.', 'Colour of visitors who have left.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H152')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H152', 'Colour of visitors who were rejected.', 'Colour of visitors who were rejected.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H153')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H153', 'Colour of visitors who are waiting for authorization.', 'Colour of visitors who are waiting for authorization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H154')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H154', 'Save the parameters.', 'Save the parameters.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H164')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H164', 'Enter the name of the group.', 'Enter the name of the group.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H165')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H165', 'Copy the rights of another group.', 'Copy the rights of another group.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H166')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H166', 'The members of this group are administrators.', 'The members of this group are administrators.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H167')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H167', 'Tick the users who belong to this group.', 'Tick the users who belong to this group.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H168')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H168', 'Tick the rights this group has on each form.', 'Tick the rights this group has on each form.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H169')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H169', 'Save the group.', 'Save the group.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H179')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H179', 'The phone number of the organization.', 'The phone number of the organization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H180')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H180', 'Save the organization.', 'Save the organization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H185')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H185', 'The phone number of the organization.', 'The phone number of the organization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H187')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H187', 'Save the category.', 'Save the category.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H188')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H188', 'Enter the name of the organization.', 'Enter the name of the organization.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H189')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H189', 'Double-click to set the company logo; right-click to insert or remove it.', 'Double-click to set the company logo; right-click to insert or remove it.')
IF NOT EXISTS (SELECT ErrorId FROM dbo.TBL_ErrorMsges WHERE ErrorCode = 'H190')
    INSERT INTO dbo.TBL_ErrorMsges (ErrorCode, ErrorMessage, DefaultMessage) VALUES ('H190', 'Show these help messages.', 'Show these help messages.')
GO

-- The forms whose rights are set per group, by the captions the code looks up.
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 1)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (1, 'Appointment')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 2)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (2, 'Authorization')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 3)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (3, 'Categories')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 4)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (4, 'Visitor Company')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 5)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (5, 'Current Visitors')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 6)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (6, 'Visitors In Your Absence')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 7)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (7, 'Gate Pass Entry')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 8)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (8, 'Group Rights')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 9)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (9, 'Gates')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 10)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (10, 'Vehicle Transaction')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 11)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (11, 'Message')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 12)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (12, 'Online Users')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 13)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (13, 'Parameters')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 14)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (14, 'User Parameters')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 15)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (15, 'Users')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 16)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (16, 'Visitor History')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 17)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (17, 'Backup/Restore Database')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 18)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (18, 'Purge Data')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 19)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (19, 'Reports')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 20)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (20, 'Import Data')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 21)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (21, 'Active / Inactive User')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 22)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (22, 'Blacklist Company / Visitor')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 23)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (23, 'Merge Comapny / Visitor')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 24)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (24, 'Item Master for Material I/O')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 25)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (25, 'Material Outward Authorization by User')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 26)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (26, 'Material Inward Entry by Security User')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 27)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (27, 'Material Outward Entry by User')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 28)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (28, 'Material Outward Print by Security User')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 29)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (29, 'Material Report')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 30)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (30, 'SMS Template')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 31)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (31, 'SMS History')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 32)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (32, 'Send SMS')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 33)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (33, 'Errors')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 34)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (34, 'Long duration Gatepass')
IF NOT EXISTS (SELECT FormId FROM dbo.TBL_Forms WHERE FormId = 35)
    INSERT INTO dbo.TBL_Forms (FormId, FormCaption) VALUES (35, 'Gate Pass Print Format')
GO

-- Groups: 1 administrators, 2 gate security, 3 users (the group new LDAP and imported users join).
SET IDENTITY_INSERT dbo.TBL_Groups ON
IF NOT EXISTS (SELECT GroupId FROM dbo.TBL_Groups)
BEGIN
    INSERT INTO dbo.TBL_Groups (GroupId, GroupName, Administrator) VALUES (1, 'Administrator', 'Yes')
    INSERT INTO dbo.TBL_Groups (GroupId, GroupName, Administrator) VALUES (2, 'Security', 'No')
    INSERT INTO dbo.TBL_Groups (GroupId, GroupName, Administrator) VALUES (3, 'User', 'No')
END
SET IDENTITY_INSERT dbo.TBL_Groups OFF
GO

-- The first administrator, Admin. The password column holds clsFunctions.EncriptUsernamePassword of the
-- initial password; change it after the first login.
SET IDENTITY_INSERT dbo.tbl_Users ON
IF NOT EXISTS (SELECT UserId FROM dbo.tbl_Users)
BEGIN
    INSERT INTO dbo.tbl_Users (UserId, UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress,
        ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize, MyAbsenceCallId, MeetingLocation)
    VALUES (1, 'Admin', 'EUyPE1X9LoQ=', 0, 'Administrator', 9, 3, '', NULL, '', '', 2, 1, 22, 1, 0, NULL, NULL)
    INSERT INTO dbo.TBL_GroupUsers (GroupId, UserId) VALUES (1, 1)
END
SET IDENTITY_INSERT dbo.tbl_Users OFF
GO

-- Every right on every form for the administrator groups.
INSERT INTO dbo.TBL_GroupRights (GroupID, FormID, AllowAdd, AllowDelete, AllowModify, AllowRead)
SELECT G.GroupId, F.FormId, 1, 1, 1, 1 FROM dbo.TBL_Groups G, dbo.TBL_Forms F
WHERE G.Administrator = 'Yes'
    AND NOT EXISTS (SELECT R.FormID FROM dbo.TBL_GroupRights R WHERE R.GroupID = G.GroupId AND R.FormID = F.FormId)
GO

-- On a new database, the gate security and user groups get the forms of their daily work.
IF NOT EXISTS (SELECT GroupID FROM dbo.TBL_GroupRights WHERE GroupID IN (2, 3))
BEGIN
    INSERT INTO dbo.TBL_GroupRights (GroupID, FormID, AllowAdd, AllowDelete, AllowModify, AllowRead)
    SELECT 2, FormId, 1, 0, 1, 1 FROM dbo.TBL_Forms WHERE FormId IN (2, 1, 7, 5, 4, 16, 11, 12, 14, 34) AND EXISTS (SELECT GroupId FROM dbo.TBL_Groups WHERE GroupId = 2)
    INSERT INTO dbo.TBL_GroupRights (GroupID, FormID, AllowAdd, AllowDelete, AllowModify, AllowRead)
    SELECT 3, FormId, 1, 0, 1, 1 FROM dbo.TBL_Forms WHERE FormId IN (2, 1, 5, 6, 16, 11, 12, 14) AND EXISTS (SELECT GroupId FROM dbo.TBL_Groups WHERE GroupId = 3)
END
GO

-- The visitor transactions a gate can offer its users.
IF NOT EXISTS (SELECT TranID FROM dbo.TBL_TransactionList WHERE TranID = 1)
    INSERT INTO dbo.TBL_TransactionList (TranID, TranName, TranType) VALUES (1, 'Authorization', 'Visitor')
IF NOT EXISTS (SELECT TranID FROM dbo.TBL_TransactionList WHERE TranID = 2)
    INSERT INTO dbo.TBL_TransactionList (TranID, TranName, TranType) VALUES (2, 'Gate Pass Entry', 'Visitor')
IF NOT EXISTS (SELECT TranID FROM dbo.TBL_TransactionList WHERE TranID = 3)
    INSERT INTO dbo.TBL_TransactionList (TranID, TranName, TranType) VALUES (3, 'Message', 'Message')
IF NOT EXISTS (SELECT TranID FROM dbo.TBL_TransactionList WHERE TranID = 4)
    INSERT INTO dbo.TBL_TransactionList (TranID, TranName, TranType) VALUES (4, 'Appointment', 'Visitor')
GO

-- One gate, offering every visitor transaction.
SET IDENTITY_INSERT dbo.TBL_Gates ON
IF NOT EXISTS (SELECT GateID FROM dbo.TBL_Gates)
BEGIN
    INSERT INTO dbo.TBL_Gates (GateID, GateName, GateTransaction, GateSeq, GateType, InstalledCardScan)
    VALUES (1, 'Main Gate', 'Main Gate', 1, 'Both', 0)
    INSERT INTO dbo.TBL_GateTransaction (GateID, TranID) SELECT 1, TranID FROM dbo.TBL_TransactionList
END
SET IDENTITY_INSERT dbo.TBL_Gates OFF
GO

-- SMS texts, read by name; <...> fields are filled in when a message is sent.
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 1)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (1, 'Welcome Message', 'Welcome <Visitor Name>. <User Name> will meet you at <Meeting Location>.')
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 2)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (2, 'Appointment Information to Visitor', 'Dear <Visitor Name>, your appointment with <User Name> is on <Appointment Date> at <Appointment Time>. Appointment ID: <Appointment ID>.')
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 3)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (3, 'Appointment Cancellation SMS to Visitor', 'Dear <Visitor Name>, your appointment with <User Name> on <Appointment Date> at <Appointment Time> is cancelled.')
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 4)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (4, 'Visitor Authorization Request', '<Visitor Name> of <Visitor Company> wants to meet you at <Visit Time> for <Duration of Visit>. Reply to allow or reject.')
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 5)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (5, 'Thank you Message to Visitor', 'Thank you for your visit, <Visitor Name>.')
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 6)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (6, 'Allow Response', 'Allowed')
IF NOT EXISTS (SELECT TempID FROM dbo.TBL_SMSTemplete WHERE TempID = 7)
    INSERT INTO dbo.TBL_SMSTemplete (TempID, TempName, Message) VALUES (7, 'Reject Response', 'Rejected')
GO

-- Print formats: the visitor passes the Parameters screen offers (ids 1 to 7; 3 is the vehicle pass) and the general long duration pass.
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 1)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (1, 'Standard', 'A5', 'Standard visitor pass', '', 0, 0, 0, 1)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 2)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (2, 'Callalor Standard', 'A5', 'Visitor pass', '', 0, 0, 0, 0)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 3)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (3, 'Valdevio Standard', 'A5', 'Vehicle pass', '', 1, 0, 0, 0)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 4)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (4, 'Pre-printed 4 x 3', '4 x 3 inch', 'Visitor pass on pre-printed paper', '', 0, 0, 0, 0)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 5)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (5, 'Visiting Card Small', 'Visiting card', 'Small visitor card', '', 0, 0, 0, 0)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 6)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (6, 'Credit Card', 'Credit card', 'Visitor card', '', 0, 0, 0, 0)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 7)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (7, 'Plain 37 x 40', '37 x 40', 'Visitor pass on plain paper', '', 0, 0, 0, 0)
IF NOT EXISTS (SELECT GatePassID FROM dbo.TBL_GatePass WHERE GatePassID = 41)
    INSERT INTO dbo.TBL_GatePass (GatePassID, GatePassName, Size, Description, ImagePath, VehiclePass, LongGatePass, IsMaterialFormat, IsDefaultFormat)
    VALUES (41, 'General Long Duration', 'A5', 'Long duration gate pass', '', 0, 1, 0, 0)
GO

-- The fields a pass can print, by the numbers of clsGatePass.Fields.
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 1)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (1, 'GatePassNo', 'Gate Pass No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 2)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (2, 'TokenNo', 'Token No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 3)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (3, 'IssueDate', 'Date', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 4)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (4, 'PersonName', 'Name', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 5)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (5, 'Organization', 'Organization', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 6)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (6, 'Address', 'Address', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 7)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (7, 'Telephone', 'Telephone', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 8)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (8, 'Vehicle', 'Vehicle', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 9)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (9, 'VisitType', 'Visit Type', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 10)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (10, 'Purpose', 'Purpose', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 11)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (11, 'Accompany', 'Accompanied By', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 12)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (12, 'ToMeet', 'To Meet', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 13)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (13, 'Department', 'Department', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 14)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (14, 'Material', 'Material', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 15)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (15, 'Sign', 'Signature', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 16)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (16, 'Visitorsign', 'Visitor Sign.', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 17)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (17, 'Instruct', 'Instructions', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 18)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (18, 'DtTimeOut', 'Date / Time Out', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 19)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (19, 'VisitorPhoto', 'Photo', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 20)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (20, 'TimeIn', 'Time In', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 21)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (21, 'TimeOut', 'Time Out', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 22)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (22, 'Barcode', 'Barcode', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 23)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (23, 'ExpDuration', 'Expected Duration', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 24)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (24, 'DriverName', 'Driver Name', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 25)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (25, 'CleanerName', 'Cleaner Name', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 26)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (26, 'PartyName', 'Party Name', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 27)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (27, 'EntryDate', 'Entry Date', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 28)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (28, 'EntryTime', 'Entry Time', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 29)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (29, 'DCNo', 'DC No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 30)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (30, 'DCDate', 'DC Date', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 31)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (31, 'WtBridgeNo', 'Weigh Bridge No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 32)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (32, 'VehicleRegNo', 'Vehicle Reg. No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 33)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (33, 'OffLoadingPoint', 'Off Loading Point', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 34)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (34, 'ISONo', 'ISO No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 35)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (35, 'MeetingLocation', 'Meeting Location', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 36)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (36, 'Remarks', 'Remarks', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 37)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (37, 'City', 'City', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 38)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (38, 'ContactNo', 'Contact No', 0, '', 20)
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_GatePassFieldsList WHERE FieldID = 39)
    INSERT INTO dbo.TBL_GatePassFieldsList (FieldID, FieldName, Label, Content, ContentDesc, NoOfCharsAllowed) VALUES (39, 'Unit', 'Unit', 0, '', 20)
GO

-- Each format prints every field with its label until the field settings change it.
INSERT INTO dbo.TBL_GatePassFields (GatePassID, FieldID, PrintField, PrintLabel, ModifiedLabel, ModifiedContent, FieldType, IsCustom)
SELECT G.GatePassID, L.FieldID, 1, 1, '', '', NULL, 0 FROM dbo.TBL_GatePass G, dbo.TBL_GatePassFieldsList L
WHERE NOT EXISTS (SELECT F.FieldID FROM dbo.TBL_GatePassFields F WHERE F.GatePassID = G.GatePassID AND F.FieldID = L.FieldID)
GO

-- The vehicle entry fields a gate can show; FieldName is the column of TBL_VehicleTransactionValue.
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 1)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (1, 'DriverName', 'Driver Name', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 2)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (2, 'CleanerName', 'Cleaner Name', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 3)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (3, 'PartyName', 'Party Name', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 4)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (4, 'MaterialDescription', 'Material Description', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 5)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (5, 'EntryDate', 'Entry Date', 'System.DateTime')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 6)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (6, 'EntryTime', 'Entry Time', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 7)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (7, 'DCNo', 'DC No', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 8)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (8, 'DCDate', 'DC Date', 'System.DateTime')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 9)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (9, 'WeighBridgeNo', 'Weigh Bridge No', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 10)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (10, 'VehicleRegNo', 'Vehicle Reg No', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 11)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (11, 'OffLoadingPointNo', 'Off Loading Point No', 'System.String')
IF NOT EXISTS (SELECT FieldID FROM dbo.TBL_VehicleFieldList WHERE FieldID = 12)
    INSERT INTO dbo.TBL_VehicleFieldList (FieldID, FieldName, Caption, FieldDataType) VALUES (12, 'Status', 'Status', 'System.String')
GO

-- Colours of the visitor statuses in Current Visitors (names ColorConverter reads).
IF NOT EXISTS (SELECT ColorId FROM dbo.TBL_VisitorStatusColor)
BEGIN
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (1, 28, 'Green')
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (2, 74, 'Teal')
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (3, 29, 'Gray')
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (4, 30, 'DarkOrange')
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (5, 31, 'Red')
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (6, 32, 'Blue')
    INSERT INTO dbo.TBL_VisitorStatusColor (ColorId, StatusId, Color) VALUES (7, 73, 'Purple')
END
GO

-- Captions and visibility of the fields of the four customisable forms (1 long duration gate pass,
-- 2 authorization, 3 gate pass without authorization, 4 gate pass with authorization).
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 1)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (1, 1, 1, 'Purpose', 'ComboBox', 'lblPurpose', 'LABEL', 'Purpose', 1, 'Purpose', 'No', 'cmbPurpose', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 2)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (2, 1, 2, 'Remarks', 'TextBox', 'Label1', 'LABEL', 'Remarks', 1, 'Remarks', 'No', 'txtRemarks', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 3)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (3, 1, 3, 'Issue Date', 'DateTimePicker', 'Label19', 'LABEL', 'Issue Date', 1, 'Issue Date', 'No', 'dtpIssDate', 'DATETIMEPICKER', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 4)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (4, 1, 4, 'Person To Meet', 'ComboBox', 'lblPersonToMeet', 'LABEL', 'Person To Meet', 1, 'Person To Meet', 'No', 'cmbPersonTomeet', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 5)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (5, 1, 5, 'Department', 'ComboBox', 'lbldepartment', 'LABEL', 'Department', 1, 'Department', 'No', 'cmbDepartment', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 6)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (6, 1, 6, 'Visit Type', 'ComboBox', 'lblVisitType', 'LABEL', 'Visit Type', 1, 'Visit Type', 'No', 'cmbVisitType', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 7)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (7, 1, 7, 'Valid Date', 'DateTimePicker', 'Label2', 'LABEL', 'Valid Date', 1, 'Valid Date', 'No', 'dtpValidFrom', 'DATETIMEPICKER', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 8)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (8, 1, 8, 'Valid Time', 'DateTimePicker', 'Label6', 'LABEL', 'Valid Time', 1, 'Valid Time', 'No', 'dtpValidTimeFrom', 'DATETIMEPICKER', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 9)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (9, 1, 9, 'Organization', 'ComboBox', 'Label3', 'LABEL', 'Organization', 1, 'Organization', 'No', 'cmbOrganization', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 10)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (10, 1, 10, 'Address', 'ComboBox', 'Label13', 'LABEL', 'Address', 1, 'Address', 'No', 'cmbAddress', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 11)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (11, 1, 11, 'City', 'ComboBox', 'Label14', 'LABEL', 'City', 1, 'City', 'No', 'cmbCity', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 12)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (12, 1, 12, 'Company Phone', 'TextBox', 'Label15', 'LABEL', 'Company Phone', 1, 'Company Phone', 'No', 'txtPhone', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 13)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (13, 1, 13, 'Visitor Name', 'ComboBox', 'Label4', 'LABEL', 'Visitor Name', 1, 'Visitor Name', 'No', 'cmbVisitorName', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 14)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (14, 1, 14, 'Visitor Type', 'ComboBox', 'lblVisitorType', 'LABEL', 'Visitor Type', 1, 'Visitor Type', 'No', 'cmbVisitorType', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 15)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (15, 1, 15, 'Driving License No.', 'TextBox', 'lblDrivingLicense', 'LABEL', 'Driving License No.', 1, 'Driving License No.', 'No', 'txtDrivingLicense', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 16)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (16, 1, 16, 'Date of Birth', 'DateTimePicker', 'lblDOBirth', 'LABEL', 'Date of Birth', 1, 'Date of Birth', 'No', 'DtpDateOfBirth', 'DATETIMEPICKER', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 17)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (17, 2, 1, 'Department', 'ComboBox', 'Label14', 'LABEL', 'Department', 1, 'Department', 'No', 'CMBMainDepartment', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 18)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (18, 2, 2, 'Person To Meet', 'ComboBox', 'Label9', 'LABEL', 'Person To Meet', 1, 'Person To Meet', 'No', 'cmbPersonTomeet', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 19)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (19, 2, 3, 'Alternate Person', 'TextBox', 'Label6', 'LABEL', 'Alternate Person', 1, 'Alternate Person', 'No', 'txtAlternatePerson', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 20)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (20, 2, 4, 'Department', 'ComboBox', 'Label5', 'LABEL', 'Department', 1, 'Department', 'No', 'cmbDepartment', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 21)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (21, 2, 5, 'Expected Duration', 'MaskedTextBox', 'Label8', 'LABEL', 'Expected Duration', 1, 'Expected Duration', 'No', 'txtExpectedDuration', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 22)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (22, 2, 6, 'Meeting Location', 'ComboBox', 'Label13', 'LABEL', 'Meeting Location', 1, 'Meeting Location', 'No', 'cmbMeetingLocation', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 23)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (23, 2, 7, 'Visit Type', 'ComboBox', 'Label11', 'LABEL', 'Visit Type', 1, 'Visit Type', 'No', 'cmbVisitType', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 24)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (24, 2, 8, 'Organization', 'ComboBox', 'Label3', 'LABEL', 'Organization', 1, 'Organization', 'No', 'cmbOrganization', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 25)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (25, 2, 9, 'Visitor Name', 'ComboBox', 'Label4', 'LABEL', 'Visitor Name', 1, 'Visitor Name', 'No', 'cmbVisitorName', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 26)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (26, 2, 10, 'Visitor Phone No.', 'TextBox', 'Label7', 'LABEL', 'Visitor Phone No.', 1, 'Visitor Phone No.', 'No', 'txtVisitorPhoneNo', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 27)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (27, 2, 11, 'Visitor Type', 'ComboBox', 'Label10', 'LABEL', 'Visitor Type', 1, 'Visitor Type', 'No', 'cmbVisitorType', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 28)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (28, 2, 12, 'Purpose', 'ComboBox', 'Label12', 'LABEL', 'Purpose', 1, 'Purpose', 'No', 'cmbPurpose', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 31)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (31, 3, 1, 'Token No', 'TextBox', 'lblTokenNo', 'LABEL', 'Token No', 1, 'Token No', 'No', 'txtTokenNo', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 32)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (32, 3, 2, 'Organization', 'ComboBox', 'Label3', 'LABEL', 'Organization', 1, 'Organization', 'No', 'cmbOrganization', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 33)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (33, 3, 3, 'Address', 'ComboBox', 'Label13', 'LABEL', 'Address', 1, 'Address', 'No', 'cmbAddress', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 34)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (34, 3, 4, 'City', 'ComboBox', 'Label14', 'LABEL', 'City', 1, 'City', 'No', 'cmbCity', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 35)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (35, 3, 5, 'Company Phone', 'TextBox', 'Label15', 'LABEL', 'Company Phone', 1, 'Company Phone', 'No', 'txtPhone', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 36)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (36, 3, 6, 'Visitor Name', 'ComboBox', 'Label4', 'LABEL', 'Visitor Name', 1, 'Visitor Name', 'No', 'cmbVisitorName', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 37)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (37, 3, 7, 'Visitor Phone', 'TextBox', 'Label7', 'LABEL', 'Visitor Phone', 1, 'Visitor Phone', 'No', 'txtVisitorPhoneNo', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 38)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (38, 3, 8, 'Visitor Type', 'ComboBox', 'lblVisitorType', 'LABEL', 'Visitor Type', 1, 'Visitor Type', 'No', 'cmbVisitorType', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 39)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (39, 3, 9, 'Department', 'ComboBox', 'Label9', 'LABEL', 'Department', 1, 'Department', 'No', 'CMBMainDepartment', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 40)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (40, 3, 10, 'Person To Meet', 'ComboBox', 'lblPersonToMeet', 'LABEL', 'Person To Meet', 1, 'Person To Meet', 'No', 'cmbPersonTomeet', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 41)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (41, 3, 11, 'Alternate Person', 'TextBox', 'lblAlterNamtePerson', 'LABEL', 'Alternate Person', 1, 'Alternate Person', 'No', 'txtAlternatePerson', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 42)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (42, 3, 12, 'Department', 'ComboBox', 'lbldepartment', 'LABEL', 'Department', 1, 'Department', 'No', 'cmbDepartment', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 43)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (43, 3, 13, 'Expected Duration', 'MaskedTextBox', 'lblExpectedDuration', 'LABEL', 'Expected Duration', 1, 'Expected Duration', 'No', 'txtExpectedDuration', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 44)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (44, 3, 14, 'Meeting Location', 'ComboBox', 'Label8', 'LABEL', 'Meeting Location', 1, 'Meeting Location', 'No', 'cmbMeetingLocation', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 45)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (45, 3, 15, 'Visit Type', 'ComboBox', 'lblVisitType', 'LABEL', 'Visit Type', 1, 'Visit Type', 'No', 'cmbVisitType', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 46)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (46, 3, 16, 'Purpose', 'ComboBox', 'lblPurpose', 'LABEL', 'Purpose', 1, 'Purpose', 'No', 'cmbPurpose', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 47)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (47, 3, 17, 'Visit Date', 'TextBox', 'Label1', 'LABEL', 'Visit Date', 1, 'Visit Date', 'No', 'txtVisitDate', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 48)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (48, 3, 18, 'Vehicle Details', 'TextBox', 'lblVehicleDetails', 'LABEL', 'Vehicle Details', 1, 'Vehicle Details', 'No', 'txtVehicleDetails', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 49)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (49, 3, 19, 'Visit Time', 'TextBox', 'Label2', 'LABEL', 'Visit Time', 1, 'Visit Time', 'No', 'txtVisitTime', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 50)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (50, 3, 20, 'Material with visitor', 'TextBox', 'lblMaterials', 'LABEL', 'Material with visitor', 1, 'Material with visitor', 'No', 'txtMaterialsWithVisitor', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 51)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (51, 3, 21, 'Remarks', 'TextBox', 'lblRemarks', 'LABEL', 'Remarks', 1, 'Remarks', 'No', 'txtRemarks', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 52)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (52, 4, 1, 'Visit Date', 'TextBox', 'Label1', 'LABEL', 'Visit Date', 1, 'Visit Date', 'No', 'txtIssueDate', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 53)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (53, 4, 2, 'Visit Time', 'TextBox', 'Label2', 'LABEL', 'Visit Time', 1, 'Visit Time', 'No', 'txtIssueTime', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 54)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (54, 4, 3, 'Person To Meet', 'TextBox', 'lblPersonToMeet', 'LABEL', 'Person To Meet', 1, 'Person To Meet', 'No', 'txtPersontoMeet', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 55)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (55, 4, 4, 'Department', 'TextBox', 'Label5', 'LABEL', 'Department', 1, 'Department', 'No', 'txtDepartment', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 56)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (56, 4, 5, 'Duration', 'TextBox', 'Label14', 'LABEL', 'Duration', 1, 'Duration', 'No', 'txtDuration', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 57)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (57, 4, 6, 'Meeting Location', 'TextBox', 'Label4', 'LABEL', 'Meeting Location', 1, 'Meeting Location', 'No', 'txtMeetingLocation', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 58)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (58, 4, 7, 'Visit Type', 'TextBox', 'Label13', 'LABEL', 'Visit Type', 1, 'Visit Type', 'No', 'txtVisitType', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 59)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (59, 4, 8, 'Token No', 'TextBox', 'lbltokenno', 'LABEL', 'Token No', 1, 'Token No', 'No', 'txtTokenNo', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 60)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (60, 4, 9, 'Authorized Visitor Name', 'ComboBox', 'lblVisitorName', 'LABEL', 'Authorized Visitor Name', 1, 'Authorized Visitor Name', 'No', 'cmbVisitorName', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 61)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (61, 4, 10, 'Organization', 'ComboBox', 'lblOrganization', 'LABEL', 'Organization', 1, 'Organization', 'No', 'cmbOrganization', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 62)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (62, 4, 11, 'Address', 'ComboBox', 'Label11', 'LABEL', 'Address', 1, 'Address', 'No', 'cmbAddress', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 63)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (63, 4, 12, 'City', 'ComboBox', 'Label9', 'LABEL', 'City', 1, 'City', 'No', 'cmbCity', 'COMBOBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 64)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (64, 4, 13, 'Company Phone', 'TextBox', 'Label7', 'LABEL', 'Company Phone', 1, 'Company Phone', 'No', 'txtPhone', 'TEXTBOX', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 65)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (65, 4, 14, 'Persons Accompanying', 'NumericUpDown', 'Label16', 'LABEL', 'Persons Accompanying', 1, 'Persons Accompanying', 'No', 'numPersonsAccompanying', 'NUMERICUPDOWN', '', 1, '', '', 0)
IF NOT EXISTS (SELECT ControlID FROM dbo.tblDynamicControlSettings WHERE ControlID = 66)
    INSERT INTO dbo.tblDynamicControlSettings (ControlID, FormID, Sequence, DisplayName, FieldType, ControlName1, ControlType1,
        Name1, VisibleName, DefaultName, CompulsaryName, ControlName2, ControlType2, Value, VisibleValue, DefaultValue,
        CompulsaryValue, IsDeleted)
    VALUES (66, 4, 15, 'Visitor Type', 'TextBox', 'Label6', 'LABEL', 'Visitor Type', 1, 'Visitor Type', 'No', 'txtVisitorType', 'TEXTBOX', '', 1, '', '', 0)
GO
