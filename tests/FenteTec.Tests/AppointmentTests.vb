' Drives the program's real forms through their menus and buttons, arranging rows with direct SQL
' and checking results by querying the tables, reading the gateway's message file, or reading
' printed PDF pages back as text. Every test starts from TestDatabase.Create and a login. The
' helpers at the end insert companies, visitors and passes and return their new ids, which the
' tests then use to pick grid rows and build where clauses. A modal form is handled by registering
' a callback before the click that opens it, since that click returns only after the form closes.
' Reads of shared logs (dialog texts, gateway lines, PDF files) are measured from a mark taken
' before the action.
Imports System.IO
Imports FenteTec

''' <summary>
''' Appointments, long-duration passes and entry by pass card: an appointment booked and
''' cancelled with its SMS, the host told that the appointment visitor has arrived, a long-duration
''' pass issued with its card printed, the holder's entry by the card, and the rules behind them.
''' The appointment module is closed in the demo, so its list is opened as the menu opens it. Cards
''' print to the PDF printer (CUPS) and are read back by OCR; SMS go to the gateway stand-in.
''' </summary>
Public Class AppointmentTests
    ''' <summary>
    ''' Read by GatewayLines and LastSms: the SMS_GATEWAY_DIR folder, or the /tmp folder when that
    ''' variable is unset. Each line is one tab-separated message, with the mobile number in field 4
    ''' and the text in field 7.
    ''' </summary>
    Private Shared ReadOnly strGatewayFile As String = Path.Combine(If(Environment.GetEnvironmentVariable("SMS_GATEWAY_DIR"), "/tmp/fentetec-smsgateway"), "messages.txt")

    <Test()>
    Public Sub AnAppointmentIsBookedPreApprovedAndCancelledWithAnSmsToTheVisitorEachTime()
        ' The assertions that count every row of a table ("no appointment", "one entry") rely on
        ' this giving each test its own fresh tables.
        TestDatabase.Create()
        ' Turns on both the booking and the cancellation SMS for this test.
        ArrangeGateway("AppCreateInfoMsg = 1, AppCancelInfoMsg = 1")
        ' The count is taken before anything is sent, so the last assertion checks exactly three
        ' new lines whatever earlier runs left in the shared file.
        Dim intSent As Integer = GatewayLines().Length
        Dim frmGrid As frm_MasterGrid = LoginAndOpenAppointments()
        ' Tomorrow keeps the appointment in the future. The same date is expected back in the SMS
        ' as dd-MMM-yyyy.
        Dim dtApp As Date = Today.AddDays(1)
        ' The company and visitor are typed as new text rather than picked from a list, so the
        ' save must create both; the query below finds them by name.
        NewAppointment(frmGrid, dtApp, Sub(frmApp)
                                           frmApp.cmbOrganization.Text = "Zenith Labs"
                                           frmApp.cmbVisitorName.Text = "Anil Rao"
                                           frmApp.txtVisitorPhoneNo.Text = "9812345678"
                                       End Sub)
        ' The where clause pins every value NewAppointment entered, so a single TranId proves they
        ' were all saved: "1030" typed becomes '10:30:00', and MainEmpToMeetId 1 is the
        ' Administrator named in the SMS.
        Dim intTranId As Integer = CInt(TestDatabase.Scalar("Select TR.TranId from TBL_Transaction TR join TBL_VisitorMaster VM on VM.VisitorId = TR.VisitorId join TBL_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " &
                                                            "where VM.VisitorName = 'Anil Rao' and VM.VisitorPhone = '9812345678' and EX.ExtCompanyName = 'Zenith Labs' and TR.IsAppointment = 1 and TR.VisitorStatusId = 73 and TR.MainEmpToMeetId = 1 and TR.VisitTime = '10:30:00' and TR.IssueGatePass = 0"))
        Assert.AreEqual(dtApp, CDate(TestDatabase.Scalar("Select VisitDate from TBL_Transaction where TranId = " & intTranId)), "appointment date")
        ' The booking SMS carries the new TranId as its appointment ID.
        Assert.AreEqual("Dear Anil Rao, your appointment with Administrator is on " & dtApp.ToString("dd-MMM-yyyy") & " at 10:30:00. Appointment ID: " & intTranId & ".", LastSms("9812345678"), "booking SMS")

        ' The grid is reloaded with all records before the row is found by its id.
        frmGrid.mnuAllRecords.PerformClick()
        SelectRow(frmGrid.dtgMainGrid, intTranId)
        UseDialog(Of frm_Appointment)(Sub() frmGrid.mnuModify.PerformClick(),
                                      Sub(frmApp)
                                          ' The form shows back the typed digits as HH:mm: 10:30
                                          ' for the time and 01:00 for the duration.
                                          Assert.AreEqual("Anil Rao|10:30|01:00|Audit", String.Join("|", frmApp.cmbVisitorName.Text, frmApp.txtAppTime.Text, frmApp.txtExpectedDuration.Text, frmApp.cmbPurpose.Text), "appointment shown")
                                          frmApp.txtAppTime.Text = "11:00"
                                          frmApp.btnSave.PerformClick()
                                      End Sub)
        ' The same TranId now holds 11:00:00, so Modify updated the row in place rather than
        ' adding one.
        Assert.AreEqual("11:00:00", TestDatabase.Scalar("Select VisitTime from TBL_Transaction where VisitorStatusId = 73 and TranId = " & intTranId), "moved")
        SelectRow(frmGrid.dtgMainGrid, intTranId)
        frmGrid.mnuDelete.PerformClick()
        ' Delete removes the row outright rather than marking it.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction where TranId = " & intTranId)), "cancelled")
        ' The cancellation text carries the moved time, 11:00:00, so it is built from the row as
        ' last saved, not as first booked.
        Assert.AreEqual("Dear Anil Rao, your appointment with Administrator on " & dtApp.ToString("dd-MMM-yyyy") & " at 11:00:00 is cancelled.", LastSms("9812345678"), "cancellation SMS")
        ' Three lines: the modification also sent a message, although only the booking and
        ' cancellation texts are checked.
        Assert.AreEqual(intSent + 3, GatewayLines().Length, "booked, moved and cancelled")
    End Sub

    <Test()>
    Public Sub ABlacklistedCompanyOrVisitorGetsNoAppointment()
        TestDatabase.Create()
        ' A barred company and a clean one; the visitor below belongs to the clean company but is
        ' barred himself.
        Dim intBarred As Integer = ArrangeCompany("Barred Ltd", 1)
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        Dim intVisitor As Integer = ArrangeVisitor("Ravi Kumar", intAcme, 1)
        Dim frmGrid As frm_MasterGrid = LoginAndOpenAppointments()
        ' E218 covers the barred company with a new visitor. E219 covers the clean company with
        ' its barred visitor. The expected text comes from GetErrorMsg rather than being written
        ' here.
        For Each strCase As String In {"E218", "E219"}
            ' Only dialog texts shown after this mark count for this case, so the first case's
            ' message cannot satisfy the second.
            Dim intShown As Integer = Dialogs.Texts.Count
            NewAppointment(frmGrid, Today, Sub(frmApp)
                                               ' The combo is focused before its value changes, as
                                               ' a user would reach it.
                                               frmApp.cmbOrganization.Focus()
                                               frmApp.cmbOrganization.SelectedValue = If(strCase = "E218", intBarred, intAcme)
                                               frmApp.cmbVisitorName.Text = "Anil Rao"
                                               If strCase = "E219" Then
                                                   frmApp.cmbVisitorName.Focus()
                                                   ' For E219 the typed name is replaced by picking the
                                                   ' barred visitor from the list.
                                                   frmApp.cmbVisitorName.SelectedValue = intVisitor
                                               End If
                                           End Sub)
            Assert.IsTrue(Dialogs.Texts.Skip(intShown).Contains(New clsFunctions().GetErrorMsg(strCase)), strCase)
        Next
        ' Neither refused case may leave any transaction behind.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction")), "no appointment")
    End Sub

    <Test()>
    Public Sub TheHostIsToldWhenTheGatePrintsTheAppointmentVisitorsPass()
        TestDatabase.Create()
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        ' An appointment for today, not yet executed and with no pass. CONVERT to style 101 and
        ' back cuts GETDATE() to midnight, so VisitDate compares as a plain date.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, IssueGatePass, AuthoRequest, PersonsAccompanying, IsAppointment, IsExecuted, MeetingLocation, GatePassID, SiteID) " &
                             "VALUES (" & ArrangeVisitor("Ravi Kumar", intAcme) & ", CONVERT(datetime, CONVERT(varchar(10), GETDATE(), 101)), '10:30:00', " & intAcme & ", 1, 73, '01:00:00', 12, 16, 'Audit', 0, 1, 0, 1, 0, 0, 0, 22)")
        ' The row just inserted has the highest TranId.
        Dim intTranId As Integer = CInt(TestDatabase.Scalar("Select MAX(TranId) from TBL_Transaction"))
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim frmCur As frm_CurrentVisitors = TestSession.MainForm.MdiChildren.OfType(Of frm_CurrentVisitors)().First()
        SelectRow(frmCur.dtgVisitorGrid, intTranId)
        ' Registered before the menu click, because the click opens the gate-pass form and returns
        ' only after it has printed and closed.
        Dialogs.OnForm("frm_GatePassEntry", Sub(f)
                                                DirectCast(f, frm_GatePassEntry).cmbAddress.SelectedValue = intAcme
                                                DirectCast(f, frm_GatePassEntry).cmdPrint.PerformClick()
                                            End Sub)
        frmCur.mnuGatePassEntry.PerformClick()
        Dim frmArrived As frm_AppointmentIntimate = Nothing
        ' The notice form is looked up on every poll, and its reference is kept for the assertions
        ' that follow.
        Assert.IsTrue(Dialogs.WaitFor(Function()
                                          frmArrived = Application.OpenForms.OfType(Of frm_AppointmentIntimate)().FirstOrDefault()
                                          Return frmArrived IsNot Nothing AndAlso frmArrived.Visible
                                      End Function), "1111111111 at the host")
        Assert.AreEqual("Your Visitor Ravi Kumar is arrived at the Gate", frmArrived.lblMessage.Text)
        ' The same TranId now has IssueGatePass 1 and IsExecuted true, so the pass was issued on
        ' the appointment row itself.
        Assert.AreEqual(True, TestDatabase.Scalar("Select IsExecuted from TBL_Transaction where IssueGatePass = 1 and TranId = " & intTranId), "pass issued, appointment kept")
        ' LinkLabel's protected OnLinkClicked is called through reflection, raising LinkClicked
        ' for the first link as a click would; the form must then dispose itself.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmArrived.lblMessage, {New LinkLabelLinkClickedEventArgs(frmArrived.lblMessage.Links(0))})
        Assert.IsTrue(frmArrived.IsDisposed, "dismissed")
    End Sub

    <Test()>
    Public Sub ALongDurationPassIsIssuedWithItsCardPrintedAndReprintedFromTheList()
        TestDatabase.Create()
        ' Only the welcome SMS flag is set; it is checked after the card prints.
        ArrangeGateway("WelComeMsg = 1")
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        Dim intVisitor As Integer = ArrangeVisitor("Ravi Kumar", intAcme)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuPreapprovedGatePass.PerformClick()
        ' Found by caption, since more than one MasterGrid form may be open.
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Long duration Gatepass")
        ' Taken before printing; PrintedText reads only PDF files written from this moment on.
        Dim dtPrinted As Date = Now
        ' January 15 of next year is always in the future, whatever day the test runs.
        Dim dtUpto As Date = New Date(Today.Year + 1, 1, 15)
        ' Registered before the print click, so the print dialog opened by btnPrint is answered at
        ' once.
        AnswerPrintDialog()
        UseDialog(Of frm_GatePassIssue)(Sub() frmGrid.mnuNew.PerformClick(),
                                        Sub(frmPass)
                                            frmPass.cmbOrganization.SelectedValue = intAcme
                                            ' ArrangeCompany gives the address the company's own
                                            ' id, so the same value selects both.
                                            frmPass.cmbAddress.SelectedValue = intAcme
                                            frmPass.cmbVisitorName.SelectedValue = intVisitor
                                            frmPass.cmbPersonTomeet.SelectedValue = 1
                                            frmPass.cmbVisitType.SelectedValue = 12
                                            frmPass.cmbVisitorType.SelectedValue = 16
                                            frmPass.cmbPurpose.Text = "Audit"
                                            frmPass.dtpValidUpto.Value = dtUpto
                                            frmPass.dtpValidTimeFrom.Value = Today.AddHours(9)
                                            ' The date comes from dtpValidUpto and the times from
                                            ' these two pickers: for 15 January next year,
                                            ' ValidFrom is today 09:00 and ValidUpto is 15 January
                                            ' 18:00.
                                            frmPass.dtpValidTimeTill.Value = Today.AddHours(18)
                                            frmPass.btnPrint.PerformClick()
                                        End Sub)
        ' IssuedPassNo 1 shows that the first print counted as the first card.
        Dim intPass As Integer = CInt(TestDatabase.Scalar("Select GatepassID from TBL_GatePassIssue where VisitorID = " & intVisitor & " and CompanyID = " & intAcme & " and CompanyAddID = " & intAcme & " and MainEmpToMeet = 1 and VisitType = 12 and VisitorType = 16 and Purpose = 'Audit' and IsValid = 1 and IssuedPassNo = 1"))
        Assert.AreEqual(Today.AddHours(9), CDate(TestDatabase.Scalar("Select ValidFrom from TBL_GatePassIssue where GatepassID = " & intPass)), "valid from")
        Assert.AreEqual(dtUpto.AddHours(18), CDate(TestDatabase.Scalar("Select ValidUpto from TBL_GatePassIssue where GatepassID = " & intPass)), "valid up to")
        ' The card number is P, the pass id, a dash and the number of cards printed, e.g. P5-1.
        ' Spaces are removed before comparing because the OCR text may split it.
        Dim strCard As String = PrintedText(dtPrinted, "P" & intPass & "-1")
        Assert.IsTrue(strCard.Replace(" ", "").Contains("P" & intPass & "-1") AndAlso strCard.Contains("Ravi Kumar") AndAlso strCard.Contains("Administrator") AndAlso strCard.Contains(dtUpto.ToString("dd/MM/yyyy")), "card: " & strCard)
        ' The meeting location was never filled, so the welcome text ends with "at ." The number
        ' is the phone ArrangeVisitor gives every visitor.
        Assert.AreEqual("Welcome Ravi Kumar. Administrator will meet you at .", LastSms("9812345678"), "welcome SMS")

        frmGrid.mnuAllRecords.PerformClick()
        SelectRow(frmGrid.dtgMainGrid, intPass)
        ' Reset before the reprint, so the first card's PDF cannot match the second card's number.
        dtPrinted = Now
        AnswerPrintDialog()
        frmGrid.mnuPrint.PerformClick()
        Assert.IsTrue(PrintedText(dtPrinted, "P" & intPass & "-2").Replace(" ", "").Contains("P" & intPass & "-2"), "reprinted as the second card")
        ' Each print raises IssuedPassNo by one; the second card reads -2.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select IssuedPassNo from TBL_GatePassIssue where GatepassID = " & intPass)), "cards issued")
    End Sub

    <Test()>
    Public Sub AVisitorWithAnActivePassGetsNoSecondOneAndHisPassIsExtended()
        TestDatabase.Create()
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        Dim intVisitor As Integer = ArrangeVisitor("Ravi Kumar", intAcme)
        ' A valid pass already printed once, so the new one below must be refused.
        Dim intPass As Integer = ArrangePass(intVisitor, intAcme, New Date(Today.Year + 1, 1, 15), 1, 1)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuPreapprovedGatePass.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Long duration Gatepass")
        UseDialog(Of frm_GatePassIssue)(Sub() frmGrid.mnuNew.PerformClick(),
                                        Sub(frmPass)
                                            frmPass.cmbOrganization.SelectedValue = intAcme
                                            frmPass.cmbVisitorName.SelectedValue = intVisitor
                                            frmPass.cmbPersonTomeet.SelectedValue = 1
                                            frmPass.cmbVisitType.SelectedValue = 12
                                            frmPass.cmbVisitorType.SelectedValue = 16
                                            ' btnOK is pressed without picking an address or
                                            ' purpose; the active-pass check must refuse the pass
                                            ' anyway.
                                            frmPass.btnOK.PerformClick()
                                        End Sub)
        Assert.AreEqual("Visitor has already an active card. Please first cancel it.", Dialogs.Texts.LastOrDefault(), "second pass")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_GatePassIssue")), "no second pass")
        frmGrid.mnuAllRecords.PerformClick()
        SelectRow(frmGrid.dtgMainGrid, intPass)
        UseDialog(Of frm_GatePassIssue)(Sub() frmGrid.mnuModify.PerformClick(),
                                        Sub(frmPass)
                                            ' When an existing pass is modified, the visitor is
                                            ' locked while the pass stays editable.
                                            Assert.IsTrue(frmPass.btnOK.Enabled AndAlso Not frmPass.cmbVisitorName.Enabled, "open to change, visitor kept")
                                            frmPass.dtpValidUpto.Value = New Date(Today.Year + 1, 3, 31)
                                            frmPass.btnOK.PerformClick()
                                        End Sub)
        ' Only the date was changed; the 18:00 end time kept from the pass gives 31 March 18:00.
        Assert.AreEqual(New Date(Today.Year + 1, 3, 31, 18, 0, 0), CDate(TestDatabase.Scalar("Select ValidUpto from TBL_GatePassIssue where IsValid = 1 and IssuedPassNo = 1 and VisitorID = " & intVisitor & " and GatepassID = " & intPass)), "extended")
    End Sub

    <Test()>
    Public Sub ThePassHolderEntersByTheCardAtTheGate()
        TestDatabase.Create()
        ' Makes the Admin a gate user at gate 1; the login below names the gate, and the saved
        ' entry must record EntryGate 1.
        TestDatabase.Execute("Update tbl_Users set IsGateUser = 1 where UserId = 1")
        TestDatabase.Execute("Insert into TBL_GateUser (GateID, UserID) values (1, 1)")
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        Dim intVisitor As Integer = ArrangeVisitor("Ravi Kumar", intAcme)
        Dim intPass As Integer = ArrangePass(intVisitor, intAcme, New Date(Today.Year + 1, 1, 15), 1, 1)
        ' Yesterday's entry on the pass was never checked out; it does not make today's a repeat.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId, ExpectedDuration, Purpose, IssueGatePass, SiteID, GatePassID) " &
                             "VALUES (" & intVisitor & ", DATEADD(day, -1, CONVERT(datetime, CONVERT(varchar(10), GETDATE(), 101))), '10:15:00 AM', " & intAcme & ", 1, 28, '09:00:00', 'Audit', 1, 22, " & intPass & ")")
        ' The third argument chooses the gate this session works at.
        TestSession.Login("Admin", "admin", "Main Gate")
        UseDialog(Of frm_VistorEntry)(Sub() TestSession.MainForm.mnuVisitorEntry.PerformClick(),
                                      Sub(frmEntry)
                                          ' The card text is scanned with spaces around the dash,
                                          ' as the card prints it.
                                          Scan(frmEntry, "P" & intPass & " - 1")
                                          Assert.AreEqual("Ravi Kumar|Acme Tools|Audit", String.Join("|", frmEntry.lblVisitorName.Text, frmEntry.lblOrganization.Text, frmEntry.lblPurpose.Text), "holder shown")
                                          Assert.IsTrue(frmEntry.btnSave.Enabled, "entry allowed")
                                          frmEntry.btnSave.PerformClick()
                                      End Sub)
        ' ExpectedDuration '09:00:00' is the pass window, 18:00 minus 09:00. VisitDate is today at
        ' midnight, so yesterday's open entry is still the only other row.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction where GatePassID = " & intPass & " and VisitorId = " & intVisitor & " and VisitorCompanyId = " & intAcme & " and VisitorCompanyAddressId = " & intAcme &
                                                    " and MainEmpToMeetId = 1 and VisitorStatusId = 28 and IssueGatePass = 1 and EntryGate = 1 and ExpectedDuration = '09:00:00' and Purpose = 'Audit' and InTime is not null and VisitDate = CONVERT(datetime, CONVERT(varchar(10), GETDATE(), 101))")), "entry saved")
    End Sub

    <Test()>
    Public Sub AKeyAfterTheScanStillSavesTheScannedPassForItsWholeDay()
        TestDatabase.Create()
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        Dim intPass As Integer = ArrangePass(ArrangeVisitor("Ravi Kumar", intAcme), intAcme, New Date(Today.Year + 1, 1, 15), 1, 1)
        ' Valid round the clock: from 09:00 to 09:00.
        TestDatabase.Execute("Update TBL_GatePassIssue set ValidUpto = '" & New Date(Today.Year + 1, 1, 15).ToString("MM/dd/yyyy") & " 09:00' where GatepassID = " & intPass)
        TestSession.Login("Admin", "admin")
        UseDialog(Of frm_VistorEntry)(Sub() TestSession.MainForm.mnuVisitorEntry.PerformClick(),
                                      Sub(frmEntry)
                                          Scan(frmEntry, "P" & intPass & " - 1")
                                          ' A Shift key arriving after the Enter must not clear
                                          ' the pass the scan loaded.
                                          GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmEntry.txtBCScan, {New KeyEventArgs(Keys.ShiftKey)})
                                          frmEntry.btnSave.PerformClick()
                                      End Sub)
        ' Only one row exists, so these scalars read the entry just saved.
        Assert.AreEqual(intPass, CInt(TestDatabase.Scalar("Select GatePassID from TBL_Transaction")), "saved with the scanned pass")
        Assert.AreEqual("24:00:00", TestDatabase.Scalar("Select ExpectedDuration from TBL_Transaction"), "a whole day expected")
    End Sub

    <Test()>
    Public Sub AnUnknownUnprintedExpiredCancelledOrInsidePassIsRefusedAtTheGate()
        TestDatabase.Create()
        Dim intAcme As Integer = ArrangeCompany("Acme Tools", 0)
        ' P999 names no pass that exists in the fresh database.
        Dim lstCards As New List(Of String) From {"P999 - 1"}
        For Each intCase As Integer In {0, 1, 2, 3}
            ' Never printed; expired yesterday; cancelled; valid into next year, and then scanned twice.
            lstCards.Add("P" & ArrangePass(ArrangeVisitor("Visitor " & intCase, intAcme), intAcme, If(intCase = 1, Today.AddDays(-1), New Date(Today.Year + 1, 1, 15)), If(intCase = 2, 0, 1), If(intCase = 0, 0, 1)) & " - 1")
        Next
        ' Case 3's card again; by then it has been used to enter.
        lstCards.Add(lstCards.Last())
        TestSession.Login("Admin", "admin")
        Dim lstShown As New List(Of String)
        UseDialog(Of frm_VistorEntry)(Sub() TestSession.MainForm.mnuVisitorEntry.PerformClick(),
                                      Sub(frmEntry)
                                          ' Records every status message except "Ready", in order,
                                          ' so the assertion below checks both which cards are
                                          ' refused and the order of the messages.
                                          AddHandler frmEntry.lblStatusMsg.TextChanged, Sub() If frmEntry.lblStatusMsg.Text <> "Ready" Then lstShown.Add(frmEntry.lblStatusMsg.Text)
                                          For Each strCard As String In lstCards
                                              Scan(frmEntry, strCard)
                                              ' Save is pressed only when the scan enabled it; of
                                              ' the six scans, only the fifth ("Done") does.
                                              If frmEntry.btnSave.Enabled Then frmEntry.btnSave.PerformClick()
                                          Next
                                      End Sub)
        ' The unknown and the unprinted card get the same message.
        Assert.AreEqual("Invalid Card|Invalid Card|Pass Expired|Not Active|Done|Already Inside", String.Join("|", lstShown))
        ' Only the first scan of case 3 saved an entry.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction")), "one entry")
    End Sub

    ''' <summary>Answers the next print dialog (Mono's has no name) with its OK button.</summary>
    Private Shared Sub AnswerPrintDialog()
        ' The handler presses the dialog's AcceptButton, which must be set for the cast to
        ' succeed.
        Dialogs.OnForm("", Sub(f) CType(f.AcceptButton, Button).PerformClick())
    End Sub

    ''' <summary>Types or scans the card's text into the scan box and ends it with Enter.</summary>
    Private Shared Sub Scan(ByVal frmEntry As frm_VistorEntry, ByVal strCard As String)
        frmEntry.txtBCScan.Text = strCard
        ' OnKeyDown is protected, so it is called through reflection to raise KeyDown with Enter
        ' as a real key press would.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmEntry.txtBCScan, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>The gateway account of the parameters, with the SMS flags strFlags.</summary>
    Private Shared Sub ArrangeGateway(ByVal strFlags As String)
        ' strFlags is appended to the SET list, so it must be one or more "column = value" pairs
        ' joined by commas.
        TestDatabase.Execute("Update TBL_Parameters set SMSUserID = 'fentetec', SMSPassword = 'sms pass', SenderID1 = 'FENTEC', DefaultSenderID = 1, " & strFlags)
    End Sub

    ''' <summary>The messages the gateway stand-in has received, one line each.</summary>
    Private Shared Function GatewayLines() As String()
        ' A missing file counts as no messages, so the mark taken before a test can be zero.
        Return If(File.Exists(strGatewayFile), File.ReadAllLines(strGatewayFile), New String() {})
    End Function

    ''' <summary>The text of the last message the gateway took, which went to strMobile.</summary>
    Private Shared Function LastSms(ByVal strMobile As String) As String
        ' Last throws when no message has arrived, which fails the test before any field is read.
        Dim strFields As String() = GatewayLines().Last().Split(ControlChars.Tab)
        Assert.AreEqual(strMobile, strFields(4), "sent to")
        Return strFields(7)
    End Function

    ''' <summary>Logs Admin in and opens the Appointment list as Transaction › Appointment does.</summary>
    Private Shared Function LoginAndOpenAppointments() As frm_MasterGrid
        TestSession.Login("Admin", "admin")
        ' The Appointment list is opened with the filter that GetFilterCriteria gives for
        ' "Appointment".
        Call New clsProcedures().ShowMainGridFrom("Appointment", New clsFunctions().GetFilterCriteria("Appointment"), "")
        ' The list is found by its caption, "Appointment".
        Return Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Appointment")
    End Function

    ''' <summary>
    ''' Opens a new appointment from the list's New, lets actVisitor choose the visitor, then fills it
    ''' on dtApp at 10:30 for an hour (business, customer, audit) and saves it.
    ''' </summary>
    Private Shared Sub NewAppointment(ByVal frmGrid As frm_MasterGrid, ByVal dtApp As Date, ByVal actVisitor As Action(Of frm_Appointment))
        UseDialog(Of frm_Appointment)(Sub() frmGrid.mnuNew.PerformClick(),
                                      Sub(frmApp)
                                          ' Organization and visitor are set first; the date, time
                                          ' and the rest follow.
                                          actVisitor(frmApp)
                                          frmApp.dtAppDate.Value = dtApp
                                          ' "1030" typed becomes 10:30, and "0100" below becomes a
                                          ' one-hour duration.
                                          Dialogs.TypeInto(frmApp.txtAppTime, "1030")
                                          ' The time is reached by a click, the duration by the keyboard as Tab reaches it.
                                          frmApp.txtExpectedDuration.Focus()
                                          Dialogs.TypeInto(frmApp.txtExpectedDuration, "0100")
                                          frmApp.cmbVisitType.SelectedValue = 12
                                          frmApp.cmbVisitorType.SelectedValue = 16
                                          frmApp.cmbPurpose.Text = "Audit"
                                          ' The click validates the fields first, as Windows Forms' PerformClick does.
                                          If frmApp.ValidateChildren() Then frmApp.btnSave.PerformClick()
                                      End Sub)
    End Sub

    ''' <summary>
    ''' Opens the modal form T through actOpen, as the program opens it, and runs actUse on it from
    ''' its own message loop once it is shown; the form is closed afterwards if still open, and
    ''' what actUse throws is thrown here.
    ''' </summary>
    Private Shared Sub UseDialog(Of T As Form)(ByVal actOpen As Action, ByVal actUse As Action(Of T))
        ' Set once actUse has finished; it stops actKeep from registering again.
        Dim blnDone As Boolean
        Dim exUse As Exception = Nothing
        Dim actKeep As Action(Of Form) = Nothing
        ' Each time it fires, actKeep registers itself again for the same form name, so a
        ' registration for T stays in place until blnDone is set; it does nothing else to the
        ' forms it receives.
        actKeep = Sub(f) If Not blnDone Then Dialogs.OnForm(GetType(T).Name, actKeep)
        Dialogs.OnForm(GetType(T).Name, Sub(f)
                                            actKeep(f)
                                            ' BeginInvoke queues actUse on the form's own message
                                            ' loop, so it runs after the form has been shown
                                            ' rather than inside the OnForm callback.
                                            f.BeginInvoke(New MethodInvoker(Sub()
                                                                                Try
                                                                                    actUse(DirectCast(f, T))
                                                                                Catch ex As Exception
                                                                                    ' An exception on the form's loop would not reach
                                                                                    ' the test, so it is kept and thrown again after
                                                                                    ' actOpen returns.
                                                                                    exUse = ex
                                                                                End Try
                                                                                blnDone = True
                                                                                ' Setting DialogResult closes a modal form, which
                                                                                ' lets actOpen return. It is skipped when actUse
                                                                                ' already closed the form.
                                                                                If Not f.IsDisposed AndAlso f.Visible Then f.DialogResult = DialogResult.Cancel
                                                                            End Sub))
                                        End Sub)
        ' Returns once the form has closed.
        actOpen()
        ' ExceptionDispatchInfo throws again with the original stack trace, so the failure points
        ' into actUse.
        If exUse IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exUse).Throw()
    End Sub

    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal intId As Integer)
        ' Finds the first row whose first cell equals intId and makes its second cell current,
        ' which moves the current row. First throws when the grid does not show that id.
        grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = intId).Cells(1)
    End Sub

    ''' <summary>A company with one address of the same id.</summary>
    Private Shared Function ArrangeCompany(ByVal strName As String, ByVal intBlackListed As Integer) As Integer
        ' The next free id: 1 on an empty table, since ISNULL turns MAX into 0.
        Dim intId As Integer = CInt(TestDatabase.Scalar("Select ISNULL(MAX(ExtCompanyId), 0) + 1 from TBL_ExternalCompany"))
        TestDatabase.Execute("Insert into TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) values (" & intId & ", '" & strName & "', " & intBlackListed & ")")
        ' The address gets the company's own id, which is why tests select both with one value.
        TestDatabase.Execute("Insert into TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity, ExtCompanyPhone) values (" & intId & ", " & intId & ", '12 Park Street', 'Pune', '020-555')")
        Return intId
    End Function

    Private Shared Function ArrangeVisitor(ByVal strName As String, ByVal intCompany As Integer, Optional ByVal intBlackListed As Integer = 0) As Integer
        ' Every visitor gets the same phone, the number the SMS assertions expect.
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, IsBlackListed) values ('" & strName & "', '9812345678', " & intCompany & ", " & intBlackListed & ")")
        ' The visitor just inserted has the highest id.
        Return CInt(TestDatabase.Scalar("Select MAX(VisitorId) from TBL_VisitorMaster"))
    End Function

    ''' <summary>
    ''' A long-duration pass issued thirty days ago to meet the Administrator for an audit, valid
    ''' 09:00 to 18:00 until dtUpto, printed intPrinted times.
    ''' </summary>
    Private Shared Function ArrangePass(ByVal intVisitor As Integer, ByVal intCompany As Integer, ByVal dtUpto As Date, ByVal intValid As Integer, ByVal intPrinted As Integer) As Integer
        Dim dtFrom As Date = Today.AddDays(-30)
        ' Dates are written as MM/dd/yyyy with fixed times of 09:00 and 18:00; e.g. dtUpto of 15
        ' January gives ValidUpto 15 January 18:00.
        TestDatabase.Execute("Insert into TBL_GatePassIssue (VisitorID, CompanyID, CompanyAddID, MainEmpToMeet, VisitType, VisitorType, Purpose, IssDate, ValidFrom, ValidUpto, IsValid, IssUserID, Remarks, SiteID, IssuedPassNo) " &
                             "values (" & intVisitor & ", " & intCompany & ", " & intCompany & ", 1, 12, 16, 'Audit', '" & dtFrom.ToString("MM/dd/yyyy") & "', '" & dtFrom.ToString("MM/dd/yyyy") & " 09:00', '" & dtUpto.ToString("MM/dd/yyyy") & " 18:00', " & intValid & ", 1, '', 22, " & intPrinted & ")")
        Return CInt(TestDatabase.Scalar("Select MAX(GatepassID) from TBL_GatePassIssue"))
    End Function

    ''' <summary>
    ''' The text of the pages the PDF printer wrote after dtStart (cups-pdf writes to ~/PDF), read back
    ''' by OCR from 300 dpi images, once one holds strExpect (spaces left out). Other programs on this
    ''' machine may print meanwhile, so every page since dtStart is read.
    ''' </summary>
    Private Shared Function PrintedText(ByVal dtStart As Date, ByVal strExpect As String) As String
        ' The PDF folder under the user's home folder.
        Dim strDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Names of files already read, so each PDF is put through OCR only once across polls.
        Dim colRead As New HashSet(Of String)
        Dim strText As String = ""
        Dialogs.WaitFor(Function()
                            ' A file qualifies if it was written no earlier than one second before
                            ' dtStart, has not been read, and ends with %%EOF, meaning it is fully
                            ' written.
                            For Each fiPdf As FileInfo In New DirectoryInfo(strDir).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= dtStart.AddSeconds(-1) AndAlso Not colRead.Contains(f.Name) AndAlso File.ReadAllText(f.FullName).TrimEnd().EndsWith("%%EOF"))
                                colRead.Add(fiPdf.Name)
                                ' One temp name is reused for every page; pdftoppm adds ".png",
                                ' and -singlefile renders only the first page.
                                Dim strPng As String = Path.Combine(Path.GetTempPath(), "longpass")
                                Process.Start("pdftoppm", "-r 300 -gray -singlefile -png """ & fiPdf.FullName & """ " & strPng).WaitForExit()
                                ' Tesseract writes the recognised text to standard output, which
                                ' is added to the text gathered so far.
                                Using prcTool As Process = Process.Start(New ProcessStartInfo("tesseract", strPng & ".png stdout") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                    strText &= prcTool.StandardOutput.ReadToEnd()
                                End Using
                            Next
                            ' Polling stops once the gathered text, spaces removed, contains
                            ' strExpect.
                            Return strText.Replace(" ", "").Contains(strExpect)
                        End Function, 40)
        ' Returns whatever was read even when the wait ran out, so the caller's assertion can show
        ' it.
        Return strText
    End Function
End Class
