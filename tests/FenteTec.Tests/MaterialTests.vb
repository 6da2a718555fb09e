' Drives the material screens end to end through the real main menu, grids and buttons against a
' freshly created test database, then checks the rows those screens wrote and the message texts
' collected in Dialogs.Texts. Each test rebuilds the database, seeds items, the vendor and outward
' documents directly in SQL through the Arrange helpers, opens a material grid with OpenGrid and
' selects a record with SelectRow before clicking a grid menu. Callbacks for modal forms are
' registered with Dialogs.OnForm by form name before the click that opens the form. Inside those
' callbacks, Later queues the save click on the form's own message loop. ViewerText and SqlColumn
' read back what a report viewer displays and what a query returns, for the assertions.
Imports System.IO
Imports FenteTec

''' <summary>
''' Material inward and outward: the item master, the outward entry, its authorization, the
''' outward challan printed through the RDLC viewer, the inward entry of returned items and the
''' material reports, each opened from the main menu as the program opens it, and the rules behind them.
''' </summary>
Public Class MaterialTests

    <Test()>
    Public Sub AnItemIsAddedAndModifiedFromTheItemGrid()
        ' Every test starts from a new database, so identities restart and no rows carry over from
        ' an earlier test; the fixed ids used below (user 1, department 7) depend on this.
        TestDatabase.Create()
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Item")
        ' The callback fills the item form as a user would and only queues the save, so the values
        ' above are in place before the click runs.
        Dialogs.OnForm("frm_MaterialItem", Sub(f)
                                               Dim frmItem As frm_MaterialItem = DirectCast(f, frm_MaterialItem)
                                               frmItem.txtName.Text = "Laptop"
                                               frmItem.txtItemCode.Text = "LT1"
                                               frmItem.txtUnit.Text = "Nos"
                                               frmItem.chkSrNo.Checked = True
                                               ' Passing the click through Later, rather than
                                               ' calling it here, lets the form be shown and lets
                                               ' any message box it raises be answered on its own
                                               ' loop.
                                               Later(f, AddressOf frmItem.btnSave.PerformClick)
                                           End Sub)
        frmGrid.mnuNew.PerformClick()
        ' The bit column is turned into text with a CASE because SQL Server would try to convert
        ' the other strings to bit when concatenating them with a bit, and fail.
        Assert.AreEqual("Laptop|LT1|Nos|True", TestDatabase.Scalar("Select Name + '|' + ItemCode + '|' + Unit + '|' + case when SrNo = 1 then 'True' else 'False' end from TBL_Item"))
        Assert.AreEqual("Laptop", frmGrid.dtgMainGrid.Item("Name", 0).Value, "listed in the grid")

        ' The item table holds exactly one row here, so its ItemID identifies the record to select
        ' for modification.
        SelectRow(frmGrid, "ItemID", CInt(TestDatabase.Scalar("Select ItemID from TBL_Item")))
        Dialogs.OnForm("frm_MaterialItem", Sub(f)
                                               Dim frmItem As frm_MaterialItem = DirectCast(f, frm_MaterialItem)
                                               Assert.AreEqual("LT1", frmItem.txtItemCode.Text, "stored code shown")
                                               frmItem.txtUnit.Text = "Pcs"
                                               Later(f, AddressOf frmItem.btnSave.PerformClick)
                                           End Sub)
        ' Modify opens the selected row's record in the same item form, so the callback above sees
        ' the stored values before changing the unit.
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Pcs", TestDatabase.Scalar("Select Unit from TBL_Item"), "modified")
        ' A single row shows the save updated the existing item instead of inserting a second one.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_Item")), "no second item")
    End Sub

    <Test()>
    Public Sub AnItemNeedsAUniqueNameAndAnItemInUseIsNotDeleted()
        TestDatabase.Create()
        ' Both items are created without serial numbers; only the first is then referenced by an
        ' outward line.
        Dim intUsed As Integer = ArrangeItem("Drill", False)
        Dim intFree As Integer = ArrangeItem("Ladder", False)
        ' The outward line points at intUsed, which is what makes that item count as in use for
        ' the delete check below.
        ArrangeOutward(intUsed, False, False)
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Item")
        ' The empty name and the name of an existing item are tried in turn, each through a fresh
        ' New form whose save is refused.
        For Each strName As String In {"", "Drill"}
            Dialogs.OnForm("frm_MaterialItem", Sub(f)
                                                   Dim frmItem As frm_MaterialItem = DirectCast(f, frm_MaterialItem)
                                                   frmItem.txtName.Text = strName
                                                   Later(f, AddressOf frmItem.btnSave.PerformClick)
                                               End Sub)
            frmGrid.mnuNew.PerformClick()
            ' The expected refusal is picked per case: "" gives "Enter Item Name", "Drill" gives
            ' "Item Name Already Exists"; LastOrDefault reads the newest message.
            Assert.AreEqual(If(strName = "", "Enter Item Name", "Item Name Already Exists"), Dialogs.Texts.LastOrDefault())
        Next
        ' Still the two arranged items, so neither refused save wrote a row.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from TBL_Item")), "nothing added")

        SelectRow(frmGrid, "ItemID", intUsed)
        frmGrid.mnuDelete.PerformClick()
        ' Deleting the referenced item is refused with a message.
        Assert.AreEqual("You can not delete this record", Dialogs.Texts.LastOrDefault(), "item on an outward line")
        SelectRow(frmGrid, "ItemID", intFree)
        frmGrid.mnuDelete.PerformClick()
        ' Only the item from the outward line survives, so the unreferenced one was removed.
        Assert.AreEqual("Drill", TestDatabase.Scalar("Select Name from TBL_Item"), "only the free item deleted")
    End Sub

    <Test()>
    Public Sub AnOutwardEntryGetsItsDocumentNumberAndItsLinesLeaveOut()
        TestDatabase.Create()
        Dim intItem As Integer = ArrangeItem("Drill", False)
        ArrangeVendor()
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Outward Entry")
        Dialogs.OnForm("frm_MaterialOutword_Entry", Sub(f)
                                                        Dim frmEntry As frm_MaterialOutword_Entry = DirectCast(f, frm_MaterialOutword_Entry)
                                                        ' The header combos are set by value, so the vendor
                                                        ' and representative ids must already exist through
                                                        ' ArrangeVendor.
                                                        FillOutwardHeader(frmEntry.cmbDepartment, frmEntry.cmbOrganization, frmEntry.cmbVisitor)
                                                        frmEntry.txtRemarks.Text = "For repair"
                                                        ' The Item cell takes the ItemID, not the item's
                                                        ' name, as its value.
                                                        frmEntry.dtgMainGrid.Item("Item", 0).Value = intItem
                                                        frmEntry.dtgMainGrid.Item("Ret", 0).Value = "Returnable"
                                                        frmEntry.dtgMainGrid.Item("Qty", 0).Value = "2"
                                                        Later(f, AddressOf frmEntry.btnSave.PerformClick)
                                                    End Sub)
        frmGrid.mnuNew.PerformClick()
        Dim intTranID As Integer = CInt(TestDatabase.Scalar("Select TranID from TBL_OutWardMainTran"))
        ' The document number equals the TranID as text, user 1 is the logged-in Admin and
        ' department 7 comes from FillOutwardHeader; with TranID 1 the expected string is
        ' "1|1|7|For repair|0". isnull turns an unset authorization into 0.
        Assert.AreEqual(CStr(intTranID) & "|1|7|For repair|0", TestDatabase.Scalar("Select DocNo + '|' + CONVERT(varchar, EntryByID) + '|' + CONVERT(varchar, DeptID) + '|' + Remarks + '|' + CONVERT(varchar, isnull(IsAuthorized,0)) from TBL_OutWardMainTran"))
        ' Quantity is stored as text, so it concatenates without a CONVERT; a line just sent out
        ' has status OUT.
        Assert.AreEqual("Returnable|2|OUT", TestDatabase.Scalar("Select OutwardType + '|' + Quantity + '|' + Status from TBL_OutwardSubTran where ItemID = " & intItem))
        Assert.AreEqual(CStr(intTranID), frmGrid.dtgMainGrid.Item("DocNo", 0).Value, "listed today")

        SelectRow(frmGrid, "TranID", intTranID)
        Dialogs.OnForm("frm_MaterialOutword_Entry", Sub(f)
                                                        Dim frmEntry As frm_MaterialOutword_Entry = DirectCast(f, frm_MaterialOutword_Entry)
                                                        ' Reopening the record restores the representative
                                                        ' from the stored row.
                                                        Assert.AreEqual(ArrangedVisitor, frmEntry.cmbVisitor.SelectedValue, "stored representative shown")
                                                        frmEntry.dtgMainGrid.Item("Qty", 0).Value = "3"
                                                        Later(f, AddressOf frmEntry.btnSave.PerformClick)
                                                    End Sub)
        frmGrid.mnuModify.PerformClick()
        ' The line is saved again with the new quantity, and the count below shows it replaced the
        ' old line rather than being added next to it.
        Assert.AreEqual("3", TestDatabase.Scalar("Select Quantity from TBL_OutwardSubTran"), "the lines saved again")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_OutwardSubTran")), "no line twice")
    End Sub

    <Test()>
    Public Sub ASecondLineOfTheOutwardTakesAnotherItemFromTheList()
        TestDatabase.Create()
        Dim intLaptop As Integer = ArrangeItem("Laptop", False)
        Dim intDrum As Integer = ArrangeItem("Cable Drum 50m", False)
        ArrangeVendor()
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Outward Entry")
        Dim strOpenedOn As String = ""
        Dialogs.OnForm("frm_MaterialOutword_Entry", Sub(f)
                                                        Dim frmEntry As frm_MaterialOutword_Entry = DirectCast(f, frm_MaterialOutword_Entry)
                                                        ' The line grid is kept in a local so the queued
                                                        ' sequence below can work on it after this callback
                                                        ' has returned.
                                                        Dim dtgLines As DataGridView = frmEntry.dtgMainGrid
                                                        FillOutwardHeader(frmEntry.cmbDepartment, frmEntry.cmbOrganization, frmEntry.cmbVisitor)
                                                        ' All line editing runs inside the queued action,
                                                        ' while the form is shown, and ends with the save
                                                        ' itself; Later then cancels only if the form is
                                                        ' still open.
                                                        Later(f, Sub()
                                                                     ' The new line's list is left first without a pick.
                                                                     strOpenedOn = PickItem(dtgLines, 0, "")
                                                                     strOpenedOn &= "|" & PickItem(dtgLines, 0, "Laptop")
                                                                     dtgLines("Ret", 0).Value = "Returnable" : dtgLines("Qty", 0).Value = "1"
                                                                     ' Enter in Remarks opens the next line.
                                                                     dtgLines.CurrentCell = dtgLines("Descr", 0)
                                                                     VisitorTests.PressKey(dtgLines, Keys.Enter)
                                                                     ' Enter has added a second line, so row 1 now exists
                                                                     ' to pick into.
                                                                     strOpenedOn &= "|" & PickItem(dtgLines, 1, "Cable Drum 50m")
                                                                     dtgLines("Ret", 1).Value = "Returnable" : dtgLines("Qty", 1).Value = "1"
                                                                     ' The first line's list opened again and left without a pick.
                                                                     strOpenedOn &= "|" & PickItem(dtgLines, 0, "")
                                                                     frmEntry.btnSave.PerformClick()
                                                                 End Sub)
                                                    End Sub)
        frmGrid.mnuNew.PerformClick()
        ' Traced: row 0 opens empty (""), reopened before any pick still empty ("|"), new row 1
        ' opens empty ("||"), row 0 reopened shows its pick ("|||Laptop").
        Assert.AreEqual("|||Laptop", strOpenedOn, "each list opened on its line's item, a new line's on none, and left by Tab")
        ' SqlColumn needs string columns, hence the CONVERT; the ItemIDs in SubTranID order show
        ' each line kept its own pick.
        Assert.AreEqual(intLaptop & "," & intDrum, String.Join(",", SqlColumn("Select CONVERT(varchar, ItemID) from TBL_OutwardSubTran order by SubTranID")), "the items picked")
    End Sub

    <Test()>
    Public Sub TheCreatorAuthorizesHisOwnEntryWhenTheParametersSaySo()
        TestDatabase.Create()
        ' With CreatorISAuth set, saving an entry also authorizes it for its creator.
        TestDatabase.Execute("Update TBL_Parameters set CreatorISAuth = 1")
        Dim intItem As Integer = ArrangeItem("Laptop", True)
        ArrangeVendor()
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Outward Entry")
        Dialogs.OnForm("frm_MaterialOutword_Entry", Sub(f)
                                                        Dim frmEntry As frm_MaterialOutword_Entry = DirectCast(f, frm_MaterialOutword_Entry)
                                                        FillOutwardHeader(frmEntry.cmbDepartment, frmEntry.cmbOrganization, frmEntry.cmbVisitor)
                                                        Later(f, Sub()
                                                                     ' This first save has no line filled in and is
                                                                     ' refused; the form stays open, so the same queued
                                                                     ' action can fill the line and save again.
                                                                     frmEntry.btnSave.PerformClick()
                                                                     frmEntry.dtgMainGrid.Item("Item", 0).Value = intItem
                                                                     frmEntry.dtgMainGrid.Item("Ret", 0).Value = "Non - Returnable"
                                                                     frmEntry.dtgMainGrid.Item("Qty", 0).Value = "1"
                                                                     ' The item was arranged with serial numbers on, so
                                                                     ' the line gets a serial number to store.
                                                                     frmEntry.dtgMainGrid.Item("ItemSrno", 0).Value = "SN-77"
                                                                     frmEntry.btnSave.PerformClick()
                                                                 End Sub)
                                                    End Sub)
        frmGrid.mnuNew.PerformClick()
        Assert.IsTrue(Dialogs.Texts.Contains("Last row can not remains blank"), "a line is needed")
        ' Scalar returns the bit column as a Boolean, hence the comparison with True.
        Assert.AreEqual(True, TestDatabase.Scalar("Select IsAuthorized from TBL_OutWardMainTran"), "authorized by saving")
        ' The one signature row belongs to user 1, the Admin who created the entry.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select AuthorizationByID from TBL_OutWardAuthorization")), "by the creator")
        Assert.AreEqual("SN-77", TestDatabase.Scalar("Select SrNo from TBL_OutwardSubTran"))

        SelectRow(frmGrid, "TranID", CInt(TestDatabase.Scalar("Select TranID from TBL_OutWardMainTran")))
        Dim blnSaveEnabled As Boolean = True
        Dialogs.OnForm("frm_MaterialOutword_Entry", Sub(f)
                                                        ' The Save button's state is read while the form is
                                                        ' open, before Cancel closes it.
                                                        blnSaveEnabled = DirectCast(f, frm_MaterialOutword_Entry).btnSave.Enabled
                                                        DirectCast(f, frm_MaterialOutword_Entry).btnCancel.PerformClick()
                                                    End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.IsTrue(Dialogs.Texts.Contains("You can not Modify this Record."), "refused")
        ' Both a refusal message and a disabled Save guard an authorized entry.
        Assert.IsFalse(blnSaveEnabled, "an authorized entry is locked")
    End Sub

    <Test()>
    Public Sub AnOutwardIsAuthorizedOnceTheRequiredAuthorizersHaveSignedIt()
        TestDatabase.Create()
        ' Any 2 of 3 authorizers; another authorizer has already signed.
        TestDatabase.Execute("Update TBL_Parameters set NoOfAuth = 3, ReqAuth = 2")
        ' The outward starts unauthorized and unprinted, so only the signing below can authorize
        ' it.
        Dim intTranID As Integer = ArrangeOutward(ArrangeItem("Drill", False), False, False)
        ' Pass 0 leaves Admin's signature as the only one (1 of the 2 required, not authorized);
        ' pass 2 adds user 2's first, so Admin's makes 2 and authorizes it.
        For Each intSigner As Integer In {0, 2}
            ' Clearing signatures first makes each pass start from its own state.
            TestDatabase.Execute("Delete from TBL_OutWardAuthorization")
            If intSigner > 0 Then TestDatabase.Execute("Insert into TBL_OutWardAuthorization (TranID, AuthorizationByID, AuthorizationDateTime) values (" & intTranID & ", " & intSigner & ", GETDATE())")
            ' A new grid is opened every pass; OpenGrid takes the newest grid with this caption.
            Dim frmGrid As frm_grid_4_Material = OpenGrid("Outward Autho")
            SelectRow(frmGrid, "TranID", intTranID)
            Dialogs.OnForm("frm_MaterialOutword_Authorization", Sub(f) Later(f, AddressOf DirectCast(f, frm_MaterialOutword_Authorization).btnSaveAutho.PerformClick))
            frmGrid.OutwoedEntryToolStripMenuItem.PerformClick()
            ' isnull keeps an unset flag from coming back as DBNull, so the bit comes back as a
            ' Boolean to compare with the expected result.
            Assert.AreEqual(intSigner > 0, TestDatabase.Scalar("Select isnull(IsAuthorized, 0) from TBL_OutWardMainTran"), "authorized after " & If(intSigner > 0, "two", "one"))
        Next

        Dim frmAgain As frm_grid_4_Material = OpenGrid("Outward Autho")
        SelectRow(frmAgain, "TranID", intTranID)
        Dialogs.OnForm("frm_MaterialOutword_Authorization", Sub(f) Later(f, AddressOf DirectCast(f, frm_MaterialOutword_Authorization).btnSaveAutho.PerformClick))
        frmAgain.OutwoedEntryToolStripMenuItem.PerformClick()
        ' Admin signed in the last pass, so signing again is refused.
        Assert.AreEqual("You have already authorized this outward entry.", Dialogs.Texts.LastOrDefault())
        ' The two signatures are user 2's and Admin's from the second pass; the refused attempt
        ' added none.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from TBL_OutWardAuthorization")), "no second signature")
    End Sub

    <Test()>
    Public Sub AnAuthorizedOutwardIsPrintedAsAChallan()
        TestDatabase.Create()
        ' Authorized but not printed, the state in which the print grid offers the entry.
        Dim intTranID As Integer = ArrangeOutward(ArrangeItem("Drill", False), True, False)
        ' An address row for the arranged vendor lets the challan show the vendor's address.
        TestDatabase.Execute("Insert into TBL_CompanyAddresses (AddressId, ExtCompanyId, ExtCompanyAddress, ExtCompanyCity) values (1, " & ArrangedVendor & ", '4 Hill Road', 'Nashik')")
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Outward Print")
        SelectRow(frmGrid, "TranID", intTranID)
        Dim strShown As String = ""
        ' The time before printing is taken so PrintedText can be given it after the print.
        Dim dtPrinted As Date = Now
        ' The print form's save is queued; the viewer callback below then reads what the viewer
        ' shows.
        Dialogs.OnForm("frm_MaterialOutword_Print", Sub(f) Later(f, AddressOf DirectCast(f, frm_MaterialOutword_Print).btnSave.PerformClick))
        Dialogs.OnForm("frm_RDLC_rptViewer", Sub(f)
                                                 strShown = ViewerText(DirectCast(f, frm_RDLC_rptViewer).rptViewer)
                                                 ' Clicks the first item of the viewer control's own
                                                 ' tool strip, then closes the viewer so the test can
                                                 ' continue.
                                                 f.Controls.Find("rptViewer", True)(0).Controls.OfType(Of ToolStrip)().First().Items(0).PerformClick()
                                                 f.Close()
                                             End Sub)
        frmGrid.mnuPrint.PerformClick()
        ' Expected "1|1": the printed flag set and PrintByID equal to user 1, Admin.
        Assert.AreEqual("1|1", TestDatabase.Scalar("Select CONVERT(varchar, CONVERT(int, IsPrinted)) + '|' + CONVERT(varchar, PrintByID) from TBL_OutWardMainTran"), "marked printed by Admin")
        ' ViewerText separates each label from the next with "|", so "Doc No.|" followed by the id
        ' means the value label directly after its caption.
        Assert.IsTrue(strShown.Contains("Doc No.|" & intTranID) AndAlso strShown.Contains("Acme Tools") AndAlso strShown.Contains("4 Hill Road") AndAlso strShown.Contains("Printed By|Administrator||Administrator"), "challan header: " & strShown)
        ' ArrangeItem makes the code "C" plus the name's length, so "Drill" has code C5; the rest
        ' is the arranged line: returnable, 2, serial D1.
        Assert.IsTrue(strShown.Contains("|C5|Drill|Returnable|2|D1|"), "challan line: " & strShown)
        Dim strPdf As String = PrintedText(dtPrinted)
        Assert.IsTrue(strPdf.Contains("Acme Tools") AndAlso strPdf.Contains("Drill"), "challan printed: " & strPdf)
    End Sub

    <Test()>
    Public Sub AnOutwardIsDeletedOnlyWhenNeitherPrintedNorReturned()
        TestDatabase.Create()
        Dim intItem As Integer = ArrangeItem("Drill", False)
        ' Printed and authorized, so deletion must be refused.
        Dim intPrinted As Integer = ArrangeOutward(intItem, True, True)
        ' Arranged printed, then reset to unprinted below, so only the inward against it can block
        ' its deletion.
        Dim intReturned As Integer = ArrangeOutward(intItem, True, True)
        ' Authorized but neither printed nor returned: the only one that may be deleted.
        Dim intOpen As Integer = ArrangeOutward(intItem, True, False)
        TestDatabase.Execute("Update TBL_OutWardMainTran set IsPrinted = 0 where TranID = " & intReturned)
        ' An inward made from the second outward document only.
        TestDatabase.Execute("Insert into TBL_InwardMainTran (InwardDocNo, OutwardDocNo, DeptID, VendorID, RespID, EntryBy, EntryDateTime, SiteID) values ('1', '" & intReturned & "', 7, " & ArrangedVendor & ", " & ArrangedVisitor & ", 1, GETDATE(), 22)")
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Outward Entry")
        For Each intTranID As Integer In {intPrinted, intReturned, intOpen}
            SelectRow(frmGrid, "TranID", intTranID)
            frmGrid.mnuDelete.PerformClick()
        Next
        ' Only messages starting with "You" are kept, so exactly two refusals means the open
        ' outward was deleted without one.
        Assert.AreEqual("You can not Delete this Record.|You can not Delete this Record.", String.Join("|", Dialogs.Texts.Where(Function(t) t.StartsWith("You"))))
        Assert.AreEqual(intPrinted + intReturned, CInt(TestDatabase.Scalar("Select sum(TranID) from TBL_OutWardMainTran")), "the printed and the returned kept")
        ' The deleted outward took its lines with it.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_OutwardSubTran where TranID = " & intOpen)), "the open one's lines deleted")
    End Sub

    <Test()>
    Public Sub ReturnedItemsComeInAgainstTheirOutwardDocument()
        TestDatabase.Create()
        ' Outward entries numbered past 32767, as a site's are after some years.
        TestDatabase.Execute("SET IDENTITY_INSERT TBL_OutWardMainTran ON; INSERT INTO TBL_OutWardMainTran (TranID) VALUES (40000); SET IDENTITY_INSERT TBL_OutWardMainTran OFF; DELETE FROM TBL_OutWardMainTran")
        Dim intItem As Integer = ArrangeItem("Drill", False)
        Dim intTranID As Integer = ArrangeOutward(intItem, True, True)
        ' A second line, D2 with quantity 5, is added to the outward; it is left unticked below,
        ' so it must stay OUT.
        TestDatabase.Execute("Insert into TBL_OutwardSubTran (TranID, OutwardType, ItemID, Quantity, SrNo, EDR, Description, Status) values (" & intTranID & ", 'Returnable', " & intItem & ", '5', 'D2', GETDATE(), '', 'OUT')")
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Inward")
        Dialogs.OnForm("frm_MaterialInword_Entry", Sub(f)
                                                       Dim frmInward As frm_MaterialInword_Entry = DirectCast(f, frm_MaterialInword_Entry)
                                                       frmInward.cmbOrganization.SelectedValue = ArrangedVendor
                                                       frmInward.cmbVisitor.SelectedValue = ArrangedVisitor
                                                       ' The outward document is chosen after the vendor
                                                       ' and representative, as the form lists it.
                                                       frmInward.cmbOutwardDocNo.SelectedValue = CDec(intTranID)
                                                       frmInward.txtRemarks.Text = "Drill's case"
                                                       ' Only row 0, line D1, is ticked to come in.
                                                       frmInward.dtgMainGrid.Item("Select", 0).Value = True
                                                       Later(f, AddressOf frmInward.btnSave.PerformClick)
                                                   End Sub)
        frmGrid.mnuNew.PerformClick()
        ' OutwardDocNo is stored as text; department 7 and user 1 come from the arranged outward
        ' and the Admin login.
        Assert.AreEqual(CStr(intTranID) & "|7|1", TestDatabase.Scalar("Select OutwardDocNo + '|' + CONVERT(varchar, DeptID) + '|' + CONVERT(varchar, EntryBy) from TBL_InwardMainTran"))
        Assert.AreEqual("Drill's case", TestDatabase.Scalar("Select Remarks from TBL_InwardMainTran"), "the remarks as typed")
        ' Only the ticked line is copied into the inward, with its serial number and quantity.
        Assert.AreEqual("D1|2", TestDatabase.Scalar("Select SrNo + '|' + Quantity from TBL_InwardSubTran"), "the ticked line came in")
        ' The ticked line's outward status becomes IN; D2 stays OUT.
        Assert.AreEqual("D1 IN,D2 OUT", String.Join(",", SqlColumn("Select SrNo + ' ' + Status from TBL_OutwardSubTran order by SubTranID")))

        ' Reopened, the line is unticked: it goes out again.
        SelectRow(frmGrid, "TranID", CInt(TestDatabase.Scalar("Select TranID from TBL_InwardMainTran")))
        Dialogs.OnForm("frm_MaterialInword_Entry", Sub(f)
                                                       Dim frmInward As frm_MaterialInword_Entry = DirectCast(f, frm_MaterialInword_Entry)
                                                       ' Unticking the line on the reopened inward removes
                                                       ' it from the inward when saved.
                                                       frmInward.dtgMainGrid.Item("Select", 0).Value = False
                                                       Later(f, AddressOf frmInward.btnSave.PerformClick)
                                                   End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_InwardSubTran")), "no line in")
        ' With the inward line gone, D1's outward status goes back to OUT.
        Assert.AreEqual("D1 OUT,D2 OUT", String.Join(",", SqlColumn("Select SrNo + ' ' + Status from TBL_OutwardSubTran order by SubTranID")))
    End Sub

    <Test()>
    Public Sub AScannedLineFillsTheInwardFromItsOutwardDocument()
        TestDatabase.Create()
        Dim intItem As Integer = ArrangeItem("Drill", False)
        Dim intTranID As Integer = ArrangeOutward(intItem, True, True)
        ' The outward line's SubTranID is what the scan field expects.
        Dim intSubTranID As Integer = CInt(TestDatabase.Scalar("Select SubTranID from TBL_OutwardSubTran where TranID = " & intTranID))
        Dim frmGrid As frm_grid_4_Material = OpenGrid("Inward")
        Dialogs.OnForm("frm_MaterialInword_Entry", Sub(f)
                                                       Dim frmInward As frm_MaterialInword_Entry = DirectCast(f, frm_MaterialInword_Entry)
                                                       frmInward.txtSubTranID.Text = CStr(intSubTranID)
                                                       ' Enter in the scan field looks up the outward line
                                                       ' and fills the inward from its document before the
                                                       ' queued save.
                                                       VisitorTests.PressKey(frmInward.txtSubTranID, Keys.Enter)
                                                       Later(f, AddressOf frmInward.btnSave.PerformClick)
                                                   End Sub)
        frmGrid.mnuNew.PerformClick()
        ' The inward takes its document number and representative from the scanned line's outward.
        Assert.AreEqual(CStr(intTranID) & "|" & ArrangedVisitor, TestDatabase.Scalar("Select OutwardDocNo + '|' + CONVERT(varchar, RespID) from TBL_InwardMainTran"), "the scanned line's document")
        Assert.AreEqual("D1 IN", String.Join(",", SqlColumn("Select SrNo + ' ' + Status from TBL_OutwardSubTran")), "the scanned line came in")
    End Sub

    <Test()>
    Public Sub TheMaterialReportsListTheOutwardAndInwardLines()
        TestDatabase.Create()
        Dim intItem As Integer = ArrangeItem("Drill", False)
        Dim intTranID As Integer = ArrangeOutward(intItem, True, True)
        ' A second outward line, D2 with quantity 5, already marked IN so both statuses appear in
        ' the outward report.
        TestDatabase.Execute("Insert into TBL_OutwardSubTran (TranID, OutwardType, ItemID, Quantity, SrNo, EDR, Description, Status) values (" & intTranID & ", 'Returnable', " & intItem & ", '5', 'D2', GETDATE(), '', 'IN')")
        TestDatabase.Execute("Insert into TBL_InwardMainTran (InwardDocNo, OutwardDocNo, DeptID, VendorID, RespID, EntryBy, EntryDateTime, SiteID) values ('1', '" & intTranID & "', 7, " & ArrangedVendor & ", " & ArrangedVisitor & ", 1, GETDATE(), 22)")
        ' The inward line refers to inward TranID 1, the first inward in the freshly created
        ' database, and copies D2's item, quantity and serial number.
        TestDatabase.Execute("Insert into TBL_InwardSubTran (TranID, OutWardSubTranID, ItemID, Quantity, SrNo, RetDate, Description) select 1, SubTranID, ItemID, Quantity, SrNo, GETDATE(), '' from TBL_OutwardSubTran where SrNo = 'D2'")
        ' The report is not a material grid, so the login and menu click are done here instead of
        ' through OpenGrid.
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.MaterialToolStripMenuItem.PerformClick()
        Dim frmReport As frm_materialRPT = Application.OpenForms.OfType(Of frm_materialRPT)().First()
        frmReport.btnSave.PerformClick()
        ' Without a transaction type chosen, showing the report is refused.
        Assert.AreEqual("Please Select Transaction Type.", Dialogs.Texts.LastOrDefault())

        ' Index 2 is the outward report, as the heading checked below shows.
        frmReport.cmbTranType.SelectedIndex = 2
        frmReport.btnSave.PerformClick()
        Dim strOutward As String = ViewerText(frmReport.rptviewer)
        Assert.IsTrue(strOutward.StartsWith("Outward Report|Parameter :  From Date : "), "heading and parameters: " & strOutward)
        ' Rows carry the document number, today's date as dd-MMM-yyyy, department, vendor,
        ' representative, item, type, quantity, serial number, status and creator; both D1 OUT and
        ' D2 IN are listed.
        Assert.IsTrue(strOutward.Contains(intTranID & "|" & Now.ToString("dd-MMM-yyyy") & "|Purchase|Acme Tools|Ravi Kumar|Drill|Returnable|2|D1|OUT|Administrator") AndAlso strOutward.Contains("|D2|IN|"), "outward lines: " & strOutward)

        frmReport.cmbTranType.SelectedIndex = 1
        ' Index 1 of the status list filters for IN, as the parameter text checked below shows.
        frmReport.cmbStatus.SelectedIndex = 1
        frmReport.btnSave.PerformClick()
        Dim strInward As String = ViewerText(frmReport.rptviewer)
        Assert.IsTrue(strInward.StartsWith("Inward Report|") AndAlso strInward.Contains("Item Status : IN"), "heading: " & strInward)
        ' The inward row starts with inward number 1 and the outward document it came against.
        Assert.IsTrue(strInward.Contains("1|" & intTranID & "|" & Now.ToString("dd-MMM-yyyy") & "|Purchase|Acme Tools|Ravi Kumar|Drill|5|D2|"), "inward line: " & strInward)

        ' Index 2 of the status list asks for inward lines still out, and there are none.
        frmReport.cmbStatus.SelectedIndex = 2
        frmReport.btnSave.PerformClick()
        Assert.AreEqual("No Record Found", Dialogs.Texts.LastOrDefault(), "no inward line is still out")
    End Sub

    ''' <summary>
    ''' Looked up by name on each use, since every test recreates the database and the id comes from
    ''' MAX+1 at insert time.
    ''' </summary>
    Private ReadOnly Property ArrangedVendor As Integer
        Get
            Return CInt(TestDatabase.Scalar("Select ExtCompanyId from TBL_ExternalCompany where ExtCompanyName = 'Acme Tools'"))
        End Get
    End Property

    Private ReadOnly Property ArrangedVisitor As Integer
        Get
            Return CInt(TestDatabase.Scalar("Select VisitorId from TBL_VisitorMaster where VisitorName = 'Ravi Kumar'"))
        End Get
    End Property

    ''' <summary>The vendor Acme Tools and its representative Ravi Kumar.</summary>
    Private Sub ArrangeVendor()
        ' Returns early once the vendor exists, so ArrangeOutward can call it repeatedly within
        ' one test without duplicating the vendor.
        If TestDatabase.Scalar("Select count(*) from TBL_ExternalCompany where ExtCompanyName = 'Acme Tools'") > 0 Then Exit Sub
        ' ExtCompanyId is given explicitly as the table's highest id plus one, which is 1 on an
        ' empty table.
        TestDatabase.Execute("INSERT INTO TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) SELECT ISNULL(MAX(ExtCompanyId), 0) + 1, 'Acme Tools', 0 FROM TBL_ExternalCompany")
        ' The representative is linked to the vendor through CompanyId, which ArrangeOutward reads
        ' back as VendorID.
        TestDatabase.Execute("INSERT INTO TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, IsBlackListed) SELECT 'Ravi Kumar', '', ExtCompanyId, 0 FROM TBL_ExternalCompany WHERE ExtCompanyName = 'Acme Tools'")
    End Sub

    Private Function ArrangeItem(ByVal strName As String, ByVal blnSrNo As Boolean) As Integer
        ' ItemCode is "C" plus the name's length: "Drill" gives C5, "Laptop" C6.
        TestDatabase.Execute("Insert into TBL_Item (Name, ItemCode, Unit, SrNo, Description) values ('" & strName & "', 'C" & strName.Length & "', 'Nos', " & If(blnSrNo, 1, 0) & ", '')")
        ' The id is found by name, so names must differ within a test.
        Return CInt(TestDatabase.Scalar("Select ItemID from TBL_Item where Name = '" & strName & "'"))
    End Function

    ''' <summary>An outward of today by Admin from Purchase to Acme Tools: 2 of the item, returnable, Sr No. D1.</summary>
    Private Function ArrangeOutward(ByVal intItem As Integer, ByVal blnAuthorized As Boolean, ByVal blnPrinted As Boolean) As Integer
        ArrangeVendor()
        ' The vendor and representative come from the representative's row; entry user 1,
        ' department 7 and site 22 are fixed, the flags come from the arguments.
        TestDatabase.Execute("Insert into TBL_OutWardMainTran (DeptID, VendorID, RespID, EntryByID, EntryDateTime, IsPrinted, IsAuthorized, SiteID, Remarks) select 7, CompanyId, VisitorId, 1, GETDATE(), " & If(blnPrinted, 1, 0) & ", " & If(blnAuthorized, 1, 0) & ", 22, '' from TBL_VisitorMaster where VisitorName = 'Ravi Kumar'")
        ' The highest TranID is the row just inserted.
        Dim intTranID As Integer = CInt(TestDatabase.Scalar("Select MAX(TranID) from TBL_OutWardMainTran"))
        ' DocNo is set to the TranID as text, the same numbering the entry form gave in the
        ' outward entry test.
        TestDatabase.Execute("Update TBL_OutWardMainTran set DocNo = '" & intTranID & "' where TranID = " & intTranID)
        ' One returnable line of quantity '2' with serial D1, status OUT, as the inward and report
        ' tests expect.
        TestDatabase.Execute("Insert into TBL_OutwardSubTran (TranID, OutwardType, ItemID, Quantity, SrNo, EDR, Description, Status) values (" & intTranID & ", 'Returnable', " & intItem & ", '2', 'D1', GETDATE(), '', 'OUT')")
        Return intTranID
    End Function

    ''' <summary>Department Purchase, vendor Acme Tools and its representative, as a user picks them.</summary>
    Private Sub FillOutwardHeader(ByVal cmbDepartment As ComboBox, ByVal cmbOrganization As ComboBox, ByVal cmbVisitor As ComboBox)
        cmbDepartment.SelectedValue = 7
        cmbOrganization.SelectedValue = ArrangedVendor
        cmbVisitor.SelectedValue = ArrangedVisitor
    End Sub

    ''' <summary>Logs Admin in and opens the material grid of that mode through its menu item.</summary>
    Private Function OpenGrid(ByVal strMode As String) As frm_grid_4_Material
        ' Logs in only when no main form is open, so several OpenGrid calls in one test share one
        ' session.
        If Application.OpenForms.OfType(Of frm_Main)().Count = 0 Then TestSession.Login("Admin", "admin")
        ' The mode is both the menu choice and the caption the opened grid carries.
        Select Case strMode
            Case "Item" : TestSession.MainForm.mnuItem.PerformClick()
            Case "Outward Entry" : TestSession.MainForm.mnuOutwardEntry.PerformClick()
            Case "Outward Autho" : TestSession.MainForm.mnuOutwardAutho.PerformClick()
            Case "Outward Print" : TestSession.MainForm.MaterialOutwardPrintToolStripMenuItem.PerformClick()
            Case "Inward" : TestSession.MainForm.mnuInwardEntry.PerformClick()
        End Select
        ' Last picks the newest grid with this caption when earlier ones are still open, as in the
        ' authorization test.
        Dim frmGrid As frm_grid_4_Material = Application.OpenForms.OfType(Of frm_grid_4_Material)().Last(Function(f) f.Text = strMode)
        ' Shows all records before any row is looked up, so SelectRow does not depend on the
        ' grid's initial listing.
        frmGrid.mnuAllRecords.PerformClick()
        Return frmGrid
    End Function

    ''' <summary>
    ''' Clicks from the form's own message loop, so a message box it shows gets answered; a form left
    ''' open by a refusal is then cancelled.
    ''' </summary>
    Private Sub Later(ByVal frmOpen As Form, ByVal actClick As Action)
        ' BeginInvoke only queues the action and returns, so the caller can go on and the form can
        ' be shown first.
        frmOpen.BeginInvoke(New MethodInvoker(Sub()
                                                  actClick()
                                                  ' Setting DialogResult on a modal form closes it,
                                                  ' which ends the ShowDialog the menu click is
                                                  ' waiting in.
                                                  If frmOpen.Visible Then frmOpen.DialogResult = DialogResult.Cancel
                                              End Sub))
    End Sub

    ''' <summary>
    ''' Opens the Item list of a line, picks strItem in it (none when "") and leaves the cell with Tab,
    ''' as a user does. Returns the item the list opened on.
    ''' </summary>
    Private Function PickItem(ByVal dtgLines As DataGridView, ByVal intRow As Integer, ByVal strItem As String) As String
        dtgLines.CurrentCell = dtgLines("Item", intRow)
        ' BeginEdit creates the cell's editing control; for the Item column that is a ComboBox.
        dtgLines.BeginEdit(True)
        Dim cmbList As ComboBox = DirectCast(dtgLines.EditingControl, ComboBox)
        ' The text is taken before any pick, so the result is the item the list opened on.
        PickItem = cmbList.Text
        ' FindStringExact returns -1 when no entry matches, which leaves the list with no
        ' selection.
        If strItem <> "" Then cmbList.SelectedIndex = cmbList.FindStringExact(strItem)
        VisitorTests.PressKey(dtgLines, Keys.Tab)
        ' The next column after Item is Ret, so ending there shows Tab left the Item cell.
        Assert.AreEqual("Ret", dtgLines.CurrentCell.OwningColumn.Name, "Tab leaves the Item cell")
    End Function

    ''' <summary>Selects the grid row of the record, as a right-click on it does.</summary>
    Private Sub SelectRow(ByVal frmGrid As frm_grid_4_Material, ByVal strKey As String, ByVal intID As Integer)
        ' Clearing first leaves only the record's row selected; First throws if no row has that
        ' id.
        frmGrid.dtgMainGrid.ClearSelection()
        frmGrid.dtgMainGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(strKey).Value) = intID).Selected = True
    End Sub

    ''' <summary>
    ''' What a report viewer shows, read back: its text boxes, each a "|" after the other, then its
    ''' table's headings and rows, one a line.
    ''' </summary>
    Private Function ViewerText(ByVal ctlViewer As Control) As String
        Dim lstText As New List(Of String)
        ' Panels are read top to bottom, so header boxes come out in page order.
        For Each pnlBoxes As Panel In ctlViewer.Controls.OfType(Of Panel)().OrderBy(Function(p) p.Top)
            ' Labels sort by Top*10000+Left, row by row: Top 20 Left 300 gives 200300, before Top
            ' 21 Left 0 at 210000.
            lstText.AddRange(pnlBoxes.Controls.OfType(Of Label)().OrderBy(Function(l) l.Top * 10000 + l.Left).Select(Function(l) l.Text))
        Next
        Dim grdRows As DataGridView = ctlViewer.Controls.OfType(Of DataGridView)().First()
        ' Headings and each row start with a line feed, so the result is one line per table row
        ' after the boxes.
        lstText.Add(vbLf & String.Join("|", grdRows.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
        For Each rowShown As DataGridViewRow In grdRows.Rows
            ' Convert.ToString turns Nothing and DBNull into empty text, so empty cells still keep
            ' their place between the separators.
            lstText.Add(vbLf & String.Join("|", rowShown.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value))))
        Next
        Return String.Join("|", lstText)
    End Function

    Private Function SqlColumn(ByVal strSql As String) As List(Of String)
        Dim lstValues As New List(Of String)
        ' Opens its own connection with the program's connection string, so results can be read
        ' row by row.
        Using cnnTest As New SqlClient.SqlConnection(CALVAVEXLib.Cnn.ConnectionString)
            cnnTest.Open()
            Using rdrTest As SqlClient.SqlDataReader = New SqlClient.SqlCommand(strSql, cnnTest).ExecuteReader()
                While rdrTest.Read()
                    ' GetString needs a string column, so queries pass through here only with text
                    ' columns, converting numbers with CONVERT first.
                    lstValues.Add(rdrTest.GetString(0))
                End While
            End Using
        End Using
        Return lstValues
    End Function
End Class
