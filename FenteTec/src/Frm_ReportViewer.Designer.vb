Partial Class Frm_ReportViewer

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents DA_DeptEmpwise As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents crViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents DA_OrgWise As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DS_DeptEmpWiseList As FenteTec.DS_DeptEmpWiseList
    Friend WithEvents DS_OrgWiseList As FenteTec.DS_OrgWiseList
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DA_FrequentVisitor As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DS_FrequentVisitor As FenteTec.DS_FrequentVisitor
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ReportViewer))
        Me.crViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection
        Me.DA_DeptEmpwise = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.DA_OrgWise = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.DS_DeptEmpWiseList = New FenteTec.DS_DeptEmpWiseList
        Me.DS_OrgWiseList = New FenteTec.DS_OrgWiseList
        Me.DA_FrequentVisitor = New System.Data.SqlClient.SqlDataAdapter
        Me.SqlSelectCommand3 = New System.Data.SqlClient.SqlCommand
        Me.DS_FrequentVisitor = New FenteTec.DS_FrequentVisitor
        CType(Me.DS_DeptEmpWiseList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DS_OrgWiseList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DS_FrequentVisitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'crViewer
        '
        Me.crViewer.ActiveViewIndex = -1
        Me.crViewer.AllowDrop = True
        Me.crViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crViewer.Location = New System.Drawing.Point(1, 1)
        Me.crViewer.Name = "crViewer"
        Me.crViewer.SelectionFormula = ""
        Me.crViewer.Size = New System.Drawing.Size(802, 583)
        Me.crViewer.TabIndex = 0
        Me.crViewer.ViewTimeSelectionFormula = ""
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "workstation id=dbhost.example;packet size=4096;user id=sa;data source=dbhost.example;persist securit" & _
        "y info=False;initial catalog=FenteTecDB"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'DA_DeptEmpwise
        '
        Me.DA_DeptEmpwise.SelectCommand = Me.SqlSelectCommand1
        Me.DA_DeptEmpwise.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_Transaction", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TranId", "TranId"), New System.Data.Common.DataColumnMapping("Visit Date", "Visit Date"), New System.Data.Common.DataColumnMapping("Visitor Name", "Visitor Name"), New System.Data.Common.DataColumnMapping("Organization", "Organization"), New System.Data.Common.DataColumnMapping("Visitor Phone", "Visitor Phone"), New System.Data.Common.DataColumnMapping("Visitor Type", "Visitor Type"), New System.Data.Common.DataColumnMapping("Visit Type", "Visit Type"), New System.Data.Common.DataColumnMapping("Purpose", "Purpose"), New System.Data.Common.DataColumnMapping("In Time", "In Time"), New System.Data.Common.DataColumnMapping("Out Time", "Out Time"), New System.Data.Common.DataColumnMapping("Employee To Meet", "Employee To Meet"), New System.Data.Common.DataColumnMapping("Department", "Department"), New System.Data.Common.DataColumnMapping("UserId", "UserId"), New System.Data.Common.DataColumnMapping("CategoryId", "CategoryId"), New System.Data.Common.DataColumnMapping("Expr1", "Expr1"), New System.Data.Common.DataColumnMapping("Expr2", "Expr2"), New System.Data.Common.DataColumnMapping("Expr3", "Expr3"), New System.Data.Common.DataColumnMapping("ExtCompanyId", "ExtCompanyId"), New System.Data.Common.DataColumnMapping("VisitorId", "VisitorId"), New System.Data.Common.DataColumnMapping("CompanyName", "CompanyName"), New System.Data.Common.DataColumnMapping("CompanyAddress", "CompanyAddress"), New System.Data.Common.DataColumnMapping("CompanyPhone", "CompanyPhone"), New System.Data.Common.DataColumnMapping("dtStartDate", "dtStartDate"), New System.Data.Common.DataColumnMapping("dtEndDate", "dtEndDate")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConnection1
        '
        'DA_OrgWise
        '
        Me.DA_OrgWise.SelectCommand = Me.SqlSelectCommand2
        Me.DA_OrgWise.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_Parameters", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TranId", "TranId"), New System.Data.Common.DataColumnMapping("Visit Date", "Visit Date"), New System.Data.Common.DataColumnMapping("Visitor Name", "Visitor Name"), New System.Data.Common.DataColumnMapping("Person To Meet", "Person To Meet"), New System.Data.Common.DataColumnMapping("Department", "Department"), New System.Data.Common.DataColumnMapping("Visitor Type", "Visitor Type"), New System.Data.Common.DataColumnMapping("Visit Type", "Visit Type"), New System.Data.Common.DataColumnMapping("Purpose", "Purpose"), New System.Data.Common.DataColumnMapping("In Time", "In Time"), New System.Data.Common.DataColumnMapping("Out Time", "Out Time"), New System.Data.Common.DataColumnMapping("Organization", "Organization"), New System.Data.Common.DataColumnMapping("Address", "Address"), New System.Data.Common.DataColumnMapping("UserId", "UserId"), New System.Data.Common.DataColumnMapping("OrganizationId", "OrganizationId"), New System.Data.Common.DataColumnMapping("CompanyName", "CompanyName"), New System.Data.Common.DataColumnMapping("CompanyAddress", "CompanyAddress"), New System.Data.Common.DataColumnMapping("CompanyPhone", "CompanyPhone"), New System.Data.Common.DataColumnMapping("dtStartDate", "dtStartDate"), New System.Data.Common.DataColumnMapping("dtEndDate", "dtEndDate"), New System.Data.Common.DataColumnMapping("CategoryId", "CategoryId"), New System.Data.Common.DataColumnMapping("Expr1", "Expr1"), New System.Data.Common.DataColumnMapping("Expr2", "Expr2"), New System.Data.Common.DataColumnMapping("Expr3", "Expr3"), New System.Data.Common.DataColumnMapping("VisitorId", "VisitorId")})})
        '
        'SqlSelectCommand2
        '
        Me.SqlSelectCommand2.CommandText = resources.GetString("SqlSelectCommand2.CommandText")
        Me.SqlSelectCommand2.Connection = Me.SqlConnection1
        '
        'DS_DeptEmpWiseList
        '
        Me.DS_DeptEmpWiseList.DataSetName = "DS_DeptEmpWiseList"
        Me.DS_DeptEmpWiseList.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DS_DeptEmpWiseList.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DS_OrgWiseList
        '
        Me.DS_OrgWiseList.DataSetName = "DS_OrgWiseList"
        Me.DS_OrgWiseList.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DS_OrgWiseList.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DA_FrequentVisitor
        '
        Me.DA_FrequentVisitor.SelectCommand = Me.SqlSelectCommand3
        Me.DA_FrequentVisitor.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_Transaction", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("VisitorId", "VisitorId"), New System.Data.Common.DataColumnMapping("VisitorName", "VisitorName"), New System.Data.Common.DataColumnMapping("ExtCompanyName", "ExtCompanyName"), New System.Data.Common.DataColumnMapping("Expr1", "Expr1"), New System.Data.Common.DataColumnMapping("ExtCompanyPhone", "ExtCompanyPhone"), New System.Data.Common.DataColumnMapping("VisitorPhone", "VisitorPhone"), New System.Data.Common.DataColumnMapping("VisitCount", "VisitCount"), New System.Data.Common.DataColumnMapping("CompanyName", "CompanyName"), New System.Data.Common.DataColumnMapping("CompanyAddress", "CompanyAddress"), New System.Data.Common.DataColumnMapping("CompanyPhone", "CompanyPhone"), New System.Data.Common.DataColumnMapping("dtStartDate", "dtStartDate"), New System.Data.Common.DataColumnMapping("dtEndDate", "dtEndDate")})})
        '
        'SqlSelectCommand3
        '
        Me.SqlSelectCommand3.CommandText = resources.GetString("SqlSelectCommand3.CommandText")
        Me.SqlSelectCommand3.Connection = Me.SqlConnection1
        '
        'DS_FrequentVisitor
        '
        Me.DS_FrequentVisitor.DataSetName = "DS_FrequentVisitor"
        Me.DS_FrequentVisitor.Locale = New System.Globalization.CultureInfo("en-US")
        Me.DS_FrequentVisitor.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Frm_ReportViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = My.Resources.Resources.Background_1x710
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(804, 585)
        Me.Controls.Add(Me.crViewer)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Frm_ReportViewer"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Text = "ReportViewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DS_DeptEmpWiseList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DS_OrgWiseList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DS_FrequentVisitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
