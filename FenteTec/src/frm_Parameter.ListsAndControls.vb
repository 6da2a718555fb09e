Option Compare Text
Imports System.IO
Partial Public Class frm_Parameter
    Inherits System.Windows.Forms.Form

#Region "Procedure"

    ''' <summary>
    ''' Loads every gate whose GateType is not 'Exit' into the grid, with the GateID, Installed and
    ''' Gate Name columns in that order, so the column indexes used below depend on the order of the
    ''' SELECT list.
    ''' </summary>
    Private Sub FillDataGrid()
        dtgGate.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select GateID,InstalledCardScan [Installed],GateName as [Gate Name] from TBL_Gates where GateType <> 'Exit'").Tables(0)
        ' With no rows the column setup is skipped and the columns keep their default width,
        ' sorting and editability.
        If dtgGate.RowCount > 0 Then
            ' GateID is kept in the bound table but hidden, so code can still read a row's key
            ' while the user sees only the flag and the name.
            dtgGate.Columns(0).Visible = False
            dtgGate.Columns(1).Width = 55
            ' Only the name is read-only, which leaves the Installed column as the one editable
            ' cell per row; sorting is switched off on both visible columns so the rows stay in
            ' query order.
            dtgGate.Columns(2).ReadOnly = True
            dtgGate.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            dtgGate.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable

        End If
        ' Clears the default first-row highlight so no gate appears chosen when the screen opens.
        dtgGate.ClearSelection()
    End Sub

    ''' <summary>
    ''' Builds four pass-format lists from TBL_GatePass, optionally narrowed by the first line of
    ''' PassFormat.ini, and binds each list to its combo with GPName shown and GPID as the value.
    ''' </summary>
    Private Sub FillComboLists()
        Dim strSQL As String = ""
        Dim strSQLLgp As String = ""
        Dim LgpMaterial As String = ""
        Dim gatepassType As String = ""

        ' Check this file is exists or not
        If (File.Exists(Application.StartupPath & "\PassFormat.ini")) Then

            ' Only the first line is read. ReadLine gives Nothing for an empty file, so an empty
            ' file takes the same unfiltered path as a missing one.
            Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\PassFormat.ini")
            gatepassType = objReader.ReadLine()
            ' Close the file
            objReader.Close()
        End If

        ' Three outcomes: no file or empty file, and a blank first line, both give the unfiltered
        ' queries, while a non-empty line filters by name.
        If (Not gatepassType Is Nothing) Then
            If (gatepassType <> "") Then
                ' With a filter, the normal-pass list keeps formats with ids 1 to 7 and adds any
                ' non-vehicle, non-long, non-material format whose name contains the text. For
                ' example, a first line of Std adds names matching '%Std%'. Single quotes are
                ' doubled so the text stays inside the SQL string literal.
                strSQL = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where (VehiclePass=0 and LongGatePass = 0 and  IsMaterialFormat=0 and gatepassid in (1,2,3,4,5,6,7)) or (VehiclePass=0 and LongGatePass = 0 and IsMaterialFormat=0 and GatePassName  Like '%" & gatepassType.Replace("'", "''") & "%') Order by GatePassName"
                ' The long-pass list follows the same rule, ids 1 to 7 plus matching names, but
                ' with LongGatePass = 1 and no IsMaterialFormat condition.
                strSQLLgp = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where (VehiclePass=0 and LongGatePass = 1 and gatepassid in (1,2,3,4,5,6,7)) or (VehiclePass=0 and LongGatePass = 1 and GatePassName  Like '%" & gatepassType.Replace("'", "''") & "%') Order by GatePassName"
                ' The filtered material list has no fixed-id clause, so only material formats
                ' whose names contain the text appear.
                LgpMaterial = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where IsMaterialFormat = 1 and GatePassName  Like '%" & gatepassType.Replace("'", "''") & "%' Order by GatePassName"
            Else
                ' Unfiltered queries split the formats by flag alone: normal passes (not vehicle,
                ' not long, not material), long passes (not vehicle), and material formats.
                strSQL = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where VehiclePass=0 and LongGatePass = 0 and IsMaterialFormat=0 Order by GatePassName"
                strSQLLgp = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where VehiclePass=0 and LongGatePass = 1 Order by GatePassName"
                LgpMaterial = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where IsMaterialFormat=1 Order by GatePassName"
            End If
        Else
            strSQL = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where VehiclePass=0 and LongGatePass = 0 and IsMaterialFormat=0 Order by GatePassName"
            strSQLLgp = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where VehiclePass=0 and LongGatePass = 1 Order by GatePassName"
            LgpMaterial = "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where IsMaterialFormat=1 Order by GatePassName"
        End If


        clsProcObj.PopulateComboBox(cmbSvisitorPass, strSQL, "GPName", "GPID")
        ' The vehicle-pass list never uses the PassFormat.ini text; it always shows every format
        ' flagged VehiclePass=1.
        clsProcObj.PopulateComboBox(cmbVehiclePass, "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where VehiclePass=1 Order by GatePassName", "GPName", "GPID")
        clsProcObj.PopulateComboBox(cmbLVisitorPass, strSQLLgp, "GPName", "GPID")
        clsProcObj.PopulateComboBox(cmbMaterialPrintFormat, LgpMaterial, "GPName", "GPID")
        ' The material combo is populated a second time, this time from every IsMaterialFormat=1
        ' row, regardless of the filter used in the call above.
        clsProcObj.PopulateComboBox(cmbMaterialPrintFormat, "Select GatePassName as GPName,GatePassId as GPID from TBL_GatePass Where IsMaterialFormat=1 Order by GatePassName", "GPName", "GPID") ' Added on 10-Feb-2011
    End Sub

#End Region

    ''' <summary>
    ''' On a first run, cancelling asks for confirmation with message E44 and, on Yes, closes
    ''' frm_Main instead of this form. Otherwise the form takes itself out of the shared Forms list
    ''' and is disposed.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If FirstRun = True Then
            If MsgBox(clsFuncObj.GetErrorMsg("E44"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, _
                    strGlbApplicationName) = MsgBoxResult.Yes Then
                frm_Main.Close()
            End If
        Else
            Forms.Remove(Me)
            DisposeWhenClosed(Me)
            Close()
        End If
    End Sub
    Private Sub frm_Parameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Return key =13
        If e.KeyCode = Keys.Enter Then
            ' Enter is turned into a Tab keystroke, so pressing Enter moves focus to the next
            ' control in tab order.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub frm_Parameter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Closing through the window also removes the form from the Forms list, matching what the
        ' Cancel path does before Dispose.
        Forms.Remove(Me)
    End Sub

    Private Sub PicLogo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.DoubleClick
        ' Double-clicking the logo runs the same handler as the insert-logo menu item, so both
        ' routes share one logo-loading path.
        mnuInsertLogo_Click(sender, e)
    End Sub

    Private Sub txtCompanyAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompanyAddress.KeyDown
        'RETURN KEY =13
        If e.KeyCode = Keys.Enter Then
            ' In the address box, Enter is passed to GoToNextControl with the key event.
            clsProcObj.GoToNextControl(e)
        End If
    End Sub

    Private Sub txtInstructions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'RETURN KEY =13
        If e.KeyCode = Keys.Enter Then
            clsProcObj.GoToNextControl(e)
        End If
    End Sub

    Private Sub btnVisitorStatusInside_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusInside.Click
        ShowColorDialog(txtVisitorStatusInside)
    End Sub

    Private Sub btnVisitorStatusMeetingOver_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusMeetingOver.Click
        ShowColorDialog(txtVisitorStatusMeetingOver)
    End Sub

    ''' <summary>
    ''' One handler serves two buttons; comparing sender with each button picks which status text
    ''' box receives the colour.
    ''' </summary>
    Private Sub btnVisitorStatusOverStaying_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusOverStaying.Click, btnVisitorStatusPreApproved.Click
        If sender.Equals(btnVisitorStatusOverStaying) Then
            ShowColorDialog(txtVisitorStatusOverStaying)
        ElseIf sender.Equals(btnVisitorStatusPreApproved) Then
            ShowColorDialog(txtVisitorStatusPreApproved)
        End If
    End Sub

    Private Sub btnVisitorStatusLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusLeft.Click
        ShowColorDialog(txtVisitorStatusLeft)
    End Sub

    Private Sub btnVisitorStatusRejected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusRejected.Click
        ShowColorDialog(txtVisitorStatusRejected)
    End Sub

    Private Sub btnVisitorStatusWaiting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusWaiting.Click
        ShowColorDialog(txtVisitorStatusWaiting)
    End Sub

    ''' <summary>
    ''' Lets the user pick a colour and writes it into the given text box as #RRGGBB, which is the
    ''' text that setVisitorStatusColor later saves. Nothing changes if the dialog is cancelled.
    ''' </summary>
    Private Sub ShowColorDialog(ByVal txtColor As System.Windows.Forms.TextBox)
        Dim dlgColor As New ColorDialog
        If dlgColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' ToArgb packs alpha, red, green and blue, and X8 formats them as eight hex digits.
            ' For pure red this gives 0xFFFF0000; keeping the last six characters drops the alpha
            ' byte and leaves #FF0000.
            Dim hexColor As String = String.Format("0x{0:X8}", dlgColor.Color.ToArgb())
            txtColor.Text = "#" & hexColor.Substring(hexColor.Length - 6, 6)
            Dim ColorConvert As New System.Drawing.ColorConverter
            ' ColorConverter parses the #RRGGBB text back into a colour. That colour becomes the
            ' fore colour, and the dialog colour becomes the back colour, so both show the chosen
            ' shade.
            txtColor.ForeColor = ColorConvert.ConvertFrom(txtColor.Text.Trim)
            txtColor.BackColor = dlgColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Gives every blank status text box a default before saving, so each status row gets a colour
    ''' value.
    ''' </summary>
    Private Sub chkVisitorStatusColor()
        Dim hexColor As String
        For Each ctl As Control In grpVisitorColorStatus.Controls
            If TypeOf ctl Is TextBox Then
                If CType(ctl, TextBox).Text.Trim = "" Or (IsDBNull(ctl.Text.Trim)) Then
                    ' Black is ARGB FF000000, which formats to 0xFF000000; the last six digits
                    ' give #000000.
                    hexColor = String.Format("0x{0:X8}", System.Drawing.Color.Black.ToArgb())
                    ctl.Text = "#" & hexColor.Substring(hexColor.Length - 6, 6)
                End If
            End If
        Next
    End Sub

    Private Sub setVisitorStatusColor()
        Try
            ' The table is emptied and rebuilt in full each time, so it ends up holding exactly
            ' the seven rows inserted below, with ColorId 1 to 7.
            clsProcObj.ExecuteSQL("DELETE FROM TBL_VISITORSTATUSCOLOR")

            ' Each row links a fixed ColorId to a fixed StatusId and to the colour text from its
            ' box, with single quotes doubled. The StatusId numbers are written into the
            ' statements and must match the status ids the rest of the system uses.
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (1," & VisitorStatus.Inside & ",'" & _
                    txtVisitorStatusInside.Text.Trim.Replace("'", "''") & "')")
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (2," & VisitorStatus.MeetingOver & ",'" & _
                    txtVisitorStatusMeetingOver.Text.Trim.Replace("'", "''") & "')")
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (3," & VisitorStatus.Left & ",'" & _
                    txtVisitorStatusLeft.Text.Trim.Replace("'", "''") & "')")
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (4," & VisitorStatus.Overstaying & ",'" & _
                    txtVisitorStatusOverStaying.Text.Trim.Replace("'", "''") & "')")
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (5," & VisitorStatus.Rejected & ",'" & _
                    txtVisitorStatusRejected.Text.Trim.Replace("'", "''") & "')")
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (6," & VisitorStatus.Waiting & ",'" & _
                    txtVisitorStatusWaiting.Text.Trim.Replace("'", "''") & "')")
            clsProcObj.ExecuteSQL("INSERT INTO TBL_VISITORSTATUSCOLOR (ColorId,StatusId,Color) VALUES (7," & VisitorStatus.PreApproved & ",'" & _
                    txtVisitorStatusPreApproved.Text.Trim.Replace("'", "''") & "')")

        Catch ex As Exception
            ' If any statement throws, the message is shown and the rest of the inserts are
            ' skipped. The delete has already run by then, so the table keeps only the rows
            ' inserted before the failure.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    Private Sub txtCompanyName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyName.GotFocus
        ' Focus on the company name shows help code H138; the paired LostFocus handler hides the
        ' panel.
        clsFuncObj.GetHelpMsg("H138", lblMessage, pnlMessage)
    End Sub

    Private Sub txtCompanyName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyName.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtCompanyAddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyAddress.GotFocus
        clsFuncObj.GetHelpMsg("H139", lblMessage, pnlMessage)
    End Sub

    Private Sub txtCompanyAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyAddress.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtPhone_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.GotFocus
        clsFuncObj.GetHelpMsg("H140", lblMessage, pnlMessage)
    End Sub

    Private Sub txtPhone_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtInstructions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        clsFuncObj.GetHelpMsg("H141", lblMessage, pnlMessage)
    End Sub

    Private Sub txtInstructions_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlMessage.Visible = False
    End Sub

    Private Sub txtIPAddress_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIPAddress.GotFocus
        clsFuncObj.GetHelpMsg("H142", lblMessage, pnlMessage)
    End Sub

    Private Sub txtIPAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIPAddress.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub PicLogo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicLogo.MouseMove
        ' MouseMove fires on every pointer movement over the logo, so the help text is fetched
        ' again each time. MouseLeave hides it.
        clsFuncObj.GetHelpMsg("H189", lblMessage, pnlMessage)
    End Sub

    Private Sub PicLogo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnVisitorStatusInside_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVisitorStatusInside.MouseMove
        clsFuncObj.GetHelpMsg("H149", lblMessage, pnlMessage)
    End Sub

    Private Sub btnVisitorStatusInside_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusInside.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnVisitorStatusOverStaying_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVisitorStatusOverStaying.MouseMove
        clsFuncObj.GetHelpMsg("H150", lblMessage, pnlMessage)
    End Sub

    Private Sub btnVisitorStatusOverStaying_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusOverStaying.MouseLeave, btnVisitorStatusPreApproved.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnVisitorStatusLeft_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVisitorStatusLeft.MouseMove
        clsFuncObj.GetHelpMsg("H151", lblMessage, pnlMessage)
    End Sub

    Private Sub btnVisitorStatusLeft_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusLeft.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnVisitorStatusRejected_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVisitorStatusRejected.MouseMove
        clsFuncObj.GetHelpMsg("H152", lblMessage, pnlMessage)
    End Sub

    Private Sub btnVisitorStatusRejected_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusRejected.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnVisitorStatusWaiting_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVisitorStatusWaiting.MouseMove
        clsFuncObj.GetHelpMsg("H153", lblMessage, pnlMessage)
    End Sub

    Private Sub btnVisitorStatusWaiting_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisitorStatusWaiting.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub chkAuthorizationRequired_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkAuthorizationRequired.MouseMove
        ' The authorization check box shows H143 both on mouse-over and on focus, so mouse users
        ' and keyboard users see the same help.
        clsFuncObj.GetHelpMsg("H143", lblMessage, pnlMessage)
    End Sub

    Private Sub chkAuthorizationRequired_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuthorizationRequired.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub chkDesignation_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkDesignation.MouseMove
        clsFuncObj.GetHelpMsg("H144", lblMessage, pnlMessage)
    End Sub

    Private Sub chkDesignation_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDesignation.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub chkBroadcast_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBroadcast.MouseMove
        clsFuncObj.GetHelpMsg("H145", lblMessage, pnlMessage)
    End Sub

    Private Sub chkBroadcast_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBroadcast.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub chkShowHelpMsges_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkShowHelpMsges.MouseMove
        clsFuncObj.GetHelpMsg("H190", lblMessage, pnlMessage)
    End Sub

    Private Sub chkShowHelpMsges_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowHelpMsges.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub numDisplayTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDisplayTime.GotFocus
        clsFuncObj.GetHelpMsg("H146", lblMessage, pnlMessage)
    End Sub

    Private Sub numDisplayTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDisplayTime.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub numHideTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numHideTime.GotFocus
        clsFuncObj.GetHelpMsg("H147", lblMessage, pnlMessage)
    End Sub

    Private Sub numHideTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numHideTime.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub numRemindersCount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numRemindersCount.GotFocus
        clsFuncObj.GetHelpMsg("H148", lblMessage, pnlMessage)
    End Sub

    Private Sub numRemindersCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numRemindersCount.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        ' The Cancel and Save buttons show their help only on hover; neither has a focus handler
        ' here.
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSave.MouseMove
        clsFuncObj.GetHelpMsg("H154", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub chkAuthorizationRequired_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuthorizationRequired.GotFocus
        clsFuncObj.GetHelpMsg("H143", lblMessage, pnlMessage)
    End Sub

    Private Sub chkAuthorizationRequired_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuthorizationRequired.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub chkDesignation_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDesignation.GotFocus
        clsFuncObj.GetHelpMsg("H144", lblMessage, pnlMessage)
    End Sub

    Private Sub chkDesignation_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDesignation.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub chkBroadcast_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBroadcast.GotFocus
        clsFuncObj.GetHelpMsg("H145", lblMessage, pnlMessage)
    End Sub

    Private Sub chkBroadcast_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBroadcast.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub chkShowHelpMsges_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowHelpMsges.GotFocus
        clsFuncObj.GetHelpMsg("H190", lblMessage, pnlMessage)
    End Sub

    Private Sub chkShowHelpMsges_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowHelpMsges.LostFocus
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Builds a new ToolTip each time it is called and attaches the logo hint to PicLogo.
    ''' </summary>
    Private Sub SetToolTip()
        Dim TempToolTip As New ToolTip
        TempToolTip.SetToolTip(PicLogo, "Double Click on it for set the Logo")
        TempToolTip.Active = True
    End Sub

    ''' <summary>
    ''' Both branches reset the authorizer count to 1. Checking the box then locks the count and its
    ''' combo, and unchecking unlocks them. Changing the numeric value raises ValueChanged, which
    ''' rebuilds the combo list.
    ''' </summary>
    Private Sub chkAuthorizer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthorizer.CheckedChanged
        If chkAuthorizer.Checked = True Then
            nudreqAuth.Value = 1
            ' Text is assigned the integer 1, which Visual Basic converts to the string "1".
            cmbReqAuth.Text = 1
            cmbReqAuth.Enabled = False
            nudreqAuth.Enabled = False
        Else
            nudreqAuth.Value = 1
            cmbReqAuth.Text = 1
            cmbReqAuth.Enabled = True
            nudreqAuth.Enabled = True
        End If
    End Sub

    Private Sub nudreqAuth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudreqAuth.ValueChanged
        AddReqAuth()
    End Sub

    ''' <summary>
    ''' Rebuilds the required-authorizer list from the numeric value. Values below the top one read
    ''' "Any n", and the top value reads "All". For a value of 3 the list is (1, Any 1), (2, Any 2),
    ''' (3, All); a value of 1 gives only (1, All); zero gives an empty list.
    ''' </summary>
    Private Sub AddReqAuth()
        Dim DataTabl As New DataTable
        DataTabl.Columns.Add("ID")
        DataTabl.Columns.Add("Member")
        If nudreqAuth.Value > 0 Then
            ' Convert.ToInt32 is used because the loop counter is an Integer while the
            ' NumericUpDown value is a Decimal.
            For i As Integer = 1 To Convert.ToInt32(nudreqAuth.Value)
                If i = nudreqAuth.Value Then
                    DataTabl.Rows.Add(i, "All")
                Else
                    DataTabl.Rows.Add(i, "Any " & i)
                End If
            Next
        End If

        ' The data source is cleared first because Windows Forms throws if Items is modified while
        ' a DataSource is bound.
        cmbReqAuth.DataSource = Nothing
        cmbReqAuth.Items.Clear()
        ' DisplayMember and ValueMember are set before the table is bound, so the combo shows
        ' Member and returns ID as soon as it binds.
        cmbReqAuth.DisplayMember = "Member"
        cmbReqAuth.ValueMember = "ID"
        cmbReqAuth.DataSource = DataTabl
    End Sub

    ''' <summary>
    ''' Turning authorization on reveals offline authorization and enables only the SMS modes whose
    ''' flags are set. Network mode is selected by default. Turning it off disables every mode and
    ''' resets the network SMS options and the gate-user choice.
    ''' </summary>
    Private Sub chkAuthorizationRequired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthorizationRequired.CheckedChanged
        If chkAuthorizationRequired.Checked = True Then
            chkOfflineAuthorize.Visible = True
            If bln1WaySMS = True Then
                rd1WaySMS.Enabled = True
            End If
            If bln2WaySMS = True Then
                rd2waysms.Enabled = True
            End If
            rdNetwork.Enabled = True
            rdNetwork.Checked = True
            ' The handler is called directly because setting Checked to True does not raise
            ' CheckedChanged when rdNetwork is already checked, and the network SMS controls still
            ' need updating.
            rdNetwork_CheckedChanged(rdNetwork, New System.EventArgs)
        Else
            chkOfflineAuthorize.Visible = False
            rd2waysms.Enabled = False
            rd1WaySMS.Enabled = False
            rdNetwork.Enabled = False
            ' Selecting rdNetwork here can raise its handler, which may enable the network SMS
            ' controls. The lines after it disable them again, so they must stay after this
            ' assignment.
            rdNetwork.Checked = True
            chkNetSendSms.Enabled = False
            chkNetSendSms.Checked = False
            txtNetNoResponseTime.Enabled = False
            ' Assigning the integer 0 to Text stores "0", so the box holds a number rather than
            ' being empty.
            txtNetNoResponseTime.Text = 0
            rdGateUserAllow.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Card authorization is offered only while card images are stored; clearing the store option
    ''' also clears card authorization.
    ''' </summary>
    Private Sub chkStoreCardImg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStoreCardImg.CheckedChanged
        If chkStoreCardImg.Checked = True Then
            chkCardAuthorization.Enabled = True
        Else
            chkCardAuthorization.Enabled = False
            chkCardAuthorization.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Leaving two-way SMS disables its panel and zeroes its fields. The zeroed text boxes raise
    ''' TextChanged, which recomputes lbltime, so lbltime is set to 0 only after those assignments.
    ''' </summary>
    Private Sub rd2waysms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd2waysms.CheckedChanged
        If rd2waysms.Checked = True Then
            pnl2Way.Enabled = True
        Else
            chkSend2WaySMS.Checked = False
            pnl2Way.Enabled = False
            txtSend2WayForTime.Text = 0
            txtSend2WayNoResponseTime.Text = 0
            lbltime.Text = 0
            rdGateUserAllow.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The network SMS box and its no-response time are usable only when network mode is selected
    ''' and bln2WaySMS is set. Leaving network mode clears both.
    ''' </summary>
    Private Sub rdNetwork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdNetwork.CheckedChanged
        If rdNetwork.Checked = True Then
            If bln2WaySMS = True Then ' if 2waysms license is applied then show send SMS to owner.
                chkNetSendSms.Enabled = True
                txtNetNoResponseTime.Enabled = True
            Else
                chkNetSendSms.Enabled = False
                txtNetNoResponseTime.Enabled = False
            End If
        Else
            chkNetSendSms.Enabled = False
            chkNetSendSms.Checked = False
            txtNetNoResponseTime.Enabled = False
            txtNetNoResponseTime.Text = 0
        End If
    End Sub

    Private Sub txt2WaySMSForTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSend2WayForTime.TextChanged, txtSend2WayNoResponseTime.TextChanged
        ' The product is computed only when both boxes hold numbers; while either is empty or not
        ' a number the label keeps its last value.
        If Not IsNumeric(txtSend2WayForTime.Text.Trim) Or Not IsNumeric(txtSend2WayNoResponseTime.Text.Trim) Then Exit Sub

        ' lbltime becomes the product of the two boxes. For example, 5 and 3 give 15. The KeyPress
        ' handler below limits typed characters to digits and backspace.
        lbltime.Text = CDbl(txtSend2WayForTime.Text.Trim()) * CDbl(txtSend2WayNoResponseTime.Text.Trim())
    End Sub

    Private Sub chkSend2WaySMSNoResponse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSend2WaySMS.CheckedChanged
        ' Unchecking disables both time boxes and sets them to 0. Through TextChanged that also
        ' sets lbltime to 0.
        If chkSend2WaySMS.Checked = True Then
            txtSend2WayForTime.Enabled = True
            txtSend2WayNoResponseTime.Enabled = True
        Else
            txtSend2WayForTime.Enabled = False
            txtSend2WayNoResponseTime.Enabled = False
            txtSend2WayForTime.Text = 0
            txtSend2WayNoResponseTime.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' One filter serves all three time boxes: any key that is not a digit, a number character or
    ''' backspace is marked handled, so it never reaches the text.
    ''' </summary>
    Private Sub txt2WaySMSNoResponseMinute_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNetNoResponseTime.KeyPress, txtSend2WayForTime.KeyPress, txtSend2WayNoResponseTime.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsNumber(e.KeyChar) And Not e.KeyChar = vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkNetSendSms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNetSendSms.CheckedChanged

    End Sub

    ''' <summary>
    ''' Both branches select rbTokenContinuous, so it is the default while the token options are
    ''' active and stays selected when they are turned off.
    ''' </summary>
    Private Sub chkAutoGenerateToken_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoGenerateToken.CheckedChanged
        If chkAutoGenerateToken.Checked = True Then
            rbTokenContinuous.Enabled = True
            rbTokenStartFrom1.Enabled = True
            rbTokenContinuous.Checked = True
        Else
            rbTokenContinuous.Enabled = False
            rbTokenStartFrom1.Enabled = False
            rbTokenContinuous.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The three directory-login labels and their text boxes are enabled or disabled together,
    ''' following the check box.
    ''' </summary>
    Private Sub chkLDAP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLDAP.CheckedChanged
        If chkLDAP.Checked = True Then
            lblSerIp.Enabled = True
            lblSerName.Enabled = True
            lblldapport.Enabled = True
            txtLDAPServ.Enabled = True
            txtLDAPSvrNm.Enabled = True
            txtldapport.Enabled = True
        Else
            lblSerIp.Enabled = False
            lblSerName.Enabled = False
            lblldapport.Enabled = False
            txtLDAPServ.Enabled = False
            txtLDAPSvrNm.Enabled = False
            txtldapport.Enabled = False
        End If
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter
    End Sub


End Class
