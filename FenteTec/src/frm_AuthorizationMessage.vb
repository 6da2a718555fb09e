Option Compare Text
Imports System.Configuration.ConfigurationSettings
Imports System.Net
Imports System.DirectoryServices

''' <summary>
''' Shows a flashing "visitor waiting" popup at the lower right of the screen, driven by two
''' one-second timers that take turns. FormTimer flashes the link and counts the display period,
''' then hides the form to the tray icon and hands over to notifyTimer, which counts the hide period
''' and shows the form again. Load reads the timings and reminder count from tbl_Parameters and
''' unpacks the Tag, which callers must set before showing the form. Clicking the link or
''' double-clicking the tray icon opens the request form. Once the last display period ends,
''' AutoForwardToMyAbsenceCall sends the request on and disposes the form.
''' </summary>
Public Class frm_AuthorizationMessage

    ''' <summary>
    ''' Milliseconds elapsed in the current display period, despite its name; it grows by 1000 each
    ''' FormTimer tick.
    ''' </summary>
    Dim intElapsedMilliseconds As Integer = 0
    ''' <summary>
    ''' Milliseconds elapsed in the current hidden period, grown by notifyTimer.
    ''' </summary>
    Dim intCount As Integer = 0
    ''' <summary>
    ''' Number of display periods started so far; Load sets it to 1.
    ''' </summary>
    Dim intDisplayed As Integer = 0
    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    Dim intTranId As Integer
    Dim workingRectangle As Rectangle = Screen.PrimaryScreen.WorkingArea
    Dim intMessageDisplayTime As Integer
    Dim intMessageHideTime As Integer
    Dim intReminderCount As Integer
    Dim strGateUser As String
    Private Sub frm_AuthorizationMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Parameters are stored in seconds and converted to milliseconds here to match the 1000 ms
        ' tick step.
        intMessageDisplayTime = (clsFuncObj.FindFieldValue("Select MessageDisplayTime from tbl_Parameters", "MessageDisplayTime")) * 1000
        intMessageHideTime = (clsFuncObj.FindFieldValue("Select MessageHideTime from tbl_Parameters", "MessageHideTime")) * 1000
        intReminderCount = clsFuncObj.FindFieldValue("Select MessageReminderCount from tbl_Parameters", "MessageReminderCount")
        Dim objAux As New clsPlaySound
        objAux.PlaySoundFile("", False)
        ' The Tag holds Chr(255)-separated fields: transaction id, an optional custom message, and
        ' an optional gate user.
        Dim objArray() As Object = Me.Tag.ToString.Split(Chr(255))
        intTranId = objArray(0).ToString.Trim
        ServiceLog.LogInfo("=========================")
        ServiceLog.LogInfo("=========================")
        ServiceLog.LogInfo("Session Start " & Now)
        ServiceLog.LogInfo("Authorization Message   " & Now)
        ServiceLog.LogInfo("Authorization Message . Transaction ID  " & intTranId)
        If UBound(objArray) >= 1 Then
            If objArray(1).ToString.Trim <> "" Then
                lblMessage.Font = New Font("Arial", 18)
                lblMessage.Text = objArray(1).ToString.Trim
            End If
        End If
        If UBound(objArray) >= 2 Then
            strGateUser = objArray(2).ToString.Trim
        End If
        FormTimer.Enabled = True
        If lblMessage.Text.Length > 60 Then
            ' Trims long text to 59 characters plus "..." (62 in all), since NotifyIcon.Text
            ' rejects text longer than 63 characters.
            NotifyIconMessage.Text = lblMessage.Text.Substring(0, 59) & "..."
        Else
            NotifyIconMessage.Text = lblMessage.Text
        End If
        intDisplayed = 1
        ' Offsets from the working area's right and bottom edges so the popup sits against the lower
        ' right, above the taskbar.
        Me.Location = New Point(workingRectangle.Right - Me.Width, workingRectangle.Bottom - Me.Height)
    End Sub

    Private Sub lblMessage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMessage.LinkClicked
        ShowAuthorizationRequestForm()
    End Sub

    Private Sub FormTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormTimer.Tick
        If Equals(lblMessage.LinkColor, Color.Blue) Then
            lblMessage.LinkColor = Color.Red
        Else
            lblMessage.LinkColor = Color.Blue
        End If
        intElapsedMilliseconds += 1000
        ' With a display time of 10 s, this matches on the tenth tick. With a reminder count of 3,
        ' the form is shown three times and hidden twice before forwarding.
        If intElapsedMilliseconds = intMessageDisplayTime Then
            intElapsedMilliseconds = 0
            If intDisplayed = intReminderCount Then
                AutoForwardToMyAbsenceCall()
            Else
                intDisplayed += 1
                Me.Hide()
                NotifyIconMessage.Visible = True
                FormTimer.Enabled = False
                notifyTimer.Enabled = True
            End If
        End If
    End Sub

    Private Sub NotifyIconMessage_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIconMessage.DoubleClick
        ShowAuthorizationRequestForm()
    End Sub

    Private Sub ShowAuthorizationRequestForm()
        Try
            Dim frm As New frm_AuthorizationRequest
            frm.intTranId = intTranId
            frm.strGateUser = strGateUser
            frm.WindowState = FormWindowState.Normal
            frm.StartPosition = FormStartPosition.CenterScreen
            ' Stops both timers first, so the popup cannot reappear or auto-forward while the
            ' request dialog is open.
            DisposeNotifyIconAndTimers()
            Forms.Remove(Me)
            Me.Hide()
            frm.ShowDialog()
            frm.Dispose()
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "ShowAuthorizationRequestForm")
        End Try
    End Sub

    Private Sub NotifyTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles notifyTimer.Tick
        intCount += 1000
        Try
            If intCount = intMessageHideTime Then
                NotifyIconMessage.Visible = False
                notifyTimer.Enabled = False
                FormTimer.Enabled = True
                intCount = 0
                Me.Show()
                Me.Activate()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            intDisplayed = 0
            ' Restarts the whole cycle from the first display, re-reading parameters and the Tag.
            frm_AuthorizationMessage_Load(sender, e)
        End Try
    End Sub

    Private Sub AutoForwardToMyAbsenceCall()
        Dim strIP As String
        Try
            strIP = clsFuncObj.NStr(clsFuncObj.FindFieldValue("select IPAddress from tbl_Users where userid in (select myAbsenceCallId from tbl_Users where userid =" & myUserId & ") and StatusId=1", "IPAddress"))
            If strIP <> "" Then
                'Forward to my absence call
                clsProcObj.SendDataToRemoteMachine("1010101010" & Chr(255) & intTranId & Chr(255) & "You have a Visitor [Auto Response From : " & clsFuncObj.FindFieldValue("Select EmpFullName from tbl_Users where userId = " & myUserId, "EmpFullName") & "]", strIP)
            Else
                'Main Emp to meet is not available
                clsProcObj.SendDataToRemoteMachine("1100110011" & Chr(255) & clsFuncObj.NStr(clsFuncObj.FindFieldValue("select EmpFullName from tbl_Users where userid = (select MainEmpToMeetId from tbl_Transaction where TranId =" & intTranId & ")", "EmpFullName")) & " is not available" & Chr(255) & intTranId, clsFuncObj.FindFieldValue("select IPAddress from tbl_Users where IsGateUser=1 and StatusId=1 ", "IPAddress"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Leaves the form alive with FormTimer still running, so forwarding is retried after
            ' another full display period.
            Exit Sub
        End Try
        DisposeNotifyIconAndTimers()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Toggles the tray icon every 500 ms, which makes it blink while this timer is enabled.
    ''' </summary>
    Private Sub IconTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconTimer.Tick
        If NotifyIconMessage.Visible = True Then
            NotifyIconMessage.Visible = False
        Else
            NotifyIconMessage.Visible = True
        End If
    End Sub

    Private Sub DisposeNotifyIconAndTimers()
        FormTimer.Enabled = False
        notifyTimer.Enabled = False
        FormTimer.Dispose()
        notifyTimer.Dispose()
        NotifyIconMessage.Dispose()
        ' After this, the tray icon is gone, so the show/hide cycle cannot resume on this form.
        NotifyIconMessage = Nothing
    End Sub

End Class
