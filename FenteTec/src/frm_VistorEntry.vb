Option Explicit On
Option Strict Off


Imports System.Windows.Forms
Imports FenteTec.SMGLib

''' <summary>
''' Guard workflow: a scan fills GPID and IssuedPassNo and loads objGP, and the Save button is
''' enabled only when every check passes. Saving then records the entry from objGP and the current
''' server time.
''' </summary>
Public Class frm_VistorEntry


#Region "Private Variables"
 
    ''' <summary>
    ''' Offset from the form's top-left corner to the cursor, captured on mouse-down so the
    ''' borderless form can be dragged by its title bar.
    ''' </summary>
    Private FormPosition As Point

    ''' <summary>
    ''' Pass loaded by ShowDetails. SaveEntry reads visitor, company and host IDs from it, so it
    ''' must belong to the last successful scan.
    ''' </summary>
    Private objGP As clsGatePassIssue

    ''' <summary>
    ''' Pass ID parsed from the scanned text; btnSave_Click passes it to SaveEntry.
    ''' </summary>
    Private GPID As Integer
    Private IssuedPassNo As Integer
   
#End Region
 
  

    ''' <summary>
    ''' Refreshes the heading and clock from server time at once instead of waiting a second for the
    ''' first tick, then returns focus to the scan box so the next scan lands there.
    ''' </summary>
    Private Sub frmAttendance_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        lblHeading.Text = "Time Logger [" & ControlClass.GetServerTime.ToLongDateString & "]"
        lblTime.Text = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
        TimerClock.Start()
        txtBCScan.Focus()
    End Sub

    ''' <summary>
    ''' The clock runs only while the form is active; Activated starts it again.
    ''' </summary>
    Private Sub frmAttendance_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        TimerClock.Stop()
    End Sub

    Private Sub frmAttendance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComboLists()

        ' blnCardReader selects the barcode font for card-reader input and a plain font otherwise.
        If blnCardReader Then
            txtBCScan.Font = New Font("Free 3 of 9 Extended", 24)
        Else
            txtBCScan.Font = New Font("Arial", 16)
        End If

        ' Save stays disabled until a scan passes every check in txtBCScan_KeyDown.
        btnSave.Enabled = False
    End Sub

    Private Sub FillComboLists()
      
    End Sub

 

    Private Sub txtBCScan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBCScan.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtBCScan.Text = "" Then Exit Sub
            ' A non-empty scan resets GPID before anything else runs.
            GPID = 0
            Try
                ' Val reads leading digits and stops at the first non-digit. For example,
                ' "P123-X45" becomes "123-X45" after trimming, giving 123.
                GPID = Val(txtBCScan.Text.ToUpper.TrimStart("P"c))
                Try
                    ' Skips the dash and the one character after it. For "P123-X45", IndexOf is 4,
                    ' so Substring(6) gives "45", which converts implicitly to 45. A conversion
                    ' failure turns Save off, clears the details and exits; the outer Finally still clears the box.
                    IssuedPassNo = txtBCScan.Text.Trim.Substring(txtBCScan.Text.IndexOf("-") + 2)
                Catch ex As Exception
                    IssuedPassNo = 0
                    btnSave.Enabled = False
                    ClearDetails()
                    Exit Sub
                End Try

                ' Clears the previous visitor first, so a card rejected at the next check shows no
                ' stale details.
                ClearDetails()
                If Not clsGatePassIssue.IsValidPass(GPID, IssuedPassNo) Then
                    DisplayStatus("Invalid Card", My.Resources.Invalid, 1000, True)
                    Exit Sub
                End If
                ' Details are displayed even when the pass is not valid, so the guard sees whose
                ' pass it is. The timer blanks them 2 seconds later.
                If Not ShowDetails(GPID) Then
                    DisplayStatus("Not Active", My.Resources.Invalid, 1000, True)
                    DoClearDetails(2000)
                    Exit Sub
                End If
                If Not clsGatePassIssue.IsPassActiveToday(GPID) Then
                    DisplayStatus("Pass Expired", My.Resources.Invalid, 1000, True)
                    DoClearDetails(2000)
                    Exit Sub
                End If
                ' A holder whose last entry by this pass is still inside cannot enter again.
                If Not clsTransaction.VerifyRepeatEntry(GPID, ControlClass.GetServerTime, VisitorStatus.Inside) Then
                    DisplayStatus("Already Inside", My.Resources.Invalid, 1000, True)
                    DoClearDetails(2000)
                    Exit Sub
                End If

                ' Only this path enables Save. Each failure path leaves it disabled through
                ' DisplayStatus.
                btnSave.Enabled = True
                btnSave.Focus()
                Exit Sub
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                txtBCScan.Text = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows a message for WaitTime milliseconds, blocking the UI thread. With ResetStatus it
    ''' restores "Ready" and disables Save.
    ''' </summary>
    Private Sub DisplayStatus(ByVal Msg As String, ByVal StatusImg As Image, ByVal WaitTime As Integer, ByVal ResetStatus As Boolean)
        lblStatusMsg.Text = Msg
        picStatus.Image = StatusImg
        ' Repaints the label and image before Sleep freezes the thread; without this, the message
        ' would never appear.
        Application.DoEvents()
        System.Threading.Thread.Sleep(WaitTime)
        If ResetStatus Then
            lblStatusMsg.Text = "Ready"
            picStatus.Image = My.Resources.Ok
            btnSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the pass is flagged not valid or loading throws. ShowDetails = False
    ''' covers the exception path.
    ''' </summary>
    Private Function ShowDetails(ByVal GPID As Integer) As Boolean
        ShowDetails = False
        Try
            objGP = clsGatePassIssue.GetGatePass(GPID)
            With objGP
                lblVisitorName.Text = .VisitorName
                picEmpImage.Image = IIf(.VisitorPhoto Is Nothing, My.Resources.NoImage, .VisitorPhoto)
                lblOrganization.Text = .CompanyName
                lblPersonToMeet.Text = .PersonToMeet
                lblDepartment.Text = .Department
                lblPurpose.Text = .Purpose
                lblValidFrom.Text = .ValidFrom.ToString("dd-MMM-yyyy hh:mm:ss tt")
                lblValidUpto.Text = .ValidUpto.ToString("dd-MMM-yyyy hh:mm:ss tt")
                If Not .IsValid Then Return False
            End With
            Return True
        Catch ex As Exception
            MsgBox("Error in Show Gatepass details : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Restarting the timer with a new interval schedules one deferred ClearDetails, replacing any
    ''' clear still pending.
    ''' </summary>
    Private Sub DoClearDetails(ByVal WaitTime As Integer)
        TimerClear.Stop()
        TimerClear.Interval = WaitTime
        TimerClear.Start()
    End Sub

    ''' <summary>
    ''' Stopping inside the tick makes the timer one-shot.
    ''' </summary>
    Private Sub TimerClear_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerClear.Tick
        ClearDetails()
        TimerClear.Stop()
    End Sub

    Private Sub ClearDetails()
        lblVisitorName.Text = ""
        lblOrganization.Text = ""
        lblPersonToMeet.Text = ""
        picEmpImage.Image = My.Resources.NoImage
        lblDepartment.Text = ""
        lblPurpose.Text = ""
        lblValidFrom.Text = ""
        lblValidUpto.Text = ""

        lblStatusMsg.Text = "Ready"
        picStatus.Image = My.Resources.Ok
    End Sub

    Private Sub TimerClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerClock.Tick
        lblHeading.Text = "Time Logger [" & ControlClass.GetServerTime.ToLongDateString & "]"
        lblTime.Text = ControlClass.GetServerTime.ToString("hh:mm:ss tt")
    End Sub

    ''' <summary>
    ''' Returns True only if SaveTransaction does not throw; on error it shows a message and returns
    ''' False.
    ''' </summary>
    Private Function SaveEntry(ByVal GPID As Integer) As Boolean
        Try
            Dim Duration As String = ""
            Dim VPassFrm As String = ""
            Dim VPassTo As String = ""
            Try
                ' Only the time of day is kept from the displayed validity window; the dates are
                ' dropped.
                VPassFrm = Format(CDate(lblValidFrom.Text), "HH:mm:ss")
                VPassTo = Format(CDate(lblValidUpto.Text), "HH:mm:ss")

                Dim StartTime, EndTime As DateTime
                EndTime = CDate(VPassTo)
                StartTime = CDate(VPassFrm)

                ' An end time not after the start time is treated as crossing midnight. For
                ' example, 22:00:00 to 06:00:00 is rebuilt as today to tomorrow, giving 8 hours.
                If EndTime <= StartTime Then
                    EndTime = CStr(Today.Date.AddDays(1)) & " " & VPassTo
                    StartTime = CStr(Today.Date) & " " & VPassFrm
                End If


                Dim iTime As Integer = 0
                iTime = DateDiff(DateInterval.Second, StartTime, EndTime)
                ' timespan to hold time difference
                Dim ts As TimeSpan = System.TimeSpan.FromSeconds(iTime)
                ' Format the TimeSpan value.
                Duration = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(ts.TotalHours)), ts.Minutes, ts.Seconds, _
                    ts.Milliseconds)
                ' The span's whole hours (24 for a full day), minutes and seconds are formatted.
                Duration = Duration.Replace("-", "")
            Catch ex As Exception
                ' Any parse failure, for example empty labels, falls back to eight hours.
                Duration = "08:00:00"
            End Try

            ' The entry is stamped with the server's current time and this station's gate,
            ' intGateID.
            clsTransaction.SaveTransaction("A"c, 0, "", objGP.VisitorID, ControlClass.GetServerTime, objGP.CompanyID, objGP.CompanyAddID, objGP.MainEmpToMeet, ControlClass.GetServerTime().ToString("hh:mm:ss tt"), intGateID, ControlClass.GetServerTime().ToString("hh:mm:ss tt"), VisitorStatus.Inside, Duration, objGP.VisitType, objGP.VisitorType, objGP.Purpose, True, False, 0, False, DateTime.MinValue, Nothing, 0, GPID)
            Return True
        Catch ex As Exception
            MsgBox("Error in Attendance Entry : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Captures the cursor offset only on a left-button press.
    ''' </summary>
    Private Sub PanelTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelTitle.MouseDown, lblHeading.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            FormPosition = Control.MousePosition - Me.Location
        End If
    End Sub

    Private Sub PanelTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelTitle.MouseMove, lblHeading.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Keeps that offset constant so the form follows the cursor.
            Me.Location = Control.MousePosition - FormPosition
        End If
    End Sub

    Private Sub close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmAttendance_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        TimerClock.Stop()
    End Sub

    Private Sub frmAttendance_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form once closed so its timers and images are released.
        DisposeWhenClosed(Me)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub frm_VistorEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If SaveEntry(GPID) Then
                DisplayStatus("Done", My.Resources.Ok, 1000, False)
                ' A 1 ms interval clears the details on the next tick, right after the one-second
                ' status.
                DoClearDetails(1)
            Else
                DisplayStatus("Error In Save. Try again", My.Resources.Invalid, 1000, False)
                DoClearDetails(1)
            End If
            ' Requires a fresh scan before another save, then returns focus to the scanner.
            btnSave.Enabled = False
            txtBCScan.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    
End Class
