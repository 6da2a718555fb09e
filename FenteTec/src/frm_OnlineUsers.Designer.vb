<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OnlineUsers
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
    Friend WithEvents toolbarChat As System.Windows.Forms.ToolStrip
    Friend WithEvents imgLstChat As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusBarChat As System.Windows.Forms.StatusStrip
    Friend WithEvents PanelTotalUsers As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PanelCurrentTime As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TreeChat As System.Windows.Forms.TreeView
    Friend WithEvents imgListRoot As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuView As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDepartments As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEmployees As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTipUsers As System.Windows.Forms.ToolTip
    Friend WithEvents mnuDepartmentView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEmployeesView As System.Windows.Forms.ToolStripMenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_OnlineUsers))
        Dim AppRead As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Me.toolbarChat = New System.Windows.Forms.ToolStrip
        Me.imgLstChat = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuDepartmentView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEmployeesView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBarButton4 = New System.Windows.Forms.ToolStripButton
        Me.mnuView = New System.Windows.Forms.ContextMenu
        Me.mnuDepartments = New System.Windows.Forms.MenuItem
        Me.mnuEmployees = New System.Windows.Forms.MenuItem
        Me.TreeChat = New System.Windows.Forms.TreeView
        Me.StatusBarChat = New System.Windows.Forms.StatusStrip
        Me.PanelTotalUsers = New System.Windows.Forms.ToolStripLabel
        Me.PanelCurrentTime = New System.Windows.Forms.ToolStripLabel
        Me.imgListRoot = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipUsers = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolbarChat.SuspendLayout()
        Me.StatusBarChat.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolbarChat
        '
        Me.toolbarChat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.toolbarChat.ImageList = Me.imgLstChat
        Me.toolbarChat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton5, Me.ToolBarButton4})
        Me.toolbarChat.Location = New System.Drawing.Point(1, 1)
        Me.toolbarChat.Name = "toolbarChat"
        Me.toolbarChat.Size = New System.Drawing.Size(280, 25)
        Me.toolbarChat.TabIndex = 0
        '
        'imgLstChat
        '
        Me.imgLstChat.ImageStream = CType(resources.GetObject("imgLstChat.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstChat.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstChat.Images.SetKeyName(0, "")
        Me.imgLstChat.Images.SetKeyName(1, "")
        Me.imgLstChat.Images.SetKeyName(2, "")
        Me.imgLstChat.Images.SetKeyName(3, "")
        Me.imgLstChat.Images.SetKeyName(4, "")
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Size = New System.Drawing.Size(69, 22)
        Me.ToolBarButton1.Text = "Message"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Size = New System.Drawing.Size(65, 22)
        Me.ToolBarButton2.Text = "Refresh"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDepartmentView, Me.mnuEmployeesView})
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Size = New System.Drawing.Size(58, 22)
        Me.ToolBarButton5.Text = "View"
        '
        'mnuDepartmentView
        '
        Me.mnuDepartmentView.Name = "mnuDepartmentView"
        Me.mnuDepartmentView.Size = New System.Drawing.Size(147, 22)
        Me.mnuDepartmentView.Text = "Departments"
        '
        'mnuEmployeesView
        '
        Me.mnuEmployeesView.Checked = True
        Me.mnuEmployeesView.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuEmployeesView.Name = "mnuEmployeesView"
        Me.mnuEmployeesView.Size = New System.Drawing.Size(147, 22)
        Me.mnuEmployeesView.Text = "Employees"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Size = New System.Drawing.Size(45, 22)
        Me.ToolBarButton4.Text = "Exit"
        '
        'mnuView
        '
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDepartments, Me.mnuEmployees})
        '
        'mnuDepartments
        '
        Me.mnuDepartments.Index = 0
        Me.mnuDepartments.Text = "&Departments"
        '
        'mnuEmployees
        '
        Me.mnuEmployees.Checked = True
        Me.mnuEmployees.Index = 1
        Me.mnuEmployees.Text = "&Employees"
        '
        'TreeChat
        '
        Me.TreeChat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TreeChat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeChat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeChat.Location = New System.Drawing.Point(1, 26)
        Me.TreeChat.Name = "TreeChat"
        Me.TreeChat.SelectedImageIndex = CType(AppRead.GetValue("TreeChat.SelectedImageIndex", GetType(System.Int32)), Integer)
        Me.TreeChat.ShowNodeToolTips = True
        Me.TreeChat.Size = New System.Drawing.Size(280, 500)
        Me.TreeChat.TabIndex = 1
        '
        'StatusBarChat
        '
        Me.StatusBarChat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBarChat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PanelTotalUsers, Me.PanelCurrentTime})
        Me.StatusBarChat.Location = New System.Drawing.Point(1, 504)
        Me.StatusBarChat.Name = "StatusBarChat"
        Me.StatusBarChat.Size = New System.Drawing.Size(280, 22)
        Me.StatusBarChat.TabIndex = 2
        Me.StatusBarChat.TabStop = True
        '
        'PanelTotalUsers
        '
        Me.PanelTotalUsers.AutoSize = False
        Me.PanelTotalUsers.Name = "PanelTotalUsers"
        Me.PanelTotalUsers.Size = New System.Drawing.Size(125, 20)
        Me.PanelTotalUsers.Text = "Total Employees :"
        Me.PanelTotalUsers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelCurrentTime
        '
        Me.PanelCurrentTime.AutoSize = False
        Me.PanelCurrentTime.Name = "PanelCurrentTime"
        Me.PanelCurrentTime.Size = New System.Drawing.Size(125, 20)
        Me.PanelCurrentTime.Text = "Time :"
        Me.PanelCurrentTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgListRoot
        '
        Me.imgListRoot.ImageStream = CType(resources.GetObject("imgListRoot.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListRoot.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListRoot.Images.SetKeyName(0, "")
        Me.imgListRoot.Images.SetKeyName(1, "")
        Me.imgListRoot.Images.SetKeyName(2, "")
        '
        'frm_OnlineUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(282, 527)
        Me.Controls.Add(Me.StatusBarChat)
        Me.Controls.Add(Me.TreeChat)
        Me.Controls.Add(Me.toolbarChat)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_OnlineUsers"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Text = "Online Employees"
        Me.toolbarChat.ResumeLayout(False)
        Me.toolbarChat.PerformLayout()
        Me.StatusBarChat.ResumeLayout(False)
        Me.StatusBarChat.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
