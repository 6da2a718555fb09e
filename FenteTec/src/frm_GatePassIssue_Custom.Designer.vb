<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_GatePassIssue_Custom
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_GatePassIssue_Custom))
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog
        Me.cntxtPhoto = New System.Windows.Forms.ContextMenu
        Me.mnuInsertPhoto = New System.Windows.Forms.MenuItem
        Me.mnuRemovePhoto = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.lblPersonToMeet = New System.Windows.Forms.Label
        Me.PicVisitorPhoto = New System.Windows.Forms.PictureBox
        Me.btnCapPhoto = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbldepartment = New System.Windows.Forms.Label
        Me.lblVisitorType = New System.Windows.Forms.Label
        Me.lblVisitType = New System.Windows.Forms.Label
        Me.lblPurpose = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.cmbOrganization = New System.Windows.Forms.ComboBox
        Me.cmbAddress = New System.Windows.Forms.ComboBox
        Me.cmbCity = New System.Windows.Forms.ComboBox
        Me.cmbVisitorName = New System.Windows.Forms.ComboBox
        Me.cmbPersonTomeet = New System.Windows.Forms.ComboBox
        Me.cmbDepartment = New System.Windows.Forms.ComboBox
        Me.cmbVisitorType = New System.Windows.Forms.ComboBox
        Me.cmbVisitType = New System.Windows.Forms.ComboBox
        Me.cmbPurpose = New System.Windows.Forms.ComboBox
        Me.lblCapture = New System.Windows.Forms.Label
        Me.btnBrowsePic = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.picCardIMG = New System.Windows.Forms.PictureBox
        Me.btn_scan = New System.Windows.Forms.Button
        Me.dtpIssDate = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDrivingLicense = New System.Windows.Forms.TextBox
        Me.DtpDateOfBirth = New System.Windows.Forms.DateTimePicker
        Me.lblDOBirth = New System.Windows.Forms.Label
        Me.lblDrivingLicense = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpValidTimeTill = New System.Windows.Forms.DateTimePicker
        Me.dtpValidTimeFrom = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpValidUpto = New System.Windows.Forms.DateTimePicker
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picCardIMG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnPrint)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 523)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(639, 41)
        Me.Panel2.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(567, 4)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(68, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(496, 4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(68, 32)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(425, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(68, 32)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "&OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(639, 32)
        Me.Panel1.TabIndex = 0
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(4, 8)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(163, 16)
        Me.lblHeading.TabIndex = 130
        Me.lblHeading.Text = "Long Duration Gatepass"
        '
        'lblPersonToMeet
        '
        Me.lblPersonToMeet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPersonToMeet.Location = New System.Drawing.Point(7, 46)
        Me.lblPersonToMeet.Name = "lblPersonToMeet"
        Me.lblPersonToMeet.Size = New System.Drawing.Size(93, 13)
        Me.lblPersonToMeet.TabIndex = 7
        Me.lblPersonToMeet.Text = "Person To Meet"
        Me.lblPersonToMeet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PicVisitorPhoto
        '
        Me.PicVisitorPhoto.BackColor = System.Drawing.Color.White
        Me.PicVisitorPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicVisitorPhoto.Location = New System.Drawing.Point(482, 25)
        Me.PicVisitorPhoto.Name = "PicVisitorPhoto"
        Me.PicVisitorPhoto.Size = New System.Drawing.Size(130, 125)
        Me.PicVisitorPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVisitorPhoto.TabIndex = 147
        Me.PicVisitorPhoto.TabStop = False
        '
        'btnCapPhoto
        '
        Me.btnCapPhoto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCapPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCapPhoto.FlatAppearance.BorderSize = 0
        Me.btnCapPhoto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCapPhoto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCapPhoto.Location = New System.Drawing.Point(516, 151)
        Me.btnCapPhoto.Name = "btnCapPhoto"
        Me.btnCapPhoto.Size = New System.Drawing.Size(32, 23)
        Me.btnCapPhoto.TabIndex = 6
        Me.btnCapPhoto.Tag = "Preview"
        Me.btnCapPhoto.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Organization"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Visitor Name"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldepartment
        '
        Me.lbldepartment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldepartment.Location = New System.Drawing.Point(7, 70)
        Me.lbldepartment.Name = "lbldepartment"
        Me.lbldepartment.Size = New System.Drawing.Size(93, 13)
        Me.lbldepartment.TabIndex = 8
        Me.lbldepartment.Text = "Department"
        Me.lbldepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitorType
        '
        Me.lblVisitorType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitorType.Location = New System.Drawing.Point(7, 142)
        Me.lblVisitorType.Name = "lblVisitorType"
        Me.lblVisitorType.Size = New System.Drawing.Size(93, 13)
        Me.lblVisitorType.TabIndex = 13
        Me.lblVisitorType.Text = "Visitor Type"
        Me.lblVisitorType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitType
        '
        Me.lblVisitType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitType.Location = New System.Drawing.Point(7, 94)
        Me.lblVisitType.Name = "lblVisitType"
        Me.lblVisitType.Size = New System.Drawing.Size(93, 13)
        Me.lblVisitType.TabIndex = 9
        Me.lblVisitType.Text = "Visit Type"
        Me.lblVisitType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPurpose
        '
        Me.lblPurpose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurpose.Location = New System.Drawing.Point(7, 22)
        Me.lblPurpose.Name = "lblPurpose"
        Me.lblPurpose.Size = New System.Drawing.Size(93, 13)
        Me.lblPurpose.TabIndex = 2
        Me.lblPurpose.Text = "Purpose"
        Me.lblPurpose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 94)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Company Phone"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(7, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "City"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(104, 91)
        Me.txtPhone.MaxLength = 10
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(136, 21)
        Me.txtPhone.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Address"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRemarks
        '
        Me.txtRemarks.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.Location = New System.Drawing.Point(104, 43)
        Me.txtRemarks.MaxLength = 500
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarks.Size = New System.Drawing.Size(366, 43)
        Me.txtRemarks.TabIndex = 1
        '
        'cmbOrganization
        '
        Me.cmbOrganization.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrganization.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrganization.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOrganization.Location = New System.Drawing.Point(104, 19)
        Me.cmbOrganization.Name = "cmbOrganization"
        Me.cmbOrganization.Size = New System.Drawing.Size(366, 21)
        Me.cmbOrganization.TabIndex = 0
        '
        'cmbAddress
        '
        Me.cmbAddress.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAddress.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAddress.Location = New System.Drawing.Point(104, 43)
        Me.cmbAddress.Name = "cmbAddress"
        Me.cmbAddress.Size = New System.Drawing.Size(366, 21)
        Me.cmbAddress.TabIndex = 1
        '
        'cmbCity
        '
        Me.cmbCity.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbCity.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbCity.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCity.Location = New System.Drawing.Point(104, 67)
        Me.cmbCity.Name = "cmbCity"
        Me.cmbCity.Size = New System.Drawing.Size(136, 21)
        Me.cmbCity.TabIndex = 2
        '
        'cmbVisitorName
        '
        Me.cmbVisitorName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitorName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitorName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVisitorName.Location = New System.Drawing.Point(104, 115)
        Me.cmbVisitorName.Name = "cmbVisitorName"
        Me.cmbVisitorName.Size = New System.Drawing.Size(223, 21)
        Me.cmbVisitorName.TabIndex = 4
        '
        'cmbPersonTomeet
        '
        Me.cmbPersonTomeet.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPersonTomeet.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPersonTomeet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonTomeet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPersonTomeet.Location = New System.Drawing.Point(104, 42)
        Me.cmbPersonTomeet.Name = "cmbPersonTomeet"
        Me.cmbPersonTomeet.Size = New System.Drawing.Size(169, 21)
        Me.cmbPersonTomeet.TabIndex = 1
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Enabled = False
        Me.cmbDepartment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepartment.Location = New System.Drawing.Point(104, 66)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(169, 21)
        Me.cmbDepartment.TabIndex = 2
        '
        'cmbVisitorType
        '
        Me.cmbVisitorType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitorType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitorType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVisitorType.Location = New System.Drawing.Point(104, 139)
        Me.cmbVisitorType.Name = "cmbVisitorType"
        Me.cmbVisitorType.Size = New System.Drawing.Size(136, 21)
        Me.cmbVisitorType.TabIndex = 5
        '
        'cmbVisitType
        '
        Me.cmbVisitType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisitType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVisitType.Location = New System.Drawing.Point(104, 90)
        Me.cmbVisitType.Name = "cmbVisitType"
        Me.cmbVisitType.Size = New System.Drawing.Size(169, 21)
        Me.cmbVisitType.TabIndex = 3
        '
        'cmbPurpose
        '
        Me.cmbPurpose.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPurpose.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPurpose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPurpose.Location = New System.Drawing.Point(104, 18)
        Me.cmbPurpose.Name = "cmbPurpose"
        Me.cmbPurpose.Size = New System.Drawing.Size(366, 21)
        Me.cmbPurpose.TabIndex = 0
        '
        'lblCapture
        '
        Me.lblCapture.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCapture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCapture.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCapture.Location = New System.Drawing.Point(487, 11)
        Me.lblCapture.Name = "lblCapture"
        Me.lblCapture.Size = New System.Drawing.Size(131, 14)
        Me.lblCapture.TabIndex = 172
        Me.lblCapture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnBrowsePic
        '
        Me.btnBrowsePic.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnBrowsePic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowsePic.FlatAppearance.BorderSize = 0
        Me.btnBrowsePic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowsePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowsePic.Location = New System.Drawing.Point(554, 151)
        Me.btnBrowsePic.Name = "btnBrowsePic"
        Me.btnBrowsePic.Size = New System.Drawing.Size(32, 24)
        Me.btnBrowsePic.TabIndex = 7
        Me.btnBrowsePic.UseVisualStyleBackColor = False
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.GroupBox3)
        Me.pnlMain.Controls.Add(Me.GroupBox2)
        Me.pnlMain.Controls.Add(Me.GroupBox1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 32)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(639, 491)
        Me.pnlMain.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtDrivingLicense)
        Me.GroupBox3.Controls.Add(Me.DtpDateOfBirth)
        Me.GroupBox3.Controls.Add(Me.lblDOBirth)
        Me.GroupBox3.Controls.Add(Me.lblDrivingLicense)
        Me.GroupBox3.Controls.Add(Me.cmbVisitorType)
        Me.GroupBox3.Controls.Add(Me.lblVisitorType)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.btnBrowsePic)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.lblCapture)
        Me.GroupBox3.Controls.Add(Me.txtPhone)
        Me.GroupBox3.Controls.Add(Me.btnCapPhoto)
        Me.GroupBox3.Controls.Add(Me.cmbVisitorName)
        Me.GroupBox3.Controls.Add(Me.PicVisitorPhoto)
        Me.GroupBox3.Controls.Add(Me.cmbCity)
        Me.GroupBox3.Controls.Add(Me.cmbAddress)
        Me.GroupBox3.Controls.Add(Me.cmbOrganization)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 192)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(623, 197)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Visitor Information"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.dtpValidTimeTill)
        Me.GroupBox2.Controls.Add(Me.dtpValidTimeFrom)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.dtpValidUpto)
        Me.GroupBox2.Controls.Add(Me.dtpValidFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.picCardIMG)
        Me.GroupBox2.Controls.Add(Me.btn_scan)
        Me.GroupBox2.Controls.Add(Me.dtpIssDate)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.cmbVisitType)
        Me.GroupBox2.Controls.Add(Me.lblVisitType)
        Me.GroupBox2.Controls.Add(Me.cmbPersonTomeet)
        Me.GroupBox2.Controls.Add(Me.cmbDepartment)
        Me.GroupBox2.Controls.Add(Me.lblPersonToMeet)
        Me.GroupBox2.Controls.Add(Me.lbldepartment)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(623, 185)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Meeting Information"
        '
        'picCardIMG
        '
        Me.picCardIMG.BackColor = System.Drawing.Color.White
        Me.picCardIMG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picCardIMG.Location = New System.Drawing.Point(482, 11)
        Me.picCardIMG.Name = "picCardIMG"
        Me.picCardIMG.Size = New System.Drawing.Size(130, 116)
        Me.picCardIMG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCardIMG.TabIndex = 183
        Me.picCardIMG.TabStop = False
        '
        'btn_scan
        '
        Me.btn_scan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_scan.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_scan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_scan.Enabled = False
        Me.btn_scan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_scan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btn_scan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_scan.Location = New System.Drawing.Point(477, 155)
        Me.btn_scan.Name = "btn_scan"
        Me.btn_scan.Size = New System.Drawing.Size(140, 26)
        Me.btn_scan.TabIndex = 182
        Me.btn_scan.Text = "Scan Visitor Card"
        Me.btn_scan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_scan.UseVisualStyleBackColor = False
        '
        'dtpIssDate
        '
        Me.dtpIssDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpIssDate.Enabled = False
        Me.dtpIssDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpIssDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpIssDate.Location = New System.Drawing.Point(104, 18)
        Me.dtpIssDate.Name = "dtpIssDate"
        Me.dtpIssDate.Size = New System.Drawing.Size(102, 21)
        Me.dtpIssDate.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(7, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(93, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Issue Date"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRemarks)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbPurpose)
        Me.GroupBox1.Controls.Add(Me.lblPurpose)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 388)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(623, 93)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Other Information"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Remarks"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDrivingLicense
        '
        Me.txtDrivingLicense.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDrivingLicense.Location = New System.Drawing.Point(104, 165)
        Me.txtDrivingLicense.MaxLength = 20
        Me.txtDrivingLicense.Name = "txtDrivingLicense"
        Me.txtDrivingLicense.Size = New System.Drawing.Size(136, 21)
        Me.txtDrivingLicense.TabIndex = 174
        '
        'DtpDateOfBirth
        '
        Me.DtpDateOfBirth.CustomFormat = "dd-MMM-yyyy"
        Me.DtpDateOfBirth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpDateOfBirth.Location = New System.Drawing.Point(334, 165)
        Me.DtpDateOfBirth.Name = "DtpDateOfBirth"
        Me.DtpDateOfBirth.Size = New System.Drawing.Size(135, 21)
        Me.DtpDateOfBirth.TabIndex = 176
        '
        'lblDOBirth
        '
        Me.lblDOBirth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOBirth.Location = New System.Drawing.Point(244, 168)
        Me.lblDOBirth.Name = "lblDOBirth"
        Me.lblDOBirth.Size = New System.Drawing.Size(84, 13)
        Me.lblDOBirth.TabIndex = 175
        Me.lblDOBirth.Text = "Date of Birth"
        Me.lblDOBirth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDrivingLicense
        '
        Me.lblDrivingLicense.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrivingLicense.Location = New System.Drawing.Point(7, 168)
        Me.lblDrivingLicense.Name = "lblDrivingLicense"
        Me.lblDrivingLicense.Size = New System.Drawing.Size(98, 13)
        Me.lblDrivingLicense.TabIndex = 173
        Me.lblDrivingLicense.Text = "Driving License No."
        Me.lblDrivingLicense.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(231, 114)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 193
        Me.Label9.Text = "To"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(101, 114)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 192
        Me.Label8.Text = "From"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpValidTimeTill
        '
        Me.dtpValidTimeTill.CustomFormat = "hh:mm:ss tt"
        Me.dtpValidTimeTill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidTimeTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidTimeTill.Location = New System.Drawing.Point(224, 160)
        Me.dtpValidTimeTill.Name = "dtpValidTimeTill"
        Me.dtpValidTimeTill.Size = New System.Drawing.Size(102, 21)
        Me.dtpValidTimeTill.TabIndex = 191
        '
        'dtpValidTimeFrom
        '
        Me.dtpValidTimeFrom.CustomFormat = "hh:mm:ss tt"
        Me.dtpValidTimeFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidTimeFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidTimeFrom.Location = New System.Drawing.Point(103, 157)
        Me.dtpValidTimeFrom.Name = "dtpValidTimeFrom"
        Me.dtpValidTimeFrom.Size = New System.Drawing.Size(102, 21)
        Me.dtpValidTimeFrom.TabIndex = 190
        Me.dtpValidTimeFrom.Value = New Date(2010, 10, 14, 12, 24, 0, 0)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 13)
        Me.Label6.TabIndex = 189
        Me.Label6.Text = "Valid Time"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpValidUpto
        '
        Me.dtpValidUpto.CustomFormat = "dd-MMM-yyyy"
        Me.dtpValidUpto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidUpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidUpto.Location = New System.Drawing.Point(224, 130)
        Me.dtpValidUpto.Name = "dtpValidUpto"
        Me.dtpValidUpto.Size = New System.Drawing.Size(102, 21)
        Me.dtpValidUpto.TabIndex = 188
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpValidFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidFrom.Location = New System.Drawing.Point(103, 130)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(102, 21)
        Me.dtpValidFrom.TabIndex = 187
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 186
        Me.Label2.Text = "Valid Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_GatePassIssue_Custom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(639, 564)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_GatePassIssue_Custom"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.picCardIMG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cntxtPhoto As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuInsertPhoto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemovePhoto As System.Windows.Forms.MenuItem
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblPersonToMeet As System.Windows.Forms.Label
    Friend WithEvents PicVisitorPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnCapPhoto As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbldepartment As System.Windows.Forms.Label
    Friend WithEvents lblVisitorType As System.Windows.Forms.Label
    Friend WithEvents lblVisitType As System.Windows.Forms.Label
    Friend WithEvents lblPurpose As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents cmbOrganization As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAddress As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPersonTomeet As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents lblCapture As System.Windows.Forms.Label
    Friend WithEvents btnBrowsePic As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpIssDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents picCardIMG As System.Windows.Forms.PictureBox
    Friend WithEvents btn_scan As System.Windows.Forms.Button
    Friend WithEvents txtDrivingLicense As System.Windows.Forms.TextBox
    Friend WithEvents DtpDateOfBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDOBirth As System.Windows.Forms.Label
    Friend WithEvents lblDrivingLicense As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpValidTimeTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidTimeFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpValidUpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
