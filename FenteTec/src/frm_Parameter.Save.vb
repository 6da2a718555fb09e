Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frm_Parameter
    Inherits System.Windows.Forms.Form

#Region "CmdSave Click"
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tran As SqlTransaction
        Dim sqlComm As SqlCommand
        Dim prmTemp As SqlParameter
        Dim prmParameters As SqlParameterCollection

        ' One-way SMS needs both the gateway user ID and the password; if either is blank, focus
        ' goes to the user ID field and nothing is saved.
        If rd1WaySMS.Checked = True Then
            If txtSMSPassword.Text.Trim = "" Or txtSMSUserID.Text.Trim = "" Then
                MsgBox("SMS Gateway Details Not Defined.", MsgBoxStyle.Information)
                txtSMSUserID.Focus()
                Exit Sub
            End If
        End If

        ' Two-way SMS goes through a modem, so a port and a baud rate must both be chosen; parity,
        ' data bit and stop bit are not checked here.
        If rd2waysms.Checked = True Then
            If cmbPort.Text.Trim.Length <= 0 Or cmbBaudRate.Text.Trim.Length <= 0 Then
                MsgBox("Modem Prot Details Not Defined.", MsgBoxStyle.Information)
                cmbPort.Focus()
                Exit Sub
            End If
        End If

        ' With directory login on, both the server address and the server name are required; the
        ' port may be left empty.
        If chkLDAP.Checked = True Then
            If txtLDAPServ.Text.Trim.Length <= 0 Or txtLDAPSvrNm.Text.Trim.Length <= 0 Then
                MsgBox("LDAP Server Details Not Defined.", MsgBoxStyle.Information)
                txtLDAPServ.Focus()
                Exit Sub
            End If
        End If

        ' This runs before ValidateControls, so the main form is enabled even if validation then
        ' fails; the three early exits above skip it.
        frm_Main.Enabled = True

        If ValidateControls() = True Then

            OpenConnection()

            ' The transaction is opened on the shared connection that OpenConnection prepares, and
            ' the stored procedure command is bound to both.
            tran = Cnn.BeginTransaction()
            sqlComm = New SqlCommand("USP_InsertParameters", Cnn, tran)

            'this is a stored procedure call...
            sqlComm.CommandType = CommandType.StoredProcedure

            Try

                'first add the return value!
                prmParameters = sqlComm.Parameters

                ' With Output direction, Value holds whatever the procedure writes back once the
                ' command has run; the preset stays only if nothing is written, and the later
                ' check acts only on 0.
                prmTemp = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                prmTemp.Value = 6
                prmTemp.Direction = ParameterDirection.Output
                prmParameters.Add(prmTemp)

                'add the input parameters
                prmParameters.Add(New SqlParameter("@uspCodeVersion", SqlDbType.VarChar, 20)).Value = "2.01 Release 19"
                ' These two values are fixed in code and sent unchanged on every save, whatever
                ' the user entered.
                prmParameters.Add(New SqlParameter("@uspDataVersion", SqlDbType.VarChar, 12)).Value = "Data63"
                prmParameters.Add(New SqlParameter("@uspCompanyName", SqlDbType.VarChar, 80)).Value = Trim(txtCompanyName.Text)
                ' The IIf yields the trimmed text; blank or whitespace-only input is sent as an
                ' empty string rather than a null, and the other text fields follow the same
                ' pattern.
                prmParameters.Add(New SqlParameter("@uspCompanyAddress", SqlDbType.VarChar, 255)).Value = IIf(IsDBNull(txtCompanyAddress.Text) Or Trim(txtCompanyAddress.Text) = "", "", Trim(txtCompanyAddress.Text))
                prmParameters.Add(New SqlParameter("@uspCompanyPhone", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtPhone.Text) Or Trim(txtPhone.Text) = "", "", Trim(txtPhone.Text))
                prmParameters.Add(New SqlParameter("@uspInstructions", SqlDbType.VarChar, 800)).Value = ""
                ' Val reads the leading number of the selected value, so "12abc" gives 12 and
                ' non-numeric text gives 0.
                prmParameters.Add(New SqlParameter("@ShortVisitorPassFormat", SqlDbType.SmallInt)).Value = Val(cmbSvisitorPass.SelectedValue)
                prmParameters.Add(New SqlParameter("@LongDurationVisitorPassFormat", SqlDbType.SmallInt)).Value = Val(cmbLVisitorPass.SelectedValue)
                prmParameters.Add(New SqlParameter("@VehiclePassFormat", SqlDbType.SmallInt)).Value = Val(cmbVehiclePass.SelectedValue)
                prmParameters.Add(New SqlParameter("@MaterialPassFormat", SqlDbType.SmallInt, 4)).Value = Val(cmbMaterialPrintFormat.SelectedValue)
                prmParameters.Add(New SqlParameter("@CreatorISAuth", SqlDbType.Bit, 1)).Value = chkAuthorizer.Checked
                prmParameters.Add(New SqlParameter("@NoOfAuth", SqlDbType.TinyInt, 4)).Value = nudreqAuth.Value
                prmParameters.Add(New SqlParameter("@ReqAuth", SqlDbType.TinyInt, 4)).Value = Val(cmbReqAuth.SelectedValue)
                ' Both conditions are evaluated (And does not short-circuit); bytes are sent only
                ' when the chosen file still exists and the picture box shows an image, otherwise
                ' the logo parameter carries Nothing.
                If IO.File.Exists(openLogo.FileName) = True And PicLogo.Image IsNot Nothing Then

                    ' The array is sized from the stream length and filled in one Read call, so
                    ' the whole file is loaded into memory before the save.
                    Dim fst As New FileStream(openLogo.FileName, FileMode.Open, FileAccess.Read)
                    Dim br As New BinaryReader(fst)
                    Dim img() As Byte
                    ReDim img(fst.Length - 1)
                    br.Read(img, 0, fst.Length)
                    prmParameters.Add(New SqlParameter("@uspCompanyLogo", SqlDbType.Image)).Value = img

                    fst.Close()
                Else
                    prmParameters.Add(New SqlParameter("@uspCompanyLogo", SqlDbType.Image)).Value = Nothing
                End If
                prmParameters.Add(New SqlParameter("@uspAuthorizationRequired", SqlDbType.Bit, 1)).Value = IIf(chkAuthorizationRequired.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@AutoAuthorizeIfoffline", SqlDbType.Bit, 1)).Value = IIf(chkOfflineAuthorize.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspLockNo", SqlDbType.VarChar, 30)).Value = IIf(IsDBNull(txtIPAddress.Text) Or Trim(txtIPAddress.Text) = "", "", Trim(txtIPAddress.Text)).ToString.Trim
                prmParameters.Add(New SqlParameter("@uspDesignationRequired", SqlDbType.Bit, 1)).Value = IIf(chkDesignation.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspPurposeRequired", SqlDbType.Bit, 1)).Value = IIf(chkPurpose.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspPurposeReadOnly", SqlDbType.Bit, 1)).Value = IIf(chkReadonly.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspAutoGenerateTokenNo", SqlDbType.Bit, 1)).Value = IIf(chkAutoGenerateToken.Checked = True, 1, 0)
                ' The two token radio buttons are sent as separate bits, so the procedure receives
                ' exactly one of them as 1 when either is selected.
                prmParameters.Add(New SqlParameter("@uspContinuousToken", SqlDbType.Bit, 1)).Value = IIf(rbTokenContinuous.Checked, 1, 0)
                prmParameters.Add(New SqlParameter("@uspStartNewToken", SqlDbType.Bit, 1)).Value = IIf(rbTokenStartFrom1.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspBroadcastUserStatus", SqlDbType.Bit, 1)).Value = IIf(chkBroadcast.Checked, 1, 0)
                prmParameters.Add(New SqlParameter("@uspMessageDisplayTime", SqlDbType.Int, 4)).Value = numDisplayTime.Value
                prmParameters.Add(New SqlParameter("@uspMessageHideTime", SqlDbType.Int, 4)).Value = numHideTime.Value
                prmParameters.Add(New SqlParameter("@uspReminderCount", SqlDbType.Int, 4)).Value = numRemindersCount.Value
                prmParameters.Add(New SqlParameter("@uspThroughNetwork", SqlDbType.Bit, 1)).Value = IIf(rdNetwork.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspThrough1WaySMS", SqlDbType.Bit, 1)).Value = IIf(rd1WaySMS.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspThrough2WaySMS", SqlDbType.Bit, 1)).Value = IIf(rd2waysms.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspAppCreateInfoMsg", SqlDbType.Bit, 1)).Value = IIf(chkSMSAPPInfo.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspAppCancelInfoMsg", SqlDbType.Bit, 1)).Value = IIf(chkSMSAppCancel.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspThankyouMsg", SqlDbType.Bit, 1)).Value = IIf(chkSMSThankyou.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspAuthoReqMsg", SqlDbType.Bit, 1)).Value = IIf(chkSMSAutho.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspWelComeMsg", SqlDbType.Bit, 1)).Value = IIf(chkSMSWelcome.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@uspSMSUserID", SqlDbType.VarChar, 75)).Value = IIf(IsDBNull(txtSMSUserID.Text) Or Trim(txtSMSUserID.Text) = "", "", Trim(txtSMSUserID.Text))
                prmParameters.Add(New SqlParameter("@uspSMSPassword", SqlDbType.VarChar, 25)).Value = IIf(IsDBNull(txtSMSPassword.Text) Or Trim(txtSMSPassword.Text) = "", "", Trim(txtSMSPassword.Text))
                prmParameters.Add(New SqlParameter("@uspSenderID1", SqlDbType.VarChar, 8)).Value = IIf(IsDBNull(txtSenderID1.Text) Or Trim(txtSenderID1.Text) = "", "", Trim(txtSenderID1.Text))
                prmParameters.Add(New SqlParameter("@uspSenderID2", SqlDbType.VarChar, 8)).Value = IIf(IsDBNull(txtSenderID2.Text) Or Trim(txtSenderID2.Text) = "", "", Trim(txtSenderID2.Text))
                prmParameters.Add(New SqlParameter("@uspCardScanner", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(cmbCardScan.Text) Or Trim(cmbCardScan.Text) = "", "", Trim(cmbCardScan.Text))
                prmParameters.Add(New SqlParameter("@uspSendCardIMG", SqlDbType.VarChar, 8)).Value = (chkCardAuthorization.Checked)
                prmParameters.Add(New SqlParameter("@uspStoreCardIMG", SqlDbType.VarChar, 8)).Value = (chkStoreCardImg.Checked)
                ' Any state other than rdDefault1 being checked, including neither button checked,
                ' makes sender 2 the default.
                If rdDefault1.Checked = True Then
                    prmParameters.Add(New SqlParameter("@uspDefaultSenderID", SqlDbType.TinyInt)).Value = 1
                Else
                    prmParameters.Add(New SqlParameter("@uspDefaultSenderID", SqlDbType.TinyInt)).Value = 2
                End If
                prmParameters.Add(New SqlParameter("@uspShowHelpMsges", SqlDbType.Bit, 1)).Value = IIf(chkShowHelpMsges.Checked = True, 1, 0)
                ' The network options are added only in network mode; otherwise these parameters
                ' are not sent at all. The response-time text is converted at execution, so a
                ' non-numeric entry fails there and is reported by the second block.
                If rdNetwork.Checked = True Then
                    prmParameters.Add(New SqlParameter("@uspNetSendSms", SqlDbType.Bit, 1)).Value = chkNetSendSms.Checked
                    prmParameters.Add(New SqlParameter("@uspNetNoResponseTime", SqlDbType.Int, 10)).Value = txtNetNoResponseTime.Text
                End If
                ' The modem, reply-keyword and two-way timing parameters exist only in two-way SMS
                ' mode, for the same reason as the network block above.
                If rd2waysms.Checked = True Then
                    prmParameters.Add(New SqlParameter("@uspport", SqlDbType.VarChar, 15)).Value = cmbPort.Text.Trim
                    prmParameters.Add(New SqlParameter("@uspbaudrate", SqlDbType.VarChar, 10)).Value = cmbBaudRate.Text.Trim
                    prmParameters.Add(New SqlParameter("@uspparity", SqlDbType.VarChar, 10)).Value = cmbParity.Text.Trim
                    prmParameters.Add(New SqlParameter("@uspdatabit", SqlDbType.VarChar, 10)).Value = cmbDataBit.Text.Trim
                    prmParameters.Add(New SqlParameter("@uspstopbit", SqlDbType.VarChar, 10)).Value = cmbStopBit.Text.Trim
                    prmParameters.Add(New SqlParameter("@uspallowvisitor", SqlDbType.VarChar, 10)).Value = txtallow.Text.Trim
                    prmParameters.Add(New SqlParameter("@usprejectvisitor", SqlDbType.VarChar, 10)).Value = txtreject.Text.Trim
                    prmParameters.Add(New SqlParameter("@uspSend2WaySMS", SqlDbType.Bit, 1)).Value = chkSend2WaySMS.Checked
                    prmParameters.Add(New SqlParameter("@uspSend2WayNoResponseTime", SqlDbType.Int, 10)).Value = txtSend2WayNoResponseTime.Text
                    prmParameters.Add(New SqlParameter("@uspSend2WayForTime", SqlDbType.Int, 10)).Value = txtSend2WayForTime.Text
                    prmParameters.Add(New SqlParameter("@uspReject", SqlDbType.Bit, 1)).Value = rdRejectVisitor.Checked
                    prmParameters.Add(New SqlParameter("@uspGateUserAllow", SqlDbType.Bit, 1)).Value = rdGateUserAllow.Checked
                    prmParameters.Add(New SqlParameter("@uspAllowResponse", SqlDbType.Bit, 1)).Value = chkAllowResponse.Checked
                    prmParameters.Add(New SqlParameter("@uspRejectResponse", SqlDbType.Bit, 1)).Value = chkRejectResponse.Checked
                End If
                ' The directory server fields are sent even when directory login is off, so the
                ' values typed in are stored either way.
                prmParameters.Add(New SqlParameter("@uspLDAPReq", SqlDbType.Bit, 1)).Value = IIf(chkLDAP.Checked = True, 1, 0)
                prmParameters.Add(New SqlParameter("@LDAPSERIP", SqlDbType.VarChar, 20)).Value = IIf(IsDBNull(txtLDAPServ.Text) Or Trim(txtLDAPServ.Text) = "", "", Trim(txtLDAPServ.Text))
                prmParameters.Add(New SqlParameter("@LDAPSERNM", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtLDAPSvrNm.Text) Or Trim(txtLDAPSvrNm.Text) = "", "", Trim(txtLDAPSvrNm.Text))
                prmParameters.Add(New SqlParameter("@LDAPPORT", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtldapport.Text) Or Trim(txtldapport.Text) = "", "", Trim(txtldapport.Text))
                prmParameters.Add(New SqlParameter("@ShowSecurityInUserList", SqlDbType.Bit, 1)).Value = chkShowSecurityInUserList.Checked

                ' This drops only the local reference; the collection stays attached to sqlComm,
                ' which is executed later.
                prmParameters = Nothing

            Catch ex As Exception

                ' A failure while building the parameters rolls back, reports the error, and
                ' removes this screen from Forms without disposing it.
                tran.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Forms.Remove(Me)
                Exit Sub

            End Try

            Try
                ' Column 0 holds the gate ID and column 1 the scanner name; appending "" turns a
                ' Nothing cell into an empty string. Each update receives only the connection
                ' string, not tran, so these rows are written independently of the transaction.
                For i As Integer = 0 To (dtgGate.RowCount - 1)
                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "update TBL_Gates set InstalledCardScan = @InstalledCardScan where GateID = @GateID", New SqlParameter("@InstalledCardScan", dtgGate.Item(1, i).Value & ""), New SqlParameter("@GateID", dtgGate.Item(0, i).Value))
                Next
                ' The gate rows are written before the procedure runs, so they stay saved even if
                ' this call throws.
                sqlComm.ExecuteNonQuery()
                tran.Commit()

                ' The shared flags are updated only after the procedure call returns without an
                ' exception, so a failed save leaves the current session's behaviour unchanged.
                blnAuthorizationRequired = chkAuthorizationRequired.Checked
                blnAutoAuthorizeIfOffline = chkOfflineAuthorize.Checked
                blnDesignationRequired = chkDesignation.Checked
                blnBroadcastRequired = chkBroadcast.Checked
                blnShowHelpMsges = chkShowHelpMsges.Checked
                blnPurposeRequired = chkPurpose.Checked
                blnPurposeReadOnly = chkReadonly.Checked
                blnAutoGenerateTokenNo = chkAutoGenerateToken.Checked
                blnLDAP = chkLDAP.Checked
                blnShowSecurityInUserList = chkShowSecurityInUserList.Checked

                ' The shared connection is closed only on this success path, after the flags are
                ' copied.
                Cnn.Close()

            Catch ex As Exception
                ' The form stays open here, so the user can correct the entries and save again.
                If tran.Connection IsNot Nothing Then tran.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        Else
            Exit Sub
        End If
        Try

            ' Only a zero result refreshes the settings and closes the screen; any other value
            ' leaves this form open with no message.
            If sqlComm.Parameters("@RETURNVALUE").Value = 0 Then
                Dim blnClosed As Boolean = True
                blnNewRec = False

                'Call this function to get the optional paramter values
                GetOptionalParameters()

                ' ctl is an Object, so Name and Text are resolved at run time and compared in
                ' upper case, which works for any form type kept in Forms.
                Dim ctl As Object

                For Each ctl In Forms

                    ' Pass entry, no-authorization and authorization screens, plus grid screens
                    ' titled Authorization or Gate Pass Entry, are closed so that none keeps
                    ' showing settings from before this save.
                    If UCase(ctl.name) = "FRM_GATEPASSENTRY" Or UCase(ctl.name) = "FRM_GATEPASSNOAUTHORIZATION" Or (UCase(ctl.Name) = "FRM_MASTERGRID" And (UCase(ctl.text) = "AUTHORIZATION" Or UCase(ctl.text) = "GATE PASS ENTRY")) Or UCase(ctl.Name) = "FRM_AUTHORIZATION" Then

                        'Close the form
                        ctl.dispose()
                        Forms.Remove(ctl)
                    End If
                Next ctl
                ctl = Nothing

                'Call the procedure to disable the pass if the security does not have rights
                frm_Main.SetMainFormRights()
                ' Visitor status colours are refreshed after the rights update and before this
                ' form is removed, while the new settings are already loaded.
                chkVisitorStatusColor()
                setVisitorStatusColor()
                ' Removing from Forms before Dispose keeps the shared list from holding a disposed
                ' screen.
                Forms.Remove(Me)
                DisposeWhenClosed(Me)
                Close()
            End If

        Catch ex As Exception
            ' Errors during the refresh are reported under this form's title and drop it from
            ' Forms; the settings are already saved at this point.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub

        End Try
        ' Reached after a successful save, and also when the return value was not 0, leaving the
        ' form open; only the local references are released.
        sqlComm = Nothing
        prmTemp = Nothing
    End Sub

#End Region


End Class
