' Drives the visitor screens through the main window's menus against a fresh database, then checks
' grid contents, visit statuses in TBL_Transaction, the texts Dialogs records, and the files or
' PDFs written. AddVisit seeds visits relative to the current time and returns the TranId that
' Status, SelectVisit and the queries use. Names reads the visitor names from any of the screens'
' grids. In each test, a dialog opened by a click is answered by a handler registered beforehand
' with Dialogs.OnForm or OnModal, or by AnswerDialog for file and print dialogs. Keys reach
' controls through reflection on Control's protected handlers.
Imports System.IO
Imports FenteTec

''' <summary>
''' Current visitors, visitor exit, visitor history, the filter dialog and the error-log export,
''' each opened from the main window's menu.
''' </summary>
Public Class VisitorTests

    ''' <summary>The MDI child of the main window of type T, once it is shown.</summary>
    Private Shared Function Child(Of T As Form)() As T
        ' Waits until a child of type T is shown, then returns the first one.
        Dialogs.WaitFor(Function() TestSession.MainForm.MdiChildren.OfType(Of T).Any())
        Return TestSession.MainForm.MdiChildren.OfType(Of T).First()
    End Function

    ''' <summary>A visit to Admin at the Main Gate, in since intMinutes ago (expected to take an hour).</summary>
    Private Shared Function AddVisit(ByVal strName As String, ByVal intStatus As Integer, Optional ByVal intMinutes As Integer = 5, Optional ByVal intDaysAgo As Integer = 0) As Integer
        ' The list holds the day's visits only, so a visit stays on its day however early the run.
        Dim dtIn As Date = Now.AddMinutes(-Math.Min(intMinutes, Int(Now.TimeOfDay.TotalMinutes))).AddDays(-intDaysAgo)
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName, VisitorPhone) values ('" & strName & "', '9876543210')")
        ' VisitDate is written month first and the times in 12-hour form with AM or PM. The visit
        ' is for the employee with id 1, at gate 1, with an expected duration of one hour.
        TestDatabase.Execute("Insert into TBL_Transaction (VisitorId, VisitDate, VisitTime, MainEmpToMeetId, EntryGate, InTime, VisitorStatusId, ExpectedDuration, Purpose, SiteID) " & _
            "select max(VisitorId), '" & dtIn.ToString("MM/dd/yyyy") & "', '" & dtIn.ToString("hh:mm:ss tt") & "', 1, 1, '" & dtIn.ToString("hh:mm:ss tt") & "', " & intStatus & ", '01:00:00', 'Meeting', 22 from TBL_VisitorMaster")
        ' The highest TranId is taken to be the visit just inserted.
        Return CInt(TestDatabase.Scalar("Select max(TranId) from TBL_Transaction"))
    End Function

    Private Shared Function Status(ByVal intTranId As Integer) As Integer
        Return CInt(TestDatabase.Scalar("Select VisitorStatusId from TBL_Transaction where TranId = " & intTranId))
    End Function

    ''' <summary>Makes the row of the visit the grid's current row, as a right-click does.</summary>
    Private Shared Sub SelectVisit(ByVal grd As DataGridView, ByVal intTranId As Integer)
        ' The row is matched on its first cell, which holds the TranId, and the current cell is
        ' set in column 1 of that row.
        grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = intTranId).Cells(1)
    End Sub

    Private Shared Function Names(ByVal grd As DataGridView) As String
        ' Sorted and comma-joined, so the result does not depend on grid order. A name that
        ' appears on two rows appears twice.
        Return String.Join(",", grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Visitor Name").Value)).OrderBy(Function(s) s))
    End Function

    Private Shared Sub LoginAtTheGate()
        ' AddGateUser comes before the login that names the gate, so Guard logs in at the Main
        ' Gate.
        StartTests.AddGateUser()
        TestSession.Login("Guard", "guard", "Main Gate")
    End Sub

    ''' <summary>Answers the next file or print dialog (Mono's have no name): the file name when given, then OK.</summary>
    Private Shared Sub AnswerDialog(Optional ByVal strFile As String = "")
        ' Matches a dialog with an empty name. It must be registered before the click that opens
        ' the dialog.
        Dialogs.OnForm("", Sub(f)
                               ' Only a plain ComboBox in DropDown style is taken, not a subclass,
                               ' and the file name goes there. Nothing is typed when no name is
                               ' given.
                               If strFile <> "" Then AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                               ' Clicks whatever button the dialog has set as its AcceptButton.
                               CType(f.AcceptButton, Button).PerformClick()
                           End Sub)
    End Sub

    Private Shared Function AllControls(ByVal ctl As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth first: each child is followed by all of its descendants.
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Raises a key event (OnKeyDown, OnKeyPress) on a control as the keyboard or a bar-code reader would.</summary>
    Private Shared Sub RaiseKey(ByVal ctl As Control, ByVal strEvent As String, ByVal e As EventArgs)
        ' strEvent names a protected Control method, such as OnKeyDown or OnKeyPress, which is
        ' called on ctl with e.
        GetType(Control).GetMethod(strEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    Friend Shared Sub PressKey(ByVal ctl As Control, ByVal keyPressed As Keys)
        RaiseKey(ctl, "OnKeyDown", New KeyEventArgs(keyPressed))
    End Sub

    <Test()>
    Public Sub CurrentVisitorsListTodaysVisitsInTheirColoursAndTheTimersMarkTheOverstayer()
        TestDatabase.Create()
        ' The four visits cover one inside, one waiting, one in for 180 minutes and one from
        ' yesterday that the list must leave out.
        AddVisit("Ravi Kumar", 28)
        AddVisit("Wait Ing", 32)
        Dim intLate As Integer = AddVisit("Long Stay", 28, 180)
        ' A one-second expected duration on a visit that started 180 minutes ago makes it an
        ' overstayer.
        TestDatabase.Execute("Update TBL_Transaction set ExpectedDuration = '00:00:01' where TranId = " & intLate)
        AddVisit("Yester Day", 28, 5, 1)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim frmCur As frm_CurrentVisitors = Child(Of frm_CurrentVisitors)()
        Dim grd As DataGridView = frmCur.dtgVisitorGrid
        Assert.AreEqual("Long Stay,Ravi Kumar,Wait Ing", Names(grd), "today's visits")
        Dim colColours As New Dictionary(Of String, Color)
        ' Records each visitor's status-cell fore colour, keyed by name, whenever that cell is
        ' formatted.
        AddHandler grd.CellFormatting, Sub(s, e)
                                           If e.RowIndex >= 0 AndAlso e.ColumnIndex = grd.Columns("Visitor Status").Index Then colColours(CStr(grd("Visitor Name", e.RowIndex).Value)) = e.CellStyle.ForeColor
                                       End Sub
        For Each rowVisit As DataGridViewRow In grd.Rows
            ' Reading FormattedValue raises CellFormatting for each row's status cell, which fills
            ' colColours.
            Dim objShown As Object = rowVisit.Cells("Visitor Status").FormattedValue
        Next
        Assert.AreEqual(Color.Green.ToArgb(), colColours("Ravi Kumar").ToArgb(), "inside")
        Assert.AreEqual(Color.Blue.ToArgb(), colColours("Wait Ing").ToArgb(), "waiting")
        ' 30 is the status the overstayer must now have in the database.
        Assert.AreEqual(30, Status(intLate), "past its expected time")
        Assert.IsTrue(frmCur.stbCurrentVisitors.Panels(1).Text.StartsWith("Inside : "), "counts in the status bar")
        ' Typing w has to move the current row to the visitor whose name starts with W.
        RaiseKey(grd, "OnKeyPress", New KeyPressEventArgs("w"c))
        Assert.AreEqual("Wait Ing", grd("Visitor Name", grd.CurrentCell.RowIndex).Value, "typing finds the visitor")
        ' Timer2 (20 s) reloads the grid with the new status; Timer1 (10 s) then fills the reloaded time spans.
        Assert.IsTrue(Dialogs.WaitFor(Function() grd.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("Visitor Status").Value) = "Overstaying"), 30), "reloaded by Timer2")
        Assert.IsTrue(Dialogs.WaitFor(Function() grd.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("Visitor Name").Value) = "Ravi Kumar" AndAlso CStr(r.Cells("Time Span").Value) <> ""), 15), "spans filled by Timer1")
    End Sub

    <Test()>
    Public Sub AVisitAddedWhileTheListIsEmptyAppearsAtTheNextReload()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim grd As DataGridView = Child(Of frm_CurrentVisitors)().dtgVisitorGrid
        ' The visit is added after the list has loaded empty, so only a reload can show it.
        AddVisit("Ravi Kumar", 28)
        Assert.IsTrue(Dialogs.WaitFor(Function() Names(grd) = "Ravi Kumar", 30), "reloaded by Timer2")
    End Sub

    <Test()>
    Public Sub AnEmptyExpectedDurationCountsAsNoTimeAndMarksTheOverstayer()
        TestDatabase.Create()
        Dim intLate As Integer = AddVisit("Long Stay", 28, 180)
        ' An empty ExpectedDuration must count as no time at all, so a visit in for 180 minutes is
        ' overdue. No conversion error text may be recorded.
        TestDatabase.Execute("Update TBL_Transaction set ExpectedDuration = '' where TranId = " & intLate)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim grd As DataGridView = Child(Of frm_CurrentVisitors)().dtgVisitorGrid
        ' Reading the status cell's FormattedValue triggers the formatting that works out the
        ' overstay.
        Dim objShown As Object = grd.Rows(0).Cells("Visitor Status").FormattedValue
        Assert.AreEqual(30, Status(intLate), "past no time at all")
        Assert.IsFalse(Dialogs.Texts.Any(Function(t) t.StartsWith("Conversion")), String.Join(" | ", Dialogs.Texts))
    End Sub

    <Test()>
    Public Sub MeetingOverIsPostedOnceAndNotForAVisitorWhoLeft()
        TestDatabase.Create()
        Dim intIn As Integer = AddVisit("Ravi Kumar", 28)
        Dim intLeft As Integer = AddVisit("Gone Away", 29)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim frmCur As frm_CurrentVisitors = Child(Of frm_CurrentVisitors)()
        ' Logged in as Admin rather than at a gate, so Post Meeting Over is offered and Post Out
        ' Time is not.
        Assert.IsTrue(frmCur.mnuPostMeetingOver.Available, "offered to an administrator")
        Assert.IsFalse(frmCur.mnuPostOutTime.Available, "out time is the gate's")
        SelectVisit(frmCur.dtgVisitorGrid, intIn)
        frmCur.mnuPostMeetingOver.PerformClick()
        Assert.AreEqual(74, Status(intIn), "meeting over")
        Assert.IsTrue(CBool(TestDatabase.Scalar("Select MeetingDone from TBL_Transaction where TranId = " & intIn)) AndAlso Not IsDBNull(TestDatabase.Scalar("Select MeetingEndTime from TBL_Transaction where TranId = " & intIn)), "meeting end stamped")
        ' A second post on the same visit must be refused with the already-finished text. A post
        ' on the visit at status 29 must be refused with E24's message.
        SelectVisit(frmCur.dtgVisitorGrid, intIn)
        frmCur.mnuPostMeetingOver.PerformClick()
        SelectVisit(frmCur.dtgVisitorGrid, intLeft)
        frmCur.mnuPostMeetingOver.PerformClick()
        ' Skip(1) leaves out the first recorded text, so exactly these two refusals must follow
        ' it.
        Assert.AreEqual("Meeting already finised.|" & New clsFunctions().GetErrorMsg("E24"), String.Join("|", Dialogs.Texts.Skip(1)), "refused twice")
        Assert.AreEqual(29, Status(intLeft), "left stays left")
    End Sub

    <Test()>
    Public Sub TheGatePostsTheOutTimeTodayAndThroughPostOutTimeForAnEarlierDay()
        TestDatabase.Create()
        Dim intToday As Integer = AddVisit("Ravi Kumar", 28)
        Dim intYesterday As Integer = AddVisit("Yester Day", 28, 5, 1)
        LoginAtTheGate()
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim frmCur As frm_CurrentVisitors = Child(Of frm_CurrentVisitors)()
        Assert.IsTrue(frmCur.mnuPostOutTime.Available, "offered to the gate")
        ' Today's visit gets its out time through the menu alone. The frm_PostOutTime handler is
        ' registered only afterwards, for the earlier day.
        SelectVisit(frmCur.dtgVisitorGrid, intToday)
        frmCur.mnuPostOutTime.PerformClick()
        Assert.AreEqual(29, Status(intToday), "left")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select ExitGate from TBL_Transaction where TranId = " & intToday)), "exit gate")
        ' Yesterday at 23:50, after the visit's in time.
        Dim dtOut As Date = Now.Date.AddDays(-1).AddHours(23).AddMinutes(50)
        Dim strShown As String = ""
        Dialogs.OnModal("frm_PostOutTime", Sub(f)
                                       Dim frmOut As frm_PostOutTime = DirectCast(f, frm_PostOutTime)
                                       strShown = frmOut.txtVisitorName.Text
                                       ' Typed as day, month, year, then the hour in 12-hour form
                                       ' and the minutes, followed by p. For 14 March the text is
                                       ' 140320241150p, and it is stored as 11:50:00 PM.
                                       Dialogs.TypeInto(frmOut.txtPostOutDate, dtOut.ToString("ddMMyyyyhhmm") & "p")
                                       frmOut.btnSave.PerformClick()
                                   End Sub)
        ' Yesterday's entries are listed first so that yesterday's visit can be selected.
        frmCur.mnuYesterdayEntries.PerformClick()
        SelectVisit(frmCur.dtgVisitorGrid, intYesterday)
        frmCur.mnuPostOutTime.PerformClick()
        Assert.AreEqual("Yester Day", strShown, "the visit shown")
        Assert.AreEqual(29, Status(intYesterday), "left yesterday")
        Assert.AreEqual("11:50:00 PM", TestDatabase.Scalar("Select OutTime from TBL_Transaction where TranId = " & intYesterday), "the time posted")
    End Sub

    <Test()>
    Public Sub AnOutTimeBeforeTheVisitOrForAVisitorWhoLeftIsRefused()
        TestDatabase.Create()
        Dim intYesterday As Integer = AddVisit("Yester Day", 28, 5, 1)
        LoginAtTheGate()
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Dim frmCur As frm_CurrentVisitors = Child(Of frm_CurrentVisitors)()
        frmCur.mnuYesterdayEntries.PerformClick()
        Dim blnOpen As Boolean
        Dialogs.OnModal("frm_PostOutTime", Sub(f)
                                       Dim frmOut As frm_PostOutTime = DirectCast(f, frm_PostOutTime)
                                       ' 12:01 AM yesterday comes before the in time AddVisit gave
                                       ' the visit, a few minutes before now's time of day but a
                                       ' day back.
                                       frmOut.txtPostOutDate.Text = Now.Date.AddDays(-1).ToString("dd/MM/yyyy") & " 12:01 AM"
                                       frmOut.btnSave.PerformClick()
                                       blnOpen = frmOut.Visible
                                       ' The refused save leaves the dialog open, so Cancel closes
                                       ' it.
                                       frmOut.btnCancel.PerformClick()
                                   End Sub)
        SelectVisit(frmCur.dtgVisitorGrid, intYesterday)
        frmCur.mnuPostOutTime.PerformClick()
        Assert.IsTrue(blnOpen, "the dialog stays open")
        Assert.AreEqual(28, Status(intYesterday), "still inside")
        Assert.IsTrue(Dialogs.Texts.Any(Function(t) t.Contains("Posted Out Time must be  greater than In Time")), "told why")
        ' Marked as left directly in the database. The list is loaded again so the post meets the
        ' new status.
        TestDatabase.Execute("Update TBL_Transaction set VisitorStatusId = 29 where TranId = " & intYesterday)
        frmCur.mnuYesterdayEntries.PerformClick()
        SelectVisit(frmCur.dtgVisitorGrid, intYesterday)
        frmCur.mnuPostOutTime.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E20"), Dialogs.Texts.Last(), "already left")
    End Sub

    <Test()>
    Public Sub VisitorExitByPassNumberMarksTheVisitorLeft()
        TestDatabase.Create()
        Dim intIn As Integer = AddVisit("Ravi Kumar", 28)
        LoginAtTheGate()
        Dim strShown As String = ""
        Dialogs.OnModal("frm_VisitorExit", Sub(f)
                                       Dim frmExit As frm_VisitorExit = DirectCast(f, frm_VisitorExit)
                                       ' The pass number is the visit's TranId as text. Enter
                                       ' shows the visitor before Save.
                                       frmExit.txtGatePassID.Text = CStr(intIn)
                                       PressKey(frmExit.txtGatePassID, Keys.Enter)
                                       strShown = frmExit.txtVisitorName.Text
                                       ' Save exits the visitor and clears the name for the next
                                       ' pass, so the name is read both before and after.
                                       frmExit.btnSave.PerformClick()
                                       strShown = strShown & "|" & frmExit.txtVisitorName.Text
                                       frmExit.Close()
                                   End Sub)
        TestSession.MainForm.mnuVisitorExit.PerformClick()
        Assert.AreEqual("Ravi Kumar|", strShown, "shown, then cleared for the next pass")
        Assert.AreEqual(29, Status(intIn), "left")
        ' IsExecuted is converted to int so it can be joined to the exit gate as text.
        Assert.AreEqual("1 1", TestDatabase.Scalar("Select convert(varchar, ExitGate) + ' ' + convert(varchar, convert(int, IsExecuted)) from TBL_Transaction where TranId = " & intIn), "exit gate and executed")
        ' The out time has to be within two minutes of now.
        Dim dtOut As Date = CDate(TestDatabase.Scalar("Select VisitorOutTime from TBL_Transaction where TranId = " & intIn))
        Assert.IsTrue(Math.Abs((dtOut - Now).TotalMinutes) < 2, "out time now, was " & dtOut)
    End Sub

    <Test()>
    Public Sub OkOnATypedPassShowsItsVisitorBeforeItExits()
        TestDatabase.Create()
        Dim intShown As Integer = AddVisit("Ravi Kumar", 28)
        Dim intTyped As Integer = AddVisit("Asha Rao", 28)
        LoginAtTheGate()
        Dim strShown As String = ""
        Dialogs.OnModal("frm_VisitorExit", Sub(f)
                                       Dim frmExit As frm_VisitorExit = DirectCast(f, frm_VisitorExit)
                                       frmExit.txtGatePassID.Text = CStr(intShown)
                                       PressKey(frmExit.txtGatePassID, Keys.Enter)
                                       ' The box is changed after Enter showed another visitor.
                                       ' Save must then show the typed pass's visitor and exit no
                                       ' one, so both visits stay at 28.
                                       frmExit.txtGatePassID.Text = CStr(intTyped)
                                       frmExit.btnSave.PerformClick()
                                       strShown = frmExit.txtVisitorName.Text
                                       frmExit.Close()
                                   End Sub)
        TestSession.MainForm.mnuVisitorExit.PerformClick()
        Assert.AreEqual("Asha Rao", strShown, "the typed pass shown")
        Assert.AreEqual("28 28", Status(intShown) & " " & Status(intTyped), "neither exited unseen")
    End Sub

    <Test()>
    Public Sub AnUnknownOrAlreadyExitedPassIsRefused()
        TestDatabase.Create()
        Dim intLeft As Integer = AddVisit("Gone Away", 29)
        TestSession.Login("Admin", "admin")
        Dim strShown As String = ""
        Dialogs.OnModal("frm_VisitorExit", Sub(f)
                                       Dim frmExit As frm_VisitorExit = DirectCast(f, frm_VisitorExit)
                                       ' 999 is taken as a pass no visit has in the fresh
                                       ' database.
                                       frmExit.txtGatePassID.Text = "999"
                                       PressKey(frmExit.txtGatePassID, Keys.Enter)
                                       ' After the unknown pass, both the pass box and the name
                                       ' must be empty. The visitor who left must not be shown
                                       ' either, so the three texts joined stay empty.
                                       strShown = frmExit.txtGatePassID.Text & frmExit.txtVisitorName.Text
                                       frmExit.txtGatePassID.Text = CStr(intLeft)
                                       PressKey(frmExit.txtGatePassID, Keys.Enter)
                                       strShown = strShown & frmExit.txtVisitorName.Text
                                       frmExit.Close()
                                   End Sub)
        TestSession.MainForm.mnuVisitorExit.PerformClick()
        Assert.AreEqual("", strShown, "no visitor shown, the unknown pass cleared")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E20"), Dialogs.Texts.Last(), "already left")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction where VisitorOutTime is not null")), "nothing exited")
    End Sub

    <Test()>
    Public Sub VisitorHistoryIsFilteredByAStoredFilterUntilCleared()
        TestDatabase.Create()
        AddVisit("Ravi Kumar", 29)
        AddVisit("Asha Rao", 29, 5, 3)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuHistory.PerformClick()
        Dim frmHistory As frm_VisitorHistory = Child(Of frm_VisitorHistory)()
        ' Both visits are listed, including the one from three days ago.
        Assert.AreEqual("Asha Rao,Ravi Kumar", Names(frmHistory.dtgVisitorHistory), "every visit")
        Dialogs.OnForm("frm_Filter", Sub(f)
                                         Dim grdFilter As DataGridView = DirectCast(f, frm_Filter).dtgFilter
                                         ' The filter grid is addressed by its columns Field,
                                         ' Check, Condition and Value. The Visitor Name row is
                                         ' found by its Field text.
                                         Dim rowName As DataGridViewRow = grdFilter.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Field").Value) = "Visitor Name")
                                         rowName.Cells("Check").Value = True
                                         rowName.Cells("Condition").Value = "="
                                         rowName.Cells("Value").Value = "Asha Rao"
                                         DirectCast(f, frm_Filter).cmdOK.PerformClick()
                                     End Sub)
        frmHistory.mnuFilter.PerformClick()
        Assert.AreEqual("Asha Rao", Names(frmHistory.dtgVisitorHistory), "filtered")
        ' The filter's Ok has to give the main window back its Enabled state.
        Assert.IsTrue(TestSession.MainForm.Enabled, "the filter's Ok gives the main window back")
        ' History is reopened to check that the stored filter still applies.
        frmHistory.Close()
        TestSession.MainForm.mnuHistory.PerformClick()
        frmHistory = Child(Of frm_VisitorHistory)()
        Assert.AreEqual("Asha Rao", Names(frmHistory.dtgVisitorHistory), "the filter is kept")
        ' Clearing has to show every visit again and empty tbl_Filter.
        frmHistory.mnuClearFilter.PerformClick()
        Assert.AreEqual("Asha Rao,Ravi Kumar", Names(frmHistory.dtgVisitorHistory), "cleared")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_Filter")), "filter rows removed")
    End Sub

    <Test()>
    Public Sub VisitorHistoryIsFilteredByAVisitDateLikeADayTogetherWithAName()
        TestDatabase.Create()
        ' intMinutes 0 keeps each visit at the current time of its day, so two Ravi Kumar visits
        ' differ only in date.
        AddVisit("Ravi Kumar", 29, 0)
        AddVisit("Ravi Kumar", 29, 0, 3)
        AddVisit("Asha Rao", 29, 0, 3)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuHistory.PerformClick()
        Dim frmHistory As frm_VisitorHistory = Child(Of frm_VisitorHistory)()
        Dialogs.OnForm("frm_Filter", Sub(f)
                                         Dim grdFilter As DataGridView = DirectCast(f, frm_Filter).dtgFilter
                                         Dim rowDate As DataGridViewRow = grdFilter.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Field").Value) = "Visit Date")
                                         rowDate.Cells("Check").Value = True
                                         rowDate.Cells("Condition").Value = "Like"
                                         ' The date is matched with Like as dd-MM-yyyy text three
                                         ' days back. Combined with the name, exactly one row must
                                         ' be left.
                                         rowDate.Cells("Value").Value = Now.AddDays(-3).ToString("dd-MM-yyyy")
                                         Dim rowName As DataGridViewRow = grdFilter.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Field").Value) = "Visitor Name")
                                         rowName.Cells("Check").Value = True
                                         rowName.Cells("Condition").Value = "="
                                         rowName.Cells("Value").Value = "Ravi Kumar"
                                         DirectCast(f, frm_Filter).cmdOK.PerformClick()
                                     End Sub)
        frmHistory.mnuFilter.PerformClick()
        Assert.AreEqual("Ravi Kumar", Names(frmHistory.dtgVisitorHistory), "his visit of that day")
    End Sub

    <Test()>
    Public Sub AFilterOffersANameThatIsPartOfAnother()
        TestDatabase.Create()
        AddVisit("Asha Rao", 29)
        AddVisit("Rao", 29, 5, 3)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuHistory.PerformClick()
        Dim frmHistory As frm_VisitorHistory = Child(Of frm_VisitorHistory)()
        Dim strOffered As String = ""
        Dialogs.OnForm("frm_Filter", Sub(f)
                                         Dim grdFilter As DataGridView = DirectCast(f, frm_Filter).dtgFilter
                                         Dim rowName As DataGridViewRow = grdFilter.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Field").Value) = "Visitor Name")
                                         ' OnCellClick is protected, so it is invoked through
                                         ' reflection on the name row's column 3. This fills that
                                         ' row's Value list.
                                         GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grdFilter, {New DataGridViewCellEventArgs(3, rowName.Index)})
                                         ' The items are joined in the order the combo holds them,
                                         ' without sorting, so the expected text also checks their
                                         ' order.
                                         strOffered = String.Join(",", CType(rowName.Cells("Value"), DataGridViewComboBoxCell).Items.Cast(Of String))
                                         rowName.Cells("Check").Value = True
                                         rowName.Cells("Condition").Value = "="
                                         rowName.Cells("Value").Value = "Rao"
                                         DirectCast(f, frm_Filter).cmdOK.PerformClick()
                                     End Sub)
        frmHistory.mnuFilter.PerformClick()
        Assert.AreEqual("Asha Rao,Rao", strOffered, "both names offered")
        Assert.AreEqual("Rao", Names(frmHistory.dtgVisitorHistory), "filtered")
    End Sub

    <Test()>
    Public Sub AFilterRowNeedsAConditionAndAValue()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuVisitorCompany.PerformClick()
        Dim frmGrid As frm_MasterGrid = Child(Of frm_MasterGrid)()
        Dim blnOpen As Boolean
        Dialogs.OnModal("frm_Filter", Sub(f)
                                  Dim frmFilter As frm_Filter = DirectCast(f, frm_Filter)
                                  ' Only row 0 is ticked. Ok must refuse it first for the missing
                                  ' condition (E32) and then for the missing value (E33).
                                  frmFilter.dtgFilter("Check", 0).Value = True
                                  frmFilter.cmdOK.PerformClick()
                                  frmFilter.dtgFilter("Condition", 0).Value = "="
                                  frmFilter.cmdOK.PerformClick()
                                  blnOpen = frmFilter.Visible
                                  ' Unticking the row lets Ok close the dialog without storing
                                  ' anything.
                                  frmFilter.dtgFilter("Check", 0).Value = False
                                  frmFilter.cmdOK.PerformClick()
                              End Sub)
        frmGrid.mnuFilter.PerformClick()
        Assert.IsTrue(TestSession.MainForm.Enabled, "Ok with nothing ticked gives the main window back")
        Assert.IsTrue(blnOpen, "the dialog stays open")
        Dim objFunc As New clsFunctions
        ' Skip(1) leaves out the first recorded text, so the two refusals must follow it in this
        ' order.
        Assert.AreEqual(objFunc.GetErrorMsg("E32") & "|" & objFunc.GetErrorMsg("E33"), String.Join("|", Dialogs.Texts.Skip(1)), "condition, then value")
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from tbl_Filter")), "nothing stored")
    End Sub

    <Test()>
    Public Sub AnEmployeeSeesOnlyTheirOwnVisitors()
        TestDatabase.Create()
        ' The password is stored in the form EncriptUsernamePassword gives, so that Login can
        ' match emp.
        TestDatabase.Execute("Insert into tbl_Users (UserName, Password, IsGateUser, EmpFullName, SiteID) values ('Emp', '" & New clsFunctions().EncriptUsernamePassword("emp") & "', 0, 'Employee', 22)")
        TestDatabase.Execute("Insert into TBL_GroupUsers (GroupId, UserId) select 3, UserId from tbl_Users where UserName = 'Emp'")
        AddVisit("Ravi Kumar", 28)
        Dim intMine As Integer = AddVisit("Asha Rao", 28)
        ' Only this visit is assigned to the new user, so both screens must list it alone.
        TestDatabase.Execute("Update TBL_Transaction set MainEmpToMeetId = (select UserId from tbl_Users where UserName = 'Emp') where TranId = " & intMine)
        TestSession.Login("Emp", "emp")
        TestSession.MainForm.mnuHistory.PerformClick()
        TestSession.MainForm.mnuCurrentVisitors.PerformClick()
        Assert.AreEqual("Asha Rao", Names(Child(Of frm_VisitorHistory)().dtgVisitorHistory), "history")
        Assert.AreEqual("Asha Rao", Names(Child(Of frm_CurrentVisitors)().dtgVisitorGrid), "current visitors")
    End Sub

    <Test()>
    Public Sub ColumnChoiceHidesTheUntickedColumns()
        TestDatabase.Create()
        AddVisit("Ravi Kumar", 29)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuHistory.PerformClick()
        Dim frmHistory As frm_VisitorHistory = Child(Of frm_VisitorHistory)()
        Dialogs.OnForm("frm_ColumnSelection", Sub(f)
                                                  Dim frmCols As frm_ColumnSelection = DirectCast(f, frm_ColumnSelection)
                                                  ' Cell 1 holds the column name and cell 0 its tick,
                                                  ' so Purpose is unticked before Ok.
                                                  frmCols.dtgColSelection.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "Purpose").Cells(0).Value = False
                                                  frmCols.cmdOk.PerformClick()
                                              End Sub)
        frmHistory.mnuColumnSelection.PerformClick()
        Assert.IsFalse(frmHistory.dtgVisitorHistory.Columns("Purpose").Visible, "Purpose hidden")
        Assert.IsTrue(frmHistory.dtgVisitorHistory.Columns("Visitor Name").Visible, "the rest shown")
        Dim frmCancelled As Form = Nothing
        Dialogs.OnForm("frm_ColumnSelection", Sub(f)
                                                  frmCancelled = f
                                                  ' Select All followed by Cancel must dispose the
                                                  ' dialog and leave Purpose hidden.
                                                  DirectCast(f, frm_ColumnSelection).chkSelectAll.Checked = True
                                                  DirectCast(f, frm_ColumnSelection).cmdCanel.PerformClick()
                                              End Sub)
        frmHistory.mnuColumnSelection.PerformClick()
        Assert.IsTrue(frmCancelled.IsDisposed, "Cancel closes the dialog")
        Assert.IsFalse(frmHistory.dtgVisitorHistory.Columns("Purpose").Visible, "and changes nothing")
    End Sub

    <Test()>
    Public Sub PrintedHistoryListsEveryVisitPageByPageOnThePdfPrinter()
        TestDatabase.Create()
        ' 70 visits, named V01 to V70, are expected to fill exactly two printed pages.
        For i As Integer = 1 To 70
            AddVisit("V" & i.ToString("00"), 29)
        Next
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuHistory.PerformClick()
        Dim frmHistory As frm_VisitorHistory = Child(Of frm_VisitorHistory)()
        Dim strPdfFolder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Directory.CreateDirectory(strPdfFolder)
        ' Files already in the folder are noted, so only new PDFs are read.
        Dim colBefore As String() = Directory.GetFiles(strPdfFolder)
        Dialogs.OnModal("frm_PrintParameter", Sub(f)
                                          Dim frmPrint As frm_PrintParameter = DirectCast(f, frm_PrintParameter)
                                          frmPrint.chkPrintHeader.Checked = True
                                          frmPrint.txtHeader.Text = "Visitors of the week"
                                          frmPrint.chkRemark.Checked = True
                                          frmPrint.txtRemark.Text = "Main gate only"
                                          ' Registered inside the handler, before Print, so the
                                          ' print dialog that Print opens is answered.
                                          AnswerDialog()
                                          frmPrint.cmdPrint.PerformClick()
                                      End Sub)
        frmHistory.mnuPrint.PerformClick()
        ' The PDF printer (cups-pdf) writes each job to ~/PDF; ours is the new one with this header.
        Dim strText As String = ""
        ' Polls for up to 60 while cups-pdf writes the job. Each new PDF is turned into text by
        ' pdftotext, and the one containing the header is deleted and accepted.
        Assert.IsTrue(Dialogs.WaitFor(Function()
                                          For Each strPdf As String In Directory.GetFiles(strPdfFolder, "*.pdf").Except(colBefore)
                                              ' -layout keeps the page's column layout, and -
                                              ' sends the text to standard output for reading.
                                              Dim prcText As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & strPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                                              strText = prcText.StandardOutput.ReadToEnd()
                                              prcText.WaitForExit()
                                              If strText.Contains("Visitors of the week") Then File.Delete(strPdf) : Return True
                                          Next
                                          Return False
                                      End Function, 60), "a PDF printed")
        Assert.IsTrue(strText.Contains("REPORT TITLE : Visitors of the week"), "header: " & strText)
        Assert.IsTrue(strText.Contains("REMARK") AndAlso strText.Contains(": Main gate only"), "remark: " & strText)
        Assert.IsTrue(strText.Contains(" V01 ") AndAlso strText.Contains(" V70 "), "rows")
        Assert.IsTrue(strText.Contains("Page 2") AndAlso Not strText.Contains("Page 3"), "two pages")
    End Sub

    <Test()>
    Public Sub ExportToExcelWritesTheHistoryToAWorkbook()
        TestDatabase.Create()
        AddVisit("Ravi Kumar", 29)
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuHistory.PerformClick()
        Dim frmHistory As frm_VisitorHistory = Child(Of frm_VisitorHistory)()
        ' Ticks in the name give each run its own file.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "History" & Now.Ticks & ".xls")
        ' Registered before the export click, so the save dialog receives this path.
        AnswerDialog(strFile)
        frmHistory.ExportToExcelToolStripMenuItem.PerformClick()
        Assert.AreEqual("Data exported sucessfully.", Dialogs.Texts.Last(), "done")
        ' Read back with EPPlus, the package the Excel stand-in writes with.
        Dim objPackage As Object = Activator.CreateInstance(Reflection.Assembly.LoadFrom("EPPlus.dll").GetType("OfficeOpenXml.ExcelPackage"), New FileInfo(strFile))
        Dim objSheet As Object = objPackage.Workbook.Worksheets(1)
        Assert.AreEqual("Visit Date|Visitor Name", objSheet.Cells(1, 1).Text & "|" & objSheet.Cells(1, 2).Text, "headings from grid column 1")
        Assert.AreEqual("Ravi Kumar", objSheet.Cells(2, 2).Text, "the visit")
        ' The first column has to hold a real date value, today's date.
        Assert.AreEqual(Now.Date, CDate(objSheet.Cells(2, 1).Value), "a date cell")
        objPackage.Dispose()
        File.Delete(strFile)
    End Sub

    <Test()>
    Public Sub GenerateErrorLogWritesEveryLoggedError()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        ' The row is inserted by position, without a column list.
        TestDatabase.Execute("insert into tbl_ErrorLog values('03/15/2011 10:05 AM', 1, 7, 'Gate Pass', 'Printer not found', 'frm_GatePassEntry', 'at Print', '127.0.0.1')")
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "AGPError" & Now.Ticks & ".Log")
        AnswerDialog(strFile)
        TestSession.MainForm.mnuGenerateErrorLog.PerformClick()
        ' Read and deleted before the asserts, so a failed assert does not leave the file behind.
        Dim strLog As String = File.ReadAllText(strFile)
        File.Delete(strFile)
        Assert.IsTrue(strLog.Contains(" the following error has been generated :"), strLog)
        ' Each field has to appear on its own tab-indented labelled line.
        Assert.IsTrue(strLog.Contains(vbTab & "Error Message : Printer not found") AndAlso strLog.Contains(vbTab & "User IP Address : 127.0.0.1"), "fields by position")
    End Sub
End Class
