Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports System.IO
Partial Public Class frm_GatePassNoAuthorization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Rows(0) with no count check, so intRowId must name an existing TranId or the first row
    ''' access fails.
    ''' </summary>
    Private Sub FillRecords()
        Dim DsSelect As DataSet
        DsSelect = New DataSet
        Dim DtTemp As DataTable
        ' Left joins keep the transaction row even when its sub row, visitor, host or company
        ' address is missing; the address join matches on both the company and the stored address
        ' id.
        DsSelect = clsFuncObj.GetDataset("Select TR.VisitDate,TR.TokenNo, TR.Visittime,VM.DrivingLicense," & _
                "VM.DateofBirth, TR.VisitorId,VM.VisitorPhone,CA.AddressId,CA.ExtCompanyAddress,CA.ExtCompanyCity, CA.ExtCompanyPhone," & _
                " TR.VisitorCompanyId,TR.MainEmpToMeetId,TR.PersonsAccompanying,US.DepartmentId,TR.ExpectedDuration,TR.VisitorTypeId, TR.VisitTypeId," & _
                " TR.Purpose,TS.VehicleDetails, TS.MaterialWithVisitor,TS.Remarks ,TR.MeetingLocation" & _
                " from tbl_Transaction TR left join tbl_TransactionSub TS on TR.TranId = TS.TranId left join" & _
                " tbl_VisitorMaster VM on TR.VisitorId = VM.VisitorId  left join tbl_Users US on US.UserId = TR.MainEmpToMeetId" & _
                " left join tbl_CompanyAddresses CA on CA.ExtCompanyId = TR.VisitorCompanyId  And CA.AddressID = TR.VisitorCompanyAddressID" & _
                " where TR.TranId =" & intRowId)
        DtTemp = DsSelect.Tables(0)
        ' Each IsDBNull test turns a null column into empty text, so a missing value shows as a
        ' blank field.
        txtTokenNo.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("TokenNo")), "", DtTemp.Rows(0).Item("TokenNo"))
        txtVisitDate.Text = Format(IIf(IsDBNull(DtTemp.Rows(0).Item("VisitDate")), "", DtTemp.Rows(0).Item("VisitDate")), "dd-MMM-yyyy")
        txtVisitTime.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("VisitTime")), "", DtTemp.Rows(0).Item("VisitTime"))
        ' Setting the company first can raise SelectedIndexChanged, which rebinds the address and
        ' visitor lists and clears licence, birth date and photos, so those are filled after this
        ' line.
        cmbOrganization.SelectedValue = DtTemp.Rows(0).Item("VisitorCompanyId")
        ' Selects from the address list that was just rebound for the company above.
        cmbAddress.SelectedValue = DtTemp.Rows(0).Item("AddressId")
        cmbCity.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("ExtCompanyCity")), "", DtTemp.Rows(0).Item("ExtCompanyCity"))
        txtPhone.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("ExtCompanyPhone")), "", DtTemp.Rows(0).Item("ExtCompanyPhone"))
        txtDrivingLicense.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("DrivingLicense")), "", DtTemp.Rows(0).Item("DrivingLicense"))
        ' A null birth date leaves the picker at its current value rather than clearing it.
        If Not IsDBNull(DtTemp.Rows(0).Item("DateofBirth")) Then
            DtpDateOfBirth.Value = DtTemp.Rows(0).Item("DateofBirth")
        End If
        ' The visitor is picked only after the company handler has rebound cmbVisitorName to that
        ' company's visitors.
        clsProcObj.FillStdComboValue(DsSelect, cmbVisitorName, "VisitorId")
        txtVisitorPhoneNo.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("VisitorPhone")), "", DtTemp.Rows(0).Item("VisitorPhone"))
        clsProcObj.FillStdComboValue(DsSelect, CMBMainDepartment, "DepartmentId")
        clsProcObj.FillStdComboValue(DsSelect, cmbPersonTomeet, "MainEmpToMeetId")
        clsProcObj.FillStdComboValue(DsSelect, cmbDepartment, "DepartmentId")
        clsProcObj.FillStdComboValue(DsSelect, cmbMeetingLocation, "MeetingLocation")
        ' Keeps the first five characters of the stored duration, so a value such as 01:30:00
        ' shows as 01:30.
        txtExpectedDuration.Text = If(IsDBNull(DtTemp.Rows(0).Item("ExpectedDuration")), "", CStr(DtTemp.Rows(0).Item("ExpectedDuration")).Substring(0, 5))
        ' A null count shows as zero accompanying persons.
        numPersonsAccompanying.Value = IIf(IsDBNull(DtTemp.Rows(0).Item("PersonsAccompanying")), 0, DtTemp.Rows(0).Item("PersonsAccompanying"))
        clsProcObj.FillStdComboValue(DsSelect, cmbVisitorType, "VisitorTypeId")
        clsProcObj.FillStdComboValue(DsSelect, cmbVisitType, "VisitTypeId")

        cmbPurpose.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("Purpose")), "", DtTemp.Rows(0).Item("Purpose"))
        txtVehicleDetails.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("VehicleDetails")), "", DtTemp.Rows(0).Item("VehicleDetails"))
        txtMaterialsWithVisitor.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("MaterialWithVisitor")), "", DtTemp.Rows(0).Item("MaterialWithVisitor"))
        txtRemarks.Text = IIf(IsDBNull(DtTemp.Rows(0).Item("Remarks")), "", DtTemp.Rows(0).Item("Remarks"))
        ' Runs after the host and department combos are set, since it is given both of them along
        ' with the status labels.
        clsProcObj.ShowAlternatePersonStatus(txtAlternatePerson, cmbDepartment, lblPersonStatus, lblAlternatePersonStatus, cmbPersonTomeet)
        ' Both image queries are keyed on cmbVisitorName.SelectedValue, so they must follow the
        ' visitor selection above.
        clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VisitorPhoto FROM tbl_VisitorMaster where VisitorPhoto is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorPhoto")
        clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")

        Dim strPerson As String = ""
        ' Three-part union: the main host, checked and authorized; extra hosts from
        ' tbl_TransactionEmp, also checked; and every other user at the site, unchecked. The NOT
        ' IN subquery drops the first two groups from the third, so each user appears once. With
        ' site users A, B and C, main host B and extra host C, the grid shows A unchecked and B
        ' and C checked, sorted by name.
        strPerson = " select Us.UserId, cast(1 as bit) as  'Checked',US.EmpFullName,cast(1 as bit) as 'Authorized' from tbl_USers US ,tbl_Transaction TR where TR.MainEmpToMeetId = Us.Userid and TR.TranId = " & intRowId & "  and US.siteid = " & GI_SiteID & _
                    " union   select Us.UserId, cast(1 as bit) as  'Checked',US.EmpFullName ,cast(1 as bit) as 'Authorized' from tbl_USers US ,tbl_TransactionEmp TRE,Tbl_Transaction TR" & _
                " where TR.TranId = TRE.TranId and TRE.EmpToMeetId = Us.UserId and TR.TranId= " & intRowId & " and US.siteid =" & GI_SiteID & _
                " union  select Us.UserId, cast(0 as bit) as  'Checked',US.EmpFullName,cast(0 as bit) as 'Authorized' from tbl_USers US where  US.siteid =" & GI_SiteID & " and Us.userid not in " & _
                " (select Us.UserId from tbl_USers US ,tbl_Transaction TR where TR.MainEmpToMeetId = Us.Userid and TR.TranId = " & intRowId & " and US.siteid =" & GI_SiteID & " union " & _
                " select Us.UserId from tbl_USers US ,tbl_TransactionEmp TRE,Tbl_Transaction TR" & _
                " where TR.TranId = TRE.TranId and TRE.EmpToMeetId = Us.UserId and TR.TranId=" & intRowId & " and US.siteid = " & GI_SiteID & ") order by US.EmpFullName  "

        clsProcObj.FillGridPersonToMeet(strPerson, dtgPersonsToMeet)
        DtTemp = Nothing

        ' Compares the shown visit date with today's server date in the same dd-MMM-yyyy text, so
        ' a visit from any other day cannot be saved or printed again.
        If Trim(txtVisitDate.Text) <> ControlClass.GetServerTime().ToString("dd-MMM-yyyy") Then
            cmdSave.Enabled = False
            cmdPrint.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Runs when focus leaves the company box. It repeats the refill done on selection change and
    ''' then blocks leaving when the company is blacklisted.
    ''' </summary>
    Private Sub cmbOrganization_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbOrganization.Validating
        If cmbOrganization.SelectedValue IsNot Nothing Then
            ' A SelectedValue of zero or less counts as no real company and takes the clearing
            ' branch.
            If cmbOrganization.SelectedValue > 0 Then
                blnAddressComboFill = False
                clsProcObj.PopulateComboBox(cmbAddress, "select CA.AddressId, CA.ExtCompanyAddress" & _
                                        " from tbl_CompanyAddresses CA" & _
                                        " Where CA.ExtCompanyId=" & cmbOrganization.SelectedValue, "ExtCompanyAddress", "AddressId")
                blnAddressComboFill = True
                ' Runs the address change handler once, explicitly, after the rebind, with the
                ' refill flag already back to True.
                cmbAddress_SelectedIndexChanged(sender, e)
                blnVisitorComboFill = False
                clsProcObj.PopulateComboBox(cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC" & _
                                       " where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                ' The visitor list is rebound with no selection, so staff must pick a visitor of
                ' the new company.
                cmbVisitorName.SelectedIndex = -1
                txtDrivingLicense.Text = ""
                ' The date text is converted back to a Date, so the picker is reset to today's
                ' server date.
                DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
                PicVisitorPhoto.Image = Nothing
                picCardIMG.Image = Nothing
                blnVisitorComboFill = True
            Else
                ' With no valid company, every company and visitor field is emptied, including the
                ' bound lists.
                cmbAddress.DataSource = Nothing
                cmbAddress.SelectedIndex = -1
                cmbCity.DataSource = Nothing
                cmbCity.SelectedIndex = -1
                txtPhone.Text = ""
                cmbVisitorName.DataSource = Nothing
                cmbVisitorName.SelectedIndex = -1
                txtVisitorPhoneNo.Text = ""
                PicVisitorPhoto.Image = Nothing
                picCardIMG.Image = Nothing
            End If
        Else
            cmbAddress.DataSource = Nothing
            cmbAddress.SelectedIndex = -1
            cmbCity.DataSource = Nothing
            cmbCity.SelectedIndex = -1
            txtPhone.Text = ""
            cmbVisitorName.DataSource = Nothing
            cmbVisitorName.SelectedIndex = -1
            txtDrivingLicense.Text = ""
            DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
            txtVisitorPhoneNo.Text = ""
            PicVisitorPhoto.Image = Nothing
            picCardIMG.Image = Nothing
        End If

        ' The blacklist check runs only when a company is selected; the scalar 0 or 1 is used
        ' directly as the condition.
        If cmbOrganization.SelectedIndex = -1 Then
        Else
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_ExternalCompany] where [ExtCompanyId] = " & cmbOrganization.SelectedValue) Then
                MsgBox(clsFuncObj.GetErrorMsg("E218"), vbCritical, strGlbApplicationName)
                ' Cancelling keeps focus on the company box after showing the message found by
                ' code; the lists have already been refilled above.
                e.Cancel = True
                Exit Sub

            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks leaving the visitor box when the selected visitor's isBlackListed flag is set; a null
    ''' flag counts as not blacklisted.
    ''' </summary>
    Private Sub cmbVisitorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitorName.Validating

        If cmbVisitorName.SelectedIndex = -1 Then
        Else
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_VisitorMaster] where [VisitorId] = " & cmbVisitorName.SelectedValue) Then
                MsgBox(clsFuncObj.GetErrorMsg("E219"), vbCritical, strGlbApplicationName)
                e.Cancel = True
                Exit Sub

            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Looks for Temp.bmp in the application's startup folder and shows it once it appears.
        If File.Exists(Application.StartupPath & "\Temp.bmp") = True Then
            PicVisitorPhoto.Image = Image.FromFile(Application.StartupPath & "\Temp.bmp")
        End If
        ' The timer stops when any image is present, so a photo already in the box stops it on the
        ' first tick.
        If PicVisitorPhoto.Image IsNot Nothing Then
            Timer1.Enabled = False
        End If

    End Sub

    Private Sub mnuRemovePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemovePhoto.Click
        If PicVisitorPhoto.Image IsNot Nothing Then
            ' Disposing frees the image, and the file that Image.FromFile keeps locked, before the
            ' box is cleared.
            PicVisitorPhoto.Image.Dispose()
            PicVisitorPhoto.Image = Nothing
        End If
    End Sub
    Private Sub cmdInsertPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Click
        ' The capture button, its label, the flag and the target picture box are all handed to
        ' clsCapPhoto.
        clsCapPhoto.InsertPhoto(cmdInsertPhoto, lblCapture, blnPhotoClicked, PicVisitorPhoto)
    End Sub
    Private Sub mnuInsertPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertPhoto.Click
        ' The context-menu entry reuses the capture button's handler.
        cmdInsertPhoto_Click(sender, e)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' fs is set only when a file was opened, so the delete of display.jpeg happens only in
        ' that case and after the stream is closed.
        If fs IsNot Nothing Then
            fs.Close()
            If File.Exists(Application.StartupPath & "\display.jpeg") Then
                File.Delete(Application.StartupPath & "\display.jpeg")
            End If
        End If
        ' The form is removed from the shared Forms collection before it closes.
        Forms.Remove(Me)
        Me.Close()
    End Sub
    Private Sub txtExpectedDuration_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedDuration.GotFocus

        ' On focus the duration text is selected and help message H66 is shown in the message
        ' panel.
        txtExpectedDuration.SelectionStart = 0
        txtExpectedDuration.SelectionLength = Len(txtExpectedDuration.Text)
        clsFuncObj.GetHelpMsg("H66", lblMessage, pnlMessage)


    End Sub
    ''' <summary>
    ''' Locks every visit, host and place-of-visit field; the photo controls and the buttons stay
    ''' usable.
    ''' </summary>
    Private Sub DisableModification()
        txtVisitDate.Enabled = False 'VISITOR DETAILS GROUP
        txtVisitTime.Enabled = False
        txtTokenNo.Enabled = False
        cmbVisitorName.Enabled = False
        cmbOrganization.Enabled = False
        cmbAddress.Enabled = False
        cmbCity.Enabled = False
        txtPhone.Enabled = False
        txtVisitorPhoneNo.Enabled = False

        cmbPersonTomeet.Enabled = False 'VISITORS PLACE OF VISIT
        numPersonsAccompanying.Enabled = False
        cmbVisitorType.Enabled = False
        cmbVisitType.Enabled = False
        CMBMainDepartment.Enabled = False
        cmbDepartment.Enabled = False
        cmbMeetingLocation.Enabled = False
        txtExpectedDuration.Enabled = False
        cmbPurpose.Enabled = False
        txtVehicleDetails.Enabled = False
        txtMaterialsWithVisitor.Enabled = False
        txtRemarks.Enabled = False

        dtgPersonsToMeet.Enabled = False
    End Sub
    Private Sub dtgPersonsToMeet_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgPersonsToMeet.CellClick
        ' An empty grid or a click on the header row, whose RowIndex is -1, does nothing.
        If dtgPersonsToMeet.Rows.Count <= 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        ' A click on any cell of a row flips that row's Checked value, not just a click on the
        ' checkbox column.
        If CBool(dtgPersonsToMeet.Rows(e.RowIndex).Cells("Checked").Value) Then
            dtgPersonsToMeet.Rows(e.RowIndex).Cells("Checked").Value = False
        Else
            dtgPersonsToMeet.Rows(e.RowIndex).Cells("Checked").Value = True
        End If
    End Sub

    Private Sub btnBrowsePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePic.Click
        ' Restricts the dialog to common picture formats, matched case-insensitively by Windows.
        OpenDialog.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"

        If OpenDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' The chosen file stays locked until the image is disposed, for example by the
            ' remove-photo menu item.
            Dim imgOld As Image = PicVisitorPhoto.Image
            PicVisitorPhoto.Image = Image.FromFile(OpenDialog.FileName)
            If imgOld IsNot Nothing Then imgOld.Dispose()

        End If
    End Sub

    Private Sub cmbOrganization_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.LostFocus
        ' Hides the help panel once the company box loses focus.
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Same refill as in Validating, but an invalid company only clears the address selection, and
    ''' no blacklist check is made here.
    ''' </summary>
    Private Sub cmbOrganization_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged
        If cmbOrganization.SelectedValue IsNot Nothing Then

            If cmbOrganization.SelectedValue > 0 Then
                blnAddressComboFill = False
                clsProcObj.PopulateComboBox(cmbAddress, "select CA.AddressId, CA.ExtCompanyAddress" & _
                                        " from tbl_CompanyAddresses CA" & _
                                        " Where CA.ExtCompanyId=" & cmbOrganization.SelectedValue, "ExtCompanyAddress", "AddressId")
                blnAddressComboFill = True
                ' Refreshes the fields that depend on the address only after the new address list
                ' is bound.
                cmbAddress_SelectedIndexChanged(sender, e)

                blnVisitorComboFill = False
                clsProcObj.PopulateComboBox(cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC" & _
                                       " where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                cmbVisitorName.SelectedIndex = -1
                txtDrivingLicense.Text = ""
                DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
                PicVisitorPhoto.Image = Nothing
                picCardIMG.Image = Nothing
                blnVisitorComboFill = True
            Else
                cmbAddress.SelectedIndex = -1
            End If

        Else
            ' With no company value, the visitor list is unbound and the visitor's licence, birth
            ' date and photos are reset; the address list is left as it was.
            cmbVisitorName.DataSource = Nothing
            PicVisitorPhoto.Image = Nothing
            picCardIMG.Image = Nothing
            txtDrivingLicense.Text = ""
            DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
        End If

    End Sub

End Class
