<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Merge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Merge))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeading = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblHelp = New System.Windows.Forms.Label
        Me.DGVMerge = New System.Windows.Forms.DataGridView
        Me.lblMerge = New System.Windows.Forms.Label
        Me.CMBVisitorCompany = New System.Windows.Forms.ComboBox
        Me.lblVistorCompany = New System.Windows.Forms.Label
        Me.CMBMain = New System.Windows.Forms.ComboBox
        Me.lblCompay = New System.Windows.Forms.Label
        Me.CMBMerge = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGVMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Panel1.Size = New System.Drawing.Size(475, 30)
        Me.Panel1.TabIndex = 1
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.Gray
        Me.lblHeading.Location = New System.Drawing.Point(5, 6)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(168, 16)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Merge Comapny - Visitor"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 313)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(475, 39)
        Me.Panel3.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = My.Resources.Resources.Ok
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(330, 3)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "OK"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(402, 3)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 30)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblHelp)
        Me.Panel2.Controls.Add(Me.DGVMerge)
        Me.Panel2.Controls.Add(Me.lblMerge)
        Me.Panel2.Controls.Add(Me.CMBVisitorCompany)
        Me.Panel2.Controls.Add(Me.lblVistorCompany)
        Me.Panel2.Controls.Add(Me.CMBMain)
        Me.Panel2.Controls.Add(Me.lblCompay)
        Me.Panel2.Controls.Add(Me.CMBMerge)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(475, 283)
        Me.Panel2.TabIndex = 0
        '
        'lblHelp
        '
        Me.lblHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(12, 228)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(448, 47)
        Me.lblHelp.TabIndex = 63
        '
        'DGVMerge
        '
        Me.DGVMerge.AllowUserToAddRows = False
        Me.DGVMerge.AllowUserToDeleteRows = False
        Me.DGVMerge.AllowUserToResizeRows = False
        Me.DGVMerge.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVMerge.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.DGVMerge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DGVMerge.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(206, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVMerge.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVMerge.ColumnHeadersHeight = 20
        Me.DGVMerge.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVMerge.ColumnHeadersVisible = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVMerge.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVMerge.EnableHeadersVisualStyles = False
        Me.DGVMerge.Location = New System.Drawing.Point(150, 96)
        Me.DGVMerge.MultiSelect = False
        Me.DGVMerge.Name = "DGVMerge"
        Me.DGVMerge.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVMerge.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGVMerge.RowHeadersVisible = False
        Me.DGVMerge.RowTemplate.Height = 20
        Me.DGVMerge.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVMerge.Size = New System.Drawing.Size(301, 126)
        Me.DGVMerge.StandardTab = True
        Me.DGVMerge.TabIndex = 3
        '
        'lblMerge
        '
        Me.lblMerge.BackColor = System.Drawing.Color.Transparent
        Me.lblMerge.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMerge.Location = New System.Drawing.Point(5, 99)
        Me.lblMerge.Name = "lblMerge"
        Me.lblMerge.Size = New System.Drawing.Size(143, 13)
        Me.lblMerge.TabIndex = 62
        Me.lblMerge.Text = "Select Companies to Merge"
        Me.lblMerge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CMBVisitorCompany
        '
        Me.CMBVisitorCompany.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMBVisitorCompany.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMBVisitorCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBVisitorCompany.DropDownWidth = 305
        Me.CMBVisitorCompany.Location = New System.Drawing.Point(150, 43)
        Me.CMBVisitorCompany.Name = "CMBVisitorCompany"
        Me.CMBVisitorCompany.Size = New System.Drawing.Size(301, 21)
        Me.CMBVisitorCompany.TabIndex = 1
        '
        'lblVistorCompany
        '
        Me.lblVistorCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblVistorCompany.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVistorCompany.Location = New System.Drawing.Point(58, 46)
        Me.lblVistorCompany.Name = "lblVistorCompany"
        Me.lblVistorCompany.Size = New System.Drawing.Size(90, 13)
        Me.lblVistorCompany.TabIndex = 61
        Me.lblVistorCompany.Text = "Select Company"
        Me.lblVistorCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CMBMain
        '
        Me.CMBMain.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMBMain.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMBMain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBMain.DropDownWidth = 305
        Me.CMBMain.Location = New System.Drawing.Point(150, 69)
        Me.CMBMain.Name = "CMBMain"
        Me.CMBMain.Size = New System.Drawing.Size(301, 21)
        Me.CMBMain.TabIndex = 2
        '
        'lblCompay
        '
        Me.lblCompay.BackColor = System.Drawing.Color.Transparent
        Me.lblCompay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompay.Location = New System.Drawing.Point(33, 72)
        Me.lblCompay.Name = "lblCompay"
        Me.lblCompay.Size = New System.Drawing.Size(115, 13)
        Me.lblCompay.TabIndex = 58
        Me.lblCompay.Text = "Select Main Company"
        Me.lblCompay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CMBMerge
        '
        Me.CMBMerge.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CMBMerge.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CMBMerge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBMerge.Items.AddRange(New Object() {"Company", "Visitor"})
        Me.CMBMerge.Location = New System.Drawing.Point(150, 16)
        Me.CMBMerge.Name = "CMBMerge"
        Me.CMBMerge.Size = New System.Drawing.Size(123, 21)
        Me.CMBMerge.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(105, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Merge"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_Merge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(475, 352)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_Merge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DGVMerge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CMBMerge As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CMBMain As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompay As System.Windows.Forms.Label
    Friend WithEvents CMBVisitorCompany As System.Windows.Forms.ComboBox
    Friend WithEvents lblVistorCompany As System.Windows.Forms.Label
    Friend WithEvents lblMerge As System.Windows.Forms.Label
    Friend WithEvents DGVMerge As System.Windows.Forms.DataGridView
    Friend WithEvents lblHelp As System.Windows.Forms.Label

End Class
