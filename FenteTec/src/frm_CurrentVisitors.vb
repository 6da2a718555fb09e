Option Compare Text
Option Strict Off
Option Explicit On
''' <summary>
''' Shows the visitor transactions for one site in a read-only grid and lets staff post a meeting's
''' end or a visitor's exit against the selected row. RefreshFlexGrid is the single reload path: it
''' builds the date condition from whichever of the four view items is checked, refills the grid,
''' sets menu states and then recomputes the status-bar counts. Timer1 recomputes the Time Span
''' column every 10 seconds, and Timer2 reloads the whole grid every 20 seconds; both do this only
''' while the today view is checked. Column 0 holds the TranId that every update, lookup and edit
''' dialog uses, and the hidden VisitorStatusID column drives validation, time-span rules and
''' colouring. Overstay is detected while cells are formatted: a row whose elapsed time exceeds its
''' ExpectedDuration is rewritten to status 30 in the database.
''' </summary>
Public Class frm_CurrentVisitors
    ''' <summary>
    ''' Shared helper objects; every grid fill and SQL update on this form goes through clsProcObj,
    ''' and every lookup or query text comes from clsFuncObj.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    Dim strSQL As String
    Dim intTranId As Integer
    Dim strCriteria As String
    ''' <summary>
    ''' Type-ahead search buffer; Escape and the tmGridSearch tick both reset it to empty.
    ''' </summary>
    Dim FindStr As String = ""
    ''' <summary>
    ''' Last condition built by RefreshFlexGrid; it is kept between calls, so if no view item is
    ''' checked the previous condition is reused.
    ''' </summary>
    Dim vCondition As String = ""

    Private Sub frm_CurrentVisitors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The today view must be checked before the first load, because RefreshFlexGrid picks
            ' its date condition from the checked view item.
            mnuTodayEntries.Checked = True
            RefreshFlexGrid()
            ' Meeting Over is offered to users and admins, while posting an out time is offered
            ' only to gate users.
            mnuPostMeetingOver.Visible = blnIsUser Or blnIsAdmin
            mnuPostOutTime.Visible = blnIsGateUser

            ' The timers start only after the first fill, so neither tick runs against an empty,
            ' unconfigured grid.
            Timer1.Enabled = True '''''''''''''''''
            Timer2.Enabled = True ''''''''''''''''''
            ' Registers the open form in the shared Forms collection; the Closing handler removes
            ' it again.
            Forms.Add(Me)

            dtgVisitorGrid.Focus()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Refresh  flexGrid
    Public Sub RefreshFlexGrid()
        Try
            ' Each view adds a date-only test: style 101 turns the date into an mm/dd/yyyy string,
            ' which drops the time, and the string is converted back to datetime. A visit at 3 PM
            ' therefore compares equal to today's midnight.
            If mnuTodayEntries.Checked = True Then
                vCondition = clsFuncObj.GetFilterCriteria("CURRENT VISITORS") + " and convert(datetime,convert(nvarchar(10),visitDate,101))=convert(datetime,convert(nvarchar(10),getdate(),101)) "
            End If
            If mnuYesterdayEntries.Checked = True Then
                vCondition = clsFuncObj.GetFilterCriteria("CURRENT VISITORS") + " and convert(datetime,convert(nvarchar(10),visitDate,101))=convert(datetime,convert(nvarchar(10),dateadd(day,-1,getdate()),101)) "
            End If
            If mnuLast7DaysEntries.Checked = True Then
                ' The Last 7 Days view uses >= midnight seven days back, so it covers today plus
                ' the seven previous calendar days.
                vCondition = clsFuncObj.GetFilterCriteria("CURRENT VISITORS") + " and convert(datetime,convert(nvarchar(10),visitDate,101))>=convert(datetime,convert(nvarchar(10),dateadd(day,-7,getdate()),101)) "
            End If
            If mnuAllPendingEntries.Checked = True Then
                ' All pending uses the saved filter criteria alone, with no date restriction.
                vCondition = clsFuncObj.GetFilterCriteria("CURRENT VISITORS")
            End If


            clsProcObj.FillGrid(dtgVisitorGrid, clsFuncObj.GetSQLQuery("CURRENT VISITORS", vCondition))

            ' Filtering needs at least two rows to be useful, so it is disabled at one or zero
            ' rows.
            If dtgVisitorGrid.Rows.Count <= 1 Then
                mnuFilter.Enabled = False
            Else
                mnuFilter.Enabled = True
            End If

            ' The row actions need a row to act on, so they are disabled when the grid is empty.
            If dtgVisitorGrid.Rows.Count <= 0 Then
                mnuGatePassEntry.Enabled = False
                mnuPostMeetingOver.Enabled = False
            Else
                mnuGatePassEntry.Enabled = True
                mnuPostMeetingOver.Enabled = True
            End If


            If dtgVisitorGrid.Rows.Count > 0 Then

                ' VisitorStatusID stays in the grid because validation, time-span rules and
                ' colouring all read it, but it is hidden from view.
                dtgVisitorGrid.Columns("VisitorStatusID").Visible = False

                dtgVisitorGrid.Columns("Meeting Over").DefaultCellStyle.Format = "hh:mm:ss tt"

                ' Column 0 carries the TranId that the other methods read with dtgVisitorGrid(0,
                ' row).
                dtgVisitorGrid.Columns(0).Visible = True
                dtgVisitorGrid.Columns(0).HeaderText = "ID"

            End If

            ' The counts are recomputed after every reload, so the status bar follows the current
            ' view.
            DisplayVisitorCount()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the six status-bar panels with visitor totals from separate count queries; it does not
    ''' reuse the grid's condition, so saved filter criteria do not affect these numbers.
    ''' </summary>
    Private Sub DisplayVisitorCount()
        Dim strCriteria As String
        Try
            strCriteria = ""
            ' Users who are neither admins nor gate users only count visits where they are the
            ' main employee to meet.
            If blnIsAdmin = False And blnIsGateUser = False Then
                strCriteria = strCriteria + " and MainEmpToMeetId=" & myUserId
            End If
            If mnuTodayEntries.Checked = True Then
                strCriteria = strCriteria + " and convert(datetime,convert(nvarchar(10),visitDate,101))=convert(datetime,convert(nvarchar(10),getdate(),101)) "
            End If
            If mnuYesterdayEntries.Checked = True Then
                strCriteria = strCriteria + " and convert(datetime,convert(nvarchar(10),visitDate,101))=convert(datetime,convert(nvarchar(10),dateadd(day,-1,getdate()),101)) "
            End If
            If mnuLast7DaysEntries.Checked = True Then
                strCriteria = strCriteria + " and convert(datetime,convert(nvarchar(10),visitDate,101))>=convert(datetime,convert(nvarchar(10),dateadd(day,-7,getdate()),101)) "
            End If
            ' Each count is rows plus accompanying persons. For example, three visits with 0, 2
            ' and 1 companions give 3 + 3 = 6. The All pending view adds no date clause, so its
            ' counts cover the whole site.
            With stbCurrentVisitors
                .Panels(0).Text = "Total Visitors : " & clsFuncObj.Nvl(clsFuncObj.FindFieldValue("Select (Count(*)+Sum(PersonsAccompanying)) as VisitorCount from tbl_Transaction where siteid = " & GI_SiteID & strCriteria, "VisitorCount"))
                .Panels(0).Width = 150
                .Panels(1).Text = "Inside : " & clsFuncObj.Nvl(clsFuncObj.FindFieldValue("Select (Count(*)+Sum(PersonsAccompanying)) as VisitorCount from tbl_Transaction where siteid = " & GI_SiteID & " and VisitorStatusId = 28 " & strCriteria, "VisitorCount"))
                ' Panel 0 keeps a fixed 150 width, and the other five panels share the rest of the
                ' form width equally but never go below the first panel's MinWidth. For example, a
                ' form width of 1150 gives (1150 - 150) / 5 = 200 for each panel.
                .Panels(1).Width = IIf((((Me.Width - 150) / 5) < .Panels(1).MinWidth), .Panels(1).MinWidth, ((Me.Width - 150) / 5))
                .Panels(2).Text = "OverStaying : " & clsFuncObj.Nvl(clsFuncObj.FindFieldValue("Select (Count(*)+Sum(PersonsAccompanying)) as VisitorCount from tbl_Transaction where siteid = " & GI_SiteID & " and VisitorStatusId = 30 " & strCriteria, "VisitorCount"))
                .Panels(2).Width = .Panels(1).Width
                .Panels(3).Text = "Waiting : " & clsFuncObj.Nvl(clsFuncObj.FindFieldValue("Select (Count(*)+Sum(PersonsAccompanying)) as VisitorCount from tbl_Transaction where siteid = " & GI_SiteID & " and VisitorStatusId = 32 " & strCriteria, "VisitorCount"))
                .Panels(3).Width = .Panels(1).Width
                .Panels(4).Text = "Left : " & clsFuncObj.Nvl(clsFuncObj.FindFieldValue("Select (Count(*)+Sum(PersonsAccompanying)) as VisitorCount from tbl_Transaction where siteid = " & GI_SiteID & " and VisitorStatusId = 29 " & strCriteria, "VisitorCount"))
                .Panels(4).Width = .Panels(1).Width
                .Panels(5).Text = "Rejected : " & clsFuncObj.Nvl(clsFuncObj.FindFieldValue("Select (Count(*)+Sum(PersonsAccompanying)) as VisitorCount from tbl_Transaction where siteid = " & GI_SiteID & " and VisitorStatusId = 31 " & strCriteria, "VisitorCount"))
                .Panels(5).Width = .Panels(1).Width
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the Time Span cell of every row from the row's status. The server time is read
    ''' once, so every row in a pass is measured against the same instant.
    ''' </summary>
    Private Sub UpdateTimeSpan()
        Dim i As Integer
        Dim vVisitorstatus As Int16
        Dim dt As DateTime
        Dim dtDate As DateTime
        Dim SplitValue As String
        Dim SplitReturn() As Object
        Dim vDuration As Double

        Dim dtServerDate As Date
        dtServerDate = GetServerTime()

        Try
            For i = 0 To dtgVisitorGrid.Rows.Count - 1
              Try

                vVisitorstatus = dtgVisitorGrid("VisitorStatusID", i).Value
                Select Case vVisitorstatus


                    ' Inside visitors are measured from In Time. The TimeSpan text is cut to its
                    ' first 8 characters, so 01:23:45.6789000 is shown as 01:23:45.
                    Case 28
                        dtgVisitorGrid("Time Span", i).Value = dtServerDate.Subtract(Date.Parse(dtgVisitorGrid("In Time", i).Value)).ToString.Substring(0, 8)
                    ' After status 74 has been posted, the span runs from the Meeting Over time
                    ' instead of In Time.
                    Case 74
                        dtgVisitorGrid("Time Span", i).Value = dtServerDate.Subtract(Date.Parse(dtgVisitorGrid("Meeting Over", i).Value)).ToString.Substring(0, 8)
                    ' For visitors who have left, the span is fixed as Out Time minus In Time and
                    ' stored as a TimeSpan rather than as trimmed text.
                    Case 29
                        dt = Date.Parse(dtgVisitorGrid("Out Time", i).Value)
                        dtgVisitorGrid("Time Span", i).Value = (dt.Subtract(Date.Parse(dtgVisitorGrid("In Time", i).Value)))

                    Case 30 'Overstaying
                        ' ExpectedDuration is read per row as h:m:s text, and blank parts count as
                        ' zero.
                        SplitValue = clsFuncObj.FindFieldValue("Select ExpectedDuration from tbl_Transaction where TranId = " & dtgVisitorGrid(0, i).Value, "ExpectedDuration")
                        SplitReturn = Split(SplitValue & "::", ":")

                        ' The expected duration is converted to seconds. For example, 01:30:00
                        ' gives 1 x 3600 + 30 x 60 + 0 = 5400.
                        vDuration = ((IIf(SplitReturn(0).ToString.Trim.Length = 0, 0, SplitReturn(0)) * 60) * 60) + IIf(SplitReturn(1).ToString.Trim.Length = 0, 0, SplitReturn(1)) * 60 + IIf(SplitReturn(2).ToString.Trim.Length = 0, 0, SplitReturn(2))
                        ' For overstaying visitors the span shows only the time past the expected
                        ' end. For example, an entry at 10:00:00 with 5400 seconds expected,
                        ' viewed at 11:45:00, shows 00:15:00.
                        dtgVisitorGrid("Time Span", i).Value = dtServerDate.Subtract(DateAdd(DateInterval.Second, vDuration, Date.Parse(dtgVisitorGrid("In Time", i).Value))).ToString.Substring(0, 8)
                    Case 32 'Waiting
                        ' Waiting visitors are measured from Visit Time.
                        dtgVisitorGrid("Time Span", i).Value = dtServerDate.Subtract(Date.Parse(dtgVisitorGrid("Visit Time", i).Value)).ToString.Substring(0, 8)

                End Select
              Catch exRow As Exception
              End Try
            Next

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim vIndex As Integer
        Try
            ' Only the today view gets live time spans. The selected row index is saved before the
            ' update and restored afterwards, with the selected row taking priority over the
            ' current cell.
            If mnuTodayEntries.Checked = True Then
                vIndex = 0
                If Not dtgVisitorGrid.CurrentCell Is Nothing Then
                    vIndex = dtgVisitorGrid.CurrentCell.RowIndex
                End If
                If dtgVisitorGrid.SelectedRows.Count > 0 Then
                    vIndex = dtgVisitorGrid.SelectedRows(0).Index
                End If

                UpdateTimeSpan()
                dtgVisitorGrid.ClearSelection()

                If vIndex >= 0 Then
                    ' The saved index is reselected only if it still lies within the grid's rows.
                    If dtgVisitorGrid.Rows.Count - 1 >= vIndex Then
                        dtgVisitorGrid.Rows(vIndex).Selected = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the grid every 20 seconds in the today view, so status changes made elsewhere,
    ''' including the overstay updates written during formatting, become visible. Column widths, the
    ''' selected row and the sort column are captured first and reapplied after the reload.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim arrColumnWidths() As Integer
        Dim i As Integer, j As Integer
        Dim VCellIndex As Integer
        Dim VRowIndex As Integer
        Try
            If mnuTodayEntries.Checked = True Then
                VCellIndex = -1
                ReDim arrColumnWidths(dtgVisitorGrid.Columns.Count - 1)

                ' An empty grid has no row, widths or sort to keep, so the tick only reloads and
                ' returns.
                If dtgVisitorGrid.Rows.Count <= 0 Then
                    RefreshFlexGrid()
                    Exit Sub
                End If

                VRowIndex = 0
                If Not dtgVisitorGrid.CurrentCell Is Nothing Then
                    VRowIndex = dtgVisitorGrid.CurrentCell.RowIndex
                End If
                If dtgVisitorGrid.SelectedRows.Count > 0 Then
                    VRowIndex = dtgVisitorGrid.SelectedRows(0).Index
                End If
                If Not dtgVisitorGrid.SortedColumn Is Nothing Then
                    VCellIndex = dtgVisitorGrid.SortedColumn.Index
                End If

                For i = 0 To dtgVisitorGrid.Columns.Count - 1
                    arrColumnWidths(i) = dtgVisitorGrid.Columns(i).Width
                Next
                RefreshFlexGrid()
                For j = 0 To dtgVisitorGrid.Columns.Count - 1
                    dtgVisitorGrid.Columns(j).Width = arrColumnWidths(j)
                Next
                If VCellIndex >= 0 Then
                    ' The sort is restored on the same column in ascending order.
                    dtgVisitorGrid.Sort(dtgVisitorGrid.Columns(VCellIndex), System.ComponentModel.ListSortDirection.Ascending)
                End If
                If VRowIndex >= 0 Then
                    If dtgVisitorGrid.Rows.Count - 1 >= VRowIndex Then
                        dtgVisitorGrid.Rows(VRowIndex).Selected = True
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Allows an exit to be posted for Inside, Meeting Over and OverStaying rows. Left, Rejected
    ''' and Waiting rows show a stored message and return False, and any other status returns False
    ''' without a message.
    ''' </summary>
    Private Function ValidateOut() As Boolean
        Dim vStatus As Int16
        With dtgVisitorGrid
            vStatus = dtgVisitorGrid("VisitorStatusID", .CurrentCell.RowIndex).Value
            If vStatus = VisitorStatus.Inside Or vStatus = VisitorStatus.MeetingOver Or vStatus = VisitorStatus.Overstaying Then
                ValidateOut = True
            Else
                If vStatus = VisitorStatus.Left Then
                    MsgBox(clsFuncObj.GetErrorMsg("E20"), MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateOut = False
                ElseIf vStatus = VisitorStatus.Rejected Then
                    MsgBox(clsFuncObj.GetErrorMsg("E21"), MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateOut = False
                ElseIf vStatus = VisitorStatus.Waiting Then
                    MsgBox(clsFuncObj.GetErrorMsg("E22"), MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateOut = False
                End If
            End If
        End With
    End Function
    ''' <summary>
    ''' Allows Meeting Over only for Inside and OverStaying rows. Returns False with no message when
    ''' there is no current cell or the status is not one of those handled below.
    ''' </summary>
    Private Function ValidateMeetingOver() As Boolean
        Dim vStatus As Int16
        With dtgVisitorGrid
            If .CurrentCell Is Nothing Then Exit Function
            vStatus = dtgVisitorGrid("VisitorStatusID", .CurrentCell.RowIndex).Value
            If vStatus = VisitorStatus.Inside Or vStatus = VisitorStatus.Overstaying Then
                ValidateMeetingOver = True
            Else
                If vStatus = VisitorStatus.MeetingOver Then
                    MsgBox("Meeting already finised.", MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateMeetingOver = False
                ElseIf vStatus = VisitorStatus.Rejected Then
                    MsgBox(clsFuncObj.GetErrorMsg("E21"), MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateMeetingOver = False
                ElseIf vStatus = VisitorStatus.Left Then
                    MsgBox(clsFuncObj.GetErrorMsg("E24"), MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateMeetingOver = False
                ElseIf vStatus = VisitorStatus.Waiting Then
                    MsgBox(clsFuncObj.GetErrorMsg("E22"), MsgBoxStyle.Information, strGlbApplicationName)
                    ValidateMeetingOver = False
                End If
            End If
        End With
    End Function
    ''' <summary>
    ''' Called for every formatted Visitor Status cell. It promotes an Inside or Meeting Over
    ''' transaction to status 30 in the database once its expected duration has passed. The grid
    ''' keeps showing the old status until the next RefreshFlexGrid.
    ''' </summary>
    Public Sub UpdateVisitorStatus(ByVal StatusID As Integer, ByVal TranID As Integer)
        Try
            If dtgVisitorGrid.Rows.Count > 0 Then
                If (StatusID = VisitorStatus.Inside Or StatusID = VisitorStatus.MeetingOver) And GetOverStayingSeconds(TranID) > 0 Then
                    clsProcObj.ExecuteSQL("Update tbl_Transaction set VisitorStatusId = " & VisitorStatus.Overstaying & " where TranId = " & TranID)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the seconds by which a transaction has run past its ExpectedDuration, measured from
    ''' InTime to the local clock. A negative result means time is still left, and 0 is returned
    ''' when the transaction is not in status 28 or 74.
    ''' </summary>
    Private Function GetOverStayingSeconds(ByVal TranID As Integer) As Long
        Dim dtServerDate As Date = Now
        Dim OverStayingSeconds As Long
        Dim i As Integer
        Dim ds As New DataSet
        Dim InDate As DateTime
        Dim vDuration As Long
        Dim SplitValue As String
        Dim SplitReturn() As Object
        Dim diff As Long
        Dim vArr As String

        ' The status filter in the query is what yields 0 for Left, Waiting, Rejected or already
        ' overstaying rows, because no row comes back.
        ds = clsFuncObj.GetDataset("Select TR.TranId, Tr.InTime as 'InTime',Tr.ExpectedDuration from tbl_Transaction TR where TranID=" & TranID & " and VisitorStatusId IN (" & VisitorStatus.Inside & "," & VisitorStatus.MeetingOver & ")")
        Try
            If ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0)
                    diff = DateDiff(DateInterval.Second, Date.Parse(.Rows(0).Item("InTime").ToString), dtServerDate)

                    SplitValue = .Rows(0).Item("ExpectedDuration").ToString
                    SplitReturn = Split(SplitValue & "::", ":")
                    'SplitReturn:   0>> Hrs,  1>> Mins, 2>> Secs

                    vDuration = ((IIf(SplitReturn(0).ToString.Trim.Length = 0, 0, SplitReturn(0)) * 60) * 60) + IIf(SplitReturn(1).ToString.Trim.Length = 0, 0, SplitReturn(1)) * 60 + IIf(SplitReturn(2).ToString.Trim.Length = 0, 0, SplitReturn(2))
                    ' For example, an entry at 10:00 checked at 11:40 gives a diff of 6000
                    ' seconds; with an expected duration of 01:30:00 (5400 seconds), the result is
                    ' 600 and the visitor counts as overstaying.
                    OverStayingSeconds = diff - vDuration
                End With

            End If
            ds.Dispose()
            ds = Nothing
        Catch ex As Exception
            Throw ex
        End Try
        Return OverStayingSeconds
    End Function


    Private Sub dtgVisitorGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgVisitorGrid.CellDoubleClick
        Dim vStatus As Int16
        If e.RowIndex < 0 Then Exit Sub
        OpenRecords()
    End Sub
    ''' <summary>
    ''' Opens the gate-pass entry form in edit mode for the current row's TranId. It acts on the
    ''' current cell, so a right-click first moves the current cell through MouseDown.
    ''' </summary>
    Private Sub OpenRecords()
        Dim vStatus As Int16
        If dtgVisitorGrid.CurrentCell Is Nothing Then Exit Sub
        If dtgVisitorGrid.Rows.Count > 0 AndAlso dtgVisitorGrid.CurrentCell.RowIndex >= 0 Then
            vStatus = dtgVisitorGrid("VisitorStatusID", dtgVisitorGrid.CurrentCell.RowIndex).Value
            ' Rejected passes cannot be opened; a stored message is shown instead.
            If vStatus = VisitorStatus.Rejected Then
                MsgBox(clsFuncObj.GetErrorMsg("E26"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If

            ' Only one gate-pass entry form may be open at a time. The dialog is modal, and the
            ' grid is not reloaded here, so changes appear on the next refresh.
            If clsFuncObj.FormIsAlreadyOpened("frm_GatePassEntry", False, 0) = False And dtgVisitorGrid.Rows.Count > 0 Then
                Try
                    Dim obj As New frm_GatePassEntry
                    obj.blnCntxtMenuCall = True
                    obj.blnNewRec = False
                    obj.intRowId = dtgVisitorGrid(0, dtgVisitorGrid.CurrentCell.RowIndex).Value
                    obj.StartPosition = FormStartPosition.CenterScreen
                    obj.ShowDialog()

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only when the grid has rows and the current row passes ValidateMeetingOver, then posts
    ''' against the row's TranId.
    ''' </summary>
    Private Sub mnuPostMeetingOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPostMeetingOver.Click
        With dtgVisitorGrid
            If .Rows.Count > 0 Then
                If ValidateMeetingOver() Then
                    PostMeetingOver(dtgVisitorGrid(0, dtgVisitorGrid.CurrentCell.RowIndex).Value)
                End If
            End If
        End With
    End Sub
    Private Sub PostMeetingOver(ByVal TranID As Integer)
        Try
            ' Stamps MeetingDone, the full server date and time, and status 74 in one update, then
            ' reloads so the row's status, colour and span base change together.
            clsProcObj.ExecuteSQL("Update tbl_Transaction set MeetingDone=1, MeetingEndTime = '" & GetServerTime.ToString("MM/dd/yyyy hh:mm:ss tt") & "', VisitorStatusId =" & VisitorStatus.MeetingOver & " where TranId = " & TranID)
            RefreshFlexGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' In the today view the exit is stamped directly; in any other view the row's TranId is handed
    ''' to frm_PostOutTime's GetVisitorDetails, and the grid is reloaded afterwards.
    ''' </summary>
    Private Sub mnuPostOutTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPostOutTime.Click
        With dtgVisitorGrid
            If .Rows.Count > 0 Then
                If ValidateOut() Then
                    If mnuTodayEntries.Checked = True Then
                        PostOutTime(dtgVisitorGrid(0, dtgVisitorGrid.CurrentCell.RowIndex).Value)
                    Else
                        Dim obj As New frm_PostOutTime
                        obj.GetVisitorDetails(dtgVisitorGrid(0, dtgVisitorGrid.CurrentCell.RowIndex).Value)
                        RefreshFlexGrid()
                        obj.Dispose()

                    End If
                End If
            End If
        End With
    End Sub
    Private Sub PostOutTime(ByVal TranID As Integer)
        Try
            ' Only the server time of day is written to OutTime. The same update sets status 29
            ' and records this station's intGateID as the exit gate.
            clsProcObj.ExecuteSQL("Update tbl_Transaction set OutTime = '" & GetServerTime().ToString("hh:mm:ss tt") & "', VisitorStatusId =" & VisitorStatus.Left & ",ExitGate=" & intGateID & " where TranId = " & TranID)
            RefreshFlexGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    Private Sub mnuGatePassEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGatePassEntry.Click
        OpenRecords()
    End Sub

    ''' <summary>
    ''' frm_Filter is shown modally with this form as frmActive. The grid is reloaded here only when
    ''' no criteria are stored for this caption afterwards, and the ID column is restored either
    ''' way.
    ''' </summary>
    Private Sub mnuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
        Dim obj As New frm_Filter
        obj.frmActive = Me
        obj.strActiveFormCaption = Me.Text
        obj.StartPosition = FormStartPosition.CenterScreen
        obj.ShowDialog()

        If clsFuncObj.GetFilterCriteria(Me.Text) = "" Then
            RefreshFlexGrid()
        End If
        If dtgVisitorGrid.Rows.Count > 0 Then
            dtgVisitorGrid.Columns(0).Visible = True
            dtgVisitorGrid.Columns(0).HeaderText = "ID"
        End If
    End Sub

    Private Sub mnuClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearFilter.Click
        ' Removes this user's stored filter rows for this form caption, comparing in upper case,
        ' and then reloads so the grid query is rebuilt.
        clsProcObj.ExecuteSQL("Delete from tbl_Filter  where userid = " & myUserId & " and upper(Formcaption) = '" & UCase(Me.Text) & "'")
        RefreshFlexGrid()
    End Sub

    ''' <summary>
    ''' Each click switches between Fill and AllCells column sizing and flips the check mark.
    ''' </summary>
    Private Sub mnuAutoSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoSizeColumns.Click
        If mnuAutoSizeColumns.Checked = True Then
            dtgVisitorGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            mnuAutoSizeColumns.Checked = False
        Else
            dtgVisitorGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            mnuAutoSizeColumns.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' A right-click moves the current cell to column 1 of the row under the pointer, so the
    ''' context menu actions apply to that row. HitTest gives -1 outside the rows, and then the
    ''' current cell is left unchanged.
    ''' </summary>
    Private Sub dtgVisitorGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgVisitorGrid.MouseDown
        Dim vRowIndex As Short
        If dtgVisitorGrid.Rows.Count <= 0 Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            vRowIndex = 0
            vRowIndex = dtgVisitorGrid.HitTest(e.X, e.Y).RowIndex
            If vRowIndex >= 0 Then
                dtgVisitorGrid.CurrentCell = dtgVisitorGrid.Item(1, vRowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only cells in the Visitor Status column get special handling. Formatting such a cell first
    ''' runs the overstay check for its row, then colours the text from the colour stored for the
    ''' status.
    ''' </summary>
    Private Sub dtgVisitorGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgVisitorGrid.CellFormatting
        Dim ColorInHex As String = ""
        Dim vStatus As Int16
        Dim colorobj As System.Drawing.ColorConverter
        Dim objColor As System.Drawing.Color
        Try
            If e.RowIndex < 0 Then
                Exit Sub
            End If

            If e.ColumnIndex = dtgVisitorGrid.Columns("Visitor Status").Index Then
                If dtgVisitorGrid.Item("VisitorStatusID", e.RowIndex).Value = 73 Then
                    Debug.Print("")
                End If
                UpdateVisitorStatus(dtgVisitorGrid.Item("VisitorStatusID", e.RowIndex).Value, dtgVisitorGrid.Rows(e.RowIndex).Cells("TranID").Value()) 'Update Overstying to proper status
                vStatus = dtgVisitorGrid("VisitorStatusID", e.RowIndex).Value
                ' The stored colour text is converted with ColorConverter, which accepts colour
                ' names and #RRGGBB values. An empty result leaves the default fore colour.
                ColorInHex = clsFuncObj.FindFieldValue("Select Color From TBL_VISITORSTATUSCOLOR Where StatusID=" & vStatus, "Color")
                If ColorInHex <> "" Then
                    colorobj = New System.Drawing.ColorConverter
                    e.CellStyle.ForeColor = colorobj.ConvertFrom(ColorInHex)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frm_CurrentVisitors_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so the form sees Return before its controls and turns it into Tab.
        If e.KeyCode = Keys.Return Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub frm_CurrentVisitors_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Timer1.Enabled = False '''''''''''''''''
        ' Timers are stopped first so no tick reloads the grid while the form is closing, and the
        ' shared flag and Forms registration set up for this form are cleared.
        blnCntxtMenuCall = False '''''''''''''''''
        Timer2.Enabled = False '''''''''''''''''
        Forms.Remove(Me)

    End Sub

    Private Sub dtgVisitorGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgVisitorGrid.KeyDown
        If dtgVisitorGrid.Rows.Count = 0 Then Exit Sub
        If dtgVisitorGrid.CurrentCell Is Nothing Then Exit Sub
        ' Enter opens the current row, the same as a double-click or Gate Pass Entry.
        If e.KeyCode = Keys.Enter Then
            Call OpenRecords()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape ends a type-ahead search: the buffer is cleared, the current cell gets back
            ' its default selection colours, and the idle timer is stopped.
            FindStr = "" : With dtgVisitorGrid.CurrentCell
                .Style.SelectionBackColor = dtgVisitorGrid.DefaultCellStyle.SelectionBackColor
                .Style.SelectionForeColor = dtgVisitorGrid.DefaultCellStyle.SelectionForeColor : End With : tmGridSearch.Stop()
        End If
    End Sub
    Private Sub dtgVisitorGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgVisitorGrid.KeyPress
        If dtgVisitorGrid.Rows.Count = 0 Then Exit Sub
        If dtgVisitorGrid.SortedColumn Is Nothing Then 'when typing for the first time if grid is not sorted then sort on ColName
            dtgVisitorGrid.Sort(dtgVisitorGrid.Columns("Visitor Name"), System.ComponentModel.ListSortDirection.Ascending)
        End If
        If Char.IsLetterOrDigit(e.KeyChar) = True Or e.KeyChar = Chr(32) Then 'include the space key.
            If Not dtgVisitorGrid.SortedColumn Is Nothing Then
                If CStr(e.KeyChar) = vbBack Then 'Backspace
                    'This enables the user to correct a mistyped entry.
                    If Len(FindStr) Then FindStr = FindStr.Remove(FindStr.Length - 1, 1)
                Else
                    FindStr = FindStr + e.KeyChar.ToString 'Append to the string.
                End If
                clsProcObj.GridTextSearch(dtgVisitorGrid, FindStr) 'Search for the string.
                tmGridSearch.Start()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the default selection colours on the cell being left, so no highlighted cell stays
    ''' behind.
    ''' </summary>
    Private Sub dtgVisitorGrid_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgVisitorGrid.CellLeave
        dtgVisitorGrid(e.ColumnIndex, e.RowIndex).Style.SelectionBackColor = dtgVisitorGrid.DefaultCellStyle.SelectionBackColor
        dtgVisitorGrid(e.ColumnIndex, e.RowIndex).Style.SelectionForeColor = dtgVisitorGrid.DefaultCellStyle.SelectionForeColor
    End Sub


    ''' <summary>
    ''' Fires after 5 seconds without typing and resets the search exactly as Escape does.
    ''' </summary>
    Private Sub tmGridSearch_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmGridSearch.Tick
        FindStr = "" : With dtgVisitorGrid.CurrentCell
            .Style.SelectionBackColor = dtgVisitorGrid.DefaultCellStyle.SelectionBackColor
            .Style.SelectionForeColor = dtgVisitorGrid.DefaultCellStyle.SelectionForeColor : End With : tmGridSearch.Stop()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub mnuTodayEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTodayEntries.Click
        Clearmenu()
        mnuTodayEntries.Checked = True
        RefreshFlexGrid()
    End Sub

    Private Sub mnuYesterdayEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuYesterdayEntries.Click
        Clearmenu()
        mnuYesterdayEntries.Checked = True
        RefreshFlexGrid()
    End Sub

    Private Sub mnuLast7DaysEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLast7DaysEntries.Click
        Clearmenu()
        mnuLast7DaysEntries.Checked = True
        RefreshFlexGrid()
    End Sub

    Private Sub mnuAllPendingEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllPendingEntries.Click
        Clearmenu()
        mnuAllPendingEntries.Checked = True
        RefreshFlexGrid()
    End Sub

    ''' <summary>
    ''' Unchecks all four view items so that the caller can check exactly one before reloading.
    ''' </summary>
    Private Sub Clearmenu()
        Try
            mnuAllPendingEntries.Checked = False
            mnuLast7DaysEntries.Checked = False
            mnuTodayEntries.Checked = False
            mnuYesterdayEntries.Checked = False
        Catch ex As Exception

        End Try
    End Sub
End Class
