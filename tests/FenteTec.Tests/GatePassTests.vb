' The tests drive the real gate pass screens end to end. Each one rebuilds the test database,
' writes the visits it needs straight into the tables, logs in and opens the master grid. Before
' clicking a grid menu, it registers with Dialogs an action that fills and submits the modal form
' that the click opens. The assertions after the click then read the database, the message box
' texts that Dialogs kept, and the OCR text of the printed pass. The same order holds throughout:
' register with OnForm, select the row when the grid holds more than one, click, then assert.
Imports System.IO
Imports FenteTec

''' <summary>
''' Gate pass entry and printing: the pass of an authorized visitor, the walk-in visitor
''' without authorization, deleting a pass not yet issued, and the rules behind them. Passes print
''' to the PDF printer (CUPS); a printed pass is read back by OCR.
''' </summary>
Public Class GatePassTests

    <Test()>
    Public Sub AnAuthorizedVisitorsPassIsIssuedPrintedAndReprintedFromTheGrid()
        TestDatabase.Create()
        ' ArrangeAuthorizedVisit returns the new TranId. With a single transaction in the grid
        ' that row is the current one, so no SelectRow is needed before mnuModify.
        Dim intTranId As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        ' A second employee of the same site, so the entry form lists him among the persons to
        ' meet besides the main host (user 1) that the visit already names.
        Dim intMeena As Integer = ArrangeUser("Meena Shah")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        Dim dtPrinted As Date = Now
        ' The action runs only once the form is modal and visible, and from its own message loop,
        ' so the Print click and any message box it raises happen while mnuModify is still waiting
        ' on the form.
        Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                Dim frmEntry As frm_GatePassEntry = DirectCast(f, frm_GatePassEntry)
                                                frmEntry.cmbAddress.Text = "12 Park Street"
                                                frmEntry.cmbCity.Text = "Pune"
                                                For Each rowHost As DataGridViewRow In frmEntry.dtgPersonsToMeet.Rows
                                                    ' Column 0 of the persons-to-meet grid holds the
                                                    ' user id; only the row matching the new employee
                                                    ' gets its Checked cell ticked.
                                                    If CInt(rowHost.Cells(0).Value) = intMeena Then rowHost.Cells("Checked").Value = True
                                                Next
                                                frmEntry.cmdPrint.PerformClick()
                                            End Sub)
        ' The assertions below run only after this call returns, by which time the entry form has
        ' closed and the print has been saved.
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual(True, TestDatabase.Scalar("Select IssueGatePass from TBL_Transaction where TranId = " & intTranId), "issued")
        ' TokenNo is compared with the string "1": it is the first token because the database was
        ' just rebuilt.
        Assert.AreEqual("1", TestDatabase.Scalar("Select TokenNo from TBL_Transaction where TranId = " & intTranId), "first token")
        ' The join through VisitorCompanyAddressId shows that the typed address was stored as an
        ' address row and linked to this transaction.
        Assert.AreEqual("12 Park Street", TestDatabase.Scalar("Select AD.ExtCompanyAddress from TBL_Transaction TR join TBL_CompanyAddresses AD on AD.AddressId = TR.VisitorCompanyAddressId where TR.TranId = " & intTranId), "new address kept")
        Assert.AreEqual(intMeena, CInt(TestDatabase.Scalar("Select EmpToMeetId from TBL_TransactionEmp where TranId = " & intTranId)), "second person to meet")
        ' A successful print leaves a TBL_Response row described as Printed. The refused-print
        ' test expects no such row.
        Assert.AreEqual("Printed", TestDatabase.Scalar("Select ResDescp from TBL_Response where TranId = " & intTranId))
        Dim strPass As String = PrintedText(dtPrinted)
        ' The pass number printed on the pass is the TranId itself.
        Assert.IsTrue(strPass.Contains("Ravi Kumar") AndAlso strPass.Contains("Meena Shah") AndAlso strPass.Contains("Gate Pass No " & intTranId), "name, hosts and pass number printed: " & strPass)

        ' The setting is changed while the grid stays open, so the reprint from the grid is
        ' expected to read the format afresh.
        TestDatabase.Execute("Update TBL_Parameters set VisitorPassFormat = 7")
        ' Reset before the reprint, so PrintedText is given the moment of the second print, not
        ' the first.
        dtPrinted = Now
        frmGrid.mnuPrint.PerformClick()
        strPass = PrintedText(dtPrinted)
        ' 10:15 comes from the '10:15:00 AM' visit time that ArrangeAuthorizedVisit stores.
        Assert.IsTrue(strPass.Contains("Ravi Kumar") AndAlso strPass.Contains("10:15"), "reprinted from the grid in the plain 37 x 40 format, with the visit time: " & strPass)
    End Sub

    <Test()>
    Public Sub APassNumberedPastSixDigitsIsIssuedAndReprintedWithItsAfternoonTime()
        TestDatabase.Create()
        ' The numbering has passed a million: an earlier visit is numbered 1234566, so the next pass is 1234567.
        ArrangeAuthorizedVisit("Anil Rao")
        ' IDENTITY_INSERT must be ON to write the explicit TranId and OFF again before ordinary
        ' inserts. The DELETE then removes the original row, leaving only the copy numbered
        ' 1234566.
        TestDatabase.Execute("SET IDENTITY_INSERT TBL_Transaction ON; INSERT INTO TBL_Transaction (TranId, VisitorId, VisitDate, VisitorStatusId, SiteID) SELECT 1234566, VisitorId, VisitDate, VisitorStatusId, SiteID FROM TBL_Transaction; SET IDENTITY_INSERT TBL_Transaction OFF; DELETE FROM TBL_Transaction WHERE TranId < 1234566")
        Dim intTranId As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        ' A 12-hour time after noon; the reprint is expected to show it as 14:15.
        TestDatabase.Execute("Update TBL_Transaction set VisitTime = '02:15:00 PM' where TranId = " & intTranId)
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        Dim dtPrinted As Date = Now
        Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                Dim frmEntry As frm_GatePassEntry = DirectCast(f, frm_GatePassEntry)
                                                frmEntry.cmbAddress.Text = "12 Park Street"
                                                frmEntry.cmbCity.Text = "Pune"
                                                frmEntry.cmdPrint.PerformClick()
                                            End Sub)
        ' Two transactions are now listed, so the row must be chosen before Modify acts on the
        ' current one.
        SelectRow(frmGrid, intTranId)
        frmGrid.mnuModify.PerformClick()
        Dim strPass As String = PrintedText(dtPrinted)
        Assert.IsTrue(strPass.Contains("Gate Pass No " & intTranId), "issued and printed in the default format: " & strPass)
        TestDatabase.Execute("Update TBL_Parameters set VisitorPassFormat = 7")
        dtPrinted = Now
        ' Chosen again after the modify, so the reprint targets this transaction whichever row the
        ' grid makes current afterwards.
        SelectRow(frmGrid, intTranId)
        frmGrid.mnuPrint.PerformClick()
        strPass = PrintedText(dtPrinted)
        Assert.IsTrue(strPass.Contains("14:15"), "reprinted with the afternoon visit time on a 24-hour clock: " & strPass)
        ' Any non-empty error message logged for this TranId during either print fails the test;
        ' the assertion message carries the latest logged text for diagnosis.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_ErrorLog where ErrorMessage <> '' and TranId = " & intTranId)), "both passes printed whole: " & CStr(TestDatabase.Scalar("Select max(ErrorMessage) from tbl_ErrorLog")))
    End Sub

    <Test()>
    Public Sub AWalkInVisitorIsRegisteredWithHisCompanyAndPrintedWithoutAuthorization()
        TestDatabase.Create()
        ' With authorization off, New opens the walk-in form frm_GatePassNoAuthorization rather
        ' than the entry form.
        TestDatabase.Execute("Update TBL_Parameters set AuthorizationRequired = 0")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        Dim dtPrinted As Date = Now
        Dialogs.OnForm("frm_GatePassNoAuthorization", Sub(f) FillWalkIn(DirectCast(f, frm_GatePassNoAuthorization), "Anil Rao", True))
        frmGrid.mnuNew.PerformClick()
        ' The new transaction is found only if the visitor, company and address typed by
        ' FillWalkIn were all stored, the pass was issued, and FillWalkIn's default host 1 is the
        ' main person to meet.
        Dim intTranId As Integer = CInt(TestDatabase.Scalar("Select TR.TranId from TBL_Transaction TR join TBL_VisitorMaster VM on VM.VisitorId = TR.VisitorId join TBL_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId join TBL_CompanyAddresses AD on AD.AddressId = TR.VisitorCompanyAddressId " &
                                                                "where VM.VisitorName = 'Anil Rao' and EX.ExtCompanyName = 'Zenith Labs' and AD.ExtCompanyAddress = '4 Hill Road' and TR.IssueGatePass = 1 and TR.MainEmpToMeetId = 1"))
        Assert.AreEqual("1", TestDatabase.Scalar("Select TokenNo from TBL_Transaction where TranId = " & intTranId), "first token")
        Dim strPass As String = PrintedText(dtPrinted)
        Assert.IsTrue(strPass.Contains("Anil Rao") AndAlso strPass.Contains("Gate Pass No " & intTranId), "name and pass number printed: " & strPass)
    End Sub

    <Test()>
    Public Sub APrintRefusedForWantOfAnAddressRecordsNoPrintedPassAndTheNextOkDoesNotIssue()
        TestDatabase.Create()
        Dim intTranId As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                Dim frmEntry As frm_GatePassEntry = DirectCast(f, frm_GatePassEntry)
                                                ' Print is pressed before any address is entered, so
                                                ' the form refuses with E34 and stays open for the
                                                ' steps that follow.
                                                frmEntry.cmdPrint.PerformClick()
                                                frmEntry.cmbAddress.Text = "12 Park Street"
                                                ' Save after the refusal stores the address but is
                                                ' not expected to issue the pass.
                                                frmEntry.cmdSave.PerformClick()
                                            End Sub)
        frmGrid.mnuModify.PerformClick()
        ' Dialogs.Texts holds the text of every message box answered so far. GetErrorMsg supplies
        ' the exact text expected for the code.
        Assert.IsTrue(Dialogs.Texts.Contains(New clsFunctions().GetErrorMsg("E34")), "print refused")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Response where TranId = " & intTranId)), "no Printed row")
        ' The "is not null" filter makes this read return nothing unless the save stored an
        ' address, so it checks both the save and the unissued flag.
        Assert.AreEqual(False, TestDatabase.Scalar("Select IssueGatePass from TBL_Transaction where VisitorCompanyAddressId is not null and TranId = " & intTranId), "saved by OK, not issued")
    End Sub

    <Test()>
    Public Sub APassNotYetIssuedIsDeletedAndAnIssuedOneIsRefusedWithE07()
        TestDatabase.Create()
        Dim intIssued As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        ' Marked issued straight in the table, with no print, to test the delete refusal alone.
        TestDatabase.Execute("Update TBL_Transaction set IssueGatePass = 1 where TranId = " & intIssued)
        Dim intOpen As Integer = ArrangeAuthorizedVisit("Sunil Joshi")
        ' A detail row for the open pass, so the delete must also remove TBL_TransactionSub rows.
        TestDatabase.Execute("Insert into TBL_TransactionSub (TranId, Remarks) values (" & intOpen & ", '')")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        SelectRow(frmGrid, intOpen)
        ' A confirmation box raised by the delete is answered by Dialogs with OK or Yes, since no
        ' answer is queued.
        frmGrid.mnuDelete.PerformClick()
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction where TranId = " & intOpen)), "deleted")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_TransactionSub where TranId = " & intOpen)), "its detail deleted")
        SelectRow(frmGrid, intIssued)
        frmGrid.mnuDelete.PerformClick()
        ' LastOrDefault picks the refusal, because it is the newest message box text.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E07"), Dialogs.Texts.LastOrDefault(), "issued pass refused")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction where TranId = " & intIssued)), "issued pass kept")
    End Sub

    <Test()>
    Public Sub AContinuousTokenFollowsTheLastNumberAndIsKeptWhenThePassIsPrintedLater()
        TestDatabase.Create()
        ' Yesterday's counter stands at 41, so the next continuous token is 42 even on a new day.
        TestDatabase.Execute("Insert into TBL_Token_No (Last_Token_No, Token_DateTime) values (41, DATEADD(day, -1, GETDATE()))")
        Dim intTranId As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        For Each strButton As String In {"cmdSave", "cmdPrint"}
            ' Registered again on each pass because Dialogs removes a form action after using it
            ' once. Save runs first, then Print.
            Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                    Dim frmEntry As frm_GatePassEntry = DirectCast(f, frm_GatePassEntry)
                                                    frmEntry.cmbAddress.Text = "12 Park Street"
                                                    If strButton = "cmdSave" Then frmEntry.cmdSave.PerformClick() Else frmEntry.cmdPrint.PerformClick()
                                                End Sub)
            frmGrid.mnuModify.PerformClick()
            ' Raises Application.Idle, so handlers waiting for idle time run before the tables are
            ' read.
            Application.RaiseIdle(EventArgs.Empty)
            ' Still 42 after Print: printing a pass that already has a token keeps it and draws no
            ' new number.
            Assert.AreEqual("42", TestDatabase.Scalar("Select TokenNo from TBL_Transaction where TranId = " & intTranId), "token after " & strButton)
            Assert.AreEqual(42, CInt(TestDatabase.Scalar("Select MAX(Last_Token_No) from TBL_Token_No")), "last token after " & strButton)
        Next
        Assert.AreEqual(True, TestDatabase.Scalar("Select IssueGatePass from TBL_Transaction where TranId = " & intTranId), "issued")
    End Sub

    <Test()>
    Public Sub DailyTokensStartAgainAtOneOnANewDay()
        TestDatabase.Create()
        ' Daily numbering with a new start each day, with no authorization so that New opens the
        ' walk-in form.
        TestDatabase.Execute("Update TBL_Parameters set AuthorizationRequired = 0, ContinuousToken = 0, StartNewToken = 1")
        TestDatabase.Execute("Insert into TBL_Token_No (Last_Token_No, Token_DateTime) values (41, DATEADD(day, -1, GETDATE()))")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        For Each strVisitor As String In {"Anil Rao", "Vijay Nair"}
            ' blnPrint is False, so each walk-in is saved, not printed.
            Dialogs.OnForm("frm_GatePassNoAuthorization", Sub(f) FillWalkIn(DirectCast(f, frm_GatePassNoAuthorization), strVisitor, False))
            frmGrid.mnuNew.PerformClick()
        Next
        Assert.AreEqual("1", TestDatabase.Scalar("Select TR.TokenNo from TBL_Transaction TR join TBL_VisitorMaster VM on VM.VisitorId = TR.VisitorId where VM.VisitorName = 'Anil Rao'"), "first token of the day")
        Assert.AreEqual("2", TestDatabase.Scalar("Select TR.TokenNo from TBL_Transaction TR join TBL_VisitorMaster VM on VM.VisitorId = TR.VisitorId where VM.VisitorName = 'Vijay Nair'"), "second token of the day")
        ' The old row's 41 stays the highest counter, so restarting at 1 for the new day left it
        ' unchanged.
        Assert.AreEqual(41, CInt(TestDatabase.Scalar("Select MAX(Last_Token_No) from TBL_Token_No")), "yesterday's counter left alone")
    End Sub

    <Test()>
    Public Sub TheDemoRefusesTheHundredAndFirstTransactionWithE04()
        TestDatabase.Create()
        TestDatabase.Execute("Update TBL_Parameters set AuthorizationRequired = 0")
        ArrangeAuthorizedVisit("Ravi Kumar")
        ' The self cross join gives n² rows, so TOP 99 needs at least 10 categories. The 99 copies
        ' plus the one arranged visit make 100 transactions; the walk-in would be the 101st.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitorStatusId, SiteID) SELECT TOP 99 1, GETDATE(), 29, 22 FROM TBL_Categories A, TBL_Categories B")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        Dialogs.OnForm("frm_GatePassNoAuthorization", Sub(f) FillWalkIn(DirectCast(f, frm_GatePassNoAuthorization), "Anil Rao", True))
        frmGrid.mnuNew.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E04"), Dialogs.Texts.LastOrDefault(), "demo limit")
        ' Still 100 rows, so the refusal came before anything was saved.
        Assert.AreEqual(100, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction")), "nothing saved")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorMaster where VisitorName = 'Anil Rao'")), "no visitor added")
    End Sub

    <Test()>
    Public Sub TheWalkInFormRefusesAnEmptyVisitorNameOrPersonToMeet()
        TestDatabase.Create()
        TestDatabase.Execute("Update TBL_Parameters set AuthorizationRequired = 0")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        For Each strCase As String In {"E10", "E11"}
            ' E10 case: empty name, host 1. E11 case: a name is given, and -1 makes FillWalkIn
            ' clear the person to meet. After either refusal FillWalkIn cancels the form.
            Dialogs.OnForm("frm_GatePassNoAuthorization", Sub(f) FillWalkIn(DirectCast(f, frm_GatePassNoAuthorization), If(strCase = "E10", "", "Anil Rao"), False, If(strCase = "E11", -1, 1)))
            frmGrid.mnuNew.PerformClick()
            Assert.AreEqual(New clsFunctions().GetErrorMsg(strCase), Dialogs.Texts.LastOrDefault(), strCase)
        Next
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction")), "nothing saved")
    End Sub

    <Test()>
    Public Sub TypingInTheListFindsTheVisitorAndKeepsTheListInNameOrder()
        TestDatabase.Create()
        For Each strVisitor As String In {"Sunil Joshi", "Anil Rao", "Ravi Kumar"}
            ArrangeAuthorizedVisit(strVisitor)
        Next
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        ' OnKeyPress is protected, so it is invoked by reflection to feed the key "r" to the
        ' grid's search as typing would.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmGrid.dtgMainGrid, {New KeyPressEventArgs("r"c)})
        Assert.AreEqual("Ravi Kumar", frmGrid.dtgMainGrid("Visitor Name", frmGrid.dtgMainGrid.CurrentCell.RowIndex).Value, "found")
        ' The visitors were inserted in a different order; the grid is expected to list them
        ' sorted by name.
        Assert.AreEqual("Anil Rao,Ravi Kumar,Sunil Joshi", String.Join(",", frmGrid.dtgMainGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Visitor Name").Value))), "in name order")
        ' The filter asks for a visitor name equal to one that no visitor has, so the grid should
        ' come back empty.
        Dialogs.OnForm("frm_Filter", Sub(f)
                                         Dim rowName As DataGridViewRow = DirectCast(f, frm_Filter).dtgFilter.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Field").Value) = "Visitor Name")
                                         rowName.Cells("Check").Value = True
                                         rowName.Cells("Condition").Value = "="
                                         rowName.Cells("Value").Value = "Nobody"
                                         DirectCast(f, frm_Filter).cmdOK.PerformClick()
                                     End Sub)
        frmGrid.mnuFilter.PerformClick()
        Assert.AreEqual(0, frmGrid.dtgMainGrid.Rows.Count, "the filter lists nobody")
        ' The search timer's handler is called directly on the empty grid; with no row to move to,
        ' it is expected to stop the timer.
        GetType(frm_MasterGrid).GetMethod("tmGridSearch_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmGrid, {Nothing, EventArgs.Empty})
        Assert.IsFalse(frmGrid.tmGridSearch.Enabled, "the search ends on the empty list")
    End Sub

    <Test()>
    Public Sub ChoosingAVisitorForANewPassShowsHisPendingVisitAndKeepsACapturedPhoto()
        TestDatabase.Create()
        ' An earlier, issued visit of Ravi Kumar for an interview, then his pending visit with no purpose stored.
        Dim intEarlier As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        TestDatabase.Execute("Update TBL_Transaction set IssueGatePass = 1, VisitTypeId = 14, Purpose = 'Interview' where TranId = " & intEarlier)
        ' A copy of the earlier visit with the pending status, another visit type, no purpose and
        ' no pass issued; MAX(TranId) below is therefore this copy.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, IssueGatePass, AuthoRequest, PersonsAccompanying, IsAppointment, IsExecuted, MeetingLocation, GatePassID, SiteID) " &
                             "SELECT VisitorId, VisitDate, VisitTime, VisitorCompanyId, 1, 32, ExpectedDuration, 12, VisitorTypeId, NULL, 0, 0, 0, 0, 0, 0, 0, 22 FROM TBL_Transaction WHERE TranId = " & intEarlier)
        Dim intPending As Integer = CInt(TestDatabase.Scalar("Select MAX(TranId) from TBL_Transaction"))
        ' Only logged in, without opening the grid: the entry form is opened below through the
        ' main window's handler.
        TestSession.Login("Admin", "admin")
        Dim strShown As String = "", imgCaptured As New Bitmap(8, 8), blnPhotoKept As Boolean
        Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                Dim frmEntry As frm_GatePassEntry = DirectCast(f, frm_GatePassEntry)
                                                ' Choosing the visitor by id makes the form load his
                                                ' pending visit, which intRowId, txtVisitType and
                                                ' txtPurpose then reflect.
                                                frmEntry.cmbVisitorName.SelectedValue = CInt(TestDatabase.Scalar("Select VisitorId from TBL_Transaction where TranId = " & intPending))
                                                strShown = frmEntry.intRowId & "," & frmEntry.txtVisitType.Text & "," & frmEntry.txtPurpose.Text
                                                frmEntry.PicVisitorPhoto.Image = imgCaptured
                                                ' OnLostFocus is protected; invoking it runs the
                                                ' combo's lost-focus handling without moving the
                                                ' focus. The image reference is then compared to see
                                                ' whether that handling replaced the photo.
                                                GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmEntry.cmbVisitorName, {EventArgs.Empty})
                                                blnPhotoKept = frmEntry.PicVisitorPhoto.Image Is imgCaptured
                                                ' Cancel closes the modal form, so the reflected
                                                ' handler call below can return.
                                                frmEntry.cmdCancel.PerformClick()
                                            End Sub)
        ' Opened for a new pass by the main window's own Gate Pass Entry handler, which no menu item calls.
        GetType(frm_Main).GetMethod("cntxtGatePassEntry_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(TestSession.MainForm, {Nothing, EventArgs.Empty})
        Assert.AreEqual(intPending & ",Official,", strShown, "the pending visit, its purpose empty")
        Assert.IsTrue(blnPhotoKept, "the captured photo is kept when the visitor combo loses the focus")
    End Sub

    <Test()>
    Public Sub ModifyShowsTheCityAndPhoneOfTheStoredAddressAndSavesThemBack()
        TestDatabase.Create()
        Dim intTranId As Integer = ArrangeAuthorizedVisit("Ravi Kumar")
        ' AddressId is written explicitly, so each insert computes MAX + 1 (1 on an empty table).
        ' Two addresses of the visitor's company are stored.
        TestDatabase.Execute("INSERT INTO TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone) SELECT (Select ISNULL(MAX(AddressId), 0) + 1 from TBL_CompanyAddresses), VisitorCompanyId, '12 Park Street', 'Pune', '111' FROM TBL_Transaction WHERE TranId = " & intTranId)
        TestDatabase.Execute("INSERT INTO TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone) SELECT (Select ISNULL(MAX(AddressId), 0) + 1 from TBL_CompanyAddresses), VisitorCompanyId, '4 Hill Road', 'Nashik', '222' FROM TBL_Transaction WHERE TranId = " & intTranId)
        ' MAX(AddressId) is the second address inserted, so the transaction points at it and not
        ' at the first.
        TestDatabase.Execute("Update TBL_Transaction set VisitorCompanyAddressId = (Select MAX(AddressId) from TBL_CompanyAddresses) where TranId = " & intTranId)
        Dim frmGrid As frm_MasterGrid = LoginAndOpenGrid()
        Dim strShown As String = ""
        Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                Dim frmEntry As frm_GatePassEntry = DirectCast(f, frm_GatePassEntry)
                                                ' Read before Save, so it records what the form
                                                ' showed for the stored address.
                                                strShown = frmEntry.cmbAddress.Text & "," & frmEntry.cmbCity.Text & "," & frmEntry.txtPhone.Text
                                                frmEntry.cmdSave.PerformClick()
                                            End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("4 Hill Road,Nashik,222", strShown, "the stored address's city and phone")
        Assert.AreEqual("Nashik,222", TestDatabase.Scalar("Select AD.ExtCompanyCity + ',' + AD.ExtCompanyPhone from TBL_Transaction TR join TBL_CompanyAddresses AD on AD.AddressId = TR.VisitorCompanyAddressId where TR.TranId = " & intTranId), "saved back unchanged")
    End Sub

    ''' <summary>Fills the walk-in form: a new visitor of a new company at a new address, to meet the Administrator.</summary>
    Private Sub FillWalkIn(ByVal frmWalkIn As frm_GatePassNoAuthorization, ByVal strVisitor As String, ByVal blnPrint As Boolean, Optional ByVal intHost As Integer = 1)
        ' Typed first: the click on the duration takes the focus from the organization, whose
        ' Validating would load a known company's visitors over the name.
        Dialogs.TypeInto(frmWalkIn.txtExpectedDuration, "0100")
        frmWalkIn.cmbOrganization.Text = "Zenith Labs"
        frmWalkIn.cmbAddress.Text = "4 Hill Road"
        frmWalkIn.cmbCity.Text = "Nashik"
        frmWalkIn.cmbVisitorName.Text = strVisitor
        ' A positive id selects that host. Otherwise index -1 leaves no person chosen, which the
        ' E11 case relies on.
        If intHost > 0 Then frmWalkIn.cmbPersonTomeet.SelectedValue = intHost Else frmWalkIn.cmbPersonTomeet.SelectedIndex = -1
        frmWalkIn.cmbDepartment.SelectedValue = 3
        frmWalkIn.cmbVisitType.SelectedValue = 12
        frmWalkIn.cmbVisitorType.SelectedValue = 16
        frmWalkIn.cmbPurpose.Text = "Audit"
        ' Clicked from the form's own message loop, so a message box it shows gets answered; a
        ' form left open by a refusal is then cancelled.
        frmWalkIn.BeginInvoke(New MethodInvoker(Sub()
                                                    ' Print issues and prints; Save only stores. Either
                                                    ' may raise a refusal box that Dialogs answers.
                                                    If blnPrint Then frmWalkIn.cmdPrint.PerformClick() Else frmWalkIn.cmdSave.PerformClick()
                                                    If frmWalkIn.Visible Then frmWalkIn.cmdCancel.PerformClick()
                                                End Sub))
    End Sub

    ''' <summary>Makes the grid row of the transaction the current row, as a click on it does.</summary>
    Private Sub SelectRow(ByVal frmGrid As frm_MasterGrid, ByVal intTranId As Integer)
        ' Cell 0 holds the TranId. First throws if the transaction is not listed in the grid.
        Dim rowTran As DataGridViewRow = frmGrid.dtgMainGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = intTranId)
        frmGrid.dtgMainGrid.CurrentCell = rowTran.Cells(1)
    End Sub

    ''' <summary>An authorized visit as the host's Allow leaves it: a visitor of a company, allowed, no pass yet.</summary>
    Private Function ArrangeAuthorizedVisit(ByVal strVisitor As String) As Integer
        ' ExtCompanyId is written explicitly as MAX + 1, with ISNULL giving 1 on an empty table,
        ' so each call adds a new company of the same name.
        TestDatabase.Execute("INSERT INTO TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) SELECT ISNULL(MAX(ExtCompanyId), 0) + 1, 'Acme Tools', 0 FROM TBL_ExternalCompany")
        ' The visitor is tied to the company just added, the one with the highest id.
        TestDatabase.Execute("INSERT INTO TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, IsBlackListed) SELECT '" & strVisitor & "', '', MAX(ExtCompanyId), 0 FROM TBL_ExternalCompany")
        ' Style 101 turns today into a date string and back, which drops the time of day. The
        ' WHERE on the name means a name arranged twice would insert a visit for each matching
        ' visitor.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, IssueGatePass, AuthoRequest, PersonsAccompanying, IsAppointment, IsExecuted, MeetingLocation, GatePassID, SiteID) " &
                             "SELECT VisitorId, CONVERT(datetime, CONVERT(varchar(10), GETDATE(), 101)), '10:15:00 AM', CompanyId, 1, 32, '01:00:00', 12, 16, 'Audit', 0, 0, 0, 0, 0, 0, 0, 22 FROM TBL_VisitorMaster WHERE VisitorName = '" & strVisitor & "'")
        ' The identity column grows, so the highest TranId is the row just inserted.
        Return CInt(TestDatabase.Scalar("Select MAX(TranId) from TBL_Transaction"))
    End Function

    ''' <summary>Another employee of the site, who can be met.</summary>
    Private Function ArrangeUser(ByVal strName As String) As Integer
        ' UserName is the first word of the full name; the user belongs to the same site as the
        ' arranged visits.
        TestDatabase.Execute("INSERT INTO tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize) " &
                             "VALUES ('" & strName.Split(" "c)(0) & "', '', 0, '" & strName & "', 9, 4, '', '', '', 2, 1, 22, 1, 0)")
        Return CInt(TestDatabase.Scalar("Select UserId from tbl_Users where EmpFullName = '" & strName & "'"))
    End Function

    ''' <summary>Logs Admin in as Sub main starts the program, and opens Transaction › Gate Pass Entry.</summary>
    Private Function LoginAndOpenGrid() As frm_MasterGrid
        CALVAVEXLib.blnBarcodeVersion = True
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGatePassEntry.PerformClick()
        ' The open grid is found by its caption; First throws if the menu did not open it.
        Return Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Gate Pass Entry")
    End Function
End Class
