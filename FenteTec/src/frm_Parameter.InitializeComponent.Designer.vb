Partial Class frm_Parameter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Parameter))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIPAddress = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCompanyAddress = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.cntxtLogo = New System.Windows.Forms.ContextMenu
        Me.mnuInsertLogo = New System.Windows.Forms.MenuItem
        Me.mnuRemoveLogo = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.openLogo = New System.Windows.Forms.OpenFileDialog
        Me.chkPurpose = New System.Windows.Forms.CheckBox
        Me.chkShowHelpMsges = New System.Windows.Forms.CheckBox
        Me.chkBroadcast = New System.Windows.Forms.CheckBox
        Me.chkDesignation = New System.Windows.Forms.CheckBox
        Me.grpVisitorColorStatus = New System.Windows.Forms.GroupBox
        Me.btnVisitorStatusMeetingOver = New System.Windows.Forms.Button
        Me.txtVisitorStatusMeetingOver = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnVisitorStatusWaiting = New System.Windows.Forms.Button
        Me.btnVisitorStatusRejected = New System.Windows.Forms.Button
        Me.txtVisitorStatusWaiting = New System.Windows.Forms.TextBox
        Me.txtVisitorStatusRejected = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnVisitorStatusLeft = New System.Windows.Forms.Button
        Me.btnVisitorStatusPreApproved = New System.Windows.Forms.Button
        Me.btnVisitorStatusOverStaying = New System.Windows.Forms.Button
        Me.btnVisitorStatusInside = New System.Windows.Forms.Button
        Me.txtVisitorStatusLeft = New System.Windows.Forms.TextBox
        Me.txtVisitorStatusPreApproved = New System.Windows.Forms.TextBox
        Me.txtVisitorStatusOverStaying = New System.Windows.Forms.TextBox
        Me.txtVisitorStatusInside = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.grpGatePass = New System.Windows.Forms.GroupBox
        Me.cmbLVisitorPass = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSvisitorPass = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbVehiclePass = New System.Windows.Forms.ComboBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.pnlMessage = New System.Windows.Forms.Panel
        Me.lblMessage = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkShowSecurityInUserList = New System.Windows.Forms.CheckBox
        Me.txtldapport = New System.Windows.Forms.TextBox
        Me.lblldapport = New System.Windows.Forms.Label
        Me.txtLDAPSvrNm = New System.Windows.Forms.TextBox
        Me.lblSerName = New System.Windows.Forms.Label
        Me.txtLDAPServ = New System.Windows.Forms.TextBox
        Me.lblSerIp = New System.Windows.Forms.Label
        Me.chkLDAP = New System.Windows.Forms.CheckBox
        Me.rbTokenStartFrom1 = New System.Windows.Forms.RadioButton
        Me.rbTokenContinuous = New System.Windows.Forms.RadioButton
        Me.chkAutoGenerateToken = New System.Windows.Forms.CheckBox
        Me.chkReadonly = New System.Windows.Forms.CheckBox
        Me.Autho = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.numDisplayTime = New System.Windows.Forms.NumericUpDown
        Me.numHideTime = New System.Windows.Forms.NumericUpDown
        Me.numRemindersCount = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkOfflineAuthorize = New System.Windows.Forms.CheckBox
        Me.pnl2Way = New System.Windows.Forms.Panel
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtSend2WayForTime = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtSend2WayNoResponseTime = New System.Windows.Forms.TextBox
        Me.chkSend2WaySMS = New System.Windows.Forms.CheckBox
        Me.rdGateUserAllow = New System.Windows.Forms.RadioButton
        Me.Label36 = New System.Windows.Forms.Label
        Me.rdRejectVisitor = New System.Windows.Forms.RadioButton
        Me.lbltime = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtNetNoResponseTime = New System.Windows.Forms.TextBox
        Me.chkNetSendSms = New System.Windows.Forms.CheckBox
        Me.rd2waysms = New System.Windows.Forms.RadioButton
        Me.rd1WaySMS = New System.Windows.Forms.RadioButton
        Me.rdNetwork = New System.Windows.Forms.RadioButton
        Me.chkAuthorizationRequired = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Material = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbReqAuth = New System.Windows.Forms.ComboBox
        Me.nudreqAuth = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkAuthorizer = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbMaterialPrintFormat = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.SMS = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkSMSThankyou = New System.Windows.Forms.CheckBox
        Me.chkSMSAppCancel = New System.Windows.Forms.CheckBox
        Me.chkSMSAPPInfo = New System.Windows.Forms.CheckBox
        Me.chkSMSAutho = New System.Windows.Forms.CheckBox
        Me.chkSMSWelcome = New System.Windows.Forms.CheckBox
        Me.grp1Way = New System.Windows.Forms.GroupBox
        Me.rdDefault2 = New System.Windows.Forms.RadioButton
        Me.rdDefault1 = New System.Windows.Forms.RadioButton
        Me.txtSMSUserID = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtSenderID2 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtSenderID1 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtSMSPassword = New System.Windows.Forms.TextBox
        Me.Modem = New System.Windows.Forms.TabPage
        Me.grp2Way = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.cmbPort = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmbDataBit = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmbStopBit = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmbParity = New System.Windows.Forms.ComboBox
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox
        Me.grpresponse = New System.Windows.Forms.GroupBox
        Me.chkAllowResponse = New System.Windows.Forms.CheckBox
        Me.chkRejectResponse = New System.Windows.Forms.CheckBox
        Me.txtallow = New System.Windows.Forms.TextBox
        Me.txtreject = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.CardScan = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.dtgGate = New System.Windows.Forms.DataGridView
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.chkStoreCardImg = New System.Windows.Forms.CheckBox
        Me.chkCardAuthorization = New System.Windows.Forms.CheckBox
        Me.cmbCardScan = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Vechile = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVisitorColorStatus.SuspendLayout()
        Me.grpGatePass.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlMessage.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Autho.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.numDisplayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHideTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRemindersCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.pnl2Way.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Material.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudreqAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SMS.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grp1Way.SuspendLayout()
        Me.Modem.SuspendLayout()
        Me.grp2Way.SuspendLayout()
        Me.grpresponse.SuspendLayout()
        Me.CardScan.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.dtgGate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.Vechile.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Company Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIPAddress.Location = New System.Drawing.Point(97, 136)
        Me.txtIPAddress.MaxLength = 30
        Me.txtIPAddress.Multiline = True
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(260, 20)
        Me.txtIPAddress.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(39, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Server IP"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompanyAddress
        '
        Me.txtCompanyAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyAddress.Location = New System.Drawing.Point(97, 48)
        Me.txtCompanyAddress.MaxLength = 255
        Me.txtCompanyAddress.Multiline = True
        Me.txtCompanyAddress.Name = "txtCompanyAddress"
        Me.txtCompanyAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCompanyAddress.Size = New System.Drawing.Size(260, 53)
        Me.txtCompanyAddress.TabIndex = 1
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(97, 109)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Multiline = True
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(260, 20)
        Me.txtPhone.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Company Phone"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicLogo
        '
        Me.PicLogo.BackColor = System.Drawing.Color.Transparent
        Me.PicLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicLogo.ContextMenu = Me.cntxtLogo
        Me.PicLogo.Image = My.Resources.Resources.NoImage
        Me.PicLogo.Location = New System.Drawing.Point(423, 41)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(122, 112)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLogo.TabIndex = 47
        Me.PicLogo.TabStop = False
        '
        'cntxtLogo
        '
        Me.cntxtLogo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInsertLogo, Me.mnuRemoveLogo})
        '
        'mnuInsertLogo
        '
        Me.mnuInsertLogo.Index = 0
        Me.mnuInsertLogo.Text = "&Insert Logo"
        '
        'mnuRemoveLogo
        '
        Me.mnuRemoveLogo.Index = 1
        Me.mnuRemoveLogo.Text = "&Remove Logo"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Company Add."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyName.Location = New System.Drawing.Point(97, 20)
        Me.txtCompanyName.MaxLength = 80
        Me.txtCompanyName.Multiline = True
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(260, 20)
        Me.txtCompanyName.TabIndex = 0
        '
        'chkPurpose
        '
        Me.chkPurpose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPurpose.Location = New System.Drawing.Point(11, 58)
        Me.chkPurpose.Name = "chkPurpose"
        Me.chkPurpose.Size = New System.Drawing.Size(132, 17)
        Me.chkPurpose.TabIndex = 2
        Me.chkPurpose.Text = "Purpose Required"
        '
        'chkShowHelpMsges
        '
        Me.chkShowHelpMsges.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowHelpMsges.Location = New System.Drawing.Point(11, 36)
        Me.chkShowHelpMsges.Name = "chkShowHelpMsges"
        Me.chkShowHelpMsges.Size = New System.Drawing.Size(138, 17)
        Me.chkShowHelpMsges.TabIndex = 1
        Me.chkShowHelpMsges.Text = "Show Help Messages"
        '
        'chkBroadcast
        '
        Me.chkBroadcast.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBroadcast.Location = New System.Drawing.Point(11, 165)
        Me.chkBroadcast.Name = "chkBroadcast"
        Me.chkBroadcast.Size = New System.Drawing.Size(138, 17)
        Me.chkBroadcast.TabIndex = 7
        Me.chkBroadcast.Text = "Broadcast User Status"
        '
        'chkDesignation
        '
        Me.chkDesignation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesignation.Location = New System.Drawing.Point(11, 17)
        Me.chkDesignation.Name = "chkDesignation"
        Me.chkDesignation.Size = New System.Drawing.Size(132, 17)
        Me.chkDesignation.TabIndex = 0
        Me.chkDesignation.Text = "Designation Required"
        '
        'grpVisitorColorStatus
        '
        Me.grpVisitorColorStatus.BackColor = System.Drawing.Color.Transparent
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusMeetingOver)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusMeetingOver)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label17)
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusWaiting)
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusRejected)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusWaiting)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusRejected)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label15)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label12)
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusLeft)
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusPreApproved)
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusOverStaying)
        Me.grpVisitorColorStatus.Controls.Add(Me.btnVisitorStatusInside)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusLeft)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusPreApproved)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusOverStaying)
        Me.grpVisitorColorStatus.Controls.Add(Me.txtVisitorStatusInside)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label16)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label6)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label11)
        Me.grpVisitorColorStatus.Controls.Add(Me.Label13)
        Me.grpVisitorColorStatus.Location = New System.Drawing.Point(9, 8)
        Me.grpVisitorColorStatus.Name = "grpVisitorColorStatus"
        Me.grpVisitorColorStatus.Size = New System.Drawing.Size(569, 126)
        Me.grpVisitorColorStatus.TabIndex = 3
        Me.grpVisitorColorStatus.TabStop = False
        Me.grpVisitorColorStatus.Text = "Visitor Status Color"
        '
        'btnVisitorStatusMeetingOver
        '
        Me.btnVisitorStatusMeetingOver.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusMeetingOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusMeetingOver.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusMeetingOver.Location = New System.Drawing.Point(537, 70)
        Me.btnVisitorStatusMeetingOver.Name = "btnVisitorStatusMeetingOver"
        Me.btnVisitorStatusMeetingOver.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusMeetingOver.TabIndex = 13
        Me.btnVisitorStatusMeetingOver.Text = "..."
        '
        'txtVisitorStatusMeetingOver
        '
        Me.txtVisitorStatusMeetingOver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusMeetingOver.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusMeetingOver.Location = New System.Drawing.Point(421, 70)
        Me.txtVisitorStatusMeetingOver.MaxLength = 30
        Me.txtVisitorStatusMeetingOver.Name = "txtVisitorStatusMeetingOver"
        Me.txtVisitorStatusMeetingOver.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusMeetingOver.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(342, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 69
        Me.Label17.Text = "Meeting Over"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnVisitorStatusWaiting
        '
        Me.btnVisitorStatusWaiting.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusWaiting.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusWaiting.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusWaiting.Location = New System.Drawing.Point(537, 44)
        Me.btnVisitorStatusWaiting.Name = "btnVisitorStatusWaiting"
        Me.btnVisitorStatusWaiting.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusWaiting.TabIndex = 11
        Me.btnVisitorStatusWaiting.Text = "..."
        '
        'btnVisitorStatusRejected
        '
        Me.btnVisitorStatusRejected.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusRejected.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusRejected.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusRejected.Location = New System.Drawing.Point(537, 18)
        Me.btnVisitorStatusRejected.Name = "btnVisitorStatusRejected"
        Me.btnVisitorStatusRejected.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusRejected.TabIndex = 9
        Me.btnVisitorStatusRejected.Text = "..."
        '
        'txtVisitorStatusWaiting
        '
        Me.txtVisitorStatusWaiting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusWaiting.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusWaiting.Location = New System.Drawing.Point(421, 44)
        Me.txtVisitorStatusWaiting.MaxLength = 30
        Me.txtVisitorStatusWaiting.Name = "txtVisitorStatusWaiting"
        Me.txtVisitorStatusWaiting.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusWaiting.TabIndex = 10
        '
        'txtVisitorStatusRejected
        '
        Me.txtVisitorStatusRejected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusRejected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusRejected.Location = New System.Drawing.Point(421, 18)
        Me.txtVisitorStatusRejected.MaxLength = 30
        Me.txtVisitorStatusRejected.Name = "txtVisitorStatusRejected"
        Me.txtVisitorStatusRejected.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusRejected.TabIndex = 8
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(364, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 13)
        Me.Label15.TabIndex = 66
        Me.Label15.Text = "Rejected"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(371, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Waiting"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnVisitorStatusLeft
        '
        Me.btnVisitorStatusLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusLeft.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusLeft.Location = New System.Drawing.Point(213, 43)
        Me.btnVisitorStatusLeft.Name = "btnVisitorStatusLeft"
        Me.btnVisitorStatusLeft.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusLeft.TabIndex = 3
        Me.btnVisitorStatusLeft.Text = "..."
        '
        'btnVisitorStatusPreApproved
        '
        Me.btnVisitorStatusPreApproved.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusPreApproved.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusPreApproved.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusPreApproved.Location = New System.Drawing.Point(213, 97)
        Me.btnVisitorStatusPreApproved.Name = "btnVisitorStatusPreApproved"
        Me.btnVisitorStatusPreApproved.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusPreApproved.TabIndex = 7
        Me.btnVisitorStatusPreApproved.Text = "..."
        '
        'btnVisitorStatusOverStaying
        '
        Me.btnVisitorStatusOverStaying.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusOverStaying.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusOverStaying.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusOverStaying.Location = New System.Drawing.Point(213, 70)
        Me.btnVisitorStatusOverStaying.Name = "btnVisitorStatusOverStaying"
        Me.btnVisitorStatusOverStaying.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusOverStaying.TabIndex = 5
        Me.btnVisitorStatusOverStaying.Text = "..."
        '
        'btnVisitorStatusInside
        '
        Me.btnVisitorStatusInside.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnVisitorStatusInside.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVisitorStatusInside.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisitorStatusInside.Location = New System.Drawing.Point(213, 18)
        Me.btnVisitorStatusInside.Name = "btnVisitorStatusInside"
        Me.btnVisitorStatusInside.Size = New System.Drawing.Size(26, 21)
        Me.btnVisitorStatusInside.TabIndex = 1
        Me.btnVisitorStatusInside.Text = "..."
        '
        'txtVisitorStatusLeft
        '
        Me.txtVisitorStatusLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusLeft.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusLeft.Location = New System.Drawing.Point(97, 43)
        Me.txtVisitorStatusLeft.MaxLength = 30
        Me.txtVisitorStatusLeft.Name = "txtVisitorStatusLeft"
        Me.txtVisitorStatusLeft.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusLeft.TabIndex = 2
        '
        'txtVisitorStatusPreApproved
        '
        Me.txtVisitorStatusPreApproved.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusPreApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusPreApproved.Location = New System.Drawing.Point(97, 97)
        Me.txtVisitorStatusPreApproved.MaxLength = 30
        Me.txtVisitorStatusPreApproved.Name = "txtVisitorStatusPreApproved"
        Me.txtVisitorStatusPreApproved.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusPreApproved.TabIndex = 6
        '
        'txtVisitorStatusOverStaying
        '
        Me.txtVisitorStatusOverStaying.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusOverStaying.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusOverStaying.Location = New System.Drawing.Point(97, 70)
        Me.txtVisitorStatusOverStaying.MaxLength = 30
        Me.txtVisitorStatusOverStaying.Name = "txtVisitorStatusOverStaying"
        Me.txtVisitorStatusOverStaying.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusOverStaying.TabIndex = 4
        '
        'txtVisitorStatusInside
        '
        Me.txtVisitorStatusInside.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVisitorStatusInside.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorStatusInside.Location = New System.Drawing.Point(97, 18)
        Me.txtVisitorStatusInside.MaxLength = 30
        Me.txtVisitorStatusInside.Name = "txtVisitorStatusInside"
        Me.txtVisitorStatusInside.Size = New System.Drawing.Size(116, 21)
        Me.txtVisitorStatusInside.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(54, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 58
        Me.Label16.Text = "Inside"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(17, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Pre Approved"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(64, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 13)
        Me.Label11.TabIndex = 56
        Me.Label11.Text = "Left"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(23, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(67, 13)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "OverStaying"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpGatePass
        '
        Me.grpGatePass.BackColor = System.Drawing.Color.Transparent
        Me.grpGatePass.Controls.Add(Me.cmbLVisitorPass)
        Me.grpGatePass.Controls.Add(Me.Label3)
        Me.grpGatePass.Controls.Add(Me.cmbSvisitorPass)
        Me.grpGatePass.Controls.Add(Me.Label4)
        Me.grpGatePass.Location = New System.Drawing.Point(9, 8)
        Me.grpGatePass.Name = "grpGatePass"
        Me.grpGatePass.Size = New System.Drawing.Size(569, 69)
        Me.grpGatePass.TabIndex = 0
        Me.grpGatePass.TabStop = False
        Me.grpGatePass.Text = "Gate Pass Format"
        '
        'cmbLVisitorPass
        '
        Me.cmbLVisitorPass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLVisitorPass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLVisitorPass.Location = New System.Drawing.Point(142, 41)
        Me.cmbLVisitorPass.Name = "cmbLVisitorPass"
        Me.cmbLVisitorPass.Size = New System.Drawing.Size(140, 21)
        Me.cmbLVisitorPass.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "BRISATIA  Pass Print format"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSvisitorPass
        '
        Me.cmbSvisitorPass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSvisitorPass.DropDownWidth = 175
        Me.cmbSvisitorPass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSvisitorPass.Location = New System.Drawing.Point(142, 15)
        Me.cmbSvisitorPass.Name = "cmbSvisitorPass"
        Me.cmbSvisitorPass.Size = New System.Drawing.Size(140, 21)
        Me.cmbSvisitorPass.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Visitor Pass Print format"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVehiclePass
        '
        Me.cmbVehiclePass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVehiclePass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVehiclePass.Location = New System.Drawing.Point(136, 20)
        Me.cmbVehiclePass.Name = "cmbVehiclePass"
        Me.cmbVehiclePass.Size = New System.Drawing.Size(102, 21)
        Me.cmbVehiclePass.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Controls.Add(Me.lblHeading)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(598, 30)
        Me.Panel3.TabIndex = 10
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(6, 7)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(84, 16)
        Me.lblHeading.TabIndex = 1
        Me.lblHeading.Text = "Parameters"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.cmdCancel)
        Me.Panel5.Controls.Add(Me.pnlMessage)
        Me.Panel5.Controls.Add(Me.cmdSave)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 428)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(598, 36)
        Me.Panel5.TabIndex = 1
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(525, 2)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(68, 30)
        Me.cmdCancel.TabIndex = 45
        Me.cmdCancel.Text = "Close"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'pnlMessage
        '
        Me.pnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessage.Controls.Add(Me.lblMessage)
        Me.pnlMessage.Location = New System.Drawing.Point(8, 6)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(325, 24)
        Me.pnlMessage.TabIndex = 31
        '
        'lblMessage
        '
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(323, 22)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.Image = My.Resources.Resources.Ok
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(455, 2)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(68, 30)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "OK"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.Autho)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.Material)
        Me.TabControl1.Controls.Add(Me.SMS)
        Me.TabControl1.Controls.Add(Me.Modem)
        Me.TabControl1.Controls.Add(Me.CardScan)
        Me.TabControl1.Controls.Add(Me.Vechile)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(51, 22)
        Me.TabControl1.Location = New System.Drawing.Point(0, 30)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(3, 2)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(598, 398)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(590, 368)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Company"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtCompanyName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtIPAddress)
        Me.GroupBox1.Controls.Add(Me.PicLogo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCompanyAddress)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(569, 172)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Company Information"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(439, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(78, 13)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "Company Logo"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.grpGatePass)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(590, 368)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Gate Pass"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.chkShowSecurityInUserList)
        Me.GroupBox2.Controls.Add(Me.txtldapport)
        Me.GroupBox2.Controls.Add(Me.lblldapport)
        Me.GroupBox2.Controls.Add(Me.txtLDAPSvrNm)
        Me.GroupBox2.Controls.Add(Me.lblSerName)
        Me.GroupBox2.Controls.Add(Me.txtLDAPServ)
        Me.GroupBox2.Controls.Add(Me.lblSerIp)
        Me.GroupBox2.Controls.Add(Me.chkLDAP)
        Me.GroupBox2.Controls.Add(Me.rbTokenStartFrom1)
        Me.GroupBox2.Controls.Add(Me.rbTokenContinuous)
        Me.GroupBox2.Controls.Add(Me.chkAutoGenerateToken)
        Me.GroupBox2.Controls.Add(Me.chkReadonly)
        Me.GroupBox2.Controls.Add(Me.chkPurpose)
        Me.GroupBox2.Controls.Add(Me.chkDesignation)
        Me.GroupBox2.Controls.Add(Me.chkShowHelpMsges)
        Me.GroupBox2.Controls.Add(Me.chkBroadcast)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(569, 281)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Gate Pass Parameters"
        '
        'chkShowSecurityInUserList
        '
        Me.chkShowSecurityInUserList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSecurityInUserList.Location = New System.Drawing.Point(11, 259)
        Me.chkShowSecurityInUserList.Name = "chkShowSecurityInUserList"
        Me.chkShowSecurityInUserList.Size = New System.Drawing.Size(297, 17)
        Me.chkShowSecurityInUserList.TabIndex = 15
        Me.chkShowSecurityInUserList.Text = "Show Security User In User List"
        '
        'txtldapport
        '
        Me.txtldapport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtldapport.Location = New System.Drawing.Point(325, 210)
        Me.txtldapport.MaxLength = 30
        Me.txtldapport.Multiline = True
        Me.txtldapport.Name = "txtldapport"
        Me.txtldapport.Size = New System.Drawing.Size(77, 20)
        Me.txtldapport.TabIndex = 12
        '
        'lblldapport
        '
        Me.lblldapport.AutoSize = True
        Me.lblldapport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblldapport.Location = New System.Drawing.Point(292, 213)
        Me.lblldapport.Name = "lblldapport"
        Me.lblldapport.Size = New System.Drawing.Size(27, 13)
        Me.lblldapport.TabIndex = 11
        Me.lblldapport.Text = "Port"
        Me.lblldapport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLDAPSvrNm
        '
        Me.txtLDAPSvrNm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDAPSvrNm.Location = New System.Drawing.Point(142, 236)
        Me.txtLDAPSvrNm.MaxLength = 30
        Me.txtLDAPSvrNm.Multiline = True
        Me.txtLDAPSvrNm.Name = "txtLDAPSvrNm"
        Me.txtLDAPSvrNm.Size = New System.Drawing.Size(260, 20)
        Me.txtLDAPSvrNm.TabIndex = 14
        '
        'lblSerName
        '
        Me.lblSerName.AutoSize = True
        Me.lblSerName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerName.Location = New System.Drawing.Point(32, 236)
        Me.lblSerName.Name = "lblSerName"
        Me.lblSerName.Size = New System.Drawing.Size(97, 13)
        Me.lblSerName.TabIndex = 13
        Me.lblSerName.Text = "LDAP Server Name"
        Me.lblSerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLDAPServ
        '
        Me.txtLDAPServ.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDAPServ.Location = New System.Drawing.Point(142, 210)
        Me.txtLDAPServ.MaxLength = 30
        Me.txtLDAPServ.Multiline = True
        Me.txtLDAPServ.Name = "txtLDAPServ"
        Me.txtLDAPServ.Size = New System.Drawing.Size(144, 20)
        Me.txtLDAPServ.TabIndex = 10
        '
        'lblSerIp
        '
        Me.lblSerIp.AutoSize = True
        Me.lblSerIp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerIp.Location = New System.Drawing.Point(49, 210)
        Me.lblSerIp.Name = "lblSerIp"
        Me.lblSerIp.Size = New System.Drawing.Size(80, 13)
        Me.lblSerIp.TabIndex = 9
        Me.lblSerIp.Text = "LDAP Server IP"
        Me.lblSerIp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkLDAP
        '
        Me.chkLDAP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLDAP.Location = New System.Drawing.Point(11, 190)
        Me.chkLDAP.Name = "chkLDAP"
        Me.chkLDAP.Size = New System.Drawing.Size(172, 17)
        Me.chkLDAP.TabIndex = 8
        Me.chkLDAP.Text = "LDAP Authorization Required"
        '
        'rbTokenStartFrom1
        '
        Me.rbTokenStartFrom1.AutoSize = True
        Me.rbTokenStartFrom1.Location = New System.Drawing.Point(49, 142)
        Me.rbTokenStartFrom1.Name = "rbTokenStartFrom1"
        Me.rbTokenStartFrom1.Size = New System.Drawing.Size(162, 17)
        Me.rbTokenStartFrom1.TabIndex = 6
        Me.rbTokenStartFrom1.Tag = "2"
        Me.rbTokenStartFrom1.Text = "Every New Day Start From 1"
        Me.rbTokenStartFrom1.UseVisualStyleBackColor = True
        '
        'rbTokenContinuous
        '
        Me.rbTokenContinuous.AutoSize = True
        Me.rbTokenContinuous.Location = New System.Drawing.Point(49, 121)
        Me.rbTokenContinuous.Name = "rbTokenContinuous"
        Me.rbTokenContinuous.Size = New System.Drawing.Size(79, 17)
        Me.rbTokenContinuous.TabIndex = 5
        Me.rbTokenContinuous.Tag = "2"
        Me.rbTokenContinuous.Text = "Continuous"
        Me.rbTokenContinuous.UseVisualStyleBackColor = True
        '
        'chkAutoGenerateToken
        '
        Me.chkAutoGenerateToken.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoGenerateToken.Location = New System.Drawing.Point(11, 101)
        Me.chkAutoGenerateToken.Name = "chkAutoGenerateToken"
        Me.chkAutoGenerateToken.Size = New System.Drawing.Size(207, 17)
        Me.chkAutoGenerateToken.TabIndex = 4
        Me.chkAutoGenerateToken.Text = "Auto Generate Token Number"
        '
        'chkReadonly
        '
        Me.chkReadonly.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReadonly.Location = New System.Drawing.Point(11, 79)
        Me.chkReadonly.Name = "chkReadonly"
        Me.chkReadonly.Size = New System.Drawing.Size(132, 17)
        Me.chkReadonly.TabIndex = 3
        Me.chkReadonly.Text = "Purpose Read-Only"
        '
        'Autho
        '
        Me.Autho.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.Autho.Controls.Add(Me.GroupBox12)
        Me.Autho.Controls.Add(Me.GroupBox8)
        Me.Autho.Location = New System.Drawing.Point(4, 26)
        Me.Autho.Name = "Autho"
        Me.Autho.Size = New System.Drawing.Size(590, 368)
        Me.Autho.TabIndex = 7
        Me.Autho.Text = "Authorization"
        Me.Autho.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.numDisplayTime)
        Me.GroupBox12.Controls.Add(Me.numHideTime)
        Me.GroupBox12.Controls.Add(Me.numRemindersCount)
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Controls.Add(Me.Label10)
        Me.GroupBox12.Controls.Add(Me.Label8)
        Me.GroupBox12.Location = New System.Drawing.Point(10, 212)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(569, 98)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        '
        'numDisplayTime
        '
        Me.numDisplayTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numDisplayTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numDisplayTime.Location = New System.Drawing.Point(267, 15)
        Me.numDisplayTime.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numDisplayTime.Name = "numDisplayTime"
        Me.numDisplayTime.Size = New System.Drawing.Size(48, 21)
        Me.numDisplayTime.TabIndex = 0
        Me.numDisplayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numDisplayTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numHideTime
        '
        Me.numHideTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numHideTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numHideTime.Location = New System.Drawing.Point(267, 41)
        Me.numHideTime.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numHideTime.Name = "numHideTime"
        Me.numHideTime.Size = New System.Drawing.Size(48, 21)
        Me.numHideTime.TabIndex = 1
        Me.numHideTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numHideTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numRemindersCount
        '
        Me.numRemindersCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numRemindersCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numRemindersCount.Location = New System.Drawing.Point(267, 67)
        Me.numRemindersCount.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.numRemindersCount.Name = "numRemindersCount"
        Me.numRemindersCount.Size = New System.Drawing.Size(48, 21)
        Me.numRemindersCount.TabIndex = 2
        Me.numRemindersCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numRemindersCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(22, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(236, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Total Authorization Message Display Time (Sec) "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(31, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(227, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Total Authorization Message Hide Time (Sec.) "
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(36, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(222, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "No. of Reminders for Authorization Message "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.chkOfflineAuthorize)
        Me.GroupBox8.Controls.Add(Me.pnl2Way)
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Controls.Add(Me.txtNetNoResponseTime)
        Me.GroupBox8.Controls.Add(Me.chkNetSendSms)
        Me.GroupBox8.Controls.Add(Me.rd2waysms)
        Me.GroupBox8.Controls.Add(Me.rd1WaySMS)
        Me.GroupBox8.Controls.Add(Me.rdNetwork)
        Me.GroupBox8.Controls.Add(Me.chkAuthorizationRequired)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(569, 208)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Authorization Parameter"
        '
        'chkOfflineAuthorize
        '
        Me.chkOfflineAuthorize.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOfflineAuthorize.Location = New System.Drawing.Point(11, 184)
        Me.chkOfflineAuthorize.Name = "chkOfflineAuthorize"
        Me.chkOfflineAuthorize.Size = New System.Drawing.Size(202, 17)
        Me.chkOfflineAuthorize.TabIndex = 55
        Me.chkOfflineAuthorize.Text = "Auto Authorize If User Is offline."
        '
        'pnl2Way
        '
        Me.pnl2Way.Controls.Add(Me.Label35)
        Me.pnl2Way.Controls.Add(Me.txtSend2WayForTime)
        Me.pnl2Way.Controls.Add(Me.Label34)
        Me.pnl2Way.Controls.Add(Me.txtSend2WayNoResponseTime)
        Me.pnl2Way.Controls.Add(Me.chkSend2WaySMS)
        Me.pnl2Way.Controls.Add(Me.rdGateUserAllow)
        Me.pnl2Way.Controls.Add(Me.Label36)
        Me.pnl2Way.Controls.Add(Me.rdRejectVisitor)
        Me.pnl2Way.Controls.Add(Me.lbltime)
        Me.pnl2Way.Controls.Add(Me.Label38)
        Me.pnl2Way.Location = New System.Drawing.Point(40, 124)
        Me.pnl2Way.Name = "pnl2Way"
        Me.pnl2Way.Size = New System.Drawing.Size(499, 56)
        Me.pnl2Way.TabIndex = 54
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(407, 7)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 13)
        Me.Label35.TabIndex = 58
        Me.Label35.Text = "times"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSend2WayForTime
        '
        Me.txtSend2WayForTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSend2WayForTime.Location = New System.Drawing.Point(365, 4)
        Me.txtSend2WayForTime.MaxLength = 8
        Me.txtSend2WayForTime.Name = "txtSend2WayForTime"
        Me.txtSend2WayForTime.Size = New System.Drawing.Size(39, 21)
        Me.txtSend2WayForTime.TabIndex = 57
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(301, 7)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 13)
        Me.Label34.TabIndex = 56
        Me.Label34.Text = "minutes for"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSend2WayNoResponseTime
        '
        Me.txtSend2WayNoResponseTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSend2WayNoResponseTime.Location = New System.Drawing.Point(259, 4)
        Me.txtSend2WayNoResponseTime.MaxLength = 8
        Me.txtSend2WayNoResponseTime.Name = "txtSend2WayNoResponseTime"
        Me.txtSend2WayNoResponseTime.Size = New System.Drawing.Size(39, 21)
        Me.txtSend2WayNoResponseTime.TabIndex = 55
        '
        'chkSend2WaySMS
        '
        Me.chkSend2WaySMS.AutoSize = True
        Me.chkSend2WaySMS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSend2WaySMS.Location = New System.Drawing.Point(28, 7)
        Me.chkSend2WaySMS.Name = "chkSend2WaySMS"
        Me.chkSend2WaySMS.Size = New System.Drawing.Size(233, 17)
        Me.chkSend2WaySMS.TabIndex = 54
        Me.chkSend2WaySMS.Text = "Send 2 - Way SMS if no response for every"
        '
        'rdGateUserAllow
        '
        Me.rdGateUserAllow.AutoSize = True
        Me.rdGateUserAllow.Checked = True
        Me.rdGateUserAllow.Location = New System.Drawing.Point(368, 30)
        Me.rdGateUserAllow.Name = "rdGateUserAllow"
        Me.rdGateUserAllow.Size = New System.Drawing.Size(121, 17)
        Me.rdGateUserAllow.TabIndex = 53
        Me.rdGateUserAllow.TabStop = True
        Me.rdGateUserAllow.Tag = "2"
        Me.rdGateUserAllow.Text = "Gate User can Allow"
        Me.rdGateUserAllow.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(27, 31)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(94, 13)
        Me.Label36.TabIndex = 49
        Me.Label36.Text = "If no response for"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdRejectVisitor
        '
        Me.rdRejectVisitor.AutoSize = True
        Me.rdRejectVisitor.Location = New System.Drawing.Point(259, 30)
        Me.rdRejectVisitor.Name = "rdRejectVisitor"
        Me.rdRejectVisitor.Size = New System.Drawing.Size(88, 17)
        Me.rdRejectVisitor.TabIndex = 52
        Me.rdRejectVisitor.Tag = "2"
        Me.rdRejectVisitor.Text = "Reject Visitor"
        Me.rdRejectVisitor.UseVisualStyleBackColor = True
        '
        'lbltime
        '
        Me.lbltime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.Location = New System.Drawing.Point(123, 34)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(33, 13)
        Me.lbltime.TabIndex = 50
        Me.lbltime.Text = "time"
        Me.lbltime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(158, 31)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(44, 13)
        Me.Label38.TabIndex = 51
        Me.Label38.Text = "minutes"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(310, 57)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 13)
        Me.Label33.TabIndex = 43
        Me.Label33.Text = "minutes"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNetNoResponseTime
        '
        Me.txtNetNoResponseTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetNoResponseTime.Location = New System.Drawing.Point(266, 55)
        Me.txtNetNoResponseTime.MaxLength = 8
        Me.txtNetNoResponseTime.Name = "txtNetNoResponseTime"
        Me.txtNetNoResponseTime.Size = New System.Drawing.Size(39, 21)
        Me.txtNetNoResponseTime.TabIndex = 4
        '
        'chkNetSendSms
        '
        Me.chkNetSendSms.AutoSize = True
        Me.chkNetSendSms.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNetSendSms.Location = New System.Drawing.Point(66, 58)
        Me.chkNetSendSms.Name = "chkNetSendSms"
        Me.chkNetSendSms.Size = New System.Drawing.Size(205, 17)
        Me.chkNetSendSms.TabIndex = 3
        Me.chkNetSendSms.Text = "Send 2 - Way SMS if no response for "
        '
        'rd2waysms
        '
        Me.rd2waysms.AutoSize = True
        Me.rd2waysms.Location = New System.Drawing.Point(28, 104)
        Me.rd2waysms.Name = "rd2waysms"
        Me.rd2waysms.Size = New System.Drawing.Size(126, 17)
        Me.rd2waysms.TabIndex = 2
        Me.rd2waysms.Tag = "2"
        Me.rd2waysms.Text = "Through GSM Modem"
        Me.rd2waysms.UseVisualStyleBackColor = True
        '
        'rd1WaySMS
        '
        Me.rd1WaySMS.AutoSize = True
        Me.rd1WaySMS.Location = New System.Drawing.Point(28, 81)
        Me.rd1WaySMS.Name = "rd1WaySMS"
        Me.rd1WaySMS.Size = New System.Drawing.Size(134, 17)
        Me.rd1WaySMS.TabIndex = 1
        Me.rd1WaySMS.Tag = "2"
        Me.rd1WaySMS.Text = "Through SMS Gateway"
        Me.rd1WaySMS.UseVisualStyleBackColor = True
        '
        'rdNetwork
        '
        Me.rdNetwork.AutoSize = True
        Me.rdNetwork.Checked = True
        Me.rdNetwork.Location = New System.Drawing.Point(28, 38)
        Me.rdNetwork.Name = "rdNetwork"
        Me.rdNetwork.Size = New System.Drawing.Size(226, 17)
        Me.rdNetwork.TabIndex = 0
        Me.rdNetwork.TabStop = True
        Me.rdNetwork.Tag = "1"
        Me.rdNetwork.Text = "Through network Communication (TCP/IP)"
        Me.rdNetwork.UseVisualStyleBackColor = True
        '
        'chkAuthorizationRequired
        '
        Me.chkAuthorizationRequired.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuthorizationRequired.Location = New System.Drawing.Point(11, 18)
        Me.chkAuthorizationRequired.Name = "chkAuthorizationRequired"
        Me.chkAuthorizationRequired.Size = New System.Drawing.Size(138, 17)
        Me.chkAuthorizationRequired.TabIndex = 0
        Me.chkAuthorizationRequired.Text = "Authorization Required"
        '
        'TabPage3
        '
        Me.TabPage3.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.TabPage3.Controls.Add(Me.grpVisitorColorStatus)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(590, 368)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Status"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Material
        '
        Me.Material.BackColor = System.Drawing.Color.Transparent
        Me.Material.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.Material.Controls.Add(Me.GroupBox4)
        Me.Material.Controls.Add(Me.GroupBox3)
        Me.Material.Location = New System.Drawing.Point(4, 26)
        Me.Material.Name = "Material"
        Me.Material.Size = New System.Drawing.Size(590, 368)
        Me.Material.TabIndex = 3
        Me.Material.Text = "Material I/O"
        Me.Material.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.cmbReqAuth)
        Me.GroupBox4.Controls.Add(Me.nudreqAuth)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.chkAuthorizer)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 65)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(569, 73)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Material I/O Parameters"
        '
        'cmbReqAuth
        '
        Me.cmbReqAuth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReqAuth.DropDownWidth = 60
        Me.cmbReqAuth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReqAuth.Location = New System.Drawing.Point(192, 42)
        Me.cmbReqAuth.Name = "cmbReqAuth"
        Me.cmbReqAuth.Size = New System.Drawing.Size(63, 21)
        Me.cmbReqAuth.TabIndex = 2
        '
        'nudreqAuth
        '
        Me.nudreqAuth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nudreqAuth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudreqAuth.Location = New System.Drawing.Point(139, 42)
        Me.nudreqAuth.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudreqAuth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudreqAuth.Name = "nudreqAuth"
        Me.nudreqAuth.Size = New System.Drawing.Size(47, 21)
        Me.nudreqAuth.TabIndex = 1
        Me.nudreqAuth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudreqAuth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(27, 46)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(109, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "No. of Authorizations"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAuthorizer
        '
        Me.chkAuthorizer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuthorizer.Location = New System.Drawing.Point(15, 23)
        Me.chkAuthorizer.Name = "chkAuthorizer"
        Me.chkAuthorizer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAuthorizer.Size = New System.Drawing.Size(138, 17)
        Me.chkAuthorizer.TabIndex = 0
        Me.chkAuthorizer.Text = "Creator is Authorizer"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.cmbMaterialPrintFormat)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(569, 51)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Material I/O Format"
        '
        'cmbMaterialPrintFormat
        '
        Me.cmbMaterialPrintFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterialPrintFormat.DropDownWidth = 175
        Me.cmbMaterialPrintFormat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMaterialPrintFormat.Location = New System.Drawing.Point(146, 19)
        Me.cmbMaterialPrintFormat.Name = "cmbMaterialPrintFormat"
        Me.cmbMaterialPrintFormat.Size = New System.Drawing.Size(140, 21)
        Me.cmbMaterialPrintFormat.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(126, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Material I/O Print Format"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SMS
        '
        Me.SMS.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.SMS.Controls.Add(Me.GroupBox7)
        Me.SMS.Controls.Add(Me.grp1Way)
        Me.SMS.Location = New System.Drawing.Point(4, 26)
        Me.SMS.Name = "SMS"
        Me.SMS.Size = New System.Drawing.Size(590, 368)
        Me.SMS.TabIndex = 5
        Me.SMS.Text = "SMS GateWay"
        Me.SMS.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.chkSMSThankyou)
        Me.GroupBox7.Controls.Add(Me.chkSMSAppCancel)
        Me.GroupBox7.Controls.Add(Me.chkSMSAPPInfo)
        Me.GroupBox7.Controls.Add(Me.chkSMSAutho)
        Me.GroupBox7.Controls.Add(Me.chkSMSWelcome)
        Me.GroupBox7.Location = New System.Drawing.Point(10, 89)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(569, 139)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "SMS Parameter"
        '
        'chkSMSThankyou
        '
        Me.chkSMSThankyou.AutoSize = True
        Me.chkSMSThankyou.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSThankyou.Location = New System.Drawing.Point(26, 43)
        Me.chkSMSThankyou.Name = "chkSMSThankyou"
        Me.chkSMSThankyou.Size = New System.Drawing.Size(169, 17)
        Me.chkSMSThankyou.TabIndex = 2
        Me.chkSMSThankyou.Text = "Thank you Message to Visitor "
        '
        'chkSMSAppCancel
        '
        Me.chkSMSAppCancel.AutoSize = True
        Me.chkSMSAppCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSAppCancel.Location = New System.Drawing.Point(26, 89)
        Me.chkSMSAppCancel.Name = "chkSMSAppCancel"
        Me.chkSMSAppCancel.Size = New System.Drawing.Size(216, 17)
        Me.chkSMSAppCancel.TabIndex = 1
        Me.chkSMSAppCancel.Text = "Appointment Cancellation SMS to Visitor"
        '
        'chkSMSAPPInfo
        '
        Me.chkSMSAPPInfo.AutoSize = True
        Me.chkSMSAPPInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSAPPInfo.Location = New System.Drawing.Point(26, 20)
        Me.chkSMSAPPInfo.Name = "chkSMSAPPInfo"
        Me.chkSMSAPPInfo.Size = New System.Drawing.Size(191, 17)
        Me.chkSMSAPPInfo.TabIndex = 0
        Me.chkSMSAPPInfo.Text = "Appointment Information to Visitor"
        '
        'chkSMSAutho
        '
        Me.chkSMSAutho.AutoSize = True
        Me.chkSMSAutho.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSAutho.Location = New System.Drawing.Point(26, 112)
        Me.chkSMSAutho.Name = "chkSMSAutho"
        Me.chkSMSAutho.Size = New System.Drawing.Size(165, 17)
        Me.chkSMSAutho.TabIndex = 3
        Me.chkSMSAutho.Text = "Visitor Authorization Request"
        '
        'chkSMSWelcome
        '
        Me.chkSMSWelcome.AutoSize = True
        Me.chkSMSWelcome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSWelcome.Location = New System.Drawing.Point(26, 66)
        Me.chkSMSWelcome.Name = "chkSMSWelcome"
        Me.chkSMSWelcome.Size = New System.Drawing.Size(114, 17)
        Me.chkSMSWelcome.TabIndex = 4
        Me.chkSMSWelcome.Text = "Welcome Message"
        '
        'grp1Way
        '
        Me.grp1Way.BackColor = System.Drawing.Color.Transparent
        Me.grp1Way.Controls.Add(Me.rdDefault2)
        Me.grp1Way.Controls.Add(Me.rdDefault1)
        Me.grp1Way.Controls.Add(Me.txtSMSUserID)
        Me.grp1Way.Controls.Add(Me.Label21)
        Me.grp1Way.Controls.Add(Me.Label22)
        Me.grp1Way.Controls.Add(Me.txtSenderID2)
        Me.grp1Way.Controls.Add(Me.Label23)
        Me.grp1Way.Controls.Add(Me.txtSenderID1)
        Me.grp1Way.Controls.Add(Me.Label24)
        Me.grp1Way.Controls.Add(Me.txtSMSPassword)
        Me.grp1Way.Location = New System.Drawing.Point(9, 8)
        Me.grp1Way.Name = "grp1Way"
        Me.grp1Way.Size = New System.Drawing.Size(569, 75)
        Me.grp1Way.TabIndex = 0
        Me.grp1Way.TabStop = False
        Me.grp1Way.Text = "SMS Gatway Parameter"
        '
        'rdDefault2
        '
        Me.rdDefault2.AutoSize = True
        Me.rdDefault2.Location = New System.Drawing.Point(424, 46)
        Me.rdDefault2.Name = "rdDefault2"
        Me.rdDefault2.Size = New System.Drawing.Size(60, 17)
        Me.rdDefault2.TabIndex = 5
        Me.rdDefault2.Tag = "2"
        Me.rdDefault2.Text = "Default"
        Me.rdDefault2.UseVisualStyleBackColor = True
        '
        'rdDefault1
        '
        Me.rdDefault1.AutoSize = True
        Me.rdDefault1.Checked = True
        Me.rdDefault1.Location = New System.Drawing.Point(424, 23)
        Me.rdDefault1.Name = "rdDefault1"
        Me.rdDefault1.Size = New System.Drawing.Size(60, 17)
        Me.rdDefault1.TabIndex = 4
        Me.rdDefault1.TabStop = True
        Me.rdDefault1.Tag = "1"
        Me.rdDefault1.Text = "Default"
        Me.rdDefault1.UseVisualStyleBackColor = True
        '
        'txtSMSUserID
        '
        Me.txtSMSUserID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSUserID.Location = New System.Drawing.Point(85, 22)
        Me.txtSMSUserID.MaxLength = 80
        Me.txtSMSUserID.Name = "txtSMSUserID"
        Me.txtSMSUserID.Size = New System.Drawing.Size(151, 21)
        Me.txtSMSUserID.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(37, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.TabIndex = 58
        Me.Label21.Text = "UserID"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(261, 27)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 13)
        Me.Label22.TabIndex = 60
        Me.Label22.Text = "Sender ID 1"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSenderID2
        '
        Me.txtSenderID2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenderID2.Location = New System.Drawing.Point(330, 46)
        Me.txtSenderID2.MaxLength = 8
        Me.txtSenderID2.Name = "txtSenderID2"
        Me.txtSenderID2.Size = New System.Drawing.Size(88, 21)
        Me.txtSenderID2.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(261, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 13)
        Me.Label23.TabIndex = 61
        Me.Label23.Text = "Sender ID 2"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSenderID1
        '
        Me.txtSenderID1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenderID1.Location = New System.Drawing.Point(330, 22)
        Me.txtSenderID1.MaxLength = 8
        Me.txtSenderID1.Name = "txtSenderID1"
        Me.txtSenderID1.Size = New System.Drawing.Size(88, 21)
        Me.txtSenderID1.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(24, 50)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(53, 13)
        Me.Label24.TabIndex = 59
        Me.Label24.Text = "Password"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSMSPassword
        '
        Me.txtSMSPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSPassword.Location = New System.Drawing.Point(85, 46)
        Me.txtSMSPassword.MaxLength = 255
        Me.txtSMSPassword.Name = "txtSMSPassword"
        Me.txtSMSPassword.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSMSPassword.Size = New System.Drawing.Size(151, 21)
        Me.txtSMSPassword.TabIndex = 1
        Me.txtSMSPassword.UseSystemPasswordChar = True
        '
        'Modem
        '
        Me.Modem.BackColor = System.Drawing.Color.Transparent
        Me.Modem.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.Modem.Controls.Add(Me.grp2Way)
        Me.Modem.Controls.Add(Me.grpresponse)
        Me.Modem.Location = New System.Drawing.Point(4, 26)
        Me.Modem.Name = "Modem"
        Me.Modem.Size = New System.Drawing.Size(590, 368)
        Me.Modem.TabIndex = 8
        Me.Modem.Text = "GSM Modem"
        Me.Modem.UseVisualStyleBackColor = True
        '
        'grp2Way
        '
        Me.grp2Way.BackColor = System.Drawing.Color.Transparent
        Me.grp2Way.Controls.Add(Me.Label31)
        Me.grp2Way.Controls.Add(Me.cmbPort)
        Me.grp2Way.Controls.Add(Me.Button1)
        Me.grp2Way.Controls.Add(Me.cmbDataBit)
        Me.grp2Way.Controls.Add(Me.Label30)
        Me.grp2Way.Controls.Add(Me.cmbStopBit)
        Me.grp2Way.Controls.Add(Me.Label29)
        Me.grp2Way.Controls.Add(Me.Label27)
        Me.grp2Way.Controls.Add(Me.Label28)
        Me.grp2Way.Controls.Add(Me.cmbParity)
        Me.grp2Way.Controls.Add(Me.cmbBaudRate)
        Me.grp2Way.Location = New System.Drawing.Point(10, 3)
        Me.grp2Way.Name = "grp2Way"
        Me.grp2Way.Size = New System.Drawing.Size(569, 97)
        Me.grp2Way.TabIndex = 1
        Me.grp2Way.TabStop = False
        Me.grp2Way.Text = "GSM Modem Port Settings"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(46, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(27, 13)
        Me.Label31.TabIndex = 48
        Me.Label31.Text = "Port"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPort
        '
        Me.cmbPort.FormattingEnabled = True
        Me.cmbPort.Location = New System.Drawing.Point(83, 20)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(121, 21)
        Me.cmbPort.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(471, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 25)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Connect"
        Me.Button1.Visible = False
        '
        'cmbDataBit
        '
        Me.cmbDataBit.FormattingEnabled = True
        Me.cmbDataBit.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.cmbDataBit.Location = New System.Drawing.Point(327, 17)
        Me.cmbDataBit.Name = "cmbDataBit"
        Me.cmbDataBit.Size = New System.Drawing.Size(121, 21)
        Me.cmbDataBit.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(16, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(57, 13)
        Me.Label30.TabIndex = 24
        Me.Label30.Text = "Baud Rate"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbStopBit
        '
        Me.cmbStopBit.FormattingEnabled = True
        Me.cmbStopBit.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cmbStopBit.Location = New System.Drawing.Point(327, 41)
        Me.cmbStopBit.Name = "cmbStopBit"
        Me.cmbStopBit.Size = New System.Drawing.Size(121, 21)
        Me.cmbStopBit.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(38, 72)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(35, 13)
        Me.Label29.TabIndex = 25
        Me.Label29.Text = "Parity"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(275, 45)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(44, 13)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Stop Bit"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(274, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 13)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Data Bit"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbParity
        '
        Me.cmbParity.FormattingEnabled = True
        Me.cmbParity.Items.AddRange(New Object() {"Even", "Odd", "None"})
        Me.cmbParity.Location = New System.Drawing.Point(83, 68)
        Me.cmbParity.Name = "cmbParity"
        Me.cmbParity.Size = New System.Drawing.Size(121, 21)
        Me.cmbParity.TabIndex = 2
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.FormattingEnabled = True
        Me.cmbBaudRate.Items.AddRange(New Object() {"110", "300", "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200", "230400", "460800", "921600"})
        Me.cmbBaudRate.Location = New System.Drawing.Point(83, 44)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(121, 21)
        Me.cmbBaudRate.TabIndex = 1
        '
        'grpresponse
        '
        Me.grpresponse.BackColor = System.Drawing.Color.Transparent
        Me.grpresponse.Controls.Add(Me.chkAllowResponse)
        Me.grpresponse.Controls.Add(Me.chkRejectResponse)
        Me.grpresponse.Controls.Add(Me.txtallow)
        Me.grpresponse.Controls.Add(Me.txtreject)
        Me.grpresponse.Controls.Add(Me.Label25)
        Me.grpresponse.Controls.Add(Me.Label32)
        Me.grpresponse.Location = New System.Drawing.Point(10, 104)
        Me.grpresponse.Name = "grpresponse"
        Me.grpresponse.Size = New System.Drawing.Size(569, 74)
        Me.grpresponse.TabIndex = 2
        Me.grpresponse.TabStop = False
        Me.grpresponse.Text = "GSM Modem User Response"
        '
        'chkAllowResponse
        '
        Me.chkAllowResponse.AutoSize = True
        Me.chkAllowResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowResponse.Location = New System.Drawing.Point(326, 22)
        Me.chkAllowResponse.Name = "chkAllowResponse"
        Me.chkAllowResponse.Size = New System.Drawing.Size(166, 17)
        Me.chkAllowResponse.TabIndex = 2
        Me.chkAllowResponse.Text = "Send Allow Response to User"
        '
        'chkRejectResponse
        '
        Me.chkRejectResponse.AutoSize = True
        Me.chkRejectResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRejectResponse.Location = New System.Drawing.Point(326, 45)
        Me.chkRejectResponse.Name = "chkRejectResponse"
        Me.chkRejectResponse.Size = New System.Drawing.Size(172, 17)
        Me.chkRejectResponse.TabIndex = 3
        Me.chkRejectResponse.Text = "Send Reject Response to User"
        '
        'txtallow
        '
        Me.txtallow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtallow.Location = New System.Drawing.Point(82, 22)
        Me.txtallow.MaxLength = 10
        Me.txtallow.Name = "txtallow"
        Me.txtallow.Size = New System.Drawing.Size(90, 21)
        Me.txtallow.TabIndex = 0
        Me.txtallow.Text = "Yes"
        '
        'txtreject
        '
        Me.txtreject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtreject.Location = New System.Drawing.Point(82, 46)
        Me.txtreject.MaxLength = 10
        Me.txtreject.Name = "txtreject"
        Me.txtreject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtreject.Size = New System.Drawing.Size(90, 21)
        Me.txtreject.TabIndex = 1
        Me.txtreject.Text = "No"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(9, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 13)
        Me.Label25.TabIndex = 64
        Me.Label25.Text = "Allow Visitor"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(3, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 13)
        Me.Label32.TabIndex = 65
        Me.Label32.Text = "Reject Visitor"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CardScan
        '
        Me.CardScan.BackColor = System.Drawing.Color.Transparent
        Me.CardScan.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.CardScan.Controls.Add(Me.GroupBox10)
        Me.CardScan.Controls.Add(Me.GroupBox9)
        Me.CardScan.Location = New System.Drawing.Point(4, 26)
        Me.CardScan.Name = "CardScan"
        Me.CardScan.Size = New System.Drawing.Size(590, 368)
        Me.CardScan.TabIndex = 6
        Me.CardScan.Text = "Card Scanner"
        Me.CardScan.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.dtgGate)
        Me.GroupBox10.Location = New System.Drawing.Point(9, 100)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(569, 166)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Select Gate"
        '
        'dtgGate
        '
        Me.dtgGate.AllowUserToAddRows = False
        Me.dtgGate.AllowUserToDeleteRows = False
        Me.dtgGate.AllowUserToResizeRows = False
        Me.dtgGate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgGate.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.dtgGate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgGate.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(206, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgGate.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dtgGate.ColumnHeadersHeight = 20
        Me.dtgGate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgGate.EnableHeadersVisualStyles = False
        Me.dtgGate.Location = New System.Drawing.Point(17, 20)
        Me.dtgGate.MultiSelect = False
        Me.dtgGate.Name = "dtgGate"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgGate.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgGate.RowHeadersVisible = False
        Me.dtgGate.RowTemplate.Height = 20
        Me.dtgGate.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgGate.Size = New System.Drawing.Size(289, 137)
        Me.dtgGate.StandardTab = True
        Me.dtgGate.TabIndex = 4
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.chkStoreCardImg)
        Me.GroupBox9.Controls.Add(Me.chkCardAuthorization)
        Me.GroupBox9.Controls.Add(Me.cmbCardScan)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(569, 87)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Card Scanner"
        '
        'chkStoreCardImg
        '
        Me.chkStoreCardImg.AutoSize = True
        Me.chkStoreCardImg.Checked = True
        Me.chkStoreCardImg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStoreCardImg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStoreCardImg.Location = New System.Drawing.Point(9, 43)
        Me.chkStoreCardImg.Name = "chkStoreCardImg"
        Me.chkStoreCardImg.Size = New System.Drawing.Size(190, 17)
        Me.chkStoreCardImg.TabIndex = 2
        Me.chkStoreCardImg.Text = "Store Card Image in Visitor Master"
        '
        'chkCardAuthorization
        '
        Me.chkCardAuthorization.AutoSize = True
        Me.chkCardAuthorization.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCardAuthorization.Location = New System.Drawing.Point(9, 63)
        Me.chkCardAuthorization.Name = "chkCardAuthorization"
        Me.chkCardAuthorization.Size = New System.Drawing.Size(193, 17)
        Me.chkCardAuthorization.TabIndex = 3
        Me.chkCardAuthorization.Text = "Send Card Image for Authorization"
        '
        'cmbCardScan
        '
        Me.cmbCardScan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardScan.DropDownWidth = 175
        Me.cmbCardScan.Enabled = False
        Me.cmbCardScan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCardScan.Items.AddRange(New Object() {"Card Scan 700c"})
        Me.cmbCardScan.Location = New System.Drawing.Point(124, 16)
        Me.cmbCardScan.Name = "cmbCardScan"
        Me.cmbCardScan.Size = New System.Drawing.Size(140, 21)
        Me.cmbCardScan.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(7, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(107, 13)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "Card Scanner Device"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Vechile
        '
        Me.Vechile.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.Vechile.Controls.Add(Me.GroupBox5)
        Me.Vechile.Location = New System.Drawing.Point(4, 26)
        Me.Vechile.Name = "Vechile"
        Me.Vechile.Size = New System.Drawing.Size(590, 368)
        Me.Vechile.TabIndex = 4
        Me.Vechile.Text = "Vechile"
        Me.Vechile.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.cmbVehiclePass)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(569, 58)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Vechile Pass Format"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "Vehicle Pass Print format"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_Parameter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(598, 464)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel5)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_Parameter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVisitorColorStatus.ResumeLayout(False)
        Me.grpVisitorColorStatus.PerformLayout()
        Me.grpGatePass.ResumeLayout(False)
        Me.grpGatePass.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.pnlMessage.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Autho.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.numDisplayTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHideTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRemindersCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.pnl2Way.ResumeLayout(False)
        Me.pnl2Way.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Material.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudreqAuth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.SMS.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.grp1Way.ResumeLayout(False)
        Me.grp1Way.PerformLayout()
        Me.Modem.ResumeLayout(False)
        Me.grp2Way.ResumeLayout(False)
        Me.grp2Way.PerformLayout()
        Me.grpresponse.ResumeLayout(False)
        Me.grpresponse.PerformLayout()
        Me.CardScan.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.dtgGate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Vechile.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
