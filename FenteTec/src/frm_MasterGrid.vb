Option Compare Text

Imports System.ComponentModel

''' <summary>
''' Main list window that hosts one of several record lists, chosen by its caption (Me.Text).
''' FillMainGrid loads the rows, ShowHideMenu sets the context menu for that caption, and the add,
''' modify and delete handlers open the matching entry form. Because Option Compare Text is on,
''' every caption test in Select Case and with = ignores case, so "AUTHORIZATION" matches
''' "Authorization". Column 0 of every grid is read as the record key.
''' </summary>
Public Class frm_MasterGrid
    ''' <summary>
    ''' Shared helper that runs lookups, builds the SQL for each caption through GetSQLQuery and
    ''' reads saved filter criteria and message texts.
    ''' </summary>
    Private clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Helper that fills the grid, runs update SQL, does the type-ahead search and keeps the list
    ''' of loaded grid forms.
    ''' </summary>
    Private clsProcObj As New clsProcedures
    ''' <summary>
    ''' Type-ahead text built up by KeyPress. It is cleared by Escape, by the search timer tick and
    ''' by every FillMainGrid call.
    ''' </summary>
    Private FindStr As String = ""
    ''' <summary>
    ''' Set only by SetFormUserRights and passed to each edit form that ModifyRecord opens. It stays
    ''' False until rights are read, so an unknown caption gives read-only editing.
    ''' </summary>
    Private blnAllowModify As Boolean
    ''' <summary>
    ''' Checked by mnuDelete_Click before any delete. It is True only for the SYSTEM user or when a
    ''' group grants delete on this form.
    ''' </summary>
    Private blnAllowDelete As Boolean = False

    Private Sub frm_MasterGrid_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Sends the current row count to SMGLib each time this window gets focus, so the shared
        ' total shows this grid's count when several grid windows are open.
        SMGLib.SetTotalrecord(True, dtgMainGrid.RowCount)
        If Me.Text = "Appointment" Then
            mnuAppointment.Visible = True
        Else
            mnuAppointment.Visible = False
        End If
    End Sub

    Private Sub frm_MasterGrid_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared total when the window closes so no stale count from this grid stays on
        ' show.
        SMGLib.SetTotalrecord(False, 0)
    End Sub

    Private Sub frm_Grid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.WindowState = FormWindowState.Maximized
        'Build Form Rights
        Dim formid As Object

        ' Checks whether the caption is registered in TBL_forms. Quotes are doubled and the text
        ' is upper-cased to match the upper(FormCaption) comparison.
        formid = clsFuncObj.FindFieldValue("Select FormID From TBL_forms Where upper(FormCaption)= '" & Replace(UCase(Me.Text), "'", "''") & "'", "FormID")
        If Not IsNothing(formid) Then
            ' A registered caption gets its rights read directly. Otherwise only a window tagged
            ' "Vehicle Transaction" gets rights, read under that caption. Any other window keeps
            ' the designer menus and no modify or delete rights.
            SetFormUserRights(Me.Text)
        ElseIf Me.Tag = "Vehicle Transaction" Then
            SetFormUserRights("Vehicle Transaction")
        End If

        lblHeading.Text = Me.Text
        If Me.Text.ToUpper = "GATE PASS ENTRY" Then
            ' When authorization is required, new gate passes are not started from this list, so
            ' New is disabled for that caption.
            mnuNew.Enabled = Not SMGLib.blnAuthorizationRequired
        End If

        If Me.Text.ToUpper = "ERRORS" Then
            ' Items 0 and 2 in the designer's AddRange order are New and Delete. Error messages
            ' can be edited and exported, but not added or removed.
            cntxtRightClick.Items(0).Enabled = False
            cntxtRightClick.Items(2).Enabled = False
            ' Both items are added at run time and bound to handlers in this class. They exist
            ' only on the Errors window, and Load runs once per window, so they are added once.
            cntxtRightClick.Items.Add("Generate Text File", Nothing, AddressOf WriteErrorsToTextFile)
            cntxtRightClick.Items.Add("Restore Default Errors", Nothing, AddressOf restoreDefaultErrorMessages)
        End If
        dtgMainGrid.Focus()
    End Sub

    Private Sub ShowHideMenu(ByVal FormCaption As String)
        ' Every optional item is hidden first so a caption shows only what its own case turns back
        ' on. This matters because FillMainGrid calls this again on each reload.
        mnuPrint.Visible = False
        mnuSetDefault.Visible = False
        ShowHideDateSelection(False)
        mnuSendSMS.Visible = False
        mnuallow.Visible = False
        mnuDeny.Visible = False
        Select Case FormCaption
            ' Captions with an empty case keep only the base hides above. Date choices, print, SMS
            ' and allow or deny stay hidden for them.
            Case "Users"
            Case "Group Rights"
            Case "Categories"
            Case "Authorization"
                ShowHideDateSelection(True)
                If SMGLib.bln1WaySMS Then
                    mnuSendSMS.Visible = True
                End If
                ' Allow and Deny appear only when the parameters table turns on one-way SMS
                ' handling and the current user is a gate user. A NULL flag is read as 0, which
                ' hides them.
                If CBool(SqlHelper.ExecuteScalar(SMGLib.Cnn.ConnectionString, CommandType.Text, "Select isnull(Through1WaySMS,0) from TBL_Parameters ")) Then
                    If SMGLib.blnIsGateUser Then
                        mnuallow.Visible = True
                        mnuDeny.Visible = True
                    End If
                End If
            Case "Gate Pass Entry"
                mnuPrint.Visible = True
                ShowHideDateSelection(True)
            Case "Long duration Gatepass"
                mnuPrint.Visible = True
                ShowHideDateSelection(True)
            Case "Visitor Company"
            Case "Errors"
            Case "Appointment"
                ShowHideDateSelection(True)
            Case "Gates"
            Case "Vehicle Transaction"
            Case "Gate Pass Print Format"
                ' The print format list has no filter, and only the SYSTEM user can add or delete
                ' formats. For every other user, New and Delete are hidden here. Set as Default is
                ' offered to every user who opens the list.
                mnuFilter.Visible = False
                mnuSetDefault.Visible = True
                mnuClearFilter.Visible = False
                Dim blnEnable As Boolean = False
                If UCase(SMGLib.strCurrentUser) = "SYSTEM" Then
                    blnEnable = True
                End If
                mnuNew.Visible = blnEnable
                mnuDelete.Visible = blnEnable
            Case Else
        End Select
        ' Appointment History is a choice only on the Appointment list. The same test runs in
        ' Activated, so the item also stays right after a switch between windows.
        If Me.Text = "Appointment" Then
            mnuAppointment.Visible = True
        Else
            mnuAppointment.Visible = False
        End If
    End Sub

    Private Sub WriteErrorsToTextFile(ByVal sender As Object, ByVal e As EventArgs)
        Dim Filename As String = ""
        Dim sr As System.IO.StreamWriter
        ' The file is built from the startup folder, the word Errors, the date as dd-MM-yyyy and
        ' the 12-hour time with its colons removed. For example, 03:15:42 PM becomes "031542 PM",
        ' so files made in different seconds get different names.
        Filename = System.Windows.Forms.Application.StartupPath & "\Errors" & Format(Now, "dd-MM-yyyy") & Replace(Format(Now, "hh:mm:ss tt"), ":", "") & ".txt"
        Try
            If System.IO.File.Exists(Filename) = True Then
                System.IO.File.Delete(Filename)
            End If
            sr = New System.IO.StreamWriter(New System.IO.FileStream(Filename, IO.FileMode.Create, System.IO.FileAccess.Write))
            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            With dtgMainGrid
                ' Each written line holds the trimmed values of columns 0, 1 and 2, joined by
                ' Chr(255) as the field separator.
                For i As Integer = 0 To .Rows.Count - 1
                    sr.WriteLine(Trim(Convert.ToString(.Item(.Columns(0).Index, i).Value)) & Chr(255) & Trim(Convert.ToString(.Item(.Columns(1).Index, i).Value)) & Chr(255) & Trim(Convert.ToString(.Item(.Columns(2).Index, i).Value)))
                Next
            End With
            sr.Flush()
            sr.Close()
            sr = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            Exit Sub
        End Try
        ' The E53 message text is read from the error-message table through GetErrorMsg. The new
        ' file is then opened with the program Windows links to .txt files.
        MsgBox(clsFuncObj.GetErrorMsg("E53"), MsgBoxStyle.Information, Me.Text)
        Process.Start(Filename)
    End Sub

    Private Sub restoreDefaultErrorMessages(ByVal sender As Object, ByVal e As EventArgs)
        ' Asks before changing anything, because every listed message is overwritten with no undo.
        If MsgBox("This will Restore all Default Error Messages..." & ControlChars.CrLf & "Are you Sure want to Do this ?", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            With dtgMainGrid
                For i As Integer = 0 To .Rows.Count - 1
                    ' Copies the text held in grid column 3 back into ERRORMESSAGE for the ErrorID
                    ' in column 0, so column 3 of the Errors query must be the default text.
                    ' Single quotes are doubled so the text stays one SQL string literal.
                    clsProcObj.ExecuteSQL("UPDATE TBL_ERRORMSGES SET ERRORMESSAGE = '" & Replace(Convert.ToString(.Item(.Columns(3).Index, i).Value).Trim, "'", "''") & "' WHERE ERRORID = " & CInt(.Item(.Columns(0).Index, i).Value))
                Next
            End With
            ' Reloads the Errors list under the user's saved filter so the restored texts are
            ' shown.
            clsProcObj.ShowMainGridFrom("Errors", clsFuncObj.GetFilterCriteria("Errors"), "")
            MsgBox(clsFuncObj.GetErrorMsg("E54"), MsgBoxStyle.Information, Me.Text)
        End If
    End Sub


    Private Sub frm_Grid_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Takes this caption off the helper's list of loaded grids and off SMGLib.Forms before
        ' disposing, so the same caption can be opened again as a new window.
        clsProcObj.RemoveLoadedGridForm(Me.Text)
        SMGLib.Forms.Remove(Me)
        Me.Dispose()
    End Sub


#Region "Main Grid"

    ''' <summary>
    ''' Reloads the grid for the given caption. Criteria is the saved filter text, and for dated
    ''' lists the current date choice is added after it. Menus are reset first, then the query for
    ''' the caption is run, then the total is posted and the first row is selected. Callers pass
    ''' GetFilterCriteria(Me.Text) to keep the user's filter, or an empty string to show everything.
    ''' </summary>
    Public Sub FillMainGrid(ByVal FormCaption As String, ByVal Criteria As String)
        Dim ds As DataSet = New DataSet
        Dim clsObj As clsFunctions = New clsFunctions
        mnuSetDefault.Visible = False
        FindStr = ""
        ' Lets the window repaint before the query runs, since the fill is synchronous on the UI
        ' thread.
        Application.DoEvents()
        ShowHideMenu(FormCaption)
        Select Case FormCaption
            Case "Users"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("USERS", Criteria))
            Case "Group Rights"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("GROUP RIGHTS", Criteria))
            Case "Categories"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("CATEGORIES", Criteria))
            Case "Authorization"
                ' The date filter starts with " And", so it is added to the end of the caption's
                ' criteria before GetSQLQuery builds the full statement.
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("AUTHORIZATION", Criteria & GetDateSelectionFilter("VisitDate")))
                If Not dtgMainGrid Is Nothing Then
                    For i As Integer = 0 To dtgMainGrid.Rows.Count - 1
                        ' Rows are colored by the "visitor status" column, compared in lower case:
                        ' waiting rows are green and rejected rows are red. Any other status keeps
                        ' the default color. A grid without this column would fail here.
                        If LCase(dtgMainGrid.Item("Visitor Status", i).Value) = "waiting" Then
                            dtgMainGrid.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                        ElseIf LCase(dtgMainGrid.Item("Visitor Status", i).Value) = "rejected" Then
                            dtgMainGrid.Rows(i).DefaultCellStyle.ForeColor = Color.Red

                        End If
                    Next
                End If
            Case "Gate Pass Entry"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("GATE PASS ENTRY", Criteria & GetDateSelectionFilter("VisitDate")))
            Case "Visitor Company"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("VISITOR COMPANY", Criteria))
                If dtgMainGrid.Rows.Count > 0 Then
                    ' Runs only when rows came back. The visitor company query needs at least
                    ' seven columns, since column 6 is hidden and column 5 is narrowed to 45
                    ' pixels.
                    dtgMainGrid.Columns(6).Visible = False
                    dtgMainGrid.Columns(5).Width = 45
                End If

            Case "Errors"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("ERRORS", Criteria))
            Case "Appointment"
                ' With Appointment History checked, the date filter adds no date test. It limits
                ' non-admin users to appointments where they are the main person to meet.
                If mnuAppointment.Checked Then
                    clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("APPOINTMENT", Criteria & GetDateSelectionFilter("VisitDate")))

                Else
                    ' Otherwise only appointments with no gate pass issued yet are shown. Gate
                    ' users see all of them, and other users see only their own. The extra clauses
                    ' are added after the whole query text.
                    If CBool(clsObj.FindFieldValue("Select IsGateUser from tbl_Users where UserId=" & CStr(SMGLib.myUserId), "IsGateUser")) Then
                        clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("APPOINTMENT", Criteria & GetDateSelectionFilter("VisitDate")) & " AND IssueGatePass=0")
                    Else
                        clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("APPOINTMENT", Criteria & GetDateSelectionFilter("VisitDate")) & " AND IssueGatePass=0 And MainEmpToMeetId = " & CStr(SMGLib.myUserId))
                    End If
                End If
                ' All Entries runs a second query with no date filter that replaces the rows
                ' loaded above. It limits the list to the current user as the main person to meet.
                If mnuAllRecords.Checked Then
                    clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("APPOINTMENT", Criteria & "And MainEmpToMeetId = " & CStr(SMGLib.myUserId)))
                End If
            Case "Long duration Gatepass"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("Long duration Gatepass", Criteria & GetDateSelectionFilter("IssDate")))
            Case "Gates"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("GATES", Criteria))
            Case "Vehicle Transaction"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("VEHICLE TRANSACTION", Criteria))
            Case "Gate Pass Print Format"
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery("Gate Pass Print Format", Criteria))
            Case Else
                ' Any caption not listed here is sent to GetSQLQuery in upper case, as with the
                ' vehicle entry lists reached through the Case Else branches elsewhere.
                clsProcObj.FillGrid(dtgMainGrid, clsObj.GetSQLQuery(UCase(FormCaption), Criteria))
        End Select
        SMGLib.SetTotalrecord(True, dtgMainGrid.RowCount)

        If dtgMainGrid.Rows.Count > 0 Then
            ' The key column is shown and labelled ID only for appointments, authorizations and
            ' gate pass entries. Elsewhere it stays hidden but is still read by modify, delete and
            ' print.
            If FormCaption = "Appointment" Or FormCaption = "AUTHORIZATION" Or FormCaption = "Gate Pass Entry" Then
                dtgMainGrid.Columns(0).Visible = True
                dtgMainGrid.Columns(0).HeaderText = "ID"
            Else
                dtgMainGrid.Columns(0).Visible = False
            End If
        End If
        If dtgMainGrid.Rows.Count > 0 Then
            ' Column 1 is used because column 0 may be hidden, and a hidden cell cannot become the
            ' current cell. The grid therefore needs at least two columns.
            dtgMainGrid.CurrentCell = dtgMainGrid.Rows(0).Cells(1)
            dtgMainGrid.Rows(0).Selected = True
        End If
        Application.DoEvents()
    End Sub

    Private Sub ShowHideDateSelection(ByVal Show As Boolean)
        ' Today, Last 7 Days and All Entries are shown or hidden as one group. Appointment History
        ' is handled on its own by caption.
        mnuToday.Visible = Show
        mnuWeek.Visible = Show
        mnuAllRecords.Visible = Show
    End Sub

    Private Sub mnuToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToday.Click
        ' Each date choice unchecks the others and then reloads under the saved filter, so the
        ' choice and the grid stay in step.
        ChangeDateSelection(mnuToday)
        FillMainGrid(Me.Text, clsFuncObj.GetFilterCriteria(Me.Text))
    End Sub

    Private Sub mnuWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeek.Click
        ChangeDateSelection(mnuWeek)
        FillMainGrid(Me.Text, clsFuncObj.GetFilterCriteria(Me.Text))
    End Sub

    Private Sub mnuAllRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllRecords.Click
        ChangeDateSelection(mnuAllRecords)
        FillMainGrid(Me.Text, clsFuncObj.GetFilterCriteria(Me.Text))
    End Sub

    ''' <summary>
    ''' Makes the four date items act like option buttons. CheckOnClick has already toggled the
    ''' clicked item, so setting it True again keeps it checked when the user clicks a choice that
    ''' was already on.
    ''' </summary>
    Private Sub ChangeDateSelection(ByVal mnuSelect As ToolStripMenuItem)
        mnuToday.Checked = False
        mnuWeek.Checked = False
        mnuAllRecords.Checked = False
        mnuAppointment.Checked = False
        mnuSelect.Checked = True
    End Sub

    ''' <summary>
    ''' Returns an SQL fragment that starts with " And", or an empty string when no date choice is
    ''' checked. It uses the first checked item in the order Today, Week, History.
    ''' </summary>
    Private Function GetDateSelectionFilter(ByVal FieldName As String) As String
        If mnuToday.Checked Then
            ' Style 101 turns both sides into month/day/year text and back into datetime, which
            ' drops the time. A visit at 3 PM today and the current time both become today at
            ' midnight, so they match.
            Return " And convert(datetime,convert(nvarchar(10)," & FieldName & ",101))=convert(datetime,convert(nvarchar(10),getdate(),101))"
        ElseIf mnuWeek.Checked Then
            ' Both ends are midnight values: seven days before now at 00:00, up to today at 00:00.
            Return " And " & FieldName & " between Convert(datetime,convert(nvarchar(10),dateadd(d,-7,getdate()),101)) and convert(datetime,convert(nvarchar(10),getdate(),101)) "
        ElseIf mnuAppointment.Checked Then
            If SMGLib.blnIsAdmin Then
                Return ""
            Else
                Return " And MainEmpToMeetId = " & CStr(SMGLib.myUserId)
            End If
        End If
        Return ""
    End Function

    Private Sub dtgMainGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgMainGrid.CellFormatting
        ' The Users list shows each user's extension and mobile numbers as a tooltip on the User
        ' Name cell. The values are read from TBL_Users for each formatted cell, using the UserID
        ' in column 0.
        If dtgMainGrid.Rows.Count <= 0 Then Exit Sub
        With clsFuncObj
            If Me.Text = "Users" Then
                If e.RowIndex >= 0 And e.ColumnIndex = dtgMainGrid.Columns("User Name").Index Then
                    Dim dr As SqlClient.SqlDataReader = .GetDataReader("Select ExtNo,MobileNo From TBL_Users Where UserID = " & dtgMainGrid.Item(0, e.RowIndex).Value)
                    If dr.HasRows Then
                        dr.Read()
                        ' Null numbers are shown as empty text, so the tooltip keeps both labels
                        ' even when a value is missing.
                        dtgMainGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = "Extension No: " & IIf(IsDBNull(dr("ExtNo")), "", (dr("ExtNo"))) + _
                            "    " + "Mobile No: " & IIf(IsDBNull(dr("MobileNo")), "", (dr("MobileNo")))
                        dr.Close()
                        dr = Nothing
                    End If
                End If
            End If
        End With
    End Sub

#Region "Key Down"
    Private Sub dtgMainGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgMainGrid.KeyDown
        ' Enter opens the current row for editing, just like a double-click. Escape ends the
        ' type-ahead search.
        If dtgMainGrid.Rows.Count = 0 Then Exit Sub
        If dtgMainGrid.CurrentCell Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ModifyRecord()
        ElseIf e.KeyCode = Keys.Escape Then
            FindStr = ""
            ' Resets the current cell's selection colors to the grid defaults, undoing any
            ' per-cell colors set during the search.
            dtgMainGrid.CurrentCell.Style.SelectionBackColor = dtgMainGrid.DefaultCellStyle.SelectionBackColor
            dtgMainGrid.CurrentCell.Style.SelectionForeColor = dtgMainGrid.DefaultCellStyle.SelectionForeColor
            tmGridSearch.Stop()
        End If
    End Sub

    Private Sub dtgMainGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgMainGrid.KeyPress
        If dtgMainGrid.Rows.Count <= 0 Then Exit Sub
        'Added for gatepass sorting Issue
        If Me.Text.ToUpper = "GATE PASS ENTRY" Then
            ' Gate pass entries are sorted by Visitor Name when no column is sorted yet. Without a
            ' sorted column, the search below does nothing.
            If dtgMainGrid.SortedColumn Is Nothing Then
                dtgMainGrid.Sort(dtgMainGrid.Columns("Visitor Name"), System.ComponentModel.ListSortDirection.Ascending)
            End If
        End If
        ' Only letters, digits and spaces add to the search text. The search runs only on a sorted
        ' grid, and each key press searches the whole text typed so far.
        If Char.IsLetterOrDigit(e.KeyChar) Or e.KeyChar = Chr(32) Then
            If Not dtgMainGrid.SortedColumn Is Nothing Then
                If e.KeyChar = Chr(8) Then
                    If Len(FindStr) Then FindStr = FindStr.Remove(FindStr.Length - 1, 1)
                Else
                    FindStr &= e.KeyChar.ToString
                End If
                clsProcObj.GridTextSearch(dtgMainGrid, FindStr)
                ' The timer interval is set to 5000 ms in the designer. Its tick clears the search
                ' text.
                tmGridSearch.Start()
            End If
        End If
    End Sub
#End Region

#Region "Cell Leave"
    Private Sub dtgMainGrid_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellLeave
        ' Removes any per-cell selection colors when focus leaves a cell, so only the current cell
        ' can carry search coloring.
        dtgMainGrid.Item(e.ColumnIndex, e.RowIndex).Style.SelectionBackColor = dtgMainGrid.DefaultCellStyle.SelectionBackColor
        dtgMainGrid.Item(e.ColumnIndex, e.RowIndex).Style.SelectionForeColor = dtgMainGrid.DefaultCellStyle.SelectionForeColor
    End Sub
#End Region

#Region "Search Timer"
    Private Sub tmGridSearch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmGridSearch.Tick
        ' Ends the type-ahead search: clears the text, resets the current cell's colors and stops
        ' the timer until the next key press. A list reloaded empty meanwhile, as by a filter that
        ' matches nothing, has no current cell to reset.
        FindStr = ""
        If Not dtgMainGrid.CurrentCell Is Nothing Then
            dtgMainGrid.CurrentCell.Style.SelectionBackColor = dtgMainGrid.DefaultCellStyle.SelectionBackColor
            dtgMainGrid.CurrentCell.Style.SelectionForeColor = dtgMainGrid.DefaultCellStyle.SelectionForeColor
        End If
        tmGridSearch.Stop()
    End Sub
#End Region
#End Region

#Region "Add Rec"
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Dim blnShowForm As Boolean = False
        ' Declared without a type, so the property sets on it below, such as blnnewrec and
        ' strformcaption, are late-bound to whichever form class each case creates.
        Dim frmObj

        Select Case Me.Text
            Case "Users"
                ' These entry forms open only when no instance is already open. They read the
                ' shared SMGLib.blnNewRec flag to start in add mode.
                If Not clsFuncObj.FormIsAlreadyOpened("frm_NewUsers", False, 0) Then
                    frmObj = New frm_NewUsers
                    SMGLib.blnNewRec = True
                    blnShowForm = True
                End If

            Case "Visitor Company"
                If Not clsFuncObj.FormIsAlreadyOpened("frm_VisitorCompany", False, 0) Then
                    frmObj = New frm_VisitorCompany
                    SMGLib.blnNewRec = True
                    blnShowForm = True
                End If
            Case "Group Rights"
                If Not clsFuncObj.FormIsAlreadyOpened("frm_UserGroups", False, 0) Then
                    frmObj = New frm_UserGroups
                    SMGLib.blnNewRec = True
                    blnShowForm = True
                End If
            Case "Gates"
                If Not clsFuncObj.FormIsAlreadyOpened("Frm_Gates", False, 0) Then
                    ' New gates are allowed only while CheckMoreGatesAllowed says the gate limit
                    ' is not reached. The message quotes SMGLib.intNoofgates as the limit.
                    If clsFuncObj.CheckMoreGatesAllowed Then
                        frmObj = New Frm_Gates
                        SMGLib.blnNewRec = True
                        blnShowForm = True
                    Else
                        MsgBox("You can not create more than " & SMGLib.intNoofgates & " gates. Contact your Administrator...", MsgBoxStyle.Exclamation, SMGLib.strGlbApplicationName)
                    End If
                End If
            Case "Gate Pass Print Format"
            Case "Vehicle Transaction"
                If Not clsFuncObj.FormIsAlreadyOpened("Frm_VehicleTransaction", False, 0) Then
                    frmObj = New Frm_VehicleTransaction
                    SMGLib.blnNewRec = True
                    blnShowForm = True
                End If
            Case "Categories"
                If Not clsFuncObj.FormIsAlreadyOpened("frm_Categories", False, 0) Then
                    frmObj = New frm_Categories
                    SMGLib.blnNewRec = True
                    blnShowForm = True
                End If
            Case "Authorization"
                ' These forms are always created as new instances and told through their own
                ' blnnewrec property to start a new record. No open-instance check is made.
                blnShowForm = True
                frmObj = New frm_Authorization
                frmObj.blnnewrec = True
            Case "Appointment"
                blnShowForm = True
                frmObj = New frm_Appointment
                frmObj.blnnewrec = True
            Case "Gate Pass Entry"
                ' The entry form depends on whether authorization is required, and the modify path
                ' makes the same choice.
                If SMGLib.blnAuthorizationRequired Then
                    blnShowForm = True

                    frmObj = New frm_GatePassEntry
                    frmObj.blnnewrec = True
                Else
                    'remember u only add new in order to enter new records to db. u cant add in it editing that is why u dont pass a tranid
                    blnShowForm = True
                    frmObj = New frm_GatePassNoAuthorization
                    frmObj.blnnewrec = True
                End If
            Case "Long duration Gatepass"
                ' The long-duration form is prepared and shown here, and the list is reloaded
                ' after it closes. blnShowForm stays False, so the shared show step below is
                ' skipped.
                frm_GatePassIssue.NewGatePass()
                frm_GatePassIssue.ShowDialog()
                FillMainGrid("Long duration Gatepass", clsFuncObj.GetFilterCriteria("Long duration Gatepass"))
            Case Else
                blnShowForm = True
                ' Every other caption is treated as a vehicle entry list. The caption is passed on
                ' so the shared entry form knows which list it serves.
                frmObj = New Frm_VehicleTransactionEntry
                frmObj.blnnewrec = True
                frmObj.strformcaption = Me.Text
        End Select
        Try
            If blnShowForm Then
                ' Each form is shown modally, so the user cannot switch back to the grid while the
                ' form is open.
                frmObj.ShowInTaskbar = False
                frmObj.ShowDialog()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "Modify/Delete Record"

    Private Sub dtgMainGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellDoubleClick
        ' A double-click on the column header row has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        ModifyRecord()
    End Sub

    ''' <summary>
    ''' Opens the edit form for the current row, chosen by caption. The form is given the key from
    ''' column 0 and this window's modify right, with SMGLib.blnNewRec set False. These cases use
    ''' the form's default instance and show it modally over this window.
    ''' </summary>
    Private Sub ModifyRecord()
        If dtgMainGrid.CurrentCell Is Nothing Then Exit Sub
        If dtgMainGrid.CurrentRow.Index >= 0 Then
            Select Case Me.Text
                Case "Users"
                    SMGLib.blnNewRec = False
                    frm_NewUsers.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_NewUsers.blnAllowModify = blnAllowModify
                    frm_NewUsers.ShowInTaskbar = False
                    frm_NewUsers.ShowDialog(Me)
                Case "Visitor Company"
                    SMGLib.blnNewRec = False
                    frm_VisitorCompany.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_VisitorCompany.blnAllowModify = blnAllowModify
                    frm_VisitorCompany.ShowInTaskbar = False
                    frm_VisitorCompany.ShowDialog(Me)
                Case "Group Rights"
                    SMGLib.blnNewRec = False
                    frm_UserGroups.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_UserGroups.blnAllowModify = blnAllowModify
                    frm_UserGroups.ShowInTaskbar = False
                    frm_UserGroups.ShowDialog(Me)
                Case "Gates"
                    SMGLib.blnNewRec = False
                    Frm_Gates.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    Frm_Gates.blnAllowModify = blnAllowModify
                    Frm_Gates.ShowInTaskbar = False
                    Frm_Gates.ShowDialog(Me)
                Case "Vehicle Transaction"
                    SMGLib.blnNewRec = False
                    Frm_VehicleTransaction.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    Frm_VehicleTransaction.blnAllowModify = blnAllowModify
                    Frm_VehicleTransaction.ShowInTaskbar = False
                    Frm_VehicleTransaction.ShowDialog(Me)
                Case "Categories"
                    'Following the Specs cell will be modifiable for custom categories only...
                    Select Case dtgMainGrid.CurrentRow.Index - 1
                        Case 0, 1, 27, 28, 29, 30, 31
                            MsgBox(clsFuncObj.GetErrorMsg("E39"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
                            Exit Sub
                        Case Else
                            SMGLib.blnNewRec = False
                            frm_Categories.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                            frm_Categories.blnAllowModify = blnAllowModify
                            frm_Categories.ShowInTaskbar = False
                            frm_Categories.ShowDialog(Me)
                    End Select
                Case "Authorization"
                    SMGLib.blnNewRec = False
                    frm_Authorization.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_Authorization.blnAllowModify = blnAllowModify
                    frm_Authorization.ShowInTaskbar = False
                    frm_Authorization.ShowDialog(Me)
                Case "Appointment"
                    SMGLib.blnNewRec = False
                    frm_Appointment.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_Appointment.blnAllowModify = blnAllowModify
                    frm_Appointment.ShowInTaskbar = False
                    frm_Appointment.ShowDialog(Me)
                Case "Gate Pass Entry"
                    If SMGLib.blnAuthorizationRequired Then
                        SMGLib.blnNewRec = False
                        frm_GatePassEntry.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frm_GatePassEntry.blnAllowModify = blnAllowModify
                        frm_GatePassEntry.ShowInTaskbar = False
                        frm_GatePassEntry.ShowDialog(Me)
                    Else
                        SMGLib.blnNewRec = False
                        frm_GatePassNoAuthorization.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frm_GatePassNoAuthorization.blnAllowModify = blnAllowModify
                        frm_GatePassNoAuthorization.ShowInTaskbar = False
                        frm_GatePassNoAuthorization.ShowDialog(Me)
                    End If
                Case "Long duration Gatepass"
                    ' Long-duration passes are found by the GatePassID column by name rather than
                    ' by column 0. The list is reloaded after the dialog closes.
                    frm_GatePassIssue.EditGatePass(CInt(dtgMainGrid.Item("GatepassID", dtgMainGrid.CurrentRow.Index).Value))
                    frm_GatePassIssue.ShowDialog()
                    FillMainGrid("Long duration Gatepass", clsFuncObj.GetFilterCriteria("Long duration Gatepass"))
                Case "Errors"
                    SMGLib.blnNewRec = False
                    frmErrorMessages.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frmErrorMessages.blnAllowModify = blnAllowModify
                    frmErrorMessages.ShowInTaskbar = False
                    frmErrorMessages.ShowDialog(Me)
                Case "Gate Pass Print Format"
                    SMGLib.blnNewRec = False
                    ' The print format editor uses its own Id and AllowModify property names
                    ' instead of intRowId and blnAllowModify.
                    frm_GatePassFields.Id = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_GatePassFields.AllowModify = blnAllowModify
                    frm_GatePassFields.ShowInTaskbar = False
                    frm_GatePassFields.ShowDialog(Me)
                Case Else
                    SMGLib.blnNewRec = False
                    Frm_VehicleTransactionEntry.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    Frm_VehicleTransactionEntry.blnAllowModify = blnAllowModify
                    Frm_VehicleTransactionEntry.strFormCaption = Me.Text
                    Frm_VehicleTransactionEntry.ShowInTaskbar = False
                    Frm_VehicleTransactionEntry.ShowDialog(Me)
            End Select
        End If
    End Sub

    Private Sub mnuModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModify.Click
        ModifyRecord()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If dtgMainGrid.CurrentRow Is Nothing Then Exit Sub
        ' Nothing happens without delete rights. After confirmation, a form of the record's type
        ' is created but not shown, and its DeleteTheRecord runs against the key in column 0.
        If blnAllowDelete Then
            If MsgBox(clsFuncObj.GetErrorMsg("E41"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, SMGLib.strGlbApplicationName) = MsgBoxResult.Yes Then
                Select Case Me.Text
                    Case "Users"
                        Dim frmUsers As frm_NewUsers = New frm_NewUsers
                        frmUsers.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmUsers.DeleteTheRecord()
                        frmUsers = Nothing
                    Case "Categories"
                        Dim frmCat As frm_Categories = New frm_Categories
                        frmCat.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmCat.DeleteTheRecord("")
                    Case "Authorization"
                        Dim frmAuth As frm_Authorization = New frm_Authorization
                        frmAuth.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmAuth.DeleteTheRecord()
                    Case "Appointment"
                        Dim frmAppointment As frm_Appointment = New frm_Appointment
                        frmAppointment.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmAppointment.DeleteTheRecord()
                    Case "Group Rights"
                        Dim frmRights As frm_UserGroups = New frm_UserGroups
                        frmRights.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmRights.DeleteTheRecord()
                    Case "Gates"
                        Dim frmGate As Frm_Gates = New Frm_Gates
                        frmGate.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmGate.DeleteTheRecord()
                    Case "Vehicle Transaction"
                        Dim frmVehicles As Frm_VehicleTransaction = New Frm_VehicleTransaction
                        frmVehicles.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmVehicles.DeleteTheRecord()
                    Case "Gate Pass Entry"
                        ' Gate pass entries are deleted through the procedures helper rather than
                        ' through an entry form.
                        clsProcObj.DeleteGatePassEntry(CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value))
                    Case "Long duration Gatepass"
                        clsGatePassIssue.Delete(CInt(dtgMainGrid.Item("GatepassID", dtgMainGrid.CurrentRow.Index).Value))
                        FillMainGrid("Long duration Gatepass", clsFuncObj.GetFilterCriteria("Long duration Gatepass"))
                    ' Because of Option Compare Text this upper-case label still matches the
                    ' "Visitor Company" caption.
                    Case "VISITOR COMPANY"
                        Dim frmVC As frm_VisitorCompany = New frm_VisitorCompany
                        frmVC.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmVC.DeleteTheRecord()
                        frmVC = Nothing
                    ' Like New, Delete does nothing to a print format; without this case it fell to the
                    ' vehicle entries and deleted the entry whose id equals the format's.
                    Case "Gate Pass Print Format"
                    Case Else
                        Dim frmVT As Frm_VehicleTransactionEntry = New Frm_VehicleTransactionEntry
                        frmVT.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                        frmVT.DeleteTheRecord()
                        frmVT = Nothing
                        ' Only this branch and the long-duration branch reload the grid after a
                        ' delete. This one reloads with no filter.
                        FillMainGrid(Me.Text, "")
                End Select
            End If
        End If
    End Sub
#End Region

#Region "Filter"
    Private Sub mnuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
        Dim frmObj As frm_Filter = New frm_Filter
        ' The filter dialog is given this window and its caption so it can work out which list it
        ' filters.
        frmObj.frmActive = Me
        frmObj.strActiveFormCaption = Me.Text
        frmObj.StartPosition = FormStartPosition.CenterScreen
        frmObj.ShowDialog()
        Application.DoEvents()
        ' When no saved criteria remain after the dialog, the unfiltered list is reloaded. When
        ' criteria exist, the grid is not reloaded here.
        If clsFuncObj.GetFilterCriteria(Me.Text) = "" Then
            FillMainGrid(Me.Text, "")
        End If
        Application.DoEvents()
        If dtgMainGrid.Rows.Count > 0 Then
            ' Repeats FillMainGrid's key-column rule, since the grid may have been refilled while
            ' the filter dialog was open.
            If Me.Text = "Appointment" Or Me.Text = "AUTHORIZATION" Or Me.Text = "Gate Pass Entry" Then
                dtgMainGrid.Columns(0).Visible = True
                dtgMainGrid.Columns(0).HeaderText = "ID"
            Else
                dtgMainGrid.Columns(0).Visible = False
            End If
        End If
    End Sub
#End Region

#Region "Clear Filter"
    Private Sub mnuClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearFilter.Click
        ' Deletes this user's saved filter rows for this caption, then reloads with no criteria.
        ' Later reloads that call GetFilterCriteria also find none.
        clsProcObj.ExecuteSQL("Delete from tbl_Filter  where userid = " & SMGLib.myUserId & " and upper(Formcaption) = '" & Replace(UCase(Me.Text), "'", "''") & "'")
        FillMainGrid(Me.Text, "")
    End Sub
#End Region

#Region "Sets User Rights"
    ''' <summary>
    ''' The SYSTEM user gets modify and delete rights and returns before any menu is changed. Other
    ''' users get rights merged across all their groups for the form with this caption.
    ''' </summary>
    Public Sub SetFormUserRights(ByVal strCaption As String)
        If UCase(SMGLib.strCurrentUser.Trim) = "SYSTEM" Then
            blnAllowDelete = True
            blnAllowModify = True
            Exit Sub
        End If
        Try
            ' MAX over the user's groups grants a right if any group grants it. For example, if
            ' one group has allowdelete 0 and another has 1, MAX gives 1, so delete is allowed.
            ' The values are read by position: 0 add, 1 modify, 2 delete. The fourth column is not
            ' read.
            Dim dr As SqlClient.SqlDataReader = clsFuncObj.GetDataReader("Select max(cast(allowadd as integer)) as 'AllowRead' , max(cast(allowmodify as integer)) as 'AllowModify' , max(cast(allowdelete as integer)) as 'AllowDelete', max(cast(AllowRead as integer)) as 'AllowRead' from TBL_GroupRights " & _
                "where FormId = " & clsFuncObj.FindFieldValue("Select FormId from tbl_Forms where upper(FormCaption) = '" & Replace(UCase(strCaption), "'", "''") & "'", "FormId") & " and GroupID in (Select GroupID from TBL_GroupUsers where UserID = " & SMGLib.myUserId & ") group by FormID")
            ' With no matching row, the menus keep their earlier state and both rights keep their
            ' values.
            If dr.HasRows Then
                Do While dr.Read
                    mnuNew.Visible = CBool(IIf(dr.GetValue(0) = 1, True, False))
                    mnuNew.Enabled = CBool(IIf(dr.GetValue(0) = 1, True, False))
                    mnuModify.Visible = CBool(IIf(dr.GetValue(1) = 1, True, False))
                    mnuModify.Enabled = CBool(IIf(dr.GetValue(1) = 1, True, False))
                    blnAllowModify = CBool(IIf(dr.GetValue(1) = 1, True, False))
                    mnuDelete.Visible = CBool(IIf(dr.GetValue(2) = 1, True, False))
                    blnAllowDelete = CBool(IIf(dr.GetValue(2) = 1, True, False))
                Loop
            End If
            dr.Close()
            dr = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Set Form Rights")
        End Try
    End Sub
#End Region

    Private Sub mnuAutoSizeColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoSizeColumns.Click
        If dtgMainGrid.DataSource Is Nothing Then Exit Sub
        ' CheckOnClick has already flipped the check mark before this runs. Checked means columns
        ' fill the grid width, and unchecked means each column fits its contents.
        If mnuAutoSizeColumns.Checked Then
            dtgMainGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            mnuAutoSizeColumns.Checked = True
        Else
            dtgMainGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            mnuAutoSizeColumns.Checked = False
        End If
    End Sub
    Private Sub mnuSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetDefault.Click
        If dtgMainGrid.Rows.Count <= 0 Then Exit Sub

        ' Only the print format list supports a default. The chosen row's key in column 0 is
        ' stored as the default, and the list is reloaded with no filter.
        Select Case Me.Text
            Case "Gate Pass Print Format"
                Dim objGP As clsGatePass = New clsGatePass
                objGP.SetDefaultFormat(CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value))
                clsProcObj.FillGrid(dtgMainGrid, clsFuncObj.GetSQLQuery("Gate Pass Print Format", ""))
        End Select
    End Sub


    Private Sub dtgMainGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgMainGrid.MouseDown
        ' With an empty grid, Modify and Delete are disabled so the context menu cannot act on a
        ' row that does not exist.
        If dtgMainGrid.Rows.Count <= 0 Then
            mnuModify.Enabled = False
            mnuDelete.Enabled = False
            Exit Sub
        End If
        Dim iRowNo As Integer = 0
        ' HitTest gives -1 for points outside any row, such as the header or the empty space below
        ' the rows.
        iRowNo = dtgMainGrid.HitTest(e.X, e.Y).RowIndex
        If e.Button = MouseButtons.Right Then
            If iRowNo >= 0 And iRowNo < dtgMainGrid.Rows.Count Then
                ' A right-click on a row makes that row current, so the context menu actions and
                ' their column-0 key apply to the clicked row.
                dtgMainGrid.CurrentCell = dtgMainGrid.Item(1, iRowNo)
                mnuModify.Enabled = True
                mnuDelete.Enabled = True
            Else
                mnuModify.Enabled = False
                mnuDelete.Enabled = False
            End If
            If iRowNo >= 0 And iRowNo < dtgMainGrid.Rows.Count Then
                If Me.Text.ToUpper = "GATE PASS ENTRY" Then
                    ' A gate pass that has already been issued can be printed again only on its
                    ' visit date. On any other day Print is disabled.
                    If dtgMainGrid.Item("IssueGatePass", iRowNo).Value = True And dtgMainGrid.Item("Visit Date", iRowNo).Value <> Today Then
                        mnuPrint.Enabled = False
                        Exit Sub
                    Else
                        mnuPrint.Enabled = True
                    End If
                End If
            Else
                ' A right-click outside the rows disables Print, since there is no row to print.
                mnuPrint.Enabled = False
            End If
        End If
    End Sub

    Private Sub EnableContexMenuItems()
        ' Sets the enabled state of every context menu item at once, including the Errors items
        ' added at run time.
        For i As Integer = 0 To cntxtRightClick.Items.Count - 1
            cntxtRightClick.Items(i).Enabled = True
        Next
    End Sub

    Private Sub DisableContexMenuItems()
        For i As Integer = 0 To cntxtRightClick.Items.Count - 1
            cntxtRightClick.Items(i).Enabled = False
        Next
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        If dtgMainGrid.CurrentRow Is Nothing Then Exit Sub
        If dtgMainGrid.CurrentRow.Index >= 0 Then
            Select Case Me.Text
                Case "Gate Pass Entry"
                    'Check the company address is selected or not
                    If IsDBNull(clsFuncObj.FindFieldValue("Select VisitorCompanyAddressId from tbl_Transaction where Tranid= " & dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value, "VisitorCompanyAddressId")) Then
                        MsgBox(clsFuncObj.GetErrorMsg("E40"), MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
                    ' Printing goes through the default gate pass entry form, given the key in
                    ' column 0. The form is not shown.
                    frm_GatePassEntry.intRowId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
                    frm_GatePassEntry.PrintGatepass()
                Case "Long duration Gatepass"
                    ' The pass is loaded as Modify loads it and printed through its form, not shown.
                    frm_GatePassIssue.EditGatePass(CInt(dtgMainGrid.Item("GatepassID", dtgMainGrid.CurrentRow.Index).Value))
                    frm_GatePassIssue.PrintGatePass()
            End Select
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub mnuAppointment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAppointment.Click
        ' Appointment History takes part in the same single-choice group as the date items. It
        ' reloads with the saved filter and the history rule from GetDateSelectionFilter.
        ChangeDateSelection(mnuAppointment)
        FillMainGrid(Me.Text, clsFuncObj.GetFilterCriteria(Me.Text))
    End Sub

    Private Sub mnuSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendSMS.Click
        If dtgMainGrid.CurrentCell Is Nothing Then Exit Sub
        Dim tranId As Integer = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
        ' The SMS form opens only when the row's VisitorStatusId in TBL_Transaction equals 32. For
        ' any other status nothing happens.
        If SqlHelper.ExecuteScalar(SMGLib.Cnn.ConnectionString, CommandType.Text, "Select VisitorStatusId from TBL_Transaction where TranID = " & tranId) = 32 Then
            Dim frmObj As frmSendSMS = New frmSendSMS
            frmObj.intTranId = tranId
            frmObj.ShowDialog()
        End If
    End Sub

    Private Sub mnuallowdisallow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuallow.Click
        If dtgMainGrid.CurrentCell Is Nothing Then Exit Sub
        Try
            Dim frmObj As frm_AuthorizationRequest = New frm_AuthorizationRequest
            ' Opens the request form without blocking the grid, given the TranID from column 0.
            frmObj.intTranId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
            frmObj.WindowState = FormWindowState.Normal
            frmObj.StartPosition = FormStartPosition.CenterScreen
            frmObj.ShowInTaskbar = False
            frmObj.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ShowAuthorizationRequestForm")
        End Try
    End Sub

    Private Sub mnuDeny_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeny.Click
        If dtgMainGrid.CurrentCell Is Nothing Then Exit Sub
        Try
            Dim frmObj As frm_AuthorizationRequest = New frm_AuthorizationRequest
            ' Opens the same request form and the same non-blocking setup as Allow, for the row's
            ' TranID.
            frmObj.intTranId = CInt(dtgMainGrid.Item(0, dtgMainGrid.CurrentRow.Index).Value)
            frmObj.WindowState = FormWindowState.Normal
            frmObj.StartPosition = FormStartPosition.CenterScreen
            frmObj.ShowInTaskbar = False
            frmObj.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ShowAuthorizationRequestForm")
        End Try
    End Sub
End Class
