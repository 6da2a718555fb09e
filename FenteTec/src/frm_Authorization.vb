Option Compare Text

''' <summary>
''' Collects a visitor's meeting details and submits them through the USP_NewAuthorization stored
''' procedure, then either opens the gate pass straight away or records a response row, an inbox row
''' and a log row and notifies the employee by network message or SMS. The caller sets blnNewRec,
''' intRowId and blnAllowModify before the form loads, because Load reads them to decide between a
''' blank entry and loading an existing transaction. After the lookup lists are filled,
''' selection-change handlers chain the selections: main department, then employee list, then
''' department and meeting location, and separately organization, then visitor list, then phone,
''' photos and earlier visit details. Boolean fill flags keep those handlers quiet while lists are
''' rebound. Send and OK share one submit path and differ only through blnSave. A card scan leaves
''' display.jpeg open through fs, and every exit path closes that stream before deleting the file.
''' </summary>
Public Class frm_Authorization

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared helper objects; their methods do the combo binding, lookups, help messages and SQL
    ''' execution for every handler below.
    ''' </summary>
    Dim clsProcObj As New clsProcedures()
    Dim clsFuncObj As New clsFunctions
    Public clsCapPhoto As New clsCapturePhoto
    ''' <summary>
    ''' Handed to clsCapPhoto.InsertPhoto together with the capture button, label and photo box.
    ''' </summary>
    Dim blnPhotoClicked As Boolean
    ''' <summary>
    ''' True only while the OK button's path runs cmdSend_Click; it suppresses the network push to
    ''' the employee's machine and changes the logged action text, and it is reset to False once the
    ''' log row is written.
    ''' </summary>
    Dim blnSave As Boolean
    ''' <summary>
    ''' Chooses add or modify everywhere: the TranId and operation mode sent to the procedure, the
    ''' status value, whether Load clears or loads the fields, and whether the visitor handlers
    ''' prefill and clear values. Set to False after a successful submit.
    ''' </summary>
    Public blnNewRec As Boolean
    ''' <summary>
    ''' When False, a successful request refreshes the main Authorization grid; it is always reset
    ''' to False at the end of a completed send.
    ''' </summary>
    Public blnCntxtMenuCall As Boolean
    ''' <summary>
    ''' Only read for existing records, where it enables or disables OK and Send; Load still
    ''' disables both when the visit date is not today.
    ''' </summary>
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' TranId of the transaction being edited, 0 for a new entry; it filters the history grid, the
    ''' record load, the delete and the image list.
    ''' </summary>
    Public intRowId As Integer
    ''' <summary>
    ''' Filter text built in Load from the form caption and reused by DeleteTheRecord when it
    ''' refreshes the main grid.
    ''' </summary>
    Dim strCriteria As String
    ''' <summary>
    ''' These three flags are set False before a combo is rebound and True after, so the matching
    ''' SelectedIndexChanged handler ignores the binding events that a fill raises.
    ''' </summary>
    Dim blnOrganizationComboFill As Boolean = False
    Dim blnVisitorComboFill As Boolean = False
    Private blnPersonToMeetComboFill As Boolean = False

    ''' <summary>
    ''' Gateway used only for the one-way SMS authorization request.
    ''' </summary>
    Private SMS As New GateWaySMSCOMM


    ''' <summary>
    ''' Keeps display.jpeg open because picCardIMG's image was created from this stream, and an
    ''' image made with Image.FromStream needs its stream for as long as it lives; it must be closed
    ''' before the file can be deleted or written again.
    ''' </summary>
    Private fs As System.IO.FileStream

    ''' <summary>
    ''' Company details from the last card scan; they stay empty when no scan happened and are sent
    ''' to the procedure only when blnCardReader is True.
    ''' </summary>
    Dim Address As String = ""
    Dim CompanyPhone As String = ""
    Dim CompanyCity As String = ""

    Private Sub frm_Authorization_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Removes a scan image left over from an earlier session so the next scan starts from no
        ' file.
        If System.IO.File.Exists(Application.StartupPath & "\display.jpeg") = True Then
            System.IO.File.Delete(Application.StartupPath & "\display.jpeg")
        End If

        pnlMessage.Visible = False
        ' The department box is never edited directly; it is set from the chosen employee or from
        ' the main department selection.
        cmbDepartment.Enabled = False
        ' The designer's client height of 559 includes the 98-pixel history panel, so the form
        ' starts shorter; CheckBoxHistory_CheckedChanged adds and removes the same height.
        Me.Height = Me.Height - PanelHistory.Height
        PanelHistory.Visible = False
        ' Runs with intRowId as the caller set it, so a new entry queries TBL_Response for TranId
        ' 0.
        FillGrid()
        ' DropDownList limits the purpose to existing categories; DropDown allows free text, which
        ' the send path registers as a new Visit Purpose category.
        If blnPurposeReadOnly = True Then
            cmbPurpose.DropDownStyle = ComboBoxStyle.DropDownList
        Else
            cmbPurpose.DropDownStyle = ComboBoxStyle.DropDown
        End If
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)
        Dim clsLockObj As New ControlClass()
        clsLockObj.FillForm_Visible_on_loading("Visible", 2, Me)
        ' The lists must be bound before the selection resets and FillRecords below, since those
        ' set SelectedIndex and SelectedValue on bound items.
        Me.FillComboListBoxes()
        cmbOrganization.Focus()
        Me.lblCapture.Text = Nothing
        ' New entry: stamp today's server date and time, default the duration to the mask's empty
        ' value and clear every selection.
        If blnNewRec = True Then
            ' The server clock is used instead of the local PC so the date comparison further down
            ' matches what stored records contain.
            txtVisitDate.Text = ControlClass.GetServerTime.ToString("dd-MMM-yyyy")
            txtVisitTime.Text = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
            txtExpectedDuration.Text = "00:00"
            cmbDepartment.SelectedIndex = -1
            ' Index 0 is the ' <ALL>' row, whose leading space sorts it first; selecting it fires
            ' CMBMainDepartment_SelectedIndexChanged, which loads every active employee of the
            ' site.
            CMBMainDepartment.SelectedIndex = 0
            cmbOrganization.SelectedIndex = -1
            cmbPersonTomeet.SelectedIndex = -1
            cmbPurpose.SelectedIndex = -1
            cmbMeetingLocation.SelectedIndex = -1
            cmbVisitorName.SelectedIndex = -1
            cmbVisitorType.SelectedIndex = -1
            cmbVisitType.SelectedIndex = -1
            cmbMeetingLocation.SelectedIndex = -1
            txtVisitorPhoneNo.Text = Nothing
            clsLockObj.FillForm_Visible_on_loading("Value", 2, Me)
        Else
            ' Existing entry: load the transaction, then let blnAllowModify decide whether OK and
            ' Send stay usable.
            Me.Tag = intRowId
            FillRecords()

            If blnAllowModify = True Then
                btnSave.Enabled = True
                btnSend.Enabled = True
            Else
                btnSave.Enabled = False
                btnSend.Enabled = False
            End If
        End If

        ' Header line built from the two hidden fields, in the form "Visit Date : dd-MMM-yyyy
        ' hh:mm:ss tt".
        lblDateTime.Text = "Visit Date : " & txtVisitDate.Text & " " & txtVisitTime.Text

        ' The scan button and card picture start hidden and disabled in the designer; they appear
        ' only when the user is a gate user and both the card reader and the scanner are
        ' configured.
        If blnIsGateUser = True And blnCardReader = True Then
            If blnIsCardScanInstalled = True Then
                picCardIMG.Visible = True
                btn_scan.Visible = True
                btn_scan.Enabled = True
            End If
        End If

        ' Scanning overwrites company, visitor and phone, so it is disabled for existing records
        ' even where the scanner is available.
        If blnNewRec = False Then
            btn_scan.Enabled = False
        End If

        ' When TBL_Parameters.ThroughNetwork is off, or null and so read as 0, the form works in
        ' SMS mode and every photo control is hidden and disabled.
        If Not SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(ThroughNetwork,0) from TBL_Parameters ") Then
            PicVisitorPhoto.Visible = False
            cmdInsertPhoto.Visible = False
            btnBrowsePic.Visible = False
            btnAddImges.Visible = False

            PicVisitorPhoto.Enabled = False
            cmdInsertPhoto.Enabled = False
            btnBrowsePic.Enabled = False
            btnAddImges.Enabled = False

        End If
        ' Any record whose visit date is not today's server date becomes read-only; both strings
        ' use the dd-MMM-yyyy format, so they compare equal only on the same day.
        If Me.txtVisitDate.Text <> ControlClass.GetServerTime.ToString("dd-MMM-yyyy") Then
            btnSend.Enabled = False
            btnSave.Enabled = False
        End If

        ' Registers the open form; frm_Authorization_Closing removes it again.
        Forms.Add(Me)
    End Sub

    ''' <summary>
    ''' KeyPreview is True in the designer, so the form sees keys before its controls and
    ''' GoToNextControl can move focus.
    ''' </summary>
    Private Sub frm_Authorization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub

    ''' <summary>
    ''' Binds every lookup combo; each list shows the name column and carries the id as
    ''' SelectedValue.
    ''' </summary>
    Private Sub FillComboListBoxes()

        '*************** Fill All ComboBoxes **************
        Dim SQlStr As String

        ' The organization handler would otherwise rebind the visitor list on each binding event
        ' raised during this fill.
        blnOrganizationComboFill = False
        SQlStr = "Select * from tbl_ExternalCompany order by ExtCompanyName"
        clsProcObj.PopulateComboBox(cmbOrganization, SQlStr, "ExtCompanyName", "ExtCompanyId")
        blnOrganizationComboFill = True

        ' Existing entry: preselect the stored company and bind that company's visitors so
        ' FillRecords can then select the stored VisitorId.
        If blnNewRec = False Then
            ' The organization flag is already True here, so this assignment also runs the
            ' organization handler, which binds the visitor list; the explicit fill below binds it
            ' again with the visitor flag cleared.
            cmbOrganization.SelectedValue = clsFuncObj.FindFieldValue("Select VisitorCompanyId from tbl_Transaction where TranId = " & intRowId, "VisitorCompanyId")
            blnVisitorComboFill = False
            clsProcObj.PopulateComboBox(cmbVisitorName, "select distinct VM.VisitorId, VM.VisitorName from tbl_VisitorMaster VM where CompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
            blnVisitorComboFill = True
        End If
        blnPersonToMeetComboFill = False

        ' Only active users of the current site, GI_SiteID, can be chosen as the person to meet.
        SQlStr = "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & " Order By EmpFullName"

        clsProcObj.PopulateComboBox(cmbPersonTomeet, SQlStr, "EmpFullName", "UserId")
        blnPersonToMeetComboFill = True

        ' The department box gets the plain list, and ValidateControls requires a selection in it.
        SQlStr = "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' order by CategoryName"
        clsProcObj.PopulateComboBox(cmbDepartment, SQlStr, "CategoryName", "CategoryId")
        ' The union adds ' <ALL>' with id 0; the leading space sorts it ahead of every department
        ' name, and id 0 is what CMBMainDepartment_SelectedIndexChanged treats as all departments.
        SQlStr = "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' Union Select ' <ALL>', 0 order by CategoryName"
        clsProcObj.PopulateComboBox(CMBMainDepartment, SQlStr, "CategoryName", "CategoryId")

        SQlStr = "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName"
        clsProcObj.PopulateComboBox(cmbMeetingLocation, SQlStr, "CategoryName", "CategoryId")

        SQlStr = "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' order by CategoryName"
        clsProcObj.PopulateComboBox(cmbVisitorType, SQlStr, "CategoryName", "CategoryId")

        SQlStr = "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Type' order by CategoryName"
        clsProcObj.PopulateComboBox(cmbVisitType, SQlStr, "CategoryName", "CategoryId")

        SQlStr = "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName"
        clsProcObj.PopulateComboBox(cmbPurpose, SQlStr, "CategoryName", "CategoryId")
    End Sub

    ''' <summary>
    ''' Loads one transaction into the form; it reads Rows(0) without a count check, so intRowId
    ''' must name an existing TranId.
    ''' </summary>
    Private Sub FillRecords()
        Dim ds As New DataSet

        ' One query joins the transaction to the visitor master for the phone and to the
        ' employee's user row for the department.
        ds = clsFuncObj.GetDataset("Select TR.VisitDate, TR.Visittime, TR.VisitorId,VM.VisitorPhone, TR.VisitorCompanyId,TR.MainEmpToMeetId,US.DepartmentId,TR.ExpectedDuration, TR.MeetingLocation, TR.VisitorTypeId, TR.VisitTypeId, TR.Purpose from tbl_Transaction TR left join tbl_VisitorMaster VM on TR.VisitorId = VM.VisitorId  left join tbl_Users US on US.UserId = TR.MainEmpToMeetId where TR.TranId =" & intRowId)

        Dim dtb As DataTable = ds.Tables(0)

        ' Shown in the same dd-MMM-yyyy format that Load and the check below compare with the
        ' server date.
        txtVisitDate.Text = Format(IIf(IsDBNull(dtb.Rows(0).Item("VisitDate")) = True, "", dtb.Rows(0).Item("VisitDate")), "dd-MMM-yyyy")
        txtVisitTime.Text = IIf(IsDBNull(dtb.Rows(0).Item("VisitTime")) = True, "", dtb.Rows(0).Item("VisitTime"))

        ' The main department goes first because setting it reloads the employee list; the
        ' employee id applied afterwards then finds its entry, and since blnNewRec is False the
        ' handler does not clear it.
        clsProcObj.FillStdComboValue(ds, CMBMainDepartment, "DepartmentId")
        ' The company goes before the visitor name because the visitor list is filtered by
        ' company.
        clsProcObj.FillStdComboValue(ds, cmbOrganization, "VisitorCompanyId")
        clsProcObj.FillStdComboValue(ds, cmbVisitorName, "VisitorId")
        txtVisitorPhoneNo.Text = IIf(IsDBNull(dtb.Rows(0).Item("VisitorPhone")) = True, "", dtb.Rows(0).Item("VisitorPhone"))
        clsProcObj.FillStdComboValue(ds, cmbPersonTomeet, "MainEmpToMeetId")
        clsProcObj.FillStdComboValue(ds, cmbDepartment, "DepartmentId")
        ' Keeps the first five characters to fit the 00:00 mask; a stored 01:30:00 shows as 01:30,
        ' and the send path appends :00 again.
        txtExpectedDuration.Text = IIf(IsDBNull(dtb.Rows(0).Item("ExpectedDuration")) = True, "", Mid(dtb.Rows(0).Item("ExpectedDuration").ToString, 1, 5))
        clsProcObj.FillStdComboValue(ds, cmbMeetingLocation, "MeetingLocation")
        clsProcObj.FillStdComboValue(ds, cmbVisitorType, "VisitorTypeId")
        clsProcObj.FillStdComboValue(ds, cmbVisitType, "VisitTypeId")
        ' Purpose is stored as text, so it is set through Text; a free-typed purpose still shows
        ' even with no matching category.
        cmbPurpose.Text = IIf(IsDBNull(dtb.Rows(0).Item("Purpose")) = True, "", dtb.Rows(0).Item("Purpose"))

        ' Refreshes the alternate person box and the status labels for the loaded employee, the
        ' same call the employee handler makes in network mode.
        clsProcObj.ShowAlternatePersonStatus(txtAlternatePerson, cmbDepartment, lblPersonStatus, lblAlternatePersonStatus, cmbPersonTomeet)

        ' Photo and card image come from the visitor master by VisitorId; the query skips null
        ' images.
        clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VisitorPhoto FROM tbl_VisitorMaster where VisitorPhoto is not null and Visitorid=" & cmbVisitorName.SelectedValue, "VisitorPhoto")

        clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")
        dtb = Nothing
        If Trim(txtVisitDate.Text) <> ControlClass.GetServerTime.ToString("dd-MMM-yyyy") Then
            btnSave.Enabled = False
            btnSend.Enabled = False
        End If

        ds.Dispose()
        ds = Nothing
    End Sub

    ''' <summary>
    ''' Closes the scan file before closing the form so display.jpeg does not outlive the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim CmdDelete As New SqlClient.SqlCommand

        Try
            CmdDelete.CommandType = CommandType.Text
            CmdDelete.Connection = Cnn

            If blnNewRec = True Or intRowId = 0 Then
                OpenConnection()

                CmdDelete.CommandText = "Delete From TBL_VisitorPhotos Where TransID=0"
                CmdDelete.ExecuteNonQuery()

                If Cnn.State = ConnectionState.Open Then Cnn.Close()
            End If

            ' Only a scan opens fs; the stream must be closed first, because deleting a file that
            ' is still open for reading fails.
            If fs Is Nothing = False Then
                fs.Close()
                If System.IO.File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                    System.IO.File.Delete(Application.StartupPath & "\display.jpeg")
                End If
            End If

            ' Closing raises frm_Authorization_Closing, which unregisters the form, and then
            ' FormClosed, which disposes it.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the Forms list in step with the registration made at the end of Load.
    ''' </summary>
    Private Sub frm_Authorization_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Forms.Remove(Me)
    End Sub

    Private Sub txtExpectedDuration_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedDuration.GotFocus
        Me.txtExpectedDuration.SelectionStart = 0
        Me.txtExpectedDuration.SelectionLength = Len(Me.txtExpectedDuration.Text)

        ' Shows help text H66 in the message panel; LostFocus hides the panel again.
        clsFuncObj.GetHelpMsg("H66", lblMessage, pnlMessage)
    End Sub

    ''' <summary>
    ''' Disposing releases the bitmap and any file lock that Image.FromFile holds before the box is
    ''' cleared.
    ''' </summary>
    Private Sub mnuRemovePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemovePhoto.Click
        If Me.PicVisitorPhoto.Image Is Nothing = False Then
            Me.PicVisitorPhoto.Image.Dispose()
            Me.PicVisitorPhoto.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Polls for Temp.bmp under the startup folder and loads it into the photo box; it disables
    ''' itself once the box holds an image, and the designer sets a 1 ms interval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If System.IO.File.Exists(Application.StartupPath & "\Temp.bmp") = True Then
            PicVisitorPhoto.Image = System.Drawing.Image.FromFile(Application.StartupPath & "\Temp.bmp")
        End If
        If Me.PicVisitorPhoto.Image Is Nothing = False Then
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub cmdInsertPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Click
        Call clsCapPhoto.InsertPhoto(Me.cmdInsertPhoto, Me.lblCapture, Me.blnPhotoClicked, Me.PicVisitorPhoto)
    End Sub

    Private Sub mnuInsertPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertPhoto.Click
        ' The context menu item runs the same capture routine as the camera button.
        Call cmdInsertPhoto_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Submit path shared by Send and OK: validate, choose the employee who receives the request,
    ''' call USP_NewAuthorization, then either open the gate pass directly or record and send a
    ''' request.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim blnAuthorizationAllowed As Boolean
        Dim blnWasNewRec As Boolean = blnNewRec

        ' No database work happens until every field passes validation.
        If ValidateControls() = False Then
            Exit Sub
        End If
        ' Registers the typed purpose under the Visit Purpose category through
        ' frm_importUtility.CheckAndSaveCategory before the transaction is written.
        Dim visitpurpose As String = frm_importUtility.CheckAndSaveCategory("Visit Purpose", Me.cmbPurpose.Text.Trim, True)

        OpenConnection()
        Dim Cmd As New SqlClient.SqlCommand("USP_NewAuthorization", Cnn)

        Cmd.CommandType = CommandType.StoredProcedure

        '**********************************************************

        Dim VisitorEmployeeId As Integer = 0
        Dim ParamObj As SqlClient.SqlParameter
        ' VisitorEmployeeId is the id actually sent as @uspMainEmpToMeetId, and 0 means nobody
        ' qualified; in network mode the chosen employee is used when they auto-authorize,
        ' otherwise AvailableUserId chooses between the employee and the alternate person held in
        ' txtAlternatePerson.Tag.
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(ThroughNetwork,0) from TBL_Parameters ") Then

            'Checking whether the last person is available or not
            If clsFuncObj.CheckAutoAuthorizeUser(cmbPersonTomeet.SelectedValue) Then
                VisitorEmployeeId = cmbPersonTomeet.SelectedValue
            Else
                VisitorEmployeeId = clsFuncObj.AvailableUserId(cmbPersonTomeet.SelectedValue, txtAlternatePerson.Tag)
                If clsFuncObj.AuthorizePermissionRequired(cmbPersonTomeet.SelectedValue) Then
                    ' When neither person is available but the employee requires permission and
                    ' blnAutoAuthorizeIfOffline is set, the request still goes to the chosen
                    ' employee.
                    If VisitorEmployeeId = 0 And blnAutoAuthorizeIfOffline Then
                        VisitorEmployeeId = cmbPersonTomeet.SelectedValue
                    End If
                End If
            End If
        Else
            ' SMS mode: the employee qualifies only with a mobile of exactly 10 numeric
            ' characters; a 9-digit number, or one with a dash, leaves VisitorEmployeeId at 0.
            Dim StrMobile As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(MobileNo,'') from  TBL_users where userid = " & cmbPersonTomeet.SelectedValue)
            If StrMobile.Length = 10 And IsNumeric(StrMobile) = True Then
                VisitorEmployeeId = cmbPersonTomeet.SelectedValue
            Else
                VisitorEmployeeId = 0
            End If
        End If
        Try
            Dim ParamColl As SqlClient.SqlParameterCollection = Cmd.Parameters

            ' Output parameters: @frmErrorMessage carries the text shown when @RETURNVALUE is -9,
            ' @RETURNVALUE is 0 on success, and @RETURNID returns the transaction id as text.
            ParamObj = New SqlClient.SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
            ParamObj.Value = "-1"
            ParamObj.Direction = ParameterDirection.Output
            ParamColl.Add(ParamObj)

            ParamObj = New SqlClient.SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
            ParamObj.Value = 5
            ParamObj.Direction = ParameterDirection.Output
            ParamColl.Add(ParamObj)

            ParamObj = New SqlClient.SqlParameter("@RETURNID", SqlDbType.VarChar, 9)
            ParamObj.Value = 5
            ParamObj.Direction = ParameterDirection.Output
            ParamColl.Add(ParamObj)

            ' "0" asks the procedure to create a transaction; modify sends the existing id,
            ' mirrored by @frmOperationMode A or M below.
            ParamColl.Add(New SqlClient.SqlParameter("@uspTranId", SqlDbType.VarChar, 9)).Value = IIf(blnNewRec = True, "0", intRowId)
            ' The server's current date and time are sent in MM/dd/yyyy form even when an existing
            ' record is modified.
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitDate", SqlDbType.VarChar, 12)).Value = ControlClass.GetServerTime.ToString("MM/dd/yyyy")
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitTime", SqlDbType.VarChar, 12)).Value = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
            ' A company typed by hand is not in the list, so SelectedValue is Nothing; the
            ' procedure then gets flag 1, id 0 and the typed name, and can create the company.
            ParamColl.Add(New SqlClient.SqlParameter("@uspIsNewCompany", SqlDbType.Bit, 1)).Value = IIf(cmbOrganization.SelectedValue Is Nothing = True, 1, 0)

            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorCompanyId", SqlDbType.VarChar, 8)).Value = IIf(cmbOrganization.SelectedValue Is Nothing = True, 0, cmbOrganization.SelectedValue)


            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorCompanyName", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text)) = True, "", Trim(cmbOrganization.Text))
            ' Same rule for the visitor: a blank name or one not in the list sends flag 1 and id 0
            ' together with the typed name.
            ParamColl.Add(New SqlClient.SqlParameter("@uspIsNewVisitor", SqlDbType.Bit, 1)).Value = IIf(Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)) = True Or cmbVisitorName.SelectedValue Is Nothing = True, 1, 0)
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorId", SqlDbType.VarChar, 8)).Value = IIf(cmbVisitorName.SelectedValue Is Nothing = True, 0, cmbVisitorName.SelectedValue)
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorName", SqlDbType.VarChar, 80)).Value = IIf(Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)) = True, "", Trim(cmbVisitorName.Text))
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorPhone", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtVisitorPhoneNo.Text) = True Or Trim(txtVisitorPhoneNo.Text) = "", "", Trim(txtVisitorPhoneNo.Text))


            ' The photo is reduced to a 320 by 240 thumbnail, encoded as JPEG and copied into an
            ' array sized exactly to the stream length; with no photo the parameter is sent
            ' without a value.
            If PicVisitorPhoto.Image Is Nothing = False Then
                Dim ms As New System.IO.MemoryStream
                Dim Img As Image = clsCapPhoto.GetThumbNail(PicVisitorPhoto.Image, 320, 240)
                Img.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim FileContents(ms.Length - 1) As Byte
                ms.Position = 0
                ms.Read(FileContents, 0, ms.Length)
                Img.Dispose()
                ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorPhoto", SqlDbType.Image)).Value = FileContents
            Else
                ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorPhoto", SqlDbType.Image)).Value = Nothing
            End If

            ' The card image parameter is added only when TBL_Parameters.StoreCardIMG is set;
            ' otherwise the procedure never receives @uspVisitorCard.
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, " Select isnull(StoreCardIMG,0) from TBL_Parameters ") Then

                If picCardIMG.Image Is Nothing = False Then
                    Dim ms As New System.IO.MemoryStream
                    Dim Img1 As Image = clsCapPhoto.GetThumbNail(picCardIMG.Image, 320, 240)
                    Img1.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Dim FileContents1() As Byte
                    FileContents1 = ms.ToArray()
                    Img1.Dispose()
                    ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorCard", SqlDbType.Image)).Value = FileContents1
                Else
                    ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorCard", SqlDbType.Image)).Value = Nothing
                End If
            End If

            ' Sends the employee chosen above, which can be 0, rather than the combo's value.
            ParamColl.Add(New SqlClient.SqlParameter("@uspMainEmpToMeetId", SqlDbType.VarChar, 4)).Value = VisitorEmployeeId

            OpenConnection()

            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorStatusId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, 32, 0)
            ParamColl.Add(New SqlClient.SqlParameter("@uspIsMainEmployee", SqlDbType.Bit, 1)).Value = 1
            ' The mask text already holds the colon, so 01:30 is sent as 01:30:00.
            ParamColl.Add(New SqlClient.SqlParameter("@uspExpectedDuration", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtExpectedDuration.Text) = True Or Trim(txtExpectedDuration.Text) = "", "00:00", Trim(txtExpectedDuration.Text) & ":00")
            ' Val turns an unselected location, whose SelectedValue is Nothing, into 0.
            ParamColl.Add(New SqlClient.SqlParameter("@MeetingLocation", SqlDbType.SmallInt)).Value = Val(cmbMeetingLocation.SelectedValue)
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitorTypeId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitorType.SelectedValue Is Nothing = True, 0, cmbVisitorType.SelectedValue)
            ParamColl.Add(New SqlClient.SqlParameter("@uspVisitTypeId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitType.SelectedValue Is Nothing = True, 0, cmbVisitType.SelectedValue)
            ParamColl.Add(New SqlClient.SqlParameter("@uspPurpose", SqlDbType.VarChar, 256)).Value = IIf(IsDBNull(cmbPurpose.Text) = True Or Trim(cmbPurpose.Text) = "", "", Trim(cmbPurpose.Text))
            ParamColl.Add(New SqlClient.SqlParameter("@uspHasAuthoRequest", SqlDbType.Bit, 1)).Value = 1
            ParamColl.Add(New SqlClient.SqlParameter("@uspSiteID", SqlDbType.Int)).Value = GI_SiteID

            ParamColl.Add(New SqlClient.SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "A", "M")
            ' With a card reader, the address, city and phone from the last scan are sent, or
            ' empty strings when nothing was scanned.
            If blnCardReader = True Then
                ParamColl.Add(New SqlClient.SqlParameter("@uspCompanyAddress", SqlDbType.VarChar, 100)).Value = Address
                ParamColl.Add(New SqlClient.SqlParameter("@uspCity", SqlDbType.VarChar, 50)).Value = CompanyCity
                ParamColl.Add(New SqlClient.SqlParameter("@uspCompanyPhone", SqlDbType.VarChar, 50)).Value = CompanyPhone
                ParamColl.Add(New SqlClient.SqlParameter("@uspInstalledCardReader", SqlDbType.Bit, 1)).Value = 1
            Else
                ParamColl.Add(New SqlClient.SqlParameter("@uspInstalledCardReader", SqlDbType.Bit, 1)).Value = 0
            End If

            If bln2WaySMS = True Then
                ParamColl.Add(New SqlClient.SqlParameter("@uspFirstSendDT", SqlDbType.DateTime)).Value = ControlClass.GetServerTime()
            End If

            If bln2WaySMS = True Then
                ' Two-way SMS: a new request starts its last-send time at now with a send count of
                ' 0, while a modification carries over the stored lastsenddt and istotalsendcnt of
                ' that transaction.
                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(Through2WaySMS,0) from TBL_Parameters ") Then

                    If blnNewRec = True Then
                        ParamColl.Add(New SqlClient.SqlParameter("@uspis2WaySMS", SqlDbType.Bit, 1)).Value = 1
                        ParamColl.Add(New SqlClient.SqlParameter("@usplastSendDT", SqlDbType.DateTime)).Value = ControlClass.GetServerTime()
                        ParamColl.Add(New SqlClient.SqlParameter("@usptotalSendCnt", SqlDbType.TinyInt)).Value = 0
                    Else
                        ParamColl.Add(New SqlClient.SqlParameter("@uspis2WaySMS", SqlDbType.Bit, 1)).Value = 1
                        ParamColl.Add(New SqlClient.SqlParameter("@usplastSendDT", SqlDbType.DateTime)).Value = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(lastsenddt,getdate()) from tbl_transaction where tranid = " & intRowId)
                        ParamColl.Add(New SqlClient.SqlParameter("@usptotalSendCnt", SqlDbType.TinyInt)).Value = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(istotalsendcnt,0) from tbl_transaction where tranid = " & intRowId)
                    End If
                Else
                    ParamColl.Add(New SqlClient.SqlParameter("@uspis2WaySMS", SqlDbType.Bit, 1)).Value = 0
                End If

            End If

            ParamColl.Add(New SqlClient.SqlParameter("@uspuserID", SqlDbType.Int)).Value = myUserId
            ParamColl.Add(New SqlClient.SqlParameter("@uspuserIPAddress", SqlDbType.VarChar)).Value = My.Settings.IP
            ' isnull turns a missing mobile into 0, so the procedure receives "0" rather than a
            ' null.
            ParamColl.Add(New SqlClient.SqlParameter("@uspPersonToMeetMobile", SqlDbType.VarChar)).Value = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(MobileNo,0) from TBL_Users where userid = " & cmbPersonTomeet.SelectedValue)

            ParamColl = Nothing

        Catch ex As Exception
            ' A failure while building parameters stops the send before the procedure runs.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        Try
            ' A timeout of 0 lets the procedure run for as long as it needs.
            Cmd.CommandTimeout = 0
            Cmd.ExecuteNonQuery()

            Cnn.Close()
        Catch ex As Exception

            ' When the procedure fails, the scan file is released and deleted and the form stays
            ' open with the entered values.
            If fs Is Nothing = False Then
                fs.Close()
                If System.IO.File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                    System.IO.File.Delete(Application.StartupPath & "\display.jpeg")
                End If
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try


        Try
            ' Success: the scan file is no longer needed, and for a new record the images that
            ' frm_ImageCapture stored with TransID 0 are moved to the id the procedure returned.
            If Cmd.Parameters("@RETURNVALUE").Value = 0 Then
                blnAuthorizationAllowed = True
                If fs Is Nothing = False Then
                    fs.Close()
                    If System.IO.File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                        System.IO.File.Delete(Application.StartupPath & "\display.jpeg")
                    End If
                End If

                Dim TransactionID As Integer

                If blnNewRec = True Then
                    ' A null @RETURNID becomes 0.
                    TransactionID = IIf(IsDBNull(Cmd.Parameters("@RETURNID").Value) = True, 0, Cmd.Parameters("@RETURNID").Value)
                    Dim CmdPhotoUpdate As New SqlClient.SqlCommand
                    CmdPhotoUpdate.Connection = Cnn
                    OpenConnection()

                    CmdPhotoUpdate.CommandType = CommandType.Text
                    CmdPhotoUpdate.CommandText = "Update TBL_VisitorPhotos Set TransID=" & TransactionID & " Where TransID=0"
                    CmdPhotoUpdate.ExecuteNonQuery()

                    If Cnn.State = ConnectionState.Open Then Cnn.Close()
                    CmdPhotoUpdate.Dispose()

                End If
                blnNewRec = False

            ElseIf Cmd.Parameters("@RETURNVALUE").Value = -9 Then
                ' -9 is a refusal from the procedure: its message is shown and the form stays
                ' open; any other non-zero value also leaves blnAuthorizationAllowed False and
                ' ends at the Exit Sub below without a message.
                MsgBox(Cmd.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, Me.Text)
                blnAuthorizationAllowed = False
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        If blnAuthorizationAllowed = True Then

            ' Repeats the availability decision made before the call, using the VisitorEmployeeId
            ' chosen then, to pick between an immediate gate pass and a request.
            Dim blnAutoAuthorize As Boolean = False
            'Checking whether the last person is available or not
            If clsFuncObj.CheckAutoAuthorizeUser(cmbPersonTomeet.SelectedValue) Then
                blnAutoAuthorize = True
            Else
                blnAutoAuthorize = False
                If clsFuncObj.AuthorizePermissionRequired(cmbPersonTomeet.SelectedValue) Then
                    If VisitorEmployeeId = 0 And blnAutoAuthorizeIfOffline Then
                        blnAutoAuthorize = True
                    End If
                End If
            End If

            If blnAutoAuthorize = True Then
                ' Auto-authorized visits skip the response row, inbox row, log and notification
                ' and go straight to the gate pass for the returned id.
                ShowGatePassEntryForm(Cmd.Parameters("@RETURNID").Value)
            Else

                ' Writes the first row of the transaction's response history, the same rows
                ' FillGrid shows.
                Call Me.SendRecordInRequest(CInt(Cmd.Parameters("@RETURNID").Value))


                Dim strUserIP As String
                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(ThroughNetwork,0) from TBL_Parameters ") Then
                    ' Network mode: looks up the IP of the employee chosen earlier, but only while
                    ' that user's StatusId is not 2.
                    strUserIP = clsFuncObj.FindFieldValue("Select IPAddress from tbl_Users where StatusId <> 2 and UserId =" & VisitorEmployeeId, "IPAddress")

                    ' The OK button sets blnSave, so saving stores the request without pushing it
                    ' to the employee's machine.
                    If strUserIP Is Nothing = False And blnSave = False Then
                        ' Message layout: a fixed leading token, then the transaction id, a blank
                        ' and the current user name, separated by Chr(255) and ended by Chr(254).
                        clsProcObj.SendDataToRemoteMachine(("1010101010" & Chr(255) & Cmd.Parameters("@RETURNID").Value & Chr(255) & " " & Chr(255) & strCurrentUser & Chr(254)), strUserIP)
                    End If
                Else
                    ' SMS mode sends only when both Through1WaySMS and AuthoReqMsg are on; the
                    ' text comes from the 'Visitor Authorization Request' template filled in by
                    ' FormatSMS with the transaction id.
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(Through1WaySMS,0) from TBL_Parameters ") Then
                        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(AuthoReqMsg,0) from TBL_Parameters ") Then

                            Dim AuthReqMsg As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Visitor Authorization Request' ")
                            ' Reads the mobile of the main employee stored on the transaction, so
                            ' it follows what the procedure saved rather than the combo.
                            Dim StrMobile As String = CStr(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(MobileNo,'') from  TBL_Transaction left outer join TBL_users on TBL_users.userid = TBL_Transaction.MainEmpToMeetId where TranID = " & Cmd.Parameters("@RETURNID").Value))
                            If StrMobile Is Nothing = False Then
                                If StrMobile.Length = 10 And IsNumeric(StrMobile) = True Then
                                    SMS.SendMsgGateWay(StrMobile, SMS.FormatSMS(Cmd.Parameters("@RETURNID").Value, AuthReqMsg), False, Now, Now)
                                End If
                            End If
                        End If
                    End If
                End If

                ' Adds the transaction to the chosen employee's inbox with a final column of 0.
                clsProcObj.ExecuteSQL("Insert into tbl_VisitorInbox values(" & cmbPersonTomeet.SelectedValue & "," & Cmd.Parameters("@RETURNID").Value & ",0)")
                ' Audit row, with the log action telling Save and Send apart, plus the employee
                ' and alternate person ids and the status labels as they stood at submit time.
                Dim CmdLog As New SqlClient.SqlCommand("Insert into tbl_ErrorLog values(@LogDate,@LogUserId,@LogTranId,@LogAction,@LogEmpStatus,@LogForm,@LogAltStatus,@LogMode)", Cnn)
                CmdLog.CommandType = CommandType.Text
                CmdLog.Parameters.AddWithValue("@LogDate", ControlClass.GetServerTime.ToString("MM/dd/yyyy"))
                CmdLog.Parameters.AddWithValue("@LogUserId", myUserId)
                CmdLog.Parameters.AddWithValue("@LogTranId", CInt(Cmd.Parameters("@RETURNID").Value))
                CmdLog.Parameters.AddWithValue("@LogAction", CStr(IIf(blnSave = True, "Saving the Authorization Request", "Sending the Authorization Request")))
                CmdLog.Parameters.AddWithValue("@LogEmpStatus", "Employee to meet Id : " & CStr(cmbPersonTomeet.SelectedValue) & ", Status : " & lblPersonStatus.Text)
                CmdLog.Parameters.AddWithValue("@LogForm", "Authorization")
                CmdLog.Parameters.AddWithValue("@LogAltStatus", "Alternate Person Id : " & CStr(txtAlternatePerson.Tag) & ", Status : " & lblAlternatePersonStatus.Text)
                CmdLog.Parameters.AddWithValue("@LogMode", CStr(IIf(blnWasNewRec = True, "Add New Record", "Modify Record")))
                OpenConnection()
                CmdLog.ExecuteNonQuery()
                CmdLog.Dispose()
                ' Reset so that a later Send press pushes to the network again.
                blnSave = False

                ' Forms opened from a context menu leave the main grid as it is.
                If blnCntxtMenuCall = False Then clsProcObj.ShowMainGridFrom("Authorization", clsFuncObj.GetFilterCriteria("AUTHORIZATION"), "")

            End If

        Else
            Exit Sub
        End If

        ' Runs after the gate-pass dialog returns as well, since ShowGatePassEntryForm only hides
        ' this form.
        Me.Close()

        Cmd = Nothing
        ParamObj = Nothing
        blnCntxtMenuCall = False
    End Sub

    ''' <summary>
    ''' Opens the gate-pass form for the returned transaction in modify mode with editing allowed;
    ''' this form is hidden during the modal dialog and is closed by the caller afterwards.
    ''' </summary>
    Private Sub ShowGatePassEntryForm(ByVal vID As Integer)
        Try

            Dim ChildGatePassEntry As New frm_GatePassEntry
            ChildGatePassEntry.intRowId = vID

            ChildGatePassEntry.WindowState = FormWindowState.Normal
            ChildGatePassEntry.StartPosition = FormStartPosition.CenterScreen
            ChildGatePassEntry.blnNewRec = False
            ChildGatePassEntry.blnAllowModify = True
            Me.Hide()
            ChildGatePassEntry.ShowDialog()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in screen order, and the first failure shows its message code, focuses the field
    ''' and returns False.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        '****************** Validations *******************
        If Trim(cmbDepartment.Text) = "" Or IsDBNull(Trim(cmbDepartment.Text)) = True Or cmbDepartment.SelectedValue Is Nothing = True Then
            ' The department must be a bound selection; organization and visitor name below only
            ' need text, so new names typed by hand pass.
            MsgBox(clsFuncObj.GetErrorMsg("E12"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbDepartment.Focus()
            Return False
        End If
        If Trim(cmbPersonTomeet.Text) = "" Or IsDBNull(Trim(cmbPersonTomeet.Text)) = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E11"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbPersonTomeet.Focus()
            Return False
        End If
        ' A space anywhere in the masked text, or exactly 00:00, is rejected; 00:45 passes, and
        ' 00:00 fails even though it is the default set in Load.
        If Trim(Replace(txtExpectedDuration.Text, ":", " ")) = "" Or IsDBNull(Trim(Replace(txtExpectedDuration.Text, ":", " "))) = True Or InStr(1, txtExpectedDuration.Text, " ", CompareMethod.Binary) > 0 Or txtExpectedDuration.Text = "00:00" Then
            MsgBox(clsFuncObj.GetErrorMsg("E13"), MsgBoxStyle.Information, strGlbApplicationName)
            txtExpectedDuration.Focus()
            Return False
        End If

        If Trim(cmbVisitType.Text) = "" Or IsDBNull(Trim(cmbVisitType.Text)) = True Or cmbVisitType.SelectedValue Is Nothing = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E37"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbVisitType.Focus()
            Return False
        End If
        If Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text)) = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E09"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbOrganization.Focus()
            Return False
        End If
        If Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)) = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E10"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbVisitorName.Focus()
            Return False
        End If
        If Trim(cmbVisitorType.Text) = "" Or IsDBNull(Trim(cmbVisitorType.Text)) = True Or cmbVisitorType.SelectedValue Is Nothing = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E36"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbVisitorType.Focus()
            Return False
        End If

        ' An empty purpose fails only when the box is visible and blnPurposeRequired is set.
        If Trim(cmbPurpose.Text) = "" Or IsDBNull(Trim(cmbPurpose.Text)) = True Then
            If cmbPurpose.Visible = True Then
                If blnPurposeRequired = True Then
                    MsgBox(clsFuncObj.GetErrorMsg("E38"), MsgBoxStyle.Information, strGlbApplicationName)
                    cmbPurpose.Focus()
                    Return False
                End If
            End If
        Else
            ' A filled purpose on a new record also goes through clsFuncObj.MyTran(0, 1), and a
            ' True result stops the send without a message from this method.
            If blnNewRec = True Then
                If clsFuncObj.MyTran(0, 1) = True Then Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes only while the transaction has no gate pass issued (IssueGatePass = 0); otherwise it
    ''' shows E07 and leaves the data alone.
    ''' </summary>
    Public Sub DeleteTheRecord()
        If clsFuncObj.getRecordCount("select count(TranId) from tbl_Transaction where IssueGatePass = 0 and TranId =" & intRowId) > 0 Then
            ' Child rows in tbl_TransactionEmp and tbl_TransactionSub go before the parent row so
            ' no rows remain pointing at a deleted TranId.
            clsProcObj.ExecuteSQL("Delete from tbl_TransactionEmp where TranId =" & intRowId)
            clsProcObj.ExecuteSQL("Delete from tbl_TransactionSub where TranId =" & intRowId)
            clsProcObj.ExecuteSQL("Delete from tbl_Transaction where TranId =" & intRowId)
            clsProcObj.ShowMainGridFrom("Authorization", strCriteria, "")
        Else
            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The flag must be set before the shared path runs, because the path reads it for the
        ' network push and the log text.
        blnSave = True
        cmdSend_Click(sender, e)
        blnSave = False
    End Sub

    ''' <summary>
    ''' Rebinds the visitor list to the chosen company; it does nothing while FillComboListBoxes
    ''' binds the organization list.
    ''' </summary>
    Private Sub cmborganization_selectedindexchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged
        If blnOrganizationComboFill = True Then
            If cmbOrganization.SelectedValue Is Nothing = False Then
                ' An empty value is skipped, so the visitor list is rebound only for a real
                ' company id.
                If CStr(cmbOrganization.SelectedValue) <> "" Then
                    blnVisitorComboFill = False
                    ' For a new entry the old list, selection and both images are cleared, so no
                    ' visitor from another company stays selected.
                    If blnNewRec = True Then
                        cmbVisitorName.DataSource = Nothing
                        cmbVisitorName.Items.Clear()
                    End If


                    clsProcObj.PopulateComboBox(cmbVisitorName, "select distinct vm.visitorid, vm.visitorname from tbl_visitormaster vm where companyid=" & cmbOrganization.SelectedValue, "visitorname", "visitorid")

                    If blnNewRec = True Then
                        cmbVisitorName.SelectedIndex = -1
                        PicVisitorPhoto.Image = Nothing
                        picCardIMG.Image = Nothing
                    End If

                    blnVisitorComboFill = True
                End If
            Else
                ' A company typed by hand has no SelectedValue; the visitor list is unbound and
                ' the images cleared, because no stored visitor can belong to it.
                cmbVisitorName.DataSource = Nothing
                PicVisitorPhoto.Image = Nothing
                picCardIMG.Image = Nothing
            End If
        End If
    End Sub

    Private Sub cmbVisitorName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVisitorName.SelectedIndexChanged
        ' Ignores binding events raised while the visitor list is being filled.
        If blnVisitorComboFill = True Then
            If cmbVisitorName.SelectedValue Is Nothing = False Then

                ' Fills the phone, then swaps the photo and card for the stored images of the
                ' chosen visitor.
                txtVisitorPhoneNo.Text = clsFuncObj.FindFieldValue("Select VisitorPhone from tbl_VisitorMaster where VisitorId = " & cmbVisitorName.SelectedValue, "VisitorPhone")
                ' The old image is disposed before replacement so its bitmap and any file lock are
                ' released.
                If PicVisitorPhoto.Image Is Nothing = False Then
                    PicVisitorPhoto.Image.Dispose()
                    PicVisitorPhoto.Image = Nothing
                End If

                clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "Select visitorPhoto from tbl_VisitorMaster where VisitorPhoto is not null and visitorid = " & cmbVisitorName.SelectedValue, "visitorPhoto")

                clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")
            End If


            ' New entries are prefilled from the visitor's latest transaction; rows are sorted by
            ' TRANID descending, so row 0 is the most recent one.
            If blnNewRec = True Then
                Dim ds As New DataSet
                ' A visitor typed by hand has no SelectedValue, so the comparison fails and
                ' visitor type, visit type and purpose are cleared instead.
                If cmbVisitorName.SelectedValue <> Nothing Then
                    ds = clsFuncObj.GetDataset("select VisitTypeId,VisitorTypeId,Purpose from Tbl_Transaction where visitorID = " & Me.cmbVisitorName.SelectedValue & " order by TRANID desc")
                    ' With no earlier transaction for the visitor, the three fields keep whatever
                    ' they held.
                    If ds.Tables(0).Rows.Count > 0 Then
                        Me.cmbVisitorType.SelectedValue = ds.Tables(0).Rows(0)("VisitorTypeId")
                        Me.cmbVisitType.SelectedValue = ds.Tables(0).Rows(0)("VisitTypeId")
                        Me.cmbPurpose.Text = ds.Tables(0).Rows(0)("Purpose")
                    End If
                Else
                    Me.cmbVisitorType.SelectedIndex = -1
                    Me.cmbVisitorType.Text = ""
                    Me.cmbVisitType.SelectedIndex = -1
                    Me.cmbVisitType.Text = ""
                    Me.cmbPurpose.SelectedIndex = -1
                    Me.cmbPurpose.Text = ""
                End If
            End If
        End If

    End Sub

    Private Sub cmbPersonTomeet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.SelectedIndexChanged
        If blnPersonToMeetComboFill = True Then
            If cmbPersonTomeet.SelectedValue Is Nothing = False Then
                ' The status label is refreshed only when there is more than one user in
                ' tbl_Users.
                If clsFuncObj.getRecordCount("Select count(*) from tbl_Users") > 1 Then
                    ' Network mode shows availability and the alternate person; SMS mode only
                    ' reports whether the employee's mobile is 10 numeric characters.
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(ThroughNetwork,0) from TBL_Parameters ") Then

                        clsProcObj.ShowAlternatePersonStatus(txtAlternatePerson, cmbDepartment, lblPersonStatus, lblAlternatePersonStatus, cmbPersonTomeet)
                    Else
                        Dim StrMobile As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(MobileNo,'') from  TBL_users Where userid = " & cmbPersonTomeet.SelectedValue)
                        If StrMobile Is Nothing = False Then
                            If StrMobile.Length = 10 And IsNumeric(StrMobile) = True Then
                                lblPersonStatus.Text = "Valid Mobile"
                            Else
                                lblPersonStatus.Text = "Invalid Mobile"
                            End If
                        Else
                            lblPersonStatus.Text = "Invalid Mobile"
                        End If
                    End If
                End If
                ' The employee's department fills the department box; isnull returns 0 for no
                ' department, and 0 leaves the box unchanged.
                Dim lngDeptId As Integer = CInt(clsFuncObj.FindFieldValue("Select ISNull(CategoryId,0) as 'DeptId' from tbl_Categories left join tbl_Users on tbl_Users.DepartmentId = tbl_Categories.CategoryId where tbl_Users.UserId = " & CStr(Val(cmbPersonTomeet.SelectedValue)), "DeptId"))
                If lngDeptId <> 0 Then
                    cmbDepartment.SelectedValue = lngDeptId
                End If
                ' The meeting location defaults to the one stored on the employee's user row, with
                ' Nvl guarding a missing value.
                cmbMeetingLocation.SelectedValue = ControlClass.Nvl(clsFuncObj.FindFieldValue("Select IsNull(CategoryId,0) as 'MeetingLocation' from tbl_Categories left join tbl_Users on tbl_Users.MeetingLocation = tbl_Categories.CategoryId where tbl_Users.UserId = " & CStr(Val(cmbPersonTomeet.SelectedValue)), "MeetingLocation"))
            End If
        End If
    End Sub

    Private Sub cmbOrganization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbOrganization.KeyDown

    End Sub

    Private Sub cmbVisitorName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVisitorName.KeyDown

    End Sub

    ''' <summary>
    ''' Every GotFocus and MouseMove handler below shows a help code in pnlMessage through
    ''' GetHelpMsg, and every LostFocus and MouseLeave handler hides the panel again.
    ''' </summary>
    Private Sub cmbOrganization_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.GotFocus
        clsFuncObj.GetHelpMsg("H61", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbVisitorName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.GotFocus
        clsFuncObj.GetHelpMsg("H62", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbPersonTomeet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.GotFocus
        clsFuncObj.GetHelpMsg("H64", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbVisitorType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorType.GotFocus
        clsFuncObj.GetHelpMsg("H67", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbVisitType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitType.GotFocus
        clsFuncObj.GetHelpMsg("H68", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbPurpose_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.GotFocus
        ' For new entries the purpose list drops open on focus; cmbPurpose_LostFocus closes it.
        If blnNewRec = True Then
            Me.cmbPurpose.DroppedDown = True
        End If
        clsFuncObj.GetHelpMsg("H69", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbOrganization_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbVisitorName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbPersonTomeet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtExpectedDuration_KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpectedDuration.KeyDown
        ' The keypad plus and minus keys step the duration through CalculateExpectedDuration
        ' instead of typing into the mask.
        If e.KeyCode = Keys.Add Then
            clsFuncObj.CalculateExpectedDuration("+", txtExpectedDuration)
        ElseIf e.KeyCode = Keys.Subtract Then
            clsFuncObj.CalculateExpectedDuration("-", txtExpectedDuration)
        End If
    End Sub

    Private Sub txtVisitDate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtVisitDate.MouseMove
        clsFuncObj.GetHelpMsg("H59", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitDate.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtVisitTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtVisitTime.MouseMove
        clsFuncObj.GetHelpMsg("H60", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitTime_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitTime.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtVisitorPhoneNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorPhoneNo.GotFocus
        clsFuncObj.GetHelpMsg("H63", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitorPhoneNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorPhoneNo.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtAlternatePerson_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlternatePerson.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtAlternatePerson_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAlternatePerson.MouseMove
        clsFuncObj.GetHelpMsg("H65", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbDepartment_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.GotFocus
        clsFuncObj.GetHelpMsg("H127", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbDepartment_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtExpectedDuration_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedDuration.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbVisitorType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorType.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbVisitType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitType.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbPurpose_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.LostFocus
        cmbPurpose.DroppedDown = False
        pnlMessage.Visible = False
    End Sub

    Private Sub PicVisitorPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicVisitorPhoto.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub PicVisitorPhoto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicVisitorPhoto.MouseMove
        clsFuncObj.GetHelpMsg("H70", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdInsertPhoto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsertPhoto.MouseMove
        clsFuncObj.GetHelpMsg("H71", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdSend_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSend.MouseMove
        clsFuncObj.GetHelpMsg("H74", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSave.MouseMove
        clsFuncObj.GetHelpMsg("H73", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseMove
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdSend_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdInsertPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseLeave
        pnlMessage.Visible = False
        ' Restores the normal camera icon; Enter and MouseEnter switch it to the highlighted one.
        Me.cmdInsertPhoto.Image = My.Resources.camera
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbPurpose_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.Validated
        Me.cmbPurpose.DroppedDown = True
        Me.cmbPurpose.DroppedDown = False
    End Sub

    ''' <summary>
    ''' Grows or shrinks the form by the panel height so the designer layout stays intact; every
    ''' check adds exactly what the uncheck removes.
    ''' </summary>
    Private Sub CheckBoxHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHistory.CheckedChanged
        If CheckBoxHistory.Checked = True Then
            Me.Height = Me.Height + PanelHistory.Height

            PanelHistory.Visible = True
            ' The grid is refreshed each time it is shown, picking up responses written since the
            ' form loaded.
            FillGrid()
        Else
            Me.Height = Me.Height - PanelHistory.Height
            PanelHistory.Visible = False
        End If
    End Sub

    Private Sub FillGrid()
        Dim strSQL As String
        ' Columns are aliased so the grid headers read Date, Time, User, Description and Action.
        strSQL = "Select TranId, ResDate as 'Date' , ResTime as 'Time' , ResponseUser as 'User' , ResDescp as 'Description' , ResAction as 'Action' from TBL_Response Where TranId = " & intRowId
        clsProcObj.FillGrid(dtgHistory, strSQL)
    End Sub

    ''' <summary>
    ''' Writes one response row through Pr_Response: the responder is the current user, the date and
    ''' time come from the server in the same formats Load uses, the description is the purpose
    ''' text, and the user and action fields are left empty.
    ''' </summary>
    Private Sub SendRecordInRequest(Optional ByVal GetTranID As Integer = 0)
        Dim ResDt As String
        Dim ResTime As String


        ResDt = (ControlClass.GetServerTime.ToString("dd-MMM-yyyy"))
        ResTime = (ControlClass.GetServerTime.ToString("hh:mm:ss tt"))
        OpenConnection()
        Dim Cmd As New SqlClient.SqlCommand("Pr_Response", Cnn)
        Cmd.CommandType = CommandType.StoredProcedure
        Try
            Dim ParamColl As SqlClient.SqlParameterCollection = Cmd.Parameters

            ParamColl.Add(New SqlClient.SqlParameter("@ResId", SqlDbType.Int)).Value = myUserId.ToString
            ParamColl.Add(New SqlClient.SqlParameter("@TranId", SqlDbType.Int)).Value = GetTranID
            ParamColl.Add(New SqlClient.SqlParameter("@ResDate", SqlDbType.VarChar, 15)).Value = ResDt
            ParamColl.Add(New SqlClient.SqlParameter("@ResTime", SqlDbType.VarChar, 15)).Value = ResTime
            ParamColl.Add(New SqlClient.SqlParameter("@ResponseUser", SqlDbType.VarChar, 30)).Value = ""
            ParamColl.Add(New SqlClient.SqlParameter("@ResDescp", SqlDbType.VarChar, 100)).Value = Me.cmbPurpose.Text
            ParamColl.Add(New SqlClient.SqlParameter("@ResAction", SqlDbType.VarChar, 100)).Value = ""

            ParamColl = Nothing
            Cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' Errors are passed on to the caller, which shows no message for this call.
            Throw ex
        End Try
    End Sub

    Private Sub btnBrowsePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePic.Click
        OpenDialog.Filter = _
      "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"
        If OpenDialog.ShowDialog = DialogResult.OK Then
            ' Image.FromFile keeps the chosen file open for as long as the image is in use.
            Dim imgOld As Image = Me.PicVisitorPhoto.Image
            Me.PicVisitorPhoto.Image = System.Drawing.Image.FromFile(OpenDialog.FileName)
            If imgOld Is Nothing = False Then imgOld.Dispose()
        End If


    End Sub

    Private Sub btnAddImges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddImges.Click
        ' For a new entry intRowId is 0, so images are stored with TransID 0 until a successful
        ' send moves them to the new transaction id.
        Dim ImageForm As New frm_ImageCapture
        ImageForm.EditImgList(intRowId)
        ImageForm.ShowDialog(Me)
    End Sub

    Public Sub New()
        ' InitializeComponent must run before any control is used, including in Load.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frm_Authorization_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close means a closed instance cannot be shown again; callers create a new
        ' form each time.
        ' Releases display.jpeg so a later form can delete it.
        If fs Is Nothing = False Then fs.Close()
        Me.Dispose()
    End Sub

    Private Sub cmbOrganization_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbOrganization.Validating
        ' Typed names not in the list have index -1 and skip the blacklist check.
        If cmbOrganization.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' A blacklisted company shows E218 and cancels validation, which keeps focus in the combo
        ' until the company is changed.
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_ExternalCompany] where [ExtCompanyId] = " & cmbOrganization.SelectedValue) Then
            MsgBox(clsFuncObj.GetErrorMsg("E218"), MsgBoxStyle.Critical, strGlbApplicationName)
            e.Cancel = True
        End If
    End Sub

    Private Sub cmbVisitorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitorName.Validating
        If cmbVisitorName.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' Same rule for visitors, with message E219.
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_VisitorMaster] where [VisitorId] = " & cmbVisitorName.SelectedValue) Then
            MsgBox(clsFuncObj.GetErrorMsg("E219"), MsgBoxStyle.Critical, strGlbApplicationName)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Restricts the employee list to the chosen department, where id 0, the ' &lt;ALL&gt;' row,
    ''' means every active employee of the site.
    ''' </summary>
    Private Sub CMBMainDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMBMainDepartment.SelectedIndexChanged
        Dim strSQlStr As String
        Dim iMeetingLocationID As Integer
        If CMBMainDepartment.SelectedIndex = -1 Then Exit Sub

        ' Selecting an item rebinds cmbPersonTomeet, so any employee chosen earlier is replaced by
        ' the new list.
        If CMBMainDepartment.SelectedValue = 0 Then
            strSQlStr = "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & "  Order by EmpFullName"
            clsProcObj.PopulateComboBox(cmbPersonTomeet, strSQlStr, "EmpFullName", "UserId")
        Else
            strSQlStr = "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & " and DepartmentId = " & CMBMainDepartment.SelectedValue & "Order by EmpFullName"
            clsProcObj.PopulateComboBox(cmbPersonTomeet, strSQlStr, "EmpFullName", "UserId")
        End If
        'is setting the meeting location
        If CMBMainDepartment.SelectedValue = 0 Then
            Me.cmbMeetingLocation.SelectedValue = -1
        Else
            ' Each department category carries a MeetingLocationID, which becomes the default
            ' meeting location.
            iMeetingLocationID = CInt(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Distinct isnull(MeetingLocationID,0) from tbl_Categories where categorytype = 'Department' and CategoryId = " & CMBMainDepartment.SelectedValue))
            Me.cmbMeetingLocation.SelectedValue = iMeetingLocationID
        End If

        ' The department box follows the main department only for a real department and only once
        ' its list is filled.
        If CMBMainDepartment.SelectedValue > 0 Then
            If cmbDepartment.Items.Count > 0 Then
                cmbDepartment.SelectedValue = CMBMainDepartment.SelectedValue
            End If
        End If
        ' New entries drop the employee selection and both status labels so no status from the old
        ' list remains.
        If blnNewRec = True Then
            cmbPersonTomeet.SelectedIndex = -1
            lblAlternatePersonStatus.Text = ""
            lblPersonStatus.Text = ""
        End If

    End Sub

    Private Sub txtVisitorPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVisitorPhoneNo.KeyPress
        ' Only digits and backspace get through; together with MaxLength 10 from the designer this
        ' limits the phone to at most 10 digits.
        If Char.IsDigit(e.KeyChar) = False And Char.IsNumber(e.KeyChar) = False And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Scans a visitor card: releases the previous scan file, clears company, visitor and phone,
    ''' shows the modal scan dialog, and copies what it returns into the form.
    ''' </summary>
    Private Sub btn_scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_scan.Click
        Dim frm As frm_CardScan
        Dim Data As ClsCardScanData
        Dim strFile As String

        ' Does nothing unless the card reader option is on.
        If blnCardReader = False Then
            Exit Sub
        End If

        ' frm_CardScan writes display.jpeg again, so the previous stream is closed and the file
        ' deleted first.
        If fs Is Nothing = False Then
            fs.Close()
            If System.IO.File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                System.IO.File.Delete(Application.StartupPath & "\display.jpeg")
            End If
        End If

        strFile = Application.StartupPath & "\display.jpeg"
        cmbOrganization.Text = ""
        cmbVisitorName.Text = ""
        txtVisitorPhoneNo.Text = ""

        Data = New ClsCardScanData

        ' The dialog fills the shared ClsCardScanData object, which is read once ShowDialog
        ' returns.
        frm = New frm_CardScan(Data)
        frm.ShowDialog()


        ' The scanned names go in as text, so an unknown company or visitor is sent as new by the
        ' submit path.
        cmbOrganization.Text = Data.CompanyName
        cmbVisitorName.Text = Data.VisitorName
        txtVisitorPhoneNo.Text = Data.VisitorMobile
        Address = Data.Address
        CompanyPhone = Data.CompanyPhone
        CompanyCity = Data.City


        ' display.jpeg exists when a card was scanned; it is opened read-only and kept in fs,
        ' since the card image needs its stream to stay open.
        If System.IO.File.Exists(strFile) Then
            fs = New System.IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)

            picCardIMG.Image = System.Drawing.Image.FromStream(fs)
        End If

        ' The visitor type is inserted as text into the editable box and focus moves there for the
        ' operator to confirm.
        cmbVisitorType.SelectedText = Data.VisitorType
        cmbVisitorType.Focus()

    End Sub

    Private Sub cmdInsertPhoto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Enter
        ' Highlighted camera icon while the button has focus or the mouse is over it.
        Me.cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub

    Private Sub cmdInsertPhoto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Leave
        Me.cmdInsertPhoto.Image = My.Resources.camera
    End Sub

    Private Sub cmdInsertPhoto_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseEnter
        Me.cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub
End Class
