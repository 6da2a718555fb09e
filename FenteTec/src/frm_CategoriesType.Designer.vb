Partial Class frm_CategoriesType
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

    Friend WithEvents cntxtRightClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoSizeColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearFilter As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CategoriesType))
        Me.cntxtRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuModify = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoSizeColumns = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClearFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblHeading = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dtgCategory = New System.Windows.Forms.DataGridView
        Me.TabControlCategory = New System.Windows.Forms.TabControl()
        Me.TabPageDepartment = New System.Windows.Forms.TabPage()
        Me.TabPageVisitorType = New System.Windows.Forms.TabPage()
        Me.TabPageDesignation = New System.Windows.Forms.TabPage()
        Me.TabPageMeetingLocation = New System.Windows.Forms.TabPage()
        Me.TabPageUserStatus = New System.Windows.Forms.TabPage()
        Me.TabPageVisitType = New System.Windows.Forms.TabPage()
        Me.TabPageVisitorStatus = New System.Windows.Forms.TabPage()
        Me.TabPageSite = New System.Windows.Forms.TabPage()
        Me.TabPageVisitorPage = New System.Windows.Forms.TabPage()
        Me.cntxtRightClick.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dtgCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlCategory.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntxtRightClick
        '
        Me.cntxtRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuModify, Me.mnuDelete, Me.mnuAutoSizeColumns, Me.mnuFilter, Me.mnuClearFilter})
        Me.cntxtRightClick.Name = "cntxtRightClick"
        Me.cntxtRightClick.Size = New System.Drawing.Size(212, 136)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(211, 22)
        Me.mnuNew.Text = "New"
        '
        'mnuModify
        '
        Me.mnuModify.Name = "mnuModify"
        Me.mnuModify.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuModify.Size = New System.Drawing.Size(211, 22)
        Me.mnuModify.Text = "Modify"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuDelete.Size = New System.Drawing.Size(211, 22)
        Me.mnuDelete.Text = "Delete"
        '
        'mnuAutoSizeColumns
        '
        Me.mnuAutoSizeColumns.Checked = True
        Me.mnuAutoSizeColumns.CheckOnClick = True
        Me.mnuAutoSizeColumns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAutoSizeColumns.Name = "mnuAutoSizeColumns"
        Me.mnuAutoSizeColumns.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuAutoSizeColumns.Size = New System.Drawing.Size(211, 22)
        Me.mnuAutoSizeColumns.Text = "Auto Size Columns"
        '
        'mnuFilter
        '
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFilter.Size = New System.Drawing.Size(211, 22)
        Me.mnuFilter.Text = "Filter"
        '
        'mnuClearFilter
        '
        Me.mnuClearFilter.Name = "mnuClearFilter"
        Me.mnuClearFilter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuClearFilter.Size = New System.Drawing.Size(211, 22)
        Me.mnuClearFilter.Text = "Clear Filter"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 26)
        Me.Panel1.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = My.Resources.Resources.Close
        Me.btnClose.Location = New System.Drawing.Point(792, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(46, 20)
        Me.btnClose.TabIndex = 33
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(4, 5)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(78, 16)
        Me.lblHeading.TabIndex = 31
        Me.lblHeading.Text = "Categories"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dtgCategory)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 47)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(840, 431)
        Me.Panel2.TabIndex = 6
        '
        'dtgCategory
        '
        Me.dtgCategory.AllowUserToAddRows = False
        Me.dtgCategory.AllowUserToDeleteRows = False
        Me.dtgCategory.AllowUserToResizeRows = False
        Me.dtgCategory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgCategory.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.dtgCategory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgCategory.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(206, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgCategory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgCategory.ColumnHeadersHeight = 20
        Me.dtgCategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgCategory.ContextMenuStrip = Me.cntxtRightClick
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgCategory.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgCategory.EnableHeadersVisualStyles = False
        Me.dtgCategory.Location = New System.Drawing.Point(0, 0)
        Me.dtgCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgCategory.MultiSelect = False
        Me.dtgCategory.Name = "dtgCategory"
        Me.dtgCategory.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgCategory.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgCategory.RowHeadersVisible = False
        Me.dtgCategory.RowTemplate.Height = 20
        Me.dtgCategory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgCategory.Size = New System.Drawing.Size(840, 431)
        Me.dtgCategory.TabIndex = 2
        '
        'TabControlCategory
        '
        Me.TabControlCategory.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControlCategory.Controls.Add(Me.TabPageDepartment)
        Me.TabControlCategory.Controls.Add(Me.TabPageDesignation)
        Me.TabControlCategory.Controls.Add(Me.TabPageMeetingLocation)
        Me.TabControlCategory.Controls.Add(Me.TabPageVisitorPage)
        Me.TabControlCategory.Controls.Add(Me.TabPageVisitorType)
        Me.TabControlCategory.Controls.Add(Me.TabPageVisitType)
        Me.TabControlCategory.Controls.Add(Me.TabPageVisitorStatus)
        Me.TabControlCategory.Controls.Add(Me.TabPageSite)
        Me.TabControlCategory.Controls.Add(Me.TabPageUserStatus)
        Me.TabControlCategory.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControlCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlCategory.ItemSize = New System.Drawing.Size(80, 20)
        Me.TabControlCategory.Location = New System.Drawing.Point(0, 26)
        Me.TabControlCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControlCategory.Name = "TabControlCategory"
        Me.TabControlCategory.SelectedIndex = 0
        Me.TabControlCategory.Size = New System.Drawing.Size(840, 21)
        Me.TabControlCategory.TabIndex = 7
        '
        'TabPageDepartment
        '
        Me.TabPageDepartment.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDepartment.Name = "TabPageDepartment"
        Me.TabPageDepartment.Size = New System.Drawing.Size(832, 0)
        Me.TabPageDepartment.TabIndex = 0
        Me.TabPageDepartment.Text = "Department"
        Me.TabPageDepartment.UseVisualStyleBackColor = True
        '
        'TabPageVisitorType
        '
        Me.TabPageVisitorType.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageVisitorType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPageVisitorType.Location = New System.Drawing.Point(4, 24)
        Me.TabPageVisitorType.Name = "TabPageVisitorType"
        Me.TabPageVisitorType.Size = New System.Drawing.Size(832, 0)
        Me.TabPageVisitorType.TabIndex = 5
        Me.TabPageVisitorType.Text = "Visitor Type"
        Me.TabPageVisitorType.UseVisualStyleBackColor = True
        '
        'TabPageDesignation
        '
        Me.TabPageDesignation.Location = New System.Drawing.Point(4, 24)
        Me.TabPageDesignation.Name = "TabPageDesignation"
        Me.TabPageDesignation.Size = New System.Drawing.Size(832, 0)
        Me.TabPageDesignation.TabIndex = 1
        Me.TabPageDesignation.Text = "Designation"
        Me.TabPageDesignation.UseVisualStyleBackColor = True
        '
        'TabPageMeetingLocation
        '
        Me.TabPageMeetingLocation.Location = New System.Drawing.Point(4, 24)
        Me.TabPageMeetingLocation.Name = "TabPageMeetingLocation"
        Me.TabPageMeetingLocation.Size = New System.Drawing.Size(832, 0)
        Me.TabPageMeetingLocation.TabIndex = 7
        Me.TabPageMeetingLocation.Text = "Meeting Location"
        Me.TabPageMeetingLocation.UseVisualStyleBackColor = True
        '
        'TabPageUserStatus
        '
        Me.TabPageUserStatus.Location = New System.Drawing.Point(4, 24)
        Me.TabPageUserStatus.Name = "TabPageUserStatus"
        Me.TabPageUserStatus.Size = New System.Drawing.Size(832, 0)
        Me.TabPageUserStatus.TabIndex = 2
        Me.TabPageUserStatus.Text = "User Status"
        Me.TabPageUserStatus.UseVisualStyleBackColor = True
        '
        'TabPageVisitType
        '
        Me.TabPageVisitType.Location = New System.Drawing.Point(4, 24)
        Me.TabPageVisitType.Name = "TabPageVisitType"
        Me.TabPageVisitType.Size = New System.Drawing.Size(832, 0)
        Me.TabPageVisitType.TabIndex = 3
        Me.TabPageVisitType.Text = "Visit Type"
        Me.TabPageVisitType.UseVisualStyleBackColor = True
        '
        'TabPageVisitorStatus
        '
        Me.TabPageVisitorStatus.Location = New System.Drawing.Point(4, 24)
        Me.TabPageVisitorStatus.Name = "TabPageVisitorStatus"
        Me.TabPageVisitorStatus.Size = New System.Drawing.Size(832, 0)
        Me.TabPageVisitorStatus.TabIndex = 4
        Me.TabPageVisitorStatus.Text = "Visitor Status"
        Me.TabPageVisitorStatus.UseVisualStyleBackColor = True
        '
        'TabPageSite
        '
        Me.TabPageSite.Location = New System.Drawing.Point(4, 24)
        Me.TabPageSite.Name = "TabPageSite"
        Me.TabPageSite.Size = New System.Drawing.Size(832, 0)
        Me.TabPageSite.TabIndex = 8
        Me.TabPageSite.Text = "Site"
        Me.TabPageSite.UseVisualStyleBackColor = True
        '
        'TabPageVisitorPage
        '
        Me.TabPageVisitorPage.Location = New System.Drawing.Point(4, 24)
        Me.TabPageVisitorPage.Name = "TabPageVisitorPage"
        Me.TabPageVisitorPage.Size = New System.Drawing.Size(832, 0)
        Me.TabPageVisitorPage.TabIndex = 9
        Me.TabPageVisitorPage.Text = "Visit Purpose"
        Me.TabPageVisitorPage.UseVisualStyleBackColor = True
        '
        'frm_CategoriesType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(840, 478)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TabControlCategory)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frm_CategoriesType"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cntxtRightClick.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dtgCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlCategory.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dtgCategory As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TabControlCategory As System.Windows.Forms.TabControl
    Friend WithEvents TabPageDepartment As System.Windows.Forms.TabPage
    Friend WithEvents TabPageVisitorType As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDesignation As System.Windows.Forms.TabPage
    Friend WithEvents TabPageMeetingLocation As System.Windows.Forms.TabPage
    Friend WithEvents TabPageUserStatus As System.Windows.Forms.TabPage
    Friend WithEvents TabPageVisitType As System.Windows.Forms.TabPage
    Friend WithEvents TabPageVisitorStatus As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSite As System.Windows.Forms.TabPage
    Friend WithEvents TabPageVisitorPage As System.Windows.Forms.TabPage
End Class
