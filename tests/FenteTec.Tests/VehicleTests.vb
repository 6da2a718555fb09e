' Drives the vehicle screens through their menus and the bar-code utility, then checks the outcome
' in the database, in the grids and in the texts Dialogs records. Each test starts from
' TestDatabase.Create. Most then call ArrangeGate, so the Main Gate (GateID 1) already has the
' Weighbridge In transaction and four fields before anyone logs in. LoginAndOpenEntries relies on
' that arrangement to find the grid titled Weighbridge In, while the bar-code tests log in through
' LoginAtTheGate and then go through Scan. A form's handler is registered with Dialogs before the
' click that opens it, so the handler is in place when the form appears.
Imports System.IO
Imports FenteTec

''' <summary>
''' Vehicles: the vehicle entry opened from the gate's item of the Vehicle Transaction
''' menu and its pass, the vehicle transaction types, and the bar-code utility (F10) checking a
''' vehicle or a visitor out. The vehicle module is closed in the demo, so each test opens its form
''' as the menu would. Passes print to the PDF printer (CUPS) and are read back by OCR.
''' </summary>
Public Class VehicleTests

    <Test()>
    Public Sub AVehicleEntryIsSavedFromTheGatesMenuItemAndItsPassPrinted()
        TestDatabase.Create()
        ArrangeGate()
        Dim frmGrid As frm_MasterGrid = LoginAndOpenEntries()
        ' Taken before the entry form opens, so the moment handed to PrintedText comes before the
        ' pass is printed.
        Dim dtPrinted As Date = Now
        ' Registered before mnuNew is clicked. It fills three of the gate's fields and presses
        ' Print, and the query after the click finds the entry saved with those values.
        Dialogs.OnForm("Frm_VehicleTransactionEntry", Sub(f)
                                                          Field(f, "VehicleRegNo").Text = "MH12AB1234"
                                                          Field(f, "DriverName").Text = "Ramesh"
                                                          ' The DC date of 14 March 2024 is matched later as
                                                          ' '2024-03-14' in SQL and as 14-03-2024 on the
                                                          ' printed pass.
                                                          CType(Field(f, "DCDate"), DateTimePicker).Value = #3/14/2024#
                                                          DirectCast(f, Frm_VehicleTransactionEntry).cmdPrint.PerformClick()
                                                      End Sub)
        frmGrid.mnuNew.PerformClick()
        ' Finds the saved entry by every value the form was given, plus Status 1 and GateID 1. Its
        ' TranID is the key its track row refers to as VHTranID.
        Dim intTranId As Integer = CInt(TestDatabase.Scalar("Select TranID from TBL_VehicleTransactionValue where VehicleRegNo = 'MH12AB1234' and DriverName = 'Ramesh' and DCDate = '2024-03-14' and Status = 1 and GateID = 1"))
        Assert.AreEqual("Weighbridge In", TestDatabase.Scalar("Select TranName from TBL_VehicleTrack where VHTranID = " & intTranId & " and GateID = 1"), "entry at the gate tracked")
        ' Every cell's formatted text is joined with slashes. So "/Ramesh/" matches Ramesh as a
        ' whole cell in the middle of the row, and EndsWith("/InSide") needs the last column to
        ' read exactly InSide.
        Dim strListed As String = String.Join("/", frmGrid.dtgMainGrid.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))
        Assert.IsTrue(strListed.Contains("/Ramesh/") AndAlso strListed.Contains("/MH12AB1234/") AndAlso strListed.EndsWith("/InSide"), "listed: " & strListed)
        Dim strPass As String = PrintedText(dtPrinted)
        Assert.IsTrue(strPass.Contains("MH12AB1234") AndAlso strPass.Contains("Ramesh") AndAlso strPass.Contains("14-03-2024"), "registration, driver and DC date printed: " & strPass)
    End Sub

    <Test()>
    Public Sub AVehicleTransactionTypeIsSavedWithItsFieldsBesideTheGatesFields()
        TestDatabase.Create()
        ArrangeGate()
        TestSession.Login("Admin", "admin")
        ' Enabled as SetMainFormRights leaves it when the vehicle module is licensed.
        TestSession.MainForm.mnuVehicleTransaction.Enabled = True
        TestSession.MainForm.mnuVehicleTransaction.PerformClick()
        ' The master grid is picked from the open forms by its caption, which is the menu item's
        ' name.
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Vehicle Transaction")
        Dialogs.OnForm("Frm_VehicleTransaction", Sub(f)
                                                     Dim frmType As Frm_VehicleTransaction = DirectCast(f, Frm_VehicleTransaction)
                                                     frmType.txtVehicleTransaction.Text = "Inward Delivery"
                                                     ' Column 1 is the tick and column 3 the action, and
                                                     ' column 2 holds the field's name, as the reopened
                                                     ' text shows. The expected strings show that row 0
                                                     ' is saved as FieldID 1 with action E, and row 9 as
                                                     ' FieldID 10 with action B.
                                                     frmType.dtgTransactions(1, 0).Value = True
                                                     frmType.dtgTransactions(3, 0).Value = "Enter"
                                                     frmType.dtgTransactions(1, 9).Value = True
                                                     frmType.dtgTransactions(3, 9).Value = "Both"
                                                     frmType.btnSave.PerformClick()
                                                 End Sub)
        frmGrid.mnuNew.PerformClick()
        Dim intType As Integer = CInt(TestDatabase.Scalar("Select TranID from TBL_VehicleTransaction where TranName = 'Inward Delivery'"))
        ' The new type's rows carry its TranID. Ordered by Seq and then FieldID, they list as
        ' 1E,10B.
        Assert.AreEqual("1E,10B", Fields("TranID = " & intType), "the type's fields")
        ' The gate's rows must be untouched and must still list in the Seq order ArrangeGate gave
        ' them, not in FieldID order.
        Assert.AreEqual("10B,1E,8E,12D", Fields("GateID = 1"), "the gate's fields kept")
        Assert.AreEqual("Inward Delivery", frmGrid.dtgMainGrid("Vehicle Transaction", 0).Value, "listed")
        Dim strShown As String = ""
        Dialogs.OnForm("Frm_VehicleTransaction", Sub(f)
                                                     Dim frmType As Frm_VehicleTransaction = DirectCast(f, Frm_VehicleTransaction)
                                                     ' Reopening through Modify has to rebuild the ticked
                                                     ' rows. The name-and-action pairs are sorted so the
                                                     ' check does not depend on grid order, and Cancel
                                                     ' then closes the window without saving.
                                                     strShown = frmType.txtVehicleTransaction.Text & ":" & String.Join(",", frmType.dtgTransactions.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells(1).Value)).Select(Function(r) r.Cells(2).Value & " " & r.Cells(3).Value).OrderBy(Function(t) t))
                                                     frmType.btnCancel.PerformClick()
                                                 End Sub)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Inward Delivery:Driver Name Enter,Vehicle Reg No Both", strShown, "shown again")
    End Sub

    <Test()>
    Public Sub TheBarcodeUtilityChecksOutAScannedVehicleAndAScannedVisitor()
        TestDatabase.Create()
        ArrangeGate()
        ' Both records are inserted before login, so the utility finds them already inside.
        Dim intVehicle As Integer = AddVehicle("MH12AB1234")
        Dim intVisit As Integer = AddVisit("Ravi Kumar")
        LoginAtTheGate()
        ' The integer is padded to six digits, so a TranID of 7 is typed as 000007.
        Scan(intVehicle, "Vehicle Check Out")
        ' A vehicle check-out has to leave Status 2 together with a CheckOutDtTime. Later tests
        ' write Status 2 directly to make an entry count as checked out.
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select Status from TBL_VehicleTransactionValue where CheckOutDtTime is not null and TranID = " & intVehicle)), "checked out")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_VehicleTrack where TranName = 'Vehicle Exit' and GateID = 1 and VHTranID = " & intVehicle)), "exit tracked")
        Assert.IsTrue(Dialogs.Texts.Last().StartsWith("Vehicle RegNo: MH12AB1234 checked out at"), Dialogs.Texts.Last())
        Scan(intVisit, "Visitor Check Out")
        ' The visit starts at status 28 from AddVisit. The check-out must move it to 29, set an
        ' OutTime and record ExitGate 1, the gate the user logged in at.
        Assert.AreEqual(29, CInt(TestDatabase.Scalar("Select VisitorStatusId from TBL_Transaction where OutTime is not null and ExitGate = 1 and TranId = " & intVisit)), "visitor left")
        Assert.IsTrue(Dialogs.Texts.Last().StartsWith("Out time is posted for Ravi Kumar at"), Dialogs.Texts.Last())
    End Sub

    <Test()>
    Public Sub AScanRefusedForItsLettersLeavesTheBoxReadyForTheNextScan()
        TestDatabase.Create()
        ArrangeGate()
        Dim intVisit As Integer = AddVisit("Ravi Kumar")
        LoginAtTheGate()
        ' A visit numbered 7 becomes 0007.4: six characters that include a point. The utility must
        ' refuse it with H202's message, and the visit stays at 28.
        Scan(intVisit.ToString("0000") & ".4", "Visitor Check Out")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("H202") & "|28", Dialogs.Texts.Last() & "|" & TestDatabase.Scalar("Select VisitorStatusId from TBL_Transaction where TranId = " & intVisit), "a decimal refused, nobody checked out")
        ' The letters are refused and the window stays open, so Scan goes on and types intVisit
        ' padded to six digits. That is the scan the final assertion expects to check the visitor
        ' out.
        Scan("ABC12X", "Visitor Check Out", intVisit)
        Assert.IsTrue(Dialogs.Texts.Contains(New clsFunctions().GetErrorMsg("H202")), "letters refused")
        ' Taken as a number no visit has, because AddVisit returned the highest TranId.
        Scan(intVisit + 1, "Visitor Check Out")
        Assert.AreEqual("No visitor entry was found with this number.", Dialogs.Texts.Last(), "an unknown pass")
        Assert.AreEqual(29, CInt(TestDatabase.Scalar("Select VisitorStatusId from TBL_Transaction where TranId = " & intVisit)), "the next scan checks the visitor out")
    End Sub

    <Test()>
    Public Sub AScannedVehicleOpensAtTheGateOnceItsRegistrationIsEnteredAgain()
        TestDatabase.Create()
        ArrangeGate()
        Dim intVehicle As Integer = AddVehicle("MH12AB1234")
        LoginAtTheGate()
        ' Scanning for Weighbridge In opens the gate's entry form for the vehicle, which the next
        ' line requires to be the single one open.
        Scan(intVehicle, "Weighbridge In")
        Dim frmEntry As Frm_VehicleTransactionEntry = Application.OpenForms.OfType(Of Frm_VehicleTransactionEntry)().Single()
        ' The box used to check the registration again carries the BOTH_ prefix, apart from the
        ' VehicleRegNo field itself.
        Dim txtVerify As Control = Field(frmEntry, "BOTH_VehicleRegNo")
        Assert.AreEqual("", Field(frmEntry, "DriverName").Text, "nothing shown before the check")
        ' The wrong registration goes first. After it, Save must stay disabled and H214's message
        ' is shown. After the right one, Save is enabled and the stored driver is filled in.
        For Each strTyped As String In {"MH12XX0000", "MH12AB1234"}
            ' Focus makes the box the form's ActiveControl, which is the control PressEnter moves
            ' on from.
            txtVerify.Focus()
            txtVerify.Text = strTyped
            PressEnter(frmEntry)
            Assert.AreEqual(strTyped = "MH12AB1234", frmEntry.cmdSave.Enabled, "saving after " & strTyped)
        Next
        Assert.AreEqual(New clsFunctions().GetErrorMsg("H214"), Dialogs.Texts.Last(), "a wrong registration refused")
        Assert.AreEqual("Ramesh", Field(frmEntry, "DriverName").Text, "shown once checked")
        Field(frmEntry, "DriverName").Text = "Suresh"
        frmEntry.cmdSave.PerformClick()
        ' SQL joins the registration and the driver with a slash. The registration must be kept
        ' and the changed driver saved.
        Assert.AreEqual("MH12AB1234/Suresh", TestDatabase.Scalar("Select VehicleRegNo + '/' + DriverName from TBL_VehicleTransactionValue where TranID = " & intVehicle), "saved")
        Assert.AreEqual("Weighbridge In", TestDatabase.Scalar("Select TranName from TBL_VehicleTrack where GateID = 1 and VHTranID = " & intVehicle), "tracked at the gate")
    End Sub

    <Test()>
    Public Sub TheBarcodeUtilityRefusesAnUnknownVehicleACheckedOutOneAndLetters()
        TestDatabase.Create()
        ArrangeGate()
        Dim intVehicle As Integer = AddVehicle("MH12AB1234")
        ' Marked checked out before login, so the Weighbridge In scan must refuse the vehicle
        ' instead of opening its form.
        TestDatabase.Execute("Update TBL_VehicleTransactionValue set Status = 2 where TranID = " & intVehicle)
        LoginAtTheGate()
        ' intVehicle + 1 is above the highest TranID, so no vehicle has it and the E200 message is
        ' expected.
        Scan(intVehicle + 1, "Vehicle Check Out")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E200"), Dialogs.Texts.Last(), "unknown vehicle")
        Scan(intVehicle, "Weighbridge In")
        Assert.AreEqual("Selected Vehicle is Checked out." & vbCrLf & "Record cannot be modified.", Dialogs.Texts.Last(), "checked out")
        Assert.IsFalse(Application.OpenForms.OfType(Of Frm_VehicleTransactionEntry)().Any(), "not opened")
        ' Six characters but with letters in them, so this is refused with H202's message, as the
        ' visitor scans are.
        Scan("12AB56", "Vehicle Check Out")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("H202"), Dialogs.Texts.Last(), "letters")
        ' None of the three refused scans may add a track row.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_VehicleTrack")), "nothing tracked")
    End Sub

    <Test()>
    Public Sub AnEntrySavedWithoutPrintingIsTrackedAndOnceCheckedOutCannotBeChanged()
        TestDatabase.Create()
        ArrangeGate()
        Dim frmGrid As frm_MasterGrid = LoginAndOpenEntries()
        Dialogs.OnForm("Frm_VehicleTransactionEntry", Sub(f)
                                                          Field(f, "VehicleRegNo").Text = "MH12AB1234"
                                                          DirectCast(f, Frm_VehicleTransactionEntry).cmdSave.PerformClick()
                                                      End Sub)
        frmGrid.mnuNew.PerformClick()
        ' Raises Application.Idle so that handlers waiting on it run before the database is read.
        Application.RaiseIdle(EventArgs.Empty)
        Dim intTranId As Integer = CInt(TestDatabase.Scalar("Select TranID from TBL_VehicleTransactionValue where VehicleRegNo = 'MH12AB1234'"))
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_VehicleTrack where GateID = 1 and VHTranID = " & intTranId)), "tracked under its number")
        ' Checked out directly in the database, so opening the entry through Modify must find it
        ' closed to changes.
        TestDatabase.Execute("Update TBL_VehicleTransactionValue set Status = 2 where TranID = " & intTranId)
        ' Starts as True so the assertion fails if the look never runs.
        Dim blnChangeable As Boolean = True
        ' Looked at once its Load, which asks about the check-out first, has ended (its last step adds
        ' it to the program's Forms).
        Dim actLook As Action(Of Form) = Nothing
        actLook = Sub(f)
                      ' Until the form is listed in CALVAVEXLib.Forms, the handler registers
                      ' itself again and returns, which leaves the look for a later call.
                      If Not CALVAVEXLib.Forms.Cast(Of Object).Contains(f) Then Dialogs.OnForm("Frm_VehicleTransactionEntry", actLook) : Exit Sub
                      Dim frmEntry As Frm_VehicleTransactionEntry = DirectCast(f, Frm_VehicleTransactionEntry)
                      ' The entry counts as changeable if either Save or Print is still enabled.
                      blnChangeable = frmEntry.cmdSave.Enabled Or frmEntry.cmdPrint.Enabled
                      frmEntry.cmdCancel.PerformClick()
                  End Sub
        Dialogs.OnForm("Frm_VehicleTransactionEntry", actLook)
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Selected Vehicle is Checked out." & vbNewLine & "Record cannot be modified.", Dialogs.Texts.Last(), "told")
        Assert.IsFalse(blnChangeable, "Save and Print off")
    End Sub

    <Test()>
    Public Sub ARefusedSaveRecordsNoPassageAtTheGate()
        TestDatabase.Create()
        ArrangeGate()
        Dim intVehicle As Integer = AddVehicle("MH12AB1234")
        Dim frmGrid As frm_MasterGrid = LoginAndOpenEntries()
        ' The form has already loaded the entry when the handler runs, so deleting the row here
        ' lets the save find it gone. Cancel then closes the form after the refused save.
        Dialogs.OnModal("Frm_VehicleTransactionEntry", Sub(f)
                                                           ' Removed elsewhere while the form is open, so the procedure refuses the save.
                                                           TestDatabase.Execute("Delete from TBL_VehicleTransactionValue where TranID = " & intVehicle)
                                                           DirectCast(f, Frm_VehicleTransactionEntry).cmdSave.PerformClick()
                                                           DirectCast(f, Frm_VehicleTransactionEntry).cmdCancel.PerformClick()
                                                       End Sub)
        frmGrid.mnuModify.PerformClick()
        ' LastOrDefault keeps this a plain failed comparison, not an exception, when no text was
        ' recorded.
        Assert.AreEqual("Vehicle entry " & intVehicle & " was not found.", Dialogs.Texts.LastOrDefault(), "refused")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_VehicleTrack")), "nothing tracked")
    End Sub

    <Test()>
    Public Sub AnEntryDateShownAtTheGateIsSavedAsItWas()
        TestDatabase.Create()
        ArrangeGate()
        ' Adds a fifth field to the gate, FieldID 5 with action D at Seq 5, so the entry form
        ' shows it after ArrangeGate's four.
        TestDatabase.Execute("Insert into TBL_VehicleTransactionFields (GateID, FieldID, Action, Seq) values (1, 5, 'D', 5)")
        Dim intVehicle As Integer = AddVehicle("MH12AB1234")
        ' Backdated so that a save which rewrote the date would show today instead of 5 March.
        TestDatabase.Execute("Update TBL_VehicleTransactionValue set EntryDate = '2024-03-05' where TranID = " & intVehicle)
        Dim frmGrid As frm_MasterGrid = LoginAndOpenEntries()
        ' Saves the opened entry without changing any field.
        Dialogs.OnForm("Frm_VehicleTransactionEntry", Sub(f) DirectCast(f, Frm_VehicleTransactionEntry).cmdSave.PerformClick())
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual(#3/5/2024#, CDate(TestDatabase.Scalar("Select EntryDate from TBL_VehicleTransactionValue where TranID = " & intVehicle)), "5 March kept")
        Dialogs.OnForm("Frm_VehicleTransactionEntry", Sub(f)
                                                          Field(f, "VehicleRegNo").Text = "MH14CD5678"
                                                          DirectCast(f, Frm_VehicleTransactionEntry).cmdSave.PerformClick()
                                                      End Sub)
        ' A new entry through the same form must get today's date instead.
        frmGrid.mnuNew.PerformClick()
        Assert.AreEqual(Today, CDate(TestDatabase.Scalar("Select EntryDate from TBL_VehicleTransactionValue where VehicleRegNo = 'MH14CD5678'")).Date, "a new entry is dated today")
    End Sub

    <Test()>
    Public Sub AnEntrySavedOnADayFirstPcIsTrackedAtTheTimeOfSaving()
        TestDatabase.Create()
        ArrangeGate()
        Dim frmGrid As frm_MasterGrid = LoginAndOpenEntries()
        ' Kept outside the handler so the Finally can restore the culture the run started with.
        Dim cltWas As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dialogs.OnForm("Frm_VehicleTransactionEntry", Sub(f)
                                                          Field(f, "VehicleRegNo").Text = "MH12AB1234"
                                                          ' en-GB reads and writes dates day first. It is set
                                                          ' only around the Save click and restored in
                                                          ' Finally, so nothing after the click runs under it.
                                                          Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                                                          Try
                                                              DirectCast(f, Frm_VehicleTransactionEntry).cmdSave.PerformClick()
                                                          Finally
                                                              Threading.Thread.CurrentThread.CurrentCulture = cltWas
                                                          End Try
                                                      End Sub)
        frmGrid.mnuNew.PerformClick()
        ' Only the date part is compared, so the check holds at any time of day the save happens.
        Assert.AreEqual(Today, CDate(TestDatabase.Scalar("Select TranDtTime from TBL_VehicleTrack where GateID = 1")).Date, "tracked today")
    End Sub

    <Test()>
    Public Sub AVehicleTransactionTypeNeedsAFreshNameAndOneWithFieldsIsNotDeleted()
        TestDatabase.Create()
        ' The type and one field row (FieldID 1, action E) are inserted directly, so the type is
        ' already in use when the grid first loads.
        TestDatabase.Execute("Insert into TBL_VehicleTransaction (TranName) values ('Inward Delivery')")
        Dim intType As Integer = CInt(TestDatabase.Scalar("Select TranID from TBL_VehicleTransaction"))
        TestDatabase.Execute("Insert into TBL_VehicleTransactionFields (TranID, FieldID, Action) values (" & intType & ", 1, 'E')")
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuVehicleTransaction.Enabled = True
        TestSession.MainForm.mnuVehicleTransaction.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Vehicle Transaction")
        ' A blank name and then the existing name are tried. After each menu click,
        ' Application.Idle is raised before the next attempt.
        For Each strName As String In {" ", "Inward Delivery"}
            SaveTypeAs(strName)
            frmGrid.mnuNew.PerformClick()
            Application.RaiseIdle(EventArgs.Empty)
        Next
        ' Skip(1) leaves out the first recorded text, so exactly two texts must follow it, in
        ' order: H213's message for the blank name, then the duplicate-name message.
        Assert.AreEqual(New clsFunctions().GetErrorMsg("H213") & "|Vehicle transaction Inward Delivery already exists.", String.Join("|", Dialogs.Texts.Skip(1)), "refused")
        Assert.AreEqual("1E", Fields("TranID = " & intType), "its fields kept")
        ' Delete acts on the type listed in the grid, which already has a field row, so it must be
        ' refused with E07's message.
        frmGrid.mnuDelete.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E07"), Dialogs.Texts.Last(), "in use")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_VehicleTransaction")), "kept")
        ' A rename to a name already taken is refused too, and leaves the type's fields alone.
        TestDatabase.Execute("Insert into TBL_VehicleTransaction (TranName) values ('Outward Delivery')")
        ' Registered before Modify, which opens the listed type and saves it under the other
        ' type's name.
        SaveTypeAs("Outward Delivery")
        frmGrid.mnuModify.PerformClick()
        Assert.AreEqual("Vehicle transaction Outward Delivery already exists.", Dialogs.Texts.LastOrDefault(), "rename refused")
        Assert.AreEqual("1E", Fields("TranID = " & intType), "its fields kept on a refused rename")
    End Sub

    ''' <summary>
    ''' When the vehicle transaction window opens, names the type strName, ticks the first field and
    ''' saves; a refused save is cancelled.
    ''' </summary>
    Private Sub SaveTypeAs(ByVal strName As String)
        ' The handler names the type, ticks one field and saves. It is registered before the
        ' caller's menu click.
        Dialogs.OnForm("Frm_VehicleTransaction", Sub(f)
                                                     Dim frmType As Frm_VehicleTransaction = DirectCast(f, Frm_VehicleTransaction)
                                                     frmType.txtVehicleTransaction.Text = strName
                                                     ' Ticks row 1 so the save always carries at least
                                                     ' one field.
                                                     frmType.dtgTransactions(1, 1).Value = True
                                                     frmType.btnSave.PerformClick()
                                                     ' A refused save leaves the window visible, so
                                                     ' Cancel closes it before control goes back to the
                                                     ' test.
                                                     If frmType.Visible Then frmType.btnCancel.PerformClick()
                                                 End Sub)
    End Sub

    ''' <summary>
    ''' Opens the bar-code utility with F10's menu item at the login gate, lets the scanner type the number
    ''' (six digits) into its box, key by key, and runs strTransaction with Ok; a refused scan is
    ''' scanned again as each next number, then closed.
    ''' </summary>
    Private Sub Scan(ByVal objNumber As Object, ByVal strTransaction As String, ByVal ParamArray objNext() As Object)
        Dialogs.OnForm("frm_Barcode", Sub(f)
                                          Dim frmScan As frm_Barcode = DirectCast(f, frm_Barcode)
                                          ' The first number is typed, then the next ones, but
                                          ' only while the window is still open. A scan that
                                          ' closes the window ends the loop, and the remaining
                                          ' numbers are never typed.
                                          For Each objScanned As Object In {objNumber}.Concat(objNext).TakeWhile(Function(o) frmScan.Visible)
                                              ' An integer is padded to six digits, so 42 becomes
                                              ' 000042. A string is typed exactly as given, one
                                              ' character at a time.
                                              For Each chrKey As Char In If(TypeOf objScanned Is Integer, CInt(objScanned).ToString("000000"), CStr(objScanned))
                                                  ' A character typed through the box's own handling (WM_CHAR), which a read-only box refuses.
                                                  GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmScan.txtVisitorNo, {Message.Create(frmScan.txtVisitorNo.Handle, &H102, New IntPtr(AscW(chrKey)), IntPtr.Zero)})
                                              Next
                                              ' The transaction is chosen after the number is
                                              ' typed and just before Ok.
                                              frmScan.cmbTransaction.SelectedItem = strTransaction
                                              frmScan.cmdOk.PerformClick()
                                          Next
                                          ' Cancel closes the window if it is still open after the
                                          ' last number was refused.
                                          If frmScan.Visible Then frmScan.cmdCancel.PerformClick()
                                      End Sub)
        ' Enabled as SetMainFormRights leaves it when the vehicle and bar-code modules are licensed.
        TestSession.MainForm.mnuBarCodeReading.Enabled = True
        TestSession.MainForm.mnuBarCodeReading.PerformClick()
        ' Raises Application.Idle after the utility is done, before the main window's state is
        ' checked.
        Application.RaiseIdle(EventArgs.Empty)
        Assert.IsTrue(TestSession.MainForm.Enabled, "the bar-code utility gives the main window back")
    End Sub

    ''' <summary>
    ''' The Main Gate's vehicle transaction, Weighbridge In, and the fields its entry shows in this
    ''' order: the registration (entered, verified when scanned), driver, DC date and status.
    ''' </summary>
    Private Sub ArrangeGate()
        ' The gate's transaction name is also the caption LoginAndOpenEntries looks for. The tests
        ' expect it as the TranName tracked for this gate's entries.
        TestDatabase.Execute("Update TBL_Gates set GateTransaction = 'Weighbridge In' where GateID = 1")
        Dim intSeq As Integer = 0
        ' Each code is a FieldID followed by an action letter. Val reads the leading digits and
        ' Last reads the letter, so 10B gives FieldID 10, action B, Seq 1, and 12D gives FieldID
        ' 12, action D, Seq 4.
        For Each strField As String In {"10B", "1E", "8E", "12D"}
            intSeq += 1
            TestDatabase.Execute("Insert into TBL_VehicleTransactionFields (GateID, FieldID, Action, Seq) values (1, " & Val(strField) & ", '" & strField.Last() & "', " & intSeq & ")")
        Next
    End Sub

    ''' <summary>The fields of the rows that match strWhere, as FieldID and action, in their sequence.</summary>
    Private Function Fields(ByVal strWhere As String) As String
        Dim strList As String = ""
        ' Ordered by Seq with FieldID breaking ties, so the gate's rows list as 10B,1E,8E,12D, the
        ' order ArrangeGate numbered them in, not by FieldID. strWhere is pasted into the SQL as
        ' it is.
        Dim dsFields As DataSet = New clsFunctions().GetDataset("Select FieldID, Action from TBL_VehicleTransactionFields where " & strWhere & " order by Seq, FieldID")
        For Each rowField As DataRow In dsFields.Tables(0).Rows
            ' A comma goes before every item except the first. When no row matches, the result is
            ' an empty string.
            strList &= If(strList = "", "", ",") & rowField("FieldID") & rowField("Action")
        Next
        Return strList
    End Function

    ''' <summary>A vehicle inside, entered at the Main Gate.</summary>
    Private Function AddVehicle(ByVal strRegNo As String) As Integer
        ' Status 1 and GateID 1 place the vehicle inside at the Main Gate. Its entry and DC dates
        ' are the server's current time.
        TestDatabase.Execute("Insert into TBL_VehicleTransactionValue (DriverName, VehicleRegNo, EntryDate, DCDate, Status, GateID) values ('Ramesh', '" & strRegNo & "', GETDATE(), GETDATE(), 1, 1)")
        ' The highest TranID is taken to be the row just inserted.
        Return CInt(TestDatabase.Scalar("Select max(TranID) from TBL_VehicleTransactionValue"))
    End Function

    ''' <summary>A visitor inside, to meet Admin.</summary>
    Private Function AddVisit(ByVal strName As String) As Integer
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, VisitorPhone) values ('" & strName & "', '')")
        ' VisitDate is today with the time removed, by converting to mm/dd/yyyy text (style 101)
        ' and back. The visit belongs to the highest VisitorId, the visitor just added, and starts
        ' at status 28.
        TestDatabase.Execute("Insert into TBL_Transaction (VisitorId, VisitDate, VisitTime, MainEmpToMeetId, EntryGate, InTime, VisitorStatusId, ExpectedDuration, SiteID) " &
                             "select max(VisitorId), CONVERT(datetime, CONVERT(varchar(10), GETDATE(), 101)), '10:15:00 AM', 1, 1, '10:15:00 AM', 28, '01:00:00', 22 from TBL_VisitorMaster")
        Return CInt(TestDatabase.Scalar("Select max(TranId) from TBL_Transaction"))
    End Function

    ''' <summary>
    ''' Logs Admin in at the Main Gate, builds the Vehicle Transaction menu as a licensed login does
    ''' for a gate user, and opens the gate's item, Weighbridge In.
    ''' </summary>
    Private Function LoginAndOpenEntries() As frm_MasterGrid
        CALVAVEXLib.blnBarcodeVersion = True
        LoginAtTheGate()
        ' Builds the menu's items from the database, so the first drop-down item is the gate
        ' transaction set by ArrangeGate.
        Call New clsProcedures().BulidVehicleTransMenu()
        TestSession.MainForm.mnuVehicleTransaction.DropDownItems(0).PerformClick()
        ' Found by caption, which is the transaction name ArrangeGate gave the gate.
        Return Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Weighbridge In")
    End Function

    ''' <summary>Logs Admin in at the Main Gate, as one of its gate users.</summary>
    Private Sub LoginAtTheGate()
        ' The gate-user flag and the TBL_GateUser row both have to exist before the login that
        ' names the gate.
        TestDatabase.Execute("Update tbl_Users set IsGateUser = 1 where UserId = 1")
        TestDatabase.Execute("Insert into TBL_GateUser (GateID, UserID) values (1, 1)")
        TestSession.Login("Admin", "admin", "Main Gate")
    End Sub

    ''' <summary>
    ''' Enter, which the entry form (KeyPreview) turns into a Tab that SendKeys types into the active
    ''' window; the test's windows are never active, so the Tab's move to the next field is made here.
    ''' </summary>
    Private Sub PressEnter(ByVal frmEntry As Form)
        ' OnKeyDown is protected, so it is reached through reflection on Control. It runs the
        ' form's own key handling for Enter.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmEntry, {New KeyEventArgs(Keys.Enter)})
        ' Moves forward from the active control, wrapping at the end and entering nested
        ' containers, over tab stops only, as a Tab would.
        frmEntry.SelectNextControl(frmEntry.ActiveControl, True, True, True, True)
    End Sub

    ''' <summary>The field control of the entry form named after the field.</summary>
    Private Function Field(ByVal frmEntry As Form, ByVal strName As String) As Control
        ' Searches nested containers too. First throws when no control has the name.
        Return frmEntry.Controls.Find(strName, True).First()
    End Function
End Class
