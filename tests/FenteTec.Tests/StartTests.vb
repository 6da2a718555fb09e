' Drives the program's start-up through its own forms: the first-run Data Connection window, the
' login window and the main window's menus. Each outcome is checked against the database through
' TestDatabase and against the message-box texts that Dialogs records. Most tests begin from
' TestDatabase.Create, which gives a fresh database and its settings file. The first-run tests
' instead call TestDatabase.Drop and register a Dialogs.OnForm handler before opening the login,
' so the handler fills in the Data Connection window when the program shows it. Several assertions
' then read the shared state in CALVAVEXLib that the login leaves behind: user id, gate, and the
' admin and demo flags.
Imports System.IO
Imports FenteTec

''' <summary>
''' The first run, the login and the shell.
''' </summary>
Public Class StartTests

    ''' <summary>Fills the first run's Data Connection window with strServer and strPassword and presses OK.</summary>
    Private Shared Sub SaveDataConnection(ByVal f As Form, ByVal strServer As String, ByVal strPassword As String)
        ' The form arrives as a plain Form from the Dialogs.OnForm callback, so it is cast to
        ' reach its boxes. The user id is always the test login and only the server and password
        ' vary, which lets the wrong-password test reuse this helper for both of its saves.
        Dim frmData As frm_DataPath = DirectCast(f, frm_DataPath)
        frmData.txtServerName.Text = strServer
        frmData.txtUserID.Text = TestDatabase.strUser
        frmData.txtPassword.Text = strPassword
        ' PerformClick raises Click at once, so whatever the save does (writing GatePass.ini,
        ' making the database or showing an error) has happened before this Sub returns.
        frmData.btnSave.PerformClick()
    End Sub

    ''' <summary>Starts a first run on strServer: the login window opened after the database was made.</summary>
    Private Shared Function FirstRun(ByVal strServer As String) As frm_Enter
        TestDatabase.Drop()
        ' The handler is registered before OpenLogin because the Data Connection window comes up
        ' while the login window loads. Registering it afterwards would leave that window
        ' unanswered.
        Dialogs.OnForm("frm_DataPath", Sub(f) SaveDataConnection(f, strServer, TestDatabase.strPassword))
        Return TestSession.OpenLogin()
    End Function

    ''' <summary>The gate user Guard (password guard) at Main Gate.</summary>
    Friend Shared Sub AddGateUser()
        ' The password goes through the program's own EncriptUsernamePassword so the login's
        ' comparison matches. The next two inserts find the new UserId by UserName, so they rely
        ' on 'Guard' being the only row with that name. GateID 1 is the gate the gate-login tests
        ' expect back in intGateID.
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, SiteID) values ('Guard', '" & New clsFunctions().EncriptUsernamePassword("guard") & "', 1, 'Gate Guard', 22)")
        TestDatabase.Execute("Insert into TBL_GroupUsers (GroupId, UserId) select 2, UserId from tbl_Users where UserName = 'Guard'")
        TestDatabase.Execute("Insert into TBL_GateUser (GateID, UserID) select 1, UserId from tbl_Users where UserName = 'Guard'")
    End Sub

    <Test()>
    Public Sub FirstRunAsksForTheServerCreatesTheDatabaseAndShowsTheLogin()
        Dim frmLogin As frm_Enter = FirstRun(TestDatabase.strServer)
        Assert.IsTrue(File.Exists(Path.Combine(Application.StartupPath, "GatePass.ini")), "GatePass.ini written")
        ' Data63 is the data version the other tests also expect from a freshly made database,
        ' including the version check below and the upgrade tests.
        Assert.AreEqual("Data63", TestDatabase.Scalar("Select DataVersion from TBL_Parameters"))
        Assert.IsTrue(frmLogin.Visible, "login window shown")
        ' The test expects the demo flag to be set after a first run on this machine, as the
        ' assertion text states.
        Assert.IsTrue(CALVAVEXLib.DemoVersion, "the refused lock makes it a demo")
    End Sub

    <Test()>
    Public Sub AdminLogsInAndTheMainWindowOpensInDemoMode()
        TestDatabase.Create()
        ' Login returns its login window so the test can see that a successful login hides it
        ' rather than leaving it up.
        Dim frmLogin As frm_Enter = TestSession.Login("Admin", "admin")
        Assert.IsTrue(TestSession.MainForm.Visible, "main window shown")
        Assert.IsFalse(frmLogin.Visible, "login window hidden")
        Assert.IsTrue(CALVAVEXLib.blnIsAdmin, "Admin is in an administrator group")
        ' StatusId 1 is what the test reads as online; LogOffMarksTheUserOfflineAndShowsTheLogin
        ' expects 2 after logging off.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select StatusId from tbl_Users where UserName = 'Admin'")), "Admin marked online")
    End Sub

    <Test()>
    Public Sub AWrongPasswordAndAnEmptyUserNameAreRefused()
        TestDatabase.Create()
        Dim frmLogin As frm_Enter = TestSession.Login("Admin", "wrong")
        ' Comparing against GetErrorMsg ties the check to the message code, not its wording.
        ' LastOrDefault gives Nothing when no message appeared, which fails the assertion.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E29"), Dialogs.Texts.LastOrDefault(), "wrong password")
        Assert.IsFalse(TestSession.MainForm.Visible, "no main window")
        ' The same login window is reused: it stays open after the refusal, so clearing the name
        ' and pressing OK again reaches the empty-name check.
        frmLogin.txtUserName.Text = ""
        frmLogin.cmdOK.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E27"), Dialogs.Texts.LastOrDefault(), "empty user name")
    End Sub

    <Test()>
    Public Sub AGateUserLogsInAtTheirGateAndSeesOnlyTheirMenus()
        TestDatabase.Create()
        AddGateUser()
        ' The gate name is typed into cmbGate before the password, in the order TestSession.Login
        ' sets the fields.
        TestSession.Login("Guard", "guard", "Main Gate")
        Assert.IsTrue(TestSession.MainForm.Visible, "main window shown")
        Assert.AreEqual(1, CALVAVEXLib.intGateID, "gate chosen")
        Assert.IsTrue(CALVAVEXLib.blnIsGateUser, "gate user")
        Assert.IsFalse(TestSession.MainForm.mnuSystem.Visible, "the System menu is the administrators'")
    End Sub

    <Test()>
    Public Sub AGateUserMadeInTheFirstRunFindsTheirGateAtTheNextLogin()
        ' The first run's login window is hidden, not used. The next Login opens a new window
        ' whose Load runs after Guard exists.
        FirstRun(TestDatabase.strServer).Hide()
        AddGateUser()
        Dim frmLogin As frm_Enter = TestSession.Login("Guard", "guard")
        ' The test never sets cmbGate here, so Main Gate must come from the login window looking
        ' up Guard's gate.
        Assert.AreEqual("Main Gate", frmLogin.cmbGate.Text, "the user's gate offered")
        Assert.IsTrue(TestSession.MainForm.Visible, "main window shown")
        Assert.AreEqual(1, CALVAVEXLib.intGateID, "gate chosen")
    End Sub

    <Test()>
    Public Sub AWrongPasswordAtTheFirstRunKeepsTheDataConnectionWindowOpen()
        TestDatabase.Drop()
        Dim blnKept As Boolean
        ' The failed connection's message box is answered with Retry, so the program shows the
        ' Data Connection window again instead of ending the run.
        Dialogs.Answer(DialogResult.Retry)
        Dialogs.OnForm("frm_DataPath", Sub(f)
                                           SaveDataConnection(f, TestDatabase.strServer, "wrong")
                                           ' Read straight after the failed save: the window must
                                           ' still be visible and no GatePass.ini may have been
                                           ' written.
                                           blnKept = f.Visible AndAlso Not File.Exists(Path.Combine(Application.StartupPath, "GatePass.ini"))
                                           ' A wrong setting left behind would end the run: this test fails instead.
                                           If Not blnKept Then CALVAVEXLib.WriteToINIFile(TestDatabase.strUser, TestDatabase.strPassword, TestDatabase.strServer, True)
                                           ' The second save, with the right password, lets the
                                           ' first run finish, so OpenLogin returns and the
                                           ' database is made.
                                           SaveDataConnection(f, TestDatabase.strServer, TestDatabase.strPassword)
                                       End Sub)
        TestSession.OpenLogin()
        Assert.IsTrue(blnKept, "nothing written, the window still open")
        ' FirstOrDefault, since the connection error is expected to be the first text recorded in
        ' this test.
        Assert.AreEqual(CALVAVEXLib.strServerAndConnectionErrorMsg, Dialogs.Texts.FirstOrDefault(), "the server message")
        Assert.AreEqual("Data63", TestDatabase.Scalar("Select DataVersion from TBL_Parameters"), "made with the corrected password")
    End Sub

    <Test()>
    Public Sub TheFirstRunsServerNameFromTheReadmeOffersTheBackup()
        ' The machine's own host name is given as the server instead of 127.0.0.1. The test
        ' expects that choice to make the backup menu item and toolbar button available.
        FirstRun(Net.Dns.GetHostName())
        TestSession.Login("Admin", "admin")
        Assert.IsTrue(TestSession.MainForm.mnuBackupRestore.Available, "Utility > Backup/Restore Database")
        Assert.IsTrue(TestSession.MainForm.tbBackupDatabase.Available, "the toolbar button")
    End Sub

    <Test()>
    Public Sub LogOffMarksTheUserOfflineAndShowsTheLogin()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuLogOff.PerformClick()
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select StatusId from tbl_Users where UserName = 'Admin'")), "offline")
        Assert.IsFalse(TestSession.MainForm.Visible, "main window hidden")
        ' Log Off opens a new login window rather than reusing the one Login returned, so it is
        ' looked for among Application.OpenForms.
        Assert.IsTrue(Application.OpenForms.OfType(Of frm_Enter).Any(Function(f) f.Visible), "a new login window")
    End Sub

    <Test()>
    Public Sub AboutAndTheWindowsMenuArrangeAndCloseTheOpenWindows()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dim blnAbout As Boolean = False
        Dialogs.OnForm("frm_About", Sub(f)
                                        blnAbout = True
                                        Dim lblClose As LinkLabel = DirectCast(f, frm_About).lblClose
                                        ' LinkLabel has no PerformClick, so its protected
                                        ' OnLinkClicked is invoked by reflection with the first
                                        ' link, raising LinkClicked as a real click would.
                                        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lblClose, {New LinkLabelLinkClickedEventArgs(lblClose.Links(0))})
                                    End Sub)
        TestSession.MainForm.mnuExitAboutUs.PerformClick()
        Assert.IsTrue(blnAbout, "About shown")
        ' While About is shown the main window is expected to be disabled; Enabled being True
        ' afterwards shows that the Close link gave it back.
        Assert.IsTrue(TestSession.MainForm.Enabled, "About's Close link hands the main window back")
        TestSession.MainForm.mnuHistory.PerformClick()
        TestSession.MainForm.mnuCategories.PerformClick()
        ' The children are captured before the window commands so the later checks still reach
        ' them after Close All has disposed them and removed them from MdiChildren.
        Dim frmChildren() As Form = TestSession.MainForm.MdiChildren
        Assert.AreEqual(2, frmChildren.Length, "two windows open")
        TestSession.MainForm.mnuCascade.PerformClick()
        ' Cascade and Tile Vertically are only exercised; no layout is asserted, only that
        ' Minimize All leaves each captured child minimised.
        TestSession.MainForm.mnuTileVertically.PerformClick()
        TestSession.MainForm.mnuMinimizeAll.PerformClick()
        Assert.IsTrue(frmChildren.All(Function(f) f.WindowState = FormWindowState.Minimized), "all minimised")
        TestSession.MainForm.mnuCloseAll.PerformClick()
        Assert.IsTrue(frmChildren.All(Function(f) f.IsDisposed), "all closed")
    End Sub

    <Test()>
    Public Sub SetIPStoresThisPCsAddressForTheUser()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' IPAddress is cleared first so the final assertion can only pass if Set IP wrote the
        ' address.
        TestDatabase.Execute("Update tbl_Users set IPAddress = '' where UserName = 'Admin'")
        Dialogs.OnForm("frm_SetIP", Sub(f)
                                        Dim frmIP As frm_SetIP = DirectCast(f, frm_SetIP)
                                        frmIP.cmbIPList.SelectedIndex = frmIP.cmbIPList.FindStringExact("127.0.0.1")
                                        frmIP.btnSave.PerformClick()
                                    End Sub)
        TestSession.MainForm.mnuSetIP.PerformClick()
        Assert.AreEqual("127.0.0.1", TestDatabase.Scalar("Select IPAddress from tbl_Users where UserName = 'Admin'"))
    End Sub

    <Test()>
    Public Sub RememberMeLogsInByItselfAtTheNextStart()
        TestDatabase.Create()
        Dim frmLogin As frm_Enter = TestSession.OpenLogin()
        frmLogin.txtUserName.Text = "Admin"
        frmLogin.txtPassword.Text = "admin"
        ' Remember Me makes the login store a value in the current user's registry key, which is
        ' deleted in the Finally below.
        frmLogin.chkAutoLogin.Checked = True
        frmLogin.cmdOK.PerformClick()
        ' The session's windows are closed, and the database row and myUserId are reset, so only
        ' an automatic login at main can set them again.
        Dialogs.CloseAll()
        TestDatabase.Execute("Update tbl_Users set StatusId = 2, IPAddress = '' where UserName = 'Admin'")
        CALVAVEXLib.myUserId = 0
        ' CALVAVEXLib.main runs its own message loop, and the timer is the way out of it.
        Dim dtGiveUp As Date = Now.AddSeconds(30)
        Dim tmrStop As New Timer With {.Interval = 200}
        AddHandler tmrStop.Tick, Sub()
                                     ' AndAlso binds tighter than OrElse, so the loop ends when (a
                                     ' user id is set and the main form has a handle) or after 30
                                     ' seconds. With 200 ms ticks that is at most about 150
                                     ' checks.
                                     If CALVAVEXLib.myUserId <> 0 AndAlso TestSession.MainForm.IsHandleCreated OrElse Now > dtGiveUp Then Application.ExitThread()
                                 End Sub
        tmrStop.Start()
        Try
            CALVAVEXLib.main()
            tmrStop.Stop()
        Finally
            ' The remembered login is removed even when main throws, so no later test starts
            ' logged in by itself.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Microsoft\Internet Explorer\GMS\NIGOLOTUA")
        End Try
        ' myUserId 1 is Admin's id. If the 30 seconds run out, it stays 0 and this fails.
        Assert.AreEqual(1, CALVAVEXLib.myUserId, "Admin logged in")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select StatusId from tbl_Users where UserName = 'Admin'")), "online")
    End Sub

    <Test()>
    Public Sub TheDataVersionCheckPassesWithData63()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' CheckMe is called directly after login. The test expects it to run Timer3 every 50000 ms
        ' and raise no upgrade question while the database holds Data63.
        CALVAVEXLib.CheckMe()
        Assert.AreEqual(50000, TestSession.MainForm.Timer3.Interval, "checked every 50 seconds")
        Assert.IsTrue(TestSession.MainForm.Timer3.Enabled, "the check runs")
        ' Any looks over every text recorded in the test, so a New version message at any point
        ' fails it.
        Assert.IsFalse(Dialogs.Texts.Any(Function(t) t.Contains("New version")), "no upgrade asked")
    End Sub
End Class
