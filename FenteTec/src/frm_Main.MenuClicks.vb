Option Compare Text
Option Explicit On 

Imports Microsoft.VisualBasic



Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Find"

    Private Sub mnuCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCategories.Click
        ' The Categories screen takes the Department filter, whereas each other find screen uses a
        ' filter key equal to its own screen name.
        clsProcObj.ShowCategoryTypeForm("Categories", clsFuncObj.GetFilterCriteria("Department"), "")
    End Sub
    Private Sub mnuVisitorCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisitorCompany.Click
        clsProcObj.ShowMainGridFrom("Visitor Company", clsFuncObj.GetFilterCriteria("Visitor Company"), "")
    End Sub
    Private Sub mnuGates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGates.Click
        clsProcObj.ShowMainGridFrom("Gates", clsFuncObj.GetFilterCriteria("Gates"), "")
    End Sub
    Private Sub mnuVehicleTransaction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVehicleTransaction.Click
        clsProcObj.ShowMainGridFrom("Vehicle Transaction", clsFuncObj.GetFilterCriteria("Vehicle Transaction"), "")
    End Sub
    Private Sub mnuGatePassFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGatePassFormat.Click
        clsProcObj.ShowMainGridFrom("Gate Pass Print Format", clsFuncObj.GetFilterCriteria("Gate Pass Print Format"), "")
    End Sub

#End Region

#Region "Entry"

    Private Sub mnuAuthorization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAuthorization.Click
        clsProcObj.ShowMainGridFrom("Authorization", clsFuncObj.GetFilterCriteria("Authorization"), "")
    End Sub
    Private Sub mnuGatePassEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGatePassEntry.Click
        clsProcObj.ShowMainGridFrom("Gate Pass Entry", clsFuncObj.GetFilterCriteria("Gate Pass Entry"), "")
    End Sub

    Private Sub mnuAppointment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAppointment.Click
        clsProcObj.ShowMainGridFrom("Appointment", clsFuncObj.GetFilterCriteria("Appointment"), "")
        ' DoEvents lets the grid screen finish showing and take focus before the keystroke is
        ' sent. Without it, SendKeys could deliver Chr(14) to this window instead.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.SendKeys.Send(Chr(14))
    End Sub

    Private Sub mnuPreapprovedGatePass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreapprovedGatePass.Click
        clsProcObj.ShowMainGridFrom("Long duration Gatepass", clsFuncObj.GetFilterCriteria("Long duration Gatepass"), "")
    End Sub
    Private Sub mnuVisitorEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisitorEntry.Click
        ' Opens the default instance modally, with no check for an already open instance.
        frm_VistorEntry.ShowDialog()
    End Sub

#End Region

#Region "Tools"

    Private Sub mnuChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChat.Click
        Try
            Dim frmObj As frm_ChatClient
            frmObj = New frm_ChatClient
            ' A new chat window is created on every click and flagged as a new record before the
            ' modal show. Any failure is reported in a message box titled with this window's
            ' caption.
            frmObj.blnNewRec = True
            frmObj.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub mnuHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistory.Click
        ' FormIsAlreadyOpened gets the mixed-case form name and FocusOpenedForm gets it
        ' uppercased. Under Option Compare Text, string comparisons in this file ignore case.
        If Not clsFuncObj.FormIsAlreadyOpened("frm_VisitorHistory", False, 0) Then
            Dim frmHistoryObj As frm_VisitorHistory
            frmHistoryObj = New frm_VisitorHistory
            ' When this window is hidden, as after Me.Hide and a tray call, the history window
            ' opens as an independent top-level window instead of inside the hidden MDI container.
            If Me.Visible Then frmHistoryObj.MdiParent = Me
            frmHistoryObj.StartPosition = FormStartPosition.CenterScreen
            frmHistoryObj.Show()
        Else
            FocusOpenedForm("FRM_VISITORHISTORY")
        End If
    End Sub

    Private Sub mnuOnlineUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnlineUsers.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_OnlineUsers", False, 0) Then
            Dim OnlineUsersObj As frm_OnlineUsers
            OnlineUsersObj = New frm_OnlineUsers
            ' With Manual placement and no MdiParent, the online-users list always opens as its
            ' own top-level window at its Location.
            OnlineUsersObj.StartPosition = FormStartPosition.Manual
            OnlineUsersObj.Show()
        Else
            FocusOpenedForm("FRM_ONLINEUSERS")
        End If
    End Sub

    Private Sub mnuCurrentVisitors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurrentVisitors.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_currentVisitors", False, 0) Then
            Dim frmVisitorListObj As frm_CurrentVisitors
            frmVisitorListObj = New frm_CurrentVisitors
            If Me.Visible Then frmVisitorListObj.MdiParent = Me
            frmVisitorListObj.Show()
        Else
            FocusOpenedForm("FRM_CURRENTVISITORS")
        End If
    End Sub

    Private Sub mnuUserParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUserParameters.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_UserParameters", False, 0) Then
            ' Errors while creating or showing the dialog appear in a critical message box, and
            ' the handler returns.
            Try
                Dim formObj As frm_UserParameters
                formObj = New frm_UserParameters
                formObj.ShowInTaskbar = False
                formObj.ShowDialog()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
        Else
            FocusOpenedForm("FRM_USERPARAMETERS")
        End If
    End Sub

#End Region

#Region "Utilities"

    Private Sub mnuUtilityCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUtilityCalculator.Click
        Try

            ' Starts the calculator by file name. If the process can't be started, the exception
            ' text is shown.
            System.Diagnostics.Process.Start("Calc.exe")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

    End Sub

    Private Sub mnuUtilityChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUtilityChangePassword.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_ChangePassword", False, 0) Then
            Dim formObj As frm_ChangePassword
            formObj = New frm_ChangePassword
            formObj.ShowInTaskbar = False
            formObj.ShowDialog()
        Else
            FocusOpenedForm("FRM_CHANGEPASSWORD")
        End If
    End Sub

    Private Sub mnuBackupRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackupRestore.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_BackupRestore", False, 0) Then
            Dim formObj As frm_BackupRestore
            formObj = New frm_BackupRestore
            formObj.ShowInTaskbar = False
            formObj.ShowDialog()
        Else
            ' Focusing is done inline here. Every entry of Forms is compared by name through late
            ' binding, and that comparison ignores case under Option Compare Text.
            Dim objForm As Object
            For Each objForm In Forms
                If objForm.name = "FRM_BACKUPRESTORE" Then objForm.focus()
            Next
        End If
    End Sub

    Private Sub mnuBarCodeReading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBarCodeReading.Click
        ' When intGateID is zero, message E211 is shown and no barcode form opens.
        If intGateID = 0 Then
            MsgBox(clsFuncObj.GetErrorMsg("E211"), MsgBoxStyle.Information, strGlbApplicationName)
        ElseIf Not clsFuncObj.FormIsAlreadyOpened("frm_Barcode", False, 0) Then
            frm_Barcode.ShowDialog()
        Else
            FocusOpenedForm("FRM_BARCODE")
        End If
    End Sub

#End Region

#Region "Windows"

    Private Sub mnuTileHorizontally_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTileHorizontally.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnuTileVertically_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTileVertically.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub mnuCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub mnuMinimizeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMinimizeAll.Click
        SetWindowState(FormWindowState.Minimized)
    End Sub

    ''' <summary>
    ''' intStateID is either a FormWindowState value (Normal 0, Minimized 1, Maximized 2) applied to
    ''' every form but the main one, or 10. Since 10 matches no member, it means remove the form
    ''' from Forms and dispose it.
    ''' </summary>
    Private Sub SetWindowState(ByVal intStateID As Integer)
        Dim frmObj As Form
        For Each frmObj In Forms
            ' UCase makes the skipping of the main window independent of how its Name is cased.
            If UCase(frmObj.Name) <> "FRM_MAIN" Then
                If intStateID = 10 Then
                    Forms.Remove(frmObj)
                    frmObj.Dispose()
                Else
                    frmObj.WindowState = CType(intStateID, FormWindowState)
                End If
            End If
        Next
        frmObj = Nothing
    End Sub

    Private Sub mnuMaximizeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMaximizeAll.Click
        ' Passes Maximized, so every child is maximized.
        SetWindowState(FormWindowState.Maximized)
    End Sub

    Private Sub mnuCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click
        SetWindowState(10)
    End Sub

    Private Sub mnuLogOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogOff.Click
        Dim frmObj As Object
        Dim frmEnterObj As frm_Enter
        ' Only a Yes answer to message E43 logs off. No leaves every window and the user's status
        ' unchanged.
        If MsgBox(clsFuncObj.GetErrorMsg("E43"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, strGlbApplicationName) = MsgBoxResult.Yes Then
            ' The broadcast goes out first, while the session and all windows are still open.
            BroadcastLoginMessageToUsers()
            For Each frmObj In Forms
                ' Every form other than frm_Main is removed and disposed. This window is then
                ' hidden rather than closed, and a new login form is shown.
                If frmObj.name <> "frm_Main" Then
                    Forms.Remove(frmObj)
                    frmObj.dispose()
                End If
            Next
            notifyFenteTec.Visible = False
            Me.Hide()
            ' Quotes in the user name are doubled before concatenation, so O'Neil becomes O''NEIL,
            ' which matches upper(username). That row gets StatusId 2 and an empty IPAddress.
            clsProcObj.ExecuteSQL("Update tbl_Users set StatusId = 2,IPAddress='' where upper(username) = '" & Replace(UCase(strCurrentUser), "'", "''") & "'")
            frmEnterObj = New frm_Enter
            frmEnterObj.Show()
        End If
    End Sub

    Private Sub mnuExitAboutUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExitAboutUs.Click
        ' About opens modally only when FormIsAlreadyOpened reports it closed. Otherwise the click
        ' does nothing.
        If Not clsFuncObj.FormIsAlreadyOpened("frm_About", False, 0) Then frm_About.ShowDialog()
    End Sub

    Private Sub mnuExitExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExitExit.Click
        ' Only Yes to E44 closes this window.
        If MsgBox(clsFuncObj.GetErrorMsg("E44"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, strGlbApplicationName) = MsgBoxResult.Yes Then Me.Close()
    End Sub

#End Region
#Region "Queries"

    Private Sub cntxtLogOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtLogOff.Click
        ' Tray log off reuses the menu handler, including its confirmation and cleanup.
        mnuLogOff_Click(sender, e)
    End Sub

    Private Sub cntxtCurrentVisitors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtCurrentVisitors.Click
        ' blnCntxtMenuCall is a shared flag set before delegating. Nothing in this file clears it,
        ' so it stays True after the call.
        blnCntxtMenuCall = True
        mnuCurrentVisitors_Click(sender, e)
    End Sub

    Private Sub cntxtOnlineUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtOnlineUsers.Click
        mnuOnlineUsers_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens a new authorization record in a fresh non-modal window. The context-menu flag is set
    ''' on the form itself rather than on the shared flag.
    ''' </summary>
    Private Sub cntxtNewAuthorization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim formObj As frm_Authorization
        formObj = New frm_Authorization
        formObj.blnCntxtMenuCall = True
        formObj.blnNewRec = True
        formObj.StartPosition = FormStartPosition.CenterScreen
        formObj.Show()
    End Sub

    Private Sub cntxtGatePassEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' blnAuthorizationRequired chooses the screen. With it, a gate pass can only be entered
        ' when the count query finds at least one visitor. Without it, the no-authorization screen
        ' opens at once.
        If blnAuthorizationRequired Then
            ' The WHERE conditions on TR columns drop visitors with no transaction row, so only
            ' visitors whose transaction has AuthoRequest 0 and IssueGatePass 0 are counted. A
            ' count of 0 shows E45 and stops.
            If clsFuncObj.getRecordCount("Select count(*) from tbl_VisitorMaster VM left join tbl_Transaction TR on TR.VisitorId = VM.VisitorId Where TR.AuthoRequest = 0 and IssueGatePass = 0") = 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E45"), MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
            Try
                frm_GatePassEntry.blnCntxtMenuCall = True
                frm_GatePassEntry.blnNewRec = True
                frm_GatePassEntry.StartPosition = FormStartPosition.CenterScreen
                ' Uses the default instance, so the flags set above stay on that shared form
                ' object between calls.
                frm_GatePassEntry.ShowDialog()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        Else
            frm_GatePassNoAuthorization.blnCntxtMenuCall = True
            frm_GatePassNoAuthorization.blnNewRec = True
            frm_GatePassNoAuthorization.StartPosition = FormStartPosition.CenterScreen
            frm_GatePassNoAuthorization.ShowDialog()
        End If
    End Sub

    Private Sub cntxtChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtChat.Click
        mnuChat_Click(sender, e)
    End Sub

    Private Sub cntxtmnuUserParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtmnuUserParameters.Click
        blnCntxtMenuCall = True
        mnuUserParameters_Click(sender, e)
    End Sub

    Private Sub cntxtChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtChangePassword.Click
        ' Sets the shared context-menu flag, then reuses the menu handler's open-or-focus logic.
        blnCntxtMenuCall = True
        mnuUtilityChangePassword_Click(sender, e)
    End Sub

    Private Sub cntxtRightAboutUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtRightAboutUs.Click
        blnCntxtMenuCall = True
        mnuExitAboutUs_Click(sender, e)
    End Sub

    Private Sub cntxtExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtExit.Click
        ' The status update and the broadcast run only after the user answers Yes, just before
        ' the window closes.
        If MsgBox(clsFuncObj.GetErrorMsg("E44"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, strGlbApplicationName) = MsgBoxResult.Yes Then
            clsProcObj.ExecuteSQL("Update tbl_Users set StatusId = 2,IPAddress='' where UserId = " & myUserId)
            BroadcastLoginMessageToUsers()
            Me.Close()
        End If
    End Sub
    Private Sub cntxtOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtOpen.Click

        ' Brings the main window back after it was hidden and gives it focus.
        Me.Show() : Me.Focus()
    End Sub

    Private Sub cntxtHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntxtHistory.Click

        blnCntxtMenuCall = True
        mnuHistory_Click(sender, e)
    End Sub

#End Region


End Class
