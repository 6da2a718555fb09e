<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateAgp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateAgp))
        Me.pnlStart = New System.Windows.Forms.Panel()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnStartUpdate = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtAGPPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.AGPFolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlFinish = New System.Windows.Forms.Panel()
        Me.btnRetry = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtReport = New System.Windows.Forms.TextBox()
        Me.lblFinishMsg = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.pnlStart.SuspendLayout()
        Me.pnlFinish.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStart
        '
        Me.pnlStart.BackColor = System.Drawing.Color.Transparent
        Me.pnlStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStart.Controls.Add(Me.lblProgress)
        Me.pnlStart.Controls.Add(Me.btnStartUpdate)
        Me.pnlStart.Controls.Add(Me.btnBrowse)
        Me.pnlStart.Controls.Add(Me.txtAGPPath)
        Me.pnlStart.Controls.Add(Me.Label1)
        Me.pnlStart.Controls.Add(Me.lblStatus)
        Me.pnlStart.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStart.Location = New System.Drawing.Point(0, 26)
        Me.pnlStart.Name = "pnlStart"
        Me.pnlStart.Size = New System.Drawing.Size(486, 172)
        Me.pnlStart.TabIndex = 0
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Firebrick
        Me.lblProgress.Image = CType(resources.GetObject("lblProgress.Image"), System.Drawing.Image)
        Me.lblProgress.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProgress.Location = New System.Drawing.Point(208, 95)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(200, 23)
        Me.lblProgress.TabIndex = 10
        Me.lblProgress.Text = "Upgradation in progress ..."
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProgress.Visible = False
        '
        'btnStartUpdate
        '
        Me.btnStartUpdate.BackColor = System.Drawing.Color.White
        Me.btnStartUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStartUpdate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartUpdate.Image = My.Resources.Resources.Update
        Me.btnStartUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStartUpdate.Location = New System.Drawing.Point(34, 93)
        Me.btnStartUpdate.Name = "btnStartUpdate"
        Me.btnStartUpdate.Size = New System.Drawing.Size(142, 27)
        Me.btnStartUpdate.TabIndex = 9
        Me.btnStartUpdate.Text = "Start Updation ..."
        Me.btnStartUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStartUpdate.UseVisualStyleBackColor = False
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.Color.White
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.Image = CType(resources.GetObject("btnBrowse.Image"), System.Drawing.Image)
        Me.btnBrowse.Location = New System.Drawing.Point(414, 46)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(30, 25)
        Me.btnBrowse.TabIndex = 8
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'txtAGPPath
        '
        Me.txtAGPPath.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAGPPath.Location = New System.Drawing.Point(34, 47)
        Me.txtAGPPath.Name = "txtAGPPath"
        Me.txtAGPPath.Size = New System.Drawing.Size(369, 22)
        Me.txtAGPPath.TabIndex = 7
        Me.txtAGPPath.Text = "C:\Program Files\FenteTec"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Select FenteTec Folder"
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(0, 147)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(484, 23)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.Text = " Select AGP Folder and Click Start Updation to Upgrade AGP...."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AGPFolderBrowser
        '
        Me.AGPFolderBrowser.ShowNewFolderButton = False
        '
        'pnlFinish
        '
        Me.pnlFinish.BackColor = System.Drawing.Color.Transparent
        Me.pnlFinish.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFinish.Controls.Add(Me.btnRetry)
        Me.pnlFinish.Controls.Add(Me.btnExit)
        Me.pnlFinish.Controls.Add(Me.txtReport)
        Me.pnlFinish.Controls.Add(Me.lblFinishMsg)
        Me.pnlFinish.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFinish.Location = New System.Drawing.Point(0, 229)
        Me.pnlFinish.Name = "pnlFinish"
        Me.pnlFinish.Size = New System.Drawing.Size(486, 172)
        Me.pnlFinish.TabIndex = 1
        Me.pnlFinish.Visible = False
        '
        'btnRetry
        '
        Me.btnRetry.BackColor = System.Drawing.Color.White
        Me.btnRetry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRetry.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRetry.Image = CType(resources.GetObject("btnRetry.Image"), System.Drawing.Image)
        Me.btnRetry.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRetry.Location = New System.Drawing.Point(120, 136)
        Me.btnRetry.Name = "btnRetry"
        Me.btnRetry.Size = New System.Drawing.Size(88, 27)
        Me.btnRetry.TabIndex = 11
        Me.btnRetry.Text = "Retry"
        Me.btnRetry.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.White
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(16, 136)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(88, 27)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'txtReport
        '
        Me.txtReport.BackColor = System.Drawing.Color.White
        Me.txtReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReport.Location = New System.Drawing.Point(16, 40)
        Me.txtReport.Multiline = True
        Me.txtReport.Name = "txtReport"
        Me.txtReport.ReadOnly = True
        Me.txtReport.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReport.Size = New System.Drawing.Size(424, 88)
        Me.txtReport.TabIndex = 8
        '
        'lblFinishMsg
        '
        Me.lblFinishMsg.AutoSize = True
        Me.lblFinishMsg.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinishMsg.ForeColor = System.Drawing.Color.Black
        Me.lblFinishMsg.Location = New System.Drawing.Point(16, 16)
        Me.lblFinishMsg.Name = "lblFinishMsg"
        Me.lblFinishMsg.Size = New System.Drawing.Size(254, 16)
        Me.lblFinishMsg.TabIndex = 7
        Me.lblFinishMsg.Text = "Telvonex Gatepass Upgradation Completed"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.BackgroundImage = My.Resources.Resources.Header_1x58
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.lblHeading)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(486, 26)
        Me.Panel2.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = My.Resources.Resources.close
        Me.btnClose.Location = New System.Drawing.Point(434, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(46, 19)
        Me.btnClose.TabIndex = 3
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Firebrick
        Me.lblHeading.Location = New System.Drawing.Point(4, 5)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(161, 16)
        Me.lblHeading.TabIndex = 1
        Me.lblHeading.Text = "Upgrade FenteTec"
        '
        'frmUpdateAgp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.ClientSize = New System.Drawing.Size(486, 401)
        Me.Controls.Add(Me.pnlStart)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlFinish)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateAgp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Upgrade FenteTec"
        Me.pnlStart.ResumeLayout(False)
        Me.pnlStart.PerformLayout()
        Me.pnlFinish.ResumeLayout(False)
        Me.pnlFinish.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStart As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents btnStartUpdate As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtAGPPath As System.Windows.Forms.TextBox
    Friend WithEvents AGPFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlFinish As System.Windows.Forms.Panel
    Friend WithEvents lblFinishMsg As System.Windows.Forms.Label
    Friend WithEvents txtReport As System.Windows.Forms.TextBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnRetry As System.Windows.Forms.Button

End Class
