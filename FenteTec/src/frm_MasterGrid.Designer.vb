<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_MasterGrid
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
    Friend WithEvents tmGridSearch As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cntxtRightClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoSizeColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetDefault As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_MasterGrid))
        Me.cntxtRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuModify = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuallow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeny = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSendSMS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoSizeColumns = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToday = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAppointment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllRecords = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClearFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.tmGridSearch = New System.Windows.Forms.Timer(Me.components)
        Me.dtgMainGrid = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblHeading = New System.Windows.Forms.Label
        Me.cntxtRightClick.SuspendLayout()
        CType(Me.dtgMainGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntxtRightClick
        '
        Me.cntxtRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuModify, Me.mnuDelete, Me.mnuallow, Me.mnuDeny, Me.mnuSendSMS, Me.mnuAutoSizeColumns, Me.ToolStripSeparator1, Me.mnuToday, Me.mnuWeek, Me.mnuAppointment, Me.mnuAllRecords, Me.mnuFilter, Me.mnuClearFilter, Me.mnuPrint, Me.mnuSetDefault})
        Me.cntxtRightClick.Name = "cntxtRightClick"
        Me.cntxtRightClick.Size = New System.Drawing.Size(212, 340)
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
        'mnuallow
        '
        Me.mnuallow.Name = "mnuallow"
        Me.mnuallow.Size = New System.Drawing.Size(211, 22)
        Me.mnuallow.Text = "Allow"
        '
        'mnuDeny
        '
        Me.mnuDeny.Name = "mnuDeny"
        Me.mnuDeny.Size = New System.Drawing.Size(211, 22)
        Me.mnuDeny.Text = "Deny"
        '
        'mnuSendSMS
        '
        Me.mnuSendSMS.Name = "mnuSendSMS"
        Me.mnuSendSMS.Size = New System.Drawing.Size(211, 22)
        Me.mnuSendSMS.Text = "Send SMS"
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'mnuToday
        '
        Me.mnuToday.Checked = True
        Me.mnuToday.CheckOnClick = True
        Me.mnuToday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToday.Name = "mnuToday"
        Me.mnuToday.Size = New System.Drawing.Size(211, 22)
        Me.mnuToday.Text = "Today's Entries"
        '
        'mnuWeek
        '
        Me.mnuWeek.CheckOnClick = True
        Me.mnuWeek.Name = "mnuWeek"
        Me.mnuWeek.Size = New System.Drawing.Size(211, 22)
        Me.mnuWeek.Text = "Last 7 Days Entries"
        '
        'mnuAppointment
        '
        Me.mnuAppointment.Name = "mnuAppointment"
        Me.mnuAppointment.Size = New System.Drawing.Size(211, 22)
        Me.mnuAppointment.Text = "Appointment History"
        '
        'mnuAllRecords
        '
        Me.mnuAllRecords.CheckOnClick = True
        Me.mnuAllRecords.Name = "mnuAllRecords"
        Me.mnuAllRecords.Size = New System.Drawing.Size(211, 22)
        Me.mnuAllRecords.Text = "All Entries"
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
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Size = New System.Drawing.Size(211, 22)
        Me.mnuPrint.Text = "Print"
        '
        'mnuSetDefault
        '
        Me.mnuSetDefault.Name = "mnuSetDefault"
        Me.mnuSetDefault.Size = New System.Drawing.Size(211, 22)
        Me.mnuSetDefault.Text = "Set as Default"
        Me.mnuSetDefault.Visible = False
        '
        'tmGridSearch
        '
        Me.tmGridSearch.Interval = 5000
        '
        'dtgMainGrid
        '
        Me.dtgMainGrid.AllowUserToAddRows = False
        Me.dtgMainGrid.AllowUserToDeleteRows = False
        Me.dtgMainGrid.AllowUserToResizeRows = False
        Me.dtgMainGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgMainGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.dtgMainGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgMainGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(206, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgMainGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgMainGrid.ColumnHeadersHeight = 20
        Me.dtgMainGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgMainGrid.ContextMenuStrip = Me.cntxtRightClick
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgMainGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgMainGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgMainGrid.EnableHeadersVisualStyles = False
        Me.dtgMainGrid.Location = New System.Drawing.Point(0, 24)
        Me.dtgMainGrid.MultiSelect = False
        Me.dtgMainGrid.Name = "dtgMainGrid"
        Me.dtgMainGrid.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgMainGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgMainGrid.RowHeadersVisible = False
        Me.dtgMainGrid.RowTemplate.Height = 19
        Me.dtgMainGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgMainGrid.Size = New System.Drawing.Size(898, 474)
        Me.dtgMainGrid.TabIndex = 36
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(898, 24)
        Me.Panel1.TabIndex = 35
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = My.Resources.Resources.Close
        Me.btnClose.Location = New System.Drawing.Point(850, 1)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(46, 20)
        Me.btnClose.TabIndex = 2
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(4, 4)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(92, 16)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Appointment"
        '
        'frm_MasterGrid
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(898, 498)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtgMainGrid)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frm_MasterGrid"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cntxtRightClick.ResumeLayout(False)
        CType(Me.dtgMainGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtgMainGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToday As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllRecords As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAppointment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSendSMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuallow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeny As System.Windows.Forms.ToolStripMenuItem
End Class
