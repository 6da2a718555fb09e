Option Compare Text
Option Explicit On
Imports SMGlib.SMGLib
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class frm_GatePassNoAuthorization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole setup in a fixed order: it clears leftover files, reads the site name and
    ''' fills the lookup lists. It then branches on blnNewRec to set up either a blank pass or a
    ''' stored one. Finally it decides from the server date, the issued flag and the user's rights
    ''' whether the pass can still be changed.
    ''' </summary>
    Private Sub frm_GatePassNoAuthorization_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim booIssued As Boolean

        ' Removes any display.jpeg left in the startup folder before the form does anything else.
        If IO.File.Exists(Application.StartupPath & "\display.jpeg") = True Then
            IO.File.Delete(Application.StartupPath & "\display.jpeg")
        End If

        ' Only the first line of the file is read; any other lines are ignored.
        If IO.File.Exists(Application.StartupPath & "\PassFormat.ini") = True Then
            Dim fIn As New IO.StreamReader(Application.StartupPath & "\PassFormat.ini")
            CompName = fIn.ReadLine
            fIn.Close()
        End If

        pnlMessage.Visible = False                                          'Setting the visibility of the MessagePanel to False
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)                 'Function for setting the permissions

        Dim ControlCls As New ControlClass
        ' This runs before the purpose check below, which tests cmbPurpose.Visible, so visibility
        ' set here decides whether the DropDownStyle branch runs at all.
        ControlCls.FillForm_Visible_on_loading("Visible", 3, Me)

        FillComboListBoxes()                                                'Filling the ComboBoxes on the form
        cmbOrganization.Focus()
        lblCapture.Text = Nothing
        'Program logic to make the purpose combobox enable or diabled depending on the value of the variable 'blnPurposeReadOnly" in the Module file
        If cmbPurpose.Visible = True Then
            If SMGLib.blnPurposeReadOnly = True Then                        'If the Possibility of adding new purposes is disabled then
                cmbPurpose.DropDownStyle = ComboBoxStyle.DropDownList       'Setting the purpose combobox as read only
            Else
                cmbPurpose.DropDownStyle = ComboBoxStyle.DropDown           'Setting the purpose combobox as changeable
            End If
        End If

        If blnNewRec = True Then                                            'If new record is being entered....
            cmbDepartment.SelectedIndex = -1
            ' Because of the leading space, ' <ALL>' sorts ahead of names that begin with letters
            ' or digits, so index 0 normally picks the all-departments entry added by the Union
            ' query.
            CMBMainDepartment.SelectedIndex = 0
            cmbOrganization.SelectedIndex = -1                              'Setting default values for the different controls on the form
            ' The address and city lists are cleared only when they already hold items.
            If cmbAddress.Items.Count > 0 Then cmbAddress.SelectedIndex = -1
            If cmbCity.Items.Count > 0 Then cmbCity.SelectedIndex = -1
            cmbPersonTomeet.SelectedIndex = -1
            cmbPurpose.SelectedIndex = -1
            cmbVisitorName.SelectedIndex = -1
            txtDrivingLicense.Text = ""
            ' Formatting the server time as dd-MMM-yyyy and converting back with CDate drops the
            ' time part. For example, a server time of 14:35 becomes midnight of that same day;
            ' the string is parsed under the current culture.
            DtpDateOfBirth.Value = CDate(ControlClass.GetServerTime().ToString("dd-MMM-yyyy"))
            cmbVisitorType.SelectedIndex = -1
            cmbVisitType.SelectedIndex = -1
            cmbMeetingLocation.SelectedIndex = -1
            txtVisitorPhoneNo.Text = Nothing
            txtExpectedDuration.Text = "00:00"

            ' This second pass uses "Value" and runs after the defaults above, so any values it
            ' sets replace them.
            ControlCls.FillForm_Visible_on_loading("Value", 3, Me)
            ' The server clock is read here, not the local machine clock. The date text produced
            ' here is compared with the server date again further down.
            txtVisitDate.Text = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")          'txtVisitDate is actually the datevalue of the column "ReceivedOn" in the database
            txtVisitTime.Text = ControlClass.GetServerTime().ToString("hh:mm:ss tt")         'txtVisitTime is actually the timevalue of the column "ReceivedOn" in the database
            lblDateTime.Text = "Visit Date : " & txtVisitDate.Text & " " & txtVisitTime.Text

            ' Under VB string comparison Nothing equals "", so this branch also covers a missing
            ' PassFormat.ini. A name that matches neither site leaves txtRemarks as designed.
            If CompName = "" Then
                txtRemarks.Text = ""
            ElseIf CompName.ToLower = "quavilor" Then
                txtRemarks.Text = "ID Proof :"
            ElseIf CompName.ToLower = "obrador" Then
                txtRemarks.Text = "Helmet No. :" & vbCrLf & "Box No. :"
            End If

            'Program logic to populate the "dtgPersonsToMeet" which contains the list of persons that can be met
            clsProcObj.FillGridPersonToMeet("select Us.UserId, cast(0 as bit) as  'Checked',US.EmpFullName,cast(0 as bit) as 'Authorized' from tbl_USers US where us.isActive = 'True' and SiteID = " & GI_SiteID & " Order by US.EmpFullName ", dtgPersonsToMeet)

            ' Every active user of the current site is loaded into the grid with the Checked and
            ' Authorized columns forced to false, sorted by full name.
            cmbPersonTomeet.Enabled = True

        Else                                                                'If the existing record is being acessed....

            ' isnull turns a missing flag into 0, so CBool yields False. A True value later
            ' disables Save, whatever the user's rights.
            booIssued = CBool(clsFuncObj.FindFieldValue("Select isnull(IssueGatePass,0) as IssueGatePass From TBL_Transaction where TranId = " & intRowId, "IssueGatePass"))
            ' Tag carries the transaction id along with the form.
            Tag = intRowId
            FillRecords()                                                       'Program logic to fill the records of the selected visitor
            If blnAllowModify = True Then                                   'If the user has modification permisison then
                cmdSave.Enabled = True                                      'Enabling the Save Button
                cmdPrint.Enabled = True                                     'Enabling the Print Button
            Else                                                            'If the user has no modification permisison then
                cmdSave.Enabled = False                                     'Disabling the Save Button
                cmdPrint.Enabled = False
            End If
            ' For a stored pass, the person to meet and the main department are locked even when
            ' the user may modify the record.
            cmbPersonTomeet.Enabled = False
            CMBMainDepartment.Enabled = False

        End If

        'Code Below will allow the pic from Identity Card Reader. Same as in Vehicle IN.
        If blnIsGateUser And blnCardReader Then
            If SMGLib.blnIsCardScanInstalled Then
                picCardIMG.Visible = True
                btn_scan.Visible = True
                btn_scan.Enabled = True
            End If
        End If

        'Change the status of btn_scan according to mode of the form. In this case either Edit or Detail.
        If blnNewRec = False Then : btn_scan.Enabled = False : End If


        ' This is repeated so a stored pass also shows its date and time, which FillRecords has
        ' placed in txtVisitDate and txtVisitTime.
        lblDateTime.Text = "Visit Date : " & txtVisitDate.Text & " " & txtVisitTime.Text

        ' A pass dated any day other than today's server date cannot be saved or printed, even
        ' with modify rights. For example, a pass opened the day after it was entered fails this
        ' text comparison and both buttons are disabled.
        If txtVisitDate.Text <> ControlClass.GetServerTime().ToString("dd-MMM-yyyy") Then
            cmdPrint.Enabled = False
            cmdSave.Enabled = False
        End If

        ' An already issued pass keeps Print as decided above, but Save is always turned off.
        If booIssued Then cmdSave.Enabled = False

        ' The final Save state is the single switch here: a read-only form goes through
        ' DisableModification, and the token-number fields are adjusted only when the form stays
        ' editable.
        If cmdSave.Enabled = False Then
            DisableModification()
        Else
            'Check if Tokeno needs to be generated automatically. If not make field visible.
            If blnAutoGenerateTokenNo = True Then
                txtTokenNo.Visible = False
                lblTokenNo.Visible = False
            Else
                txtTokenNo.Visible = True
                lblTokenNo.Visible = True
            End If
        End If

        ' The form registers itself in the shared Forms collection here and removes itself in the
        ' Closed handler, so the two steps stay paired.
        Forms.Add(Me)


    End Sub

    Private Sub frm_GatePassNoAuthorization_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frm_GatePassNoAuthorization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Every KeyDown that reaches the form is passed to GoToNextControl, which decides whether
        ' focus moves on.
        clsProcObj.GoToNextControl(e)                                           'If the user presses the Enter key then go to the next control of the form
    End Sub

    Private Sub frm_GatePassNoAuthorization_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Forms.Remove(Me)
    End Sub

    ''' <summary>
    ''' This handler forces a garbage collection and disposes the form once it has closed.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed        'If the form is closed then...
        GC.Collect()
        DisposeWhenClosed(Me)
    End Sub

    ''' <summary>
    ''' Hides the person-to-meet and alternate-person controls and restacks the remaining fields
    ''' below numPersonsAccompanying with 3-pixel gaps, keeping each label on its control's Top.
    ''' Each Top depends on the control above it, so the order of steps matters. For example, a Top
    ''' of 200 and a height of 20 put cmbDepartment at 223.
    ''' </summary>
    Private Sub SetControls()
        lblPersonStatus.Visible = False
        lblPersonToMeet.Visible = False
        lblAlterNamtePerson.Visible = False
        lblAlternatePersonStatus.Visible = False
        cmbPersonTomeet.Visible = False
        txtAlternatePerson.Visible = False

        cmbDepartment.Top = numPersonsAccompanying.Top + numPersonsAccompanying.Height + 3
        lbldepartment.Top = cmbDepartment.Top

        txtExpectedDuration.Top = cmbDepartment.Top + cmbDepartment.Height + 3
        lblExpectedDuration.Top = txtExpectedDuration.Top

        cmbVisitorType.Top = txtExpectedDuration.Top + txtExpectedDuration.Height + 3
        lblVisitorType.Top = cmbVisitorType.Top

        cmbVisitType.Top = cmbVisitorType.Top + cmbVisitorType.Height + 3
        lblVisitType.Top = cmbVisitType.Top

        cmbPurpose.Top = cmbVisitType.Top + cmbVisitType.Height + 3
        cmbPurpose.Width = 226
        lblPurpose.Top = cmbPurpose.Top

        txtVehicleDetails.Top = cmbPurpose.Top + cmbPurpose.Height + 3
        lblVehicleDetails.Top = txtVehicleDetails.Top

        txtMaterialsWithVisitor.Top = txtVehicleDetails.Top + txtVehicleDetails.Height + 3
        lblMaterials.Top = txtMaterialsWithVisitor.Top

        txtRemarks.Top = txtMaterialsWithVisitor.Top + txtMaterialsWithVisitor.Height + 3
        lblRemarks.Top = txtRemarks.Top

        ' The 35-pixel reduction is applied on every call, so the layout assumes this runs only
        ' once per form.
        Me.Height = Me.Height - 35
    End Sub

    Private Sub FillComboListBoxes()                                 'Function for filling the comboboxes on the form
        ' While this flag is False, the SelectedIndexChanged handler of the organization combo can
        ' tell that the list is being refilled.
        blnOrganizationComboFill = False                                            'Setting the control value to "False" so that the selectedindexchanged event of the combobox to not join into action 
        clsProcObj.PopulateComboBox(cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")  'Fill the following combobox with records from the database
        blnOrganizationComboFill = True                                             'Setting the control value to "True" so that the selectedindexchanged event of the combobox can join into action

        If blnNewRec = False Then
            ' The organization is selected first because the visitor query that follows uses
            ' cmbOrganization.SelectedValue as its CompanyId filter.
            cmbOrganization.SelectedValue = clsFuncObj.FindFieldValue("Select VisitorCompanyId from tbl_Transaction where TranId = " & intRowId, "VisitorCompanyId")
            'Flag set to avoid being repopulated
            blnVisitorComboFill = False
            clsProcObj.PopulateComboBox(cmbVisitorName, "select distinct VM.VisitorId, VM.VisitorName from tbl_VisitorMaster VM where CompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
            blnVisitorComboFill = True
        End If

        blnPersonToMeetComboFill = False                                            'Setting the control value to "False" so that the selectedindexchanged event of the combobox to not join into action
        ' This uses the same active-user and GI_SiteID filter as the persons-to-meet grid built in
        ' Load.
        clsProcObj.PopulateComboBox(cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & " Order by EmpFullName", "EmpFullName", "UserId")         'Fill the following combobox with various records from the database of the various users
        blnPersonToMeetComboFill = True                                             'Setting the control value to "True" so that the selectedindexchanged event of the combobox to join into action

        clsProcObj.PopulateComboBox(cmbDepartment, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' order by CategoryName", "CategoryName", "CategoryId")  'Fill the following combobox with records from the database
        ' The Union adds ' <ALL>' with id 0 to the department names and also removes any duplicate
        ' rows.
        clsProcObj.PopulateComboBox(CMBMainDepartment, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' Union Select ' <ALL>', 0 order by CategoryName", "CategoryName", "CategoryId")  'Fill the following combobox with records from the database
        clsProcObj.PopulateComboBox(cmbMeetingLocation, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName", "CategoryName", "CategoryId")  'Fill the following combobox with records from the database
        clsProcObj.PopulateComboBox(cmbVisitorType, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' order by CategoryName", "CategoryName", "CategoryId")  'Fill the following combobox with records from the database
        clsProcObj.PopulateComboBox(cmbVisitType, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Type' order by CategoryName", "CategoryName", "CategoryId")  'Fill the following combobox with records from the database
        clsProcObj.PopulateComboBox(cmbPurpose, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName", "CategoryName", "CategoryId")  'Fill the following combobox with records from the database
        ' Cities are added as plain text items from one column, with no separate value member,
        ' unlike the other lists.
        clsProcObj.AddStdComboItemsManually(cmbCity, "Select distinct ExtCompanyCity from tbl_CompanyAddresses ORDER BY ExtCompanyCity", "ExtCompanyCity")

    End Sub
End Class
