Option Compare Text
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class frm_GatePassNoAuthorization
    Inherits System.Windows.Forms.Form

#Region "Validate Controls"

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows the coded message and
    ''' moves focus to the offending control, so the user fixes one field at a time. A True result
    ''' means every required field passed; the order below decides which message the user sees first
    ''' when several fields are empty.
    ''' </summary>
    Private Function ValidateControls() As Boolean

        If (Trim(cmbDepartment.Text) = "" Or IsDBNull(Trim(cmbDepartment.Text)) Or cmbDepartment.SelectedValue Is Nothing) Then 'E12-Please select the department
            MsgBox(clsFuncObj.GetErrorMsg("E12"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            cmbDepartment.Focus()
            Return False
        End If

        ' Because And binds tighter than Or, this fails on blank text at any time, but fails on a
        ' zero SelectedValue only for a new record (blnNewRec). So an existing record whose person
        ' is no longer in the list still passes as long as the text is filled.
        If (Trim(cmbPersonTomeet.Text) = "" Or IsDBNull(Trim(cmbPersonTomeet.Text)) Or Val(cmbPersonTomeet.SelectedValue) = 0 And blnNewRec) Then 'E11-Person to visit can not be blank
            MsgBox(clsFuncObj.GetErrorMsg("E11"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            cmbPersonTomeet.Focus()
            Return False
        End If

        ' The duration fails if it is blank once colons become spaces, if it contains any space at
        ' all, or if it is exactly "00:00". For example "01:30" passes, "1 :30" fails on the
        ' space, and "00:00" fails as a zero length.
        If (Trim(Replace(Me.txtExpectedDuration.Text, ":", " ")) = "" Or IsDBNull(Trim(Replace(Me.txtExpectedDuration.Text, ":", " "))) Or InStr(1, Me.txtExpectedDuration.Text, " ", CompareMethod.Binary) > 0 Or Me.txtExpectedDuration.Text = "00:00") Then 'E13-Expected In time can not be blank
            MsgBox(clsFuncObj.GetErrorMsg("E13"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            txtExpectedDuration.Focus()
            Return False
        End If

        If (Trim(cmbVisitType.Text) = "" Or IsDBNull(Trim(cmbVisitType.Text)) Or cmbVisitType.SelectedValue Is Nothing) Then
            MsgBox(clsFuncObj.GetErrorMsg("E37"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            cmbVisitType.Focus()
            Return False
        End If

        ' Organisation and visitor name are checked only on their text, not on SelectedValue, so a
        ' name typed in that is not in the list is accepted.
        If (Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text))) Then 'E09-Organisation can not be blank
            MsgBox(clsFuncObj.GetErrorMsg("E09"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            cmbOrganization.Focus()
            Return False
        End If
        If (Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text))) Then 'E10-Visitor name can not be blank
            MsgBox(clsFuncObj.GetErrorMsg("E10"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            cmbVisitorName.Focus()
            Return False
        End If

        If (Trim(cmbVisitorType.Text) = "" Or IsDBNull(Trim(cmbVisitorType.Text)) Or cmbVisitorType.SelectedValue Is Nothing) Then 'E36-Please select the Visitor type
            MsgBox(clsFuncObj.GetErrorMsg("E36"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            cmbVisitorType.Focus()
            Return False
        End If

        ' Purpose is enforced only when the combo is visible and blnPurposeRequired is set; a
        ' hidden or optional purpose combo lets an empty value through.
        If (Trim(Me.cmbPurpose.Text) = "" Or IsDBNull(Trim(Me.cmbPurpose.Text))) Then
            If cmbPurpose.Visible = True Then
                If blnPurposeRequired = True Then
                    MsgBox(clsFuncObj.GetErrorMsg("E38"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
                    cmbPurpose.Focus()
                    Return False
                End If
            End If
        Else
            ' When purpose is filled on a new record, validation also depends on
            ' clsFuncObj.MyTran(0, 1): a True result from it makes the whole check return False
            ' with no message shown here.
            If blnNewRec = True Then
                If (clsFuncObj.MyTran(0, 1)) Then Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True unless the customer name matches the one named here and the visitor type is
    ''' "Ex-Employee". In that case the result comes from frm_GetApproval.GetApprovalID. Under
    ''' Option Compare Text the "=" test ignores case, so "ex-employee" also triggers approval; the
    ''' customer test lowercases first either way.
    ''' </summary>
    Private Function CheckApproval() As Boolean
        If CustomerCompName.ToLower = "ixneto" Then
            If cmbVisitorType.Text = "Ex-Employee" Then
                Dim frmApp As New frm_GetApproval
                Dim result As Boolean = frmApp.GetApprovalID()
                Return result
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function
#End Region

    ''' <summary>
    ''' Deletes the transaction in intRowId only while its IssueGatePass is 0, so a pass that has
    ''' been issued can't be removed; otherwise message E07 is shown and nothing is deleted.
    ''' </summary>
    Public Sub DeleteTheRecord()
        If clsFuncObj.getRecordCount("select count(TranId) from tbl_Transaction where IssueGatePass = 0 and TranId =" & intRowId) > 0 Then
            ' The two detail tables are cleared before the tbl_Transaction row, so no detail rows
            ' are left pointing at a transaction that no longer exists. After the deletes the main
            ' grid is reloaded with strCriteria, so the removed row disappears from the list.
            Call clsProcObj.ExecuteSQL("Delete from tbl_TransactionEmp where TranId =" & intRowId)
            Call clsProcObj.ExecuteSQL("Delete from tbl_TransactionSub where TranId =" & intRowId)
            Call clsProcObj.ExecuteSQL("Delete from tbl_Transaction where TranId =" & intRowId)
            Call clsProcObj.ShowMainGridFrom("Authorization", strCriteria, "")
        Else
            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, strGlbApplicationName)
        End If
    End Sub

    ''' <summary>
    ''' Printing goes through the save path: blnPrint is set first and cmdSave_Click then runs
    ''' synchronously inside this handler. Any exception that escapes the save is shown here as a
    ''' message.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            blnPrint = True
            cmdSave_Click(sender, e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' A new clsGatePass is built for every page event and prints the transaction held in intRowId.
    ''' That field must therefore already point to the saved record when PrintDoc starts printing.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Try
            Dim clsGP As clsGatePass
            clsGP = New clsGatePass
            clsGP.PrintGatePass(intRowId, e, PrintDoc)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, strGlbApplicationName)
        End Try
    End Sub

#Region "Add New Organization"

    ''' <summary>
    ''' Help hints follow one pattern across the form: GotFocus or MouseMove calls GetHelpMsg with a
    ''' help code that fills lblMessage and shows pnlMessage, and the matching LostFocus or
    ''' MouseLeave hides pnlMessage again.
    ''' </summary>
    Private Sub cmbOrganization_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.GotFocus
        Call clsFuncObj.GetHelpMsg("H61", lblMessage, pnlMessage)
    End Sub

#End Region

    Private Sub cmbAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddress.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbAddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddress.GotFocus
        Call clsFuncObj.GetHelpMsg("H110", lblMessage, pnlMessage)
    End Sub

    ''' <summary>
    ''' While blnAddressComboFill is False, the selection events raised during filling or binding
    ''' are ignored, so no lookup runs against a half-built list.
    ''' </summary>
    Private Sub cmbAddress_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddress.SelectedIndexChanged
        Dim objRS As SqlDataReader
        If blnAddressComboFill = True Then
            ' Only a positive AddressId triggers a lookup. Otherwise the phone is cleared but the
            ' city is left as it was.
            If Not (cmbAddress.SelectedValue Is Nothing) And cmbAddress.SelectedValue > 0 Then
                Try
                    ' Only the first row returned is read. A DBNull city or phone becomes an empty
                    ' string, so the boxes never show "DBNull".
                    objRS = clsFuncObj.GetDataReader("Select ExtCompanyCity, ExtCompanyPhone from tbl_CompanyAddresses where AddressId = " & cmbAddress.SelectedValue)
                    objRS.Read()
                    cmbCity.Text = IIf(IsDBNull(objRS.Item("ExtCompanyCity")), "", objRS.Item("ExtCompanyCity"))
                    txtPhone.Text = IIf(IsDBNull(objRS.Item("ExtCompanyPhone")), "", objRS.Item("ExtCompanyPhone"))
                    objRS.Close()
                    objRS = Nothing
                Catch Ex As Exception
                    MsgBox(Ex.Message, Microsoft.VisualBasic.MsgBoxStyle.Critical, Me.Text)
                    objRS.Close()
                    objRS = Nothing
                End Try
            Else
                txtPhone.Text = ""
            End If
        End If
    End Sub

    Private Sub cmbOrganization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbOrganization.KeyDown
    End Sub

    Private Sub cmbAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAddress.KeyDown
    End Sub

    Private Sub cmbCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCity.KeyDown
    End Sub

    ''' <summary>
    ''' Like the address handler, this does nothing while blnVisitorComboFill is False. Picking a
    ''' known visitor fills the phone, photo, card image, licence and date of birth from
    ''' tbl_VisitorMaster, each read by VisitorId.
    ''' </summary>
    Private Sub cmbVisitorName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.SelectedIndexChanged
        Dim dsVisitorDetail As DataSet
        Dim strQuery As String

        If blnVisitorComboFill = True Then
            If Not cmbVisitorName.SelectedValue Is Nothing Then
                Me.txtVisitorPhoneNo.Text = clsFuncObj.FindFieldValue("Select VisitorPhone from tbl_VisitorMaster where VisitorId = " & cmbVisitorName.SelectedValue, "VisitorPhone")

                ' The previous photo is disposed before it is replaced, which frees its GDI+
                ' resources; without this, every change of visitor would keep the old bitmap alive
                ' until garbage collection.
                If Not PicVisitorPhoto.Image Is Nothing Then
                    PicVisitorPhoto.Image.Dispose()
                    PicVisitorPhoto.Image = Nothing
                End If

                ' The queries exclude NULL photo and card columns, so a visitor without a stored
                ' image returns no row for that image.
                Call clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VM.VisitorPhoto FROM tbl_VisitorMaster VM where  VM.VisitorPhoto is not null and VM.VisitorId= " & cmbVisitorName.SelectedValue, "VisitorPhoto")

                Call clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")

                strQuery = "Select DrivingLicense,DateOfBirth from tbl_VisitorMaster where VisitorId = " & cmbVisitorName.SelectedValue
                dsVisitorDetail = New DataSet
                ' Licence and date of birth are reset before the query, so a visitor with no row
                ' or with NULL values does not keep the previous visitor's data.
                txtDrivingLicense.Text = ""
                ' The server time is formatted to a date string and converted back on assignment,
                ' which drops the time part. For example, a server time of 14:35 becomes midnight
                ' of the same day.
                DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
                dsVisitorDetail = clsFunctions.FillDataset(strQuery)
                If dsVisitorDetail IsNot Nothing Then
                    If dsVisitorDetail.Tables.Count > 0 Then
                        If dsVisitorDetail.Tables(0).Rows.Count > 0 Then
                            Dim fp As DataTable = dsVisitorDetail.Tables(0)
                            txtDrivingLicense.Text = IIf(IsDBNull(fp.Rows(0).Item("DrivingLicense")), "", fp.Rows(0).Item("DrivingLicense"))
                            ' A NULL date of birth leaves the server-date default from above in
                            ' place instead of clearing the picker, since a DateTimePicker can't
                            ' hold an empty value.
                            If Not IsDBNull(fp.Rows(0).Item("DateofBirth")) Then
                                DtpDateOfBirth.Value = dsVisitorDetail.Tables(0).Rows(0)("DateofBirth")
                            End If
                            fp = Nothing
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmbVisitorName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVisitorName.KeyDown
    End Sub

    Private Sub cmbPersonTomeet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbPersonTomeet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.SelectedIndexChanged

    End Sub

    Private Sub cmbPersonTomeet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.GotFocus
        Call clsFuncObj.GetHelpMsg("H64", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbDepartment_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.GotFocus
        Call clsFuncObj.GetHelpMsg("H127", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbVisitorType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorType.GotFocus
        Call clsFuncObj.GetHelpMsg("H67", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbVisitType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitType.GotFocus
        Call clsFuncObj.GetHelpMsg("H68", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbPurpose_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPurpose.KeyDown
    End Sub

    Private Sub cmbPurpose_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.GotFocus
        Call clsFuncObj.GetHelpMsg("H69", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitDate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtVisitDate.MouseMove
        Call clsFuncObj.GetHelpMsg("H59", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitDate.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtVisitTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtVisitTime.MouseMove
        Call clsFuncObj.GetHelpMsg("H60", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitTime_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitTime.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCity.GotFocus
        Call clsFuncObj.GetHelpMsg("H111", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbCity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCity.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtPhone_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.GotFocus
        Call clsFuncObj.GetHelpMsg("H185", lblMessage, pnlMessage)
    End Sub

    Private Sub txtPhone_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbVisitorName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.GotFocus
        Call clsFuncObj.GetHelpMsg("H62", lblMessage, pnlMessage)
    End Sub

    Private Sub cmbVisitorName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtVisitorPhoneNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorPhoneNo.GotFocus
        Call clsFuncObj.GetHelpMsg("H63", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVisitorPhoneNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVisitorPhoneNo.LostFocus
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' On entry the text is selected from position 0 for a length taken from the control's ToString
    ''' result.
    ''' </summary>
    Private Sub numPersonsAccompanying_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPersonsAccompanying.Enter
        Me.numPersonsAccompanying.Select(0, Me.numPersonsAccompanying.ToString.Length)
    End Sub

    Private Sub numPersonsAccompanying_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPersonsAccompanying.GotFocus
        Call clsFuncObj.GetHelpMsg("H112", lblMessage, pnlMessage)
    End Sub

    Private Sub numPersonsAccompanying_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPersonsAccompanying.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtAlternatePerson_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAlternatePerson.MouseMove
        Call clsFuncObj.GetHelpMsg("H65", lblMessage, pnlMessage)
    End Sub

    Private Sub txtAlternatePerson_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlternatePerson.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbDepartment_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtExpectedDuration_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedDuration.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub dtgPersonsToMeet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPersonsToMeet.GotFocus
        ' The persons-to-meet grid reuses help code H64, the same code as the person-to-meet
        ' combo, so both show the same hint.
        Call clsFuncObj.GetHelpMsg("H64", lblMessage, pnlMessage)
    End Sub

    Private Sub dtgPersonsToMeet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPersonsToMeet.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub dtgPersonsToMeet_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgPersonsToMeet.MouseMove
        Call clsFuncObj.GetHelpMsg("H64", lblMessage, pnlMessage)
    End Sub

    Private Sub dtgPersonsToMeet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPersonsToMeet.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbVisitorType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorType.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbVisitType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitType.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbPurpose_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPurpose.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtVehicleDetails_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVehicleDetails.GotFocus
        Call clsFuncObj.GetHelpMsg("H113", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVehicleDetails_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVehicleDetails.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtMaterialsWithVisitor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialsWithVisitor.GotFocus
        Call clsFuncObj.GetHelpMsg("H114", lblMessage, pnlMessage)
    End Sub

    Private Sub txtMaterialsWithVisitor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialsWithVisitor.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtRemarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemarks.GotFocus
        Call clsFuncObj.GetHelpMsg("H115", lblMessage, pnlMessage)
    End Sub

    Private Sub txtRemarks_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemarks.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub PicVisitorPhoto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicVisitorPhoto.MouseMove
        Call clsFuncObj.GetHelpMsg("H70", lblMessage, pnlMessage)
    End Sub

    Private Sub PicVisitorPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicVisitorPhoto.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdInsertPhoto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsertPhoto.MouseMove
        Call clsFuncObj.GetHelpMsg("H71", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdPrint_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPrint.MouseMove
        Call clsFuncObj.GetHelpMsg("H117", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSave.MouseMove
        Call clsFuncObj.GetHelpMsg("H116", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        Call clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdInsertPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseLeave
        pnlMessage.Visible = False
        ' Leaving the button with the mouse restores the plain camera image even if the button
        ' still has focus. Enter and MouseHover set the highlighted image further down.
        cmdInsertPhoto.Image = My.Resources.camera
    End Sub

    Private Sub cmdPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Only the numeric keypad plus and minus keys (Keys.Add and Keys.Subtract) change the
    ''' duration, through CalculateExpectedDuration; the main-keyboard + and - keys don't trigger
    ''' it.
    ''' </summary>
    Private Sub txtExpectedDuration_KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpectedDuration.KeyDown
        If e.KeyCode = Keys.Add Then
            clsFuncObj.CalculateExpectedDuration("+", txtExpectedDuration)
        ElseIf e.KeyCode = Keys.Subtract Then
            clsFuncObj.CalculateExpectedDuration("-", txtExpectedDuration)
        End If
    End Sub


    Private Sub CMBMainDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMBMainDepartment.SelectedIndexChanged
        Dim ReadObj As Object

        ' An index of -1 means no selection, which happens while the list is being cleared or
        ' rebound, so nothing below runs.
        If CMBMainDepartment.SelectedIndex = -1 Then
        Else


            ' A department value of 0 lists every active user at site GI_SiteID. Any other value
            ' narrows the list to that DepartmentId.
            If CMBMainDepartment.SelectedValue = 0 Then
                Call clsProcObj.PopulateComboBox(cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & "  Order by EmpFullName", "EmpFullName", "UserId")
            Else
                Call clsProcObj.PopulateComboBox(cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & " and DepartmentId = " & CMBMainDepartment.SelectedValue & "Order by EmpFullName", "EmpFullName", "UserId")
            End If


            ' A value of 0 or below clears the meeting location by setting its value to -1. A
            ' positive value looks up the department's MeetingLocationID in tbl_Categories.
            If CMBMainDepartment.SelectedValue <= 0 Then
                Me.cmbMeetingLocation.SelectedValue = -1
            Else
                ReadObj = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Distinct isnull(MeetingLocationID,0) from tbl_Categories where categorytype = 'Department' and CategoryId = " & CMBMainDepartment.SelectedValue)
                ' ExecuteScalar returns Nothing when no row matches, and Convert.ToInt32(Nothing)
                ' gives 0, so a department with no category row selects location value 0.
                cmbMeetingLocation.SelectedValue = Convert.ToInt32(ReadObj)
            End If

            ' The main department choice is copied into cmbDepartment only when it is positive and
            ' that combo has items, which keeps the two department controls in step.
            If CMBMainDepartment.SelectedValue > 0 Then
                If cmbDepartment.Items.Count > 0 Then
                    cmbDepartment.SelectedValue = CMBMainDepartment.SelectedValue
                End If
            End If

            ' For a new record, any person left selected after the list is repopulated is cleared,
            ' along with both status labels, so the user has to choose again from the filtered
            ' list.
            If blnNewRec Then
                cmbPersonTomeet.SelectedIndex = -1
                lblAlternatePersonStatus.Text = ""
                lblPersonStatus.Text = ""
            End If
        End If
    End Sub

    Private Sub txtVisitorPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVisitorPhoneNo.KeyPress
        ' Only keys that Char.IsDigit or Char.IsNumber accept, plus backspace, reach the box;
        ' every other keystroke is marked handled and dropped. Pasted text does not go through
        ' KeyPress.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsNumber(e.KeyChar) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub btn_scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_scan.Click
        ' Scanning does nothing unless CALVAVEXLib.blnCardReader is set.
        If Not CALVAVEXLib.blnCardReader Then

        Else
            Dim str As String
            ' fs keeps the previous card image stream open, and it must be closed before
            ' display.jpeg can be deleted, because the file is still held open through it.
            If Not fs Is Nothing Then
                fs.Close()
                If File.Exists(Application.StartupPath & "\display.jpeg") Then
                    File.Delete(Application.StartupPath & "\display.jpeg")
                End If
            End If

            str = Application.StartupPath & "\display.jpeg"
            ' The fields that a card supplies are cleared first, so values from an earlier visitor
            ' don't stay next to the new card data when the card leaves a field empty.
            cmbOrganization.Text = ""
            cmbAddress.Text = ""
            cmbCity.Text = ""
            cmbVisitorName.Text = ""
            txtPhone.Text = ""
            txtVisitorPhoneNo.Text = ""
            Dim card As New ClsCardScanData()
            Dim frmScan As New frm_CardScan(card)
            ' ShowDialog blocks until the scan form closes, and the scan form fills the shared
            ' ClsCardScanData instance. The card fields are read only after that.
            frmScan.ShowDialog()

            cmbOrganization.Text = card.CompanyName
            ' The organisation change handler is called by hand, straight after the organisation
            ' text is set. The address, city and phones are written after it has run.
            Call cmbOrganization_SelectedIndexChanged(cmbOrganization, New System.EventArgs())
            cmbAddress.Text = card.Address
            cmbCity.Text = card.City
            cmbVisitorName.Text = card.VisitorName
            txtPhone.Text = card.CompanyPhone
            txtVisitorPhoneNo.Text = card.VisitorMobile
            ' display.jpeg is there only when a card was scanned. The stream is kept in fs and not
            ' closed here, because GDI+ needs the stream that an image was loaded from to stay open
            ' for as long as the image is in use.
            If File.Exists(str) Then
                fs = New FileStream(str, FileMode.Open, FileAccess.Read)
                picCardIMG.Image = Image.FromStream(fs)
            End If
            ' SelectedText replaces the selected part of the combo's edit text with the card's
            ' visitor type; it does not pick a list item by value.
            cmbVisitorType.SelectedText = card.VisitorType
            numPersonsAccompanying.Focus()
        End If
    End Sub

    Private Sub picCardIMG_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCardIMG.MouseEnter

    End Sub

    Private Sub cmdInsertPhoto_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Enter
        ' Keyboard focus and mouse hover show the highlighted camera image, and leaving by either
        ' path puts back the plain one, so the image reflects whichever happened last.
        cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub

    Private Sub cmdInsertPhoto_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Leave
        cmdInsertPhoto.Image = My.Resources.camera
    End Sub

    Private Sub cmdInsertPhoto_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseHover
        cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub

End Class
