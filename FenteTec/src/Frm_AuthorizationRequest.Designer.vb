<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_AuthorizationRequest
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_AuthorizationRequest))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdDoNotAllow = New System.Windows.Forms.Button
        Me.cmbForwardTo = New System.Windows.Forms.ComboBox
        Me.chkForwardTo = New System.Windows.Forms.CheckBox
        Me.cmdAllow = New System.Windows.Forms.Button
        Me.cmdForward = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.PanelHistory = New System.Windows.Forms.Panel
        Me.dtgHistory = New System.Windows.Forms.DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnViewImges = New System.Windows.Forms.Button
        Me.PicVisitorPhoto = New System.Windows.Forms.PictureBox
        Me.cmbMeetingLocation = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtExpectedDuration = New System.Windows.Forms.MaskedTextBox
        Me.CheckBoxHistory = New System.Windows.Forms.CheckBox
        Me.txtResponse = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVisitType = New System.Windows.Forms.TextBox
        Me.txtVisitorType = New System.Windows.Forms.TextBox
        Me.txtVisitorPhoneNo = New System.Windows.Forms.TextBox
        Me.txtOrganization = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPurpose = New System.Windows.Forms.TextBox
        Me.txtVisitorName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PicCardImg = New System.Windows.Forms.PictureBox
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelHistory.SuspendLayout()
        CType(Me.dtgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCardImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.cmdDoNotAllow)
        Me.Panel2.Controls.Add(Me.cmbForwardTo)
        Me.Panel2.Controls.Add(Me.chkForwardTo)
        Me.Panel2.Controls.Add(Me.cmdAllow)
        Me.Panel2.Controls.Add(Me.cmdForward)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 340)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(507, 39)
        Me.Panel2.TabIndex = 0
        '
        'cmdDoNotAllow
        '
        Me.cmdDoNotAllow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDoNotAllow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDoNotAllow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDoNotAllow.Image = CType(resources.GetObject("cmdDoNotAllow.Image"), System.Drawing.Image)
        Me.cmdDoNotAllow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDoNotAllow.Location = New System.Drawing.Point(410, 4)
        Me.cmdDoNotAllow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdDoNotAllow.Name = "cmdDoNotAllow"
        Me.cmdDoNotAllow.Size = New System.Drawing.Size(93, 30)
        Me.cmdDoNotAllow.TabIndex = 78
        Me.cmdDoNotAllow.Text = "Do &Not Allow"
        Me.cmdDoNotAllow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDoNotAllow.UseVisualStyleBackColor = True
        '
        'cmbForwardTo
        '
        Me.cmbForwardTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForwardTo.Location = New System.Drawing.Point(71, 9)
        Me.cmbForwardTo.Name = "cmbForwardTo"
        Me.cmbForwardTo.Size = New System.Drawing.Size(166, 21)
        Me.cmbForwardTo.TabIndex = 1
        Me.cmbForwardTo.Visible = False
        '
        'chkForwardTo
        '
        Me.chkForwardTo.AutoSize = True
        Me.chkForwardTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForwardTo.Location = New System.Drawing.Point(5, 11)
        Me.chkForwardTo.Name = "chkForwardTo"
        Me.chkForwardTo.Size = New System.Drawing.Size(66, 17)
        Me.chkForwardTo.TabIndex = 0
        Me.chkForwardTo.Text = "Forward"
        '
        'cmdAllow
        '
        Me.cmdAllow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdAllow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAllow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllow.Image = My.Resources.Resources.Ok
        Me.cmdAllow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAllow.Location = New System.Drawing.Point(332, 4)
        Me.cmdAllow.Name = "cmdAllow"
        Me.cmdAllow.Size = New System.Drawing.Size(75, 30)
        Me.cmdAllow.TabIndex = 3
        Me.cmdAllow.Text = "Allow"
        Me.cmdAllow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdForward
        '
        Me.cmdForward.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdForward.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdForward.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdForward.Image = My.Resources.Resources.Authorization
        Me.cmdForward.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdForward.Location = New System.Drawing.Point(249, 4)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(80, 30)
        Me.cmdForward.TabIndex = 2
        Me.cmdForward.Text = "Forward"
        Me.cmdForward.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdForward.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(507, 30)
        Me.Panel1.TabIndex = 127
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(4, 7)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(155, 16)
        Me.lblHeading.TabIndex = 1
        Me.lblHeading.Text = "Authorization Request"
        '
        'PanelHistory
        '
        Me.PanelHistory.BackColor = System.Drawing.Color.Transparent
        Me.PanelHistory.Controls.Add(Me.dtgHistory)
        Me.PanelHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelHistory.Location = New System.Drawing.Point(0, 379)
        Me.PanelHistory.Name = "PanelHistory"
        Me.PanelHistory.Size = New System.Drawing.Size(507, 114)
        Me.PanelHistory.TabIndex = 128
        Me.PanelHistory.Visible = False
        '
        'dtgHistory
        '
        Me.dtgHistory.AllowUserToAddRows = False
        Me.dtgHistory.AllowUserToDeleteRows = False
        Me.dtgHistory.AllowUserToResizeRows = False
        Me.dtgHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgHistory.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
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
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgHistory.RowHeadersVisible = False
        Me.dtgHistory.RowTemplate.Height = 20
        Me.dtgHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgHistory.Size = New System.Drawing.Size(507, 114)
        Me.dtgHistory.TabIndex = 131
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.PicCardImg)
        Me.Panel4.Controls.Add(Me.btnViewImges)
        Me.Panel4.Controls.Add(Me.PicVisitorPhoto)
        Me.Panel4.Controls.Add(Me.cmbMeetingLocation)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.txtExpectedDuration)
        Me.Panel4.Controls.Add(Me.CheckBoxHistory)
        Me.Panel4.Controls.Add(Me.txtResponse)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.txtVisitType)
        Me.Panel4.Controls.Add(Me.txtVisitorType)
        Me.Panel4.Controls.Add(Me.txtVisitorPhoneNo)
        Me.Panel4.Controls.Add(Me.txtOrganization)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.txtPurpose)
        Me.Panel4.Controls.Add(Me.txtVisitorName)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 30)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(507, 310)
        Me.Panel4.TabIndex = 129
        '
        'btnViewImges
        '
        Me.btnViewImges.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnViewImges.FlatAppearance.BorderSize = 0
        Me.btnViewImges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewImges.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewImges.Image = My.Resources.Resources.Image
        Me.btnViewImges.Location = New System.Drawing.Point(70, 143)
        Me.btnViewImges.Name = "btnViewImges"
        Me.btnViewImges.Size = New System.Drawing.Size(32, 22)
        Me.btnViewImges.TabIndex = 149
        '
        'PicVisitorPhoto
        '
        Me.PicVisitorPhoto.BackgroundImage = My.Resources.Resources.NoImage
        Me.PicVisitorPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicVisitorPhoto.Location = New System.Drawing.Point(26, 15)
        Me.PicVisitorPhoto.Name = "PicVisitorPhoto"
        Me.PicVisitorPhoto.Size = New System.Drawing.Size(131, 125)
        Me.PicVisitorPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVisitorPhoto.TabIndex = 148
        Me.PicVisitorPhoto.TabStop = False
        '
        'cmbMeetingLocation
        '
        Me.cmbMeetingLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbMeetingLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMeetingLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeetingLocation.FormattingEnabled = True
        Me.cmbMeetingLocation.Location = New System.Drawing.Point(270, 177)
        Me.cmbMeetingLocation.Name = "cmbMeetingLocation"
        Me.cmbMeetingLocation.Size = New System.Drawing.Size(224, 21)
        Me.cmbMeetingLocation.TabIndex = 133
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(172, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 147
        Me.Label2.Text = "Meeting Location"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpectedDuration
        '
        Me.txtExpectedDuration.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtExpectedDuration.Location = New System.Drawing.Point(270, 154)
        Me.txtExpectedDuration.Mask = "00:00"
        Me.txtExpectedDuration.Name = "txtExpectedDuration"
        Me.txtExpectedDuration.Size = New System.Drawing.Size(90, 20)
        Me.txtExpectedDuration.TabIndex = 132
        '
        'CheckBoxHistory
        '
        Me.CheckBoxHistory.AutoSize = True
        Me.CheckBoxHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxHistory.Location = New System.Drawing.Point(270, 251)
        Me.CheckBoxHistory.Name = "CheckBoxHistory"
        Me.CheckBoxHistory.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxHistory.TabIndex = 136
        Me.CheckBoxHistory.Text = "Show History"
        '
        'txtResponse
        '
        Me.txtResponse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResponse.Location = New System.Drawing.Point(270, 225)
        Me.txtResponse.MaxLength = 225
        Me.txtResponse.Name = "txtResponse"
        Me.txtResponse.Size = New System.Drawing.Size(224, 21)
        Me.txtResponse.TabIndex = 135
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(206, 229)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 145
        Me.Label1.Text = "Response"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVisitType
        '
        Me.txtVisitType.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitType.Location = New System.Drawing.Point(270, 130)
        Me.txtVisitType.Name = "txtVisitType"
        Me.txtVisitType.ReadOnly = True
        Me.txtVisitType.Size = New System.Drawing.Size(224, 21)
        Me.txtVisitType.TabIndex = 131
        Me.txtVisitType.TabStop = False
        '
        'txtVisitorType
        '
        Me.txtVisitorType.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitorType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorType.Location = New System.Drawing.Point(270, 106)
        Me.txtVisitorType.Name = "txtVisitorType"
        Me.txtVisitorType.ReadOnly = True
        Me.txtVisitorType.Size = New System.Drawing.Size(224, 21)
        Me.txtVisitorType.TabIndex = 130
        Me.txtVisitorType.TabStop = False
        '
        'txtVisitorPhoneNo
        '
        Me.txtVisitorPhoneNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitorPhoneNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorPhoneNo.Location = New System.Drawing.Point(270, 82)
        Me.txtVisitorPhoneNo.Name = "txtVisitorPhoneNo"
        Me.txtVisitorPhoneNo.ReadOnly = True
        Me.txtVisitorPhoneNo.Size = New System.Drawing.Size(224, 21)
        Me.txtVisitorPhoneNo.TabIndex = 129
        Me.txtVisitorPhoneNo.TabStop = False
        '
        'txtOrganization
        '
        Me.txtOrganization.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrganization.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrganization.Location = New System.Drawing.Point(270, 58)
        Me.txtOrganization.Name = "txtOrganization"
        Me.txtOrganization.ReadOnly = True
        Me.txtOrganization.Size = New System.Drawing.Size(224, 21)
        Me.txtOrganization.TabIndex = 128
        Me.txtOrganization.TabStop = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(164, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 13)
        Me.Label12.TabIndex = 144
        Me.Label12.Text = "Expected Duration"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(207, 134)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 143
        Me.Label11.Text = "Visit Type"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPurpose
        '
        Me.txtPurpose.BackColor = System.Drawing.SystemColors.Window
        Me.txtPurpose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPurpose.Location = New System.Drawing.Point(270, 201)
        Me.txtPurpose.Name = "txtPurpose"
        Me.txtPurpose.ReadOnly = True
        Me.txtPurpose.Size = New System.Drawing.Size(224, 21)
        Me.txtPurpose.TabIndex = 134
        Me.txtPurpose.TabStop = False
        '
        'txtVisitorName
        '
        Me.txtVisitorName.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitorName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitorName.Location = New System.Drawing.Point(270, 34)
        Me.txtVisitorName.Name = "txtVisitorName"
        Me.txtVisitorName.ReadOnly = True
        Me.txtVisitorName.Size = New System.Drawing.Size(224, 21)
        Me.txtVisitorName.TabIndex = 127
        Me.txtVisitorName.TabStop = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(197, 110)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 13)
        Me.Label10.TabIndex = 142
        Me.Label10.Text = "Visitor Type"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(214, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 141
        Me.Label8.Text = "Purpose"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(175, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "Visitor Phone No"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(192, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 139
        Me.Label4.Text = "Organization"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(194, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 138
        Me.Label3.Text = "Visitor Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PicCardImg
        '
        Me.PicCardImg.BackgroundImage = My.Resources.Resources.NoImage
        Me.PicCardImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicCardImg.Location = New System.Drawing.Point(26, 176)
        Me.PicCardImg.Name = "PicCardImg"
        Me.PicCardImg.Size = New System.Drawing.Size(131, 125)
        Me.PicCardImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicCardImg.TabIndex = 150
        Me.PicCardImg.TabStop = False
        Me.PicCardImg.Visible = False
        '
        'frm_AuthorizationRequest
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(507, 493)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelHistory)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_AuthorizationRequest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelHistory.ResumeLayout(False)
        CType(Me.dtgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCardImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbForwardTo As System.Windows.Forms.ComboBox
    Friend WithEvents chkForwardTo As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAllow As System.Windows.Forms.Button
    Friend WithEvents cmdForward As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelHistory As System.Windows.Forms.Panel
    Friend WithEvents dtgHistory As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmbMeetingLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExpectedDuration As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CheckBoxHistory As System.Windows.Forms.CheckBox
    Friend WithEvents txtResponse As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVisitType As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorType As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtOrganization As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPurpose As System.Windows.Forms.TextBox
    Friend WithEvents txtVisitorName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents PicVisitorPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnViewImges As System.Windows.Forms.Button
    Friend WithEvents cmdDoNotAllow As System.Windows.Forms.Button
    Friend WithEvents PicCardImg As System.Windows.Forms.PictureBox
End Class
