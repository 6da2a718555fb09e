Option Compare Text

Imports System
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography.MD5CryptoServiceProvider
Imports System.DirectoryServices


Partial Public Class frm_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the settings form when it opens, in a fixed order. It first builds the combo lists,
    ''' the gate grid and the serial port list. If tbl_Parameters has a row, it copies that row into
    ''' the controls field by field and calls several CheckedChanged handlers directly, so dependent
    ''' controls match the loaded values. Next it paints the visitor-status colour boxes from
    ''' TBL_VISITORSTATUSCOLOR. Finally it removes tab pages and hides controls for modules whose
    ''' global flags are off. An exception while reading either table shows a message and leaves the
    ''' method early, skipping every later step.
    ''' </summary>
    Private Sub frm_Parameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '''Show Tooltips
        SetToolTip()
        pnlMessage.Visible = False
        ' The SelectedValue assignments below can only pick items that already exist in a list, so
        ' the lists are filled before the parameter row is read.
        FillComboLists()
        FillDataGrid()
        ' Only ports present on this machine are listed; a saved port missing from the list still
        ' appears, because the port box is set through Text further down.
        For Each str As String In System.IO.Ports.SerialPort.GetPortNames
            cmbPort.Items.Add(str)
        Next
        ' Default scanner name, kept only when no parameter row exists; with a row it is
        ' overwritten, and a null CardScanner gives an empty box.
        Me.cmbCardScan.Text = "Card Scan 700c"

        ' Only the first row the reader returns is used; the count check is what guarantees that
        ' Read finds a row.
        If clsFuncObj.getRecordCount("Select count(*) from tbl_Parameters") > 0 Then
            Dim drTemp As SqlDataReader = clsFuncObj.GetDataReader("Select * from tbl_Parameters")
            drTemp.Read()
            Try
                With drTemp
                    txtCompanyName.Text = clsFuncObj.NStr(.Item("CompanyName"))
                    txtCompanyAddress.Text = clsFuncObj.NStr(.Item("CompanyAddress"))
                    txtPhone.Text = clsFuncObj.NStr(.Item("CompanyPhone"))
                    txtIPAddress.Text = clsFuncObj.NStr(.Item("LockNo"))
                    ' Columns read with CBool or CDec, on this line and the block below, must be
                    ' non-null; a null throws, and the Catch shows the message and exits before
                    ' colours and tabs are set up.
                    chkAuthorizationRequired.Checked = CBool(.Item("AuthorizationRequired"))
                    '''Setting for offline authorizer
                    chkOfflineAuthorize.Checked = IIf(IsDBNull(.Item("AutoAuthorizeIfOffline")), False, .Item("AutoAuthorizeIfOffline"))
                    chkDesignation.Checked = CBool(.Item("DesignationRequired"))
                    chkBroadcast.Checked = CBool(.Item("BroadcastUserStatus"))
                    chkShowHelpMsges.Checked = CBool(.Item("ShowHelpMsges"))
                    numDisplayTime.Value = CDec(.Item("MessageDisplayTime"))
                    numHideTime.Value = CDec(.Item("MessageHideTime"))
                    numRemindersCount.Value = CDec(.Item("MessageReminderCount"))
                    ' These rows assume the format columns hold values present in the lists filled
                    ' earlier; an unmatched value leaves the selection unchanged.
                    cmbSvisitorPass.SelectedValue = .Item("VisitorPassFormat")
                    cmbVehiclePass.SelectedValue = .Item("VehiclePassFormat")
                    cmbLVisitorPass.SelectedValue = .Item("LongDurationVisitorPassFormat")

                    chkPurpose.Checked = CBool(.Item("PurposeRequired"))
                    chkReadonly.Checked = IIf(IsDBNull(.Item("PurposeReadOnly")), False, .Item("PurposeReadOnly"))
                    chkAutoGenerateToken.Checked = IIf(IsDBNull(.Item("AutoGenerateTokenNo")), False, .Item("AutoGenerateTokenNo"))
                    ' Setting Checked to the value it already has raises no CheckedChanged event,
                    ' so the handler is called by hand to bring the dependent controls in line
                    ' with the loaded value.
                    chkAutoGenerateToken_CheckedChanged(chkAutoGenerateToken, New System.EventArgs)
                    rbTokenContinuous.Checked = IIf(IsDBNull(.Item("ContinuousToken")), False, .Item("ContinuousToken"))
                    rbTokenStartFrom1.Checked = IIf(IsDBNull(.Item("StartNewToken")), False, .Item("StartNewToken"))
                    ' When neither token mode is stored as true, for example both null, Continuous
                    ' is selected so one mode is always chosen.
                    If (Not rbTokenContinuous.Checked) And (Not rbTokenStartFrom1.Checked) Then
                        rbTokenContinuous.Checked = True
                    End If
                    cmbMaterialPrintFormat.SelectedValue = .Item("MaterialPassFormat")
                    chkAuthorizer.Checked = IIf(IsDBNull(.Item("CreatorISAuth")), False, .Item("CreatorISAuth"))
                    ' A null NoOfAuth gives 1; a stored value outside the control's Minimum and
                    ' Maximum throws and ends loading through the Catch.
                    nudreqAuth.Value = IIf(IsDBNull(.Item("NoOfAuth")), 1, .Item("NoOfAuth"))
                    ' The list's IDs are text (AddReqAuth); under Mono a combo finds only a value of that type.
                    cmbReqAuth.SelectedValue = CStr(IIf(IsDBNull(.Item("ReqAuth")), 1, .Item("ReqAuth")))
                    ' A null DefaultSenderID selects the first sender; a stored 1 also selects it,
                    ' and any other value, such as 2 or 0, selects the second.
                    If Not IsDBNull(.Item("DefaultSenderID")) Then

                        If .Item("DefaultSenderID") = 1 Then
                            rdDefault1.Checked = True
                        Else
                            rdDefault2.Checked = True
                        End If
                    Else
                        rdDefault1.Checked = True
                    End If


                    chkSMSAPPInfo.Checked = IIf(IsDBNull(.Item("AppCreateInfoMsg")), False, .Item("AppCreateInfoMsg"))
                    chkSMSAppCancel.Checked = IIf(IsDBNull(.Item("AppCancelInfoMsg")), False, .Item("AppCancelInfoMsg"))
                    chkSMSThankyou.Checked = IIf(IsDBNull(.Item("ThankyouMsg")), False, .Item("ThankyouMsg"))
                    chkSMSAutho.Checked = IIf(IsDBNull(.Item("AuthoReqMsg")), False, .Item("AuthoReqMsg"))
                    chkSMSWelcome.Checked = IIf(IsDBNull(.Item("WelComeMsg")), False, .Item("WelComeMsg"))

                    txtSMSPassword.Text = IIf(IsDBNull(.Item("SMSPassword")), "", .Item("SMSPassword"))
                    txtSMSUserID.Text = IIf(IsDBNull(.Item("SMSUserID")), "", .Item("SMSUserID"))
                    txtSenderID1.Text = IIf(IsDBNull(.Item("SenderID1")), "", .Item("SenderID1"))
                    txtSenderID2.Text = IIf(IsDBNull(.Item("SenderID2")), "", .Item("SenderID2"))

                    Me.cmbCardScan.Text = IIf(IsDBNull(.Item("CardScanner")), "", .Item("CardScanner"))
                    chkCardAuthorization.Checked = IIf(IsDBNull(.Item("SendCardIMG")), 0, .Item("SendCardIMG"))
                    ' Runs after the card image flag is loaded, so the handler sees both the
                    ' authorization and card settings from the row.
                    chkAuthorizationRequired_CheckedChanged(chkAuthorizationRequired, New System.EventArgs)


                    rdNetwork.Checked = IIf(IsDBNull(.Item("ThroughNetwork")), False, .Item("ThroughNetwork"))
                    ' Called straight after ThroughNetwork is set and before the network SMS
                    ' fields are filled.
                    rdNetwork_CheckedChanged(rdNetwork, New System.EventArgs)
                    chkNetSendSms.Checked = IIf(IsDBNull(.Item("NetSendSms")), False, .Item("NetSendSms"))
                    txtNetNoResponseTime.Text = IIf(IsDBNull(.Item("NetNoResponseTime")), 0, .Item("NetNoResponseTime"))

                    rd1WaySMS.Checked = IIf(IsDBNull(.Item("Through1WaySMS")), False, .Item("Through1WaySMS"))
                    rd2waysms.Checked = IIf(IsDBNull(.Item("Through2WaySMS")), False, .Item("Through2WaySMS"))
                    ' Runs only after both SMS radio buttons are set, so the handler sees the
                    ' final choice.
                    rd2waysms_CheckedChanged(rd2waysms, New System.EventArgs)
                    chkSend2WaySMS.Checked = IIf(IsDBNull(.Item("Send2WaySMS")), 0, .Item("Send2WaySMS"))

                    txtSend2WayNoResponseTime.Text = IIf(IsDBNull(.Item("Send2WayNoResponseTime")), 0, .Item("Send2WayNoResponseTime"))
                    txtSend2WayForTime.Text = IIf(IsDBNull(.Item("Send2WayForTime")), 0, .Item("Send2WayForTime"))
                    rdGateUserAllow.Checked = IIf(IsDBNull(.Item("GateUserAllow")), 0, .Item("GateUserAllow"))
                    rdRejectVisitor.Checked = IIf(IsDBNull(.Item("Reject")), 0, .Item("Reject"))

                    ' Runs once the two-way response times and gate-user and reject options are in
                    ' place, so it works on the loaded values.
                    chkSend2WaySMSNoResponse_CheckedChanged(chkNetSendSms, New System.EventArgs)

                    ' Serial settings are set through Text, so a stored value missing from a list
                    ' still shows; nulls fall back to COM1, None, 9600, 8 and 1.
                    Me.cmbPort.Text = IIf(IsDBNull(.Item("port")), "COM1", .Item("port"))
                    Me.cmbParity.Text = IIf(IsDBNull(.Item("parity")), "None", .Item("parity"))
                    Me.cmbBaudRate.Text = IIf(IsDBNull(.Item("baudrate")), "9600", .Item("baudrate"))
                    Me.cmbDataBit.Text = IIf(IsDBNull(.Item("databit")), "8", .Item("databit"))
                    Me.cmbStopBit.Text = IIf(IsDBNull(.Item("stopbit")), "1", .Item("stopbit"))

                    ' A null allowvisitor gives "Yes" and a null rejectvisitor gives "No".
                    Me.txtallow.Text = IIf(IsDBNull(.Item("allowvisitor")), "Yes", .Item("allowvisitor"))
                    Me.txtreject.Text = IIf(IsDBNull(.Item("rejectvisitor")), "No", .Item("rejectvisitor"))


                    chkStoreCardImg.Checked = IIf(IsDBNull(.Item("StoreCardIMG")), 0, .Item("StoreCardIMG"))
                    ' Called directly for the same reason as the other handlers, since an
                    ' unchanged Checked raises no event.
                    chkStoreCardImg_CheckedChanged(chkStoreCardImg, New System.EventArgs)
                    chkAllowResponse.Checked = IIf(IsDBNull(.Item("AllowResponse")), False, .Item("AllowResponse"))
                    chkRejectResponse.Checked = IIf(IsDBNull(.Item("RejectResponse")), False, .Item("RejectResponse"))

                    ' Runs after every handler above, so with authorization off the network SMS
                    ' option and its no-response time stay disabled whatever those handlers set.
                    If Not chkAuthorizationRequired.Checked Then
                        chkNetSendSms.Enabled = False
                        txtNetNoResponseTime.Enabled = False
                    End If

                    chkLDAP.Checked = IIf(IsDBNull(.Item("LDAPReq")), 0, .Item("LDAPReq"))
                    ' The LDAP handler runs before the server fields are filled, so it acts on the
                    ' flag alone.
                    chkLDAP_CheckedChanged(chkLDAP, New System.EventArgs)
                    txtLDAPServ.Text = IIf(IsDBNull(.Item("LDAPSERIP")), "", .Item("LDAPSERIP"))
                    txtLDAPSvrNm.Text = IIf(IsDBNull(.Item("LDAPSERNM")), "", .Item("LDAPSERNM"))
                    txtldapport.Text = IIf(IsDBNull(.Item("LDAPPort")), "", .Item("LDAPPort"))


                    ' Unlike the other flags, a null here defaults to checked.
                    chkShowSecurityInUserList.Checked = IIf(IsDBNull(.Item("ShowSecurityInUserList")), 1, .Item("ShowSecurityInUserList"))

                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                drTemp.Close()
                Exit Sub
            End Try
            ' The logo comes from its own query and is loaded only when the row was read without
            ' error.
            clsProcObj.ShowImageInPictureBox(PicLogo, "Select CompanyLogo from tbl_Parameters where companyLogo is not null", "CompanyLogo")
            drTemp.Close()
            drTemp = Nothing

        Else
            ' With no parameter row the company fields start blank, and authorization starts as
            ' required.
            Me.txtCompanyName.Text = Nothing
            Me.txtCompanyAddress.Text = Nothing
            Me.txtPhone.Text = Nothing
            Me.chkAuthorizationRequired.Checked = True
        End If


        ' Column 1 holds a status code and column 2 a colour name that ColorConverter turns into a
        ' Color. Codes matching no branch are ignored. A colour string the converter cannot parse
        ' throws and exits before the module tabs are set up.
        If clsFuncObj.getRecordCount("SELECT count(*) FROM TBL_VISITORSTATUSCOLOR") > 0 Then
            Dim clrConverter As New ColorConverter
            Dim drTemp As SqlDataReader
            drTemp = clsFuncObj.GetDataReader("SELECT * FROM TBL_VISITORSTATUSCOLOR")
            Try
                With drTemp
                    While .Read
                        If .GetValue(1) = VisitorStatus.Inside Then
                            ' Fore and back colour are set to the same value, so the box acts as a
                            ' colour swatch and its text blends in.
                            Me.txtVisitorStatusInside.Text = .GetValue(2)
                            Me.txtVisitorStatusInside.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusInside.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        ElseIf .GetValue(1) = VisitorStatus.MeetingOver Then
                            Me.txtVisitorStatusMeetingOver.Text = .GetValue(2)
                            Me.txtVisitorStatusMeetingOver.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusMeetingOver.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        ElseIf .GetValue(1) = VisitorStatus.Left Then
                            Me.txtVisitorStatusLeft.Text = .GetValue(2)
                            Me.txtVisitorStatusLeft.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusLeft.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        ElseIf .GetValue(1) = VisitorStatus.Overstaying Then
                            Me.txtVisitorStatusOverStaying.Text = .GetValue(2)
                            Me.txtVisitorStatusOverStaying.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusOverStaying.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        ElseIf .GetValue(1) = VisitorStatus.Rejected Then
                            Me.txtVisitorStatusRejected.Text = .GetValue(2)
                            Me.txtVisitorStatusRejected.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusRejected.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        ElseIf .GetValue(1) = VisitorStatus.Waiting Then
                            Me.txtVisitorStatusWaiting.Text = .GetValue(2)
                            Me.txtVisitorStatusWaiting.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusWaiting.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        ElseIf .GetValue(1) = VisitorStatus.PreApproved Then
                            Me.txtVisitorStatusPreApproved.Text = .GetValue(2)
                            Me.txtVisitorStatusPreApproved.ForeColor = clrConverter.ConvertFrom(.GetValue(2))
                            Me.txtVisitorStatusPreApproved.BackColor = clrConverter.ConvertFrom(.GetValue(2))
                        End If
                    End While
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            Finally
                drTemp.Close()
            End Try
        End If
        'Material
        If blnMaterialIO = True Then
            ' Calling Show on a TabPage does not add or remove its tab; only Remove in the branch
            ' below takes the tab out of the strip.
            Me.TabControl1.TabPages.Item("Material").Show()
        Else
            ' Pages are looked up by their Name key, so each key string must match the page's Name
            ' exactly, including "Vechile" below.
            TabControl1.TabPages.Item("Material").Hide()
            Material.Hide()
            TabControl1.TabPages.Remove(Material)
        End If
        'SMS
        If bln1WaySMS = True Then
            Me.TabControl1.TabPages.Item("SMS").Show()
        Else
            TabControl1.TabPages.Item("SMS").Hide()
            SMS.Hide()
            TabControl1.TabPages.Remove(SMS)
        End If

        'modem

        If bln2WaySMS = True Then
            Me.TabControl1.TabPages.Item("modem").Show()
        Else
            TabControl1.TabPages.Item("modem").Hide()
            Modem.Hide()
            TabControl1.TabPages.Remove(Modem)
        End If

        'Vehicle
        If blnVehicleMod = True Then
            Me.TabControl1.TabPages.Item("Vechile").Show()
        Else
            TabControl1.TabPages.Item("Vechile").Hide()
            Vechile.Hide()
            TabControl1.TabPages.Remove(Vechile)
        End If

        'Card Scanner
        If blnCardReader = True Then

            ' With a card reader the page is shown without looking it up in TabPages.
            CardScan.Show()
        Else
            TabControl1.TabPages.Item("CardScan").Hide()
            CardScan.Hide()
            TabControl1.TabPages.Remove(CardScan)
        End If
        ' The authorization module governs the broadcast option, the LDAP fields, the Autho tab,
        ' and the colour rows for meeting-over, rejected and waiting visitors.
        If blnAuthorizationMod = True Then
            chkBroadcast.Visible = True

            chkLDAP.Visible = True
            lblSerIp.Visible = True
            txtLDAPServ.Visible = True
            lblldapport.Visible = True
            txtldapport.Visible = True
            lblSerName.Visible = True
            txtLDAPSvrNm.Visible = True

            Me.Autho.Show()
            Label17.Visible = True
            txtVisitorStatusMeetingOver.Visible = True
            btnVisitorStatusMeetingOver.Visible = True
            Label15.Visible = True
            txtVisitorStatusRejected.Visible = True
            btnVisitorStatusRejected.Visible = True
            Label12.Visible = True
            txtVisitorStatusWaiting.Visible = True
            btnVisitorStatusWaiting.Visible = True

        Else
            chkBroadcast.Visible = False
            chkLDAP.Visible = False
            lblSerIp.Visible = False
            txtLDAPServ.Visible = False
            lblldapport.Visible = False
            txtldapport.Visible = False
            lblSerName.Visible = False
            txtLDAPSvrNm.Visible = False

            ' Unlike the other module pages, Autho is removed without first being looked up by
            ' name.
            Autho.Hide()
            TabControl1.TabPages.Remove(Autho)
            Label17.Visible = False
            txtVisitorStatusMeetingOver.Visible = False
            btnVisitorStatusMeetingOver.Visible = False
            Label15.Visible = False
            txtVisitorStatusRejected.Visible = False
            btnVisitorStatusRejected.Visible = False
            Label12.Visible = False
            txtVisitorStatusWaiting.Visible = False
            btnVisitorStatusWaiting.Visible = False
        End If

        ' The grid was filled by FillDataGrid at the start; clearing here means no gate row starts
        ' selected.
        dtgGate.ClearSelection()
        ' The form is added to Forms only when loading ran to the end; both Exit Sub paths above
        ' return before this line.
        Forms.Add(Me)

    End Sub


End Class
