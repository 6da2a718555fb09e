' Exercises chat sessions, the Online Users tree and status broadcasts, with one program acting as
' both sender and receiver. Arrange sets up the users each test relies on and a login follows.
' Each test drives forms through buttons, menu items or events raised by reflection, then polls
' with WaitFor for the windows or tree texts the listener changes. Checks cover the chat tables,
' the chat window contents and the texts Dialogs recorded. Exits go through ExitAnsweringYes,
' which holds the main window open while the exit runs.
Imports FenteTec

''' <summary>
''' Chat, online users and presence. Every user's IP is 127.0.0.1, so the one running program
''' is both ends: a chat line or a status broadcast sent over TCP 9500 comes back to its own listener,
''' which the main window's timer polls while Dialogs.WaitFor lets the UI run.
''' </summary>
Public Class ChatTests

    <Test()>
    Public Sub SendMessageReachesTheUserAndTheSessionIsKept()
        Arrange()
        TestSession.Login("Admin", "admin")
        ' Registered before mnuChat, which opens the chat window; the handler sends and closes it,
        ' so a window that shows afterwards is the one the incoming line opened.
        Dialogs.OnForm("frm_ChatClient", Sub(f)
                                             Dim frmChat As frm_ChatClient = DirectCast(f, frm_ChatClient)
                                             ' Index 0 picks the first user offered, which the
                                             ' session row checked below expects to be user 2.
                                             frmChat.cmbMessageTo.SelectedIndex = 0
                                             frmChat.txtMessage.Text = "Where's the visitor?"
                                             frmChat.btnSend.PerformClick()
                                             f.Close()
                                         End Sub)
        TestSession.MainForm.mnuChat.PerformClick()
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSession where SessionId = 1 and FromUserId = 1 and ToUserId = 2")), "session with the user chosen")
        ' The apostrophe is stored as Chr(253), yet the window below shows it as an apostrophe
        ' again.
        Assert.AreEqual("Where" & Chr(253) & "s the visitor?", TestDatabase.Scalar("Select Message from tbl_ChatSessionDetails where SessionId = 1 and UserId = 1"), "line kept, quote replaced")
        ' The incoming window is told apart by strClickedUser holding the sender's user name.
        Dim frmIn As frm_ChatClient = WaitForChat(Function(c) c.strClickedUser = "Admin")
        Assert.AreEqual("Administrator", frmIn.cmbMessageTo.Text, "the window that 0101010101 opened answers the sender")
        Assert.AreEqual("Admin : Where's the visitor?", frmIn.RTBChat.Lines(0))

        frmIn.txtMessage.Text = "At the gate"
        frmIn.btnSend.PerformClick()
        ' Lines are split on line feed and blank ones ignored; three non-empty lines mean the
        ' answer has arrived, and it is checked as the third.
        Assert.IsTrue(Dialogs.WaitFor(Function() frmIn.RTBChat.Text.Split(vbLf(0)).Count(Function(l) l <> "") = 3), "the answer comes back over 9500")
        Assert.AreEqual("Admin : At the gate", frmIn.RTBChat.Lines(2), "shown in the same window")
        Assert.AreEqual(1, Application.OpenForms.OfType(Of frm_ChatClient)().Count(), "no second window")
        ' Both lines belong to session 1, so answering reused the session rather than starting a
        ' new one.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSessionDetails where SessionId = 1")), "the answer stays in the session")
    End Sub

    <Test()>
    Public Sub OnlineUsersListsTheOnlineGateUsersAndOpensOneChatEach()
        Arrange()
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Admin", "admin")
        Assert.AreEqual("Gate Users", frmOnline.TreeChat.Nodes(0).Text)
        Assert.AreEqual("Security Guard", NodeTexts(frmOnline.TreeChat.Nodes(0)), "offline Gate Two and the employee himself left out")
        ' Nodes(0).Nodes(0) is the first person under Gate Users, Security Guard.
        OpenChat(frmOnline, frmOnline.TreeChat.Nodes(0).Nodes(0))
        Dim frmChat As frm_ChatClient = WaitForChat(Function(c) True)
        Assert.AreEqual("Security Guard", frmChat.cmbMessageTo.Text)
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSession where FromUserId = 1 and ToUserId = 2")), "session with the chosen user")
        ' A second double-click on the same person must reuse the open window and session.
        OpenChat(frmOnline, frmOnline.TreeChat.Nodes(0).Nodes(0))
        Assert.AreEqual(1, Application.OpenForms.OfType(Of frm_ChatClient)().Count(), "the open chat is brought back")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSession")), "no second session")
    End Sub

    <Test()>
    Public Sub ExitTellsTheOthersWhoseOnlineUsersRefresh()
        Dim frmOnline As frm_OnlineUsers = ExitWhileGateTwoComesOnline(True)
        ' StatusId 2 is the offline status that exiting writes.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select StatusId from tbl_Users where UserName = 'Admin'")), "offline")
        ' Gate Two was set online only in the database, so it appears only when the broadcast
        ' makes the tree reload.
        Assert.IsTrue(Dialogs.WaitFor(Function() NodeTexts(frmOnline.TreeChat.Nodes(0)) = "Gate Two,Security Guard"), "0011001100 refreshed the tree")
    End Sub

    <Test()>
    Public Sub WithoutBroadcastUserStatusNoStatusIsSent()
        Dim frmOnline As frm_OnlineUsers = ExitWhileGateTwoComesOnline(False)
        ' The condition never holds; this lets the UI run for 2 so that any status message would
        ' have arrived.
        Dialogs.WaitFor(Function() False, 2)
        Assert.AreEqual("Security Guard", NodeTexts(frmOnline.TreeChat.Nodes(0)), "not refreshed")
    End Sub

    <Test()>
    Public Sub AGateUserSeesTheEmployeesByDepartmentAndTellsThemItsStatus()
        Arrange()
        TestDatabase.Execute("Update tbl_Users set StatusId = 1, IPAddress = '127.0.0.1' where UserName = 'Admin'")
        ' The password is stored through EncriptUsernamePassword, so logging in with "guard"
        ' matches it.
        TestDatabase.Execute("Update tbl_Users set StatusId = 2, Password = '" & New clsFunctions().EncriptUsernamePassword("guard") & "' where UserName = 'Security'")
        TestDatabase.Execute("Insert into TBL_GroupUsers (GroupId, UserId) values (2, 2)")
        TestDatabase.Execute("Insert into TBL_GateUser (GateID, UserID) values (1, 2)")
        TestDatabase.Execute("Insert into TBL_Categories (CategoryType, CategoryName) values ('User Status', 'In a meeting')")
        ' Ravi's StatusId is the new category's id, so the tree shows its name in brackets after
        ' his name.
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress, ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize) " &
                             "select 'Ravi', '', 0, 'Ravi Sharma', 9, 4, '', '', '', '', CategoryId, 1, 22, 0, 0 from TBL_Categories where CategoryName = 'In a meeting'")
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Security", "guard", "Main Gate")
        Assert.AreEqual("Employees", frmOnline.TreeChat.Nodes(0).Text)
        Assert.AreEqual("Administrator,Ravi Sharma (In a meeting)", NodeTexts(frmOnline.TreeChat.Nodes(0)))
        Assert.AreEqual("Total Employees : 2", frmOnline.PanelTotalUsers.Text)
        frmOnline.mnuDepartmentView.PerformClick()
        Assert.AreEqual("Accounts,Administration,Human Resources,Production,Purchase,Security", NodeTexts(frmOnline.TreeChat.Nodes(0)))
        ' In department view each department node holds its own people.
        Assert.AreEqual("Ravi Sharma (In a meeting)", NodeTexts(frmOnline.TreeChat.Nodes(0).Nodes(0)), "under the department")
        Assert.AreEqual("Administrator", NodeTexts(frmOnline.TreeChat.Nodes(0).Nodes(1)))

        ' Ravi is set online in the database only; his bracketed status goes away once the status
        ' sent on the guard's exit makes the tree reload.
        TestDatabase.Execute("Update tbl_Users set StatusId = 1 where UserName = 'Ravi'")
        ExitAnsweringYes()
        Assert.IsTrue(Dialogs.WaitFor(Function() NodeTexts(frmOnline.TreeChat.Nodes(0)) = "Administrator,Ravi Sharma"), "the gate user's status reached the online employee")
    End Sub

    <Test()>
    Public Sub ExitAnsweredNoKeepsTheUserOnline()
        Arrange()
        TestSession.Login("Admin", "admin")
        ' The answer is queued before the click that asks the exit question.
        Dialogs.Answer(DialogResult.No)
        TestSession.MainForm.cntxtExit.PerformClick()
        ' Status and address are joined into one string so one check covers both.
        Assert.AreEqual("1 127.0.0.1", TestDatabase.Scalar("Select convert(varchar, StatusId) + ' ' + IPAddress from tbl_Users where UserName = 'Admin'"), "still online at its address")
    End Sub

    <Test()>
    Public Sub AChatOpensWithAUserWhoseAddressIsNotKnown()
        Arrange()
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Admin", "admin")
        ' The address is cleared after the tree is filled, so the chat opens for a user whose
        ' address reads back as NULL.
        TestDatabase.Execute("Update tbl_Users set IPAddress = NULL where UserName = 'Security'")
        OpenChat(frmOnline, frmOnline.TreeChat.Nodes(0).Nodes(0))
        Assert.AreEqual("Security Guard", WaitForChat(Function(c) True).cmbMessageTo.Text)
        ' All recorded texts form the failure message, so a DBNull error shows what was said.
        Assert.IsFalse(Dialogs.Texts.Any(Function(t) t.Contains("DBNull")), String.Join(" | ", Dialogs.Texts))
    End Sub

    <Test()>
    Public Sub ADoubleClickWithNobodyChosenOpensNoChat()
        Arrange()
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Admin", "admin")
        ' Nothing selected, so the double-click has no person to open.
        OpenChat(frmOnline, Nothing)
        Assert.IsFalse(Application.OpenForms.OfType(Of frm_ChatClient)().Any(), "no chat")
    End Sub

    <Test()>
    Public Sub TheDemoAllowsAHundredChatSessions()
        Arrange()
        For intSession As Integer = 1 To 100
            ' Session ids 1 to 100 are taken, so the next chat opened is the hundred-and-first.
            TestDatabase.Execute("Insert into tbl_ChatSession values (" & intSession & ", 1, 2, '01-01-2024')")
        Next
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Admin", "admin")
        OpenChat(frmOnline, frmOnline.TreeChat.Nodes(0).Nodes(0))
        WaitForChat(Function(c) True).Close()
        Assert.AreEqual(101, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSession")), "the hundred-and-first")
        OpenChat(frmOnline, frmOnline.TreeChat.Nodes(0).Nodes(0))
        ' E04 is the message expected once that limit is reached; no window or session follows.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E04"), Dialogs.Texts.LastOrDefault())
        Assert.IsFalse(Application.OpenForms.OfType(Of frm_ChatClient)().Any(), "no chat")
        Assert.AreEqual(101, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSession")))
    End Sub

    <Test()>
    Public Sub NothingIsSentToAUserWhoWentOffline()
        Arrange()
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Admin", "admin")
        OpenChat(frmOnline, frmOnline.TreeChat.Nodes(0).Nodes(0))
        Dim frmChat As frm_ChatClient = WaitForChat(Function(c) True)
        ' Made offline after the window opened, so the check happens when sending, not when
        ' opening.
        TestDatabase.Execute("Update tbl_Users set StatusId = 2 where UserName = 'Security'")
        frmChat.txtMessage.Text = "Still there?"
        frmChat.btnSend.PerformClick()
        Assert.AreEqual("Security Guard is offline", Dialogs.Texts.LastOrDefault())
        ' Lets the UI run for 1 so a line that had been sent would have come back before the
        ' checks.
        Dialogs.WaitFor(Function() False, 1)
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_ChatSessionDetails")), "nothing kept")
        Assert.AreEqual("", frmChat.RTBChat.Text, "nothing shown or sent")
        Assert.AreEqual(1, Application.OpenForms.OfType(Of frm_ChatClient)().Count())
    End Sub

    ''' <summary>
    ''' A new database with the status broadcast on, the gate user Security Guard (user 2) online at
    ''' 127.0.0.1 and the gate user Gate Two (user 3) offline.
    ''' </summary>
    Private Sub Arrange(Optional ByVal blnBroadcast As Boolean = True)
        TestDatabase.Create()
        ' If turns the flag into the 1 or 0 the column expects.
        TestDatabase.Execute("Update TBL_Parameters set BroadcastUserStatus = " & If(blnBroadcast, 1, 0))
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress, ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize) " &
                             "values ('Security', '', 1, 'Security Guard', 9, 8, '', '127.0.0.1', '', '', 1, 1, 22, 0, 0)")
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, DesignationId, DepartmentId, Phone, IPAddress, ExtNo, MobileNo, StatusId, IsActive, SiteID, IsAuthorizer, IsAutoAuthorize) " &
                             "values ('Gate2', '', 1, 'Gate Two', 9, 8, '', '', '', '', 2, 1, 22, 0, 0)")
    End Sub

    ''' <summary>Logs in and opens Control Center › Online Users.</summary>
    Private Function LoginAndOpenOnlineUsers(ByVal strUser As String, ByVal strPassword As String, Optional ByVal strGate As String = "") As frm_OnlineUsers
        TestSession.Login(strUser, strPassword, strGate)
        TestSession.MainForm.mnuOnlineUsers.PerformClick()
        ' First throws if Online Users did not open, failing the test here.
        Return Application.OpenForms.OfType(Of frm_OnlineUsers)().First()
    End Function

    ''' <summary>
    ''' Admin has Online Users open when Gate Two comes online on another PC (without a message of its
    ''' own); then Admin exits from the tray and answers Yes to E44.
    ''' </summary>
    Private Function ExitWhileGateTwoComesOnline(ByVal blnBroadcast As Boolean) As frm_OnlineUsers
        Arrange(blnBroadcast)
        Dim frmOnline As frm_OnlineUsers = LoginAndOpenOnlineUsers("Admin", "admin")
        ' Gate Two comes online in the database only; no message is sent, so the tree can learn of
        ' it only by reloading.
        TestDatabase.Execute("Update tbl_Users set StatusId = 1, IPAddress = '127.0.0.1' where UserName = 'Gate2'")
        ExitAnsweringYes()
        Return frmOnline
    End Function

    ''' <summary>
    ''' Exits from the tray, answering Yes to E44. The test keeps the main window from closing, as
    ''' its closing ends the whole run.
    ''' </summary>
    Private Sub ExitAnsweringYes()
        ' Kept in a variable so that the same delegate can be removed after the exit.
        Dim hdlKeepOpen As FormClosingEventHandler = Sub(s, e) e.Cancel = True
        AddHandler TestSession.MainForm.FormClosing, hdlKeepOpen
        Dialogs.Answer(DialogResult.Yes)
        TestSession.MainForm.cntxtExit.PerformClick()
        ' Removed after the exit so the main window can close again when the run ends.
        RemoveHandler TestSession.MainForm.FormClosing, hdlKeepOpen
    End Sub

    ''' <summary>Double-clicks a person in the tree.</summary>
    Private Sub OpenChat(ByVal frmOnline As frm_OnlineUsers, ByVal nodUser As TreeNode)
        frmOnline.TreeChat.SelectedNode = nodUser
        ' Invokes Control's protected OnDoubleClick by reflection, raising the tree's DoubleClick
        ' with whatever node was selected, including none.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmOnline.TreeChat, {EventArgs.Empty})
    End Sub

    ''' <summary>Waits for a shown chat window that blnWanted accepts, and returns it.</summary>
    Private Function WaitForChat(ByVal blnWanted As Func(Of frm_ChatClient, Boolean)) As frm_ChatClient
        Dim frmFound As frm_ChatClient = Nothing
        Assert.IsTrue(Dialogs.WaitFor(Function()
                                          ' Modal windows are skipped, such as a chat window an
                                          ' OnForm handler is still filling.
                                          frmFound = Application.OpenForms.OfType(Of frm_ChatClient)().FirstOrDefault(Function(c) c.Visible AndAlso Not c.Modal AndAlso blnWanted(c))
                                          Return frmFound IsNot Nothing
                                      End Function), "chat window shown")
        Return frmFound
    End Function

    ''' <summary>The texts of a node's children, comma separated.</summary>
    Private Function NodeTexts(ByVal nodParent As TreeNode) As String
        ' A node with no children gives an empty string.
        Return String.Join(",", nodParent.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
    End Function
End Class
