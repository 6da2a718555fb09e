<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSTemplete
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSMSTemplete))
        Me.cmbTempleteName = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMessage = New System.Windows.Forms.RichTextBox
        Me.cmnuMessage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuVisitorName = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVisitorCompany = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVisitTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDurationOfVisit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUserName = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMeetingLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAppointmentDate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAppointmentTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAppointmentID = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.cmnuMessage.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbTempleteName
        '
        Me.cmbTempleteName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTempleteName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTempleteName.FormattingEnabled = True
        Me.cmbTempleteName.Location = New System.Drawing.Point(94, 49)
        Me.cmbTempleteName.Name = "cmbTempleteName"
        Me.cmbTempleteName.Size = New System.Drawing.Size(229, 21)
        Me.cmbTempleteName.TabIndex = 146
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 145
        Me.Label2.Text = "Templete Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 144
        Me.Label1.Text = "Message"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtMessage
        '
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMessage.ContextMenuStrip = Me.cmnuMessage
        Me.txtMessage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(94, 78)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(229, 114)
        Me.txtMessage.TabIndex = 143
        Me.txtMessage.Text = ""
        '
        'cmnuMessage
        '
        Me.cmnuMessage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVisitorName, Me.mnuVisitorCompany, Me.mnuVisitTime, Me.mnuDurationOfVisit, Me.mnuUserName, Me.mnuMeetingLocation, Me.mnuAppointmentDate, Me.mnuAppointmentTime, Me.mnuAppointmentID})
        Me.cmnuMessage.Name = "cmnuMessage"
        Me.cmnuMessage.Size = New System.Drawing.Size(173, 224)
        '
        'mnuVisitorName
        '
        Me.mnuVisitorName.Name = "mnuVisitorName"
        Me.mnuVisitorName.Size = New System.Drawing.Size(172, 22)
        Me.mnuVisitorName.Tag = ""
        Me.mnuVisitorName.Text = "Visitor Name"
        '
        'mnuVisitorCompany
        '
        Me.mnuVisitorCompany.Name = "mnuVisitorCompany"
        Me.mnuVisitorCompany.Size = New System.Drawing.Size(172, 22)
        Me.mnuVisitorCompany.Tag = ""
        Me.mnuVisitorCompany.Text = "Visitor Company"
        '
        'mnuVisitTime
        '
        Me.mnuVisitTime.Name = "mnuVisitTime"
        Me.mnuVisitTime.Size = New System.Drawing.Size(172, 22)
        Me.mnuVisitTime.Text = "Visit Time"
        '
        'mnuDurationOfVisit
        '
        Me.mnuDurationOfVisit.Name = "mnuDurationOfVisit"
        Me.mnuDurationOfVisit.Size = New System.Drawing.Size(172, 22)
        Me.mnuDurationOfVisit.Text = "Duration of Visit"
        '
        'mnuUserName
        '
        Me.mnuUserName.Name = "mnuUserName"
        Me.mnuUserName.Size = New System.Drawing.Size(172, 22)
        Me.mnuUserName.Text = "User Name"
        '
        'mnuMeetingLocation
        '
        Me.mnuMeetingLocation.Name = "mnuMeetingLocation"
        Me.mnuMeetingLocation.Size = New System.Drawing.Size(172, 22)
        Me.mnuMeetingLocation.Text = "Meeting Location"
        '
        'mnuAppointmentDate
        '
        Me.mnuAppointmentDate.Name = "mnuAppointmentDate"
        Me.mnuAppointmentDate.Size = New System.Drawing.Size(172, 22)
        Me.mnuAppointmentDate.Text = "Appointment Date"
        '
        'mnuAppointmentTime
        '
        Me.mnuAppointmentTime.Name = "mnuAppointmentTime"
        Me.mnuAppointmentTime.Size = New System.Drawing.Size(172, 22)
        Me.mnuAppointmentTime.Text = "Appointment Time"
        '
        'mnuAppointmentID
        '
        Me.mnuAppointmentID.Name = "mnuAppointmentID"
        Me.mnuAppointmentID.Size = New System.Drawing.Size(172, 22)
        Me.mnuAppointmentID.Text = "Appointment ID"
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
        Me.Panel1.Size = New System.Drawing.Size(360, 30)
        Me.Panel1.TabIndex = 147
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(5, 6)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(98, 16)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "SMS Template"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 209)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(360, 38)
        Me.Panel2.TabIndex = 148
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = My.Resources.Resources.Ok
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(215, 4)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&OK"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(288, 4)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(68, 30)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmSMSTemplete
        '
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(360, 247)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbTempleteName)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmSMSTemplete"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.cmnuMessage.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents cmnuMessage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuVisitorName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitorCompany As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDurationOfVisit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUserName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeetingLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAppointmentDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAppointmentTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAppointmentID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbTempleteName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
