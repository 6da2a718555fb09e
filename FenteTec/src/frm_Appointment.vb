' Creates or edits one appointment row in tbl_Transaction, and can delete a pending one. Load
' fills the lookup combos first. It then either seeds defaults for a new record or loads the row
' named by intRowId through FillRecords. Choosing an organization rebinds the visitor list, and
' choosing a visitor pulls in that visitor's phone and photo, plus, for new records, the type and
' purpose of their latest visit; two fill flags keep these cascades quiet while combos are being
' bound. Save validates, sends everything to USP_NewAppointment and reads its output codes, then
' refreshes the main grid and may send an SMS; Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Public Class frm_Appointment
    ''' <summary>
    ''' Shared helpers used throughout for combo binding, grid refresh and SQL execution
    ''' (clsProcObj) and for lookups, datasets, help text and error text (clsFuncObj).
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Public so other code can reach the capture helper; this form calls its InsertPhoto with the
    ''' camera button, capture label and picture box.
    ''' </summary>
    Public clsCapPhoto As New clsCapturePhoto
    ''' <summary>
    ''' Passed to clsCapPhoto.InsertPhoto on each camera click; nothing else in this form assigns
    ''' it.
    ''' </summary>
    Dim blnPhotoClicked As Boolean
    ''' <summary>
    ''' Set by the caller before the form loads; True means add mode. It selects the Load defaults,
    ''' TranId "0", operation mode "A" and PreApproved status on save, and it is cleared after a
    ''' successful save.
    ''' </summary>
    Public blnNewRec As Boolean
    ''' <summary>
    ''' When True, a successful save skips refreshing the main Appointment grid; it is reset to
    ''' False at the end of every successful save.
    ''' </summary>
    Public blnCntxtMenuCall As Boolean
    ''' <summary>
    ''' Only read in edit mode, where it alone decides whether Save is enabled.
    ''' </summary>
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' TranId of the record being edited or deleted; it is concatenated into several queries and
    ''' replaced by "0" on save in add mode.
    ''' </summary>
    Public intRowId As Integer
    ''' <summary>
    ''' Filter criteria looked up from the form caption at Load and reused by DeleteTheRecord when
    ''' it refreshes the grid.
    ''' </summary>
    Dim strCriteria As String
    ''' <summary>
    ''' Kept False while cmbOrganization is being bound, so the SelectedIndexChanged events raised
    ''' by binding do not rebind the visitor list.
    ''' </summary>
    Dim blnOrganizationComboFill As Boolean = False
    ''' <summary>
    ''' Same guard for cmbVisitorName: while False, binding events do not overwrite the phone,
    ''' photo, type or purpose fields.
    ''' </summary>
    Private blnVisitorComboFill As Boolean = False
    ''' <summary>
    ''' Used by both save and delete to send the appointment and cancellation messages.
    ''' </summary>
    Dim SMS As New GateWaySMSCOMM

    ''' <summary>
    ''' The order matters: the combos are filled before FillRecords, because FillRecords selects
    ''' values that must already exist in their lists.
    ''' </summary>
    Private Sub frm_Appointment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlMessage.Visible = False
        ' With DropDownList the purpose must come from the list. With DropDown free text is
        ' allowed, and save then registers it as a Visit Purpose category.
        If blnPurposeReadOnly = True Then
            cmbPurpose.DropDownStyle = ComboBoxStyle.DropDownList
        Else
            cmbPurpose.DropDownStyle = ComboBoxStyle.DropDown
        End If
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)
        FillComboListBoxes()
        cmbOrganization.Focus()
        lblCapture.Text = Nothing
        If blnNewRec = True Then
            ' Server time is used so the entry stamp does not depend on the workstation clock; the
            ' date shows as day, abbreviated month and four-digit year, and the time as 12-hour
            ' with AM/PM.
            Me.txtEntryDate.Text = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
            Me.txtEntryTime.Text = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
            ' These placeholders cannot be saved as they are, because ValidateControls rejects the
            ' exact text "00:00".
            txtExpectedDuration.Text = "00:00"
            txtAppTime.Text = "00:00"
            ' All lookups start with nothing selected, so the cascade handlers fill nothing until
            ' the user chooses.
            cmbOrganization.SelectedIndex = -1
            cmbPurpose.SelectedIndex = -1
            cmbVisitorName.SelectedIndex = -1
            cmbVisitorType.SelectedIndex = -1
            cmbVisitType.SelectedIndex = -1
            cmbMeetingLocation.SelectedIndex = -1
            txtVisitorPhoneNo.Text = Nothing
        Else
            ' FillRecords overwrites the entry date and time boxes with the stored AppDate and
            ' AppTime, so in edit mode they show when the appointment was made.
            Me.Tag = intRowId
            FillRecords()
            If blnAllowModify = True Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False

            End If
        End If
        ' Built after both branches, so it shows server time for a new record and the stored stamp
        ' for an existing one.
        Me.lblDateTime.Text = "Entry Date : " & txtEntryDate.Text & " " & txtEntryTime.Text
        cmbOrganization.Focus()
        ' Registers the form in SMGLib.Forms; the close button and the Closing handler remove it
        ' again.
        SMGLib.Forms.Add(Me)
    End Sub

    ''' <summary>
    ''' In edit mode it also preselects the stored company and binds only that company's visitors,
    ''' so FillRecords can then select the stored visitor.
    ''' </summary>
    Private Sub FillComboListBoxes()
        blnOrganizationComboFill = False
        clsProcObj.PopulateComboBox(cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        ' The flag is already True when SelectedValue is set below, so that assignment can raise
        ' the organization handler. The lines after it rebind the visitor list for the stored
        ' company in any case.
        blnOrganizationComboFill = True
        If blnNewRec = False Then
            cmbOrganization.SelectedValue = clsFuncObj.FindFieldValue("Select VisitorCompanyId from tbl_Transaction where TranId = " & intRowId, "VisitorCompanyId")
            blnVisitorComboFill = False
            clsProcObj.PopulateComboBox(cmbVisitorName, "select distinct VM.VisitorId, VM.VisitorName from tbl_VisitorMaster VM where CompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
            blnVisitorComboFill = True
        End If
        ' Each category combo reads tbl_Categories filtered by categorytype, shows CategoryName
        ' and uses CategoryId as its value.
        clsProcObj.PopulateComboBox(cmbVisitorType, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' order by CategoryName", "CategoryName", "CategoryId")
        clsProcObj.PopulateComboBox(cmbVisitType, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Type' order by CategoryName", "CategoryName", "CategoryId")
        clsProcObj.PopulateComboBox(cmbMeetingLocation, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName", "CategoryName", "CategoryId")
        clsProcObj.PopulateComboBox(cmbPurpose, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName", "CategoryName", "CategoryId")
    End Sub
    ''' <summary>
    ''' Reads one joined row for intRowId and copies it into the controls. Rows(0) is read without a
    ''' count check, so intRowId must name an existing TranId. The left joins make missing remarks,
    ''' phone or department come back as DBNull, and each DBNull field is shown as an empty string.
    ''' </summary>
    Private Sub FillRecords()
        Dim dSet As New DataSet
        dSet = clsFuncObj.GetDataset("Select TR.VisitDate, tr.MeetingLocation,trs.Remarks,TR.Visittime, TR.VisitorId,VM.VisitorPhone, TR.VisitorCompanyId,TR.MainEmpToMeetId,US.DepartmentId,TR.ExpectedDuration,TR.VisitorTypeId, TR.VisitTypeId, TR.Purpose, TR.IsAppointment,TR.IsExecuted,TR.AppDate,TR.AppTime from tbl_Transaction TR left join TBL_TransactionSub trs on tr.TranId = trs.TranId left join  tbl_VisitorMaster VM on TR.VisitorId = VM.VisitorId  left join tbl_Users US on US.UserId = TR.MainEmpToMeetId where TR.TranId = " & intRowId)
        Dim dt As DataTable = dSet.Tables(0)
        ' The entry box shows AppDate, the day the appointment was made; the visit itself goes to
        ' dtAppDate.
        Me.txtEntryDate.Text = Format(IIf(IsDBNull(dt.Rows(0)("AppDate")), "", dt.Rows(0)("AppDate")), "dd-MMM-yyyy")
        Me.txtEntryTime.Text = IIf(IsDBNull(dt.Rows(0)("AppTime")), "", dt.Rows(0)("AppTime"))
        Me.dtAppDate.Value = IIf(IsDBNull(dt.Rows(0)("VisitDate")), "", CDate(dt.Rows(0)("VisitDate")))
        ' Keeps hours and minutes only: a stored "14:30:00" becomes "14:30". Save later appends
        ' ":00" to turn it back into "14:30:00".
        Me.txtAppTime.Text = IIf(IsDBNull(dt.Rows(0)("VisitTime")), "", CStr(dt.Rows(0)("VisitTime")).Substring(0, 5))
        ' The organization and visitor combos must already hold the stored company's lists from
        ' FillComboListBoxes for these selections to match.
        clsProcObj.FillStdComboValue(dSet, cmbOrganization, "VisitorCompanyId")
        clsProcObj.FillStdComboValue(dSet, cmbVisitorName, "VisitorId")
        Me.txtVisitorPhoneNo.Text = IIf(IsDBNull(dt.Rows(0)("VisitorPhone")), "", dt.Rows(0)("VisitorPhone"))
        Me.txtExpectedDuration.Text = IIf(IsDBNull(dt.Rows(0)("ExpectedDuration")), "", CStr(dt.Rows(0)("ExpectedDuration")).Substring(0, 5))
        Me.txtRemarks.Text = IIf(IsDBNull(dt.Rows(0)("Remarks")), "", dt.Rows(0)("Remarks"))
        clsProcObj.FillStdComboValue(dSet, cmbVisitorType, "VisitorTypeId")
        clsProcObj.FillStdComboValue(dSet, cmbVisitType, "VisitTypeId")
        clsProcObj.FillStdComboValue(dSet, cmbMeetingLocation, "MeetingLocation")
        ' Purpose is stored as text, not as an id, so it is restored through Text and still shows
        ' when it is not in the list.
        Me.cmbPurpose.Text = IIf(IsDBNull(dt.Rows(0)("Purpose")), "", dt.Rows(0)("Purpose"))
        ' The photo query uses the visitor selected just above, so this must run after that
        ' selection.
        clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VisitorPhoto FROM tbl_VisitorMaster where VisitorPhoto is not null and Visitorid=" & cmbVisitorName.SelectedValue, "VisitorPhoto")
        dt = Nothing
        dSet.Dispose()
        dSet = Nothing

    End Sub


    ''' <summary>
    ''' Removes the form from SMGLib.Forms before closing; the Closing handler removes it as well,
    ''' which covers close paths that do not use this button.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        SMGLib.Forms.Remove(Me)
        Close()
    End Sub

    ''' <summary>
    ''' Despite its name, it handles this form's own Closing event.
    ''' </summary>
    Private Sub frm_Authorization_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SMGLib.Forms.Remove(Me)
    End Sub

    ''' <summary>
    ''' Selecting the whole text lets the first keystroke replace the duration; it also shows help
    ''' text H66.
    ''' </summary>
    Private Sub txtExpectedDuration_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedDuration.GotFocus
        txtExpectedDuration.SelectionStart = 0
        txtExpectedDuration.SelectionLength = Len(txtExpectedDuration.Text)
        clsFuncObj.GetHelpMsg("H66", Me.lblMessage, Me.pnlMessage)

    End Sub
    ''' <summary>
    ''' The image is disposed before the reference is cleared, which frees its resources and, for
    ''' file-loaded images, the file lock held by Image.FromFile.
    ''' </summary>
    Private Sub mnuRemovePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemovePhoto.Click
        If PicVisitorPhoto.Image Is Nothing = False Then
            PicVisitorPhoto.Image.Dispose()
            PicVisitorPhoto.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each tick loads Temp.bmp from the application folder when it exists. The timer stops as soon
    ''' as the picture box holds any image, even one set by other means.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Temp.bmp") Then
            PicVisitorPhoto.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Temp.bmp")
        End If
        If PicVisitorPhoto.Image Is Nothing = False Then
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub cmdInsertPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Click
        clsCapPhoto.InsertPhoto(cmdInsertPhoto, lblCapture, blnPhotoClicked, PicVisitorPhoto)

    End Sub

    ''' <summary>
    ''' The context-menu entry reuses the camera button's handler, so both take the same capture
    ''' path.
    ''' </summary>
    Private Sub mnuInsertPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertPhoto.Click
        cmdInsertPhoto_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Validates, saves through USP_NewAppointment, interprets the output codes, then on success
    ''' refreshes the grid, may send an SMS and closes the form. Failed validation writes nothing.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim blnOutcome As Boolean
        Dim cmd As SqlClient.SqlCommand
        Dim parameter As SqlParameter
        If ValidateControls() = False Then
            Exit Sub
        Else
            Dim strVisitorCompany As String
            ' Runs before the procedure, so a purpose typed as free text is passed to
            ' frm_importUtility.CheckAndSaveCategory under Visit Purpose before the appointment
            ' refers to it.
            strVisitorCompany = My.Forms.frm_importUtility.CheckAndSaveCategory("Visit Purpose", cmbPurpose.Text.Trim, True)

            ' Uses the shared connection Cnn, which is closed again right after ExecuteNonQuery
            ' succeeds.
            OpenConnection()
            cmd = New SqlClient.SqlCommand("USP_NewAppointment", Cnn)
            cmd.CommandType = CommandType.StoredProcedure

            Try
                With cmd.Parameters
                    ' Output parameters: the procedure overwrites the starting values. After
                    ' execution @RETURNVALUE decides the outcome and @frmErrorMessage supplies the
                    ' text shown for -9.
                    parameter = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    parameter.Value = "-1"
                    parameter.Direction = ParameterDirection.Output
                    .Add(parameter)
                    parameter = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    parameter.Value = 5
                    parameter.Direction = ParameterDirection.Output
                    .Add(parameter)
                    ' Receives the saved TranId as text of up to 9 characters; the SMS lookup and
                    ' message use it.
                    parameter = New SqlParameter("@RETURNID", SqlDbType.VarChar, 9)
                    parameter.Value = 5
                    parameter.Direction = ParameterDirection.Output
                    .Add(parameter)
                    ' New records send "0"; the procedure also receives "A" or "M" in
                    ' @frmOperationMode.
                    .Add(New SqlParameter("@uspTranId", SqlDbType.VarChar, 9)).Value = IIf(blnNewRec = True, "0", intRowId)
                    ' Dates go as month/day/year strings rather than typed dates, so the database
                    ' must read that order.
                    .Add(New SqlParameter("@uspVisitDate", SqlDbType.VarChar, 12)).Value = Format(dtAppDate.Value, "MM/dd/yyyy")
                    ' Appends seconds to the hh:mm text, so "09:15" is sent as "09:15:00".
                    .Add(New SqlParameter("@uspVisitTime", SqlDbType.VarChar, 12)).Value = IIf(IsDBNull(txtAppTime.Text) Or Trim(txtAppTime.Text) = "", "", Trim(txtAppTime.Text) & ":00")

                    ' A company name typed but not picked from the list has no SelectedValue. It
                    ' is then flagged as new, with id 0, and the typed name is sent for the
                    ' procedure to use.
                    .Add(New SqlParameter("@uspIsNewCompany", SqlDbType.Bit, 1)).Value = IIf(cmbOrganization.SelectedValue Is Nothing, 1, 0)
                    .Add(New SqlParameter("@uspVisitorCompanyId", SqlDbType.VarChar, 4)).Value = IIf(cmbOrganization.SelectedValue Is Nothing, 0, cmbOrganization.SelectedValue)
                    .Add(New SqlParameter("@uspVisitorCompanyName", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text)), "", Trim(cmbOrganization.Text))

                    ' A visitor is flagged as new when the name is blank or was typed rather than
                    ' picked; then the id is 0 and the name and phone describe the new visitor.
                    .Add(New SqlParameter("@uspIsNewVisitor", SqlDbType.Bit, 1)).Value = IIf(Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)) Or cmbVisitorName.SelectedValue Is Nothing, 1, 0)
                    .Add(New SqlParameter("@uspVisitorId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitorName.SelectedValue Is Nothing, 0, cmbVisitorName.SelectedValue)
                    .Add(New SqlParameter("@uspVisitorName", SqlDbType.VarChar, 80)).Value = IIf(Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)), "", Trim(cmbVisitorName.Text))
                    .Add(New SqlParameter("@uspVisitorPhone", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtVisitorPhoneNo.Text) Or Trim(txtVisitorPhoneNo.Text) = "", "", Trim(txtVisitorPhoneNo.Text))
                    ' Encodes the current picture as JPEG bytes. Save leaves the stream position
                    ' at the end, so it is reset to 0 before the read. A 20480-byte stream gives
                    ' an array with indexes 0 to 20479, filled in a single Read.
                    If PicVisitorPhoto.Image Is Nothing = False Then
                        Dim objMemStream As MemoryStream
                        objMemStream = New MemoryStream()
                        Call PicVisitorPhoto.Image.Save(objMemStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                        Dim ImageBytesArr() As Byte
                        ReDim ImageBytesArr(CType(objMemStream.Length - 1, Integer))
                        objMemStream.Position = 0
                        Call objMemStream.Read(ImageBytesArr, 0, CType(objMemStream.Length, Integer))
                        .Add(New SqlParameter("@uspVisitorPhoto", SqlDbType.Image)).Value = ImageBytesArr
                    Else
                        .Add(New SqlParameter("@uspVisitorPhoto", SqlDbType.Image)).Value = Nothing
                    End If

                    ' The logged-in user is recorded as the main employee to meet.
                    .Add(New SqlParameter("@uspMainEmpToMeetId", SqlDbType.VarChar, 4)).Value = myUserId
                    OpenConnection()
                    ' New appointments start as PreApproved; edits send 0 for the status.
                    .Add(New SqlParameter("@uspVisitorStatusId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, Val(VisitorStatus.PreApproved), 0)
                    .Add(New SqlParameter("@uspIsMainEmployee", SqlDbType.Bit, 1)).Value = 1
                    .Add(New SqlParameter("@uspExpectedDuration", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtExpectedDuration.Text) Or Trim(txtExpectedDuration.Text) = "", "", Trim(txtExpectedDuration.Text) & ":00")
                    ' Val gives 0 when no meeting location is selected.
                    .Add(New SqlParameter("@MeetingLocation", SqlDbType.SmallInt)).Value = Val(cmbMeetingLocation.SelectedValue)
                    .Add(New SqlParameter("@uspVisitorTypeId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitorType.SelectedValue Is Nothing, 0, cmbVisitorType.SelectedValue)
                    .Add(New SqlParameter("@uspVisitTypeId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitType.SelectedValue Is Nothing, 0, cmbVisitType.SelectedValue)
                    .Add(New SqlParameter("@uspPurpose", SqlDbType.VarChar, 256)).Value = IIf(IsDBNull(cmbPurpose.Text) Or Trim(cmbPurpose.Text) = "", "", Trim(cmbPurpose.Text))
                    ' These three flags are fixed for this form: it always records an appointment
                    ' with an authorization request that has not been executed.
                    .Add(New SqlParameter("@uspHasAuthoRequest", SqlDbType.Bit, 1)).Value = 1
                    .Add(New SqlParameter("@uspIsAppointment", SqlDbType.Bit, 1)).Value = 1
                    .Add(New SqlParameter("@uspIsExecuted", SqlDbType.Bit, 1)).Value = 0
                    ' AppDate is taken from the server at save time. AppTime is the entry time
                    ' box, which holds server time for new records and the stored value for edits.
                    .Add(New SqlParameter("@uspAppDate", SqlDbType.VarChar, 12)).Value = ControlClass.GetServerTime().ToString("MM/dd/yyyy")
                    .Add(New SqlParameter("@uspAppTime", SqlDbType.VarChar, 15)).Value = Trim(txtEntryTime.Text)
                    .Add(New SqlParameter("@uspRemarks", SqlDbType.VarChar, 255)).Value = IIf(IsDBNull(txtRemarks.Text), "", Trim(txtRemarks.Text))
                    .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "A", "M")
                    .Add(New SqlParameter("@uspSiteID", SqlDbType.Int)).Value = GI_SiteID
                    .Add(New SqlParameter("@uspuserID", SqlDbType.Int)).Value = myUserId
                    .Add(New SqlParameter("@uspuserIPAddress", SqlDbType.VarChar)).Value = My.Settings.IP

                End With

            Catch exp As System.Exception
                MsgBox(exp.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
            Try
                ' A CommandTimeout of 0 lets the procedure run with no time limit.
                cmd.CommandTimeout = 0
                cmd.ExecuteNonQuery()
                Cnn.Close()
            Catch exp As System.Exception
                MsgBox(exp.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
        End If
        Try
            ' 0 means success: blnNewRec is cleared, so a later save from this instance would be
            ' sent as a modification. -9 shows the procedure's own message. Any other value leaves
            ' blnOutcome False, so the method exits at the Else branch below.
            If cmd.Parameters("@RETURNVALUE").Value = 0 = True Then
                blnOutcome = True
                blnNewRec = False
            ElseIf cmd.Parameters("@RETURNVALUE").Value = -9 = True Then
                MsgBox(cmd.Parameters("@frmErrorMessage").Value.ToString(), MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, Me.Text)
                blnOutcome = False
                Exit Sub
            End If
        Catch exp As System.Exception
            MsgBox(exp.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Text)
            Exit Sub
        End Try

        If blnOutcome = True = True Then
            ' When the form was opened from a context menu, the grid refresh is skipped.
            If blnCntxtMenuCall = False Then
                clsProcObj.ShowMainGridFrom("Appointment", clsFuncObj.GetFilterCriteria("APPOINTMENT"), "")
            End If
            Dim blnSendSMS As Boolean
            ' The SMS is sent only when AppCreateInfoMsg is set; isnull turns a missing value into
            ' 0, which reads as False.
            blnSendSMS = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(AppCreateInfoMsg,0) from TBL_Parameters ")
            If blnSendSMS = True Then
                Dim strSMS As String
                Dim strVisitorPhone As String
                strSMS = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Appointment Information to Visitor' ")
                ' The phone is looked up by the TranId the procedure returned, so a newly created
                ' visitor's number is found as well.
                strVisitorPhone = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(VisitorPhone,'') from  TBL_Transaction left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_Transaction.VisitorId where TranID = " & cmd.Parameters("@RETURNID").Value)
                blnSendSMS = IIf(Not strVisitorPhone Is Nothing, True, False) ' Checking for the existence of the phone no

                If blnSendSMS = True Then
                    ' Only a phone of exactly 10 characters that is numeric gets a message; a
                    ' 12-digit number or an empty string is skipped without notice.
                    If strVisitorPhone.Length = 10 And IsNumeric(strVisitorPhone) = True Then
                        ' FormatSMS fills the template using the saved TranId.
                        SMS.SendMsgGateWay(strVisitorPhone, SMS.FormatSMS(cmd.Parameters("@RETURNID").Value, strSMS), False, Now, Now)
                    End If

                End If

            End If
        Else
            Exit Sub
        End If
        ' Reached only after a successful save. The form unregisters and closes, and the
        ' context-menu flag is reset.
        SMGLib.Forms.Remove(Me)
        Me.Close()
        cmd = Nothing
        parameter = Nothing

        blnCntxtMenuCall = False
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order. The first failure shows the message for its key, moves
    ''' focus to that control and returns False.
    ''' </summary>
    Private Function ValidateControls() As Boolean

        ' Replacing ":" with a space and trimming catches an empty "  :  " entry. A space still in
        ' the text catches a half-filled one such as "9 :30", and "00:00" is rejected outright.
        If Trim(Replace(txtAppTime.Text, ":", " ")) = "" Or IsDBNull(Trim(Replace(txtAppTime.Text, ":", " "))) Or InStr(1, txtAppTime.Text, " ") > 0 Or txtAppTime.Text = "00:00" Then
            MsgBox(clsFuncObj.GetErrorMsg("H199"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
            txtAppTime.Focus()
            Return False
        ElseIf Trim(Replace(txtExpectedDuration.Text, ":", " ")) = "" Or IsDBNull(Trim(Replace(txtExpectedDuration.Text, ":", " "))) Or InStr(1, txtExpectedDuration.Text, " ") > 0 Or txtExpectedDuration.Text = "00:00" Then
            MsgBox(clsFuncObj.GetErrorMsg("E13"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
            txtExpectedDuration.Focus()
            Return False
        ElseIf Trim(cmbVisitType.Text) = "" Or IsDBNull(Trim(cmbVisitType.Text)) Or cmbVisitType.SelectedValue Is Nothing Then
            MsgBox(clsFuncObj.GetErrorMsg("E37"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
            cmbVisitType.Focus()
            Return False
        ElseIf Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E09"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
            cmbOrganization.Focus()
            Return False
        ElseIf Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E10"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
            cmbVisitorName.Focus()
            Return False
        ElseIf Trim(cmbVisitorType.Text) = "" Or IsDBNull(Trim(cmbVisitorType.Text)) Or cmbVisitorType.SelectedValue Is Nothing Then
            MsgBox(clsFuncObj.GetErrorMsg("E36"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
            cmbVisitorType.Focus()
            Return False
        ElseIf (Trim(cmbPurpose.Text) = "" Or IsDBNull(Trim(cmbPurpose.Text))) Then
            If blnPurposeRequired = True Then
                MsgBox(clsFuncObj.GetErrorMsg("E38"), MsgBoxStyle.Information, SMGLib.strGlbApplicationName)
                cmbPurpose.Focus()
                Return False
            End If
        ElseIf blnNewRec = True Then
            ' For new records, a True result from clsFuncObj.MyTran(0, 1) blocks the save without
            ' any message from this method.
            If clsFuncObj.MyTran(0, 1) = True Then
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Called from outside with intRowId already set. It deletes only when the row exists with
    ''' IssueGatePass = 0, and the three deletes remove the child rows before the tbl_Transaction
    ''' row.
    ''' </summary>
    Public Sub DeleteTheRecord()
        Dim strSMS As String
        Dim strVisitorPhone As String
        If clsFuncObj.getRecordCount("select count(TranId) from tbl_Transaction where IssueGatePass = 0 and TranId =" & intRowId) > 0 Then
            ' datediff counts days from the visit date to today. A visit tomorrow gives -1 and
            ' today gives 0, so both continue; a visit yesterday gives 1, and then nothing happens
            ' and no message is shown.
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select datediff(day,visitdate,getdate()) from TBL_Transaction where tranid =  " & intRowId) <= 0 Then
                Dim sendsms As Boolean
                sendsms = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(AppCancelInfoMsg,0) from TBL_Parameters ")
                ' The cancellation SMS is controlled by AppCancelInfoMsg and follows the same
                ' 10-character numeric phone rule as save.
                If sendsms = True Then
                    strSMS = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Appointment Cancellation SMS to Visitor' ")
                    strVisitorPhone = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(VisitorPhone,'') from  TBL_Transaction left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_Transaction.VisitorId where TranID = " & intRowId)
                    sendsms = IIf(Not strVisitorPhone Is Nothing, True, False)

                    If sendsms = True Then
                        If strVisitorPhone.Length = 10 And IsNumeric(strVisitorPhone) = True Then
                            SMS.SendMsgGateWay(strVisitorPhone, SMS.FormatSMS(intRowId, strSMS), False, Now, Now)
                        End If
                    End If
                End If

                ' Child rows are deleted before the parent tbl_Transaction row.
                clsProcObj.ExecuteSQL("Delete from tbl_TransactionEmp where TranId =" & intRowId)
                clsProcObj.ExecuteSQL("Delete from tbl_TransactionSub where TranId =" & intRowId)
                clsProcObj.ExecuteSQL("Delete from tbl_Transaction where TranId =" & intRowId)
                ' The refresh uses the strCriteria stored by Load.
                clsProcObj.ShowMainGridFrom("Appointment", strCriteria, "")
            End If
        Else
            ' Shown when there is no matching row or the gate pass has already been issued.
            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End If
    End Sub
    ''' <summary>
    ''' Rebinds the visitor list for the chosen company. It is ignored during binding and when the
    ''' company was typed rather than picked. In add mode the list and photo are cleared first and
    ''' no visitor is preselected afterwards, so nothing is filled in automatically.
    ''' </summary>
    Private Sub cmborganization_selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged
        If blnOrganizationComboFill = True Then
            If Not cmbOrganization.SelectedValue Is Nothing Then
                If Not CStr(cmbOrganization.SelectedValue) = "" Then
                    blnVisitorComboFill = False
                    If blnNewRec = True Then
                        cmbVisitorName.DataSource = Nothing
                        cmbVisitorName.Items.Clear()
                        PicVisitorPhoto.Image = Nothing
                    End If
                    clsProcObj.PopulateComboBox(cmbVisitorName, "select distinct vm.visitorid, vm.visitorname from tbl_visitormaster vm where companyid=" & cmbOrganization.SelectedValue, "visitorname", "visitorid")
                    PicVisitorPhoto.Image = Nothing
                    If blnNewRec = True Then
                        cmbVisitorName.SelectedIndex = -1
                        PicVisitorPhoto.Image = Nothing
                    End If
                    blnVisitorComboFill = True
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Loads the phone and photo of the picked visitor. In add mode it also copies visitor type,
    ''' visit type and purpose from that visitor's most recent transaction, which is the first row
    ''' in descending TRANID order. With no earlier transaction those fields stay as they are; with
    ''' no selection they are cleared.
    ''' </summary>
    Private Sub cmbVisitorName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.SelectedIndexChanged
        If blnVisitorComboFill = True Then

            Dim dSet As DataSet
            If Not cmbVisitorName.SelectedValue Is Nothing Then
                txtVisitorPhoneNo.Text = clsFuncObj.FindFieldValue("Select VisitorPhone from tbl_VisitorMaster where VisitorId = " & cmbVisitorName.SelectedValue, "VisitorPhone")
                ' The old image is disposed before the new one is loaded, so switching visitors
                ' does not keep old images alive.
                If Not PicVisitorPhoto.Image Is Nothing Then
                    PicVisitorPhoto.Image.Dispose()
                    PicVisitorPhoto.Image = Nothing
                End If
                clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "Select visitorPhoto from tbl_VisitorMaster where VisitorPhoto is not null and visitorid = " & cmbVisitorName.SelectedValue, "visitorPhoto")
            End If
            If blnNewRec = True Then
                dSet = New DataSet
                If cmbVisitorName.SelectedValue <> Nothing Then
                    dSet = clsFuncObj.GetDataset("select VisitTypeId,VisitorTypeId,Purpose from Tbl_Transaction where visitorID = " & cmbVisitorName.SelectedValue & " order by TRANID desc")
                    If dSet.Tables(0).Rows.Count > 0 Then
                        cmbVisitorType.SelectedValue = dSet.Tables(0).Rows(0)("VisitorTypeId")
                        cmbVisitType.SelectedValue = dSet.Tables(0).Rows(0)("VisitTypeId")
                        cmbPurpose.Text = dSet.Tables(0).Rows(0)("Purpose")
                    End If
                Else
                    cmbVisitorType.SelectedIndex = -1
                    cmbVisitorType.Text = ""
                    cmbVisitType.SelectedIndex = -1
                    cmbVisitType.Text = ""
                    cmbPurpose.SelectedIndex = -1
                    cmbPurpose.Text = ""
                End If

            End If

        End If
    End Sub

    Private Sub cmbOrganization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbOrganization.KeyDown
    End Sub

    Private Sub cmbVisitorName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVisitorName.KeyDown
    End Sub

    ''' <summary>
    ''' Each focus handler shows the help text for its key in pnlMessage; the matching LostFocus or
    ''' MouseLeave handlers hide it again.
    ''' </summary>
    Private Sub cmbOrganization_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.GotFocus
        clsFuncObj.GetHelpMsg("H61", Me.lblMessage, Me.pnlMessage)
    End Sub

    Private Sub cmbVisitorName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.GotFocus
        clsFuncObj.GetHelpMsg("H62", Me.lblMessage, Me.pnlMessage)
    End Sub
    Private Sub cmbVisitorType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorType.GotFocus
        clsFuncObj.GetHelpMsg("H67", Me.lblMessage, Me.pnlMessage)
    End Sub
    Private Sub cmbVisitType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitType.GotFocus
        clsFuncObj.GetHelpMsg("H68", Me.lblMessage, Me.pnlMessage)
    End Sub
    ''' <summary>
    ''' In add mode the purpose list drops open on focus, so the user can choose from it.
    ''' </summary>
    Private Sub cmbPurpose_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.GotFocus
        If blnNewRec = True Then
            cmbPurpose.DroppedDown = True
        End If
        clsFuncObj.GetHelpMsg("H69", Me.lblMessage, Me.pnlMessage)
    End Sub
    ''' <summary>
    ''' Re-running the cascade on leaving the control rebinds the visitor list even when the
    ''' selection arrived without a SelectedIndexChanged event.
    ''' </summary>
    Private Sub cmbOrganization_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.LostFocus
        cmborganization_selectedindexchanged(sender, e)
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Likewise refreshes the phone, photo and defaults when focus leaves the visitor combo.
    ''' </summary>
    Private Sub cmbVisitorName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.LostFocus
        cmbVisitorName_SelectedIndexChanged(sender, e)
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Each key pressed on the form is passed to GoToNextControl, which handles moving between
    ''' fields.
    ''' </summary>
    Private Sub frm_Authorization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub
    ''' <summary>
    ''' The keypad + and - keys step the duration through CalculateExpectedDuration; the appointment
    ''' time below uses the same helper.
    ''' </summary>
    Private Sub txtExpectedDuration_KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpectedDuration.KeyDown

        If e.KeyCode = Keys.Add Then
            clsFuncObj.CalculateExpectedDuration("+", txtExpectedDuration)
        ElseIf e.KeyCode = Keys.Subtract Then
            clsFuncObj.CalculateExpectedDuration("-", txtExpectedDuration)
        End If
    End Sub
    Private Sub txtAppTime_KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAppTime.KeyDown
        If e.KeyCode = Keys.Add Then
            clsFuncObj.CalculateExpectedDuration("+", txtAppTime)
        ElseIf e.KeyCode = Keys.Subtract Then
            clsFuncObj.CalculateExpectedDuration("-", txtAppTime)
        End If
    End Sub
    Private Sub txtEntryDate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEntryDate.MouseMove
        clsFuncObj.GetHelpMsg("H59", Me.lblMessage, Me.pnlMessage)
    End Sub

    Private Sub txtEntryDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryDate.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtEntryTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEntryTime.MouseMove
        clsFuncObj.GetHelpMsg("H60", Me.lblMessage, Me.pnlMessage)
    End Sub

    Private Sub txtEntryTime_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryTime.MouseLeave
        pnlMessage.Visible = False
    End Sub
    Private Sub txtVisitorPhoneNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorPhoneNo.GotFocus
        clsFuncObj.GetHelpMsg("H63", Me.lblMessage, Me.pnlMessage)
    End Sub

    Private Sub txtVisitorPhoneNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorPhoneNo.LostFocus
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
        clsFuncObj.GetHelpMsg("H70", Me.lblMessage, Me.pnlMessage)
    End Sub
    Private Sub cmdInsertPhoto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsertPhoto.MouseMove
        clsFuncObj.GetHelpMsg("H71", Me.lblMessage, Me.pnlMessage)
    End Sub
    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSave.MouseMove
        clsFuncObj.GetHelpMsg("H73", Me.lblMessage, Me.pnlMessage)
    End Sub
    Private Sub cmdCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseMove
        clsFuncObj.GetHelpMsg("H72", Me.lblMessage, Me.pnlMessage)
    End Sub
    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdInsertPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbPurpose_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPurpose.KeyDown
    End Sub

    Private Sub cmbPurpose_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.Validated
        cmbPurpose.DroppedDown = True
        cmbPurpose.DroppedDown = False
    End Sub

    Private Sub txtAppTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAppTime.GotFocus
        txtAppTime.SelectionStart = 0
        txtAppTime.SelectionLength = Len(txtAppTime.Text)
    End Sub

    ''' <summary>
    ''' DisposeWhenClosed runs once the form has fully closed.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DisposeWhenClosed(Me)
    End Sub

    ''' <summary>
    ''' The old image is disposed only after the new one is assigned, so the picture box never
    ''' points at a disposed image.
    ''' </summary>
    Private Sub btnAttachPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAttachPhoto.Click
        OpenDialog.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"
        If (OpenDialog.ShowDialog() = DialogResult.OK) Then
            Dim imgOld As Image = PicVisitorPhoto.Image
            PicVisitorPhoto.Image = Image.FromFile(OpenDialog.FileName)
            If imgOld IsNot Nothing Then imgOld.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Picked companies that are blacklisted are refused, and e.Cancel keeps focus in the combo; a
    ''' typed new name has index -1 and is not checked. isnull turns a missing flag into 0, which
    ''' reads as False.
    ''' </summary>
    Private Sub cmbOrganization_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbOrganization.Validating
        If cmbOrganization.SelectedIndex = -1 Then
            Exit Sub
        End If

        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_ExternalCompany] where [ExtCompanyId] = " & cmbOrganization.SelectedValue) Then
            MsgBox(clsFuncObj.GetErrorMsg("E218"), MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same blacklist rule for visitors: only a visitor picked from the list is checked.
    ''' </summary>
    Private Sub cmbVisitorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitorName.Validating
        If cmbVisitorName.SelectedIndex = -1 Then
            Exit Sub
        End If

        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_VisitorMaster] where [VisitorId] = " & cmbVisitorName.SelectedValue) Then
            MsgBox(clsFuncObj.GetErrorMsg("E219"), MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Only digits, other Unicode number characters (accepted by Char.IsNumber) and Backspace reach
    ''' the box; every other key is swallowed.
    ''' </summary>
    Private Sub txtVisitorPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVisitorPhoneNo.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsNumber(e.KeyChar) = False And e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The camera icon switches to its highlighted image on focus or hover; leaving focus restores
    ''' the plain icon.
    ''' </summary>
    Private Sub cmdInsertPhoto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Enter
        cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub

    Private Sub cmdInsertPhoto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Leave
        cmdInsertPhoto.Image = My.Resources.camera
    End Sub

    Private Sub cmdInsertPhoto_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseEnter
        cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub
End Class
