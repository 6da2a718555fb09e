<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CardScan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CardScan))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnScan = New System.Windows.Forms.Button
        Me.btnPost = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbDATA7 = New System.Windows.Forms.ComboBox
        Me.cmb7 = New System.Windows.Forms.ComboBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.cmbData6 = New System.Windows.Forms.ComboBox
        Me.cmb6 = New System.Windows.Forms.ComboBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmbDATA5 = New System.Windows.Forms.ComboBox
        Me.cmbDATA4 = New System.Windows.Forms.ComboBox
        Me.cmbDATA3 = New System.Windows.Forms.ComboBox
        Me.cmbDATA2 = New System.Windows.Forms.ComboBox
        Me.cmbDATA1 = New System.Windows.Forms.ComboBox
        Me.CMB5 = New System.Windows.Forms.ComboBox
        Me.CMB4 = New System.Windows.Forms.ComboBox
        Me.CMB3 = New System.Windows.Forms.ComboBox
        Me.CMB2 = New System.Windows.Forms.ComboBox
        Me.CMB1 = New System.Windows.Forms.ComboBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnScan)
        Me.Panel2.Controls.Add(Me.btnPost)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 489)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(605, 41)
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
        Me.btnClose.Location = New System.Drawing.Point(528, 4)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(74, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Cancel"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnScan
        '
        Me.btnScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScan.Image = My.Resources.Resources.scanner_32x32
        Me.btnScan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnScan.Location = New System.Drawing.Point(450, 4)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(74, 32)
        Me.btnScan.TabIndex = 1
        Me.btnScan.Text = "Scan"
        Me.btnScan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPost
        '
        Me.btnPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPost.Image = My.Resources.Resources.Ok
        Me.btnPost.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPost.Location = New System.Drawing.Point(371, 4)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(74, 32)
        Me.btnPost.TabIndex = 0
        Me.btnPost.Text = "&Post"
        Me.btnPost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(605, 32)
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
        Me.lblHeading.Size = New System.Drawing.Size(74, 16)
        Me.lblHeading.TabIndex = 130
        Me.lblHeading.Text = "Scan Data"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbData6)
        Me.GroupBox1.Controls.Add(Me.cmb6)
        Me.GroupBox1.Controls.Add(Me.chk6)
        Me.GroupBox1.Controls.Add(Me.cmbDATA5)
        Me.GroupBox1.Controls.Add(Me.cmbDATA4)
        Me.GroupBox1.Controls.Add(Me.cmbDATA3)
        Me.GroupBox1.Controls.Add(Me.cmbDATA2)
        Me.GroupBox1.Controls.Add(Me.cmbDATA1)
        Me.GroupBox1.Controls.Add(Me.CMB5)
        Me.GroupBox1.Controls.Add(Me.CMB4)
        Me.GroupBox1.Controls.Add(Me.CMB3)
        Me.GroupBox1.Controls.Add(Me.CMB2)
        Me.GroupBox1.Controls.Add(Me.CMB1)
        Me.GroupBox1.Controls.Add(Me.chk2)
        Me.GroupBox1.Controls.Add(Me.chk3)
        Me.GroupBox1.Controls.Add(Me.chk4)
        Me.GroupBox1.Controls.Add(Me.chk5)
        Me.GroupBox1.Controls.Add(Me.chk1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbDATA7)
        Me.GroupBox1.Controls.Add(Me.cmb7)
        Me.GroupBox1.Controls.Add(Me.chk7)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 450)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmbDATA7
        '
        Me.cmbDATA7.DropDownWidth = 600
        Me.cmbDATA7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDATA7.FormattingEnabled = True
        Me.cmbDATA7.Location = New System.Drawing.Point(164, 424)
        Me.cmbDATA7.Name = "cmbDATA7"
        Me.cmbDATA7.Size = New System.Drawing.Size(414, 21)
        Me.cmbDATA7.TabIndex = 20
        Me.cmbDATA7.Visible = False
        '
        'cmb7
        '
        Me.cmb7.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmb7.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmb7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb7.Enabled = False
        Me.cmb7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb7.FormattingEnabled = True
        Me.cmb7.Location = New System.Drawing.Point(34, 423)
        Me.cmb7.Name = "cmb7"
        Me.cmb7.Size = New System.Drawing.Size(121, 21)
        Me.cmb7.TabIndex = 19
        Me.cmb7.Visible = False
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Checked = True
        Me.chk7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk7.Location = New System.Drawing.Point(11, 427)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(15, 14)
        Me.chk7.TabIndex = 18
        Me.chk7.UseVisualStyleBackColor = True
        Me.chk7.Visible = False
        '
        'cmbData6
        '
        Me.cmbData6.DropDownWidth = 600
        Me.cmbData6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbData6.FormattingEnabled = True
        Me.cmbData6.Location = New System.Drawing.Point(164, 344)
        Me.cmbData6.Name = "cmbData6"
        Me.cmbData6.Size = New System.Drawing.Size(414, 21)
        Me.cmbData6.TabIndex = 8
        '
        'cmb6
        '
        Me.cmb6.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmb6.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmb6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb6.Enabled = False
        Me.cmb6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb6.FormattingEnabled = True
        Me.cmb6.Location = New System.Drawing.Point(34, 343)
        Me.cmb6.Name = "cmb6"
        Me.cmb6.Size = New System.Drawing.Size(121, 21)
        Me.cmb6.TabIndex = 7
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Checked = True
        Me.chk6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk6.Location = New System.Drawing.Point(11, 347)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(15, 14)
        Me.chk6.TabIndex = 6
        Me.chk6.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.NoImage
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(11, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(392, 242)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 72
        Me.PictureBox1.TabStop = False
        '
        'cmbDATA5
        '
        Me.cmbDATA5.DropDownWidth = 600
        Me.cmbDATA5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDATA5.FormattingEnabled = True
        Me.cmbDATA5.Location = New System.Drawing.Point(164, 424)
        Me.cmbDATA5.Name = "cmbDATA5"
        Me.cmbDATA5.Size = New System.Drawing.Size(414, 21)
        Me.cmbDATA5.TabIndex = 17
        '
        'cmbDATA4
        '
        Me.cmbDATA4.DropDownWidth = 600
        Me.cmbDATA4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDATA4.FormattingEnabled = True
        Me.cmbDATA4.Location = New System.Drawing.Point(164, 397)
        Me.cmbDATA4.Name = "cmbDATA4"
        Me.cmbDATA4.Size = New System.Drawing.Size(414, 21)
        Me.cmbDATA4.TabIndex = 14
        '
        'cmbDATA3
        '
        Me.cmbDATA3.DropDownWidth = 600
        Me.cmbDATA3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDATA3.FormattingEnabled = True
        Me.cmbDATA3.Location = New System.Drawing.Point(164, 370)
        Me.cmbDATA3.Name = "cmbDATA3"
        Me.cmbDATA3.Size = New System.Drawing.Size(414, 21)
        Me.cmbDATA3.TabIndex = 11
        '
        'cmbDATA2
        '
        Me.cmbDATA2.DropDownWidth = 600
        Me.cmbDATA2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDATA2.FormattingEnabled = True
        Me.cmbDATA2.Location = New System.Drawing.Point(164, 317)
        Me.cmbDATA2.Name = "cmbDATA2"
        Me.cmbDATA2.Size = New System.Drawing.Size(414, 21)
        Me.cmbDATA2.TabIndex = 5
        '
        'cmbDATA1
        '
        Me.cmbDATA1.DropDownWidth = 600
        Me.cmbDATA1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDATA1.FormattingEnabled = True
        Me.cmbDATA1.Location = New System.Drawing.Point(164, 289)
        Me.cmbDATA1.Name = "cmbDATA1"
        Me.cmbDATA1.Size = New System.Drawing.Size(414, 21)
        Me.cmbDATA1.TabIndex = 2
        '
        'CMB5
        '
        Me.CMB5.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMB5.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMB5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB5.Enabled = False
        Me.CMB5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB5.FormattingEnabled = True
        Me.CMB5.Location = New System.Drawing.Point(34, 423)
        Me.CMB5.Name = "CMB5"
        Me.CMB5.Size = New System.Drawing.Size(121, 21)
        Me.CMB5.TabIndex = 16
        '
        'CMB4
        '
        Me.CMB4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMB4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMB4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB4.Enabled = False
        Me.CMB4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB4.FormattingEnabled = True
        Me.CMB4.Location = New System.Drawing.Point(34, 396)
        Me.CMB4.Name = "CMB4"
        Me.CMB4.Size = New System.Drawing.Size(121, 21)
        Me.CMB4.TabIndex = 13
        '
        'CMB3
        '
        Me.CMB3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMB3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMB3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB3.Enabled = False
        Me.CMB3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB3.FormattingEnabled = True
        Me.CMB3.Location = New System.Drawing.Point(34, 369)
        Me.CMB3.Name = "CMB3"
        Me.CMB3.Size = New System.Drawing.Size(121, 21)
        Me.CMB3.TabIndex = 10
        '
        'CMB2
        '
        Me.CMB2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMB2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB2.Enabled = False
        Me.CMB2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB2.FormattingEnabled = True
        Me.CMB2.Location = New System.Drawing.Point(34, 316)
        Me.CMB2.Name = "CMB2"
        Me.CMB2.Size = New System.Drawing.Size(121, 21)
        Me.CMB2.TabIndex = 4
        '
        'CMB1
        '
        Me.CMB1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMB1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMB1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB1.Enabled = False
        Me.CMB1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB1.FormattingEnabled = True
        Me.CMB1.Location = New System.Drawing.Point(34, 288)
        Me.CMB1.Name = "CMB1"
        Me.CMB1.Size = New System.Drawing.Size(121, 21)
        Me.CMB1.TabIndex = 1
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Checked = True
        Me.chk2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2.Location = New System.Drawing.Point(11, 320)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(15, 14)
        Me.chk2.TabIndex = 3
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Checked = True
        Me.chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3.Location = New System.Drawing.Point(11, 373)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(15, 14)
        Me.chk3.TabIndex = 9
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Checked = True
        Me.chk4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk4.Location = New System.Drawing.Point(11, 400)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(15, 14)
        Me.chk4.TabIndex = 12
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Checked = True
        Me.chk5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk5.Location = New System.Drawing.Point(11, 427)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(15, 14)
        Me.chk5.TabIndex = 15
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Checked = True
        Me.chk1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk1.Location = New System.Drawing.Point(11, 292)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(15, 14)
        Me.chk1.TabIndex = 0
        Me.chk1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "Scan Image"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(161, 271)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Data"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(31, 271)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.TabIndex = 70
        Me.Label7.Text = "Column Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.FillWeight = 183.1668!
        Me.DataGridViewTextBoxColumn1.HeaderText = "tex"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 285
        '
        'frm_CardScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.ClientSize = New System.Drawing.Size(605, 530)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_CardScan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDATA5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDATA4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDATA3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDATA2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDATA1 As System.Windows.Forms.ComboBox
    Friend WithEvents CMB5 As System.Windows.Forms.ComboBox
    Friend WithEvents CMB4 As System.Windows.Forms.ComboBox
    Friend WithEvents CMB3 As System.Windows.Forms.ComboBox
    Friend WithEvents CMB2 As System.Windows.Forms.ComboBox
    Friend WithEvents CMB1 As System.Windows.Forms.ComboBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbData6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb6 As System.Windows.Forms.ComboBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDATA7 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb7 As System.Windows.Forms.ComboBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
End Class
