' Drives the visitor authorization flow end to end in one running program. Each test logs Admin in
' at the Main Gate and raises a request through the Authorization grid. It then waits for the
' popups the listener opens, answers them through their buttons and links, and checks both the
' database rows written and the texts and Tags of the forms shown. The helpers need a set order: a
' Dialogs.OnForm handler must be registered before the click that opens its form, and
' CloseGatePassEntryWhenShown must be armed before the answer that opens the gate pass entry.
' intEntryId carries the TranId seen by that entry back to the test that asserts on it.
Imports FenteTec

''' <summary>
''' Authorization between the gate and the employee: the request, the answers Allow, Do not
''' allow and Forward, the answer back at the gate, the reminders and the forward to the absence
''' delegate, the grid's Allow and Deny, and the visitors in your absence. Admin logs in at the Main
''' Gate and is the person to meet as well, so the one running program is both ends; every message
''' goes over TCP 9500 to 127.0.0.1, the IP stored for each user.
''' </summary>
Public Class AuthorizationTests
    ''' <summary>
    ''' Set only by the close action in CloseGatePassEntryWhenShown, from the entry form's intRowId;
    ''' tests compare it with the TranId they raised to prove the entry belongs to that visit.
    ''' </summary>
    Private intEntryId As Integer

    <Test()>
    Public Sub ARequestIsSavedAndPopsUpAtTheEmployee()
        Dim intTranId As Integer = LoginAndRaiseRequest()
        ' With the defaults, LoginAndRaiseRequest starts from a new database, so this request is
        ' the only transaction and Admin is both its person to meet and its recipient.
        Assert.AreEqual(True, TestDatabase.Scalar("Select AuthoRequest from TBL_Transaction where VisitorStatusId = 32 and MainEmpToMeetId = 1 and TranId = " & intTranId), "pending request")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from tbl_VisitorInbox where UserId = 1 and TranId = " & intTranId)), "inbox row")
        ' The history row's description is the purpose RaiseRequest typed, Audit.
        Assert.AreEqual("Audit", TestDatabase.Scalar("Select ResDescp from TBL_Response where TranId = " & intTranId), "history row")
        Dim frmMsg As frm_AuthorizationMessage = WaitForForm(Of frm_AuthorizationMessage)()
        ' The Tag joins three parts with Chr(255): the TranId, a blank and the sender's user name;
        ' the delegate case further down expects the label text in the second place instead.
        Assert.AreEqual(intTranId & Chr(255) & " " & Chr(255) & "Admin", frmMsg.Tag, "message 1010101010 carries the request")
    End Sub

    <Test()>
    Public Sub AllowReachesTheGateWhereTheResponseOpensTheGatePassEntry()
        Dim intTranId As Integer = LoginAndRaiseRequest()
        ' Answer waits for the popup, registers this lambda for the request form and clicks the
        ' link, so the lambda runs while that form is open.
        Answer(Sub(frmReq)
                   frmReq.txtResponse.Text = "Come in"
                   frmReq.cmdAllow.PerformClick()
               End Sub)
        Assert.AreEqual(False, TestDatabase.Scalar("Select AuthoRequest from TBL_Transaction where VisitorStatusId = 32 and TranId = " & intTranId), "allowed")
        Assert.AreEqual("Come in", TestDatabase.Scalar("Select Response from TBL_TransactionSub where TranId = " & intTranId))
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_VisitorInbox")), "inbox row removed")
        ' Like with ##:##:## ?M accepts a 12-hour time such as 03:07:45 PM, so a 24-hour value
        ' such as 15:07:45 would fail this check.
        Assert.IsTrue(CStr(TestDatabase.Scalar("Select ResTime from TBL_Response where ResAction = 'Authorization request accepted'")) Like "##:##:## ?M", "history time")
        Dim frmResponse As frm_ResponseMessage = WaitForForm(Of frm_ResponseMessage)()
        ' The gate's text joins the answer word, the visitor's name and the typed response in
        ' brackets.
        Assert.AreEqual("Allow Ravi Kumar (Come in)", frmResponse.lblMessage.Text, "1100110011 at the gate")
        ' Armed before the link is clicked because the entry opens from that click; closing it
        ' records its TranId in intEntryId.
        CloseGatePassEntryWhenShown()
        ClickLink(frmResponse.lblMessage)
        Assert.AreEqual(intTranId, intEntryId, "gate pass entry of the visit")
    End Sub

    <Test()>
    Public Sub DoNotAllowReachesTheGateAndOpensNoGatePass()
        Dim intTranId As Integer = LoginAndRaiseRequest()
        Answer(Sub(frmReq) frmReq.cmdDoNotAllow.PerformClick())
        ' A denial also clears AuthoRequest, but it moves the status to 31 instead of keeping the
        ' 32 an allowed request keeps.
        Assert.AreEqual(31, CInt(TestDatabase.Scalar("Select VisitorStatusId from TBL_Transaction where AuthoRequest = 0 and TranId = " & intTranId)), "rejected")
        Dim frmResponse As frm_ResponseMessage = WaitForForm(Of frm_ResponseMessage)()
        Assert.AreEqual("Do not allow Ravi Kumar", frmResponse.lblMessage.Text)
        ClickLink(frmResponse.lblMessage)
        ' For a denial the link only closes the message.
        Assert.IsTrue(frmResponse.IsDisposed, "message closed")
        ' Dialogs.Texts holds "[form frm_GatePassEntry]" once that form has been shown, so its
        ' absence proves no entry opened.
        Assert.IsFalse(Dialogs.Texts.Contains("[form frm_GatePassEntry]"), "no gate pass entry")
    End Sub

    <Test()>
    Public Sub AnUnreadResponseRemindsOnlyAsOftenAsSet()
        TestDatabase.Create()
        ' One second shown, one second hidden and a count of 2 mean the response appears twice in
        ' all: the first showing and one reminder.
        TestDatabase.Execute("Update TBL_Parameters set MessageDisplayTime = 1, MessageHideTime = 1, MessageReminderCount = 2")
        ' blnNewDatabase is False because a new database would undo the parameter update just
        ' made.
        LoginAndRaiseRequest(False, False)
        Answer(Sub(frmReq) frmReq.cmdDoNotAllow.PerformClick())
        Dim frmResponse As frm_ResponseMessage = WaitForForm(Of frm_ResponseMessage)()
        ' WaitFor keeps the UI running while it polls, so the form's own timers can hide and show
        ' it.
        Assert.IsTrue(Dialogs.WaitFor(Function() Not frmResponse.Visible), "hidden after the display time")
        Assert.IsTrue(Dialogs.WaitFor(Function() frmResponse.Visible), "shown again as a reminder")
        Assert.IsTrue(Dialogs.WaitFor(Function() Not frmResponse.Visible), "hidden again")
        ' A False result from WaitFor with 4 as its limit shows that no third appearance came in
        ' that time.
        Assert.IsFalse(Dialogs.WaitFor(Function() frmResponse.Visible, 4), "shown twice in all")
        ClickLink(frmResponse.lblMessage)
    End Sub

    <Test()>
    Public Sub ForwardSendsTheRequestToTheChosenColleague()
        ' True adds Security Guard as user 2, the colleague the forward list offers.
        Dim intTranId As Integer = LoginAndRaiseRequest(True)
        Answer(Sub(frmReq)
                   frmReq.chkForwardTo.Checked = True
                   frmReq.cmbForwardTo.SelectedValue = 2
                   frmReq.cmdForward.PerformClick()
               End Sub)
        Dim frmMsg As frm_AuthorizationMessage = WaitForForm(Of frm_AuthorizationMessage)()
        Assert.AreEqual("You have a Visitor [Forwarded by : Administrator]", frmMsg.lblMessage.Text, "forwarded 1010101010")
        ' ResponseUser records the colleague the request went to; a forward does not answer the
        ' request, so AuthoRequest stays set.
        Assert.AreEqual("Security Guard", TestDatabase.Scalar("Select ResponseUser from TBL_Response where ResAction = 'Authorization request forwarded' and TranId = " & intTranId))
        Assert.AreEqual(True, TestDatabase.Scalar("Select AuthoRequest from TBL_Transaction where TranId = " & intTranId), "still pending")
    End Sub

    <Test()>
    Public Sub AnUnansweredRequestRemindsThenGoesToTheAbsenceDelegate()
        TestDatabase.Create()
        TestDatabase.Execute("Update TBL_Parameters set MessageDisplayTime = 1, MessageHideTime = 1, MessageReminderCount = 2")
        Dim intTranId As Integer = LoginAndRaiseRequest(True, False)
        ' MyAbsenceCallId 2 makes Security Guard Admin's absence delegate; it is set after the
        ' request is raised and before its reminders run out.
        TestDatabase.Execute("Update tbl_Users set MyAbsenceCallId = 2 where UserId = 1")
        Dim frmFirst As frm_AuthorizationMessage = WaitForForm(Of frm_AuthorizationMessage)()
        Assert.IsTrue(Dialogs.WaitFor(Function() Not frmFirst.Visible), "hidden after the display time")
        Assert.IsTrue(Dialogs.WaitFor(Function() frmFirst.Visible), "shown again as a reminder")
        ' After the count of 2 showings the first popup is disposed, not only hidden, which is
        ' what lets the next WaitForForm pass over it.
        Assert.IsTrue(Dialogs.WaitFor(Function() frmFirst.IsDisposed), "gone after the last reminder")
        Dim frmForwarded As frm_AuthorizationMessage = WaitForForm(Of frm_AuthorizationMessage)()
        Assert.AreEqual("You have a Visitor [Auto Response From : Administrator]", frmForwarded.lblMessage.Text, "sent on to the delegate")
        ' Here the Tag's second part is the label text, where a first request carries a blank.
        Assert.AreEqual(intTranId & Chr(255) & frmForwarded.lblMessage.Text, frmForwarded.Tag)
    End Sub

    <Test()>
    Public Sub WithTheDelegateAwayTheGateHearsTheEmployeeIsNotAvailable()
        TestDatabase.Create()
        ' With a count of 1 and no delegate set, the unanswered request ends after one showing and
        ' the gate is told the employee is not available.
        TestDatabase.Execute("Update TBL_Parameters set MessageDisplayTime = 1, MessageReminderCount = 1")
        LoginAndRaiseRequest(False, False)
        Dim frmResponse As frm_ResponseMessage = WaitForForm(Of frm_ResponseMessage)()
        Assert.AreEqual("Administrator is not available", frmResponse.lblMessage.Text)
        ClickLink(frmResponse.lblMessage)
        Assert.IsFalse(Dialogs.Texts.Contains("[form frm_GatePassEntry]"), "no gate pass entry")
    End Sub

    <Test()>
    Public Sub TheGridsAllowAndDenyAnswerInOneWaySmsMode()
        TestDatabase.Create()
        ' Network messaging is turned off and one-way SMS turned on, the mode in which the grid's
        ' Allow and Deny items are expected to be offered.
        TestDatabase.Execute("Update TBL_Parameters set ThroughNetwork = 0, Through1WaySMS = 1")
        LoginAndRaiseRequest(False, False)
        ' A second request, so each grid answer must pick its own row by visitor name.
        RaiseRequest("Asha Rao")
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Authorization")
        Assert.IsTrue(frmGrid.mnuallow.Available And frmGrid.mnuDeny.Available, "Allow and Deny offered")
        ' Armed before Allow, which opens the gate pass entry; Deny opens none.
        CloseGatePassEntryWhenShown()
        GridAnswer(frmGrid, "Ravi Kumar", frmGrid.mnuallow, Sub(frmReq) frmReq.cmdAllow.PerformClick())
        GridAnswer(frmGrid, "Asha Rao", frmGrid.mnuDeny, Sub(frmReq) frmReq.cmdDoNotAllow.PerformClick())
        ' The allowed row is found by visitor name because two requests exist; its TranId must
        ' match the one the gate pass entry was opened with.
        Assert.AreEqual(intEntryId, CInt(TestDatabase.Scalar("Select TR.TranId from TBL_Transaction TR, TBL_VisitorMaster VM where VM.VisitorId = TR.VisitorId and VM.VisitorName = 'Ravi Kumar' and VisitorStatusId = 32 and AuthoRequest = 0")), "allowed, then its gate pass entry")
        Assert.AreEqual(31, CInt(TestDatabase.Scalar("Select VisitorStatusId from TBL_Transaction TR, TBL_VisitorMaster VM where VM.VisitorId = TR.VisitorId and VM.VisitorName = 'Asha Rao'")), "denied")
    End Sub

    <Test()>
    Public Sub VisitorsInYourAbsenceListsTheRequestAndAnswersIt()
        TestDatabase.Create()
        ' A display time of 2 with one showing keeps the popup up long enough for the inbox to be
        ' opened while the request is still live.
        TestDatabase.Execute("Update TBL_Parameters set MessageDisplayTime = 2, MessageReminderCount = 1")
        ArrangeGateUser()
        TestSession.Login("Admin", "admin", "Main Gate")
        RaiseRequest("Ravi Kumar")
        ' Waiting for the popup makes sure the request has been delivered before the inbox list is
        ' read.
        WaitForForm(Of frm_AuthorizationMessage)()
        TestSession.MainForm.mnuVisitorsInAbsence.PerformClick()
        Dim frmInbox As frm_VisitorInbox = Application.OpenForms.OfType(Of frm_VisitorInbox)().First()
        Assert.AreEqual("Ravi Kumar", frmInbox.dtgVisitorInbox.Item("Visitor Name", 0).Value)
        Dim objRead As Object = Nothing
        ' Registered before the double-click that opens the request; IsRead is read inside the
        ' handler, while the row still exists, because Allow removes it.
        Dialogs.OnForm("frm_AuthorizationRequest", Sub(f)
                                                       objRead = TestDatabase.Scalar("Select IsRead from tbl_VisitorInbox")
                                                       DirectCast(f, frm_AuthorizationRequest).cmdAllow.PerformClick()
                                                   End Sub)
        ' Calls DataGridView's protected OnCellDoubleClick by reflection for column 1 of row 0,
        ' raising CellDoubleClick as a user's double-click would.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmInbox.dtgVisitorInbox, {New DataGridViewCellEventArgs(1, 0)})
        Assert.AreEqual(True, objRead, "marked read when opened")
        Assert.AreEqual(0, frmInbox.dtgVisitorInbox.RowCount, "answered, so no longer in the list")
        Assert.AreEqual(False, TestDatabase.Scalar("Select AuthoRequest from TBL_Transaction"))
        Assert.IsFalse(Dialogs.WaitFor(Function() Application.OpenForms.OfType(Of frm_ResponseMessage)().Any(Function(f) f.lblMessage.Text.EndsWith("not available")), 4), "its popup ended, so the gate hears only the answer")
    End Sub

    <Test()>
    Public Sub AnAutoAuthorizingEmployeeSkipsTheRequest()
        TestDatabase.Create()
        ' IsAutoAuthorize 1 makes Admin an employee whose visitors need no answer.
        TestDatabase.Execute("Update tbl_Users set IsAutoAuthorize = 1 where UserId = 1")
        ArrangeGateUser()
        TestSession.Login("Admin", "admin", "Main Gate")
        ' Armed before the request is raised because auto-authorization goes straight to the gate
        ' pass entry from the send.
        CloseGatePassEntryWhenShown()
        Dim intTranId As Integer = RaiseRequest("Ravi Kumar")
        Assert.AreEqual(intTranId, intEntryId, "straight to the gate pass entry")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_VisitorInbox")), "no inbox row")
        ' The condition never holds, so this only lets the UI run for 1, giving any stray popup
        ' time to arrive before the check below.
        Dialogs.WaitFor(Function() False, 1)
        Assert.IsFalse(Application.OpenForms.OfType(Of frm_AuthorizationMessage)().Any(), "no request sent")
    End Sub

    <Test()>
    Public Sub AnAwayEmployeesRequestGoesToTheDelegateAndWaitsInTheirInbox()
        TestDatabase.Create()
        ' Ravi Sharma is user 2, offline with StatusId 2 and MyAbsenceCallId 1, so Admin is his
        ' delegate.
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress, ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize, MyAbsenceCallId) " &
                             "values ('Ravi', '', 0, 'Ravi Sharma', 9, 4, '', '', '', '', 2, 1, 22, 0, 0, 1)")
        ArrangeGateUser()
        TestSession.Login("Admin", "admin", "Main Gate")
        Dim intTranId As Integer = RaiseRequest("Asha Rao", 2)
        ' The transaction is redirected to the delegate, while the inbox row stays with the away
        ' employee so he can see it on return.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select MainEmpToMeetId from TBL_Transaction where TranId = " & intTranId)), "the delegate is to meet")
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select UserId from tbl_VisitorInbox where TranId = " & intTranId)), "in the away employee's inbox")
        Assert.AreEqual(intTranId & Chr(255) & " " & Chr(255) & "Admin", WaitForForm(Of frm_AuthorizationMessage)().Tag, "sent to the delegate")
    End Sub

    <Test()>
    Public Sub AForwardedResponseOfAnyLengthArrivesWhole()
        ' 13 characters of code and id, then the response, " :- " and "Admin": 64 and 128 in all.
        LoginAndRaiseRequest(True)
        For Each intLength As Integer In {42, 106}
            Dim strResponse As String = New String("x"c, intLength)
            Answer(Sub(frmReq)
                       frmReq.txtResponse.Text = strResponse
                       frmReq.chkForwardTo.Checked = True
                       frmReq.cmbForwardTo.SelectedValue = 2
                       frmReq.cmdForward.PerformClick()
                   End Sub)
            Assert.AreEqual(strResponse & " :- Admin", WaitForForm(Of frm_AuthorizationMessage)().lblMessage.Text, intLength & " characters")
        Next
    End Sub

    ''' <summary>
    ''' Admin at the Main Gate raises a request for Ravi Kumar to meet himself. blnColleague adds
    ''' Security Guard (user 2), a gate user online at 127.0.0.1; blnNewDatabase False keeps the
    ''' database the test arranged.
    ''' </summary>
    Private Function LoginAndRaiseRequest(Optional ByVal blnColleague As Boolean = False, Optional ByVal blnNewDatabase As Boolean = True) As Integer
        ' The new database comes first, so every later insert and the login act on it.
        If blnNewDatabase Then TestDatabase.Create()
        ArrangeGateUser()
        If blnColleague Then
            TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress, ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize) " &
                                 "values ('Security', '', 1, 'Security Guard', 9, 8, '', '127.0.0.1', '', '', 1, 1, 22, 0, 0)")
        End If
        TestSession.Login("Admin", "admin", "Main Gate")
        ' The returned TranId is read from the database after the send, not from any form.
        Return RaiseRequest("Ravi Kumar")
    End Function

    ''' <summary>Admin keeps the Main Gate as well.</summary>
    Private Sub ArrangeGateUser()
        TestDatabase.Execute("Update tbl_Users set IsGateUser = 1 where UserId = 1")
        ' Run once per database: each caller uses it right after a new or freshly arranged
        ' database, since it inserts the gate link row every time.
        TestDatabase.Execute("Insert into TBL_GateUser (GateID, UserID) values (1, 1)")
    End Sub

    ''' <summary>
    ''' Transaction › Authorization › New: a visitor of Acme Tools to meet the Administrator (or
    ''' intPersonToMeet) for an hour, sent; returns the new TranId.
    ''' </summary>
    Private Function RaiseRequest(ByVal strVisitor As String, Optional ByVal intPersonToMeet As Integer = 1) As Integer
        TestSession.MainForm.mnuAuthorization.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Authorization")
        ' Registered before mnuNew is clicked at the end, so the handler is ready when
        ' frm_Authorization opens from that click.
        Dialogs.OnForm("frm_Authorization", Sub(f)
                                                Dim frmAuth As frm_Authorization = DirectCast(f, frm_Authorization)
                                                frmAuth.cmbOrganization.Text = "Acme Tools"
                                                frmAuth.cmbVisitorName.Text = strVisitor
                                                frmAuth.cmbPersonTomeet.SelectedValue = intPersonToMeet
                                                ' 0100 is entered through Dialogs.TypeInto rather
                                                ' than set on Text, so the box's own input handling
                                                ' sees it.
                                                Dialogs.TypeInto(frmAuth.txtExpectedDuration, "0100")
                                                frmAuth.cmbVisitType.SelectedValue = 12
                                                frmAuth.cmbVisitorType.SelectedValue = 16
                                                frmAuth.cmbPurpose.Text = "Audit"
                                                frmAuth.btnSend.PerformClick()
                                            End Sub)
        frmGrid.mnuNew.PerformClick()
        ' The highest TranId is the request just sent; isnull turns an empty table into 0, so a
        ' send that saved nothing returns 0 instead of failing in CInt.
        Return CInt(TestDatabase.Scalar("Select isnull(max(TranId), 0) from TBL_Transaction"))
    End Function

    ''' <summary>
    ''' Closes the gate pass entry as soon as it opens and keeps its TranId in
    ''' intEntryId; a timer of its own reaches it also when it opens inside another dialog's answer.
    ''' </summary>
    Private Sub CloseGatePassEntryWhenShown()
        ' A Tick-based Timer raises its event on the UI thread, so the tick can read and close
        ' forms; it polls every 100 ms.
        Dim tmrEntry As New Timer With {.Interval = 100}
        ' Shared by the OnForm handler and the timer; stopping the timer first keeps it from
        ' catching a later entry once this one has been caught.
        Dim actClose As Action(Of Form) = Sub(f)
                                              tmrEntry.Stop()
                                              intEntryId = DirectCast(f, frm_GatePassEntry).intRowId
                                              f.Close()
                                          End Sub
        Dialogs.OnForm("frm_GatePassEntry", actClose)
        AddHandler tmrEntry.Tick, Sub()
                                      ' Only a visible entry counts, so a form that is already
                                      ' closing is not caught twice.
                                      Dim frmEntry As frm_GatePassEntry = Application.OpenForms.OfType(Of frm_GatePassEntry)().FirstOrDefault(Function(f) f.Visible)
                                      If frmEntry IsNot Nothing Then actClose(frmEntry)
                                  End Sub
        tmrEntry.Start()
    End Sub

    ''' <summary>Waits for the next form of type T the listener opens, and returns it.</summary>
    Private Function WaitForForm(Of T As Form)() As T
        Dim frmFound As T = Nothing
        Assert.IsTrue(Dialogs.WaitFor(Function()
                                          ' Only visible, undisposed forms count, so a popup
                                          ' hidden between reminders or already disposed is passed
                                          ' over until a showing one appears.
                                          frmFound = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso Not f.IsDisposed)
                                          Return frmFound IsNot Nothing
                                      End Function), GetType(T).Name & " shown")
        Return frmFound
    End Function

    ''' <summary>Opens the request from its popup's link and answers it with actAnswer.</summary>
    Private Sub Answer(ByVal actAnswer As Action(Of frm_AuthorizationRequest))
        Dim frmMsg As frm_AuthorizationMessage = WaitForForm(Of frm_AuthorizationMessage)()
        ' Registered before the link click because the request form opens from that click.
        Dialogs.OnForm("frm_AuthorizationRequest", Sub(f) actAnswer(DirectCast(f, frm_AuthorizationRequest)))
        ClickLink(frmMsg.lblMessage)
    End Sub

    ''' <summary>Chooses the visitor's row in the grid and answers it through mnuItem.</summary>
    Private Sub GridAnswer(ByVal frmGrid As frm_MasterGrid, ByVal strVisitor As String, ByVal mnuItem As ToolStripMenuItem, ByVal actAnswer As Action(Of frm_AuthorizationRequest))
        ' First throws when no row has that visitor, so a missing request fails at this lookup.
        Dim rowVisit As DataGridViewRow = frmGrid.dtgMainGrid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Visitor Name").Value) = strVisitor)
        ' Setting CurrentCell selects the row the menu item then acts on; column 1 is simply a
        ' cell in it.
        frmGrid.dtgMainGrid.CurrentCell = rowVisit.Cells(1)
        mnuItem.PerformClick()
        ' The request form is found by waiting and then answered directly with actAnswer.
        actAnswer(WaitForForm(Of frm_AuthorizationRequest)())
    End Sub

    ''' <summary>Clicks a link label as a user does, through its LinkClicked handler.</summary>
    Private Sub ClickLink(ByVal lnkLabel As LinkLabel)
        ' Invokes LinkLabel's protected OnLinkClicked by reflection with the label's first link,
        ' raising LinkClicked without a mouse; a label with no links would throw at Links(0).
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lnkLabel, {New LinkLabelLinkClickedEventArgs(lnkLabel.Links(0))})
    End Sub
End Class
