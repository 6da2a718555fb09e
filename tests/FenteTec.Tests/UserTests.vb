' Drives the user-administration windows from the main menu and checks each result in tbl_Users,
' TBL_GroupUsers and TBL_GroupRights. The windows are the Users grid with its add/modify/delete
' form, Group Rights, Change Password, User Status, and a login against a directory server. Each
' test starts from TestDatabase.Create and usually logs in as Admin. A form the grid or menu opens
' is answered by a handler registered beforehand with Dialogs.OnForm or Dialogs.OnModal, which
' fills it in and presses Save. Grid waits for an MDI grid window by caption, and SelectRow and
' Tick find rows by their shown text. ClickCell clicks with the real mouse through xdotool where
' only a user's click takes the path being tested.
Imports FenteTec

''' <summary>
''' Users, groups and rights, passwords, active/inactive users and the directory login.
''' </summary>
Public Class UserTests

    ''' <summary>The grid window with this caption, once the menu has opened it.</summary>
    Private Shared Function Grid(ByVal strCaption As String) As frm_MasterGrid
        ' The grid may appear only after PerformClick returns, so WaitFor polls the MDI children
        ' for a grid with this caption. First then throws InvalidOperationException if none is
        ' there.
        Dialogs.WaitFor(Function() TestSession.MainForm.MdiChildren.OfType(Of frm_MasterGrid).Any(Function(f) f.Text = strCaption))
        Return TestSession.MainForm.MdiChildren.OfType(Of frm_MasterGrid).First(Function(f) f.Text = strCaption)
    End Function

    ''' <summary>Makes the grid row whose strColumn shows strValue the current row.</summary>
    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal strColumn As String, ByVal strValue As String)
        ' First throws when no row shows the value. Column 1 becomes the current cell, so it has
        ' to be visible, because CurrentCell refuses a hidden cell.
        grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(strColumn).Value) = strValue).Cells(1)
    End Sub

    ''' <summary>Ticks column intColumn of the row named strName (in column 1 or 2).</summary>
    Private Shared Sub Tick(ByVal grd As DataGridView, ByVal strName As String, Optional ByVal intColumn As Integer = 1)
        ' The row may carry the name in column 1 or column 2. For example, the users grid is
        ' matched on the full name 'clerk Name' that AddUser stores. Setting Value writes the cell
        ' directly, so no mouse events fire.
        grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = strName OrElse CStr(r.Cells(2).Value) = strName).Cells(intColumn).Value = True
    End Sub

    ''' <summary>Clicks the middle of a grid cell as a person does, through the X server (xdotool).</summary>
    Private Shared Sub ClickCell(ByVal grd As DataGridView, ByVal intColumn As Integer, ByVal intRow As Integer)
        ' Scrolling the row to the top first keeps it on screen, because GetCellDisplayRectangle
        ' returns an empty rectangle for a cell that is not displayed.
        grd.FirstDisplayedScrollingRowIndex = intRow
        Dim rctCell As Rectangle = grd.GetCellDisplayRectangle(intColumn, intRow, False)
        ' Centre of the cell, using integer division. For example, a cell at (40, 22) sized 100 by
        ' 22 is clicked at (90, 33) in grid coordinates, then turned into screen coordinates for
        ' xdotool.
        Dim ptAt As Point = grd.PointToScreen(New Point(rctCell.X + rctCell.Width \ 2, rctCell.Y + rctCell.Height \ 2))
        Process.Start("xdotool", "mousemove " & ptAt.X & " " & ptAt.Y & " click 1").WaitForExit()
        ' A condition that never holds makes WaitFor simply wait out its limit of 1, giving the
        ' form time to handle the click before the test goes on.
        Dialogs.WaitFor(Function() False, 1)
    End Sub

    Private Shared Sub AddUser(ByVal strName As String, ByVal strPassword As String)
        ' Inserts straight into tbl_Users with no group row. EmpFullName becomes the name followed
        ' by ' Name', which Tick later matches in the users grid.
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, EmpFullName, SiteID) values ('" & strName & "', '" & New clsFunctions().EncriptUsernamePassword(strPassword) & "', '" & strName & " Name', 22)")
    End Sub

    Private Shared Function UserCount() As Integer
        Return CInt(TestDatabase.Scalar("Select count(*) from tbl_Users"))
    End Function

    <Test()>
    Public Sub UsersAreAddedModifiedAndDeletedFromTheUsersGrid()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuUsers.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Users")
        Dialogs.OnForm("frm_NewUsers", Sub(f)
                                           Dim frmUser As frm_NewUsers = DirectCast(f, frm_NewUsers)
                                           frmUser.txtUserName.Text = "clerk"
                                           frmUser.txtPassword.Text = "clerk1"
                                           frmUser.txtFullName.Text = "Asha Rao"
                                           frmUser.cmbDepartment.Text = "Accounts"
                                           Tick(frmUser.dtgGroups, "User")
                                           frmUser.btnSave.PerformClick()
                                       End Sub)
        frmGrid.mnuNew.PerformClick()
        ' Looking the user up by name, full name and department at once checks all three were
        ' saved. ExecuteScalar gives Nothing when no row matches, and CInt turns that into 0, so
        ' the checks by UserId below fail instead.
        Dim intId As Integer = CInt(TestDatabase.Scalar("Select UserId from tbl_Users where UserName = 'clerk' and EmpFullName = 'Asha Rao' and DepartmentId = (Select CategoryId from TBL_Categories where CategoryName = 'Accounts')"))
        ' The stored value is decrypted with the program's own DecriptUsernamePassword and
        ' compared with the plain password typed in.
        Assert.AreEqual("clerk1", New clsFunctions().DecriptUsernamePassword(TestDatabase.Scalar("Select Password from tbl_Users where UserId = " & intId)), "password stored encrypted")
        ' GroupId 3 is the group the test expects for the ticked 'User' row.
        Assert.AreEqual(3, CInt(TestDatabase.Scalar("Select GroupId from TBL_GroupUsers where UserId = " & intId)), "in the User group")

        ' Modify and Delete act on the grid's current row, so the row is selected first by its
        ' 'User Name' column.
        SelectRow(frmGrid.dtgMainGrid, "User Name", "clerk")
        Dialogs.OnForm("frm_NewUsers", Sub(f)
                                           Dim frmUser As frm_NewUsers = DirectCast(f, frm_NewUsers)
                                           Assert.AreEqual("Asha Rao", frmUser.txtFullName.Text, "loaded for modify")
                                           ' The password box is left as the form loaded it; the
                                           ' check below expects an empty box to keep the stored
                                           ' password.
                                           frmUser.txtFullName.Text = "Asha R. Rao"
                                           frmUser.btnSave.PerformClick()
                                       End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Asha R. Rao", TestDatabase.Scalar("Select EmpFullName from tbl_Users where UserId = " & intId))
        Assert.AreEqual("clerk1", New clsFunctions().DecriptUsernamePassword(TestDatabase.Scalar("Select Password from tbl_Users where UserId = " & intId)), "a blank password box keeps the password")

        SelectRow(frmGrid.dtgMainGrid, "User Name", "clerk")
        frmGrid.mnuDelete.PerformClick()
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_Users where UserId = " & intId)), "deleted")
        ' The grid itself is checked too, so a row left behind after the database delete would
        ' fail the test.
        Assert.IsFalse(frmGrid.dtgMainGrid.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("User Name").Value) = "clerk"), "gone from the grid")
    End Sub

    <Test()>
    Public Sub ADuplicateUserNameShowsTheProceduresMessageAndTheFormStaysOpen()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuUsers.PerformClick()
        Dim blnOpen As Boolean
        ' OnModal is used for a form shown modally. The handler closes the form itself so that
        ' mnuNew's click can return.
        Dialogs.OnModal("frm_NewUsers", Sub(f)
                                    Dim frmUser As frm_NewUsers = DirectCast(f, frm_NewUsers)
                                    ' 'ADMIN' differs from the existing 'Admin' only in case, and
                                    ' the test expects the procedure to refuse it as a duplicate.
                                    frmUser.txtUserName.Text = "ADMIN"
                                    frmUser.txtPassword.Text = "x"
                                    frmUser.btnSave.PerformClick()
                                    ' Read before Close: after the refused save, the form must
                                    ' still be showing.
                                    blnOpen = frmUser.Visible
                                    frmUser.Close()
                                End Sub)
        Grid("Users").mnuNew.PerformClick()
        Assert.AreEqual("User name ADMIN already exists.", Dialogs.Texts.LastOrDefault())
        Assert.IsTrue(blnOpen, "the form stays open")
        Assert.AreEqual(1, UserCount())
    End Sub

    <Test()>
    Public Sub TheDemoTakesTheTenthUserAndRefusesTheEleventh()
        TestDatabase.Create()
        ' Admin plus user2 to user9 makes nine users, so user10 is the tenth and saved, and user11
        ' the eleventh and refused.
        For i As Integer = 2 To 9
            AddUser("user" & i, "pw")
        Next
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuUsers.PerformClick()
        For Each strName As String In {"user10", "user11"}
            ' Each pass gets its own local, so each handler captures the name of its own pass.
            Dim strNew As String = strName
            Dialogs.OnModal("frm_NewUsers", Sub(f)
                                        Dim frmUser As frm_NewUsers = DirectCast(f, frm_NewUsers)
                                        frmUser.txtUserName.Text = strNew
                                        frmUser.txtPassword.Text = "pw"
                                        frmUser.btnSave.PerformClick()
                                        ' Only a form still visible after Save, the refused one,
                                        ' is closed here.
                                        If frmUser.Visible Then frmUser.Close()
                                    End Sub)
            Grid("Users").mnuNew.PerformClick()
        Next
        Assert.AreEqual(10, UserCount())
        ' E04 is expected as the last message, the one shown for user11.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E04"), Dialogs.Texts.LastOrDefault(), "demo limit")
    End Sub

    <Test()>
    Public Sub AGroupsRightsDecideTheMenusItsUserSeesAfterLoggingInAgain()
        TestDatabase.Create()
        AddUser("clerk", "clerk1")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGroupRights.PerformClick()
        Dialogs.OnForm("frm_UserGroups", Sub(f)
                                             Dim frmGroup As frm_UserGroups = DirectCast(f, frm_UserGroups)
                                             frmGroup.txtGroupName.Text = "Reception"
                                             ' The user is ticked by the full name AddUser stored
                                             ' for clerk.
                                             Tick(frmGroup.dtgUsers, "clerk Name")
                                             ' Column 5 of the 'Visitor History' row is ticked;
                                             ' the login below expects that to make mnuHistory
                                             ' available to the group.
                                             Tick(frmGroup.dtgRights, "Visitor History", 5)
                                             frmGroup.btnSave.PerformClick()
                                         End Sub)
        Grid("Group Rights").mnuNew.PerformClick()
        ' The test logs off and in again as clerk, then reads the menus that the new login leaves
        ' available.
        TestSession.MainForm.mnuLogOff.PerformClick()
        TestSession.Login("clerk", "clerk1")
        Assert.IsTrue(TestSession.MainForm.Visible, "clerk logged in")
        Assert.IsTrue(TestSession.MainForm.mnuHistory.Available, "Visitor History allowed")
        Assert.IsFalse(TestSession.MainForm.mnuUsers.Available, "Users not allowed")
        Assert.IsFalse(TestSession.MainForm.mnuGroupRights.Available, "Group Rights not allowed")
        Assert.IsFalse(TestSession.MainForm.mnuSystem.Available, "not an administrator")
    End Sub

    <Test()>
    Public Sub SavingGroupRightsRefreshesTheOpenGridsMenus()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGroupRights.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Group Rights")
        Assert.IsTrue(frmGrid.mnuDelete.Available, "Admin may delete groups")
        ' The Administrator group is modified: Admin's own group loses one right while its grid is
        ' open.
        SelectRow(frmGrid.dtgMainGrid, "GroupName", "Administrator")
        Dialogs.OnForm("frm_UserGroups", Sub(f)
                                             Dim frmGroup As frm_UserGroups = DirectCast(f, frm_UserGroups)
                                             ' Column 3 of the 'Group Rights' row is cleared. The
                                             ' test expects the open grid's Delete item to
                                             ' disappear right after Save, without reopening the
                                             ' grid.
                                             frmGroup.dtgRights.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "Group Rights").Cells(3).Value = False
                                             frmGroup.btnSave.PerformClick()
                                         End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.IsFalse(frmGrid.mnuDelete.Available, "delete withdrawn at once")
    End Sub

    <Test()>
    Public Sub TabbingThroughCopyRightsFromKeepsTheEditedGroupsRights()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGroupRights.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Group Rights")
        SelectRow(frmGrid.dtgMainGrid, "GroupName", "User")
        Dialogs.OnForm("frm_UserGroups", Sub(f)
                                             Dim frmGroup As frm_UserGroups = DirectCast(f, frm_UserGroups)
                                             ' Focusing cmbCopyRightsFrom and tabbing away with
                                             ' SelectNextControl takes the path a user's Tab
                                             ' takes, with nothing chosen in the box.
                                             frmGroup.cmbCopyRightsFrom.Focus()
                                             frmGroup.SelectNextControl(frmGroup.cmbCopyRightsFrom, True, True, True, True)
                                             frmGroup.btnSave.PerformClick()
                                         End Sub)
        frmGrid.mnuModify.PerformClick()
        ' GroupID 3 is the edited User group. No delete right and eight add rights are the counts
        ' the test expects to survive the save unchanged.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_GroupRights where GroupID = 3 and AllowDelete = 1")), "no delete right copied in")
        Assert.AreEqual(8, CInt(TestDatabase.Scalar("Select count(*) from TBL_GroupRights where GroupID = 3 and AllowAdd = 1")), "its own rights kept")
    End Sub

    <Test()>
    Public Sub ClickingReadLeavesTheFormReadOnly()
        TestDatabase.Create()
        ' FormID 2 starts with Delete ticked and Read unticked; FormID 1 keeps the rights the
        ' database was created with.
        TestDatabase.Execute("Update TBL_GroupRights set AllowDelete = 1, AllowRead = 0 where GroupID = 3 and FormID = 2")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGroupRights.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Group Rights")
        SelectRow(frmGrid.dtgMainGrid, "GroupName", "User")
        Dialogs.OnForm("frm_UserGroups", Sub(f)
                                             Dim frmGroup As frm_UserGroups = DirectCast(f, frm_UserGroups)
                                             ' The rights tab is selected so its grid is
                                             ' displayed, since ClickCell needs the cell on
                                             ' screen.
                                             frmGroup.tabGroup.SelectedTab = frmGroup.TabPage2
                                             ' Rows are found by the form id in column 0, and
                                             ' column 5 is the Read cell the test clicks.
                                             ClickCell(frmGroup.dtgRights, 5, frmGroup.dtgRights.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = 2).Index)
                                             ClickCell(frmGroup.dtgRights, 5, frmGroup.dtgRights.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = 1).Index)
                                             ' Focus moves to Save first so the grid leaves the
                                             ' clicked cell before saving.
                                             frmGroup.btnSave.Focus()
                                             frmGroup.btnSave.PerformClick()
                                         End Sub)
        frmGrid.mnuModify.PerformClick()
        ' Each bit is cast to '0' or '1' and concatenated in the order Add, Delete, Modify, Read.
        ' So '0001' means only Read is ticked for FormID 2 after the click.
        Assert.AreEqual("0001", TestDatabase.Scalar("Select cast(AllowAdd as varchar) + cast(AllowDelete as varchar) + cast(AllowModify as varchar) + cast(AllowRead as varchar) from TBL_GroupRights where GroupID = 3 and FormID = 2"))
        ' '1011' means Add, Modify and Read ticked and Delete not, for FormID 1.
        Assert.AreEqual("1011", TestDatabase.Scalar("Select cast(AllowAdd as varchar) + cast(AllowDelete as varchar) + cast(AllowModify as varchar) + cast(AllowRead as varchar) from TBL_GroupRights where GroupID = 3 and FormID = 1"), "a ticked Read clicked beside an unticked Delete stays ticked")
    End Sub

    <Test()>
    Public Sub ADuplicateGroupNameShowsTheProceduresMessage()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGroupRights.PerformClick()
        Dialogs.OnModal("frm_UserGroups", Sub(f)
                                      Dim frmGroup As frm_UserGroups = DirectCast(f, frm_UserGroups)
                                      ' 'User' is an existing group, so the save is expected to be
                                      ' refused.
                                      frmGroup.txtGroupName.Text = "User"
                                      frmGroup.btnSave.PerformClick()
                                      frmGroup.Close()
                                  End Sub)
        Grid("Group Rights").mnuNew.PerformClick()
        Assert.AreEqual("Group User already exists.", Dialogs.Texts.LastOrDefault())
        ' Counts rights rows whose GroupID has no row in TBL_Groups, so rights written for the
        ' refused group would show here.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_GroupRights where GroupID not in (Select GroupId from TBL_Groups)")), "no rights for a group that was not saved")
    End Sub

    <Test()>
    Public Sub ChangePasswordStoresTheNewPassword()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' Change Password is modal, so OnModal answers it with the right old password and a
        ' matching new pair.
        Dialogs.OnModal("frm_ChangePassword", Sub(f)
                                          Dim frmPassword As frm_ChangePassword = DirectCast(f, frm_ChangePassword)
                                          frmPassword.txtOldPassword.Text = "admin"
                                          frmPassword.txtNewPassword.Text = "Secret9"
                                          frmPassword.txtConfirmPassword.Text = "Secret9"
                                          frmPassword.btnSave.PerformClick()
                                      End Sub)
        TestSession.MainForm.mnuUtilityChangePassword.PerformClick()
        Assert.AreEqual("Secret9", New clsFunctions().DecriptUsernamePassword(TestDatabase.Scalar("Select Password from tbl_Users where UserName = 'Admin'")))
    End Sub

    <Test()>
    Public Sub AWrongOldPasswordOrAMismatchedNewOneIsRefused()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dim objStored As Object = TestDatabase.Scalar("Select Password from tbl_Users where UserName = 'Admin'")
        ' Two attempts: 'ADMIN' as the old password, which the test expects to be refused as
        ' incorrect, and a new password whose confirmation differs.
        For Each strTry As String() In {New String() {"ADMIN", "new1", "new1"}, New String() {"admin", "new1", "new2"}}
            ' Each pass keeps its own array for the handler to capture.
            Dim strTexts() As String = strTry
            Dialogs.OnModal("frm_ChangePassword", Sub(f)
                                              Dim frmPassword As frm_ChangePassword = DirectCast(f, frm_ChangePassword)
                                              frmPassword.txtOldPassword.Text = strTexts(0)
                                              frmPassword.txtNewPassword.Text = strTexts(1)
                                              frmPassword.txtConfirmPassword.Text = strTexts(2)
                                              frmPassword.btnSave.PerformClick()
                                              frmPassword.Close()
                                          End Sub)
            TestSession.MainForm.mnuUtilityChangePassword.PerformClick()
        Next
        ' Skip(1) drops the first text, the demo notice after login, so only the two refusals are
        ' compared, joined by '|'.
        Assert.AreEqual("The old password is not correct.|The new password and its confirmation do not match.", String.Join("|", Dialogs.Texts.Skip(1)), "after the demo notice")
        ' The encrypted value is compared as stored before and after, so neither attempt may have
        ' rewritten it.
        Assert.AreEqual(objStored, TestDatabase.Scalar("Select Password from tbl_Users where UserName = 'Admin'"), "unchanged")
    End Sub

    <Test()>
    Public Sub ARememberedPasswordFollowsTheChangeSoTheNextStartStillLogsIn()
        TestDatabase.Create()
        Dim frmLogin As frm_Enter = TestSession.OpenLogin()
        frmLogin.txtUserName.Text = "Admin"
        frmLogin.txtPassword.Text = "admin"
        frmLogin.chkAutoLogin.Checked = True
        ' Logging in with Remember Me ticked writes the registry value read below.
        frmLogin.cmdOK.PerformClick()
        Dialogs.OnModal("frm_ChangePassword", Sub(f)
                                          Dim frmPassword As frm_ChangePassword = DirectCast(f, frm_ChangePassword)
                                          frmPassword.txtOldPassword.Text = "admin"
                                          frmPassword.txtNewPassword.Text = "Secret9"
                                          frmPassword.txtConfirmPassword.Text = "Secret9"
                                          frmPassword.btnSave.PerformClick()
                                      End Sub)
        ' This time Change Password is opened from the cntxtChangePassword item instead of the
        ' Utility menu.
        TestSession.MainForm.cntxtChangePassword.PerformClick()
        Dim rkAutoLogin As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer\GMS\NIGOLOTUA")
        Dim objKey As Object = rkAutoLogin.GetValue("KEY")
        ' The value is read and the key deleted before the assertion, so a failing test leaves no
        ' remembered login behind.
        rkAutoLogin.Close()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\Microsoft\Internet Explorer\GMS\NIGOLOTUA")
        ' The remembered value must equal the newly stored encrypted password; otherwise the next
        ' automatic login would compare against the old one.
        Assert.AreEqual(TestDatabase.Scalar("Select Password from tbl_Users where UserName = 'Admin'"), objKey, "the key auto-login compares")
    End Sub

    <Test()>
    Public Sub AnInactiveUserCannotLogIn()
        TestDatabase.Create()
        AddUser("clerk", "clerk1")
        TestSession.Login("Admin", "admin")
        Dialogs.OnForm("frm_UserStatus", Sub(f)
                                             Dim frmStatus As frm_UserStatus = DirectCast(f, frm_UserStatus)
                                             ' The row is found by its 'Login Name' column.
                                             Dim intRow As Integer = frmStatus.DGVMastUser.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Login Name").Value) = "clerk").Index
                                             ' A click on the Status cell: the grid's CellMouseDown hands it to SetSelect.
                                             GetType(frm_UserStatus).GetMethod("SetSelect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmStatus, {frmStatus.DGVMastUser, intRow, 1})
                                             frmStatus.btnSave.PerformClick()
                                         End Sub)
        TestSession.MainForm.mnuUserStatus.PerformClick()
        ' IsActive is read back as a bit.
        Assert.IsFalse(CBool(TestDatabase.Scalar("Select IsActive from tbl_Users where UserName = 'clerk'")), "made inactive")
        TestSession.MainForm.mnuLogOff.PerformClick()
        TestSession.Login("clerk", "clerk1")
        ' An inactive user is expected to get the same E29 message as a wrong password.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E29"), Dialogs.Texts.LastOrDefault())
        Assert.IsFalse(TestSession.MainForm.Visible, "not logged in")
    End Sub

    ''' <summary>Turns the directory login on, with the LDAP stand-in's domain.</summary>
    Private Shared Sub UseDirectory()
        ' LDAPReq 1 switches the login to the directory, on port 389, the standard LDAP port.
        TestDatabase.Execute("Update TBL_Parameters set LDAPReq = 1, LDAPSERIP = '127.0.0.1', LDAPSERNM = 'fentetec.local', LDAPPort = '389'")
    End Sub

    <Test()>
    Public Sub ADirectoryUserLogsInAndIsAddedToTheUserGroup()
        TestDatabase.Create()
        UseDirectory()
        ' rkumar has no tbl_Users row before this login; the test expects the login to create one.
        TestSession.Login("rkumar", "Ravi@123")
        Assert.IsTrue(TestSession.MainForm.Visible, "logged in")
        ' The full name, mobile number and department checked here are the details the directory
        ' returns for rkumar.
        Dim intId As Integer = CInt(TestDatabase.Scalar("Select UserId from tbl_Users where UserName = 'rkumar' and EmpFullName = 'Ravi Kumar' and MobileNo = '9820012345' and DepartmentId = (Select CategoryId from TBL_Categories where CategoryName = 'Accounts')"))
        Assert.AreEqual(intId, CALVAVEXLib.myUserId)
        ' GroupId 3 is the group the test expects new directory users to join.
        Assert.AreEqual(3, CInt(TestDatabase.Scalar("Select GroupId from TBL_GroupUsers where UserId = " & intId)), "in the User group")
    End Sub

    <Test()>
    Public Sub TheDirectoryRefusesAWrongPassword()
        TestDatabase.Create()
        UseDirectory()
        TestSession.Login("rkumar", "wrong")
        Assert.AreEqual("User information not found on LDAP server", Dialogs.Texts.LastOrDefault())
        Assert.IsFalse(TestSession.MainForm.Visible, "not logged in")
        ' Only Admin remains: no row is added when the directory refuses.
        Assert.AreEqual(1, UserCount(), "no user added")
    End Sub

    <Test()>
    Public Sub ADirectoryUserTheUsersTableRefusesIsToldWhyAndNotLoggedIn()
        TestDatabase.Create()
        UseDirectory()
        ' An existing inactive rkumar row makes adding the directory user fail. The procedure's
        ' duplicate-name message is expected, and the login goes no further.
        AddUser("rkumar", "old")
        TestDatabase.Execute("Update tbl_Users set IsActive = 0 where UserName = 'rkumar'")
        TestSession.Login("rkumar", "Ravi@123")
        Assert.AreEqual("User name rkumar already exists.", Dialogs.Texts.LastOrDefault())
        Assert.IsFalse(TestSession.MainForm.Visible, "not logged in")
    End Sub
End Class
