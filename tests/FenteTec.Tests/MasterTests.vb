' Drives the masters and settings windows end to end through the main window's menus, pressing
' their buttons as a user would and checking both the message texts raised and the rows left in
' the database. Each test starts from TestDatabase.Create and a login, then arms a handler with
' OnDialog before the menu or grid click that opens a modal form, because that click does not
' return until the form is closed. Values read inside a handler are kept in captured locals and
' asserted only after the click has returned. Child and Grid wait for an MDI child to appear, and
' SelectRow makes a grid row current before Modify or Delete. Refusals are checked through
' Dialogs.Texts, usually its last entry, against literal texts or against
' clsFunctions().GetErrorMsg of a code.
Imports System.IO
Imports FenteTec

''' <summary>
''' The masters and settings screens, each opened from the main window's menu.
''' </summary>
Public Class MasterTests

    ''' <summary>The MDI child of the main window of type T, once it is shown.</summary>
    Private Shared Function Child(Of T As Form)() As T
        ' Waits until at least one child of type T is open; if several are open, the first in
        ' MdiChildren order is returned, which is why the second preferences window later in this
        ' class is picked by its mFormID instead.
        Dialogs.WaitFor(Function() TestSession.MainForm.MdiChildren.OfType(Of T).Any())
        Return TestSession.MainForm.MdiChildren.OfType(Of T).First()
    End Function

    ''' <summary>The open master grid captioned strCaption.</summary>
    Private Shared Function Grid(ByVal strCaption As String) As frm_MasterGrid
        ' Matches on the exact caption, so a caption change in a master grid means this wait never
        ' finds its form; among equal captions the first child wins.
        Dialogs.WaitFor(Function() TestSession.MainForm.MdiChildren.OfType(Of frm_MasterGrid).Any(Function(f) f.Text = strCaption))
        Return TestSession.MainForm.MdiChildren.OfType(Of frm_MasterGrid).First(Function(f) f.Text = strCaption)
    End Function

    ''' <summary>Makes the row whose first cell holds objKey the current row, as a click on it does.</summary>
    Private Shared Sub SelectRow(ByVal grdList As DataGridView, ByVal objKey As Object)
        ' Rows are scanned in display order and the first match ends the search, so a duplicated
        ' key selects only its first row.
        For Each rowList As DataGridViewRow In grdList.Rows
            ' Both sides go through CStr, so an Integer key such as 5 matches a cell holding 5 as
            ' any numeric type or as the text "5".
            If CStr(rowList.Cells(0).Value) = CStr(objKey) Then
                ' Moving the current cell is what moves the grid's current row; the second cell is
                ' used rather than the key cell, so the grid needs at least two columns.
                grdList.CurrentCell = rowList.Cells(1)
                rowList.Selected = True
                Exit Sub
            End If
        Next
        ' Reached only when no row matched; it fails the test with a message naming the missing
        ' key, instead of letting a later Modify act on whatever row happened to be current.
        Assert.IsTrue(False, "row " & CStr(objKey) & " listed")
    End Sub

    ''' <summary>
    ''' Does actUser on the modal form named strForm when it appears, as a user would: in a turn of its
    ''' own (a one-shot timer), so that the message boxes it raises are answered too; the dialog watcher
    ''' leaves the form alone until actUser is done. A dialog closed before is disposed first, as the
    ''' program's idle time does between a user's clicks.
    ''' </summary>
    Private Shared Sub OnDialog(ByVal strForm As String, ByVal actUser As Action(Of Form))
        ' Idle is raised here, before the handler is armed, so that this happens ahead of the
        ' click that opens the next form rather than while that form is showing.
        Application.RaiseIdle(EventArgs.Empty)
        ' Shared by the timer's handler, which sets it, and the Hold chain, which reads it; it is
        ' False from the moment the form is seen until actUser returns.
        Dim blnDone As Boolean = False
        Dialogs.OnForm(strForm, Sub(f)
                                    ' A Windows Forms timer ticks from the message loop, and a
                                    ' modal form runs its own loop, so the tick comes after this
                                    ' handler has returned and while the form is up; 50 ms is only
                                    ' a short delay.
                                    Dim tmrTurn As New Timer With {.Interval = 50}
                                    AddHandler tmrTurn.Tick, Sub()
                                                                 ' Disposed before actUser runs, because a message
                                                                 ' box raised by actUser spins a nested loop in which
                                                                 ' a still running timer would tick again and repeat
                                                                 ' the user's actions.
                                                                 tmrTurn.Dispose()
                                                                 actUser(f)
                                                                 ' Set only after actUser returns, including after
                                                                 ' any message boxes it raised were answered; if
                                                                 ' actUser throws, it stays False.
                                                                 blnDone = True
                                                             End Sub
                                    tmrTurn.Start()
                                    ' Arms the next handler for the same form name at once, so the
                                    ' watcher keeps finding a handler while the timer is still
                                    ' pending.
                                    Hold(strForm, Function() blnDone)
                                End Sub)
    End Sub

    ''' <summary>
    ''' Re-arms itself for strForm each time the watcher calls it while blnDone still returns False;
    ''' once actUser has finished, the next call arms nothing more, so a later OnDialog for the same
    ''' form name starts its own chain.
    ''' </summary>
    Private Shared Sub Hold(ByVal strForm As String, ByVal blnDone As Func(Of Boolean))
        Dialogs.OnForm(strForm, Sub(f)
                                    If Not blnDone() Then Hold(strForm, blnDone)
                                End Sub)
    End Sub

    ''' <summary>Adds a category through the Categories window's New, on the tab tabType.</summary>
    Private Shared Sub NewCategory(ByVal frmType As frm_CategoriesType, ByVal tabType As TabPage, ByVal strName As String)
        ' The tab is chosen before New because the category type saved follows the tab: the first
        ' test finds Audit stored under Visit Purpose after adding it on the visitor page tab.
        frmType.TabControlCategory.SelectedTab = tabType
        OnDialog("frm_Categories", Sub(f)
                                       Dim frmCat As frm_Categories = DirectCast(f, frm_Categories)
                                       frmCat.txtCategoryName.Text = strName
                                       frmCat.btnSave.PerformClick()
                                       ' A refused save leaves the dialog open, and Cancel closes
                                       ' it so the New click below can return; after an accepted
                                       ' save the form is no longer visible and this is skipped.
                                       If frmCat.Visible Then frmCat.btnCancel.PerformClick()
                                   End Sub)
        ' Blocks until the category dialog has been handled and closed by the action armed above.
        frmType.mnuNew.PerformClick()
    End Sub

    <Test()>
    Public Sub CategoriesAreAddedChangedAndDeletedOnTheirTab()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCategories.PerformClick()
        Dim frmType As frm_CategoriesType = Child(Of frm_CategoriesType)()
        NewCategory(frmType, frmType.TabPageVisitorPage, "Audit")
        ' The new category's id is read from the table, not from the grid, and is then used both
        ' to select its row and to check the rename and the delete.
        Dim intId As Integer = CInt(TestDatabase.Scalar("Select CategoryId from TBL_Categories where CategoryType = 'Visit Purpose' and CategoryName = 'Audit'"))
        SelectRow(frmType.dtgCategory, intId)
        Dim strShown As String = ""
        ' The same dialog serves Modify; what it shows on opening is captured before the name is
        ' changed, so the assertion below proves the saved values were loaded back.
        OnDialog("frm_Categories", Sub(f)
                                       Dim frmCat As frm_Categories = DirectCast(f, frm_Categories)
                                       strShown = frmCat.cmbCategoryType.Text & "/" & frmCat.txtCategoryName.Text
                                       frmCat.txtCategoryName.Text = "Safety Audit"
                                       frmCat.btnSave.PerformClick()
                                   End Sub)
        frmType.mnuModify.PerformClick()
        Assert.AreEqual("Visit Purpose/Audit", strShown, "saved category shown again")
        Assert.AreEqual("Safety Audit", TestDatabase.Scalar("Select CategoryName from TBL_Categories where CategoryId = " & intId))
        ' Selected again before Delete so that the deletion targets this id whatever row is
        ' current after the save.
        SelectRow(frmType.dtgCategory, intId)
        frmType.mnuDelete.PerformClick()
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Categories where CategoryId = " & intId)), "deleted")
    End Sub

    <Test()>
    Public Sub CategoryNamesAreUniqueFixedIdsStayAndTheDemoAddsNoSite()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCategories.PerformClick()
        Dim frmType As frm_CategoriesType = Child(Of frm_CategoriesType)()
        ' Accounts already exists on the Department tab in the created database, so this save is
        ' refused with the duplicate text the assertion expects, and NewCategory's Cancel closes
        ' the dialog.
        NewCategory(frmType, frmType.TabPageDepartment, "Accounts")
        Assert.AreEqual("Department Accounts already exists.", Dialogs.Texts.LastOrDefault(), "the procedure's -9 message")
        ' A name of a single space counts as empty: the expected message is the one stored under
        ' E16, not the duplicate text.
        NewCategory(frmType, frmType.TabPageDepartment, " ")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E16"), Dialogs.Texts.LastOrDefault(), "empty name")
        ' In the demo setup the created database already holds one Site, and adding a second is
        ' refused before anything is written, as the count check of one confirms.
        NewCategory(frmType, frmType.TabPageSite, "Second Branch")
        Assert.AreEqual("No. of Site Exceeded. You can not add more site.", Dialogs.Texts.LastOrDefault(), "demo: no new site")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_Categories where CategoryType = 'Site'")))
        frmType.TabControlCategory.SelectedTab = frmType.TabPageUserStatus
        ' Row 1 on the User Status tab is a fixed entry whose name is Online, as the last
        ' assertion checks.
        SelectRow(frmType.dtgCategory, 1)
        ' No dialog is armed: the refusal with E39's text is expected before any form opens, and
        ' an unhandled modal form here would keep the click from returning.
        frmType.mnuModify.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E39"), Dialogs.Texts.LastOrDefault(), "a fixed id is not changed")
        ' Still on the same selected row; Delete is refused with E07's text and the name stays as
        ' it was.
        frmType.mnuDelete.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E07"), Dialogs.Texts.LastOrDefault(), "a fixed id is not deleted")
        Assert.AreEqual("Online", TestDatabase.Scalar("Select CategoryName from TBL_Categories where CategoryId = 1"))
    End Sub

    <Test()>
    Public Sub ARefusedPurposeRenameLeavesTheVisitsPurposeAlone()
        TestDatabase.Create()
        ' Seeds one company, one visitor and one visit whose Purpose column holds Interview, so
        ' the test can show that a refused rename on the Visit Purpose tab leaves that text
        ' untouched.
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (1, 'Acme', 0)")
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, CompanyId) values ('Ravi', 1)")
        ' The insert selects over TBL_VisitorMaster, making one visit per visitor; with the single
        ' visitor just added that is exactly one row, so the unfiltered Purpose query below reads
        ' it.
        TestDatabase.Execute("Insert into TBL_Transaction (VisitorId, VisitDate, VisitorCompanyId, VisitorStatusId, Purpose, SiteID) select VisitorId, getdate(), 1, 29, 'Interview', 22 from TBL_VisitorMaster")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCategories.PerformClick()
        Dim frmType As frm_CategoriesType = Child(Of frm_CategoriesType)()
        frmType.TabControlCategory.SelectedTab = frmType.TabPageVisitorPage
        ' Row 24 is the Visit Purpose category whose rename is attempted; the name Meeting already
        ' exists on that tab, so the save is refused.
        SelectRow(frmType.dtgCategory, 24)
        OnDialog("frm_Categories", Sub(f)
                                       Dim frmCat As frm_Categories = DirectCast(f, frm_Categories)
                                       frmCat.txtCategoryName.Text = "Meeting"
                                       frmCat.btnSave.PerformClick()
                                       ' Cancel closes the dialog that the refused save left open,
                                       ' so the Modify click can return.
                                       If frmCat.Visible Then frmCat.btnCancel.PerformClick()
                                   End Sub)
        frmType.mnuModify.PerformClick()
        Assert.AreEqual("Visit Purpose Meeting already exists.", Dialogs.Texts.LastOrDefault(), "the procedure's -9 message")
        Assert.AreEqual("Interview", TestDatabase.Scalar("Select Purpose from TBL_Transaction"), "the visit keeps its purpose")
    End Sub

    <Test()>
    Public Sub UntickingACategoryFilterListsTheWholeTabAgain()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCategories.PerformClick()
        Dim frmType As frm_CategoriesType = Child(Of frm_CategoriesType)()
        frmType.TabControlCategory.SelectedTab = frmType.TabPageDepartment
        ' Row count of the whole Department tab, kept to compare with the count after the filter
        ' is cleared.
        Dim intAll As Integer = frmType.dtgCategory.Rows.Count
        OnDialog("frm_Filter", Sub(f)
                                   Dim frmFilter As frm_Filter = DirectCast(f, frm_Filter)
                                   ' The filter grid has one row per field; the Category Name row
                                   ' is found by its Field cell and ticked with an equals
                                   ' condition on Accounts.
                                   Dim rowName As DataGridViewRow = frmFilter.dtgFilter.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Field").Value) = "Category Name")
                                   rowName.Cells("Check").Value = True
                                   rowName.Cells("Condition").Value = "="
                                   rowName.Cells("Value").Value = "Accounts"
                                   frmFilter.cmdOK.PerformClick()
                               End Sub)
        frmType.mnuFilter.PerformClick()
        Dim intFiltered As Integer = frmType.dtgCategory.Rows.Count
        OnDialog("frm_Filter", Sub(f)
                                   ' Every row is unticked, not only the one ticked before, so no
                                   ' condition on any field remains.
                                   For Each rowField As DataGridViewRow In DirectCast(f, frm_Filter).dtgFilter.Rows
                                       rowField.Cells("Check").Value = False
                                   Next
                                   DirectCast(f, frm_Filter).cmdOK.PerformClick()
                               End Sub)
        frmType.mnuFilter.PerformClick()
        ' Both counts go into one string so a failure shows them side by side: with, say, 6
        ' departments the expected text is "1 6".
        Assert.AreEqual("1 " & intAll, intFiltered & " " & frmType.dtgCategory.Rows.Count, "filtered, then the whole tab again")
    End Sub

    <Test()>
    Public Sub VisitorCompaniesAreSavedWithTheirAddress()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuVisitorCompany.PerformClick()
        ' Found by its caption, since frm_MasterGrid serves several masters.
        Dim frmGrid As frm_MasterGrid = Grid("Visitor Company")
        OnDialog("frm_VisitorCompany", Sub(f)
                                           Dim frmVC As frm_VisitorCompany = DirectCast(f, frm_VisitorCompany)
                                           frmVC.txtCompanyName.Text = "Acme Tools"
                                           frmVC.txtAddress.Text = "12 Mill Road"
                                           frmVC.txtCity.Text = "Pune"
                                           frmVC.txtPhone.Text = "2024550"
                                           frmVC.btnSave.PerformClick()
                                       End Sub)
        frmGrid.mnuNew.PerformClick()
        ' The address is stored apart from the company, in TBL_CompanyAddresses under the
        ' company's ExtCompanyId, so the id is looked up by name and reused for the address
        ' checks.
        Dim intId As Integer = CInt(TestDatabase.Scalar("Select ExtCompanyId from TBL_ExternalCompany where ExtCompanyName = 'Acme Tools'"))
        Assert.AreEqual("Pune", TestDatabase.Scalar("Select ExtCompanyCity from TBL_CompanyAddresses where ExtCompanyId = " & intId))
        SelectRow(frmGrid.dtgMainGrid, intId)
        Dim strShown As String = ""
        OnDialog("frm_VisitorCompany", Sub(f)
                                           Dim frmVC As frm_VisitorCompany = DirectCast(f, frm_VisitorCompany)
                                           ' Captured on opening, before any change, to prove the
                                           ' stored address and city are loaded back.
                                           strShown = frmVC.txtAddress.Text & "/" & frmVC.txtCity.Text
                                           frmVC.txtPhone.Text = "2024551"
                                           frmVC.btnSave.PerformClick()
                                       End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("12 Mill Road/Pune", strShown, "address shown again")
        ' Only the phone was changed, so this shows the edit was written to the existing address
        ' row.
        Assert.AreEqual("2024551", TestDatabase.Scalar("Select ExtCompanyPhone from TBL_CompanyAddresses where ExtCompanyId = " & intId))
        SelectRow(frmGrid.dtgMainGrid, intId)
        frmGrid.mnuDelete.PerformClick()
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_ExternalCompany where ExtCompanyId = " & intId)), "deleted")
    End Sub

    <Test()>
    Public Sub AVisitorCompanyNeedsANameIsNotRepeatedAndStaysWhileItHasVisits()
        TestDatabase.Create()
        ' Seeds Acme as company 1 with an address and a visit; the visit is what keeps Delete from
        ' removing it below.
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (1, 'Acme', 0)")
        TestDatabase.Execute("Insert into TBL_CompanyAddresses values (1, 1, 'Mill Road', 'Pune', '')")
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, CompanyId) values ('Ravi', 1)")
        TestDatabase.Execute("Insert into TBL_Transaction (VisitorId, VisitDate, VisitorCompanyId, VisitorStatusId, SiteID) select VisitorId, getdate(), 1, 29, 22 from TBL_VisitorMaster")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuVisitorCompany.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Visitor Company")
        ' An empty name and the existing name Acme are each tried in a fresh New dialog; both
        ' saves are refused and Cancel closes the dialog each time.
        For Each strName As String In New String() {"", "Acme"}
            ' The action runs while this iteration's New click is blocked, so it sees this
            ' iteration's strName.
            OnDialog("frm_VisitorCompany", Sub(f)
                                               Dim frmVC As frm_VisitorCompany = DirectCast(f, frm_VisitorCompany)
                                               frmVC.txtCompanyName.Text = strName
                                               frmVC.txtAddress.Text = "Mill Road"
                                               frmVC.txtCity.Text = "Pune"
                                               frmVC.btnSave.PerformClick()
                                               frmVC.btnCancel.PerformClick()
                                           End Sub)
            frmGrid.mnuNew.PerformClick()
        Next
        ' The last two texts are joined with a bar: the empty name's E09 text first, then the
        ' duplicate text, compared exactly; if fewer than two texts were raised, Skip with a
        ' negative count keeps them all and the comparison fails.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E09") & "|Company  already exists", String.Join("|", Dialogs.Texts.Skip(Dialogs.Texts.Count - 2)))
        SelectRow(frmGrid.dtgMainGrid, 1)
        frmGrid.mnuDelete.PerformClick()
        ' Refused with E07's text because company 1 still has the visit seeded above, and the
        ' count below stays at one.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E07"), Dialogs.Texts.LastOrDefault(), "in use")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_ExternalCompany")))
    End Sub

    <Test()>
    Public Sub AGateKeepsItsUsersAndTransactionsWhichItsGateUsersThenGet()
        TestDatabase.Create()
        ' All gate-transaction links are removed first, so the only link found afterwards is the
        ' one ticked in this test.
        TestDatabase.Execute("Delete from TBL_GateTransaction")
        ' The password is stored as EncriptUsernamePassword returns it, so the later login with
        ' guard can succeed; IsGateUser is set to 1.
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, SiteID) values ('Guard', '" & New clsFunctions().EncriptUsernamePassword("guard") & "', 1, 'Gate Guard', 22)")
        ' Adds Guard to group 2 by selecting its UserId, so the row is linked whatever id the
        ' insert produced.
        TestDatabase.Execute("Insert into TBL_GroupUsers (GroupId, UserId) select 2, UserId from tbl_Users where UserName = 'Guard'")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGates.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Gates")
        SelectRow(frmGrid.dtgMainGrid, 1)
        OnDialog("Frm_Gates", Sub(f)
                                  Dim frmGate As Frm_Gates = DirectCast(f, Frm_Gates)
                                  frmGate.txtGateName.Text = "North Gate"
                                  ' The transaction row is found by the value 2 in its first cell
                                  ' and ticked in its second; the user grid's first row is ticked,
                                  ' the only user the assertion below expects linked.
                                  frmGate.dtgTransactions.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = 2).Cells(1).Value = True
                                  frmGate.dtgUsers.Item(1, 0).Value = True
                                  frmGate.btnSave.PerformClick()
                              End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("North Gate", TestDatabase.Scalar("Select GateName from TBL_Gates where GateID = 1"))
        ' Both links are joined into one text, so 2/Guard proves the transaction id and the user
        ' name were stored for gate 1.
        Assert.AreEqual("2/Guard", TestDatabase.Scalar("Select TranID from TBL_GateTransaction where GateID = 1") & "/" & TestDatabase.Scalar("Select UserName from tbl_Users U, TBL_GateUser G where G.UserId = U.UserId and G.GateID = 1"))
        Dim blnTicked As Boolean = False
        OnDialog("Frm_Gates", Sub(f)
                                  Dim frmGate As Frm_Gates = DirectCast(f, Frm_Gates)
                                  ' True only when transaction 2 and the first user are both shown
                                  ' ticked on reopening.
                                  blnTicked = frmGate.dtgTransactions.Rows.Cast(Of DataGridViewRow).Any(Function(r) CInt(r.Cells(0).Value) = 2 AndAlso CBool(r.Cells(1).Value)) And CBool(frmGate.dtgUsers.Item(1, 0).Value)
                                  ' Cancel closes the form without saving, so the links checked
                                  ' above stay as they are.
                                  frmGate.btnCancel.PerformClick()
                              End Sub)
        SelectRow(frmGrid.dtgMainGrid, 1)
        frmGrid.mnuModify.PerformClick()
        Assert.IsTrue(blnTicked, "links shown again")
        ' Logs off so the next login can start a session as the gate user.
        TestSession.MainForm.mnuLogOff.PerformClick()
        ' The third argument names the gate the guard logs in at, the one renamed above.
        TestSession.Login("Guard", "guard", "North Gate")
        ' Per the assertion texts, mnuGatePassEntry stands for the linked transaction and mnuChat
        ' for one left unlinked.
        Assert.IsTrue(TestSession.MainForm.mnuGatePassEntry.Available, "the linked transaction is offered at the gate")
        Assert.IsFalse(TestSession.MainForm.mnuChat.Available, "an unlinked one is not")
    End Sub

    <Test()>
    Public Sub TheDemoKeepsOneGateAndGateNamesAreUnique()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGates.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Gates")
        ' No dialog is armed: with one gate already present, New is expected to refuse at once
        ' with the gate-count text.
        frmGrid.mnuNew.PerformClick()
        Assert.AreEqual("You can not create more than 1 gates. Contact your Administrator...", Dialogs.Texts.LastOrDefault(), "licensed gate count")
        ' A second gate is inserted straight into the table, past the gate-count check, only to
        ' give the rename below a name that already exists.
        TestDatabase.Execute("Insert into TBL_Gates (GateName, GateTransaction, GateSeq, GateType, InstalledCardScan) values ('East Gate', 'East Gate', 2, 'Both', 0)")
        SelectRow(frmGrid.dtgMainGrid, 1)
        OnDialog("Frm_Gates", Sub(f)
                                  Dim frmGate As Frm_Gates = DirectCast(f, Frm_Gates)
                                  frmGate.txtGateName.Text = "East Gate"
                                  frmGate.btnSave.PerformClick()
                                  ' Cancel closes the dialog left open by the refused save.
                                  frmGate.btnCancel.PerformClick()
                              End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Gate East Gate already exists.", Dialogs.Texts.LastOrDefault(), "the procedure's -9 message")
        ' Main Gate is the created database's name for gate 1, unchanged after the refusal.
        Assert.AreEqual("Main Gate", TestDatabase.Scalar("Select GateName from TBL_Gates where GateID = 1"))
    End Sub

    <Test()>
    Public Sub AnEditedErrorTextIsWhatTheProgramShowsNext()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuErrorMsg.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Errors")
        ' The error grid's key is ErrorId, so the row for code E07 is found by querying its id.
        SelectRow(frmGrid.dtgMainGrid, TestDatabase.Scalar("Select ErrorId from TBL_ErrorMsges where ErrorCode = 'E07'"))
        OnDialog("frmErrorMessages", Sub(f)
                                         Dim frmErr As frmErrorMessages = DirectCast(f, frmErrorMessages)
                                         frmErr.txtErrorMessage.Text = "Fixed entries stay."
                                         frmErr.btnSave.PerformClick()
                                     End Sub)
        frmGrid.mnuModify.PerformClick()
        ' A second window then raises E07: deleting User Status row 2 is refused, and the text
        ' shown must be the edited one, not the default.
        TestSession.MainForm.mnuCategories.PerformClick()
        Dim frmType As frm_CategoriesType = Child(Of frm_CategoriesType)()
        frmType.TabControlCategory.SelectedTab = frmType.TabPageUserStatus
        SelectRow(frmType.dtgCategory, 2)
        frmType.mnuDelete.PerformClick()
        Assert.AreEqual("Fixed entries stay.", Dialogs.Texts.LastOrDefault(), "shown by the categories window")
    End Sub

    <Test()>
    Public Sub AnEmptyErrorTextIsRefusedAndTheDefaultsComeBack()
        TestDatabase.Create()
        ' Every message, E52 included, is set to changed, so the refusal of the blank text can be
        ' recognised by that text alone.
        TestDatabase.Execute("Update TBL_ErrorMsges set ErrorMessage = 'changed'")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuErrorMsg.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Errors")
        ' No row is selected first, so Modify opens whichever error row is current when the grid
        ' opens.
        OnDialog("frmErrorMessages", Sub(f)
                                         Dim frmErr As frmErrorMessages = DirectCast(f, frmErrorMessages)
                                         frmErr.txtErrorMessage.Text = " "
                                         frmErr.btnSave.PerformClick()
                                         ' Cancel closes the form left open by the refused save.
                                         frmErr.btnCancel.PerformClick()
                                     End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("changed", Dialogs.Texts.LastOrDefault(), "E52, itself changed, refuses the empty text")
        ' The context menu item is found by its text and clicked directly, without opening the
        ' menu.
        frmGrid.cntxtRightClick.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Restore Default Errors").PerformClick()
        ' Zero rows whose text differs from DefaultMessage means every message, not only E52, was
        ' restored.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_ErrorMsges where ErrorMessage <> DefaultMessage")), "every text restored")
    End Sub

    <Test()>
    Public Sub AnErrorsTextFileThatCannotBeWrittenIsNotReportedAsMade()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuErrorMsg.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Errors")
        ' A folder stands in the way of the file's name for each second the click may take.
        Dim lstBlocked As New List(Of String)
        ' Ten folders cover the current second and the nine after it; the time uses a 12-hour
        ' clock with colons removed, so 03:04:05 PM becomes 030405 PM, placed between the date and
        ' .txt.
        For intSecond As Integer = 0 To 9
            Dim dtAt As Date = Now.AddSeconds(intSecond)
            lstBlocked.Add(Application.StartupPath & "\Errors" & Format(dtAt, "dd-MM-yyyy") & Replace(Format(dtAt, "hh:mm:ss tt"), ":", "") & ".txt")
            ' A folder at the path makes creating a file of that name fail, whichever of these
            ' seconds the command picks.
            Directory.CreateDirectory(lstBlocked.Last())
        Next
        Try
            frmGrid.cntxtRightClick.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Generate Text File").PerformClick()
        Finally
            ' Runs even if the click throws, so no folder is left in the startup folder;
            ' Directory.Delete without recursion needs each folder still empty.
            lstBlocked.ForEach(Sub(strBlocked) Directory.Delete(strBlocked))
        End Try
        ' The failure message lists every text raised, so a failure shows what the program said
        ' instead.
        Assert.IsFalse(Dialogs.Texts.Contains(New clsFunctions().GetErrorMsg("E53")), "not reported as made: " & String.Join(" | ", Dialogs.Texts))
    End Sub

    <Test()>
    Public Sub AnEditedSmsTemplateFillsTheMessageToSend()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.SMSTemplateToolStripMenuItem.PerformClick()
        ' The SMS templates open in frm_grid_4_Material rather than frm_MasterGrid, so they are
        ' found by type.
        Dim frmGrid As frm_grid_4_Material = Child(Of frm_grid_4_Material)()
        ' Template 5 is edited; its Message column is checked by TempID below.
        SelectRow(frmGrid.dtgMainGrid, 5)
        OnDialog("frmSMSTemplete", Sub(f)
                                       Dim frmTemp As frmSMSTemplete = DirectCast(f, frmSMSTemplete)
                                       ' The blank save is tried first inside the same dialog: it
                                       ' is refused with the quoted text and the form stays open
                                       ' for the second save.
                                       frmTemp.txtMessage.Text = ""
                                       frmTemp.btnSave.PerformClick()
                                       frmTemp.txtMessage.Text = "Thanks for coming, <Visitor Name>."
                                       frmTemp.btnSave.PerformClick()
                                   End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Message Can not Remains Blank", Dialogs.Texts.LastOrDefault(), "an empty message is refused")
        Assert.AreEqual("Thanks for coming, <Visitor Name>.", TestDatabase.Scalar("Select Message from TBL_SMSTemplete where TempID = 5"))
        Dim strMessage As String = ""
        OnDialog("frmSendSMS", Sub(f)
                                   Dim frmSend As frmSendSMS = DirectCast(f, frmSendSMS)
                                   ' Setting SelectedValue from code does not raise
                                   ' SelectionChangeCommitted, which a ComboBox raises only for a
                                   ' user's choice; the protected OnSelectionChangeCommitted is
                                   ' therefore invoked by reflection to run the form's handler.
                                   frmSend.cmbTemplete.SelectedValue = 5
                                   GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmSend.cmbTemplete, New Object() {EventArgs.Empty})
                                   strMessage = frmSend.txtMessage.Text
                                   ' The send form is closed without sending; only the filled text
                                   ' is checked.
                                   f.Close()
                               End Sub)
        TestSession.MainForm.SendSMSToolStripMenuItem.PerformClick()
        Assert.AreEqual("Thanks for coming, <Visitor Name>.", strMessage, "the template fills the message")
    End Sub

    <Test()>
    Public Sub APastedTimeThatIsNotANumberLeavesTheTwoWayTotalAlone()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dim strTotal As String = ""
        OnDialog("frm_Parameter", Sub(f)
                                      Dim frmPar As frm_Parameter = DirectCast(f, frm_Parameter)
                                      ' With 5 and 3 the test expects the total label to read 15,
                                      ' the value that must survive the bad input.
                                      frmPar.txtSend2WayForTime.Text = "5"
                                      frmPar.txtSend2WayNoResponseTime.Text = "3"
                                      ' If the text-change handling throws InvalidCastException on
                                      ' 5 min, its message becomes the captured value, so the
                                      ' assertion fails showing it while the dialog is still
                                      ' cancelled and closed.
                                      Try
                                          frmPar.txtSend2WayForTime.Text = "5 min"
                                          strTotal = frmPar.lbltime.Text
                                      Catch ex As InvalidCastException
                                          strTotal = ex.Message
                                      End Try
                                      frmPar.cmdCancel.PerformClick()
                                  End Sub)
        ' mnuParameters opens frm_Parameter modally; the armed action does all the work.
        TestSession.MainForm.mnuParameters.PerformClick()
        Assert.AreEqual("15", strTotal, "the last total stays")
    End Sub

    <Test()>
    Public Sub CompanyParametersAreSavedAndLoadedAgain()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' A 20 by 10 PNG is written to the temp folder to serve as the logo file.
        Dim strLogo As String = Path.Combine(Path.GetTempPath(), "fentetec-logo.png")
        Using bmpLogo As New Bitmap(20, 10)
            bmpLogo.Save(strLogo, Imaging.ImageFormat.Png)
        End Using
        Dim intPorts As Integer = -1
        OnDialog("frm_Parameter", Sub(f)
                                      Dim frmPar As frm_Parameter = DirectCast(f, frm_Parameter)
                                      ' The port list is counted before any change, for the
                                      ' comparison with SerialPort.GetPortNames below.
                                      intPorts = frmPar.cmbPort.Items.Count
                                      frmPar.txtCompanyName.Text = "Fente Works"
                                      frmPar.txtCompanyAddress.Text = "4 Dock Street"
                                      frmPar.txtPhone.Text = "555 0101"
                                      frmPar.numDisplayTime.Value = 45
                                      frmPar.chkPurpose.Checked = True
                                      ' Value 7 of the pass-format list shows as Plain 37 x 40,
                                      ' and reqAuth value 2 as Any 2, when the form is reopened,
                                      ' as the second assertion expects.
                                      frmPar.cmbSvisitorPass.SelectedValue = 7
                                      frmPar.nudreqAuth.Value = 3
                                      frmPar.cmbReqAuth.SelectedValue = "2"
                                      ' Both the dialog's file name and the picture are set, as a
                                      ' file chosen through the open dialog would leave them.
                                      frmPar.openLogo.FileName = strLogo
                                      frmPar.PicLogo.Image = Image.FromFile(strLogo)
                                      frmPar.cmdSave.PerformClick()
                                  End Sub)
        TestSession.MainForm.mnuParameters.PerformClick()
        Assert.AreEqual(IO.Ports.SerialPort.GetPortNames().Length, intPorts, "COM ports listed")
        Assert.AreEqual("Fente Works", TestDatabase.Scalar("Select CompanyName from TBL_Parameters"))
        ' Three columns joined into one text: display time 45, pass format 7 and required
        ' authorisation 2.
        Assert.AreEqual("45/7/2", TestDatabase.Scalar("Select MessageDisplayTime from TBL_Parameters") & "/" & TestDatabase.Scalar("Select VisitorPassFormat from TBL_Parameters") & "/" & TestDatabase.Scalar("Select ReqAuth from TBL_Parameters"))
        ' Checked in the running session, not the table: saving also updates
        ' CALVAVEXLib.blnPurposeRequired.
        Assert.IsTrue(CALVAVEXLib.blnPurposeRequired, "the session follows the saved flag")
        ' Seven colour rows are expected in TBL_VisitorStatusColor after the save.
        Assert.AreEqual(7, CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorStatusColor")), "status colours saved")
        ' Only the lengths are compared: the stored logo must have as many bytes as the PNG file.
        Assert.AreEqual(File.ReadAllBytes(strLogo).Length, DirectCast(TestDatabase.Scalar("Select CompanyLogo from TBL_Parameters"), Byte()).Length, "logo stored byte for byte")
        Dim strShown As String = ""
        Dim blnLogo As Boolean = False
        OnDialog("frm_Parameter", Sub(f)
                                      Dim frmPar As frm_Parameter = DirectCast(f, frm_Parameter)
                                      strShown = frmPar.txtCompanyName.Text & "/" & frmPar.txtPhone.Text & "/" & frmPar.numDisplayTime.Value & "/" & frmPar.cmbSvisitorPass.Text & "/" & frmPar.cmbReqAuth.Text
                                      blnLogo = frmPar.PicLogo.Image IsNot Nothing
                                      frmPar.cmdCancel.PerformClick()
                                  End Sub)
        TestSession.MainForm.mnuParameters.PerformClick()
        ' The list texts for values 7 and 2 prove the saved values were selected again, not merely
        ' stored.
        Assert.AreEqual("Fente Works/555 0101/45/Plain 37 x 40/Any 2", strShown, "values shown again")
        Assert.IsTrue(blnLogo, "logo shown again")
    End Sub

    <Test()>
    Public Sub ParametersNeedACompanyNameAndTheGatewayForOneWaySms()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        OnDialog("frm_Parameter", Sub(f)
                                      Dim frmPar As frm_Parameter = DirectCast(f, frm_Parameter)
                                      ' Empty company name first: refused with E09's text, and the
                                      ' form stays open.
                                      frmPar.txtCompanyName.Text = ""
                                      frmPar.cmdSave.PerformClick()
                                      frmPar.txtCompanyName.Text = "Fente Works"
                                      ' Then a company name with one-way SMS and an empty gateway
                                      ' user id: refused with the gateway text.
                                      frmPar.rd1WaySMS.Checked = True
                                      frmPar.txtSMSUserID.Text = ""
                                      frmPar.cmdSave.PerformClick()
                                      frmPar.cmdCancel.PerformClick()
                                  End Sub)
        TestSession.MainForm.mnuParameters.PerformClick()
        ' The last two texts in order: E09's, then the gateway message.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E09") & "|SMS Gateway Details Not Defined.", String.Join("|", Dialogs.Texts.Skip(Dialogs.Texts.Count - 2)))
        ' Company Name is the created database's value, so neither save wrote anything.
        Assert.AreEqual("Company Name", TestDatabase.Scalar("Select CompanyName from TBL_Parameters"), "nothing saved")
    End Sub

    <Test()>
    Public Sub AGatePassFieldIsEditedAndAFormatSetAsDefault()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuGatePassFormat.PerformClick()
        Dim frmGrid As frm_MasterGrid = Grid("Gate Pass Print Format")
        ' Format 2 is edited and then made the default.
        SelectRow(frmGrid.dtgMainGrid, 2)
        Dim intField As Integer = 0
        Dim strLabel As String = ""
        OnDialog("frm_GatePassFields", Sub(f)
                                           Dim frmFields As frm_GatePassFields = DirectCast(f, frm_GatePassFields)
                                           ' The first field's id, from cell (0, 0), is what the
                                           ' ModifiedLabel query is keyed on.
                                           intField = CInt(frmFields.dtgGPFields.Item(0, 0).Value)
                                           ' Armed before the double-click below, which opens
                                           ' frm_FieldEdit modally from inside this handler; a
                                           ' nested OnDialog chain handles it while the outer
                                           ' chain still holds frm_GatePassFields.
                                           OnDialog("frm_FieldEdit", Sub(g)
                                                                         Dim frmEdit As frm_FieldEdit = DirectCast(g, frm_FieldEdit)
                                                                         frmEdit.txtModifiedLabel.Text = "Guest"
                                                                         frmEdit.chkLabel.Checked = True
                                                                         frmEdit.btnSave.PerformClick()
                                                                     End Sub)
                                           ' DataGridView has no public way to raise
                                           ' CellDoubleClick, so its protected OnCellDoubleClick
                                           ' is invoked by reflection for column 1 of row 0,
                                           ' running the form's handler as a double-click would.
                                           GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmFields.dtgGPFields, New Object() {New DataGridViewCellEventArgs(1, 0)})
                                           ' Read after the field editor has closed, to show the
                                           ' list was refreshed with the new label.
                                           strLabel = CStr(frmFields.dtgGPFields.Item("Label", 0).Value)
                                           frmFields.btnSave.PerformClick()
                                       End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Guest", TestDatabase.Scalar("Select ModifiedLabel from TBL_GatePassFields where GatePassID = 2 and FieldID = " & intField))
        Assert.AreEqual("Guest", strLabel, "the format's list shows the new label")
        SelectRow(frmGrid.dtgMainGrid, 2)
        ' Available is checked, not Visible: Visible reads False while the menu is not displayed,
        ' whereas Available reflects whether the item is offered.
        Assert.IsTrue(frmGrid.mnuSetDefault.Available, "Set as Default offered")
        frmGrid.mnuSetDefault.PerformClick()
        ' Querying the row with IsDefaultFormat 1 and expecting 2 shows the flag moved to this
        ' format.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select GatePassID from TBL_GatePass where IsDefaultFormat = 1")), "new default")
    End Sub

    <Test()>
    Public Sub AFormPreferenceIsSavedAndAppliedToItsForm()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' This menu opens the preferences grid for the authorisation form; its rows are found by
        ' control name, not by position.
        TestSession.MainForm.AuthorizationToolStripMenuItem.PerformClick()
        Dim frmPref As MainGrid = Child(Of MainGrid)()
        Dim rowPurpose As DataGridViewRow = frmPref.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ControlName2").Value) = "cmbPurpose")
        rowPurpose.Cells("Name1").Value = "Reason"
        rowPurpose.Cells("VisibleValue").Value = False
        ' Writes the grid's edits; the table check below reads ControlID 28, the row this test
        ' expects to hold cmbPurpose's settings.
        frmPref.btnUpdate.PerformClick()
        Assert.AreEqual("Reason/False", TestDatabase.Scalar("Select Name1 from tblDynamicControlSettings where ControlID = 28") & "/" & CBool(TestDatabase.Scalar("Select VisibleValue from tblDynamicControlSettings where ControlID = 28")))
        Dim strShown As String = ""
        ' Label12 is the caption the test expects to follow Name1; both it and the combo's
        ' visibility are captured from the opened form.
        OnDialog("frm_Authorization", Sub(f)
                                          Dim frmAuth As frm_Authorization = DirectCast(f, frm_Authorization)
                                          strShown = frmAuth.Label12.Text & "/" & frmAuth.cmbPurpose.Visible
                                          f.Close()
                                      End Sub)
        TestSession.MainForm.mnuAuthorization.PerformClick()
        ' The Authorization grid's New opens frm_Authorization modally; the handler armed above
        ' closes it.
        Grid("Authorization").mnuNew.PerformClick()
        Assert.AreEqual("Reason/False", strShown, "caption and visibility applied")
        ' Default puts back the preference values; Purpose is expected again in Name1.
        frmPref.btnDefault.PerformClick()
        Assert.AreEqual("Purpose", TestDatabase.Scalar("Select Name1 from tblDynamicControlSettings where ControlID = 28"), "default restored")

        ' The gate pass entry of an authorized visit takes the preferences of its own entry.
        TestSession.MainForm.GatePassWithAuthorizationToolStripMenuItem.PerformClick()
        ' The first preferences window is still open, so Child would return it; the new one is
        ' told apart by mFormID 4.
        frmPref = TestSession.MainForm.MdiChildren.OfType(Of MainGrid).First(Function(f) f.mFormID = 4)
        frmPref.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ControlName2").Value) = "cmbOrganization").Cells("Name1").Value = "Firm"
        frmPref.btnUpdate.PerformClick()
        ' One company, visitor and visit are seeded so the gate pass entry grid has a row for
        ' Modify.
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (1, 'Acme', 0)")
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, CompanyId) values ('Ravi', 1)")
        ' Convert with style 101 turns today into text without a time, so VisitDate holds today at
        ' midnight and VisitTime keeps the time apart.
        TestDatabase.Execute("Insert into TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId, ExpectedDuration, VisitTypeId, VisitorTypeId, Purpose, SiteID) " &
                             "select VisitorId, convert(datetime, convert(varchar(10), getdate(), 101)), '10:15:00 AM', 1, 1, 32, '01:00:00', 12, 16, 'Audit', 22 from TBL_VisitorMaster")
        OnDialog("frm_GatePassEntry", Sub(f)
                                          strShown = DirectCast(f, frm_GatePassEntry).lblOrganization.Text
                                          f.Close()
                                      End Sub)
        TestSession.MainForm.mnuGatePassEntry.PerformClick()
        ' No row is selected: Modify acts on the grid's current row, the only visit seeded.
        Grid("Gate Pass Entry").mnuModify.PerformClick()
        Assert.AreEqual("Firm", strShown, "caption applied to the gate pass entry")
    End Sub

    <Test()>
    Public Sub ALongDurationCaptionIsSavedInItsColumnAndDrawnOnThePass()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.LongDurationGatepassToolStripMenuItem.PerformClick()
        Dim frmPref As MainGrid = Child(Of MainGrid)()
        ' Rows are found by their ControlId text; the asserts check that row 1's caption sits in
        ' Name1 and that row 7's VisibleValue holds a Boolean True.
        Dim rowPurpose As DataGridViewRow = frmPref.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ControlId").Value) = "1")
        Dim rowDate As DataGridViewRow = frmPref.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ControlId").Value) = "7")
        Assert.AreEqual("Purpose", rowPurpose.Cells("Name1").Value, "caption in its column")
        Assert.AreEqual(True, rowDate.Cells("VisibleValue").Value, "a date field's box ticked, its flag read as a Boolean")
        rowPurpose.Cells("Name1").Value = "Visit Reason"
        frmPref.btnUpdate.PerformClick()
        Assert.AreEqual("Visit Reason", TestDatabase.Scalar("Select Name1 from tblDynamicControlSettings where ControlID = 1"), "caption saved")
        Dim strShown As String = ""
        Dim intInked As Integer
        ' Under Mono a label lower than its font's line draws none of its text: the caption's dark pixels are counted.
        OnDialog("frm_GatePassIssue", Sub(f)
                                          Dim lblPurpose As Label = DirectCast(f, frm_GatePassIssue).lblPurpose
                                          ' The label is drawn into a bitmap of its own size so
                                          ' its pixels can be inspected.
                                          Dim bmpCaption As New Bitmap(lblPurpose.Width, lblPurpose.Height)
                                          lblPurpose.DrawToBitmap(bmpCaption, New Rectangle(Point.Empty, lblPurpose.Size))
                                          ' Each index i from 0 to width × height − 1 maps to x =
                                          ' i Mod width and y = i \ width; for a 100 by 20 label,
                                          ' i = 250 is pixel (50, 2). Pixels with brightness below
                                          ' 0.3 count as ink.
                                          intInked = Enumerable.Range(0, bmpCaption.Width * bmpCaption.Height).Count(Function(i) bmpCaption.GetPixel(i Mod bmpCaption.Width, i \ bmpCaption.Width).GetBrightness() < 0.3)
                                          strShown = lblPurpose.Text
                                          f.Close()
                                      End Sub)
        TestSession.MainForm.mnuPreapprovedGatePass.PerformClick()
        ' The Long duration Gatepass grid's New opens frm_GatePassIssue, handled by the action
        ' above.
        Grid("Long duration Gatepass").mnuNew.PerformClick()
        Assert.AreEqual("Visit Reason", strShown, "caption applied to the pass")
        ' Any dark pixel shows some of the caption was drawn, not only set as Text.
        Assert.IsTrue(intInked > 0, "caption drawn")
    End Sub

    <Test()>
    Public Sub PersonalSettingsAreSavedToTheUserTheRegistryAndAutostart()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' The autostart entry is a .desktop file in the autostart folder under the
        ' application-data folder.
        Dim strLink As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "autostart", "FenteTec.desktop")
        ' Removed first so the existence check below depends on this save; File.Delete does
        ' nothing when the file is missing.
        File.Delete(strLink)
        Dim strWave As String = Path.Combine(Path.GetTempPath(), "fentetec-alert.wav")
        ' A minimal PCM WAV file is written by hand, field by field.
        Using bwWave As New BinaryWriter(File.Create(strWave))
            ' RIFF size 836 = 4 for WAVE + 24 for the fmt chunk + 808 for the data chunk header
            ' and its 800 bytes; the fmt chunk is 16 bytes, format 1 (PCM), 1 channel.
            bwWave.Write("RIFF".ToCharArray()) : bwWave.Write(836) : bwWave.Write("WAVEfmt ".ToCharArray()) : bwWave.Write(16) : bwWave.Write(CShort(1)) : bwWave.Write(CShort(1))
            ' 8000 samples a second, 8000 bytes a second, block align 1, 8 bits a sample, then 800
            ' zero sample bytes, a tenth of a second of sound.
            bwWave.Write(8000) : bwWave.Write(8000) : bwWave.Write(CShort(1)) : bwWave.Write(CShort(8)) : bwWave.Write("data".ToCharArray()) : bwWave.Write(800) : bwWave.Write(New Byte(799) {})
        End Using
        OnDialog("frm_UserParameters", Sub(f)
                                           Dim frmUser As frm_UserParameters = DirectCast(f, frm_UserParameters)
                                           ' Location 21 shows as Conference Room on reopening, as
                                           ' the later assertion expects.
                                           frmUser.cmbMeetingLocation.SelectedValue = 21
                                           frmUser.chkAutoStart.Checked = True
                                           frmUser.optPlayAudio.Checked = True
                                           ' First save with audio chosen and no file: refused
                                           ' with E51's text, and the form stays open.
                                           frmUser.txtFilePath.Text = ""
                                           frmUser.btnSave.PerformClick()
                                           frmUser.txtFilePath.Text = strWave
                                           ' Then the file is set, played once through the form's
                                           ' own button and saved.
                                           frmUser.cmdPlaySound.PerformClick()
                                           frmUser.btnSave.PerformClick()
                                       End Sub)
        TestSession.MainForm.mnuUserParameters.PerformClick()
        ' E51 is still the last text, so neither playing the file nor the second save raised a
        ' message.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E51"), Dialogs.Texts.LastOrDefault(), "an audio alert needs its file, which then plays")
        Assert.AreEqual(21, CInt(TestDatabase.Scalar("Select MeetingLocation from tbl_Users where UserName = 'Admin'")))
        Assert.IsTrue(File.Exists(strLink), "autostart entry written")
        ' Plays the alert as the user's saved setting now stands, outside any form.
        Call New clsPlaySound().PlaySoundFile()
        Dim strShown As String = ""
        OnDialog("frm_UserParameters", Sub(f)
                                           Dim frmUser As frm_UserParameters = DirectCast(f, frm_UserParameters)
                                           ' The file path is compared to strWave inside the form,
                                           ' so only True or False enters the captured text.
                                           strShown = frmUser.cmbMeetingLocation.Text & "/" & frmUser.chkAutoStart.Checked & "/" & frmUser.optPlayAudio.Checked & "/" & (frmUser.txtFilePath.Text = strWave)
                                           ' Switching to the beep and unticking autostart must
                                           ' remove the .desktop entry on save.
                                           frmUser.optPlayBeep.Checked = True
                                           frmUser.chkAutoStart.Checked = False
                                           frmUser.btnSave.PerformClick()
                                       End Sub)
        TestSession.MainForm.mnuUserParameters.PerformClick()
        Assert.AreEqual("Conference Room/True/True/True", strShown, "shown again")
        Assert.IsFalse(File.Exists(strLink), "autostart entry removed")
        Call New clsPlaySound().PlaySoundFile()
        ' Still E51 from the first part: the last PlaySoundFile, now set to beep, raised no new
        ' text.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E51"), Dialogs.Texts.LastOrDefault(), "the file and the beep sound without an error")
    End Sub

    <Test()>
    Public Sub DuplicateCompaniesAreMergedIntoTheMainOne()
        TestDatabase.Create()
        ' Acme (1) and ACME Ltd (2) are the main company and its duplicate; the visitor Ravi
        ' belongs to 2, to show it is moved to 1.
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (1, 'Acme', 0)")
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (2, 'ACME Ltd', 0)")
        TestDatabase.Execute("Insert into TBL_CompanyAddresses values (1, 1, 'Mill Road', 'Pune', '')")
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, CompanyId) values ('Ravi', 2)")
        TestSession.Login("Admin", "admin")
        OnDialog("frm_Merge", Sub(f)
                                  Dim frmMerge As frm_Merge = DirectCast(f, frm_Merge)
                                  frmMerge.CMBMain.SelectedValue = 1
                                  ' Saving with nothing ticked is refused with E221's text.
                                  frmMerge.btnSave.PerformClick()
                                  ' Row 0 of the merge grid is ticked, with IsChanged set as well,
                                  ' before the second save.
                                  frmMerge.DGVMerge("Select", 0).Value = True
                                  frmMerge.DGVMerge("IsChanged", 0).Value = True
                                  frmMerge.btnSave.PerformClick()
                                  ' Cancel closes the merge form after the merge.
                                  frmMerge.btnCancel.PerformClick()
                              End Sub)
        TestSession.MainForm.mnuMerge.PerformClick()
        ' E221's text is third from last: two more texts follow it, the last being H223's.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E221"), Dialogs.Texts(Dialogs.Texts.Count - 3), "nothing ticked")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("H223"), Dialogs.Texts.LastOrDefault(), "merged")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_ExternalCompany where ExtCompanyId = 2")), "duplicate removed")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select CompanyId from TBL_VisitorMaster where VisitorName = 'Ravi'")), "visitor moved")
    End Sub

    <Test()>
    Public Sub DuplicateVisitorsAreMergedAndTheMainOneStaysChosen()
        TestDatabase.Create()
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (1, 'Acme', 0)")
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (2, 'Bolt', 0)")
        ' Three visitors of company 2, Bolt; Ravi and Ravi Kumar are the pair merged.
        For Each strName As String In {"Anil", "Ravi", "Ravi Kumar"}
            TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, CompanyId) values ('" & strName & "', 2)")
        Next
        TestSession.Login("Admin", "admin")
        Dim strShown As String = ""
        OnDialog("frm_Merge", Sub(f)
                                  Dim frmMerge As frm_Merge = DirectCast(f, frm_Merge)
                                  ' The second entry of CMBMerge switches the form to visitors;
                                  ' the company and the main visitor are then chosen by value.
                                  frmMerge.CMBMerge.SelectedIndex = 1
                                  frmMerge.CMBVisitorCompany.SelectedValue = 2
                                  frmMerge.CMBMain.SelectedValue = 2
                                  ' Row 1 of the grid, the one ticked, is expected to be Ravi
                                  ' Kumar, since that is the visitor removed.
                                  frmMerge.DGVMerge("Select", 1).Value = True
                                  frmMerge.DGVMerge("IsChanged", 1).Value = True
                                  frmMerge.btnSave.PerformClick()
                                  ' Read after the save, to show the merge left the company and
                                  ' the main visitor selected.
                                  strShown = frmMerge.CMBVisitorCompany.Text & "/" & frmMerge.CMBMain.Text
                                  frmMerge.btnCancel.PerformClick()
                              End Sub)
        TestSession.MainForm.mnuMerge.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("H223"), Dialogs.Texts.LastOrDefault(), "merged")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorMaster where VisitorName = 'Ravi Kumar'")), "duplicate removed")
        Assert.AreEqual("Bolt/Ravi", strShown, "the company and the main visitor still chosen")
    End Sub

    <Test()>
    Public Sub ABlacklistedCompanyIsRefusedOnTheAuthorizationForm()
        TestDatabase.Create()
        TestDatabase.Execute("Insert into TBL_ExternalCompany values (1, 'Acme', 0)")
        TestDatabase.Execute("Insert into TBL_CompanyAddresses values (1, 1, 'Mill Road', 'Pune', '')")
        TestSession.Login("Admin", "admin")
        OnDialog("frm_BlackList", Sub(f)
                                      Dim frmBlack As frm_BlackList = DirectCast(f, frm_BlackList)
                                      ' The first row of companies not yet blacklisted, here the
                                      ' only company, is ticked and added.
                                      frmBlack.DGVNonBlackList("Select", 0).Value = True
                                      frmBlack.DGVNonBlackList("IsChanged", 0).Value = True
                                      frmBlack.btnAdd.PerformClick()
                                      frmBlack.btnCancel.PerformClick()
                                  End Sub)
        TestSession.MainForm.mnublacklist.PerformClick()
        Assert.IsTrue(CBool(TestDatabase.Scalar("Select IsBlackListed from TBL_ExternalCompany where ExtCompanyId = 1")), "blacklisted")
        OnDialog("frm_Authorization", Sub(f)
                                          Dim frmAuth As frm_Authorization = DirectCast(f, frm_Authorization)
                                          frmAuth.cmbOrganization.SelectedValue = 1
                                          ' ValidateChildren runs the Validating handlers of the
                                          ' form's controls, raising the refusal without moving
                                          ' focus from the company combo.
                                          frmAuth.ValidateChildren()
                                          f.Close()
                                      End Sub)
        TestSession.MainForm.mnuAuthorization.PerformClick()
        Grid("Authorization").mnuNew.PerformClick()
        ' Contains rather than the last text, so the check holds even if other texts follow
        ' E218's.
        Assert.IsTrue(Dialogs.Texts.Contains(New clsFunctions().GetErrorMsg("E218")), "refused")
    End Sub
End Class
