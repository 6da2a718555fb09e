Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CurrentVisitors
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
    Friend WithEvents cntxtVisitors As System.Windows.Forms.ContextMenuStrip
    Public WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPostOutTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmGridSearch As System.Windows.Forms.Timer
    Friend WithEvents mnuPostMeetingOver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Rejected As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Left1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Waiting As System.Windows.Forms.StatusBarPanel
    Friend WithEvents OverStaying As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Inside As System.Windows.Forms.StatusBarPanel
    Friend WithEvents CurrentVisitors As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbCurrentVisitors As System.Windows.Forms.StatusBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents dtgVisitorGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cntxtRightClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mnuTodayEntries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuYesterdayEntries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLast7DaysEntries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllPendingEntries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents mnuGatePassEntry As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClearFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoSizeColumns As System.Windows.Forms.ToolStripMenuItem
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CurrentVisitors))
        Me.cntxtVisitors = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPostMeetingOver = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPostOutTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGatePassEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutoSizeColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.tmGridSearch = New System.Windows.Forms.Timer(Me.components)
        Me.Rejected = New System.Windows.Forms.StatusBarPanel()
        Me.Left1 = New System.Windows.Forms.StatusBarPanel()
        Me.Waiting = New System.Windows.Forms.StatusBarPanel()
        Me.OverStaying = New System.Windows.Forms.StatusBarPanel()
        Me.Inside = New System.Windows.Forms.StatusBarPanel()
        Me.CurrentVisitors = New System.Windows.Forms.StatusBarPanel()
        Me.stbCurrentVisitors = New System.Windows.Forms.StatusBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.dtgVisitorGrid = New System.Windows.Forms.DataGridView()
        Me.cntxtRightClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mnuTodayEntries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuYesterdayEntries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLast7DaysEntries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAllPendingEntries = New System.Windows.Forms.ToolStripMenuItem()
        Me.cntxtVisitors.SuspendLayout()
        CType(Me.Rejected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Left1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Waiting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverStaying, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inside, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentVisitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgVisitorGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntxtRightClick.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cntxtVisitors
        '
        Me.cntxtVisitors.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPostMeetingOver, Me.mnuPostOutTime, Me.mnuGatePassEntry, Me.mnuAutoSizeColumns, Me.ToolStripSeparator1, Me.mnuFilter, Me.mnuClearFilter, Me.mnuTodayEntries, Me.mnuYesterdayEntries, Me.mnuLast7DaysEntries, Me.mnuAllPendingEntries})
        Me.cntxtVisitors.Name = "cntxtVisitors"
        Me.cntxtVisitors.Size = New System.Drawing.Size(212, 252)
        '
        'mnuPostMeetingOver
        '
        Me.mnuPostMeetingOver.Name = "mnuPostMeetingOver"
        Me.mnuPostMeetingOver.Size = New System.Drawing.Size(211, 22)
        Me.mnuPostMeetingOver.Text = "Meeting Over"
        '
        'mnuPostOutTime
        '
        Me.mnuPostOutTime.Name = "mnuPostOutTime"
        Me.mnuPostOutTime.Size = New System.Drawing.Size(211, 22)
        Me.mnuPostOutTime.Text = "Post Out Time"
        '
        'mnuGatePassEntry
        '
        Me.mnuGatePassEntry.Name = "mnuGatePassEntry"
        Me.mnuGatePassEntry.Size = New System.Drawing.Size(211, 22)
        Me.mnuGatePassEntry.Text = "Gate Pass Entry"
        '
        'mnuAutoSizeColumns
        '
        Me.mnuAutoSizeColumns.Checked = True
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
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'Timer2
        '
        Me.Timer2.Interval = 20000
        '
        'tmGridSearch
        '
        Me.tmGridSearch.Interval = 5000
        '
        'Rejected
        '
        Me.Rejected.Name = "Rejected"
        Me.Rejected.Text = "Rejected"
        '
        'Left1
        '
        Me.Left1.Name = "Left1"
        Me.Left1.Text = "Left"
        '
        'Waiting
        '
        Me.Waiting.Name = "Waiting"
        Me.Waiting.Text = "Waiting"
        '
        'OverStaying
        '
        Me.OverStaying.Name = "OverStaying"
        Me.OverStaying.Text = "OverStaying"
        Me.OverStaying.Width = 150
        '
        'Inside
        '
        Me.Inside.Name = "Inside"
        Me.Inside.Text = "Inside"
        '
        'CurrentVisitors
        '
        Me.CurrentVisitors.Name = "CurrentVisitors"
        Me.CurrentVisitors.Text = "Current Visitors :"
        Me.CurrentVisitors.Width = 150
        '
        'stbCurrentVisitors
        '
        Me.stbCurrentVisitors.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stbCurrentVisitors.Location = New System.Drawing.Point(0, 563)
        Me.stbCurrentVisitors.Name = "stbCurrentVisitors"
        Me.stbCurrentVisitors.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.CurrentVisitors, Me.Inside, Me.OverStaying, Me.Waiting, Me.Left1, Me.Rejected})
        Me.stbCurrentVisitors.ShowPanels = True
        Me.stbCurrentVisitors.Size = New System.Drawing.Size(804, 22)
        Me.stbCurrentVisitors.TabIndex = 33
        Me.stbCurrentVisitors.Text = "StatusBar1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Enabled = False
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(804, 563)
        Me.Panel2.TabIndex = 36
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
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem1.Text = "Clear Filter"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = My.Resources.Resources.Close
        Me.btnClose.Location = New System.Drawing.Point(756, 1)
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
        Me.lblHeading.Location = New System.Drawing.Point(5, 4)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(111, 16)
        Me.lblHeading.TabIndex = 1
        Me.lblHeading.Text = "Current Visitors"
        '
        'dtgVisitorGrid
        '
        Me.dtgVisitorGrid.AllowUserToAddRows = False
        Me.dtgVisitorGrid.AllowUserToDeleteRows = False
        Me.dtgVisitorGrid.AllowUserToResizeRows = False
        Me.dtgVisitorGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dtgVisitorGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.dtgVisitorGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgVisitorGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(206, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgVisitorGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dtgVisitorGrid.ColumnHeadersHeight = 20
        Me.dtgVisitorGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgVisitorGrid.ContextMenuStrip = Me.cntxtVisitors
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgVisitorGrid.DefaultCellStyle = DataGridViewCellStyle18
        Me.dtgVisitorGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgVisitorGrid.EnableHeadersVisualStyles = False
        Me.dtgVisitorGrid.Location = New System.Drawing.Point(0, 24)
        Me.dtgVisitorGrid.Name = "dtgVisitorGrid"
        Me.dtgVisitorGrid.ReadOnly = True
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgVisitorGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dtgVisitorGrid.RowHeadersVisible = False
        Me.dtgVisitorGrid.RowTemplate.Height = 20
        Me.dtgVisitorGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgVisitorGrid.Size = New System.Drawing.Size(804, 539)
        Me.dtgVisitorGrid.TabIndex = 0
        '
        'cntxtRightClick
        '
        Me.cntxtRightClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuModify, Me.mnuDelete, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem1, Me.mnuPrint, Me.mnuSetDefault})
        Me.cntxtRightClick.Name = "cntxtRightClick"
        Me.cntxtRightClick.Size = New System.Drawing.Size(212, 180)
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
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Checked = True
        Me.ToolStripMenuItem2.CheckOnClick = True
        Me.ToolStripMenuItem2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem2.Text = "Auto Size Columns"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(211, 22)
        Me.ToolStripMenuItem3.Text = "Filter"
        '
        'Timer3
        '
        Me.Timer3.Interval = 5000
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
        Me.Panel1.Size = New System.Drawing.Size(804, 24)
        Me.Panel1.TabIndex = 1
        '
        'mnuTodayEntries
        '
        Me.mnuTodayEntries.Name = "mnuTodayEntries"
        Me.mnuTodayEntries.Size = New System.Drawing.Size(211, 22)
        Me.mnuTodayEntries.Text = "Today's Entries"
        '
        'mnuYesterdayEntries
        '
        Me.mnuYesterdayEntries.Name = "mnuYesterdayEntries"
        Me.mnuYesterdayEntries.Size = New System.Drawing.Size(211, 22)
        Me.mnuYesterdayEntries.Text = "Yesterday Entries"
        '
        'mnuLast7DaysEntries
        '
        Me.mnuLast7DaysEntries.Name = "mnuLast7DaysEntries"
        Me.mnuLast7DaysEntries.Size = New System.Drawing.Size(211, 22)
        Me.mnuLast7DaysEntries.Text = "Last 7 Days Entries"
        '
        'mnuAllPendingEntries
        '
        Me.mnuAllPendingEntries.Name = "mnuAllPendingEntries"
        Me.mnuAllPendingEntries.Size = New System.Drawing.Size(211, 22)
        Me.mnuAllPendingEntries.Text = "All pending Entries"
        '
        'frm_CurrentVisitors
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(804, 585)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtgVisitorGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.stbCurrentVisitors)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frm_CurrentVisitors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Current Visitors"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cntxtVisitors.ResumeLayout(False)
        CType(Me.Rejected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Left1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Waiting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverStaying, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inside, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentVisitors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgVisitorGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntxtRightClick.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
