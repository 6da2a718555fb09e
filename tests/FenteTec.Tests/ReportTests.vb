' Builds each visitor report from rows written straight into a fresh test database, then compares
' what the report viewer shows, line by line, with the expected title, headings and rows. Each
' test calls TestDatabase.Create first and then the Arrange helpers, which must run in dependency
' order: a company before its visitor, a visitor before its pass, and visitor, host and pass
' before a visit. RunReport drives the Gate Pass report form through its menu and reads back the
' viewer's label and grid. The BRISATIA test opens its own form and checks the printed output
' instead. All days count back from Today, so expected values are built with DateText and TimeText
' from the same offsets the visits were arranged with.
Imports System.IO
Imports FenteTec

''' <summary>
''' Visitor reports: each report of Reports › Gate Pass, run through Frm_GenReport as the
''' menu opens it, with the rows its viewer shows read back; and Reports › BRISATIA, the long-duration
''' pass summary whose ticked passes print four to a sheet (read back by OCR from the PDF printer).
''' </summary>
Public Class ReportTests

    <Test()>
    Public Sub DepartmentWiseListShowsTheTickedDepartmentsVisitsInTheDateRange()
        TestDatabase.Create()
        Dim intRavi As Integer = ArrangeVisitor("Ravi Kumar", ArrangeCompany("Acme Tools", "12 Park Street", "Pune"))
        ' Meena Shah is arranged twice. The second ArrangeUser call inserts nothing and returns
        ' the same id, so both visits share one host.
        ArrangeVisit(intRavi, ArrangeUser("Meena Shah", 4), 0)
        ' Thirty days back lies before the seven-day start date that RunReport sets, so this visit
        ' must not appear.
        ArrangeVisit(intRavi, ArrangeUser("Meena Shah", 4), 30)
        ' Vijay Patil is in department 6, not the department of the ticked Accounts row, so his
        ' visit today is also left out; the single expected row is Meena's visit today.
        ArrangeVisit(intRavi, ArrangeUser("Vijay Patil", 6), 0)
        Dim lstShown As List(Of String) = RunReport(0, Sub(f)
                                                           ' Tick sets the check cell of the Accounts row in
                                                           ' the first selection grid before Print is clicked;
                                                           ' the expected output holds only that department.
                                                           Tick(f.dtgRepSelection1, "Accounts")
                                                           f.CmdPrint.PerformClick()
                                                       End Sub)
        Assert.AreEqual("DepartmentWise EmployeeWise Visitor List" & vbLf &
                        "Department | Employee To Meet | Visit Date | Visitor Name | Organization | Visitor Phone | Visitor Type | Visit Type | Purpose | In Time | Out Time" & vbLf &
                        "Accounts | Meena Shah | " & DateText(0) & " | Ravi Kumar | Acme Tools | 98200 | Customer | Official | Audit | 10:15:00 AM | 11:00:00 AM", String.Join(vbLf, lstShown))
    End Sub

    <Test()>
    Public Sub OrganizationWiseListShowsTheTickedOrganizationsVisitsToTheTickedPerson()
        TestDatabase.Create()
        ' Ravi's visit goes to the ticked host 1 but comes from an organization that is not
        ' ticked, so it must be excluded.
        ArrangeVisit(ArrangeVisitor("Ravi Kumar", ArrangeCompany("Acme Tools", "12 Park Street", "Pune")), 1, 0)
        Dim intAnil As Integer = ArrangeVisitor("Anil Rao", ArrangeCompany("Zenith Labs", "4 Hill Road", "Nashik"))
        ' Anil's visit to host 1 yesterday is the one row expected.
        ArrangeVisit(intAnil, 1, 1)
        ' This visit comes from the ticked organization but goes to a person who is not ticked, so
        ' it is left out.
        ArrangeVisit(intAnil, ArrangeUser("Meena Shah", 4), 0)
        Dim lstShown As List(Of String) = RunReport(1, Sub(f)
                                                           Tick(f.dtgRepSelection1, "Zenith Labs")
                                                           ' Host 1 appears as Administrator in the second
                                                           ' grid, and the row shows that host's department as
                                                           ' Administration.
                                                           Tick(f.dtgRepSelection2, "Administrator")
                                                           f.CmdPrint.PerformClick()
                                                       End Sub)
        Assert.AreEqual("OrganizationWise Visitor List" & vbLf &
                        "Organization | Address | Visit Date | Visitor Name | Person To Meet | Department | Visitor Type | Visit Type | Purpose | In Time | Out Time" & vbLf &
                        "Zenith Labs | 4 Hill Road, Nashik | " & DateText(1) & " | Anil Rao | Administrator | Administration | Customer | Official | Audit | 10:15:00 AM | 11:00:00 AM", String.Join(vbLf, lstShown))
    End Sub

    <Test()>
    Public Sub FrequentVisitorListCountsTheVisitsOfThoseWhoCameOftenWithTheirLicenceForPelbetra()
        TestDatabase.Create()
        Dim intCompany As Integer = ArrangeCompany("Acme Tools", "12 Park Street", "Pune")
        Dim intRavi As Integer = ArrangeVisitor("Ravi Kumar", intCompany)
        ' Ravi gets visits today, one day ago and two days ago, and Anil gets one. With the
        ' threshold of 2 set below, only Ravi qualifies, with a count of 3.
        For intDay As Integer = 0 To 2
            ArrangeVisit(intRavi, 1, intDay)
        Next
        ArrangeVisit(ArrangeVisitor("Anil Rao", intCompany), 1, 0)
        ' The report is checked with CustomerCompName set to pelbetra, the case that adds the
        ' licence and birth date columns. The Finally block resets it to empty so other tests do
        ' not run with it.
        CALVAVEXLib.CustomerCompName = "pelbetra"
        Try
            Dim lstShown As List(Of String) = RunReport(2, Sub(f)
                                                               f.numVisitorCount.Value = 2
                                                               f.CmdPrint.PerformClick()
                                                           End Sub)
            ' DL-Ravi, the phone numbers and the birth date come from the fixed values in
            ' ArrangeVisitor and ArrangeCompany. In this report the address has no space after the
            ' comma, unlike the others.
            Assert.AreEqual("Frequent Visitor List" & vbLf &
                            "Visitor Name | Driving Licence | Date Of Birth | Visitor Phone | Organization | Address | Phone | No. Of Visits" & vbLf &
                            "Ravi Kumar | DL-Ravi | 17/05/1980 | 98200 | Acme Tools | 12 Park Street,Pune | 020-555 | 3", String.Join(vbLf, lstShown))
        Finally
            CALVAVEXLib.CustomerCompName = ""
        End Try
    End Sub

    <Test()>
    Public Sub FrequentVisitorDetailsListsTheVisitsInRangeOfVisitorsFrequentInThatRange()
        TestDatabase.Create()
        Dim intCompany As Integer = ArrangeCompany("Acme Tools", "12 Park Street", "Pune")
        Dim intRavi As Integer = ArrangeVisitor("Ravi Kumar", intCompany)
        ArrangeVisit(intRavi, 1, 0)
        ArrangeVisit(intRavi, 1, 1)
        ArrangeVisit(intRavi, 1, 2)
        ' Anil also has three visits, but the one 30 days ago is outside the seven-day range,
        ' which leaves two in range. With a threshold of 3 only Ravi's visits are listed, which
        ' shows that frequency is counted inside the range.
        Dim intAnil As Integer = ArrangeVisitor("Anil Rao", intCompany)
        ArrangeVisit(intAnil, 1, 0)
        ArrangeVisit(intAnil, 1, 1)
        ArrangeVisit(intAnil, 1, 30)
        Dim lstShown As List(Of String) = RunReport(3, Sub(f)
                                                           f.numVisitorCount.Value = 3
                                                           f.CmdPrint.PerformClick()
                                                       End Sub)
        ' Rows are expected newest first: two days ago, then one day ago, then today.
        Assert.AreEqual("Frequent Visitor Details" & vbLf &
                        "Visitor Name | Organization | Address | Visit Date | Person To Meet | Department | Visit Type | Purpose | In Time | Out Time" & vbLf &
                        "Ravi Kumar | Acme Tools | 12 Park Street, Pune | " & DateText(2) & " | Administrator | Administration | Official | Audit | 10:15:00 AM | 11:00:00 AM" & vbLf &
                        "Ravi Kumar | Acme Tools | 12 Park Street, Pune | " & DateText(1) & " | Administrator | Administration | Official | Audit | 10:15:00 AM | 11:00:00 AM" & vbLf &
                        "Ravi Kumar | Acme Tools | 12 Park Street, Pune | " & DateText(0) & " | Administrator | Administration | Official | Audit | 10:15:00 AM | 11:00:00 AM", String.Join(vbLf, lstShown))
    End Sub

    <Test()>
    Public Sub LongDurationDetailListsTheVisitsMadeOnAPassUnderItsNumber()
        TestDatabase.Create()
        Dim intRavi As Integer = ArrangeVisitor("Ravi Kumar", ArrangeCompany("Acme Tools", "12 Park Street", "Pune"))
        ' ArrangePass returns the new GatepassID. The report shows it after a P, followed by the
        ' issued pass number, so GatepassID 1 with pass number 5 gives "P1 - 5".
        Dim intPass As Integer = ArrangePass(intRavi, 5)
        ArrangeVisit(intRavi, 1, 0, intPass)
        ArrangeVisit(intRavi, 1, 1, intPass)
        ' A visit made today without a pass (GatePassID 0) must not appear under the pass.
        ArrangeVisit(intRavi, 1, 0)
        ' One pass holder and one host: each selection grid holds a single row.
        Dim lstShown As List(Of String) = RunReport(4, Sub(f) f.CmdPrint.PerformClick())
        ' Person To Meet reads Admin here, while the reports above show Administrator for the same
        ' host 1.
        Assert.AreEqual("Long Duration Gate Pass Detail Report" & vbLf &
                        "Gate Pass No | Visitor Name | Phone | Company Name | Address | Visit Type | Person To Meet | Visit Date | In Time | Out Time | Purpose" & vbLf &
                        "P" & intPass & " - 5 | Ravi Kumar | 98200 | Acme Tools | 12 Park Street, Pune | Official | Admin | " & DateText(1) & " | 10:15:00 AM | 11:00:00 AM | Audit" & vbLf &
                        "P" & intPass & " - 5 | Ravi Kumar | 98200 | Acme Tools | 12 Park Street, Pune | Official | Admin | " & DateText(0) & " | 10:15:00 AM | 11:00:00 AM | Audit", String.Join(vbLf, lstShown))
    End Sub

    <Test()>
    Public Sub LongDurationInOutReportMarksEarlyComingAndOverStayForIxneto()
        TestDatabase.Create()
        Dim intRavi As Integer = ArrangeVisitor("Ravi Kumar", ArrangeCompany("Acme Tools", "12 Park Street", "Pune"))
        Dim intPass As Integer = ArrangePass(intRavi, 5)
        ' The pass's day runs from 09:00 for the visit's expected 8 hours, to 17:00.
        ArrangeVisit(intRavi, 1, 1, intPass, "08:30", "18:00")
        ' Today's visit stays within 09:00 to 17:00, so its Attendance cell is expected to be
        ' empty, which leaves two spaces between the separators. Yesterday's visit came in before
        ' 09:00 and left after 17:00, so it gets both marks.
        ArrangeVisit(intRavi, 1, 0, intPass, "09:30", "16:00")
        ' The In Out report is checked with CustomerCompName set to ixneto. The Finally block
        ' clears it again.
        CALVAVEXLib.CustomerCompName = "ixneto"
        Try
            Dim lstShown As List(Of String) = RunReport(5, Sub(f) f.CmdPrint.PerformClick())
            ' In and Out times here are the full VisitorInTime and VisitorOutTime values written
            ' in SQL Server style 100, which TimeText rebuilds from the same day offset.
            Assert.AreEqual("Long Duration Gate Pass Visitor In Out Report" & vbLf &
                            "Gate Pass No | Visitor Name | Company Name | Person To Meet | Visit Date | In Time | Out Time | Attendance | Purpose" & vbLf &
                            "P" & intPass & " - 5 | Ravi Kumar | Acme Tools | Admin | " & DateText(1) & " | " & TimeText(1, "8:30AM") & " | " & TimeText(1, "6:00PM") & " | Early Coming & Over Stay | Audit" & vbLf &
                            "P" & intPass & " - 5 | Ravi Kumar | Acme Tools | Admin | " & DateText(0) & " | " & TimeText(0, "9:30AM") & " | " & TimeText(0, "4:00PM") & " |  | Audit", String.Join(vbLf, lstShown))
        Finally
            CALVAVEXLib.CustomerCompName = ""
        End Try
    End Sub

    <Test()>
    Public Sub BrisatiaSummaryPrintsTheTickedPassesAsCards()
        TestDatabase.Create()
        Dim intRavi As Integer = ArrangeVisitor("Ravi Kumar", ArrangeCompany("Acme Tools", "12 Park Street", "Pune"))
        Dim intPass As Integer = ArrangePass(intRavi, 5)
        ' A second pass, for another visitor and company, gives the summary two rows, so unticking
        ' one has something to leave out.
        ArrangePass(ArrangeVisitor("Anil Rao", ArrangeCompany("Zenith Labs", "4 Hill Road", "Nashik")), 6)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.BRISATIAToolStripMenuItem.PerformClick()
        ' No dialog handler is used for the summary form, so it is looked up among the open forms
        ' after the menu click.
        Dim frmSummary As frm_BRISATIA_summary = Application.OpenForms.OfType(Of frm_BRISATIA_summary)().First()
        ' Sorting by VisitorName fixes the order and puts Anil Rao at index 0, whatever order the
        ' grid loads in.
        Dim lstRows As List(Of DataGridViewRow) = frmSummary.dtgMainGrid.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) CStr(r.Cells("VisitorName").Value)).ToList()
        Assert.AreEqual("Anil Rao,True|Ravi Kumar,True", String.Join("|", lstRows.Select(Function(r) r.Cells("VisitorName").Value & "," & r.Cells("sel").Value)), "every pass listed, ticked")
        ' Unticking Anil's row leaves only Ravi's pass to print.
        lstRows(0).Cells("sel").Value = False
        ' The time is taken just before printing and passed to PrintedText along with the print.
        Dim dtPrinted As Date = Now
        frmSummary.MnuPrint.PerformClick()
        Dim strCards As String = PrintedText(dtPrinted)
        ' Spaces are removed before looking for the pass number, so the P, the id, the dash and
        ' the 5 match however the printed text spaces them. Anil must be absent because his row
        ' was unticked.
        Assert.IsTrue(strCards.Replace(" ", "").Contains("P" & intPass & "-5") AndAlso strCards.Contains("Ravi Kumar") AndAlso Not strCards.Contains("Anil"), "the ticked pass printed: " & strCards)
    End Sub

    ''' <summary>
    ''' Opens Reports › Gate Pass as the menu does, chooses report intReport for the last week, lets
    ''' actPrint tick and print, closes it and returns what the viewer shows: title, headings, rows.
    ''' </summary>
    Private Function RunReport(ByVal intReport As Integer, ByVal actPrint As Action(Of Frm_GenReport)) As List(Of String)
        TestSession.Login("Admin", "admin")
        ' The handler is registered before the menu click so it is waiting when Frm_GenReport
        ' opens. It chooses the report by its position in cmbReport; for example, 0 is the
        ' department-wise list.
        Dialogs.OnForm("Frm_GenReport", Sub(f)
                                            Dim frmReport As Frm_GenReport = DirectCast(f, Frm_GenReport)
                                            frmReport.cmbReport.SelectedIndex = intReport
                                            ' A start date seven days back is what keeps the
                                            ' 30-day-old visits out of every report.
                                            frmReport.dtStartDate.Value = Today.AddDays(-7)
                                            actPrint(frmReport)
                                            ' The selection form is closed once actPrint returns;
                                            ' the viewer is then found among the open forms.
                                            frmReport.Close()
                                        End Sub)
        TestSession.MainForm.GatePassToolStripMenuItem.PerformClick()
        ' First throws when no Frm_ReportViewer is open, so a Print that opened no report fails
        ' the test here.
        Dim crViewer = Application.OpenForms.OfType(Of Frm_ReportViewer)().First().crViewer
        Dim grdShown As DataGridView = crViewer.Controls.OfType(Of DataGridView)().First()
        ' The first label gives the title, and the column headers joined with " | " make the
        ' second line.
        Dim lstShown As New List(Of String) From {crViewer.Controls.OfType(Of Label)().First().Text, String.Join(" | ", grdShown.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))}
        For Each rowShown As DataGridViewRow In grdShown.Rows
            ' Convert.ToString turns Nothing and DBNull into empty strings, which is how a blank
            ' Attendance cell becomes an empty field between separators.
            lstShown.Add(String.Join(" | ", rowShown.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value))))
        Next
        Return lstShown
    End Function

    Private Sub Tick(ByVal dtgSelection As DataGridView, ByVal strName As String)
        ' Column 2 holds the name and column 0 the check box. First throws if no row carries the
        ' name, so a misspelt name fails the test instead of ticking nothing.
        dtgSelection.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = strName).Cells(0).Value = True
    End Sub

    Private Function DateText(ByVal intDaysAgo As Integer) As String
        ' This is the dd-MMM-yyyy form in which the viewer's Visit Date cells are expected.
        Return Today.AddDays(-intDaysAgo).ToString("dd-MMM-yyyy")
    End Function

    ''' <summary>A time of that day as SQL Server's date style 100 writes it: "Dec 18 2026  8:30AM".</summary>
    Private Function TimeText(ByVal intDaysAgo As Integer, ByVal strTime As String) As String
        Dim dtDay As Date = Today.AddDays(-intDaysAgo)
        ' The day and the time are each padded to a fixed width, as style 100 does. Day 5 becomes
        ' " 5", and "8:30AM" becomes " 8:30AM", while "11:00AM" already fills seven characters and
        ' stays as it is.
        Return dtDay.ToString("MMM ") & dtDay.Day.ToString().PadLeft(2) & dtDay.ToString(" yyyy ") & strTime.PadLeft(7)
    End Function

    ''' <summary>A company with one address of the same id.</summary>
    Private Function ArrangeCompany(ByVal strName As String, ByVal strAddress As String, ByVal strCity As String) As Integer
        ' ISNULL makes the first id 1 in an empty table. The address gets the same id, which is
        ' why ArrangePass and ArrangeVisit can use CompanyId as the address id.
        Dim intId As Integer = CInt(TestDatabase.Scalar("Select ISNULL(MAX(ExtCompanyId), 0) + 1 from TBL_ExternalCompany"))
        TestDatabase.Execute("Insert into TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) values (" & intId & ", '" & strName & "', 0)")
        TestDatabase.Execute("Insert into TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone) values (" & intId & ", " & intId & ", '" & strAddress & "', '" & strCity & "', '020-555')")
        Return intId
    End Function

    Private Function ArrangeVisitor(ByVal strName As String, ByVal intCompany As Integer) As Integer
        ' Each visitor gets phone 98200, a licence made of DL- and the first word of the name
        ' (Ravi Kumar gives DL-Ravi), and a fixed birth date; the reports show all of these.
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, IsBlackListed, DrivingLicense, DateOfBirth) values ('" & strName & "', '98200', " & intCompany & ", 0, 'DL-" & strName.Split(" "c)(0) & "', '1980-05-17')")
        ' MAX(VisitorId) is the row just inserted, since the helpers run one after another on a
        ' fresh database.
        Return CInt(TestDatabase.Scalar("Select MAX(VisitorId) from TBL_VisitorMaster"))
    End Function

    ''' <summary>An employee of the site in the department, who can be met.</summary>
    Private Function ArrangeUser(ByVal strName As String, ByVal intDepartment As Integer) As Integer
        ' IF NOT EXISTS keeps one user per full name, so a repeated call inserts nothing and the
        ' Select below returns the existing id. The login name is the first word of the full name.
        TestDatabase.Execute("IF NOT EXISTS (Select UserId from tbl_Users where EmpFullName = '" & strName & "') INSERT INTO tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, StatusId, IsActive, SiteID) " &
                             "VALUES ('" & strName.Split(" "c)(0) & "', '', 0, '" & strName & "', 9, " & intDepartment & ", 2, 1, 22)")
        Return CInt(TestDatabase.Scalar("Select UserId from tbl_Users where EmpFullName = '" & strName & "'"))
    End Function

    ''' <summary>A long-duration pass of the visitor's company, issued at the site, valid from 09:00 for a month.</summary>
    Private Function ArrangePass(ByVal intVisitor As Integer, ByVal intPassNo As Integer) As Integer
        ' Insert ... Select copies the visitor's company into both CompanyID and CompanyAddID,
        ' which relies on ArrangeCompany's shared id. Validity runs from 09:00 seven days back to
        ' 18:00 thirty days ahead, which covers every visit the tests place on a pass.
        TestDatabase.Execute("Insert into TBL_GatePassIssue (VisitorID, CompanyID, CompanyAddID, MainEmpToMeet, VisitType, VisitorType, Purpose, IssDate, ValidFrom, ValidUpto, IsValid, IssUserID, Remarks, SiteID, IssuedPassNo) " &
                             "Select VisitorId, CompanyId, CompanyId, 1, 12, 16, 'Audit', '" & Today.ToString("yyyy-MM-dd") & "', '" & Today.AddDays(-7).ToString("yyyy-MM-dd") & " 09:00', '" & Today.AddDays(30).ToString("yyyy-MM-dd") & " 18:00', 1, 1, '', 22, " & intPassNo & " from TBL_VisitorMaster where VisitorId = " & intVisitor)
        Return CInt(TestDatabase.Scalar("Select MAX(GatepassID) from TBL_GatePassIssue"))
    End Function

    ''' <summary>A visit made and ended intDaysAgo, expected to last 8 hours, on the pass when one is given.</summary>
    Private Sub ArrangeVisit(ByVal intVisitor As Integer, ByVal intHost As Integer, ByVal intDaysAgo As Integer, Optional ByVal intPass As Integer = 0, Optional ByVal strIn As String = "10:15", Optional ByVal strOut As String = "11:00")
        ' Day offsets count back from Today, so a visit with intDaysAgo 30 lies before RunReport's
        ' start date.
        Dim strDay As String = Today.AddDays(-intDaysAgo).ToString("yyyy-MM-dd")
        ' VisitTime, InTime and OutTime are stored as 12-hour text, so "10:15" becomes "10:15:00
        ' AM", as the reports show it. VisitorInTime and VisitorOutTime hold the full day and
        ' time. An intPass of 0 writes GatePassID 0 for a visit without a pass.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, VisitorCompanyAddressId, MainEmpToMeetId, InTime, OutTime, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, IssueGatePass, GatePassID, SiteID, VisitorInTime, VisitorOutTime) " &
                             "SELECT VisitorId, '" & strDay & "', '" & CDate(strIn).ToString("hh:mm:ss tt") & "', CompanyId, CompanyId, " & intHost & ", '" & CDate(strIn).ToString("hh:mm:ss tt") & "', '" & CDate(strOut).ToString("hh:mm:ss tt") & "', 29, '08:00', 12, 16, 'Audit', 1, " & intPass & ", 22, '" & strDay & " " & strIn & "', '" & strDay & " " & strOut & "' FROM TBL_VisitorMaster WHERE VisitorId = " & intVisitor)
    End Sub
End Class
