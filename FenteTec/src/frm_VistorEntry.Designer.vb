<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_VistorEntry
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_VistorEntry))
        Me.TimerClock = New System.Windows.Forms.Timer(Me.components)
        Me.pnlStatusMsg = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStatusMsg = New System.Windows.Forms.Label()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtBCScan = New System.Windows.Forms.TextBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblValidUpto = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblValidFrom = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblPurpose = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblVisitorName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblOrganization = New System.Windows.Forms.Label()
        Me.lblPersonToMeet = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.picEmpImage = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelTitle = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.TimerClear = New System.Windows.Forms.Timer(Me.components)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlStatusMsg.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.picEmpImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerClock
        '
        Me.TimerClock.Interval = 1000
        '
        'pnlStatusMsg
        '
        Me.pnlStatusMsg.BackColor = System.Drawing.Color.Transparent
        Me.pnlStatusMsg.ColumnCount = 4
        Me.pnlStatusMsg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.03496!))
        Me.pnlStatusMsg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.96503!))
        Me.pnlStatusMsg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.pnlStatusMsg.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.pnlStatusMsg.Controls.Add(Me.lblStatusMsg, 0, 0)
        Me.pnlStatusMsg.Controls.Add(Me.picStatus, 0, 0)
        Me.pnlStatusMsg.Controls.Add(Me.btnSave, 2, 0)
        Me.pnlStatusMsg.Controls.Add(Me.btnCancel, 3, 0)
        Me.pnlStatusMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlStatusMsg.Location = New System.Drawing.Point(0, 329)
        Me.pnlStatusMsg.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlStatusMsg.Name = "pnlStatusMsg"
        Me.pnlStatusMsg.RowCount = 1
        Me.pnlStatusMsg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlStatusMsg.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlStatusMsg.Size = New System.Drawing.Size(466, 41)
        Me.pnlStatusMsg.TabIndex = 2
        '
        'lblStatusMsg
        '
        Me.lblStatusMsg.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblStatusMsg.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusMsg.ForeColor = System.Drawing.Color.DarkRed
        Me.lblStatusMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatusMsg.Location = New System.Drawing.Point(48, 3)
        Me.lblStatusMsg.Margin = New System.Windows.Forms.Padding(3)
        Me.lblStatusMsg.Name = "lblStatusMsg"
        Me.lblStatusMsg.Size = New System.Drawing.Size(250, 35)
        Me.lblStatusMsg.TabIndex = 78
        Me.lblStatusMsg.Text = "Ready"
        Me.lblStatusMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picStatus
        '
        Me.picStatus.Image = My.Resources.Resources.Ok
        Me.picStatus.Location = New System.Drawing.Point(2, 2)
        Me.picStatus.Margin = New System.Windows.Forms.Padding(2)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(39, 37)
        Me.picStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picStatus.TabIndex = 77
        Me.picStatus.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.txtBCScan)
        Me.Panel2.Controls.Add(Me.lblTime)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(466, 42)
        Me.Panel2.TabIndex = 0
        '
        'txtBCScan
        '
        Me.txtBCScan.BackColor = System.Drawing.Color.White
        Me.txtBCScan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCScan.Font = New System.Drawing.Font("Free 3 of 9 Extended", 24.0!)
        Me.txtBCScan.Location = New System.Drawing.Point(6, 5)
        Me.txtBCScan.Name = "txtBCScan"
        Me.txtBCScan.Size = New System.Drawing.Size(178, 32)
        Me.txtBCScan.TabIndex = 0
        Me.txtBCScan.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTime
        '
        Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTime.Font = New System.Drawing.Font("Lucida Console", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.DarkRed
        Me.lblTime.Location = New System.Drawing.Point(192, 5)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(269, 32)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "12:00:00 PM"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.lblDepartment)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.lblValidUpto)
        Me.Panel4.Controls.Add(Me.Label32)
        Me.Panel4.Controls.Add(Me.lblValidFrom)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.lblPurpose)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.lblVisitorName)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.lblOrganization)
        Me.Panel4.Controls.Add(Me.lblPersonToMeet)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.picEmpImage)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 72)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(466, 257)
        Me.Panel4.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(385, 220)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoEllipsis = True
        Me.lblDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDepartment.ForeColor = System.Drawing.Color.Blue
        Me.lblDepartment.Location = New System.Drawing.Point(102, 114)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(212, 23)
        Me.lblDepartment.TabIndex = 80
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(24, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 16)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Department"
        '
        'lblValidUpto
        '
        Me.lblValidUpto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblValidUpto.Location = New System.Drawing.Point(102, 217)
        Me.lblValidUpto.Name = "lblValidUpto"
        Me.lblValidUpto.Size = New System.Drawing.Size(212, 23)
        Me.lblValidUpto.TabIndex = 79
        Me.lblValidUpto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Gray
        Me.Label32.Location = New System.Drawing.Point(29, 220)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 16)
        Me.Label32.TabIndex = 78
        Me.Label32.Text = "Valid Upto "
        '
        'lblValidFrom
        '
        Me.lblValidFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblValidFrom.Location = New System.Drawing.Point(102, 183)
        Me.lblValidFrom.Name = "lblValidFrom"
        Me.lblValidFrom.Size = New System.Drawing.Size(212, 23)
        Me.lblValidFrom.TabIndex = 77
        Me.lblValidFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(29, 186)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 16)
        Me.Label19.TabIndex = 76
        Me.Label19.Text = "Valid From"
        '
        'lblPurpose
        '
        Me.lblPurpose.AutoEllipsis = True
        Me.lblPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPurpose.ForeColor = System.Drawing.Color.Blue
        Me.lblPurpose.Location = New System.Drawing.Point(102, 148)
        Me.lblPurpose.Name = "lblPurpose"
        Me.lblPurpose.Size = New System.Drawing.Size(354, 23)
        Me.lblPurpose.TabIndex = 74
        Me.lblPurpose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(45, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Purpose"
        '
        'lblVisitorName
        '
        Me.lblVisitorName.AutoEllipsis = True
        Me.lblVisitorName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVisitorName.ForeColor = System.Drawing.Color.Blue
        Me.lblVisitorName.Location = New System.Drawing.Point(102, 13)
        Me.lblVisitorName.Name = "lblVisitorName"
        Me.lblVisitorName.Size = New System.Drawing.Size(212, 23)
        Me.lblVisitorName.TabIndex = 0
        Me.lblVisitorName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(18, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 16)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "Visitor Name"
        '
        'lblOrganization
        '
        Me.lblOrganization.AutoEllipsis = True
        Me.lblOrganization.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOrganization.ForeColor = System.Drawing.Color.Blue
        Me.lblOrganization.Location = New System.Drawing.Point(102, 45)
        Me.lblOrganization.Name = "lblOrganization"
        Me.lblOrganization.Size = New System.Drawing.Size(212, 23)
        Me.lblOrganization.TabIndex = 1
        Me.lblOrganization.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPersonToMeet
        '
        Me.lblPersonToMeet.AutoEllipsis = True
        Me.lblPersonToMeet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonToMeet.ForeColor = System.Drawing.Color.Blue
        Me.lblPersonToMeet.Location = New System.Drawing.Point(102, 80)
        Me.lblPersonToMeet.Name = "lblPersonToMeet"
        Me.lblPersonToMeet.Size = New System.Drawing.Size(212, 23)
        Me.lblPersonToMeet.TabIndex = 2
        Me.lblPersonToMeet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(5, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Person to Meet"
        '
        'picEmpImage
        '
        Me.picEmpImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picEmpImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picEmpImage.Image = My.Resources.Resources.NoImage
        Me.picEmpImage.Location = New System.Drawing.Point(325, 13)
        Me.picEmpImage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.picEmpImage.Name = "picEmpImage"
        Me.picEmpImage.Size = New System.Drawing.Size(130, 125)
        Me.picEmpImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEmpImage.TabIndex = 3
        Me.picEmpImage.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(19, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Organization"
        '
        'panelTitle
        '
        Me.panelTitle.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.panelTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panelTitle.Controls.Add(Me.Button1)
        Me.panelTitle.Controls.Add(Me.lblHeading)
        Me.panelTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelTitle.Location = New System.Drawing.Point(0, 0)
        Me.panelTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.panelTitle.Name = "panelTitle"
        Me.panelTitle.Size = New System.Drawing.Size(466, 30)
        Me.panelTitle.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = My.Resources.Resources.Close
        Me.Button1.Location = New System.Drawing.Point(412, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.DimGray
        Me.lblHeading.Location = New System.Drawing.Point(6, 6)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(98, 16)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Visitor Entry"
        '
        'TimerClear
        '
        Me.TimerClear.Interval = 5000
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Image = My.Resources.Resources.Ok
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(315, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 30)
        Me.btnSave.TabIndex = 79
        Me.btnSave.Text = "OK"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(395, 4)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 30)
        Me.btnCancel.TabIndex = 80
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frm_VistorEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(466, 370)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlStatusMsg)
        Me.Controls.Add(Me.panelTitle)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm_VistorEntry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlStatusMsg.ResumeLayout(False)
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.picEmpImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTitle.ResumeLayout(False)
        Me.panelTitle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelTitle As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents TimerClock As System.Windows.Forms.Timer
    Friend WithEvents pnlStatusMsg As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStatusMsg As System.Windows.Forms.Label
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtBCScan As System.Windows.Forms.TextBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblVisitorName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblOrganization As System.Windows.Forms.Label
    Friend WithEvents lblPersonToMeet As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents picEmpImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TimerClear As System.Windows.Forms.Timer
    Friend WithEvents lblPurpose As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblValidUpto As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblValidFrom As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
