Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.notifyFenteTec = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cntxtSystemTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cntxtOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtCurrentVisitors = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtOnlineUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtChat = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMyAbsence = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtmnuUserParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtChangePassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtLogOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtRightAboutUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGroupRights = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitorCompany = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSMSParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGatePassFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTransaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAuthorization = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGatePassEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAppointment = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPreapprovedGatePass = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVehicleTransaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitorEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitorExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOutwardEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutwardAutho = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialOutwardPrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInwardEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuErrorMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormPreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthorizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GatePassWithAuthorizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GatePassWithNoAuthorizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LongDurationGatepassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuControlCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCurrentVisitors = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOnlineUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitorsInAbsence = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtility = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtilityChangePassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackupRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurgeData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtilityCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGenerateErrorLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBarCodeReading = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnublacklist = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRerports = New System.Windows.Forms.ToolStripMenuItem()
        Me.GatePassToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BRISATIAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataCnn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetIP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenWindows = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTileHorizontally = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTileVertically = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMinimizeAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMaximizeAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFaq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExitExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExitAboutUs = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtToolBarViews = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarMain = New System.Windows.Forms.StatusBar()
        Me.ProjectDefinition = New System.Windows.Forms.StatusBarPanel()
        Me.SerialNo = New System.Windows.Forms.StatusBarPanel()
        Me.Version = New System.Windows.Forms.StatusBarPanel()
        Me.Patch = New System.Windows.Forms.StatusBarPanel()
        Me.User = New System.Windows.Forms.StatusBarPanel()
        Me.Site = New System.Windows.Forms.StatusBarPanel()
        Me.Time = New System.Windows.Forms.StatusBarPanel()
        Me.sbptotal = New System.Windows.Forms.StatusBarPanel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.imgLstSystemTray = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.imgToolBarImages = New System.Windows.Forms.ImageList(Me.components)
        Me.tbFenteTec = New System.Windows.Forms.ToolStrip()
        Me.tbCategories = New System.Windows.Forms.ToolStripButton()
        Me.tbVisitorCompany = New System.Windows.Forms.ToolStripButton()
        Me.tbCompanyParameters = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbAuthorization = New System.Windows.Forms.ToolStripButton()
        Me.tbGatePassEntry = New System.Windows.Forms.ToolStripButton()
        Me.tbSendMessage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCurrentVisitors = New System.Windows.Forms.ToolStripButton()
        Me.tbOnlineUsers = New System.Windows.Forms.ToolStripButton()
        Me.tbVisitorHistory = New System.Windows.Forms.ToolStripButton()
        Me.tbVisitorsInbox = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbReports = New System.Windows.Forms.ToolStripButton()
        Me.tbBackupDatabase = New System.Windows.Forms.ToolStripButton()
        Me.tbUserParameters = New System.Windows.Forms.ToolStripButton()
        Me.tbLogOff = New System.Windows.Forms.ToolStripButton()
        Me.timerForLogout = New System.Windows.Forms.Timer(Me.components)
        Me.cntxtSystemTray.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.cntxtToolBarViews.SuspendLayout()
        CType(Me.ProjectDefinition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SerialNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Version, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Patch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Site, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbptotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbFenteTec.SuspendLayout()
        Me.SuspendLayout()
        '
        'notifyFenteTec
        '
        Me.notifyFenteTec.ContextMenuStrip = Me.cntxtSystemTray
        Me.notifyFenteTec.Icon = CType(resources.GetObject("notifyFenteTec.Icon"), System.Drawing.Icon)
        Me.notifyFenteTec.Text = "FenteTec"
        '
        'cntxtSystemTray
        '
        Me.cntxtSystemTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cntxtOpen, Me.cntxtCurrentVisitors, Me.cntxtOnlineUsers, Me.cntxtChat, Me.cntxtHistory, Me.mnuMyAbsence, Me.cntxtmnuUserParameters, Me.cntxtChangePassword, Me.cntxtLogOff, Me.cntxtExit, Me.cntxtRightAboutUs})
        Me.cntxtSystemTray.Name = "cntxtSystemTray"
        Me.cntxtSystemTray.Size = New System.Drawing.Size(200, 246)
        '
        'cntxtOpen
        '
        Me.cntxtOpen.Name = "cntxtOpen"
        Me.cntxtOpen.Size = New System.Drawing.Size(199, 22)
        Me.cntxtOpen.Text = "&Open"
        '
        'cntxtCurrentVisitors
        '
        Me.cntxtCurrentVisitors.Name = "cntxtCurrentVisitors"
        Me.cntxtCurrentVisitors.Size = New System.Drawing.Size(199, 22)
        Me.cntxtCurrentVisitors.Text = "Current &Visitors"
        '
        'cntxtOnlineUsers
        '
        Me.cntxtOnlineUsers.Name = "cntxtOnlineUsers"
        Me.cntxtOnlineUsers.Size = New System.Drawing.Size(199, 22)
        Me.cntxtOnlineUsers.Text = "Online &Users"
        '
        'cntxtChat
        '
        Me.cntxtChat.Name = "cntxtChat"
        Me.cntxtChat.Size = New System.Drawing.Size(199, 22)
        Me.cntxtChat.Text = "Send & Message"
        '
        'cntxtHistory
        '
        Me.cntxtHistory.Name = "cntxtHistory"
        Me.cntxtHistory.Size = New System.Drawing.Size(199, 22)
        Me.cntxtHistory.Text = "Visitor &History"
        '
        'mnuMyAbsence
        '
        Me.mnuMyAbsence.Name = "mnuMyAbsence"
        Me.mnuMyAbsence.Size = New System.Drawing.Size(199, 22)
        Me.mnuMyAbsence.Text = "Visitors in Your &Absence"
        '
        'cntxtmnuUserParameters
        '
        Me.cntxtmnuUserParameters.Name = "cntxtmnuUserParameters"
        Me.cntxtmnuUserParameters.Size = New System.Drawing.Size(199, 22)
        Me.cntxtmnuUserParameters.Text = "U&ser Parameters"
        '
        'cntxtChangePassword
        '
        Me.cntxtChangePassword.Name = "cntxtChangePassword"
        Me.cntxtChangePassword.Size = New System.Drawing.Size(199, 22)
        Me.cntxtChangePassword.Text = "Change &Password"
        '
        'cntxtLogOff
        '
        Me.cntxtLogOff.Name = "cntxtLogOff"
        Me.cntxtLogOff.Size = New System.Drawing.Size(199, 22)
        Me.cntxtLogOff.Text = "&Log Off"
        '
        'cntxtExit
        '
        Me.cntxtExit.Name = "cntxtExit"
        Me.cntxtExit.Size = New System.Drawing.Size(199, 22)
        Me.cntxtExit.Text = "E&xit"
        '
        'cntxtRightAboutUs
        '
        Me.cntxtRightAboutUs.Name = "cntxtRightAboutUs"
        Me.cntxtRightAboutUs.Size = New System.Drawing.Size(199, 22)
        Me.cntxtRightAboutUs.Text = "&About FenteTec"
        '
        'mnuMain
        '
        Me.mnuMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.mnuMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMaster, Me.mnuTransaction, Me.mnuSystem, Me.mnuControlCenter, Me.mnuUtility, Me.mnuRerports, Me.mnuSettings, Me.mnuWindows, Me.mnuHelp, Me.mnuExit})
        Me.mnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.MdiWindowListItem = Me.mnuWindows
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(728, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "Main Menu"
        '
        'mnuMaster
        '
        Me.mnuMaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGroupRights, Me.mnuGates, Me.mnuUsers, Me.mnuCategories, Me.mnuItem, Me.SMSTemplateToolStripMenuItem, Me.mnuVisitorCompany, Me.mnuParameters, Me.mnuSMSParameters, Me.mnuGatePassFormat})
        Me.mnuMaster.Name = "mnuMaster"
        Me.mnuMaster.Size = New System.Drawing.Size(52, 20)
        Me.mnuMaster.Text = "&Master"
        '
        'mnuGroupRights
        '
        Me.mnuGroupRights.Name = "mnuGroupRights"
        Me.mnuGroupRights.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuGroupRights.Size = New System.Drawing.Size(226, 22)
        Me.mnuGroupRights.Text = "&Group Rights"
        '
        'mnuGates
        '
        Me.mnuGates.Name = "mnuGates"
        Me.mnuGates.Size = New System.Drawing.Size(226, 22)
        Me.mnuGates.Text = "Gates"
        '
        'mnuUsers
        '
        Me.mnuUsers.Name = "mnuUsers"
        Me.mnuUsers.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuUsers.Size = New System.Drawing.Size(226, 22)
        Me.mnuUsers.Text = "&Users"
        '
        'mnuCategories
        '
        Me.mnuCategories.Name = "mnuCategories"
        Me.mnuCategories.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuCategories.Size = New System.Drawing.Size(226, 22)
        Me.mnuCategories.Text = "&Categories"
        '
        'mnuItem
        '
        Me.mnuItem.Name = "mnuItem"
        Me.mnuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuItem.Size = New System.Drawing.Size(226, 22)
        Me.mnuItem.Text = "&Item"
        '
        'SMSTemplateToolStripMenuItem
        '
        Me.SMSTemplateToolStripMenuItem.Name = "SMSTemplateToolStripMenuItem"
        Me.SMSTemplateToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SMSTemplateToolStripMenuItem.Text = "SMS Template"
        '
        'mnuVisitorCompany
        '
        Me.mnuVisitorCompany.Name = "mnuVisitorCompany"
        Me.mnuVisitorCompany.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuVisitorCompany.Size = New System.Drawing.Size(226, 22)
        Me.mnuVisitorCompany.Text = "Visitor Compan&y"
        '
        'mnuParameters
        '
        Me.mnuParameters.Name = "mnuParameters"
        Me.mnuParameters.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuParameters.Size = New System.Drawing.Size(226, 22)
        Me.mnuParameters.Text = "Company Pa&rameters"
        '
        'mnuSMSParameters
        '
        Me.mnuSMSParameters.Name = "mnuSMSParameters"
        Me.mnuSMSParameters.Size = New System.Drawing.Size(226, 22)
        Me.mnuSMSParameters.Text = "SMS Parameters"
        Me.mnuSMSParameters.Visible = False
        '
        'mnuGatePassFormat
        '
        Me.mnuGatePassFormat.Name = "mnuGatePassFormat"
        Me.mnuGatePassFormat.Size = New System.Drawing.Size(226, 22)
        Me.mnuGatePassFormat.Text = "Gate Pass Print Format"
        '
        'mnuTransaction
        '
        Me.mnuTransaction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAuthorization, Me.mnuGatePassEntry, Me.mnuChat, Me.mnuAppointment, Me.mnuPreapprovedGatePass, Me.mnuVehicleTransaction, Me.mnuVisitorEntry, Me.mnuVisitorExit, Me.ToolStripSeparator5, Me.mnuOutwardEntry, Me.mnuOutwardAutho, Me.MaterialOutwardPrintToolStripMenuItem, Me.mnuInwardEntry})
        Me.mnuTransaction.Name = "mnuTransaction"
        Me.mnuTransaction.Size = New System.Drawing.Size(75, 20)
        Me.mnuTransaction.Text = "&Transaction"
        '
        'mnuAuthorization
        '
        Me.mnuAuthorization.Name = "mnuAuthorization"
        Me.mnuAuthorization.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAuthorization.Size = New System.Drawing.Size(235, 22)
        Me.mnuAuthorization.Text = "&Authorization"
        '
        'mnuGatePassEntry
        '
        Me.mnuGatePassEntry.Name = "mnuGatePassEntry"
        Me.mnuGatePassEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuGatePassEntry.Size = New System.Drawing.Size(235, 22)
        Me.mnuGatePassEntry.Text = "&Gate Pass Entry"
        '
        'mnuChat
        '
        Me.mnuChat.Name = "mnuChat"
        Me.mnuChat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuChat.Size = New System.Drawing.Size(235, 22)
        Me.mnuChat.Text = "Send &Message"
        '
        'mnuAppointment
        '
        Me.mnuAppointment.Name = "mnuAppointment"
        Me.mnuAppointment.Size = New System.Drawing.Size(235, 22)
        Me.mnuAppointment.Text = "Appointment"
        '
        'mnuPreapprovedGatePass
        '
        Me.mnuPreapprovedGatePass.Name = "mnuPreapprovedGatePass"
        Me.mnuPreapprovedGatePass.Size = New System.Drawing.Size(235, 22)
        Me.mnuPreapprovedGatePass.Text = "&Long duration Gatepass"
        '
        'mnuVehicleTransaction
        '
        Me.mnuVehicleTransaction.Name = "mnuVehicleTransaction"
        Me.mnuVehicleTransaction.Size = New System.Drawing.Size(235, 22)
        Me.mnuVehicleTransaction.Text = "Vehicle Transaction"
        Me.mnuVehicleTransaction.Visible = False
        '
        'mnuVisitorEntry
        '
        Me.mnuVisitorEntry.Name = "mnuVisitorEntry"
        Me.mnuVisitorEntry.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuVisitorEntry.Size = New System.Drawing.Size(235, 22)
        Me.mnuVisitorEntry.Text = "Vistor Entry"
        '
        'mnuVisitorExit
        '
        Me.mnuVisitorExit.Name = "mnuVisitorExit"
        Me.mnuVisitorExit.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuVisitorExit.Size = New System.Drawing.Size(235, 22)
        Me.mnuVisitorExit.Text = "Visitor Exit"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(232, 6)
        '
        'mnuOutwardEntry
        '
        Me.mnuOutwardEntry.Name = "mnuOutwardEntry"
        Me.mnuOutwardEntry.Size = New System.Drawing.Size(235, 22)
        Me.mnuOutwardEntry.Text = "Material Outward"
        '
        'mnuOutwardAutho
        '
        Me.mnuOutwardAutho.Name = "mnuOutwardAutho"
        Me.mnuOutwardAutho.Size = New System.Drawing.Size(235, 22)
        Me.mnuOutwardAutho.Text = "Material Outward Authorization"
        '
        'MaterialOutwardPrintToolStripMenuItem
        '
        Me.MaterialOutwardPrintToolStripMenuItem.Name = "MaterialOutwardPrintToolStripMenuItem"
        Me.MaterialOutwardPrintToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.MaterialOutwardPrintToolStripMenuItem.Text = "Material Outward Print"
        '
        'mnuInwardEntry
        '
        Me.mnuInwardEntry.Name = "mnuInwardEntry"
        Me.mnuInwardEntry.Size = New System.Drawing.Size(235, 22)
        Me.mnuInwardEntry.Text = "Material Inward"
        '
        'mnuSystem
        '
        Me.mnuSystem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuErrorMsg, Me.FormPreferencesToolStripMenuItem})
        Me.mnuSystem.Name = "mnuSystem"
        Me.mnuSystem.Size = New System.Drawing.Size(54, 20)
        Me.mnuSystem.Text = "System"
        '
        'mnuErrorMsg
        '
        Me.mnuErrorMsg.Name = "mnuErrorMsg"
        Me.mnuErrorMsg.Size = New System.Drawing.Size(170, 22)
        Me.mnuErrorMsg.Text = "Error Messages"
        '
        'FormPreferencesToolStripMenuItem
        '
        Me.FormPreferencesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AuthorizationToolStripMenuItem, Me.GatePassWithAuthorizationToolStripMenuItem, Me.GatePassWithNoAuthorizationToolStripMenuItem, Me.LongDurationGatepassToolStripMenuItem})
        Me.FormPreferencesToolStripMenuItem.Name = "FormPreferencesToolStripMenuItem"
        Me.FormPreferencesToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FormPreferencesToolStripMenuItem.Text = "Form Preferences"
        '
        'AuthorizationToolStripMenuItem
        '
        Me.AuthorizationToolStripMenuItem.Name = "AuthorizationToolStripMenuItem"
        Me.AuthorizationToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.AuthorizationToolStripMenuItem.Text = "Authorization"
        '
        'GatePassWithAuthorizationToolStripMenuItem
        '
        Me.GatePassWithAuthorizationToolStripMenuItem.Name = "GatePassWithAuthorizationToolStripMenuItem"
        Me.GatePassWithAuthorizationToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.GatePassWithAuthorizationToolStripMenuItem.Text = "Gate Pass With  Authorization"
        '
        'GatePassWithNoAuthorizationToolStripMenuItem
        '
        Me.GatePassWithNoAuthorizationToolStripMenuItem.Name = "GatePassWithNoAuthorizationToolStripMenuItem"
        Me.GatePassWithNoAuthorizationToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.GatePassWithNoAuthorizationToolStripMenuItem.Text = "Gate Pass Without  Authorization"
        '
        'LongDurationGatepassToolStripMenuItem
        '
        Me.LongDurationGatepassToolStripMenuItem.Name = "LongDurationGatepassToolStripMenuItem"
        Me.LongDurationGatepassToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.LongDurationGatepassToolStripMenuItem.Text = "Long Duration Gatepass"
        '
        'mnuControlCenter
        '
        Me.mnuControlCenter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCurrentVisitors, Me.mnuOnlineUsers, Me.mnuHistory, Me.mnuVisitorsInAbsence})
        Me.mnuControlCenter.Name = "mnuControlCenter"
        Me.mnuControlCenter.Size = New System.Drawing.Size(90, 20)
        Me.mnuControlCenter.Text = "&Control Center"
        '
        'mnuCurrentVisitors
        '
        Me.mnuCurrentVisitors.Name = "mnuCurrentVisitors"
        Me.mnuCurrentVisitors.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuCurrentVisitors.Size = New System.Drawing.Size(199, 22)
        Me.mnuCurrentVisitors.Text = "Current &Visitors"
        '
        'mnuOnlineUsers
        '
        Me.mnuOnlineUsers.Name = "mnuOnlineUsers"
        Me.mnuOnlineUsers.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOnlineUsers.Size = New System.Drawing.Size(199, 22)
        Me.mnuOnlineUsers.Text = "Online &Users"
        '
        'mnuHistory
        '
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuHistory.Size = New System.Drawing.Size(199, 22)
        Me.mnuHistory.Text = "Visitor &History"
        '
        'mnuVisitorsInAbsence
        '
        Me.mnuVisitorsInAbsence.Name = "mnuVisitorsInAbsence"
        Me.mnuVisitorsInAbsence.Size = New System.Drawing.Size(199, 22)
        Me.mnuVisitorsInAbsence.Text = "Visitors in Your &Absence"
        '
        'mnuUtility
        '
        Me.mnuUtility.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUtilityChangePassword, Me.mnuUserParameters, Me.mnuBackupRestore, Me.mnuPurgeData, Me.mnuUtilityCalculator, Me.mnuGenerateErrorLog, Me.mnuBarCodeReading, Me.mnuImportData, Me.mnuUserStatus, Me.mnuMerge, Me.mnublacklist, Me.SendSMSToolStripMenuItem})
        Me.mnuUtility.Name = "mnuUtility"
        Me.mnuUtility.Size = New System.Drawing.Size(46, 20)
        Me.mnuUtility.Text = "&Utility"
        '
        'mnuUtilityChangePassword
        '
        Me.mnuUtilityChangePassword.Name = "mnuUtilityChangePassword"
        Me.mnuUtilityChangePassword.Size = New System.Drawing.Size(225, 22)
        Me.mnuUtilityChangePassword.Text = "Change &Password"
        '
        'mnuUserParameters
        '
        Me.mnuUserParameters.Name = "mnuUserParameters"
        Me.mnuUserParameters.Size = New System.Drawing.Size(225, 22)
        Me.mnuUserParameters.Text = "U&ser Parameters"
        '
        'mnuBackupRestore
        '
        Me.mnuBackupRestore.Name = "mnuBackupRestore"
        Me.mnuBackupRestore.Size = New System.Drawing.Size(225, 22)
        Me.mnuBackupRestore.Text = "&Backup/Restore  Database"
        '
        'mnuPurgeData
        '
        Me.mnuPurgeData.Name = "mnuPurgeData"
        Me.mnuPurgeData.Size = New System.Drawing.Size(225, 22)
        Me.mnuPurgeData.Text = "P&urge Data"
        '
        'mnuUtilityCalculator
        '
        Me.mnuUtilityCalculator.Name = "mnuUtilityCalculator"
        Me.mnuUtilityCalculator.Size = New System.Drawing.Size(225, 22)
        Me.mnuUtilityCalculator.Text = "&Calculator"
        Me.mnuUtilityCalculator.Visible = False
        '
        'mnuGenerateErrorLog
        '
        Me.mnuGenerateErrorLog.Name = "mnuGenerateErrorLog"
        Me.mnuGenerateErrorLog.Size = New System.Drawing.Size(225, 22)
        Me.mnuGenerateErrorLog.Text = "Generate Error Log"
        '
        'mnuBarCodeReading
        '
        Me.mnuBarCodeReading.Name = "mnuBarCodeReading"
        Me.mnuBarCodeReading.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuBarCodeReading.Size = New System.Drawing.Size(225, 22)
        Me.mnuBarCodeReading.Text = "Bar Code Reading utility"
        '
        'mnuImportData
        '
        Me.mnuImportData.Name = "mnuImportData"
        Me.mnuImportData.Size = New System.Drawing.Size(225, 22)
        Me.mnuImportData.Text = "Import Data"
        '
        'mnuUserStatus
        '
        Me.mnuUserStatus.Name = "mnuUserStatus"
        Me.mnuUserStatus.Size = New System.Drawing.Size(225, 22)
        Me.mnuUserStatus.Text = "Active - InActive Users"
        '
        'mnuMerge
        '
        Me.mnuMerge.Name = "mnuMerge"
        Me.mnuMerge.Size = New System.Drawing.Size(225, 22)
        Me.mnuMerge.Text = "Merge Company - Visitor"
        '
        'mnublacklist
        '
        Me.mnublacklist.Name = "mnublacklist"
        Me.mnublacklist.Size = New System.Drawing.Size(225, 22)
        Me.mnublacklist.Text = "Blacklist Company - Visitor"
        '
        'SendSMSToolStripMenuItem
        '
        Me.SendSMSToolStripMenuItem.Name = "SendSMSToolStripMenuItem"
        Me.SendSMSToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.SendSMSToolStripMenuItem.Text = "Send SMS"
        '
        'mnuRerports
        '
        Me.mnuRerports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GatePassToolStripMenuItem, Me.MaterialToolStripMenuItem, Me.BRISATIAToolStripMenuItem})
        Me.mnuRerports.Name = "mnuRerports"
        Me.mnuRerports.Size = New System.Drawing.Size(57, 20)
        Me.mnuRerports.Text = "&Reports"
        '
        'GatePassToolStripMenuItem
        '
        Me.GatePassToolStripMenuItem.Name = "GatePassToolStripMenuItem"
        Me.GatePassToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.GatePassToolStripMenuItem.Text = "Gate Pass"
        '
        'MaterialToolStripMenuItem
        '
        Me.MaterialToolStripMenuItem.Name = "MaterialToolStripMenuItem"
        Me.MaterialToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MaterialToolStripMenuItem.Text = "Material"
        '
        'BRISATIAToolStripMenuItem
        '
        Me.BRISATIAToolStripMenuItem.Name = "BRISATIAToolStripMenuItem"
        Me.BRISATIAToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.BRISATIAToolStripMenuItem.Text = "BRISATIA"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDataCnn, Me.mnuSetIP})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(58, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuDataCnn
        '
        Me.mnuDataCnn.Name = "mnuDataCnn"
        Me.mnuDataCnn.Size = New System.Drawing.Size(165, 22)
        Me.mnuDataCnn.Text = "Data Connection"
        '
        'mnuSetIP
        '
        Me.mnuSetIP.Name = "mnuSetIP"
        Me.mnuSetIP.Size = New System.Drawing.Size(165, 22)
        Me.mnuSetIP.Text = "Set IP"
        '
        'mnuWindows
        '
        Me.mnuWindows.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenWindows, Me.mnuTileHorizontally, Me.mnuTileVertically, Me.mnuCascade, Me.mnuMinimizeAll, Me.mnuMaximizeAll, Me.mnuCloseAll})
        Me.mnuWindows.Name = "mnuWindows"
        Me.mnuWindows.Size = New System.Drawing.Size(62, 20)
        Me.mnuWindows.Text = "&Windows"
        '
        'mnuOpenWindows
        '
        Me.mnuOpenWindows.Name = "mnuOpenWindows"
        Me.mnuOpenWindows.Size = New System.Drawing.Size(160, 22)
        Me.mnuOpenWindows.Text = "Open Windows"
        Me.mnuOpenWindows.Visible = False
        '
        'mnuTileHorizontally
        '
        Me.mnuTileHorizontally.Name = "mnuTileHorizontally"
        Me.mnuTileHorizontally.Size = New System.Drawing.Size(160, 22)
        Me.mnuTileHorizontally.Text = "Tile Horizontally"
        '
        'mnuTileVertically
        '
        Me.mnuTileVertically.Name = "mnuTileVertically"
        Me.mnuTileVertically.Size = New System.Drawing.Size(160, 22)
        Me.mnuTileVertically.Text = "Tile Vertically"
        '
        'mnuCascade
        '
        Me.mnuCascade.Name = "mnuCascade"
        Me.mnuCascade.Size = New System.Drawing.Size(160, 22)
        Me.mnuCascade.Text = "Cascade"
        '
        'mnuMinimizeAll
        '
        Me.mnuMinimizeAll.Name = "mnuMinimizeAll"
        Me.mnuMinimizeAll.Size = New System.Drawing.Size(160, 22)
        Me.mnuMinimizeAll.Text = "Minimize All"
        '
        'mnuMaximizeAll
        '
        Me.mnuMaximizeAll.Name = "mnuMaximizeAll"
        Me.mnuMaximizeAll.Size = New System.Drawing.Size(160, 22)
        Me.mnuMaximizeAll.Text = "Maximize All"
        '
        'mnuCloseAll
        '
        Me.mnuCloseAll.Name = "mnuCloseAll"
        Me.mnuCloseAll.Size = New System.Drawing.Size(160, 22)
        Me.mnuCloseAll.Text = "Close Al&l"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFaq})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp.Visible = False
        '
        'mnuFaq
        '
        Me.mnuFaq.Name = "mnuFaq"
        Me.mnuFaq.Size = New System.Drawing.Size(106, 22)
        Me.mnuFaq.Text = "FAQ"
        '
        'mnuExit
        '
        Me.mnuExit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogOff, Me.mnuExitExit, Me.mnuExitAboutUs})
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(37, 20)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuLogOff
        '
        Me.mnuLogOff.Name = "mnuLogOff"
        Me.mnuLogOff.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuLogOff.Size = New System.Drawing.Size(188, 22)
        Me.mnuLogOff.Text = "&Log off"
        '
        'mnuExitExit
        '
        Me.mnuExitExit.Name = "mnuExitExit"
        Me.mnuExitExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuExitExit.Size = New System.Drawing.Size(188, 22)
        Me.mnuExitExit.Text = "E&xit"
        '
        'mnuExitAboutUs
        '
        Me.mnuExitAboutUs.Name = "mnuExitAboutUs"
        Me.mnuExitAboutUs.Size = New System.Drawing.Size(188, 22)
        Me.mnuExitAboutUs.Text = "&About FenteTec"
        '
        'cntxtToolBarViews
        '
        Me.cntxtToolBarViews.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem30, Me.MenuItem31, Me.MenuItem32, Me.MenuItem33})
        Me.cntxtToolBarViews.Name = "cntxtToolBarViews"
        Me.cntxtToolBarViews.Size = New System.Drawing.Size(142, 92)
        '
        'MenuItem30
        '
        Me.MenuItem30.Name = "MenuItem30"
        Me.MenuItem30.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem30.Text = "Large Icons"
        '
        'MenuItem31
        '
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem31.Text = "Small Icons"
        '
        'MenuItem32
        '
        Me.MenuItem32.Name = "MenuItem32"
        Me.MenuItem32.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem32.Text = "List"
        '
        'MenuItem33
        '
        Me.MenuItem33.Name = "MenuItem33"
        Me.MenuItem33.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem33.Text = "Details"
        '
        'StatusBarMain
        '
        Me.StatusBarMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBarMain.Location = New System.Drawing.Point(0, 441)
        Me.StatusBarMain.Name = "StatusBarMain"
        Me.StatusBarMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.ProjectDefinition, Me.SerialNo, Me.Version, Me.Patch, Me.User, Me.Site, Me.Time, Me.sbptotal})
        Me.StatusBarMain.ShowPanels = True
        Me.StatusBarMain.Size = New System.Drawing.Size(728, 24)
        Me.StatusBarMain.TabIndex = 3
        '
        'ProjectDefinition
        '
        Me.ProjectDefinition.Name = "ProjectDefinition"
        Me.ProjectDefinition.Text = "FenteTec"
        '
        'SerialNo
        '
        Me.SerialNo.Name = "SerialNo"
        Me.SerialNo.Text = "Sr. # :"
        Me.SerialNo.Width = 110
        '
        'Version
        '
        Me.Version.Name = "Version"
        Me.Version.Text = "Ver."
        Me.Version.Width = 110
        '
        'Patch
        '
        Me.Patch.Name = "Patch"
        Me.Patch.Text = "Patch"
        Me.Patch.Width = 110
        '
        'User
        '
        Me.User.Name = "User"
        Me.User.Text = "User :"
        Me.User.Width = 150
        '
        'Site
        '
        Me.Site.Name = "Site"
        Me.Site.Width = 120
        '
        'Time
        '
        Me.Time.Name = "Time"
        Me.Time.Width = 180
        '
        'sbptotal
        '
        Me.sbptotal.Name = "sbptotal"
        Me.sbptotal.Width = 200
        '
        'imgLstSystemTray
        '
        Me.imgLstSystemTray.ImageStream = CType(resources.GetObject("imgLstSystemTray.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstSystemTray.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstSystemTray.Images.SetKeyName(0, "")
        Me.imgLstSystemTray.Images.SetKeyName(1, "")
        Me.imgLstSystemTray.Images.SetKeyName(2, "")
        Me.imgLstSystemTray.Images.SetKeyName(3, "")
        Me.imgLstSystemTray.Images.SetKeyName(4, "")
        Me.imgLstSystemTray.Images.SetKeyName(5, "")
        Me.imgLstSystemTray.Images.SetKeyName(6, "")
        Me.imgLstSystemTray.Images.SetKeyName(7, "")
        Me.imgLstSystemTray.Images.SetKeyName(8, "")
        Me.imgLstSystemTray.Images.SetKeyName(9, "")
        '
        'Timer3
        '
        Me.Timer3.Interval = 50000
        '
        'imgToolBarImages
        '
        Me.imgToolBarImages.ImageStream = CType(resources.GetObject("imgToolBarImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolBarImages.TransparentColor = System.Drawing.Color.Empty
        Me.imgToolBarImages.Images.SetKeyName(0, "")
        Me.imgToolBarImages.Images.SetKeyName(1, "")
        Me.imgToolBarImages.Images.SetKeyName(2, "")
        Me.imgToolBarImages.Images.SetKeyName(3, "")
        Me.imgToolBarImages.Images.SetKeyName(4, "")
        Me.imgToolBarImages.Images.SetKeyName(5, "")
        Me.imgToolBarImages.Images.SetKeyName(6, "")
        Me.imgToolBarImages.Images.SetKeyName(7, "")
        Me.imgToolBarImages.Images.SetKeyName(8, "")
        Me.imgToolBarImages.Images.SetKeyName(9, "")
        Me.imgToolBarImages.Images.SetKeyName(10, "")
        Me.imgToolBarImages.Images.SetKeyName(11, "")
        Me.imgToolBarImages.Images.SetKeyName(12, "")
        Me.imgToolBarImages.Images.SetKeyName(13, "")
        '
        'tbFenteTec
        '
        Me.tbFenteTec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tbFenteTec.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbFenteTec.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tbFenteTec.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbCategories, Me.tbVisitorCompany, Me.tbCompanyParameters, Me.ToolStripSeparator1, Me.tbAuthorization, Me.tbGatePassEntry, Me.tbSendMessage, Me.ToolStripSeparator2, Me.tbCurrentVisitors, Me.tbOnlineUsers, Me.tbVisitorHistory, Me.tbVisitorsInbox, Me.ToolStripSeparator3, Me.tbReports, Me.tbBackupDatabase, Me.tbUserParameters, Me.tbLogOff})
        Me.tbFenteTec.Location = New System.Drawing.Point(0, 24)
        Me.tbFenteTec.Name = "tbFenteTec"
        Me.tbFenteTec.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.tbFenteTec.Size = New System.Drawing.Size(728, 39)
        Me.tbFenteTec.TabIndex = 7
        Me.tbFenteTec.Text = "ToolStrip1"
        '
        'tbCategories
        '
        Me.tbCategories.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCategories.Image = My.Resources.Resources._Class
        Me.tbCategories.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCategories.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCategories.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbCategories.Name = "tbCategories"
        Me.tbCategories.Size = New System.Drawing.Size(36, 36)
        Me.tbCategories.Text = "Categories"
        '
        'tbVisitorCompany
        '
        Me.tbVisitorCompany.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbVisitorCompany.Image = My.Resources.Resources.buildings
        Me.tbVisitorCompany.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbVisitorCompany.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbVisitorCompany.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbVisitorCompany.Name = "tbVisitorCompany"
        Me.tbVisitorCompany.Size = New System.Drawing.Size(36, 36)
        Me.tbVisitorCompany.Text = "Visitor Company"
        '
        'tbCompanyParameters
        '
        Me.tbCompanyParameters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCompanyParameters.Image = My.Resources.Resources.Settings
        Me.tbCompanyParameters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCompanyParameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCompanyParameters.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbCompanyParameters.Name = "tbCompanyParameters"
        Me.tbCompanyParameters.Size = New System.Drawing.Size(36, 36)
        Me.tbCompanyParameters.Text = "Company Parameters"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'tbAuthorization
        '
        Me.tbAuthorization.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAuthorization.Image = My.Resources.Resources.id_card_ok
        Me.tbAuthorization.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAuthorization.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAuthorization.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbAuthorization.Name = "tbAuthorization"
        Me.tbAuthorization.Size = New System.Drawing.Size(36, 36)
        Me.tbAuthorization.Text = "Authorization"
        '
        'tbGatePassEntry
        '
        Me.tbGatePassEntry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGatePassEntry.Image = My.Resources.Resources.vcardNew
        Me.tbGatePassEntry.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGatePassEntry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbGatePassEntry.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbGatePassEntry.Name = "tbGatePassEntry"
        Me.tbGatePassEntry.Size = New System.Drawing.Size(36, 36)
        Me.tbGatePassEntry.Text = "GatePass Entry"
        '
        'tbSendMessage
        '
        Me.tbSendMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSendMessage.Image = My.Resources.Resources.mail_gif
        Me.tbSendMessage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSendMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSendMessage.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbSendMessage.Name = "tbSendMessage"
        Me.tbSendMessage.Size = New System.Drawing.Size(36, 36)
        Me.tbSendMessage.Text = "Send Message"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'tbCurrentVisitors
        '
        Me.tbCurrentVisitors.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCurrentVisitors.Image = My.Resources.Resources.vueminder_calendar_lite_home___education_calendars___planners_108450
        Me.tbCurrentVisitors.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCurrentVisitors.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCurrentVisitors.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbCurrentVisitors.Name = "tbCurrentVisitors"
        Me.tbCurrentVisitors.Size = New System.Drawing.Size(36, 36)
        Me.tbCurrentVisitors.Text = "Current Visitors"
        '
        'tbOnlineUsers
        '
        Me.tbOnlineUsers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOnlineUsers.Image = My.Resources.Resources.users
        Me.tbOnlineUsers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOnlineUsers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOnlineUsers.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbOnlineUsers.Name = "tbOnlineUsers"
        Me.tbOnlineUsers.Size = New System.Drawing.Size(36, 36)
        Me.tbOnlineUsers.Text = "Online Users"
        '
        'tbVisitorHistory
        '
        Me.tbVisitorHistory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbVisitorHistory.Image = My.Resources.Resources.URL_history_icon1
        Me.tbVisitorHistory.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbVisitorHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbVisitorHistory.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbVisitorHistory.Name = "tbVisitorHistory"
        Me.tbVisitorHistory.Size = New System.Drawing.Size(36, 36)
        Me.tbVisitorHistory.Text = "Visitor History"
        '
        'tbVisitorsInbox
        '
        Me.tbVisitorsInbox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbVisitorsInbox.Image = My.Resources.Resources.Fix_My_Inbox_icon
        Me.tbVisitorsInbox.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbVisitorsInbox.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbVisitorsInbox.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbVisitorsInbox.Name = "tbVisitorsInbox"
        Me.tbVisitorsInbox.Size = New System.Drawing.Size(36, 36)
        Me.tbVisitorsInbox.Text = "Visitor Inbox"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'tbReports
        '
        Me.tbReports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbReports.Image = My.Resources.Resources.icon_report
        Me.tbReports.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbReports.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbReports.Name = "tbReports"
        Me.tbReports.Size = New System.Drawing.Size(36, 36)
        Me.tbReports.Text = "Reports"
        '
        'tbBackupDatabase
        '
        Me.tbBackupDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBackupDatabase.Image = My.Resources.Resources.icon_backup
        Me.tbBackupDatabase.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbBackupDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBackupDatabase.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbBackupDatabase.Name = "tbBackupDatabase"
        Me.tbBackupDatabase.Size = New System.Drawing.Size(36, 36)
        Me.tbBackupDatabase.Text = "Backup Database"
        '
        'tbUserParameters
        '
        Me.tbUserParameters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbUserParameters.Image = My.Resources.Resources.Menu_Account
        Me.tbUserParameters.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbUserParameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUserParameters.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbUserParameters.Name = "tbUserParameters"
        Me.tbUserParameters.Size = New System.Drawing.Size(36, 36)
        Me.tbUserParameters.Text = "User Account"
        '
        'tbLogOff
        '
        Me.tbLogOff.AutoSize = False
        Me.tbLogOff.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLogOff.Image = My.Resources.Resources.logoutIconBW
        Me.tbLogOff.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLogOff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLogOff.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbLogOff.Name = "tbLogOff"
        Me.tbLogOff.Size = New System.Drawing.Size(36, 36)
        Me.tbLogOff.Text = "LogOff"
        '
        'timerForLogout
        '
        Me.timerForLogout.Interval = 50000
        '
        'frm_Main
        '
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(728, 465)
        Me.Controls.Add(Me.tbFenteTec)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.StatusBarMain)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frm_Main"
        Me.Text = "FenteTec"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cntxtSystemTray.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.cntxtToolBarViews.ResumeLayout(False)
        CType(Me.ProjectDefinition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SerialNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Version, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Patch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Site, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbptotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbFenteTec.ResumeLayout(False)
        Me.tbFenteTec.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
