Partial Class frm_Authorization
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtVisitTime As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitDate As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAlternatePersonStatus As System.Windows.Forms.Label
    Friend WithEvents lblPersonStatus As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdInsertPhoto As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cntxtPhoto As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuInsertPhoto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemovePhoto As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblCapture As System.Windows.Forms.Label
    Friend WithEvents txtAlternatePerson As System.Windows.Forms.TextBox
    Friend WithEvents txtExpectedDuration As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmbOrganization As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPersonTomeet As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents btnBrowsePic As System.Windows.Forms.Button
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAddImges As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Authorization))
        Me.cmbMeetingLocation = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBoxHistory = New System.Windows.Forms.CheckBox()
        Me.btnAddImges = New System.Windows.Forms.Button()
        Me.btnBrowsePic = New System.Windows.Forms.Button()
        Me.cmbPurpose = New System.Windows.Forms.ComboBox()
        Me.cmbVisitType = New System.Windows.Forms.ComboBox()
        Me.cmbVisitorType = New System.Windows.Forms.ComboBox()
        Me.cmbDepartment = New System.Windows.Forms.ComboBox()
        Me.cmbPersonTomeet = New System.Windows.Forms.ComboBox()
        Me.cmbVisitorName = New System.Windows.Forms.ComboBox()
        Me.cmbOrganization = New System.Windows.Forms.ComboBox()
        Me.txtExpectedDuration = New System.Windows.Forms.MaskedTextBox()
        Me.txtAlternatePerson = New System.Windows.Forms.TextBox()
        Me.lblCapture = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtVisitTime = New System.Windows.Forms.TextBox()
        Me.txtVisitDate = New System.Windows.Forms.TextBox()
        Me.txtVisitorPhoneNo = New System.Windows.Forms.TextBox()
        Me.lblAlternatePersonStatus = New System.Windows.Forms.Label()
        Me.lblPersonStatus = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdInsertPhoto = New System.Windows.Forms.Button()
        Me.cntxtPhoto = New System.Windows.Forms.ContextMenu()
        Me.mnuInsertPhoto = New System.Windows.Forms.MenuItem()
        Me.mnuRemovePhoto = New System.Windows.Forms.MenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.dtgHistory = New System.Windows.Forms.DataGridView()
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PicVisitorPhoto = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.picCardIMG = New System.Windows.Forms.PictureBox()
        Me.btn_scan = New System.Windows.Forms.Button()
        Me.CMBMainDepartment = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelHistory = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlMessage = New System.Windows.Forms.Panel()
        Me.lblMessage = New System.Windows.Forms.Label()
        CType(Me.dtgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picCardIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHistory.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbMeetingLocation
        '
        Me.cmbMeetingLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeetingLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeetingLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeetingLocation.FormattingEnabled = True
        Me.cmbMeetingLocation.Location = New System.Drawing.Point(117, 129)
        Me.cmbMeetingLocation.Name = "cmbMeetingLocation"
        Me.cmbMeetingLocation.Size = New System.Drawing.Size(164, 21)
        Me.cmbMeetingLocation.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(17, 133)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 13)
        Me.Label13.TabIndex = 128
        Me.Label13.Text = "Meeting Location"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxHistory
        '
        Me.CheckBoxHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxHistory.Location = New System.Drawing.Point(117, 138)
        Me.CheckBoxHistory.Name = "CheckBoxHistory"
        Me.CheckBoxHistory.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxHistory.TabIndex = 8
        Me.CheckBoxHistory.Text = "Show History"
        '
        'btnAddImges
        '
        Me.btnAddImges.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAddImges.FlatAppearance.BorderSize = 0
        Me.btnAddImges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddImges.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddImges.Image = My.Resources.Resources.Images
        Me.btnAddImges.Location = New System.Drawing.Point(539, 153)
        Me.btnAddImges.Name = "btnAddImges"
        Me.btnAddImges.Size = New System.Drawing.Size(32, 22)
        Me.btnAddImges.TabIndex = 7
        '
        'btnBrowsePic
        '
        Me.btnBrowsePic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowsePic.FlatAppearance.BorderSize = 0
        Me.btnBrowsePic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowsePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowsePic.Image = My.Resources.Resources.Image
        Me.btnBrowsePic.Location = New System.Drawing.Point(502, 153)
        Me.btnBrowsePic.Name = "btnBrowsePic"
        Me.btnBrowsePic.Size = New System.Drawing.Size(32, 22)
        Me.btnBrowsePic.TabIndex = 6
        '
        'cmbPurpose
        '
        Me.cmbPurpose.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPurpose.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPurpose.Location = New System.Drawing.Point(117, 112)
        Me.cmbPurpose.Name = "cmbPurpose"
        Me.cmbPurpose.Size = New System.Drawing.Size(330, 21)
        Me.cmbPurpose.TabIndex = 4
        '
        'cmbVisitType
        '
        Me.cmbVisitType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisitType.Location = New System.Drawing.Point(117, 152)
        Me.cmbVisitType.Name = "cmbVisitType"
        Me.cmbVisitType.Size = New System.Drawing.Size(164, 21)
        Me.cmbVisitType.TabIndex = 6
        '
        'cmbVisitorType
        '
        Me.cmbVisitorType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitorType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitorType.Location = New System.Drawing.Point(117, 89)
        Me.cmbVisitorType.Name = "cmbVisitorType"
        Me.cmbVisitorType.Size = New System.Drawing.Size(142, 21)
        Me.cmbVisitorType.TabIndex = 3
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Location = New System.Drawing.Point(117, 84)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(164, 21)
        Me.cmbDepartment.TabIndex = 3
        '
        'cmbPersonTomeet
        '
        Me.cmbPersonTomeet.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPersonTomeet.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPersonTomeet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonTomeet.Location = New System.Drawing.Point(117, 38)
        Me.cmbPersonTomeet.Name = "cmbPersonTomeet"
        Me.cmbPersonTomeet.Size = New System.Drawing.Size(164, 21)
        Me.cmbPersonTomeet.TabIndex = 1
        '
        'cmbVisitorName
        '
        Me.cmbVisitorName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitorName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitorName.Location = New System.Drawing.Point(117, 43)
        Me.cmbVisitorName.Name = "cmbVisitorName"
        Me.cmbVisitorName.Size = New System.Drawing.Size(256, 21)
        Me.cmbVisitorName.TabIndex = 1
        '
        'cmbOrganization
        '
        Me.cmbOrganization.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrganization.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrganization.Location = New System.Drawing.Point(117, 20)
        Me.cmbOrganization.Name = "cmbOrganization"
        Me.cmbOrganization.Size = New System.Drawing.Size(256, 21)
        Me.cmbOrganization.TabIndex = 0
        '
        'txtExpectedDuration
        '
        Me.txtExpectedDuration.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtExpectedDuration.Location = New System.Drawing.Point(117, 107)
        Me.txtExpectedDuration.Mask = "00:00"
        Me.txtExpectedDuration.Name = "txtExpectedDuration"
        Me.txtExpectedDuration.Size = New System.Drawing.Size(37, 20)
        Me.txtExpectedDuration.TabIndex = 4
        '
        'txtAlternatePerson
        '
        Me.txtAlternatePerson.BackColor = System.Drawing.SystemColors.Window
        Me.txtAlternatePerson.Enabled = False
        Me.txtAlternatePerson.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternatePerson.Location = New System.Drawing.Point(117, 61)
        Me.txtAlternatePerson.Name = "txtAlternatePerson"
        Me.txtAlternatePerson.ReadOnly = True
        Me.txtAlternatePerson.Size = New System.Drawing.Size(164, 21)
        Me.txtAlternatePerson.TabIndex = 2
        Me.txtAlternatePerson.TabStop = False
        '
        'lblCapture
        '
        Me.lblCapture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCapture.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCapture.Location = New System.Drawing.Point(449, 11)
        Me.lblCapture.Name = "lblCapture"
        Me.lblCapture.Size = New System.Drawing.Size(134, 14)
        Me.lblCapture.TabIndex = 66
        Me.lblCapture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(17, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(95, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Purpose"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(17, 156)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 13)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "Visit Type"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVisitTime
        '
        Me.txtVisitTime.Enabled = False
        Me.txtVisitTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitTime.Location = New System.Drawing.Point(281, 158)
        Me.txtVisitTime.Name = "txtVisitTime"
        Me.txtVisitTime.Size = New System.Drawing.Size(88, 21)
        Me.txtVisitTime.TabIndex = 1
        Me.txtVisitTime.TabStop = False
        Me.txtVisitTime.Visible = False
        '
        'txtVisitDate
        '
        Me.txtVisitDate.Enabled = False
        Me.txtVisitDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitDate.Location = New System.Drawing.Point(113, 158)
        Me.txtVisitDate.Name = "txtVisitDate"
        Me.txtVisitDate.Size = New System.Drawing.Size(92, 21)
        Me.txtVisitDate.TabIndex = 0
        Me.txtVisitDate.TabStop = False
        Me.txtVisitDate.Visible = False
        '
        'txtVisitorPhoneNo
        '
        Me.txtVisitorPhoneNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorPhoneNo.Location = New System.Drawing.Point(117, 66)
        Me.txtVisitorPhoneNo.MaxLength = 10
        Me.txtVisitorPhoneNo.Name = "txtVisitorPhoneNo"
        Me.txtVisitorPhoneNo.Size = New System.Drawing.Size(142, 21)
        Me.txtVisitorPhoneNo.TabIndex = 2
        '
        'lblAlternatePersonStatus
        '
        Me.lblAlternatePersonStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlternatePersonStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblAlternatePersonStatus.Location = New System.Drawing.Point(284, 64)
        Me.lblAlternatePersonStatus.Name = "lblAlternatePersonStatus"
        Me.lblAlternatePersonStatus.Size = New System.Drawing.Size(92, 19)
        Me.lblAlternatePersonStatus.TabIndex = 50
        Me.lblAlternatePersonStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPersonStatus
        '
        Me.lblPersonStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPersonStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPersonStatus.Location = New System.Drawing.Point(284, 39)
        Me.lblPersonStatus.Name = "lblPersonStatus"
        Me.lblPersonStatus.Size = New System.Drawing.Size(92, 19)
        Me.lblPersonStatus.TabIndex = 49
        Me.lblPersonStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(17, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 13)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Visitor Type"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(17, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 13)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "Person To Meet"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 13)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Expected Duration"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Visitor Phone No."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(17, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Alternate Person"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Department"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Visitor Name"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Organization"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(224, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Visit Time"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(55, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Visit Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'cmdInsertPhoto
        '
        Me.cmdInsertPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdInsertPhoto.FlatAppearance.BorderSize = 0
        Me.cmdInsertPhoto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInsertPhoto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInsertPhoto.Image = My.Resources.Resources.camera
        Me.cmdInsertPhoto.Location = New System.Drawing.Point(464, 153)
        Me.cmdInsertPhoto.Name = "cmdInsertPhoto"
        Me.cmdInsertPhoto.Size = New System.Drawing.Size(32, 21)
        Me.cmdInsertPhoto.TabIndex = 5
        Me.cmdInsertPhoto.Tag = "Preview"
        '
        'cntxtPhoto
        '
        Me.cntxtPhoto.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInsertPhoto, Me.mnuRemovePhoto})
        '
        'mnuInsertPhoto
        '
        Me.mnuInsertPhoto.Index = 0
        Me.mnuInsertPhoto.Text = "&Insert Photo"
        '
        'mnuRemovePhoto
        '
        Me.mnuRemovePhoto.Index = 1
        Me.mnuRemovePhoto.Text = "&Remove Photo"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'dtgHistory
        '
        Me.dtgHistory.AllowUserToAddRows = False
        Me.dtgHistory.AllowUserToDeleteRows = False
        Me.dtgHistory.AllowUserToResizeRows = False
        Me.dtgHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgHistory.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.dtgHistory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgHistory.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dtgHistory.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(206, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgHistory.ColumnHeadersHeight = 20
        Me.dtgHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgHistory.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgHistory.EnableHeadersVisualStyles = False
        Me.dtgHistory.Location = New System.Drawing.Point(0, 0)
        Me.dtgHistory.Name = "dtgHistory"
        Me.dtgHistory.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgHistory.RowHeadersVisible = False
        Me.dtgHistory.RowTemplate.Height = 20
        Me.dtgHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgHistory.Size = New System.Drawing.Size(603, 96)
        Me.dtgHistory.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(605, 30)
        Me.Panel1.TabIndex = 1
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(4, 7)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(97, 16)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Authorization"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblDateTime)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(605, 393)
        Me.Panel2.TabIndex = 1
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(374, 5)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(61, 13)
        Me.lblDateTime.TabIndex = 183
        Me.lblDateTime.Text = "Visit Date"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbPurpose)
        Me.GroupBox3.Controls.Add(Me.txtVisitTime)
        Me.GroupBox3.Controls.Add(Me.txtVisitDate)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.PicVisitorPhoto)
        Me.GroupBox3.Controls.Add(Me.CheckBoxHistory)
        Me.GroupBox3.Controls.Add(Me.txtVisitorPhoneNo)
        Me.GroupBox3.Controls.Add(Me.cmbOrganization)
        Me.GroupBox3.Controls.Add(Me.cmbVisitorType)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.cmbVisitorName)
        Me.GroupBox3.Controls.Add(Me.cmdInsertPhoto)
        Me.GroupBox3.Controls.Add(Me.lblCapture)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.btnAddImges)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.btnBrowsePic)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 199)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(593, 184)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Visitor Information"
        '
        'PicVisitorPhoto
        '
        Me.PicVisitorPhoto.BackgroundImage = My.Resources.Resources.NoImage
        Me.PicVisitorPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicVisitorPhoto.ContextMenu = Me.cntxtPhoto
        Me.PicVisitorPhoto.Location = New System.Drawing.Point(452, 29)
        Me.PicVisitorPhoto.Name = "PicVisitorPhoto"
        Me.PicVisitorPhoto.Size = New System.Drawing.Size(128, 121)
        Me.PicVisitorPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVisitorPhoto.TabIndex = 129
        Me.PicVisitorPhoto.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.picCardIMG)
        Me.GroupBox2.Controls.Add(Me.btn_scan)
        Me.GroupBox2.Controls.Add(Me.cmbVisitType)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.CMBMainDepartment)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.cmbMeetingLocation)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtExpectedDuration)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtAlternatePerson)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cmbPersonTomeet)
        Me.GroupBox2.Controls.Add(Me.cmbDepartment)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lblPersonStatus)
        Me.GroupBox2.Controls.Add(Me.lblAlternatePersonStatus)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(593, 179)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Meeting Information"
        '
        'picCardIMG
        '
        Me.picCardIMG.BackColor = System.Drawing.Color.Transparent
        Me.picCardIMG.BackgroundImage = My.Resources.Resources.NoImage
        Me.picCardIMG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picCardIMG.Location = New System.Drawing.Point(450, 15)
        Me.picCardIMG.Name = "picCardIMG"
        Me.picCardIMG.Size = New System.Drawing.Size(131, 124)
        Me.picCardIMG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCardIMG.TabIndex = 182
        Me.picCardIMG.TabStop = False
        Me.picCardIMG.Visible = False
        '
        'btn_scan
        '
        Me.btn_scan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_scan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_scan.Enabled = False
        Me.btn_scan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_scan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btn_scan.Image = My.Resources.Resources.scanner_32x32
        Me.btn_scan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_scan.Location = New System.Drawing.Point(443, 142)
        Me.btn_scan.Name = "btn_scan"
        Me.btn_scan.Size = New System.Drawing.Size(145, 29)
        Me.btn_scan.TabIndex = 7
        Me.btn_scan.Text = "Scan Visitor Card"
        Me.btn_scan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_scan.Visible = False
        '
        'CMBMainDepartment
        '
        Me.CMBMainDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMBMainDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMBMainDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBMainDepartment.Location = New System.Drawing.Point(117, 15)
        Me.CMBMainDepartment.Name = "CMBMainDepartment"
        Me.CMBMainDepartment.Size = New System.Drawing.Size(164, 21)
        Me.CMBMainDepartment.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(17, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 13)
        Me.Label14.TabIndex = 180
        Me.Label14.Text = "Department"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelHistory
        '
        Me.PanelHistory.BackColor = System.Drawing.Color.Transparent
        Me.PanelHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHistory.Controls.Add(Me.dtgHistory)
        Me.PanelHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelHistory.Location = New System.Drawing.Point(0, 461)
        Me.PanelHistory.Name = "PanelHistory"
        Me.PanelHistory.Size = New System.Drawing.Size(605, 98)
        Me.PanelHistory.TabIndex = 32
        Me.PanelHistory.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnSend)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.pnlMessage)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 423)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(605, 38)
        Me.Panel3.TabIndex = 2
        '
        'btnSend
        '
        Me.btnSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSend.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.Image = My.Resources.Resources.Authorization
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.Location = New System.Drawing.Point(463, 4)
        Me.btnSend.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(68, 30)
        Me.btnSend.TabIndex = 1
        Me.btnSend.Text = "&Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Enabled = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = My.Resources.Resources.Ok
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(392, 4)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&OK    "
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(534, 4)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(68, 30)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlMessage
        '
        Me.pnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessage.Controls.Add(Me.lblMessage)
        Me.pnlMessage.Location = New System.Drawing.Point(3, 7)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(364, 24)
        Me.pnlMessage.TabIndex = 30
        '
        'lblMessage
        '
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(362, 22)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_Authorization
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(605, 559)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelHistory)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_Authorization"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dtgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.picCardIMG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHistory.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlMessage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBoxHistory As System.Windows.Forms.CheckBox
    Friend WithEvents dtgHistory As System.Windows.Forms.DataGridView
    Friend WithEvents cmbMeetingLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelHistory As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents PicVisitorPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents CMBMainDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents picCardIMG As System.Windows.Forms.PictureBox
    Friend WithEvents btn_scan As System.Windows.Forms.Button
    Friend WithEvents lblDateTime As System.Windows.Forms.Label

End Class
