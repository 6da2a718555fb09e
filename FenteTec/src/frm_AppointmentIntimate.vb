''' <summary>
''' Shows an arrival notice for one transaction and cycles it between the screen and the tray until
''' the host dismisses it. Load reads the display and hide durations from tbl_Parameters, builds the
''' message from the Tag, and starts FormTimer. FormTimer blinks the text and, after the display
''' time, hides the form and hands over to notifyTimer. notifyTimer waits out the hide time, then
''' shows the form again and restarts FormTimer. Clicking the link disposes the form.
''' </summary>
Public Class frm_AppointmentIntimate

    ''' <summary>
    ''' Milliseconds shown in the current cycle, advanced 1000 per FormTimer tick.
    ''' </summary>
    Dim intElapsedMilliseconds As Integer = 0
    ''' <summary>
    ''' Milliseconds hidden in the current cycle, advanced 1000 per notifyTimer tick.
    ''' </summary>
    Dim intCount As Integer = 0
    Dim intDisplayed As Integer = 0
    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    Dim intTranId As Integer
    Dim workingRectangle As Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea
    Dim intMessageDisplayTime As Integer
    Dim intMessageHideTime As Integer
    Dim intReminderCount As Integer

    Private Sub frm_AppointmentIntimate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stored values are seconds, converted to milliseconds to match the tick counters.
        intMessageDisplayTime = clsFuncObj.FindFieldValue("Select MessageDisplayTime from tbl_Parameters", "MessageDisplayTime") * 1000
        intMessageHideTime = clsFuncObj.FindFieldValue("Select MessageHideTime from tbl_Parameters", "MessageHideTime") * 1000

        intReminderCount = clsFuncObj.FindFieldValue("Select MessageReminderCount from tbl_Parameters", "MessageReminderCount")

        Dim intId As Integer = Int(Me.Tag.ToString().Split(Chr(255))(0).Trim)
        Dim strVisitorName As String = clsFuncObj.FindFieldValue("SELECT VM.VisitorName FROM TBL_VisitorMaster VM LEFT OUTER JOIN TBL_Transaction TR ON VM.VisitorID = TR.VisitorID WHERE TR.TranID = " & intId, "VisitorName")
        lblMessage.Text = "Your Visitor " & strVisitorName & " is arrived at the Gate"

        Dim clsPlaySoundObj As New clsPlaySound
        clsPlaySoundObj.PlaySoundFile("", False)

        ' Tag holds the transaction ID, optionally followed by Chr(255) and a message that
        ' replaces the built one.
        Dim s() As String = Me.Tag.ToString().Split(Chr(255))
        intTranId = s(0).ToString.Trim
        ServiceLog.LogInfo("--- LDAP -------")
        ServiceLog.LogInfo("Session Start. " & Now.ToString("dd-MM-yyyy hh:mm:ss tt"))
        ServiceLog.LogInfo("Required Transaction ID. " + intTranId.ToString)
        If UBound(s) = 1 Then
            lblMessage.Text = s(1).ToString.Trim
        End If
        FormTimer.Enabled = True

        ' Tray tooltip text is limited to 63 characters, so a 75-character message becomes 59
        ' characters plus "..." (62).
        If lblMessage.Text.Length > 60 Then
            NotifyIconMessage.Text = lblMessage.Text.Substring(0, 59) + "..."
        Else
            NotifyIconMessage.Text = lblMessage.Text
        End If

        intDisplayed = 1

        ' Places the popup at the bottom-right corner of the primary screen's working area.
        Me.Location = New System.Drawing.Point((workingRectangle.Right - Me.Width), (workingRectangle.Bottom - Me.Height))

    End Sub

    Private Sub lblMessage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMessage.LinkClicked
        Me.Dispose()
    End Sub

    Private Sub FormTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormTimer.Tick

        If lblMessage.LinkColor = Color.Blue Then
            lblMessage.LinkColor = Color.Red
        Else
            lblMessage.LinkColor = Color.Blue
        End If

        intElapsedMilliseconds = intElapsedMilliseconds + 1000
        ' The equality test needs a display time above zero: with 5 seconds the form hides on the
        ' fifth tick, but with 0 the counter never matches and the form never hides.
        If intElapsedMilliseconds = intMessageDisplayTime Then
            intElapsedMilliseconds = 0
            intDisplayed += 1

            Me.Hide()
            NotifyIconMessage.Visible = True
            FormTimer.Enabled = False
            notifyTimer.Enabled = True
        End If
    End Sub

    Private Sub NotifyIconMessage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIconMessage.DoubleClick
        DisposeNotifyIconAndTimers()
        Me.Dispose()
    End Sub

    Private Sub DisposeNotifyIconAndTimers()
        FormTimer.Enabled = False
        notifyTimer.Enabled = False
        FormTimer.Dispose()
        notifyTimer.Dispose()
        NotifyIconMessage.Dispose()
        ' Clearing the WithEvents field also detaches its event handlers.
        NotifyIconMessage = Nothing
    End Sub

    Private Sub notifyTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles notifyTimer.Tick

        intCount = intCount + 1000
        Try
            If intCount = intMessageHideTime Then
                NotifyIconMessage.Visible = False
                notifyTimer.Enabled = False
                FormTimer.Enabled = True
                intCount = 0
                Me.Show()
                Activate()
            End If
        Catch ex As Exception
            ' On failure the display count is reset and Load runs again, rereading the parameters
            ' and restarting FormTimer.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            intDisplayed = 0
            frm_AppointmentIntimate_Load(sender, e)
        End Try
    End Sub

    Private Sub IconTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles IconTimer.Tick
        ' Toggling visibility on each 500 ms tick makes the tray icon blink.
        If NotifyIconMessage.Visible Then
            NotifyIconMessage.Visible = False
        Else
            NotifyIconMessage.Visible = True
        End If
    End Sub

End Class
