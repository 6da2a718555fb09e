Option Compare Text
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Net
Imports System.ComponentModel

''' <summary>
''' Window where a host answers one pending visitor request. The caller must set intTranId before
''' the form loads, because every query in Load, the buttons and the history grid is keyed on it.
''' Allow, Do Not Allow and Forward each send a message to another workstation, write a row to the
''' response history, then remove the form from the shared Forms collection and close it.
''' </summary>
Public Class frm_AuthorizationRequest
    ''' <summary>
    ''' Helper objects used for SQL execution, combo and grid filling, image loading and sending
    ''' messages over the network.
    ''' </summary>
    Dim clsProcObj As clsProcedures = New clsProcedures
    Dim clsFuncObj As clsFunctions = New clsFunctions
    ''' <summary>
    ''' Transaction being decided. It is concatenated straight into the SQL text, so it must be
    ''' assigned before Show is called.
    ''' </summary>
    Public intTranId As Integer
    Public strGateUser As String

    Private Sub frm_AuthorizationRequest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnHasImagePic As Boolean

        ' Order matters: the meeting-location combo must be filled before FillData sets its
        ' SelectedValue. Otherwise the stored location id has no matching item and nothing gets
        ' selected.
        FillComboListBoxes()
        FillGrid()
        FillData()

        ' Applies only when the current user is a gate user and the Through1WaySMS parameter is
        ' on. In that case the request details and the Forward checkbox are locked, leaving only
        ' Response and the two decision buttons usable.
        If blnIsGateUser And _
            SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, _
        "Select isnull(Through1WaySMS,0) from TBL_Parameters ") Then
            txtVisitorName.Enabled = False
            txtOrganization.Enabled = False
            txtExpectedDuration.Enabled = False
            txtPurpose.Enabled = False
            txtVisitorPhoneNo.Enabled = False
            txtVisitorType.Enabled = False
            txtVisitType.Enabled = False
            cmbMeetingLocation.Enabled = False
            chkForwardTo.Enabled = False

            ' Compares the stored VisitDate with today's server date formatted as dd-MMM-yyyy.
            ' Under Option Compare Text the comparison ignores case. Allow stays disabled for any
            ' visit not dated today.
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, _
                          "Select VisitDate from TBL_Transaction where tranid =  " & intTranId) <> CType(GetServerTime(), Date).ToString("dd-MMM-yyyy") Then
                cmdAllow.Enabled = False
            End If
        End If


        ' Shrinks the form at load. CheckBoxHistory later grows it by PanelHistory.Height when the
        ' history is shown and shrinks it again when hidden.
        Me.Height = Me.Height - 118
        txtResponse.Focus()
        'Fill Images
        Call clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "Select VisitorPhoto from tbl_VisitorMaster VM, tbl_Transaction TR where VM.VisitorPhoto is not null and TR.VisitorId = VM.VisitorId and TR.TranId = " + intTranId.ToString, "VisitorPhoto")
        Call clsProcObj.ShowImageInPictureBox(PicCardImg, "Select VisitorCard from tbl_VisitorMaster VM, tbl_Transaction TR where VM.VisitorCard is not null and TR.VisitorId = VM.VisitorId and TR.TranId = " + intTranId.ToString, "VisitorCard")
        ' The query returns a bit, 1 when TBL_VisitorPhotos has at least one row for this
        ' transaction and 0 otherwise. That bit decides whether the extra-images button is
        ' enabled, e.g. 3 rows gives 1, so the button is enabled.
        blnHasImagePic = clsFuncObj.FindFieldValue("Select Cast (Case When Count(*)>0 then 1 Else 0 End as Bit) as HasImages from TBL_VisitorPhotos where TransID=" & intTranId.ToString, "HasImages")
        btnViewImges.Enabled = blnHasImagePic

        'Display CardImage If StoreCARDIMG is On
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, " Select isnull(StoreCardIMG,0) from TBL_Parameters ") Then PicCardImg.Visible = True


        ' Registers this window in the shared Forms collection. The Closing handler and each
        ' decision button remove it again.
        Forms.Add(Me)

    End Sub

    ''' <summary>
    ''' Reads the single joined row for the transaction and copies each column into the read-only
    ''' boxes. DBNull values become empty strings.
    ''' </summary>
    Private Sub FillData()
        Dim dtrData As SqlDataReader
        dtrData = clsFuncObj.GetDataReader("Select VM.VisitorName as 'Visitor Name'," & _
                                           " VM.VisitorPhone as 'Visitor Phone'," & _
                                           "EX.ExtCompanyName as 'Organization'," & _
                                           "TR.ExpectedDuration as 'Expected Duration'," & _
                                           "TR.MeetingLocation," & _
                                           "CR2.CategoryName as 'Visitor Type' , " & _
                                           "CR3.CategoryName as 'Visit Type'," & _
                                           "TR.Purpose,TR.TranId from tbl_Transaction TR " & _
                                           "left join tbl_VisitorMaster VM on  " & _
                                           "TR.VisitorId=VM.VisitorId left join " & _
                                           "tbl_ExternalCompany EX on EX.ExtCompanyId = " & _
                                           "TR.VisitorCompanyId left join  " & _
                                           "tbl_Categories CR2 on TR.VisitorTypeId = " & _
                                           "CR2.Categoryid left join tbl_Categories " & _
                                           "CR3 on TR.VisitTypeId = CR3.Categoryid " & _
                                           "where TranId = " & intTranId)

        Try
            With dtrData
                If .HasRows Then
                    .Read()
                    txtVisitorName.Text = IIf(IsDBNull(.Item("Visitor Name")), "", .Item("Visitor Name"))
                    txtVisitorPhoneNo.Text = IIf(IsDBNull(.Item("Visitor Phone")), "", .Item("Visitor Phone"))
                    txtOrganization.Text = IIf(IsDBNull(.Item("Organization")), "", .Item("Organization"))
                    txtExpectedDuration.Text = IIf(IsDBNull(.Item("Expected Duration")), "", .Item("Expected Duration"))
                    ' Assigned without a DBNull check. The value must match a CategoryId already
                    ' loaded into cmbMeetingLocation.
                    cmbMeetingLocation.SelectedValue = .Item("MeetingLocation")
                    txtVisitorType.Text = IIf(IsDBNull(.Item("Visitor Type")), "", .Item("Visitor Type"))
                    txtVisitType.Text = IIf(IsDBNull(.Item("Visit Type")), "", .Item("Visit Type"))
                    txtPurpose.Text = IIf(IsDBNull(.Item("Purpose")), "", .Item("Purpose"))
                    txtResponse.Text = ""
                Else
                    clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intTranId & ",'" & "Filling data in Authorization Request Form" & "','Data Reader Has No rows','" & Me.Text & "','Check the code for Filling data while loading the authorization request form.','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")
                End If
                dtrData.Close()
                dtrData = Nothing
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            ' Single quotes in the error message and stack trace are doubled so that the INSERT
            ' literal stays valid.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intTranId & ",'" & "Filling data in Authorization Request Form" & "','" & Replace(ex.Message, "'", "''") & "','" & Me.Text & "','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")

        Finally
            dtrData = Nothing
        End Try

    End Sub

    Private Sub FillComboListBoxes()

        ' Lists meeting locations by name, with the CategoryId as the value. FillData and
        ' UpdateRequest rely on that id.
        clsProcObj.PopulateComboBox(cmbMeetingLocation, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName", "CategoryName", "CategoryId")

    End Sub

    Private Sub frm_AuthorizationRequest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Enter in any control moves focus to the next control instead of
        ' acting on it.
        If e.KeyCode = Windows.Forms.Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub frm_AuthorizationRequest_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Forms.Remove(Me)
    End Sub

    Private Sub cmdDoNotAllow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDoNotAllow.Click
        Dim strRes As String = txtResponse.Text
        Dim strSqlCmd As String = ""

        ' Finds the address of the active gate user who created the transaction, using the UserID
        ' column on TBL_Transaction. The rejection is sent there.
        strSqlCmd = " select IPAddress from tbl_Users where IsGateUser=1 and StatusId=1 " & _
        " and  UserID = (Select UserID from dbo.TBL_Transaction where TranID = " & intTranId.ToString & ")"

        ' The message is a fixed code, Chr(255), the text, Chr(255), and the transaction id. For
        ' example, name X, response "busy" and id 42 give the text "Do not allow X (busy)". When
        ' the response is blank the bracket part is left out.
        SendReponse("1100110011" & Chr(255) & "Do not allow " & txtVisitorName.Text & IIf(txtResponse.Text = "", "", " (" & txtResponse.Text & ")") & Chr(255) & intTranId, False, clsFuncObj.FindFieldValue(strSqlCmd, "IPAddress"))

        ' strRes was captured before SendReponse ran, so the history row records the response text
        ' as the host typed it.
        SendRecordInResponse("Authorization request rejected", strRes)

        Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the database side of an allow or reject decision and then notifies the gate. The status
    ''' becomes 32 when blnAllow is True and 31 otherwise. The response is upserted into
    ''' tbl_TransactionSub, AuthoRequest is cleared, MainEmpToMeetId is set to the current user, and
    ''' this user's inbox entry is deleted. The network send comes last, so the database is already
    ''' updated when the gate receives it.
    ''' </summary>
    Private Sub SendReponse(ByVal strMessage As String, ByVal blnAllow As Boolean, ByVal strTargetIPAddress As String)

        Try
            clsProcObj.ExecuteSQL("Update tbl_Transaction set  VisitorStatusId =" & IIf(blnAllow, "32", "31") & " Where TranId = " & intTranId)

            ServiceLog.LogInfo(" SendReponse at frmAuthorization Request. Visitor Status update ")

            If txtResponse.Text.Trim Is Nothing = False Then

                ' Updates the existing tbl_TransactionSub row when one exists, otherwise inserts
                ' one, so each transaction keeps a single response row.
                If clsFuncObj.getRecordCount("Select count(*) from tbl_TransactionSub Where TranId = " & intTranId) > 0 Then
                    clsProcObj.ExecuteSQL("Update tbl_TransactionSub set  Response ='" + txtResponse.Text.Trim.Replace("'", "''") + "' Where TranId = " & intTranId)
                Else
                    clsProcObj.ExecuteSQL("Insert Into  tbl_TransactionSub(TranId,Response) values(" & intTranId & ",'" & txtResponse.Text.Trim.Replace("'", "''") & "')")
                End If
            End If
            ServiceLog.LogInfo(" SendReponse at frmAuthorization Request. Response Done ")

            clsProcObj.ExecuteSQL("Update tbl_Transaction set AuthoRequest = 0 ,MainEmpToMeetId = " + myUserId.ToString & " Where TranId= " + intTranId.ToString)

            ServiceLog.LogInfo(" SendReponse at frmAuthorization Request. AuthoRequest = 0 ")

            If clsFuncObj.getRecordCount("Select count(*) from tbl_VisitorInbox where TranId=" & intTranId & " and userid = " & myUserId) > 0 Then clsProcObj.ExecuteSQL("Delete from tbl_VisitorInbox where TranId=" + intTranId.ToString & " and userid = " & myUserId)
            ServiceLog.LogInfo(" Message for SendDataToRemoteMachine at frmAuthorization Request. " + strMessage + " Ipaddress " & strTargetIPAddress)
            ' A failure in any earlier statement jumps to the Catch and skips this send. The error
            ' is only logged and the user sees no message.
            clsProcObj.SendDataToRemoteMachine(strMessage, strTargetIPAddress)

        Catch ex As Exception
            ServiceLog.LogInfo(" Error SendReponse at frmAuthorization Request. cmdAllow_Click - . " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Checking Forward fills the colleague list and swaps the two decision buttons for the Forward
    ''' button. Unchecking restores them.
    ''' </summary>
    Private Sub chkForwardTo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkForwardTo.CheckedChanged
        If chkForwardTo.Checked Then
            ' A gate user can only forward to other gate users at the same site, and other users
            ' only to non-gate users. In both cases the current user and users with StatusId 2 are
            ' excluded.
            If clsFuncObj.FindFieldValue("Select IsGateUser from tbl_Users where UserId=" + myUserId.ToString + " and SiteID = " & GI_SiteID, "IsGateUser") Then
                clsProcObj.PopulateComboBox(cmbForwardTo, "Select UserId, EmpFullName from tbl_Users " & _
                                                            "where IsGateUser = 1 and StatusId <> 2 and " & _
                                                            "userid <> " & myUserId & " and " & _
                                                            "SiteID = " & GI_SiteID & _
                                                            " Order by EmpFullName", _
                                                            "EmpFullName", _
                                                            "UserId")
            Else
                clsProcObj.PopulateComboBox(cmbForwardTo, "Select UserId, EmpFullName from tbl_Users " & _
                                                        "where IsGateUser = 0 and StatusId <> 2 and " & _
                                                        "userid <> " & myUserId & " and " & _
                                                        "SiteID = " & GI_SiteID & _
                                                        " Order by EmpFullName", _
                                                        "EmpFullName", _
                                                        "UserId")
            End If
            cmbForwardTo.Visible = True
            cmdForward.Visible = True
            cmdAllow.Enabled = False
            cmdDoNotAllow.Enabled = False
        Else
            cmbForwardTo.Visible = False
            cmdForward.Visible = False
            cmdAllow.Enabled = True
            cmdDoNotAllow.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the host's edits to expected duration and meeting location before the request is
    ''' allowed.
    ''' </summary>
    Private Sub UpdateRequest(ByVal TrID As Integer)
        Dim sqlstement As String = ""
        Try
            sqlstement = "Update TBL_Transaction Set ExpectedDuration='{1}',MeetingLocation={2} Where TranID={0}"
            ' Placeholders are {0} transaction id, {1} duration and {2} location id. The masked
            ' text "01:30" is stored as "01:30:00", and an empty box is stored as "00:00".
            sqlstement = String.Format(sqlstement, TrID, CType(IIf(Trim(txtExpectedDuration.Text) = "", "00:00", Trim(txtExpectedDuration.Text) + ":00"), String), Val(cmbMeetingLocation.SelectedValue))
            clsProcObj.ExecuteSQL(sqlstement)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdAllow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAllow.Click

        ServiceLog.LogInfo(" Transaction ID Recieved At frmAuthorization Request. cmdAllow_Click - . " + intTranId.ToString)
        ' Runs before the response is sent, so the transaction already carries the edited duration
        ' and location when the gate acts on it.
        UpdateRequest(intTranId)
        Dim strRes As String = txtResponse.Text
        Dim strSqlCmd As String = ""

        ' Same gate-user address lookup as Do Not Allow. The lookup runs twice below, once for
        ' logging and once for the send.
        strSqlCmd = " select IPAddress from tbl_Users where IsGateUser=1 and StatusId=1 " & _
        " and  UserID = (Select UserID from dbo.TBL_Transaction where TranID = " + intTranId.ToString() + ")"

        ServiceLog.LogInfo(" Query For Getting IpAddress at frmAuthorization Request. cmdAllow_Click - . " + strSqlCmd)
        ServiceLog.LogInfo("Response String 1100110011" & Chr(255) & "Allow " & txtVisitorName.Text & IIf(txtResponse.Text = "", "", " (" & txtResponse.Text & ")") & Chr(255) & intTranId)
        ServiceLog.LogInfo("Response Send To Ip Address " & clsFuncObj.FindFieldValue(strSqlCmd, "IPAddress"))
        ' Same message layout as the rejection, with "Allow" in place of "Do not allow". Passing
        ' True sets the visitor status to 32.
        SendReponse("1100110011" & Chr(255) & "Allow " & txtVisitorName.Text & IIf(txtResponse.Text = "", "", " (" & txtResponse.Text & ")") & Chr(255) & intTranId, True, clsFuncObj.FindFieldValue(strSqlCmd, "IPAddress"))

        SendRecordInResponse("Authorization request accepted", strRes)

        Try
            ' In one-way SMS mode a gate user also gets the gate-pass entry window. It opens
            ' modally on this transaction in modify mode, with the shared blnNewRec flag cleared,
            ' before this form closes.
            If blnIsGateUser And _
            SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(Through1WaySMS,0) from TBL_Parameters ") Then

                blnNewRec = False
                With frm_GatePassEntry
                    .intRowId = intTranId
                    .blnAllowModify = True
                    .ShowInTaskbar = False
                    .ShowDialog(Me)
                End With
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Forms.Remove(Me)
        Me.Close()

    End Sub

    Private Sub cmdForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdForward.Click

        ' Forwarding requires a selected colleague. Without one, message E14 is shown and the form
        ' stays open.
        If cmbForwardTo.SelectedValue IsNot Nothing Then
            ' The forward message puts the transaction id second, unlike allow and reject. A blank
            ' response becomes "You have a Visitor [Forwarded by : name]", while a typed one
            ' becomes "response :- current user". It goes to the selected colleague's address, and
            ' the transaction status is not changed.
            clsProcObj.SendDataToRemoteMachine("1010101010" & Chr(255) & intTranId & Chr(255) & IIf(txtResponse.Text Is Nothing Or txtResponse.Text.Trim = "", "You have a Visitor [Forwarded by : " & clsFuncObj.FindFieldValue("Select EmpFullName from tbl_Users where userId = " + myUserId.ToString, "EmpFullName") & "]", txtResponse.Text.Trim + " :- " + strCurrentUser), _
                                               clsFuncObj.FindFieldValue("Select IPAddress from tbl_Users where StatusId <> 2 and UserId =" & cmbForwardTo.SelectedValue, _
                                                                        "IPAddress"))

            ' Forwarding leaves only this history row. The transaction tables stay as they were,
            ' because SendReponse is not called.
            SendRecordInResponse("Authorization request forwarded", txtResponse.Text)

        Else
            MsgBox(clsFuncObj.GetErrorMsg("E14"), MsgBoxStyle.Information, strGlbApplicationName)
            Exit Sub
        End If

        Forms.Remove(Me)
        Me.Close()

    End Sub

    Private Sub cmbForwardTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbForwardTo.GotFocus
        ' Passes the shared blnNewRec flag to the combo-opening helper whenever the colleague list
        ' gets focus.
        clsProcObj.OpenComboControl(cmbForwardTo, blnNewRec)
    End Sub

    Private Sub CheckBoxHistory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHistory.CheckedChanged
        If CheckBoxHistory.Checked Then
            ' The form grows by exactly the panel's height, and the unchecked branch removes the
            ' same amount, so repeated toggling leaves the size unchanged. The grid is reloaded
            ' each time it is shown.
            Me.Height = Me.Height + PanelHistory.Height
            PanelHistory.Visible = True
            FillGrid()
        Else
            Me.Height = Me.Height - PanelHistory.Height
            PanelHistory.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every TBL_Response row for the transaction, which holds the history written by
    ''' SendRecordInResponse.
    ''' </summary>
    Private Sub FillGrid()
        Dim strSql As String
        strSql = "Select TranId, ResDate as 'Date' , ResTime as 'Time' , ResponseUser as 'User' , " & _
                    "ResDescp as 'Description' , ResAction as 'Action' from TBL_Response Where TranId = " & intTranId
        clsProcObj.FillGrid(dtgHistory, strSql)
    End Sub

    ''' <summary>
    ''' Adds one history row through the Pr_Response stored procedure, using the shared connection
    ''' opened here. ResId is passed as 0.
    ''' </summary>
    Private Sub SendRecordInResponse(ByVal strAction As String, ByVal Response As String)

        Dim strResDate, strResTime As String
        Dim cmdtranx As SqlCommand

        strResDate = CType(GetServerTime(), Date).ToString("dd-MMM-yyyy")
        strResTime = CType(GetServerTime(), Date).ToString("hh:mm:ss tt")

        OpenConnection()
        cmdtranx = New SqlCommand("Pr_Response", Cnn)
        cmdtranx.CommandType = CommandType.StoredProcedure

        Try
            With cmdtranx.Parameters
                .Add(New SqlParameter("@ResId", SqlDbType.Int)).Value = 0
                .Add(New SqlParameter("@TranId", SqlDbType.Int)).Value = intTranId
                .Add(New SqlParameter("@ResDate", SqlDbType.VarChar, 15)).Value = strResDate
                .Add(New SqlParameter("@ResTime", SqlDbType.VarChar, 15)).Value = strResTime
                ' The user column takes the forward combo's text. That is the chosen colleague
                ' when forwarding, and whatever the combo shows, possibly empty, for allow or
                ' reject.
                .Add(New SqlParameter("@ResponseUser", SqlDbType.VarChar, 30)).Value = Me.cmbForwardTo.Text
                .Add(New SqlParameter("@ResDescp", SqlDbType.VarChar, 100)).Value = Response
                .Add(New SqlParameter("@ResAction", SqlDbType.VarChar, 100)).Value = strAction

            End With
            cmdtranx.ExecuteNonQuery()

        Catch ex As Exception
            ' Errors are shown but not rethrown, so the calling button still closes the form even
            ' if no history row was written.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, strGlbApplicationName)
        End Try

    End Sub

    Private Sub btnViewImges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewImges.Click
        Dim frmImg As frm_ImageCapture

        frmImg = New frm_ImageCapture

        ' Loads this transaction's stored images into the capture window before it opens modally.
        Call frmImg.ViewImages(intTranId)
        frmImg.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Selects the whole duration when the box gets focus, so typing replaces the old value.
    ''' </summary>
    Private Sub txtExpectedDuration_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedDuration.GotFocus
        txtExpectedDuration.SelectionStart = 0
        txtExpectedDuration.SelectionLength = Len(txtExpectedDuration.Text)
    End Sub

    Private Sub txtExpectedDuration_KeyDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpectedDuration.KeyDown
        ' The numeric keypad plus and minus keys step the duration up or down through the shared
        ' helper instead of typing a character.
        If e.KeyCode = Keys.Add Then
            clsFuncObj.CalculateExpectedDuration("+", txtExpectedDuration)
        ElseIf e.KeyCode = Keys.Subtract Then
            clsFuncObj.CalculateExpectedDuration("-", txtExpectedDuration)
        End If
    End Sub

    Private Sub PicCardImg_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicCardImg.MouseEnter
        ' Hovering over the card picture opens a modal window showing that image larger.
        Dim frmShowImg As New Frm_showIMG(PicCardImg.Image)
        frmShowImg.ShowDialog()
    End Sub
End Class
