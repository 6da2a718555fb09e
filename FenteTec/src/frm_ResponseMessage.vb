Option Compare Text

Imports System.Data.SqlClient

Public Class frm_ResponseMessage
    Public strResponse As String
    ''' <summary>
    ''' intElapsedMilliseconds counts milliseconds while the message is on screen; intCount counts
    ''' milliseconds while it sits in the tray.
    ''' </summary>
    Dim intElapsedMilliseconds, intCount As Integer
    Dim clsFuncObj As New clsFunctions
    Dim intMessageDisplayTime, intMessageHideTime, intReminderCount As Integer
    Dim intDisplayed As Integer = 1
    Private Sub frm_AuthorizationMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Seconds from tbl_Parameters become milliseconds to match the 1000 ms tick of both
            ' timers. For example, 5 becomes 5000, so the form hides on the fifth tick. If any
            ' read fails, Load exits early and FormTimer never starts.
            intMessageDisplayTime = clsFuncObj.FindFieldValue("Select MessageDisplayTime from tbl_Parameters", "MessageDisplayTime") * 1000
            intMessageHideTime = clsFuncObj.FindFieldValue("Select MessageHideTime from tbl_Parameters", "MessageHideTime") * 1000
            intReminderCount = clsFuncObj.FindFieldValue("Select MessageReminderCount from tbl_Parameters", "MessageReminderCount")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            Exit Sub
        End Try

        Dim clsPlaySound As New clsPlaySound
        Try
            clsPlaySound.PlaySoundFile("", False)
            ' FormTimer starts the cycle. The two timers then alternate, with only one enabled at
            ' a time.
            FormTimer.Enabled = True
            Dim rc As Rectangle
            rc = Screen.PrimaryScreen.WorkingArea
            lblMessage.Text = strResponse
            lblMessage.Top = 0
            NotifyIconMessage.Text = "Click me to see the response"
            ' Places the form in the bottom-right corner of the primary screen's working area.
            Me.Location = New Point(rc.Right - Me.Width, rc.Bottom - Me.Height)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End Try
    End Sub
    Private Sub FormTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormTimer.Tick
        ' Swapping the link colour on every tick makes the message blink.
        If Object.Equals(lblMessage.LinkColor, Color.Blue) Then
            lblMessage.LinkColor = Color.Red
        Else
            lblMessage.LinkColor = Color.Blue
        End If
        intElapsedMilliseconds += 1000
        ' The check needs exact equality. A display time of zero or less never matches, so the
        ' form never hides.
        If intElapsedMilliseconds = intMessageDisplayTime Then
            intElapsedMilliseconds = 0
            ' Hands over to notifyTimer until the form has been shown intReminderCount times: the
            ' form hides and only the tray icon remains.
            Me.Hide()
            NotifyIconMessage.Visible = True
            notifyTimer.Enabled = intDisplayed < intReminderCount
            FormTimer.Enabled = False
        End If
    End Sub

    Private Sub NotifyIconMessage_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIconMessage.DoubleClick
        ' Only text that starts with "ALLOW" opens the entry form. "DO NOT ALLOW" does not start
        ' that way, so it takes the dismiss branch.
        If Mid(UCase(lblMessage.Text), 1, 5) = "ALLOW" Then
            ShowGatePassEntryForm()
        Else
            ' Disposing the icon removes it from the tray before the form itself is disposed.
            NotifyIconMessage.Dispose()
            NotifyIconMessage = Nothing
            Me.Dispose()
        End If
    End Sub

    Private Sub ShowGatePassEntryForm()
        Try
            Dim frmGatePassEntry As New FenteTec.frm_GatePassEntry
            ' The row id is read from the form's Tag.
            frmGatePassEntry.intRowId = CInt(Me.Tag)
            frmGatePassEntry.WindowState = FormWindowState.Normal
            frmGatePassEntry.StartPosition = FormStartPosition.CenterScreen
            FormTimer.Enabled = False
            notifyTimer.Enabled = False
            frmGatePassEntry.blnNewRec = False
            frmGatePassEntry.blnAllowModify = True
            ' The timers and the tray icon are torn down before the modal dialog opens, so the
            ' reminder cycle cannot bring this message back while the entry form is up.
            FormTimer.Dispose()
            notifyTimer.Dispose()
            NotifyIconMessage.Dispose()
            NotifyIconMessage = Nothing
            Me.Hide()
            frmGatePassEntry.ShowDialog()
            frmGatePassEntry.Dispose()
            Me.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End Try
    End Sub

    Private Sub NotifyTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles notifyTimer.Tick
        intCount += 1000
        Try
            ' Once the hide time has passed, the form is shown again and FormTimer restarts the
            ' display phase.
            If intCount = intMessageHideTime Then
                NotifyIconMessage.Visible = False
                intCount = 0
                intDisplayed += 1
                notifyTimer.Enabled = False
                FormTimer.Enabled = True
                Me.Show()
                Me.Activate()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' On error, Load runs again. It re-reads the timings and restarts FormTimer.
            frm_AuthorizationMessage_Load(sender, e)
        End Try
    End Sub

    Private Sub lblMessage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMessage.LinkClicked
        ' The CompareMethod.Binary argument makes the "available" test case-sensitive despite
        ' Option Compare Text. Any other response opens the entry form.
        If UCase(strResponse.Trim).IndexOf("DO NOT ALLOW") >= 0 Or InStr(strResponse.Trim, "available", CompareMethod.Binary) > 0 Then
            NotifyIconMessage.Dispose()
            NotifyIconMessage = Nothing
            Me.Dispose()
        Else
            ShowGatePassEntryForm()
        End If
    End Sub
End Class
