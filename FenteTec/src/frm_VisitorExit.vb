Imports System.Data.SqlClient

''' <summary>
''' Handles gate-desk exit for a scanned pass and closes out the visitor's transaction. Pressing
''' Enter in the pass box runs ValidateGapePass, then ShowVisitorDetails fills the read-only boxes,
''' and UpdateTimeSpan recomputes the elapsed times from those boxes on every Timer1 tick. The text
''' boxes are the state these methods share: UpdateTimeSpan parses the in-time, meeting-over and
''' expected-duration text, and btnSave_Click, DoVisitorExit and the SMS lookup all read
''' txtGatePassID again. A code that starts with P is a gate pass number and is mapped to its
''' highest TranID; any other code is taken as the TranID itself. OK validates the code again and first
''' shows a code not yet shown; for the one shown it may send an SMS, then records the exit and resets the screen.
''' </summary>
Public Class frm_VisitorExit
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Used only by DoVisitorExit to run the exit update.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim strShownGatePassID As String = ""

    ''' <summary>
    ''' UpdateTimeSpan runs here so the clock label shows the current time before the first tick;
    ''' the detail boxes are still empty, so nothing else is computed yet.
    ''' </summary>
    Private Sub frm_Barcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtGatePassID.Text = ""
        UpdateTimeSpan()
    End Sub
    ''' <summary>
    ''' KeyPreview is set on the form, so Escape closes it even while the pass box has focus.
    ''' </summary>
    Private Sub frm_VisitorExit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Only Enter with non-empty text does anything. On success, focus moves to btnSave, so a
    ''' second Enter presses OK.
    ''' </summary>
    Private Sub txtGatePassID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGatePassID.KeyDown
        Dim strGatepassID As String
        strGatepassID = txtGatePassID.Text
        If e.KeyCode = Keys.Enter Then
            If strGatepassID <> "" Then
                If ValidateGapePass(strGatepassID) Then
                    ShowGatePass(strGatepassID)
                Else
                    ' Also clears the box when a status check fails, because that path leaves the
                    ' scanned text in place.
                    txtGatePassID.Text = ""
                    txtGatePassID.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the visitor of a checked pass code and remembers it as the one shown, for OK.
    ''' </summary>
    Private Sub ShowGatePass(ByVal strGatepassID As String)
        ShowVisitorDetails(strGatepassID)
        strShownGatePassID = strGatepassID
        UpdateTimeSpan()
        btnSave.Focus()
    End Sub
    ''' <summary>
    ''' Returns True only if the transaction exists, a P code also passes IsValidPass, and the
    ''' status is not one of the refused values. Any exception shows its message and returns False.
    ''' </summary>
    Private Function ValidateGapePass(ByVal GatepassID As String) As Boolean
        Dim strSQL As String
        Dim intVal As Short
        Dim lngTranID As Long
        Try
            '! Condition to check wheather barcode readed GatePassID or TranID
            If GatepassID.Substring(0, 1).ToUpper = "P" Then
                ' TrimStart drops the leading P, and Val reads digits up to the first non-digit.
                ' For example, "P123-4AB" gives 123, and the highest TranID for pass 123 is used.
                lngTranID = ControlClass.Nvl(clsFuncObj.FindFieldValue("Select max(TranID) as TranID from TBL_Transaction where GatepassID=" & Val(GatepassID.ToUpper.TrimStart("P")), "TranID"))
            Else
                lngTranID = Val(GatepassID)
            End If
            strSQL = "Select count(*) as cnt from TBL_Transaction where TranID=" & Val(lngTranID) & " "
            If GatepassID.Substring(0, 1).ToUpper = "P" Then
                ' The second argument starts two characters after the first dash. "P123-4AB" has
                ' its dash at index 4, so Substring(6) gives "AB". With no dash, IndexOf returns
                ' -1 and the substring starts at index 1. Because Or is used, both checks always
                ' run.
                If Not clsGatePassIssue.IsValidPass(Val(GatepassID.ToUpper.TrimStart("P")), GatepassID.Trim.Substring((GatepassID.IndexOf("-") + 2))) Or clsFuncObj.FindFieldValue(strSQL, "cnt") = 0 Then
                    txtGatePassID.Text = "Invalid Gatepass"
                    txtGatePassID.ForeColor = System.Drawing.Color.DarkRed
                    txtGatePassID.ReadOnly = True
                    ' DoEvents repaints the red text before Sleep blocks the UI thread for one
                    ' second, and ReadOnly stops typing during the pause.
                    Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                    txtGatePassID.Text = ""
                    txtGatePassID.ForeColor = System.Drawing.Color.Black
                    txtGatePassID.ReadOnly = False
                    Return False : Exit Function
                End If
            Else
                'Check Gate Pass exists
                If clsFuncObj.FindFieldValue(strSQL, "cnt") = 0 Then
                    txtGatePassID.Text = "Invalid Gatepass"
                    txtGatePassID.ForeColor = System.Drawing.Color.DarkRed
                    txtGatePassID.ReadOnly = True
                    Application.DoEvents()
                    Threading.Thread.Sleep(1000)
                    txtGatePassID.Text = ""
                    txtGatePassID.ForeColor = System.Drawing.Color.Black
                    txtGatePassID.ReadOnly = False
                    Return False : Exit Function
                End If
            End If


            strSQL = "Select VisitorStatusID from TBL_Transaction where TranID=" & lngTranID
            intVal = clsFuncObj.FindFieldValue(strSQL, "VisitorStatusID")
            ' 29 is the same status DoVisitorExit writes, so a transaction that has already been
            ' exited here is refused with E20. Statuses 31 and 32 show their own messages, and
            ' every other status passes.
            Select Case intVal
                Case VisitorStatus.Left
                    MsgBox(clsFuncObj.GetErrorMsg("E20"), MsgBoxStyle.Information, strGlbApplicationName)
                    Return False : Exit Function
                Case VisitorStatus.Rejected
                    MsgBox(clsFuncObj.GetErrorMsg("E21"), MsgBoxStyle.Information, strGlbApplicationName)
                    Return False : Exit Function
                Case VisitorStatus.Waiting
                    MsgBox(clsFuncObj.GetErrorMsg("E22"), MsgBoxStyle.Information, strGlbApplicationName)
                    Return False : Exit Function
                Case Else

            End Select
            Return True : Exit Function
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Resolves the code to a TranID the same way as ValidateGapePass and DoVisitorExit; the three
    ''' must stay in step.
    ''' </summary>
    Private Sub ShowVisitorDetails(ByVal GatepassID As String)
        Dim lngTranId As Long
        Dim drOurs As SqlDataReader
        Dim strSQL As String
        ' Clearing first means a TranID with no row leaves every box empty, so UpdateTimeSpan
        ' skips all its sections.
        ClearDetails()
        If GatepassID.Substring(0, 1).ToUpper = "P" Then
            lngTranId = clsFuncObj.FindFieldValue("Select Max(TranID)as TranId from TBL_Transaction where GatepassID=" & Val(GatepassID.ToUpper.TrimStart("P")), "TranID")
        Else
            lngTranId = Val(GatepassID)
        End If
        ' The left joins keep the transaction row even when no visitor or company row matches.
        strSQL = "Select TR.TranId,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as 'Organization',TR.ExpectedDuration,TR.InTime,TR.MeetingLocation,TR.MeetingEndTime,TR.Purpose from tbl_Transaction TR left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId where TranId = " & lngTranId
        drOurs = clsFuncObj.GetDataReader(strSQL)
        Try
            If drOurs.HasRows Then
                drOurs.Read()
                With drOurs
                    txtVisitorName.Text = NStr(!VisitorName)
                    txtOrganization.Text = NStr(!Organization)
                    txtExpDuration.Text = NStr(!ExpectedDuration)
                    txtInTime.Text = NStr(!InTime)
                    If IsDBNull(!MeetingEndTime) Then
                        txtMeetingOver.Text = ""
                    Else
                        ' Only the clock time is shown. When UpdateTimeSpan later parses this
                        ' text, Date.Parse assigns it today's date.
                        txtMeetingOver.Text = CDate(!MeetingEndTime).ToString("hh:mm:ss tt")
                    End If

                End With
            End If
            drOurs.Close()
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        Finally
            If drOurs IsNot Nothing AndAlso Not drOurs.IsClosed Then drOurs.Close()
            drOurs = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Leaves the pass box untouched. Emptying the source boxes is what makes UpdateTimeSpan stop
    ''' computing.
    ''' </summary>
    Private Sub ClearDetails()
        txtVisitorName.Text = ""
        txtOrganization.Text = ""
        txtInTime.Text = ""
        txtExpDuration.Text = ""
        txtMeetingOver.Text = ""
        txtAfterMeeting.Text = ""
        txtOverStayed.Text = ""
        txtTotalTime.Text = ""
    End Sub

    ''' <summary>
    ''' The designer enables Timer1 with a 1000 ms interval, so the clock and the spans refresh
    ''' every second.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        UpdateTimeSpan()
    End Sub


    ''' <summary>
    ''' Each section runs only when its source box has text.
    ''' </summary>
    Private Sub UpdateTimeSpan()
        Dim strDuration As String
        Dim dblTotalSec As Double
        Dim sDurationArr() As Object
        lblTime.Text = Now.ToString("hh:mm:ss tt")
        If txtInTime.Text.Trim <> "" Then
            If Now().Subtract(Date.Parse(txtInTime.Text)).TotalSeconds > 0 Then
                ' TimeSpan text is "hh:mm:ss" plus any fraction, and the first 8 characters are
                ' kept. For example, in at 09:00:00 and now 10:30:15.4 gives "01:30:15". If the in
                ' time is later than now, the box shows 00:00:00.
                txtTotalTime.Text = Now().Subtract(Date.Parse(txtInTime.Text)).ToString.Substring(0, 8)
            Else
                txtTotalTime.Text = "00:00:00"
            End If
        End If

        If txtMeetingOver.Text.Trim <> "" Then
            If Now().Subtract(Date.Parse(txtMeetingOver.Text)).TotalSeconds > 0 Then
                txtAfterMeeting.Text = Now().Subtract(Date.Parse(txtMeetingOver.Text)).ToString.Substring(0, 8)
            Else
                txtAfterMeeting.Text = "00:00:00"
            End If
            ' The box turns red once more than 15 minutes have passed since the meeting end.
            If Now().Subtract(Date.Parse(txtMeetingOver.Text)).TotalMinutes > 15 Then
                txtAfterMeeting.ForeColor = Color.Red
            Else
                txtAfterMeeting.ForeColor = Color.Black
            End If
        End If

        If txtExpDuration.Text.Trim <> "" Then
            strDuration = txtExpDuration.Text
            sDurationArr = Split(strDuration & "::", ":")
            ' Blank or missing parts count as 0, so "01:30:00" gives 3600 + 1800 + 0 = 5400
            ' seconds and ":30:00" gives 1800.
            dblTotalSec = Val(sDurationArr(0)) * 60 * 60 + Val(sDurationArr(1)) * 60 + Val(sDurationArr(2))
            ' Overstay is now minus (in time + expected duration). With in time 09:00:00, duration
            ' 01:30:00 and now 10:45:00, this shows 00:15:00 but stays black, because red needs
            ' more than 15 minutes.
            If Now().Subtract(DateAdd(DateInterval.Second, dblTotalSec, Date.Parse(txtInTime.Text))).TotalSeconds > 0 Then
                txtOverStayed.Text = Now().Subtract(DateAdd(DateInterval.Second, dblTotalSec, Date.Parse(txtInTime.Text))).ToString.Substring(0, 8)
            Else
                txtOverStayed.Text = "00:00:00"
            End If
            If Now().Subtract(DateAdd(DateInterval.Second, dblTotalSec, Date.Parse(txtInTime.Text))).TotalMinutes > 15 Then
                txtOverStayed.ForeColor = Color.Red
            Else
                txtOverStayed.ForeColor = Color.Black
            End If
        End If

    End Sub
    ''' <summary>
    ''' Checks only that the pass box is not blank, which also keeps the Substring(0, 1) calls in
    ''' btnSave_Click from failing.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        Dim blnValidate As Boolean = True
        If Trim(txtGatePassID.Text) = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("H201"), MsgBoxStyle.Information, strGlbApplicationName)
            txtGatePassID.Focus()
            blnValidate = False : Return blnValidate
        Else

        End If
        Return blnValidate
    End Function
    Private Sub DoVisitorExit()
        Dim strGatepassID As String
        Dim lngTranID As Long
        Try
            strGatepassID = txtGatePassID.Text
            If strGatepassID.Substring(0, 1).ToUpper = "P" Then
                lngTranID = clsFuncObj.FindFieldValue("Select Max(TranID)as TranId from TBL_Transaction where GatepassID=" & Val(strGatepassID.ToUpper.TrimStart("P")), "TranID")
            Else
                lngTranID = Val(strGatepassID)
            End If
            ' OutTime gets only the clock time, while VisitorOutTime gets the full date and time,
            ' each from its own GetServerTime call. Status 29 is what makes ValidateGapePass
            ' refuse a later scan of this transaction.
            clsProcObj.ExecuteSQL("Update tbl_Transaction set OutTime = '" & GetServerTime.ToString("hh:mm:ss tt") & "',isexecuted =1, VisitorStatusId = " & VisitorStatus.Left & ",ExitGate=" & intGateID & ",VisitorOutTime='" & GetServerTime.ToString("MM/dd/yyyy HH:mm:ss tt") & "' where TranId = " & lngTranID)
        Catch ex As Exception
            ' The error is shown here and not passed back, so btnSave_Click carries on to show
            ' Done.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim gw As GateWaySMSCOMM
        If ValidateControls() AndAlso ValidateGapePass(txtGatePassID.Text) Then
            If txtGatePassID.Text <> strShownGatePassID Then
                ShowGatePass(txtGatePassID.Text)
                Exit Sub
            End If
            ' The SMS is tried only for codes without the P prefix, because the phone lookup uses
            ' the box text as the TranID.
            If Not txtGatePassID.Text.Trim.Substring(0, 1).ToUpper = "P" Then
                gw = New GateWaySMSCOMM
                'Thank you message to visitor
                If CBool(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(ThankyouMsg,0) from TBL_Parameters ")) Then
                    Dim strMessage As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Thank you Message to Visitor' ")
                    Dim strvisitorMobile As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(VisitorPhone,'') from  TBL_Transaction left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_Transaction.VisitorId where TranID = @TranID", New SqlParameter("@TranID", txtGatePassID.Text.Trim))
                    ' ExecuteScalar gives Nothing when no row matches. A null phone becomes an
                    ' empty string, which fails the 10-digit check below.
                    If Not strvisitorMobile Is Nothing Then
                        If strvisitorMobile.Length = 10 And IsNumeric(strvisitorMobile) Then
                            gw.SendMsgGateWay(strvisitorMobile, gw.FormatSMS(txtGatePassID.Text, strMessage), False, Now, Now)
                        End If
                    End If

                End If

            End If
            ' Must run before the box is overwritten with Done, because DoVisitorExit reads the
            ' code from it.
            DoVisitorExit()
            txtGatePassID.Text = "Done"
            txtGatePassID.ForeColor = System.Drawing.Color.Teal
            txtGatePassID.ReadOnly = True
            Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtGatePassID.Text = ""
            txtGatePassID.ForeColor = System.Drawing.Color.Black
            txtGatePassID.ReadOnly = False
            ' Clearing the details stops the timer from updating times for the visitor who has
            ' just left.
            ClearDetails()
            txtGatePassID.Text = ""
            txtGatePassID.Focus()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After Dispose the instance cannot be shown again, so a new form is needed each time.
    ''' </summary>
    Private Sub frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
End Class
