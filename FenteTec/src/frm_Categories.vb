Option Compare Text
#Region " Options Declarations "
Option Explicit On
#End Region
Public Class frm_Categories

    ''' <summary>
    ''' Id of the category row being edited or deleted. The caller sets it before Load or
    ''' DeleteTheRecord runs, and it is joined straight into each lookup, update and delete query.
    ''' </summary>
    Public intRowId As Integer
    Private clsProcObj As New clsProcedures
    Private clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Read only in Load, and only for an existing record, where it decides whether Save stays
    ''' enabled.
    ''' </summary>
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' Filled in Load from strRecordType and passed back to ShowCategoryTypeForm after a save or
    ''' delete, so the list reopens with the same filter.
    ''' </summary>
    Private strCriteria As String
    ''' <summary>
    ''' Category type the caller is working in. It presets the type combo for a new record and picks
    ''' which usage check DeleteTheRecord runs.
    ''' </summary>
    Public strRecordType As String

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Reads the stored name before the procedure can overwrite it. The Visit Purpose rename
        ' below needs the old text to find the child rows that still carry it.
        Dim ScalarValue As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(CategoryName,'') from TBL_Categories where CategoryId = " & intRowId)

        Dim blnSaved As Boolean
        Dim objCommand As SqlClient.SqlCommand

        If ValidateControls() Then
            OpenConnection()

            objCommand = New SqlClient.SqlCommand("usp_InsertCategories", Cnn)
            objCommand.CommandType = CommandType.StoredProcedure
            Try
                With objCommand.Parameters
                    ' The three output parameters are read after execution. @RETURNVALUE is the
                    ' status code checked further down, and @frmErrorMessage holds the text shown
                    ' for status -9.
                    .Add(New SqlClient.SqlParameter("@frmErrorMessage", System.Data.SqlDbType.VarChar, 256)).Value = "-1"
                    .Item("@frmErrorMessage").Direction = ParameterDirection.Output
                    .Add(New SqlClient.SqlParameter("@RETURNVALUE", System.Data.SqlDbType.Int, 4)).Value = 5
                    .Item("@RETURNVALUE").Direction = ParameterDirection.Output
                    .Add(New SqlClient.SqlParameter("@RETURNID", System.Data.SqlDbType.Int, 4)).Value = 5
                    .Item("@RETURNID").Direction = ParameterDirection.Output

                    ' blnNewRec chooses add or modify for the whole save: id "0" with mode "A" for
                    ' a new row, or the current id with mode "M".
                    .Add(New SqlClient.SqlParameter("@uspCategoryId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec, "0", intRowId)
                    .Add(New SqlClient.SqlParameter("@uspCategoryType", SqlDbType.VarChar, 50)).Value = Trim(cmbCategoryType.Text)
                    .Add(New SqlClient.SqlParameter("@uspCategoryName", SqlDbType.VarChar, 100)).Value = Trim(txtCategoryName.Text)
                    ' When no meeting location is chosen, -1 is sent, including for every type
                    ' except Department, where the combo is hidden and cleared.
                    .Add(New SqlClient.SqlParameter("@uspMeetingLocationID", SqlDbType.Int)).Value = IIf(CMBMeetingLocation.SelectedValue Is Nothing, -1, CMBMeetingLocation.SelectedValue)

                    .Add(New SqlClient.SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec, "A", "M")
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
                Exit Sub
            End Try

            Try
                objCommand.ExecuteNonQuery()

                ' With Option Compare Text, this test ignores case. It runs only when the procedure
                ' returns status 0. For example, renaming "Interview" to "Job Interview"
                ' rewrites every purpose equal to "Interview" in both tables. Doubling quotes lets
                ' a name like O'Neil sit inside the SQL literal.
                If (Not blnNewRec) And Trim(cmbCategoryType.Text) = "Visit Purpose" And objCommand.Parameters("@RETURNVALUE").Value = 0 Then
                    'Updating Purposes to its child table'tbl_transaction' 
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, " update tbl_transaction set purpose = '" & Replace(Trim(txtCategoryName.Text), "'", "''") & "' where purpose = '" & Replace(ScalarValue, "'", "''") & "'")
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, " update TBL_GatePassIssue set purpose = '" & Replace(Trim(txtCategoryName.Text), "'", "''") & "' where purpose = '" & Replace(ScalarValue, "'", "''") & "'")
                End If

                ' Output parameter values stay readable on objCommand after the connection closes,
                ' which the status check below relies on.
                Cnn.Close()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
                Exit Sub
            End Try
        Else
            Exit Sub
        End If

        Try
            ' Status 0 counts as success and closes the form. Closing raises FormClosed, which
            ' disposes the form, and execution then continues to reopen the list. Status -9 shows
            ' the procedure's own message and keeps the form open. Any other status falls through
            ' with blnSaved False, so nothing is shown or refreshed.
            If objCommand.Parameters("@RETURNVALUE").Value = 0 Then
                blnSaved = True
                blnNewRec = False
                Me.Close()
            ElseIf objCommand.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(objCommand.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, strGlbApplicationName)
                blnSaved = False
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
            Exit Sub
        End Try

        If blnSaved Then
            clsProcObj.ShowCategoryTypeForm("Categories", strCriteria, strRecordType)
        End If

    End Sub

    Private Function ValidateControls() As Boolean
        ' Checks run in order and stop at the first failure, focusing the offending control: first
        ' a blank type (E15), then a blank name (E16), then the site cap.
        If Trim(cmbCategoryType.Text) = "" Or IsDBNull(Trim(cmbCategoryType.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E15"), MsgBoxStyle.Information, Text)
            cmbCategoryType.Focus()
            Return False
        ElseIf Trim(txtCategoryName.Text) = "" Or IsDBNull(Trim(txtCategoryName.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E16"), MsgBoxStyle.Information, Text)
            txtCategoryName.Focus()
            Return False
        ElseIf cmbCategoryType.Text.Trim = "Site" Then
            If blnNewRec Then
                If GI_Site_Cnt <= SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select count(*) from TBL_Categories where CategoryType = 'Site'") Then
                    MsgBox("No. of Site Exceeded. You can not add more site.", MsgBoxStyle.Information, Text)
                    txtCategoryName.Focus()
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    Private Sub frm_Categories_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers the form in the shared Forms collection. FormClosed removes it again.
        If Not clsFuncObj.FormIsAlreadyOpened("frm_Categories", False, 0) Then
            Forms.Add(Me)
        End If
        pnlMessage.Visible = False
        strCriteria = clsFuncObj.GetFilterCriteria(strRecordType)
        cmbCategoryType.Focus()

        ' Fills the meeting location list from existing Meeting Location categories, showing the
        ' name and keeping CategoryId as the value that Save sends.
        clsProcObj.PopulateComboBox(CMBMeetingLocation, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName", "CategoryName", "CategoryId")

        ' Setting Text selects the matching item and raises SelectedIndexChanged. That shows or
        ' hides the meeting location controls to suit the type.
        If blnNewRec Then
            cmbCategoryType.Text = strRecordType
        Else
            Dim clsFuncObj As New clsFunctions
            Dim dsRecords As New DataSet

            Try
                dsRecords = clsFuncObj.GetDataset("select * from tbl_Categories where CategoryId = " & intRowId)

                ' The type must be set before the meeting location. Setting it fires
                ' SelectedIndexChanged, which clears CMBMeetingLocation, so assigning the location
                ' first would lose it.
                cmbCategoryType.Text = IIf(IsDBNull(dsRecords.Tables(0).Rows(0)("CategoryType")), "", dsRecords.Tables(0).Rows(0)("CategoryType"))

                txtCategoryName.Text = IIf(IsDBNull(dsRecords.Tables(0).Rows(0)("CategoryName")), "", dsRecords.Tables(0).Rows(0)("CategoryName"))

                ' Ids of zero or below become -1, the same marker Save sends when no location is
                ' chosen. If the id has no row, Rows(0) throws and only the message box appears.
                CMBMeetingLocation.SelectedValue = IIf(dsRecords.Tables(0).Rows(0)("MeetingLocationID") <= 0, -1, dsRecords.Tables(0).Rows(0)("MeetingLocationID"))

                'it's not allowed edit category Type
                cmbCategoryType.Enabled = False
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
            End Try

            ' Only an existing record is restricted here. A new record always keeps Save enabled.
            If blnAllowModify Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from outside the form after intRowId and strRecordType are set. CategoryName is used
    ''' only by the Visit Purpose check, because those child rows store the purpose as text rather
    ''' than by id.
    ''' </summary>
    Public Sub DeleteTheRecord(Optional ByVal CategoryName As String = "")
        'Checking pre-requisites
        If intRowId <= 2 Or intRowId = 28 Or intRowId = 29 Or intRowId = 30 Or intRowId = 31 Or intRowId = 32 Then
            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
            Exit Sub
        End If

        ' Each type is checked against the column that references it. If any count is above zero,
        ' the delete stops. A Site must be unused in users, transactions and gate pass issues. A
        ' type with no branch here goes straight to the delete.
        If strRecordType = "Visitor Type" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_transaction where visitortypeid = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Visit Type" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_transaction where visittypeid = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Department" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_Users where DepartmentId = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Designation" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_Users where DesignationId = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "User Status" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_Users where StatusId = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Meeting Location" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_transaction where MeetingLocation = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Visitor Status" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_transaction where VisitorStatusId = '" & intRowId & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Field Type" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_GatePassFields where FieldType = " & intRowId) > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Site" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_users where SiteID = " & intRowId) > 0 _
            Or clsFuncObj.getRecordCount("select count(*) from TBL_Transaction where SiteID = " & intRowId) > 0 _
            Or clsFuncObj.getRecordCount("select count(*) from TBL_GatePassIssue where SiteID = " & intRowId) > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        ElseIf strRecordType = "Visit Purpose" Then
            If clsFuncObj.getRecordCount("select count(*) from tbl_transaction where purpose = '" & Replace(CategoryName, "'", "''") & "'") > 0 _
            Or clsFuncObj.getRecordCount("select count(*) from TBL_GatePassIssue where purpose = '" & Replace(CategoryName, "'", "''") & "'") > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        End If

        ' Reached only when every check for the type passed. The category list is then reopened
        ' with the saved filter.
        clsProcObj.ExecuteSQL("Delete from tbl_Categories where CategoryId =" & intRowId)

        clsProcObj.ShowCategoryTypeForm("Categories", strCriteria, strRecordType)
    End Sub

    ''' <summary>
    ''' Runs for both Close and Save, and disposes the form here.
    ''' </summary>
    Private Sub frm_Categories_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Forms.Remove(Me)
        DisposeWhenClosed(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_Categories_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Because KeyPreview is on, the form sees Enter before its controls and turns it into Tab,
        ' moving focus to the next control.
        If e.KeyChar = Convert.ToChar(13) Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cmbCategoryType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCategoryType.GotFocus
        ' Focus and hover handlers show a coded help text in the message panel. The matching
        ' LostFocus and MouseLeave handlers hide it again.
        clsFuncObj.GetHelpMsg("H86", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbCategoryType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCategoryType.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtCategoryName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCategoryName.GotFocus
        clsFuncObj.GetHelpMsg("H87", lblMessage, pnlMessage)
    End Sub

    Private Sub txtCategoryName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCategoryName.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub btnCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseMove
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSave.MouseMove
        clsFuncObj.GetHelpMsg("H187", lblMessage, pnlMessage)
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbCategoryType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCategoryType.SelectedIndexChanged
        ' Skips the event when the selection is cleared. Otherwise it resets the meeting location
        ' and shows that combo only for Department, so other types save -1.
        If cmbCategoryType.SelectedIndex = -1 Then Exit Sub
        CMBMeetingLocation.SelectedIndex = -1
        If Not cmbCategoryType.Text = "Department" Then
            lblMeeting.Visible = False
            CMBMeetingLocation.Visible = False
        Else
            lblMeeting.Visible = True
            CMBMeetingLocation.Visible = True
        End If

    End Sub
End Class
