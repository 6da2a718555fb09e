Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Drawing.Printing
Imports System.IO
Imports System.Drawing.Imaging
Imports System
Partial Public Class frm_GatePassNoAuthorization
    Inherits System.Windows.Forms.Form

#Region " Class Level Declarations."

    ' Class Level Boolean Variable for Printing Gate Pass.
    ' Class Level Boolean Variable for checking the record to be saved.
    ' Declare Class Level Variable to store the Transaction id to be saved/modified.

#End Region


    ''' <summary>
    ''' Checks the input and the approval, works out the token number, and builds every parameter
    ''' for usp_GatePassNoAuthorization. It runs the procedure, then advances the token counter and
    ''' acts on the returned status. If the save worked and printing was asked for, it prints the
    ''' pass and may send a welcome text.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Stays False unless the procedure returns 0, so later steps such as closing, printing and
        ' texting only run after a confirmed save.
        Dim blnTranSaveSuccess As Boolean
        ' Remains -1 until a save succeeds. It then holds the returned transaction id, which is
        ' used to look up the visitor's phone number and to format the text message.
        Dim intNewRec As Integer = -1

        ' Input and approval checks run before any database work, so a rejected entry neither
        ' sends data nor uses up a token.
        If ValidateControls() = False Then
            Exit Sub
        End If

        If Not CheckApproval() Then
            Exit Sub
        End If

        'this function added in order to add grbage value
        frm_importUtility.CheckAndSaveCategory("Visit Purpose", cmbPurpose.Text.Trim, True)

        OpenConnection()
        ' A single stored procedure handles both adding and modifying. The mode parameter and the
        ' transaction id tell it which to do.
        Dim sqlCmd As New SqlCommand("usp_GatePassNoAuthorization", Cnn)
        sqlCmd.CommandType = CommandType.StoredProcedure

        Dim prmToSave As SqlParameter
        Dim strAutoGenTockenNo As String = ""

        Try

            With sqlCmd.Parameters
                'BufferParam Parameters


                'frmErrorMessage
                prmToSave = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                ' The three output parameters are read after execution. @RETURNVALUE decides
                ' success, @frmErrorMessage holds the message shown for -9, and @RETURNID holds
                ' the saved transaction id.
                prmToSave.Value = "-1"
                prmToSave.Direction = ParameterDirection.Output
                .Add(prmToSave)

                'RETURNVALUE
                prmToSave = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                prmToSave.Value = 5
                prmToSave.Direction = ParameterDirection.Output
                .Add(prmToSave)

                'RETURNID
                prmToSave = New SqlParameter("@RETURNID", SqlDbType.VarChar, 9)
                prmToSave.Value = 5
                prmToSave.Direction = ParameterDirection.Output
                .Add(prmToSave)

                .Add(New SqlParameter("@uspTranId", SqlDbType.VarChar, 9)).Value = IIf(blnNewRec = True, "0", intRowId)

                '@uspTokenNo
                If blnNewRec Then
                    If blnAutoGenerateTokenNo Then


                        'if token generation is Continuous

                        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select ContinuousToken from TBL_Parameters") = True Then
                            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(count(*),0) from TBL_Token_No ") = 0 Then
                                SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "insert into tbl_token_no (last_token_no) values (0)")
                                strAutoGenTockenNo = 1
                            Else
                                strAutoGenTockenNo = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select Top 1 last_token_no + 1 from TBL_Token_No order by token_datetime desc")
                            End If
                        ElseIf SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select StartNewToken from TBL_Parameters") = True Then
                            ' Daily restart mode counts only rows whose token_datetime has today's
                            ' date, compared as mm/dd/yyyy strings (style 101). If there are none,
                            ' a fresh row holding 0 is inserted and today's first token is 1.
                            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(count(*),0) from TBL_Token_No where convert(varchar,token_datetime,101) = convert(varchar,getdate(),101)") = 0 Then
                                SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "insert into tbl_token_no (last_token_no) values (0)")
                                strAutoGenTockenNo = 1
                            Else
                                strAutoGenTockenNo = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select Top 1 last_token_no + 1 from TBL_Token_No order by token_datetime desc")
                            End If
                        End If
                    Else
                        strAutoGenTockenNo = Trim(txtTokenNo.Text)
                    End If

                Else
                    strAutoGenTockenNo = Trim(txtTokenNo.Text)
                End If


                ' The counter row is not advanced here. It is only incremented after the procedure
                ' runs, so a failed parameter build leaves the stored number unchanged.
                .Add(New SqlParameter("@TokenNo", SqlDbType.NVarChar, 20)).Value = strAutoGenTockenNo


                ' Date and times come from the server clock, not the local PC. They are formatted
                ' as MM/dd/yyyy and as a 12-hour time with AM/PM, which fits the 12-character
                ' fields.
                .Add(New SqlParameter("@uspVisitDate", SqlDbType.VarChar, 12)).Value = ControlClass.GetServerTime.ToString("MM/dd/yyyy")
                .Add(New SqlParameter("@uspVisitTime", SqlDbType.VarChar, 12)).Value = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
                .Add(New SqlParameter("@uspInTime", SqlDbType.VarChar, 12)).Value = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
                ' A company typed in rather than picked from the list has no SelectedValue. It is
                ' flagged as new and sent with id 0 plus the typed name.
                .Add(New SqlParameter("@uspIsNewCompany", SqlDbType.Bit, 1)).Value = IIf(cmbOrganization.SelectedValue Is Nothing, 1, 0)
                .Add(New SqlParameter("@uspVisitorCompanyId", SqlDbType.VarChar, 8)).Value = IIf(cmbOrganization.SelectedValue Is Nothing, 0, cmbOrganization.SelectedValue)
                .Add(New SqlParameter("@uspVisitorCompanyName", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text)), "", Trim(cmbOrganization.Text))
                ' The visitor counts as new when the name is blank or was not chosen from the
                ' list. In that case the visitor id is sent as 0.
                .Add(New SqlParameter("@uspIsNewVisitor", SqlDbType.Bit, 1)).Value = IIf(Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)) Or cmbVisitorName.SelectedValue Is Nothing, 1, 0)
                .Add(New SqlParameter("@VisitorID", SqlDbType.Int)).Value = IIf(cmbVisitorName.SelectedValue Is Nothing, 0, cmbVisitorName.SelectedValue)
                .Add(New SqlParameter("@uspVisitorName", SqlDbType.VarChar, 80)).Value = IIf(Trim(cmbVisitorName.Text) = "" Or IsDBNull(Trim(cmbVisitorName.Text)), "", Trim(cmbVisitorName.Text))
                .Add(New SqlParameter("@uspVisitorPhone", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtVisitorPhoneNo.Text) Or Trim(txtVisitorPhoneNo.Text) = "", "", Trim(txtVisitorPhoneNo.Text))
                If PicVisitorPhoto.Image IsNot Nothing Then
                    Dim ms As New MemoryStream
                    ' The photo is shrunk to a 320 by 240 thumbnail and stored as JPEG bytes.
                    Dim createThumbNail As Image = clsCapturePhoto.GetThumbNail(PicVisitorPhoto.Image, 320, 240)

                    createThumbNail.Save(ms, ImageFormat.Jpeg)
                    Dim byteArray() As Byte = ms.ToArray
                    createThumbNail.Dispose()
                    .Add(New SqlParameter("@uspVisitorPhoto", SqlDbType.Image)).Value = byteArray
                Else


                    .Add(New SqlParameter("@uspVisitorPhoto", SqlDbType.Image)).Value = Nothing
                End If

                'VisitorCard
                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, " Select isnull(StoreCardIMG,0) from TBL_Parameters ") Then
                    If picCardIMG.Image IsNot Nothing Then
                        Dim ms As New MemoryStream
                        Dim imageToSave As Image = picCardIMG.Image
                        imageToSave.Save(ms, ImageFormat.Jpeg)
                        Dim byteArray() As Byte = ms.ToArray
                        .Add(New SqlParameter("@uspVisitorCard", SqlDbType.Image)).Value = byteArray
                    Else
                        .Add(New SqlParameter("@uspVisitorCard", SqlDbType.Image)).Value = Nothing
                    End If
                End If

                .Add(New SqlParameter("@uspMainEmpToMeetId", SqlDbType.VarChar, 4)).Value = cmbPersonTomeet.SelectedValue


                OpenConnection()
                ' New records get status id 28 and edits send 0.
                .Add(New SqlParameter("@uspVisitorStatusId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec, 28, 0)
                ' A seconds part is added to the masked duration, so "02:30" is sent as
                ' "02:30:00". An empty box sends an empty string.
                .Add(New SqlParameter("@uspExpectedDuration", SqlDbType.VarChar, 50)).Value = IIf(IsDBNull(txtExpectedDuration.Text) Or Trim(txtExpectedDuration.Text) = "", "", Trim(txtExpectedDuration.Text) & ":00")

                'Meeting Location
                .Add(New SqlParameter("@MeetingLocation", SqlDbType.SmallInt)).Value = Val(cmbMeetingLocation.SelectedValue)
                ' When the visitor type or visit type has no selection, 0 is sent. The Validating
                ' handlers below clear any unmatched typed text so this case is clear-cut.
                .Add(New SqlParameter("@uspVisitorTypeId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitorType.SelectedValue Is Nothing, 0, cmbVisitorType.SelectedValue)
                .Add(New SqlParameter("@uspVisitTypeId", SqlDbType.VarChar, 4)).Value = IIf(cmbVisitType.SelectedValue Is Nothing, 0, cmbVisitType.SelectedValue)

                .Add(New SqlParameter("@uspPurpose", SqlDbType.VarChar, 256)).Value = IIf(IsDBNull(cmbPurpose.Text) Or Trim(cmbPurpose.Text) = "", "", Trim(cmbPurpose.Text))

                ' The gate the user logged on at is recorded as the entry gate.
                .Add(New SqlParameter("@uspEntryGate", SqlDbType.VarChar, 256)).Value = intGateID ' LoggedOn GateID 

                .Add(New SqlParameter("@uspAddressId", SqlDbType.VarChar, 8)).Value = IIf(cmbAddress.SelectedValue Is Nothing, 0, cmbAddress.SelectedValue)
                .Add(New SqlParameter("@uspAddress", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbAddress.Text) = "" Or IsDBNull(Trim(cmbAddress.Text)), "", Trim(cmbAddress.Text))
                .Add(New SqlParameter("@uspIsNewAddress", SqlDbType.Bit, 1)).Value = IIf(cmbAddress.SelectedValue Is Nothing, 1, 0)
                .Add(New SqlParameter("@uspCity", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbCity.Text) = "" Or IsDBNull(Trim(cmbCity.Text)), "", Trim(cmbCity.Text))
                .Add(New SqlParameter("@uspPhone", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtPhone.Text) = "" Or IsDBNull(Trim(txtPhone.Text)), "", Trim(txtPhone.Text))
                .Add(New SqlParameter("@uspVehicleDetails", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtVehicleDetails.Text) = "" Or IsDBNull(Trim(txtVehicleDetails.Text)), "", Trim(txtVehicleDetails.Text))
                .Add(New SqlParameter("@uspMaterialWithVisitor", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtMaterialsWithVisitor.Text) = "" Or IsDBNull(Trim(txtMaterialsWithVisitor.Text)), "", Trim(txtMaterialsWithVisitor.Text))
                .Add(New SqlParameter("@uspRemarks", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtRemarks.Text) = "" Or IsDBNull(Trim(txtRemarks.Text)), "", Trim(txtRemarks.Text))

                ' The procedure is told to issue a gate pass whenever printing was requested.
                .Add(New SqlParameter("@uspIssueGatePass", SqlDbType.Bit, 1)).Value = IIf(blnPrint, 1, 0)
                .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "A", "M")

                ' The persons-accompanying count comes from the numeric box and is sent as text.
                .Add(New SqlParameter("@uspPersonsAccompanying", SqlDbType.VarChar, 4)).Value = numPersonsAccompanying.Value
                .Add(New SqlParameter("@uspSiteID", SqlDbType.Int)).Value = GI_SiteID
                .Add(New SqlParameter("@uspuserID", SqlDbType.Int)).Value = myUserId
                .Add(New SqlParameter("@uspuserIPAddress", SqlDbType.VarChar)).Value = My.Settings.IP

                'Driving License and Date of Birth
                .Add(New SqlParameter("@DrivingLicense", SqlDbType.VarChar)).Value = IIf(Trim(txtDrivingLicense.Text) = "" Or IsDBNull(Trim(txtDrivingLicense.Text)), "", Trim(txtDrivingLicense.Text))
                ' The date of birth is always sent, taken from whatever the picker currently
                ' shows.
                .Add(New SqlParameter("@DateofBirth", SqlDbType.VarChar)).Value = DtpDateOfBirth.Value.ToString("MM/dd/yyyy")

            End With

        Catch ex As Exception
            ' If building a parameter fails, the form is removed from the open-forms list and
            ' nothing is executed or saved.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        Try

            ' A timeout of 0 lets the procedure run with no time limit.
            sqlCmd.CommandTimeout = 0
            sqlCmd.ExecuteNonQuery()

            'Update The Imported Token if MAx Token is Enabled
            If blnNewRec AndAlso sqlCmd.Parameters("@RETURNVALUE").Value = 0 Then
                If blnAutoGenerateTokenNo Then
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select ContinuousToken from TBL_Parameters") = True Then
                        SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "update tbl_token_no set last_token_no = last_token_no + 1 where id = (Select top 1 ID from tbl_token_no order by token_datetime desc)")
                    ElseIf SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select StartNewToken from TBL_Parameters") = True Then
                        SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "update tbl_token_no set last_token_no = last_token_no + 1 where convert(varchar,token_datetime,101) = convert(varchar,getdate(),101)")
                    End If
                End If
            End If

            Cnn.Close()

        Catch ex As Exception
            ' If execution fails, the counter is not advanced and the form is dropped from the
            ' open-forms list.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        Try
            ' @RETURNVALUE
            ' 0 - Record saved


            If sqlCmd.Parameters("@RETURNVALUE").Value = 0 Then

                blnTranSaveSuccess = True
                ' The persons-to-meet grid is saved against the returned transaction id, before
                ' the form closes.
                clsProcObj.FillTransactionEmp(sqlCmd.Parameters("@RETURNID").Value, dtgPersonsToMeet)
                intNewRec = sqlCmd.Parameters("@RETURNID").Value

                blnNewRec = False
                Forms.Remove(Me)
                Me.Close()

            ElseIf sqlCmd.Parameters("@RETURNVALUE").Value = -9 Then

                MsgBox(sqlCmd.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, Me.Text)
                blnTranSaveSuccess = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try


        ' The returned id becomes the form's row id, and the main grid is refreshed unless the
        ' save came from a context menu.
        If blnTranSaveSuccess Then

            intRowId = sqlCmd.Parameters("@RETURNID").Value

            If Not blnCntxtMenuCall Then
                clsProcObj.ShowMainGridFrom("Gate Pass Entry", clsFuncObj.GetFilterCriteria("Gate Pass Entry"), "")
            End If
            Forms.Remove(Me)

            If Not fs Is Nothing Then 'condition is not used already for not raising exception if it is null
                fs.Close()
                If System.IO.File.Exists(Application.StartupPath & "\display.jpeg") Then
                    System.IO.File.Delete(Application.StartupPath & "\display.jpeg")
                End If
            End If
            Me.Close()

        End If

        sqlCmd = Nothing
        prmToSave = Nothing

        blnCntxtMenuCall = False

        ' Printing and the welcome text run only after a confirmed save, and only after the form
        ' has already been closed above.
        If blnPrint And blnTranSaveSuccess Then

            Try
                Me.PrintDoc.Print()
                blnPrint = False

                ' The welcome text is sent only when WelComeMsg is set. Its text is the 'Welcome
                ' Message' template, and the phone number is read from the visitor record joined
                ' to the new transaction.
                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(WelComeMsg,0) from TBL_Parameters ") Then
                    Dim VisitorMSG As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Welcome Message' ")
                    Dim strContactNumber As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(VisitorPhone,'') from  TBL_Transaction left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_Transaction.VisitorId where TranID = " & intNewRec)

                    If strContactNumber IsNot Nothing Then
                        ' Send SMS Validation

                        If strContactNumber.Length = 10 And IsNumeric(strContactNumber) Then
                            SMS.SendMsgGateWay(strContactNumber, SMS.FormatSMS(intNewRec, VisitorMSG), False, Now, Now)
                        End If

                    End If

                End If
            Catch ex As Exception
                ' A printing or texting error is reported under the application name. The record
                ' has already been saved at this point.
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Typed text that matches no list item is cleared, so the save sees no selection and sends
    ''' visitor type 0.
    ''' </summary>
    Private Sub cmbVisitorType_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitorType.Validating
        If cmbVisitorType.SelectedIndex < 0 Then
            cmbVisitorType.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The same rule applies to visit type: unmatched text is cleared and the save sends 0.
    ''' </summary>
    Private Sub cmbVisitType_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitType.Validating
        If cmbVisitType.SelectedIndex < 0 Then
            cmbVisitType.Text = ""
        End If
    End Sub
End Class
