Imports CrystalDecisions.CrystalReports.Engine
''' <summary>
''' Drives the reports screen end to end, keyed throughout by cmbReport.SelectedIndex, so the item
''' order added on load must match the Select Case branches in FillGrid, FillDataSet, StartReport
''' and the tab captions. Choosing a report runs FillGrid, which binds two checkbox grids of filter
''' candidates. Print runs StartReport, which has FillDataSet build one SQL string from the checked
''' ids, the date range and GI_SiteID and store the result in DsReportData. StartReport then binds
''' Tables(0) of that result to the matching Crystal report class and shows it in a new
''' Frm_ReportViewer. The form adds itself to the shared Forms collection on load and removes itself
''' on close.
''' </summary>
Public Class Frm_GenReport

#Region "Variable Declarations"
    Private strMonth As String
    Private strYear As String
    ''' <summary>
    ''' Holds the result of the most recent FillDataSet call; StartReport reads only Tables(0). Each
    ''' print replaces it, so it never carries rows over from an earlier report.
    ''' </summary>
    Private DsReportData As New DataSet
    Private dsreportprofitloss As New DataSet
    Public strReportType As String
    ''' <summary>
    ''' Supplies GetDataset for every query on this form and GetErrorMsg for the coded message
    ''' texts.
    ''' </summary>
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Used only for GoToNextControl from the two KeyDown handlers.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
#End Region

#Region "Form Events"


#Region "Cancel Button Click"
    ''' <summary>
    ''' Removing the form from Forms before disposing keeps StartReport and other Forms scans from
    ''' finding a dead instance.
    ''' </summary>
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Forms.Remove(Me)
        Me.Dispose()
    End Sub

#End Region


#Region "Form Load"
    ''' <summary>
    ''' The visit count controls start hidden; cmbReport_SelectedIndexChanged shows them only for
    ''' the two frequent visitor reports.
    ''' </summary>
    Private Sub Frm_GenReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVisitorCount.Visible = False
        numVisitorCount.Visible = False
        Try
            lblWait.Visible = False
            pnlMiddle.Visible = False
            Panel3.Visible = False

            ' The position of each item here is the SelectedIndex that every Select Case in this
            ' class tests, so inserting an item shifts the meaning of all later indexes.
            With cmbReport.Items
                .Add("DepartmentWise EmployeeWise Visitor List")
                .Add("OrganizationWise Visitor List")
                .Add("Frequent Visitor List")
                .Add("Frequent Visitor Details")
                .Add("Long Duration Gate Pass Detail Report")
                ' The sixth report (index 5) is added only when CustomerCompName matches one
                ' specific value, so the Case 5 branches elsewhere are reachable only for that
                ' customer.
                If CustomerCompName.ToLower = "ixneto" Then
                    .Add("Long Duration Gate Pass Visitor In Out Report")
                End If
            End With
            ' Setting the index raises SelectedIndexChanged, which fills the grids and makes
            ' pnlMiddle visible again after it was hidden above.
            cmbReport.SelectedIndex = 0

        Catch InvalidComObjectException As System.Runtime.InteropServices.InvalidComObjectException
            'Error While not closed
        Catch ex As Exception
            ' Any other load error is shown with the application name as the title; the form still
            ' registers itself below.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, strGlbApplicationName)
        End Try
        'Making the form to the Center
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Registration happens outside the Try, so the form is in Forms even when loading the
        ' report list failed.
        Forms.Add(Me)
    End Sub
#End Region

#Region "Print Button Click"
    ''' <summary>
    ''' The whole report run is synchronous on the UI thread, so the wait cursor and message stay
    ''' until StartReport returns.
    ''' </summary>
    Private Sub Cmdprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPrint.Click
        Me.Cursor = Cursors.WaitCursor

        ' An empty selection grid ends the click with message E56, the same code StartReport uses
        ' for an empty result.
        If dtgRepSelection1.Rows.Count = 0 Or dtgRepSelection2.Rows.Count = 0 Then
            MsgBox(clsFuncObj.GetErrorMsg("E56"), MsgBoxStyle.Information, Me.Text)
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If

        ' The label is refreshed along with the form because the query that follows blocks the UI
        ' thread, and without a forced paint the text would not appear.
        With lblWait
            .Text = clsFuncObj.GetErrorMsg("H186")
            .Visible = True
            .Refresh()
        End With
        Me.Refresh()
        Call StartReport()
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region

#Region "Select All Menu Click Event"
    ''' <summary>
    ''' Checks every row of whichever grid opened the shared context menu.
    ''' </summary>
    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Call SelectallRows(True)
    End Sub
#End Region

#Region "Deselect All Menu Click Event"
    ''' <summary>
    ''' Clears every checkbox of whichever grid opened the shared context menu.
    ''' </summary>
    Private Sub mnuDeselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeselectAll.Click
        Call SelectallRows(False)
    End Sub
#End Region

#Region "Key Press Event of Form"

    ''' <summary>
    ''' KeyPreview is on in the designer, so this sees keys before the focused control; the key
    ''' handling itself lives in clsProcedures.
    ''' </summary>
    Private Sub Frm_GenReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub
#End Region


#End Region

#Region "Function for Select all and Deselect All"
    ''' <summary>
    ''' Both grids share GridMenu, so SourceControl tells which grid the right-click came from; only
    ''' that grid is changed.
    ''' </summary>
    Private Sub SelectallRows(ByVal blnVal As Boolean)
        Dim intcntr As Integer
        Dim dtg As New DataGridView
        dtg = GridMenu.SourceControl
        With dtg
            For intcntr = 0 To .Rows.Count - 1
                ' Column 0 is the Sel bit column that every FillGrid query returns; a grid with no
                ' bound rows makes the loop run zero times.
                .Item(0, intcntr).Value = blnVal
            Next
        End With
    End Sub
#End Region

#Region "Function to Fill Grid "

    ''' <summary>
    ''' Every query returns the same three columns in the same order: a Sel bit cast from 0 so all
    ''' boxes start unchecked, an id, and a display name. GetSelectedRecordsIds depends on that
    ''' layout, reading the check from column 0 and the id from column 1.
    ''' </summary>
    Private Sub FillGrid()
        Dim dsDeptcat As New DataSet
        Dim dsEmpcat As New DataSet
        Dim strDeptCat As String = ""
        Dim strEmpCat As String = ""
        Try
            ' For indexes 0 and 1 the second grid always lists users; for 2 and 3 it lists
            ' organizations, which changes what FillDataSet filters on.
            Select Case cmbReport.SelectedIndex
                Case 0    ' DepartmentWise Visitor List
                    dsDeptcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,categoryid,categoryname from tbl_Categories where categorytype = 'Department' order by categoryname")
                    strDeptCat = "Department"
                    dsEmpcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,userid,empfullname from tbl_users order by empfullname")
                    strEmpCat = "Employee"
                Case 1    'OrganizationWise Visitor List
                    dsDeptcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,ExtCompanyId,ExtCompanyName from tbl_externalcompany order by ExtCompanyName")
                    strDeptCat = "Organization"
                    dsEmpcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,userid,empfullname from tbl_users order by empfullname")
                    strEmpCat = "Person To Meet"
                Case 2    'Frequent Visitor List
                    dsDeptcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,visitorid,visitorname from tbl_visitormaster order by visitorname")
                    strDeptCat = "Visitor Name"
                    dsEmpcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,ExtCompanyId,ExtCompanyName from tbl_externalcompany order by ExtCompanyName")
                    strEmpCat = "Organization"
                Case 3    'Frequent Visitor Details
                    dsDeptcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,visitorid,visitorname from tbl_visitormaster order by visitorname")
                    strDeptCat = "Visitor Name"
                    dsEmpcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,ExtCompanyId,ExtCompanyName from tbl_externalcompany order by ExtCompanyName")
                    strEmpCat = "Organization"
                Case 4
                    ' Indexes 4 and 5 offer only visitors, and users as hosts, that appear in
                    ' transactions with a nonzero gatepassid, matching the gate pass join in their
                    ' report queries.
                    dsDeptcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,visitorid,visitorname from tbl_visitormaster where visitorid in (select VisitorId from TBL_Transaction where gatepassid <> 0) order by visitorname")
                    strDeptCat = "Visitor Name"
                    dsEmpcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,userid,empfullname from tbl_users where  userid in (select MainEmpToMeetId from TBL_Transaction where gatepassid <> 0) order by empfullname")
                    strEmpCat = "Person To Meet"
                Case 5
                    dsDeptcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,visitorid,visitorname from tbl_visitormaster where visitorid in (select VisitorId from TBL_Transaction where gatepassid <> 0) order by visitorname")
                    strDeptCat = "Visitor Name"
                    dsEmpcat = clsFuncObj.GetDataset("select Cast(0 as bit) as Sel,userid,empfullname from tbl_users where  userid in (select MainEmpToMeetId from TBL_Transaction where gatepassid <> 0) order by empfullname")
                    strEmpCat = "Person To Meet"
            End Select

            With dtgRepSelection1
                ' Unbinding first means a report with no candidates leaves an empty grid instead
                ' of the previous report's list.
                .DataSource = Nothing
                If dsDeptcat.Tables(0).Rows.Count > 0 Then
                    .DataSource = dsDeptcat.Tables(0)
                    ' Hiding the id column and making the name read-only leaves only the checkbox
                    ' editable; the header text matches the tab caption set in
                    ' cmbReport_SelectedIndexChanged.
                    .Columns(0).HeaderText = ""
                    .Columns(1).Visible = False
                    .Columns(2).HeaderText = strDeptCat
                    .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .Columns(2).ReadOnly = True
                End If
            End With

            With dtgRepSelection2
                .DataSource = Nothing
                If dsEmpcat.Tables(0).Rows.Count > 0 Then
                    .DataSource = dsEmpcat.Tables(0)
                    .Columns(0).HeaderText = ""
                    .Columns(1).Visible = False
                    .Columns(2).HeaderText = strEmpCat
                    .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .Columns(2).ReadOnly = True
                End If
            End With


        Catch NullReferenceException As System.NullReferenceException
            'Some dataset is empty
        Catch InvalidComObjectException As System.Runtime.InteropServices.InvalidComObjectException
            'Error While not closed
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, strGlbApplicationName)
            ' Leaving from the Catch still runs the Finally block below.
            Exit Sub
        Finally
            dsDeptcat.Dispose()
            dsEmpcat.Dispose()
            dsDeptcat = Nothing
            dsEmpcat = Nothing
        End Try
    End Sub
#End Region

#Region "Function to FillDataSet of Report"
    ''' <summary>
    ''' Each branch builds one SQL string from the selected ids, the two date pickers and GI_SiteID;
    ''' the True or False result tells StartReport whether DsReportData was refreshed.
    ''' </summary>
    Private Function FillDataSet(ByVal ReportName As String) As Boolean
        Dim struseralevelfilter As String = ""
        Dim strdeptid, stremployees As String
        ' Sent to every report as the constant ShowField column, as the text True or False, so the
        ' report layouts can switch fields for one customer.
        Dim strIsPelbetra As String = Boolean.FalseString

        If CustomerCompName.ToLower = "pelbetra" Then ' For Pelbetra Feedback
            strIsPelbetra = Boolean.TrueString
        End If

        Try
            Select Case cmbReport.SelectedIndex
                Case 0   'DepartmentWise Visitor List
                    ' Each call returns the checked rows' ids as a comma list such as "3,7", or an
                    ' empty string when nothing is checked, meaning no filter on that grid.
                    strdeptid = GetSelectedRecordsIds(1, dtgRepSelection1)
                    stremployees = GetSelectedRecordsIds(1, dtgRepSelection2)
                    ' TBL_Parameters is listed with a comma and no join condition, so every visit
                    ' row also carries the site's company name, address and phone. The dates are
                    ' added as dd-MM-yyyy text columns for the report header.
                    struseralevelfilter = "SELECT TR.TranId, TR.VisitDate AS 'Visit Date','" & strIsPelbetra & "' as ShowField," _
                        & "VM.DrivingLicense,Convert(varchar(10),VM.DateOfBirth,103) as DateOfBirth , " & _
                        "VM.VisitorName AS 'Visitor Name', EX.ExtCompanyName AS Organization, VM.VisitorPhone AS 'Visitor Phone', " & _
                        "CR3.CategoryName AS 'Visitor Type', CR4.CategoryName AS 'Visit Type', TR.Purpose, " & _
                        "TR.InTime AS 'In Time', TR.OutTime AS 'Out Time', TBL_Users.EmpFullName AS 'Employee To Meet', " & _
                        "CR2.CategoryName AS Department,TBL_Users.userId as UserId,CR2.categoryId as DepartmentId," & _
                        "C1.CompanyName,C1.CompanyAddress,C1.CompanyPhone,'" & Format(dtStartDate.Value, "dd-MM-yyyy") & "' as dtStartDate,'" & _
                        Format(dtEndDate.Value, "dd-MM-yyyy") & "' as dtEndDate" & _
                        " FROM TBL_Parameters C1, TBL_Transaction TR " & _
                        "LEFT OUTER JOIN TBL_VisitorMaster VM ON TR.VisitorId = VM.VisitorId " & _
                        "LEFT OUTER JOIN TBL_ExternalCompany EX ON EX.ExtCompanyId = TR.VisitorCompanyId " & _
                        "LEFT OUTER JOIN TBL_Categories CR3 ON TR.VisitorTypeId = CR3.CategoryId " & _
                        "AND CR3.CategoryType = 'Visitor Type' " & _
                        "LEFT OUTER JOIN TBL_Categories CR4 ON TR.VisitTypeId = CR4.CategoryId " & _
                        "AND CR4.CategoryType = 'Visit Type' " & _
                        "LEFT OUTER JOIN TBL_Categories CR5 ON TR.VisitorStatusId = CR5.CategoryId " & _
                        "LEFT OUTER JOIN TBL_Users ON TR.MainEmpToMeetId = TBL_Users.UserId " & _
                        "LEFT OUTER JOIN TBL_Categories CR2 ON TBL_Users.DepartmentId = CR2.CategoryId"
                    ' The first condition present opens the WHERE clause and later ones join with
                    ' AND. With departments "3,7" and no employees the tail reads WHERE
                    ' DepartmentId IN (3,7) AND the date and site test; with nothing checked it
                    ' reads WHERE and then only the date and site test.
                    If Not strdeptid = "" Then
                        struseralevelfilter = struseralevelfilter & " WHERE DepartmentId IN (" & strdeptid & ")"
                    End If

                    If Not strdeptid = "" And Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " AND tbl_users.UserId IN (" & stremployees & ")"
                    ElseIf strdeptid = "" And Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " WHERE tbl_users.UserId IN (" & stremployees & ")"
                    End If

                    If strdeptid = "" And stremployees = "" Then
                        ' Dates are compared as dd-MMM-yyyy text, with a month abbreviation, so
                        ' the database parses them without a day and month order mix-up.
                        struseralevelfilter = struseralevelfilter & " WHERE TR.VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND TR.VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TR.Siteid = " & GI_SiteID
                    Else
                        struseralevelfilter = struseralevelfilter & " AND TR.VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND TR.VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TR.Siteid = " & GI_SiteID
                    End If

                ' Same WHERE assembly as index 0, but the first grid filters on the visit's
                ' external company instead of the department.
                Case 1   'OrganizationWise Visitor List
                    strdeptid = GetSelectedRecordsIds(1, dtgRepSelection1)
                    stremployees = GetSelectedRecordsIds(1, dtgRepSelection2)
                    struseralevelfilter = "SELECT TR.TranId, TR.VisitDate AS 'Visit Date','" & strIsPelbetra & "' as ShowField," _
                        & "VM.DrivingLicense,Convert(varchar(10),VM.DateOfBirth,103) as DateOfBirth, VM.VisitorName AS 'Visitor Name', " & _
                        "TBL_Users.EmpFullName AS 'Person To Meet',CR2.CategoryName AS Department, " & _
                        "CR3.CategoryName AS 'Visitor Type', CR4.CategoryName AS 'Visit Type', " & _
                        "TR.Purpose, TR.InTime AS 'In Time', TR.OutTime AS 'Out Time', EX.ExtCompanyName AS Organization, " & _
                        "(CA.ExtCompanyAddress + isnull((', '+ CA.ExtCompanyCity),'')) as Address, TBL_Users.userId as UserId,EX.ExtCompanyId as OrganizationId, " & _
                        "C1.CompanyName,C1.CompanyAddress,C1.CompanyPhone,'" & Format(dtStartDate.Value, "dd-MM-yyyy") & "' as dtStartDate,'" & _
                        Format(dtEndDate.Value, "dd-MM-yyyy") & "' as dtEndDate" & _
                        " FROM TBL_Parameters C1, TBL_Transaction TR " & _
                        "LEFT OUTER JOIN TBL_VisitorMaster VM ON TR.VisitorId = VM.VisitorId " & _
                        "LEFT OUTER JOIN TBL_ExternalCompany EX ON EX.ExtCompanyId = TR.VisitorCompanyId " & _
                        "LEFT OUTER JOIN TBL_Categories CR3 ON TR.VisitorTypeId = CR3.CategoryId " & _
                        "AND CR3.CategoryType = 'Visitor Type' " & _
                        "LEFT OUTER JOIN TBL_Categories CR4 ON TR.VisitTypeId = CR4.CategoryId " & _
                        "AND CR4.CategoryType = 'Visit Type' " & _
                        "LEFT OUTER JOIN TBL_Categories CR5 ON TR.VisitorStatusId = CR5.CategoryId " & _
                        "LEFT OUTER JOIN TBL_Users ON TR.MainEmpToMeetId = TBL_Users.UserId " & _
                        "LEFT OUTER JOIN TBL_Categories CR2 ON TBL_Users.DepartmentId = CR2.CategoryId " & _
                         "LEFT OUTER JOIN TBL_CompanyAddresses CA ON TR.VisitorCompanyAddressId  = CA.AddressId"

                    If Not strdeptid = "" Then
                        struseralevelfilter = struseralevelfilter & " WHERE EX.ExtCompanyId IN (" & strdeptid & ")"
                    End If

                    If Not strdeptid = "" And Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " AND TBL_Users.UserId IN (" & stremployees & ")"
                    ElseIf strdeptid = "" And Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " WHERE tbl_users.UserId IN (" & stremployees & ")"
                    End If

                    If strdeptid = "" And stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " WHERE TR.VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND TR.VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TR.Siteid = " & GI_SiteID
                    Else
                        struseralevelfilter = struseralevelfilter & " AND TR.VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND TR.VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TR.Siteid = " & GI_SiteID
                    End If

                Case 2   'Frequent Visitor List
                    ' The control's minimum stays at the NumericUpDown default of zero; raising
                    ' the value to 1 keeps the HAVING test below from passing visitors with zero
                    ' visits.
                    If numVisitorCount.Value < 1 Then
                        numVisitorCount.Value = 1
                    End If
                    strdeptid = GetSelectedRecordsIds(1, dtgRepSelection1)
                    stremployees = GetSelectedRecordsIds(1, dtgRepSelection2)
                    ' One row per visitor with COUNT(TR.TranId) as VisitCount, not one row per
                    ' visit; TBL_Parameters comes in through a CROSS JOIN for the header fields.
                    struseralevelfilter = "SELECT TR.VisitorId,VM.DrivingLicense,Convert(varchar(10),VM.DateOfBirth,103) as DateOfBirth,'" & strIsPelbetra & "' as ShowField," & _
                        " VM.VisitorName, EX.ExtCompanyName, CA.ExtCompanyAddress + ',' + CA.ExtCompanyCity AS Expr1, " & _
                        "CA.ExtCompanyPhone, VM.VisitorPhone, COUNT(TR.TranId) AS VisitCount, C1.CompanyName, " & _
                        "C1.CompanyAddress, C1.CompanyPhone, '" & Format(dtStartDate.Value, "dd-MM-yyyy") & "' AS dtStartDate, '" & Format(dtEndDate.Value, "dd-MM-yyyy") & "' AS dtEndDate " & _
                        "FROM TBL_Transaction TR " & _
                        "LEFT OUTER JOIN TBL_VisitorMaster VM ON TR.VisitorId = VM.VisitorId " & _
                        "LEFT OUTER JOIN TBL_ExternalCompany EX ON TR.VisitorCompanyId = EX.ExtCompanyId " & _
                        "LEFT OUTER JOIN TBL_CompanyAddresses CA ON CA.AddressId = TR.VisitorCompanyAddressId " & _
                        "CROSS JOIN TBL_Parameters C1"
                    ' The date, site and InTime IS NOT NULL tests always open the WHERE clause
                    ' here, so both optional filters below always start with AND.
                    struseralevelfilter = struseralevelfilter & " WHERE TR.VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND TR.VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TR.Siteid = " & GI_SiteID & " and TR.InTime IS NOT NULL "
                    If Not strdeptid = "" Then
                        ' For this report the first grid holds visitor ids and the second grid
                        ' holds organization ids, following FillGrid index 2.
                        struseralevelfilter = struseralevelfilter & " AND TR.VisitorId IN (" & strdeptid & ")"
                    End If

                    If Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " AND TR.VisitorCompanyId IN (" & stremployees & ")"
                    End If
                    ' Every column selected without aggregation must appear in GROUP BY, so a
                    ' column added to the SELECT above must be added here too. HAVING keeps
                    ' visitors whose visit count in range is at least the chosen number; with 3, a
                    ' visitor with two visits in range is dropped.
                    struseralevelfilter = struseralevelfilter & " GROUP BY TR.VisitorId, VM.VisitorName, EX.ExtCompanyName, CA.ExtCompanyAddress, " & _
                        "CA.ExtCompanyCity, CA.ExtCompanyPhone, VM.VisitorPhone, C1.CompanyName, " & _
                        "C1.CompanyAddress, C1.CompanyPhone,VM.DrivingLicense,VM.DateofBirth HAVING COUNT(TR.TranId) >= " & numVisitorCount.Value & " ORDER BY VM.VisitorName"
                ' Lists each visit separately rather than counting, using the same joins and
                ' columns as the organization report plus the address.
                Case 3   'Frequent Visitor Details
                    strdeptid = GetSelectedRecordsIds(1, dtgRepSelection1)
                    stremployees = GetSelectedRecordsIds(1, dtgRepSelection2)
                    struseralevelfilter = "SELECT TR.TranId, TR.VisitDate AS 'Visit Date',VM.DrivingLicense,Convert(varchar(10),VM.DateOfBirth,103) as DateOfBirth,'" & strIsPelbetra & "' as ShowField," & _
                        " VM.VisitorName AS 'Visitor Name', TBL_Users.EmpFullName AS 'Person To Meet',CR2.CategoryName AS Department, " & _
                        "CR3.CategoryName AS 'Visitor Type', CR4.CategoryName AS 'Visit Type', " & _
                        "TR.Purpose, TR.InTime AS 'In Time', TR.OutTime AS 'Out Time', EX.ExtCompanyName AS Organization," & _
                        " (CA.ExtCompanyAddress + isnull((', '+ CA.ExtCompanyCity),'')) as Address, TBL_Users.userId as UserId,EX.ExtCompanyId as OrganizationId, " & _
                        "C1.CompanyName,C1.CompanyAddress,C1.CompanyPhone,'" & Format(dtStartDate.Value, "dd-MM-yyyy") & "' as dtStartDate,'" & _
                        Format(dtEndDate.Value, "dd-MM-yyyy") & "' as dtEndDate" & _
                        " FROM TBL_Parameters C1, TBL_Transaction TR " & _
                        "LEFT OUTER JOIN TBL_VisitorMaster VM ON TR.VisitorId = VM.VisitorId " & _
                        "LEFT OUTER JOIN TBL_ExternalCompany EX ON EX.ExtCompanyId = TR.VisitorCompanyId " & _
                        "LEFT OUTER JOIN TBL_Categories CR3 ON TR.VisitorTypeId = CR3.CategoryId " & _
                        "AND CR3.CategoryType = 'Visitor Type' " & _
                        "LEFT OUTER JOIN TBL_Categories CR4 ON TR.VisitTypeId = CR4.CategoryId " & _
                        "AND CR4.CategoryType = 'Visit Type' " & _
                        "LEFT OUTER JOIN TBL_Categories CR5 ON TR.VisitorStatusId = CR5.CategoryId " & _
                        "LEFT OUTER JOIN TBL_Users ON TR.MainEmpToMeetId = TBL_Users.UserId " & _
                        "LEFT OUTER JOIN TBL_Categories CR2 ON TBL_Users.DepartmentId = CR2.CategoryId " & _
                         "LEFT OUTER JOIN TBL_CompanyAddresses CA ON TR.VisitorCompanyAddressId  = CA.AddressId"

                    struseralevelfilter = struseralevelfilter & " WHERE TR.VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND TR.VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TR.Siteid = " & GI_SiteID & " and TR.InTime IS NOT NULL "

                    If Not strdeptid = "" Then
                        struseralevelfilter = struseralevelfilter & " AND TR.VisitorId IN (" & strdeptid & ")"
                    End If

                    If Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " AND TR.VisitorCompanyId IN (" & stremployees & ")"
                    End If

                    ' The subquery counts each visitor's rows with the same date, site and InTime
                    ' tests as the main query. With a count of 3, a visitor with one visit in
                    ' range and five in total does not appear.
                    struseralevelfilter = struseralevelfilter & " And TR.VisitorID in (Select VisitorID From TBL_Transaction " & _
                        "WHERE VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and Siteid = " & GI_SiteID & " and InTime IS NOT NULL " & _
                        "Group by VisitorID HAVING COUNT(TranId) >= " & numVisitorCount.Value & ")"
                ' Inner joins drop any visit lacking a company, address, host user, visit type or
                ' gate pass issue row. The pass number reads P, the GatePassID, a dash, then
                ' IssuedPassNo, so IDs 12 and 3 give "P12 - 3". Attendance is an empty constant
                ' column here.
                Case 4
                    strdeptid = GetSelectedRecordsIds(1, dtgRepSelection1)
                    stremployees = GetSelectedRecordsIds(1, dtgRepSelection2)
                    struseralevelfilter = "SELECT ExtCompanyPhone,'' as Attendance ,DrivingLicense,Convert(varchar(10),DateOfBirth,103) as DateOfBirth,'" & strIsPelbetra & "' as ShowField,VisitorInTime as VInTime,VisitorOutTime as VOutTime," _
            & "VisitorPhone [Phone],[VisitDate],[VisitTime],'P'+cast(TBL_GatePassIssue.[GatePassID] as varchar) + ' - ' +cast(IssuedPassNo  as varchar) [Gate Pass No]," _
            & "VisitorName [Visitor Name],ExtCompanyName [Company Name],ExtCompanyAddress + ', ' + ExtCompanyCity   [Address]," _
            & "TBL_Categories.CategoryName [Visit Type],UserName [Person To Meet],[InTime],[OutTime],[TBL_Transaction].[Purpose], '" & Format(dtStartDate.Value, "dd-MM-yyyy") & "' as dtStartDate,'" & Format(dtEndDate.Value, "dd-MM-yyyy") & "' as dtEndDate FROM [dbo].[TBL_Transaction] " _
           & "  inner join  TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = [TBL_Transaction].VisitorID  " _
           & " inner join  TBL_ExternalCompany on [VisitorCompanyId]	= TBL_ExternalCompany.ExtCompanyId  " _
           & " inner join  TBL_CompanyAddresses on AddressId =	[VisitorCompanyAddressId]  " _
           & " inner join  TBL_Users on TBL_Users.UserId = [MainEmpToMeetId]   " _
           & " inner join  TBL_Categories on TBL_Categories.CategoryId = VisitTypeId   " _
           & " inner join  TBL_GatePassIssue on	TBL_GatePassIssue.GatepassID = TBL_Transaction.GatepassID " _
           & "  where TBL_GatePassIssue.[GatepassID] <>0 "
                    ' The base query already has its WHERE, so this continues with AND; the site
                    ' test is on TBL_GatePassIssue.Siteid rather than the transaction.
                    struseralevelfilter = struseralevelfilter & " and VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TBL_GatePassIssue.Siteid = " & GI_SiteID & " and InTime IS NOT NULL "

                    If Not strdeptid = "" Then
                        ' First grid filters visitors and second grid filters host users,
                        ' following FillGrid index 4.
                        struseralevelfilter = struseralevelfilter & " AND TBL_VisitorMaster.VisitorId IN (" & strdeptid & ")"
                    End If

                    If Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " AND tbl_users.userid IN (" & stremployees & ")"
                    End If
                Case 5
                    strdeptid = GetSelectedRecordsIds(1, dtgRepSelection1)
                    stremployees = GetSelectedRecordsIds(1, dtgRepSelection2)

                    ' The outer query wraps the gate pass query as derived table A and adds
                    ' Attendance. It is 'Early Coming & Over Stay' when the visitor came before
                    ' CompanyInTime and left after CompanyOutTime, one of the two labels when only
                    ' one holds, and null otherwise. VInTime and VOutTime use date style 100.
                    struseralevelfilter = " Select *,'" & strIsPelbetra & "' as ShowField,Convert(varchar(26),VisitorInTime,100) as VInTime,Convert(varchar(26),VisitorOutTime,100) as VOutTime,   " _
                                         & " Case " _
                                         & " when VisitorInTime < CompanyInTime and VisitorOutTime > CompanyOutTime then 'Early Coming & Over Stay'  " _
                                         & " when VisitorInTime < CompanyInTime then 'Early Coming' " _
                                         & " when VisitorOutTime > CompanyOutTime then 'Over Stay' " _
                                         & " end as Attendance," _
                                         & "'" & Format(dtStartDate.Value, "dd-MM-yyyy") & "' as dtStartDate,'" & Format(dtEndDate.Value, "dd-MM-yyyy") & "' as dtEndDate" _
                                         & " from " _
                                         & "( " _
                                         & " SELECT ExtCompanyPhone,DrivingLicense,Convert(varchar(10),DateOfBirth,103) as DateOfBirth, VisitorPhone [Phone],[VisitDate],[VisitTime],'P'+cast(TBL_GatePassIssue.[GatePassID] as varchar) + ' - ' +cast(IssuedPassNo  as varchar) [Gate Pass No],VisitorName [Visitor Name],ExtCompanyName [Company Name],ExtCompanyAddress + ', ' + ExtCompanyCity   [Address]," _
                                         & "TBL_Categories.CategoryName [Visit Type],UserName [Person To Meet],[InTime],[OutTime], " _
                                         & " VisitorInTime , Convert(varchar(12),visitdate,1) + ' ' +convert(varchar(12), convert(datetime,ValidFrom,114),114) as CompanyInTime," _
                                         & " VisitorOutTime , Dateadd(ss,[dbo].[SplitString](ExpectedDuration,':') ,Convert(varchar(12),visitdate,1) + ' ' +convert(varchar(12), convert(datetime,ValidFrom,114),114)) as CompanyOUtTime," _
                                         & " [TBL_Transaction].[Purpose]" _
                                         & " FROM [dbo].[TBL_Transaction]   inner join  TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = [TBL_Transaction].VisitorID   inner join  TBL_ExternalCompany on [VisitorCompanyId]	= TBL_ExternalCompany.ExtCompanyId   inner join  TBL_CompanyAddresses on AddressId =	[VisitorCompanyAddressId]   inner join  TBL_Users on TBL_Users.UserId = [MainEmpToMeetId]    inner join  TBL_Categories on TBL_Categories.CategoryId = VisitTypeId   " _
                                         & " inner join  TBL_GatePassIssue on	TBL_GatePassIssue.GatepassID = TBL_Transaction.GatepassID   where TBL_GatePassIssue.[GatepassID] <>0 "
                    ' These filters are added inside the derived table, before it is closed, so
                    ' they can still name the base tables.
                    struseralevelfilter = struseralevelfilter & " and VISITDATE >= '" & Format(dtStartDate.Value, "dd-MMM-yyyy") & "' AND VISITDATE <= '" & Format(dtEndDate.Value, "dd-MMM-yyyy") & "' and TBL_GatePassIssue.Siteid = " & GI_SiteID & " and InTime IS NOT NULL "

                    If Not strdeptid = "" Then
                        struseralevelfilter = struseralevelfilter & " AND TBL_VisitorMaster.VisitorId IN (" & strdeptid & ")"
                    End If

                    If Not stremployees = "" Then
                        struseralevelfilter = struseralevelfilter & " AND tbl_users.userid IN (" & stremployees & ")"
                    End If
                    ' Closes the derived table and gives it the alias A, which SQL Server
                    ' requires; any filter added after this line must use A's column names.
                    struseralevelfilter = struseralevelfilter & " ) as A"

            End Select

            ' DsReportData is replaced only when the query succeeds, since an exception skips this
            ' assignment.
            DsReportData = clsFuncObj.GetDataset(struseralevelfilter)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, strGlbApplicationName)
            ' On failure the previous DsReportData is disposed and False tells StartReport to stop
            ' without opening a viewer.
            DsReportData.Dispose()
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "Function to Start the report"
    Private Sub StartReport()

        ' With a DropDownList whose index is set on load, the text is normally non-empty; this
        ' guards against an empty list after a load error.
        If Trim(UCase(cmbReport.Text)) = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("E57"), MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        Dim blnRes As Boolean
        ' Tables(0) below assumes GetDataset returned at least one table whenever FillDataSet
        ' reports success.
        blnRes = FillDataSet(UCase(cmbReport.Text))

        If blnRes = True Then
            ' An empty result shows E56, hides the wait label and opens no viewer.
            If DsReportData.Tables(0).Rows.Count = 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E56"), MsgBoxStyle.Information, Me.Text)
                lblWait.Visible = False
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If

            Dim ReportShow As New Frm_ReportViewer

            ' Any registered form whose caption equals this report's name is removed and disposed.
            ' The new viewer takes that caption below, so each report type keeps one viewer, which
            ' the next print of that type closes.
            For Each frm As Form In Forms
                If frm.Text = cmbReport.Text Then
                    frm.WindowState = FormWindowState.Maximized
                    Forms.Remove(frm)
                    frm.Dispose()
                End If
            Next

            ' Each report class binds to the columns and aliases that the same index in
            ' FillDataSet selects, so renaming a column there means editing the matching report.
            Select Case cmbReport.SelectedIndex
                Case 0  'DepartmentWise Visitor List
                    Dim rptObj As New rpt_DeptWiseVisitorList
                    rptObj.SetDataSource(DsReportData.Tables(0))
                    ReportShow.crViewer.ReportSource = rptObj
                Case 1  'OrganizationWise Visitor List
                    Dim rptObj As New rpt_OrgWiseVisitorList
                    rptObj.SetDataSource(DsReportData.Tables(0))
                    ReportShow.crViewer.ReportSource = rptObj
                Case 2  'Frequent Visitor List
                    Dim rptObj As New rpt_FrequentVisitorList
                    rptObj.SetDataSource(DsReportData.Tables(0))
                    ' Only the aggregated frequent visitor list hides the viewer's group tree.
                    ReportShow.crViewer.DisplayGroupTree = False
                    ReportShow.crViewer.ReportSource = rptObj
                Case 3  'Frequent Visitor Details
                    Dim rptObj As New rpt_FrequentVisitorDetails
                    rptObj.SetDataSource(DsReportData.Tables(0))
                    ReportShow.crViewer.ReportSource = rptObj
                Case 4
                    Dim rptObj As New crpt_brisatia
                    rptObj.SetDataSource(DsReportData.Tables(0))
                    ReportShow.crViewer.ReportSource = rptObj
                Case 5
                    Dim rptObj As New crpt_brisatia_pelbetra
                    rptObj.SetDataSource(DsReportData.Tables(0))
                    ReportShow.crViewer.ReportSource = rptObj
            End Select

            ' This caption is what the loop above matches on the next print of the same report.
            ReportShow.Text = cmbReport.Text
            ' The viewer is shown modeless, so this form stays usable for further reports.
            ReportShow.Show()
            lblWait.Visible = False
        Else
            ' FillDataSet already showed the error message, so nothing more is shown here.
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Walks every row and appends the value from column intColNo of each checked row plus a comma,
    ''' then drops the final comma. Checked ids 4 and 9 give "4,9," and then "4,9"; nothing checked
    ''' gives an empty string. The values go unquoted into SQL IN lists, so they must be numeric
    ''' ids.
    ''' </summary>
    Private Function GetSelectedRecordsIds(ByVal intColNo As Integer, ByVal dtg As DataGridView) As String
        Dim strSelectedNos As String = ""
        Dim iCount As Integer

        For iCount = 0 To dtg.Rows.Count - 1
            ' The comparison relies on late binding of the cell value against True; the Sel column
            ' is cast from a bit, so it is never null.
            If dtg(0, iCount).Value = True Then
                strSelectedNos = strSelectedNos & dtg(intColNo, iCount).Value & ","
            End If
        Next
        If Not strSelectedNos = "" Then
            strSelectedNos = Mid(strSelectedNos, 1, Len(strSelectedNos) - 1)
        Else
            strSelectedNos = ""
        End If
        Return strSelectedNos
    End Function

#End Region

    ''' <summary>
    ''' Does the same cleanup as the Close button when the form closes any other way.
    ''' </summary>
    Private Sub Frm_GenReport_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Forms.Remove(Me)
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' FillGrid runs on every change, before the caption update, so the grids are rebound even when
    ''' the captions are not.
    ''' </summary>
    Private Sub cmbReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReport.SelectedIndexChanged

        FillGrid()

        ' Tab captions follow the grid contents that FillGrid loaded for the same index, and the
        ' visit count shows only for indexes 2 and 3, the two reports whose queries use
        ' numVisitorCount.
        If cmbReport.Text.Trim <> "" Then
            With tbData
                Select Case cmbReport.SelectedIndex
                    Case 0
                        .TabPages(0).Text = "Department"
                        .TabPages(1).Text = "Employee"
                        lblVisitorCount.Visible = False
                        numVisitorCount.Visible = False
                    Case 1
                        .TabPages(0).Text = "Organization"
                        .TabPages(1).Text = "Person To Meet"
                        lblVisitorCount.Visible = False
                        numVisitorCount.Visible = False
                    Case 2
                        .TabPages(0).Text = "Visitor Name"
                        .TabPages(1).Text = "Organization"
                        lblVisitorCount.Visible = True
                        numVisitorCount.Visible = True
                    Case 3
                        .TabPages(0).Text = "Visitor Name"
                        .TabPages(1).Text = "Organization"
                        lblVisitorCount.Visible = True
                        numVisitorCount.Visible = True
                    Case 4
                        .TabPages(0).Text = "Visitor Name"
                        .TabPages(1).Text = "Person To Meet"
                        lblVisitorCount.Visible = False
                        numVisitorCount.Visible = False
                    Case 5
                        .TabPages(0).Text = "Visitor Name"
                        .TabPages(1).Text = "Person To Meet"
                        lblVisitorCount.Visible = False
                        numVisitorCount.Visible = False
                End Select
            End With
            ' The Print and Close buttons become visible only once a report is selected.
            pnlMiddle.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Same call as the form-level KeyDown; with KeyPreview on, a key in the combo reaches the form
    ''' handler first and then this one unless e.Handled was set.
    ''' </summary>
    Private Sub cmbReport_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbReport.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub
End Class
