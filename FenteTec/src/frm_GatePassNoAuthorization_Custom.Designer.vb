Partial Class frm_GatePassNoAuthorization_Custom
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cntxtPhoto As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuInsertPhoto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemovePhoto As System.Windows.Forms.MenuItem
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbMeetingLocation As System.Windows.Forms.ComboBox
    Friend WithEvents CMBMainDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btn_scan As System.Windows.Forms.Button
    Friend WithEvents picCardIMG As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_GatePassNoAuthorization_Custom))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.cntxtPhoto = New System.Windows.Forms.ContextMenu
        Me.mnuInsertPhoto = New System.Windows.Forms.MenuItem
        Me.mnuRemovePhoto = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmdSave = New System.Windows.Forms.Button
        Me.pnlMessage = New System.Windows.Forms.Panel
        Me.lblMessage = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lblDateTime = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbPurpose = New System.Windows.Forms.ComboBox
        Me.lblPurpose = New System.Windows.Forms.Label
        Me.txtVehicleDetails = New System.Windows.Forms.TextBox
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.lblRemarks = New System.Windows.Forms.Label
        Me.lblVehicleDetails = New System.Windows.Forms.Label
        Me.txtMaterialsWithVisitor = New System.Windows.Forms.TextBox
        Me.lblMaterials = New System.Windows.Forms.Label
        Me.txtVisitDate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVisitTime = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCapture = New System.Windows.Forms.Label
        Me.cmbAddress = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbOrganization = New System.Windows.Forms.ComboBox
        Me.lblTokenNo = New System.Windows.Forms.Label
        Me.txtTokenNo = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnBrowsePic = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtVisitorPhoneNo = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.numPersonsAccompanying = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbCity = New System.Windows.Forms.ComboBox
        Me.cmbVisitorName = New System.Windows.Forms.ComboBox
        Me.cmbVisitorType = New System.Windows.Forms.ComboBox
        Me.PicVisitorPhoto = New System.Windows.Forms.PictureBox
        Me.cmdInsertPhoto = New System.Windows.Forms.Button
        Me.lblVisitorType = New System.Windows.Forms.Label
        Me.lblPersonsAccompanying = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtgPersonsToMeet = New System.Windows.Forms.DataGridView
        Me.picCardIMG = New System.Windows.Forms.PictureBox
        Me.btn_scan = New System.Windows.Forms.Button
        Me.lblPersonToMeet = New System.Windows.Forms.Label
        Me.lbldepartment = New System.Windows.Forms.Label
        Me.lblAlterNamtePerson = New System.Windows.Forms.Label
        Me.CMBMainDepartment = New System.Windows.Forms.ComboBox
        Me.lblExpectedDuration = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblVisitType = New System.Windows.Forms.Label
        Me.cmbMeetingLocation = New System.Windows.Forms.ComboBox
        Me.txtAlternatePerson = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtExpectedDuration = New System.Windows.Forms.MaskedTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbPersonTomeet = New System.Windows.Forms.ComboBox
        Me.lblAlternatePersonStatus = New System.Windows.Forms.Label
        Me.cmbDepartment = New System.Windows.Forms.ComboBox
        Me.lblPersonStatus = New System.Windows.Forms.Label
        Me.cmbVisitType = New System.Windows.Forms.ComboBox
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog
        Me.pnlMessage.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numPersonsAccompanying, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dtgPersonsToMeet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCardIMG, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrint.Location = New System.Drawing.Point(519, 4)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(68, 30)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "&Print"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(448, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(68, 30)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "&OK"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlMessage
        '
        Me.pnlMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessage.Controls.Add(Me.lblMessage)
        Me.pnlMessage.Location = New System.Drawing.Point(6, 7)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(380, 24)
        Me.pnlMessage.TabIndex = 35
        '
        'lblMessage
        '
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(378, 22)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Panel1.Size = New System.Drawing.Size(661, 30)
        Me.Panel1.TabIndex = 0
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(4, 7)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(111, 16)
        Me.lblHeading.TabIndex = 130
        Me.lblHeading.Text = "Gate Pass Entry"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Controls.Add(Me.pnlMessage)
        Me.Panel2.Controls.Add(Me.cmdPrint)
        Me.Panel2.Controls.Add(Me.cmdSave)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 532)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(661, 38)
        Me.Panel2.TabIndex = 2
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(590, 4)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(68, 30)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.lblDateTime)
        Me.Panel5.Controls.Add(Me.GroupBox3)
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 30)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(661, 502)
        Me.Panel5.TabIndex = 1
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(426, 7)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(61, 13)
        Me.lblDateTime.TabIndex = 169
        Me.lblDateTime.Text = "Visit Date"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbPurpose)
        Me.GroupBox3.Controls.Add(Me.lblPurpose)
        Me.GroupBox3.Controls.Add(Me.txtVehicleDetails)
        Me.GroupBox3.Controls.Add(Me.txtRemarks)
        Me.GroupBox3.Controls.Add(Me.lblRemarks)
        Me.GroupBox3.Controls.Add(Me.lblVehicleDetails)
        Me.GroupBox3.Controls.Add(Me.txtMaterialsWithVisitor)
        Me.GroupBox3.Controls.Add(Me.lblMaterials)
        Me.GroupBox3.Controls.Add(Me.txtVisitDate)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtVisitTime)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 374)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(650, 122)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Other Information"
        '
        'cmbPurpose
        '
        Me.cmbPurpose.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPurpose.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPurpose.Location = New System.Drawing.Point(119, 15)
        Me.cmbPurpose.Name = "cmbPurpose"
        Me.cmbPurpose.Size = New System.Drawing.Size(366, 21)
        Me.cmbPurpose.TabIndex = 0
        '
        'lblPurpose
        '
        Me.lblPurpose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurpose.Location = New System.Drawing.Point(4, 18)
        Me.lblPurpose.Name = "lblPurpose"
        Me.lblPurpose.Size = New System.Drawing.Size(113, 13)
        Me.lblPurpose.TabIndex = 161
        Me.lblPurpose.Text = "Purpose"
        Me.lblPurpose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVehicleDetails
        '
        Me.txtVehicleDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVehicleDetails.Location = New System.Drawing.Point(119, 38)
        Me.txtVehicleDetails.Name = "txtVehicleDetails"
        Me.txtVehicleDetails.Size = New System.Drawing.Size(366, 21)
        Me.txtVehicleDetails.TabIndex = 1
        '
        'txtRemarks
        '
        Me.txtRemarks.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.Location = New System.Drawing.Point(119, 84)
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarks.Size = New System.Drawing.Size(366, 33)
        Me.txtRemarks.TabIndex = 3
        Me.txtRemarks.Text = "ID Proof :"
        '
        'lblRemarks
        '
        Me.lblRemarks.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemarks.Location = New System.Drawing.Point(4, 86)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(113, 13)
        Me.lblRemarks.TabIndex = 168
        Me.lblRemarks.Text = "Remarks"
        Me.lblRemarks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVehicleDetails
        '
        Me.lblVehicleDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVehicleDetails.Location = New System.Drawing.Point(4, 41)
        Me.lblVehicleDetails.Name = "lblVehicleDetails"
        Me.lblVehicleDetails.Size = New System.Drawing.Size(113, 13)
        Me.lblVehicleDetails.TabIndex = 166
        Me.lblVehicleDetails.Text = "Vehicle Details"
        Me.lblVehicleDetails.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMaterialsWithVisitor
        '
        Me.txtMaterialsWithVisitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaterialsWithVisitor.Location = New System.Drawing.Point(119, 61)
        Me.txtMaterialsWithVisitor.Name = "txtMaterialsWithVisitor"
        Me.txtMaterialsWithVisitor.Size = New System.Drawing.Size(366, 21)
        Me.txtMaterialsWithVisitor.TabIndex = 2
        '
        'lblMaterials
        '
        Me.lblMaterials.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterials.Location = New System.Drawing.Point(4, 64)
        Me.lblMaterials.Name = "lblMaterials"
        Me.lblMaterials.Size = New System.Drawing.Size(113, 13)
        Me.lblMaterials.TabIndex = 167
        Me.lblMaterials.Text = "Material with visitor"
        Me.lblMaterials.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVisitDate
        '
        Me.txtVisitDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitDate.Location = New System.Drawing.Point(549, 16)
        Me.txtVisitDate.Name = "txtVisitDate"
        Me.txtVisitDate.ReadOnly = True
        Me.txtVisitDate.Size = New System.Drawing.Size(92, 21)
        Me.txtVisitDate.TabIndex = 0
        Me.txtVisitDate.TabStop = False
        Me.txtVisitDate.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(494, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "Visit Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'txtVisitTime
        '
        Me.txtVisitTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitTime.Location = New System.Drawing.Point(549, 43)
        Me.txtVisitTime.Name = "txtVisitTime"
        Me.txtVisitTime.ReadOnly = True
        Me.txtVisitTime.Size = New System.Drawing.Size(88, 21)
        Me.txtVisitTime.TabIndex = 1
        Me.txtVisitTime.TabStop = False
        Me.txtVisitTime.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(495, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 149
        Me.Label2.Text = "Visit Time"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCapture)
        Me.GroupBox1.Controls.Add(Me.cmbAddress)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cmbOrganization)
        Me.GroupBox1.Controls.Add(Me.lblTokenNo)
        Me.GroupBox1.Controls.Add(Me.txtTokenNo)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btnBrowsePic)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtVisitorPhoneNo)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.numPersonsAccompanying)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.cmbCity)
        Me.GroupBox1.Controls.Add(Me.cmbVisitorName)
        Me.GroupBox1.Controls.Add(Me.cmbVisitorType)
        Me.GroupBox1.Controls.Add(Me.PicVisitorPhoto)
        Me.GroupBox1.Controls.Add(Me.cmdInsertPhoto)
        Me.GroupBox1.Controls.Add(Me.lblVisitorType)
        Me.GroupBox1.Controls.Add(Me.lblPersonsAccompanying)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 201)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(650, 172)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Visitor Information"
        '
        'lblCapture
        '
        Me.lblCapture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCapture.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCapture.Location = New System.Drawing.Point(510, 9)
        Me.lblCapture.Name = "lblCapture"
        Me.lblCapture.Size = New System.Drawing.Size(131, 14)
        Me.lblCapture.TabIndex = 172
        Me.lblCapture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbAddress
        '
        Me.cmbAddress.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbAddress.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbAddress.Location = New System.Drawing.Point(119, 61)
        Me.cmbAddress.Name = "cmbAddress"
        Me.cmbAddress.Size = New System.Drawing.Size(387, 21)
        Me.cmbAddress.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 13)
        Me.Label3.TabIndex = 150
        Me.Label3.Text = "Organization"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 164
        Me.Label13.Text = "Address"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbOrganization
        '
        Me.cmbOrganization.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrganization.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrganization.Location = New System.Drawing.Point(119, 38)
        Me.cmbOrganization.Name = "cmbOrganization"
        Me.cmbOrganization.Size = New System.Drawing.Size(256, 21)
        Me.cmbOrganization.TabIndex = 3
        '
        'lblTokenNo
        '
        Me.lblTokenNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTokenNo.Location = New System.Drawing.Point(4, 18)
        Me.lblTokenNo.Name = "lblTokenNo"
        Me.lblTokenNo.Size = New System.Drawing.Size(113, 13)
        Me.lblTokenNo.TabIndex = 170
        Me.lblTokenNo.Text = "Token No"
        Me.lblTokenNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTokenNo
        '
        Me.txtTokenNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTokenNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTokenNo.Location = New System.Drawing.Point(119, 15)
        Me.txtTokenNo.Name = "txtTokenNo"
        Me.txtTokenNo.Size = New System.Drawing.Size(92, 21)
        Me.txtTokenNo.TabIndex = 2
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(368, 84)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(137, 21)
        Me.txtPhone.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 151
        Me.Label4.Text = "Visitor Name"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBrowsePic
        '
        Me.btnBrowsePic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowsePic.FlatAppearance.BorderSize = 0
        Me.btnBrowsePic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowsePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowsePic.Location = New System.Drawing.Point(579, 146)
        Me.btnBrowsePic.Name = "btnBrowsePic"
        Me.btnBrowsePic.Size = New System.Drawing.Size(32, 22)
        Me.btnBrowsePic.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(280, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 154
        Me.Label7.Text = "Visitor Phone"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVisitorPhoneNo
        '
        Me.txtVisitorPhoneNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorPhoneNo.Location = New System.Drawing.Point(368, 107)
        Me.txtVisitorPhoneNo.MaxLength = 10
        Me.txtVisitorPhoneNo.Name = "txtVisitorPhoneNo"
        Me.txtVisitorPhoneNo.Size = New System.Drawing.Size(137, 21)
        Me.txtVisitorPhoneNo.TabIndex = 8
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(280, 87)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 13)
        Me.Label15.TabIndex = 162
        Me.Label15.Text = "Company Phone"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numPersonsAccompanying
        '
        Me.numPersonsAccompanying.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numPersonsAccompanying.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numPersonsAccompanying.Location = New System.Drawing.Point(119, 130)
        Me.numPersonsAccompanying.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.numPersonsAccompanying.Name = "numPersonsAccompanying"
        Me.numPersonsAccompanying.Size = New System.Drawing.Size(48, 21)
        Me.numPersonsAccompanying.TabIndex = 9
        Me.numPersonsAccompanying.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 87)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 13)
        Me.Label14.TabIndex = 163
        Me.Label14.Text = "City"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCity
        '
        Me.cmbCity.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbCity.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbCity.Location = New System.Drawing.Point(119, 84)
        Me.cmbCity.Name = "cmbCity"
        Me.cmbCity.Size = New System.Drawing.Size(158, 21)
        Me.cmbCity.TabIndex = 5
        '
        'cmbVisitorName
        '
        Me.cmbVisitorName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitorName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitorName.Location = New System.Drawing.Point(119, 107)
        Me.cmbVisitorName.Name = "cmbVisitorName"
        Me.cmbVisitorName.Size = New System.Drawing.Size(158, 21)
        Me.cmbVisitorName.TabIndex = 7
        '
        'cmbVisitorType
        '
        Me.cmbVisitorType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitorType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisitorType.Location = New System.Drawing.Point(368, 130)
        Me.cmbVisitorType.Name = "cmbVisitorType"
        Me.cmbVisitorType.Size = New System.Drawing.Size(137, 21)
        Me.cmbVisitorType.TabIndex = 10
        '
        'PicVisitorPhoto
        '
        Me.PicVisitorPhoto.BackColor = System.Drawing.Color.Transparent
        Me.PicVisitorPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicVisitorPhoto.Location = New System.Drawing.Point(511, 26)
        Me.PicVisitorPhoto.Name = "PicVisitorPhoto"
        Me.PicVisitorPhoto.Size = New System.Drawing.Size(129, 118)
        Me.PicVisitorPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVisitorPhoto.TabIndex = 147
        Me.PicVisitorPhoto.TabStop = False
        '
        'cmdInsertPhoto
        '
        Me.cmdInsertPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdInsertPhoto.FlatAppearance.BorderSize = 0
        Me.cmdInsertPhoto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInsertPhoto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInsertPhoto.Location = New System.Drawing.Point(541, 146)
        Me.cmdInsertPhoto.Name = "cmdInsertPhoto"
        Me.cmdInsertPhoto.Size = New System.Drawing.Size(32, 21)
        Me.cmdInsertPhoto.TabIndex = 11
        Me.cmdInsertPhoto.Tag = "Preview"
        '
        'lblVisitorType
        '
        Me.lblVisitorType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitorType.Location = New System.Drawing.Point(280, 134)
        Me.lblVisitorType.Name = "lblVisitorType"
        Me.lblVisitorType.Size = New System.Drawing.Size(85, 13)
        Me.lblVisitorType.TabIndex = 157
        Me.lblVisitorType.Text = "Visitor Type"
        Me.lblVisitorType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPersonsAccompanying
        '
        Me.lblPersonsAccompanying.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPersonsAccompanying.Location = New System.Drawing.Point(-1, 133)
        Me.lblPersonsAccompanying.Name = "lblPersonsAccompanying"
        Me.lblPersonsAccompanying.Size = New System.Drawing.Size(118, 13)
        Me.lblPersonsAccompanying.TabIndex = 165
        Me.lblPersonsAccompanying.Text = "Person Accompanying"
        Me.lblPersonsAccompanying.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtgPersonsToMeet)
        Me.GroupBox2.Controls.Add(Me.picCardIMG)
        Me.GroupBox2.Controls.Add(Me.btn_scan)
        Me.GroupBox2.Controls.Add(Me.lblPersonToMeet)
        Me.GroupBox2.Controls.Add(Me.lbldepartment)
        Me.GroupBox2.Controls.Add(Me.lblAlterNamtePerson)
        Me.GroupBox2.Controls.Add(Me.CMBMainDepartment)
        Me.GroupBox2.Controls.Add(Me.lblExpectedDuration)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.lblVisitType)
        Me.GroupBox2.Controls.Add(Me.cmbMeetingLocation)
        Me.GroupBox2.Controls.Add(Me.txtAlternatePerson)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtExpectedDuration)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.cmbPersonTomeet)
        Me.GroupBox2.Controls.Add(Me.lblAlternatePersonStatus)
        Me.GroupBox2.Controls.Add(Me.cmbDepartment)
        Me.GroupBox2.Controls.Add(Me.lblPersonStatus)
        Me.GroupBox2.Controls.Add(Me.cmbVisitType)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(650, 180)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Meeting Information"
        '
        'dtgPersonsToMeet
        '
        Me.dtgPersonsToMeet.AllowUserToAddRows = False
        Me.dtgPersonsToMeet.AllowUserToDeleteRows = False
        Me.dtgPersonsToMeet.AllowUserToResizeRows = False
        Me.dtgPersonsToMeet.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgPersonsToMeet.BackgroundColor = System.Drawing.Color.White
        Me.dtgPersonsToMeet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgPersonsToMeet.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.dtgPersonsToMeet.ColumnHeadersHeight = 20
        Me.dtgPersonsToMeet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgPersonsToMeet.ColumnHeadersVisible = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgPersonsToMeet.DefaultCellStyle = DataGridViewCellStyle7
        Me.dtgPersonsToMeet.Location = New System.Drawing.Point(355, 31)
        Me.dtgPersonsToMeet.Name = "dtgPersonsToMeet"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgPersonsToMeet.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dtgPersonsToMeet.RowHeadersVisible = False
        Me.dtgPersonsToMeet.RowTemplate.Height = 18
        Me.dtgPersonsToMeet.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgPersonsToMeet.Size = New System.Drawing.Size(136, 135)
        Me.dtgPersonsToMeet.StandardTab = True
        Me.dtgPersonsToMeet.TabIndex = 2
        '
        'picCardIMG
        '
        Me.picCardIMG.BackColor = System.Drawing.Color.Transparent
        Me.picCardIMG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picCardIMG.Location = New System.Drawing.Point(511, 14)
        Me.picCardIMG.Name = "picCardIMG"
        Me.picCardIMG.Size = New System.Drawing.Size(131, 124)
        Me.picCardIMG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCardIMG.TabIndex = 179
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
        Me.btn_scan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_scan.Location = New System.Drawing.Point(506, 141)
        Me.btn_scan.Name = "btn_scan"
        Me.btn_scan.Size = New System.Drawing.Size(140, 29)
        Me.btn_scan.TabIndex = 36
        Me.btn_scan.Text = "Scan Visitor Card"
        Me.btn_scan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_scan.Visible = False
        '
        'lblPersonToMeet
        '
        Me.lblPersonToMeet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPersonToMeet.Location = New System.Drawing.Point(4, 41)
        Me.lblPersonToMeet.Name = "lblPersonToMeet"
        Me.lblPersonToMeet.Size = New System.Drawing.Size(113, 13)
        Me.lblPersonToMeet.TabIndex = 156
        Me.lblPersonToMeet.Text = "Person To Meet"
        Me.lblPersonToMeet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbldepartment
        '
        Me.lbldepartment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldepartment.Location = New System.Drawing.Point(4, 87)
        Me.lbldepartment.Name = "lbldepartment"
        Me.lbldepartment.Size = New System.Drawing.Size(113, 13)
        Me.lbldepartment.TabIndex = 152
        Me.lbldepartment.Text = "Department"
        Me.lbldepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAlterNamtePerson
        '
        Me.lblAlterNamtePerson.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlterNamtePerson.Location = New System.Drawing.Point(4, 64)
        Me.lblAlterNamtePerson.Name = "lblAlterNamtePerson"
        Me.lblAlterNamtePerson.Size = New System.Drawing.Size(113, 13)
        Me.lblAlterNamtePerson.TabIndex = 153
        Me.lblAlterNamtePerson.Text = "Alternate Person"
        Me.lblAlterNamtePerson.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CMBMainDepartment
        '
        Me.CMBMainDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMBMainDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMBMainDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBMainDepartment.Location = New System.Drawing.Point(119, 15)
        Me.CMBMainDepartment.Name = "CMBMainDepartment"
        Me.CMBMainDepartment.Size = New System.Drawing.Size(169, 21)
        Me.CMBMainDepartment.TabIndex = 0
        '
        'lblExpectedDuration
        '
        Me.lblExpectedDuration.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpectedDuration.Location = New System.Drawing.Point(4, 110)
        Me.lblExpectedDuration.Name = "lblExpectedDuration"
        Me.lblExpectedDuration.Size = New System.Drawing.Size(113, 13)
        Me.lblExpectedDuration.TabIndex = 155
        Me.lblExpectedDuration.Text = "Expected Duration"
        Me.lblExpectedDuration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 13)
        Me.Label9.TabIndex = 178
        Me.Label9.Text = "Department"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVisitType
        '
        Me.lblVisitType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisitType.Location = New System.Drawing.Point(4, 156)
        Me.lblVisitType.Name = "lblVisitType"
        Me.lblVisitType.Size = New System.Drawing.Size(113, 13)
        Me.lblVisitType.TabIndex = 160
        Me.lblVisitType.Text = "Visit Type"
        Me.lblVisitType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMeetingLocation
        '
        Me.cmbMeetingLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeetingLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeetingLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeetingLocation.FormattingEnabled = True
        Me.cmbMeetingLocation.Location = New System.Drawing.Point(119, 130)
        Me.cmbMeetingLocation.Name = "cmbMeetingLocation"
        Me.cmbMeetingLocation.Size = New System.Drawing.Size(169, 21)
        Me.cmbMeetingLocation.TabIndex = 6
        '
        'txtAlternatePerson
        '
        Me.txtAlternatePerson.BackColor = System.Drawing.SystemColors.Window
        Me.txtAlternatePerson.Enabled = False
        Me.txtAlternatePerson.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternatePerson.Location = New System.Drawing.Point(119, 61)
        Me.txtAlternatePerson.Name = "txtAlternatePerson"
        Me.txtAlternatePerson.ReadOnly = True
        Me.txtAlternatePerson.Size = New System.Drawing.Size(169, 21)
        Me.txtAlternatePerson.TabIndex = 3
        Me.txtAlternatePerson.TabStop = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 13)
        Me.Label8.TabIndex = 130
        Me.Label8.Text = "Meeting Location"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpectedDuration
        '
        Me.txtExpectedDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpectedDuration.Location = New System.Drawing.Point(119, 107)
        Me.txtExpectedDuration.Mask = "00:00"
        Me.txtExpectedDuration.Name = "txtExpectedDuration"
        Me.txtExpectedDuration.Size = New System.Drawing.Size(48, 20)
        Me.txtExpectedDuration.TabIndex = 5
        Me.txtExpectedDuration.ValidatingType = GetType(Date)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(364, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 13)
        Me.Label6.TabIndex = 176
        Me.Label6.Text = "Other Person to meet"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPersonTomeet
        '
        Me.cmbPersonTomeet.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbPersonTomeet.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbPersonTomeet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonTomeet.Location = New System.Drawing.Point(119, 38)
        Me.cmbPersonTomeet.Name = "cmbPersonTomeet"
        Me.cmbPersonTomeet.Size = New System.Drawing.Size(169, 21)
        Me.cmbPersonTomeet.TabIndex = 1
        '
        'lblAlternatePersonStatus
        '
        Me.lblAlternatePersonStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlternatePersonStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblAlternatePersonStatus.Location = New System.Drawing.Point(291, 61)
        Me.lblAlternatePersonStatus.Name = "lblAlternatePersonStatus"
        Me.lblAlternatePersonStatus.Size = New System.Drawing.Size(56, 21)
        Me.lblAlternatePersonStatus.TabIndex = 174
        Me.lblAlternatePersonStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDepartment
        '
        Me.cmbDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepartment.Enabled = False
        Me.cmbDepartment.Location = New System.Drawing.Point(119, 84)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(169, 21)
        Me.cmbDepartment.TabIndex = 4
        '
        'lblPersonStatus
        '
        Me.lblPersonStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPersonStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPersonStatus.Location = New System.Drawing.Point(290, 38)
        Me.lblPersonStatus.Name = "lblPersonStatus"
        Me.lblPersonStatus.Size = New System.Drawing.Size(56, 21)
        Me.lblPersonStatus.TabIndex = 173
        Me.lblPersonStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbVisitType
        '
        Me.cmbVisitType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbVisitType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbVisitType.Location = New System.Drawing.Point(119, 153)
        Me.cmbVisitType.Name = "cmbVisitType"
        Me.cmbVisitType.Size = New System.Drawing.Size(169, 21)
        Me.cmbVisitType.TabIndex = 7
        '
        'frm_GatePassNoAuthorization_Custom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(661, 570)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_GatePassNoAuthorization_Custom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlMessage.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numPersonsAccompanying, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dtgPersonsToMeet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCardIMG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dtgPersonsToMeet As System.Windows.Forms.DataGridView
    Friend WithEvents numPersonsAccompanying As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTokenNo As System.Windows.Forms.TextBox
    Friend WithEvents lblTokenNo As System.Windows.Forms.Label
    Friend WithEvents cmbPurpose As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPersonTomeet As System.Windows.Forms.ComboBox
    Friend WithEvents cmbVisitorName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAddress As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOrganization As System.Windows.Forms.ComboBox
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblRemarks As System.Windows.Forms.Label
    Friend WithEvents txtMaterialsWithVisitor As System.Windows.Forms.TextBox
    Friend WithEvents lblMaterials As System.Windows.Forms.Label
    Friend WithEvents txtVehicleDetails As System.Windows.Forms.TextBox
    Friend WithEvents lblVehicleDetails As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtExpectedDuration As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtAlternatePerson As System.Windows.Forms.TextBox
    Friend WithEvents lblPurpose As System.Windows.Forms.Label
    Friend WithEvents lblVisitType As System.Windows.Forms.Label
    Friend WithEvents txtVisitTime As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitDate As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents lblVisitorType As System.Windows.Forms.Label
    Friend WithEvents lblExpectedDuration As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAlterNamtePerson As System.Windows.Forms.Label
    Friend WithEvents lbldepartment As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdInsertPhoto As System.Windows.Forms.Button
    Friend WithEvents PicVisitorPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblPersonsAccompanying As System.Windows.Forms.Label
    Friend WithEvents lblPersonToMeet As System.Windows.Forms.Label
    Friend WithEvents lblCapture As System.Windows.Forms.Label
    Friend WithEvents lblPersonStatus As System.Windows.Forms.Label
    Friend WithEvents lblAlternatePersonStatus As System.Windows.Forms.Label
    Friend WithEvents btnBrowsePic As System.Windows.Forms.Button
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
