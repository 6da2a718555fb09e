<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ImageCapture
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
    Friend WithEvents OpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pnlImgList As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ImageCapture))
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.pnlImgList = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblHeading = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblCapture = New System.Windows.Forms.Label
        Me.btnRemImg = New System.Windows.Forms.Button
        Me.btnCapturePhoto = New System.Windows.Forms.Button
        Me.btnBrowsePic = New System.Windows.Forms.Button
        Me.txtVisitor = New System.Windows.Forms.TextBox
        Me.txtImgTitle = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtImgID = New System.Windows.Forms.TextBox
        Me.btnNewImg = New System.Windows.Forms.Button
        Me.txtImgDesc = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnSaveImg = New System.Windows.Forms.Button
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PicVisitorPhoto = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'pnlImgList
        '
        Me.pnlImgList.AutoScroll = True
        Me.pnlImgList.BackColor = System.Drawing.Color.Transparent
        Me.pnlImgList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlImgList.Location = New System.Drawing.Point(0, 289)
        Me.pnlImgList.Name = "pnlImgList"
        Me.pnlImgList.Size = New System.Drawing.Size(628, 123)
        Me.pnlImgList.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(628, 30)
        Me.Panel1.TabIndex = 79
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = My.Resources.Resources.Close
        Me.btnClose.Location = New System.Drawing.Point(579, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(46, 20)
        Me.btnClose.TabIndex = 82
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(3, 7)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(100, 16)
        Me.lblHeading.TabIndex = 81
        Me.lblHeading.Text = "ImageCapture"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblCapture)
        Me.Panel2.Controls.Add(Me.btnRemImg)
        Me.Panel2.Controls.Add(Me.btnCapturePhoto)
        Me.Panel2.Controls.Add(Me.btnBrowsePic)
        Me.Panel2.Controls.Add(Me.txtVisitor)
        Me.Panel2.Controls.Add(Me.txtImgTitle)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtImgID)
        Me.Panel2.Controls.Add(Me.btnNewImg)
        Me.Panel2.Controls.Add(Me.txtImgDesc)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.btnSaveImg)
        Me.Panel2.Controls.Add(Me.txtTime)
        Me.Panel2.Controls.Add(Me.txtDate)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PicVisitorPhoto)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(0, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(628, 259)
        Me.Panel2.TabIndex = 80
        '
        'lblCapture
        '
        Me.lblCapture.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCapture.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCapture.Location = New System.Drawing.Point(408, 2)
        Me.lblCapture.Name = "lblCapture"
        Me.lblCapture.Size = New System.Drawing.Size(200, 14)
        Me.lblCapture.TabIndex = 101
        Me.lblCapture.Text = "lbl Capture (not visible)"
        Me.lblCapture.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCapture.Visible = False
        '
        'btnRemImg
        '
        Me.btnRemImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemImg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemImg.Image = CType(resources.GetObject("btnRemImg.Image"), System.Drawing.Image)
        Me.btnRemImg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemImg.Location = New System.Drawing.Point(279, 169)
        Me.btnRemImg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRemImg.Name = "btnRemImg"
        Me.btnRemImg.Size = New System.Drawing.Size(74, 30)
        Me.btnRemImg.TabIndex = 99
        Me.btnRemImg.Text = "Remove"
        Me.btnRemImg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemImg.UseVisualStyleBackColor = True
        '
        'btnCapturePhoto
        '
        Me.btnCapturePhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCapturePhoto.FlatAppearance.BorderSize = 0
        Me.btnCapturePhoto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCapturePhoto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCapturePhoto.Image = My.Resources.Resources.camera
        Me.btnCapturePhoto.Location = New System.Drawing.Point(474, 203)
        Me.btnCapturePhoto.Name = "btnCapturePhoto"
        Me.btnCapturePhoto.Size = New System.Drawing.Size(32, 22)
        Me.btnCapturePhoto.TabIndex = 98
        Me.btnCapturePhoto.Tag = "Preview"
        '
        'btnBrowsePic
        '
        Me.btnBrowsePic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowsePic.FlatAppearance.BorderSize = 0
        Me.btnBrowsePic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowsePic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowsePic.Image = My.Resources.Resources.Image
        Me.btnBrowsePic.Location = New System.Drawing.Point(512, 204)
        Me.btnBrowsePic.Name = "btnBrowsePic"
        Me.btnBrowsePic.Size = New System.Drawing.Size(32, 22)
        Me.btnBrowsePic.TabIndex = 97
        '
        'txtVisitor
        '
        Me.txtVisitor.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisitor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVisitor.Location = New System.Drawing.Point(99, 47)
        Me.txtVisitor.Name = "txtVisitor"
        Me.txtVisitor.ReadOnly = True
        Me.txtVisitor.Size = New System.Drawing.Size(254, 21)
        Me.txtVisitor.TabIndex = 81
        Me.txtVisitor.TabStop = False
        '
        'txtImgTitle
        '
        Me.txtImgTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImgTitle.Location = New System.Drawing.Point(99, 75)
        Me.txtImgTitle.Name = "txtImgTitle"
        Me.txtImgTitle.Size = New System.Drawing.Size(254, 21)
        Me.txtImgTitle.TabIndex = 82
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(41, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 95
        Me.Label5.Text = "Img Title"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtImgID
        '
        Me.txtImgID.BackColor = System.Drawing.SystemColors.Window
        Me.txtImgID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImgID.Location = New System.Drawing.Point(98, 212)
        Me.txtImgID.Name = "txtImgID"
        Me.txtImgID.ReadOnly = True
        Me.txtImgID.Size = New System.Drawing.Size(256, 21)
        Me.txtImgID.TabIndex = 94
        Me.txtImgID.TabStop = False
        Me.txtImgID.Text = "Image ID (not visible)"
        Me.txtImgID.Visible = False
        '
        'btnNewImg
        '
        Me.btnNewImg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNewImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewImg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewImg.Image = My.Resources.Resources.Image
        Me.btnNewImg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewImg.Location = New System.Drawing.Point(127, 169)
        Me.btnNewImg.Name = "btnNewImg"
        Me.btnNewImg.Size = New System.Drawing.Size(74, 30)
        Me.btnNewImg.TabIndex = 84
        Me.btnNewImg.Text = "New"
        Me.btnNewImg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtImgDesc
        '
        Me.txtImgDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImgDesc.Location = New System.Drawing.Point(99, 104)
        Me.txtImgDesc.Multiline = True
        Me.txtImgDesc.Name = "txtImgDesc"
        Me.txtImgDesc.Size = New System.Drawing.Size(254, 54)
        Me.txtImgDesc.TabIndex = 83
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(29, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 93
        Me.Label7.Text = "Description"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSaveImg
        '
        Me.btnSaveImg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSaveImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveImg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveImg.Image = My.Resources.Resources.Ok
        Me.btnSaveImg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveImg.Location = New System.Drawing.Point(203, 169)
        Me.btnSaveImg.Name = "btnSaveImg"
        Me.btnSaveImg.Size = New System.Drawing.Size(74, 30)
        Me.btnSaveImg.TabIndex = 85
        Me.btnSaveImg.Text = "Save"
        Me.btnSaveImg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTime
        '
        Me.txtTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.Location = New System.Drawing.Point(266, 19)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(88, 21)
        Me.txtTime.TabIndex = 80
        Me.txtTime.TabStop = False
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(99, 19)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(92, 21)
        Me.txtDate.TabIndex = 79
        Me.txtDate.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(53, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Visitor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(229, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "Time"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(59, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PicVisitorPhoto
        '
        Me.PicVisitorPhoto.BackColor = System.Drawing.Color.Transparent
        Me.PicVisitorPhoto.BackgroundImage = My.Resources.Resources.NoImage
        Me.PicVisitorPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicVisitorPhoto.Location = New System.Drawing.Point(408, 19)
        Me.PicVisitorPhoto.Name = "PicVisitorPhoto"
        Me.PicVisitorPhoto.Size = New System.Drawing.Size(200, 180)
        Me.PicVisitorPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicVisitorPhoto.TabIndex = 89
        Me.PicVisitorPhoto.TabStop = False
        '
        'frm_ImageCapture
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(628, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlImgList)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_ImageCapture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PicVisitorPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtVisitor As System.Windows.Forms.TextBox
    Friend WithEvents txtImgTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtImgID As System.Windows.Forms.TextBox
    Friend WithEvents btnNewImg As System.Windows.Forms.Button
    Friend WithEvents txtImgDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSaveImg As System.Windows.Forms.Button
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PicVisitorPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnBrowsePic As System.Windows.Forms.Button
    Friend WithEvents btnCapturePhoto As System.Windows.Forms.Button
    Friend WithEvents btnRemImg As System.Windows.Forms.Button
    Friend WithEvents lblCapture As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
