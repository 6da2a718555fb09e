Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Mail.MailMessage
Imports System.Net.Mail
Imports System.Web.Mail
Imports System.Web.Mail.SmtpMail
Imports System.Web.Mail.MailMessage
Imports System.web.HttpUtility
Imports System.web.HttpResponse
Imports System.web.HttpRequest
Imports Microsoft.ApplicationBlocks.Data
Imports Microsoft.ApplicationBlocks.Data.SqlHelperParameterCache
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.IO
Imports System.Drawing.Printing
Imports FenteTec.SMGLib

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Drives the main window's menus and child screens. SetModuleLock shows or hides menu and
    ''' toolbar items from the licensed-module flags. SetGateTransactions then narrows those items
    ''' for a gate user to the transactions linked to the current gate. Both write the same items,
    ''' so whichever runs last decides their state. Most click handlers first ask
    ''' clsFuncObj.FormIsAlreadyOpened and either create the screen or focus the open one. The
    ''' toolbar sends all its buttons through one ItemClicked handler to the matching menu handlers.
    ''' Other handlers export tbl_ErrorLog to a text file and open MainGrid or frm_grid_4_Material
    ''' views chosen by a grid type or a view string.
    ''' </summary>
    Sub SetModuleLock()
        'This function is used to show module specific menus on the mainform,
        'if module specific key tag is found.

        If blnAuthorizationRequired Then
            ' When authorization is required, the three authorization items follow the licence
            ' flag; otherwise they are hidden and disabled whatever the licence says.
            mnuAuthorization.Visible = blnAuthorizationMod
            mnuAuthorization.Enabled = blnAuthorizationMod
            tbAuthorization.Visible = blnAuthorizationMod
        Else
            mnuAuthorization.Visible = False
            mnuAuthorization.Enabled = False
            tbAuthorization.Visible = False
        End If

        mnuAppointment.Visible = blnAppointmentMod          'displays appointment menu only when appointment module is purchased.
        mnuAppointment.Enabled = blnAppointmentMod          'enables appointment menu only when appointment module is purchased.
        mnuOnlineUsers.Visible = blnUserChatMod             'Online users menu is displayed only when chat module is purchased.
        mnuOnlineUsers.Enabled = blnUserChatMod             'Online users menu is enabled only when chat module is purchased.
        cntxtOnlineUsers.Visible = blnUserChatMod           'User names displayed in the system tray is displayed only 
        tbOnlineUsers.Visible = blnUserChatMod              'when chat module is purchased.
        mnuChat.Visible = blnUserChatMod                    'chat menu is displayed only when chat module is purchased.
        mnuChat.Enabled = blnUserChatMod
        ' The send-message button and chat context item always start hidden here;
        ' SetGateTransactions later sets only tbSendMessage.Enabled, never its Visible, so it
        ' stays hidden.
        tbSendMessage.Visible = False
        cntxtChat.Visible = False

        ' Visitor exit needs only the barcode module, while barcode reading needs both vehicle and
        ' barcode; e.g. vehicle licensed and barcode not gives visible vehicle transactions but
        ' hidden barcode reading and visitor exit.
        mnuVisitorExit.Visible = blnBarcodeMod
        mnuVisitorExit.Enabled = blnBarcodeMod
        mnuBarCodeReading.Enabled = blnVehicleMod And blnBarcodeMod
        mnuBarCodeReading.Visible = blnVehicleMod And blnBarcodeMod
        mnuVehicleTransaction.Visible = blnVehicleMod
        mnuVehicleTransaction.Enabled = blnVehicleMod

        mnuItem.Visible = blnMaterialIO                     'display material authourization menu if module is found.
        mnuOutwardAutho.Visible = blnMaterialIO
        mnuInwardEntry.Visible = blnMaterialIO
        mnuOutwardEntry.Visible = blnMaterialIO
        ' The material print item, material report item and their separator follow the same
        ' material flag, so the whole group appears or vanishes together.
        MaterialOutwardPrintToolStripMenuItem.Visible = blnMaterialIO
        MaterialToolStripMenuItem.Visible = blnMaterialIO
        ToolStripSeparator5.Visible = blnMaterialIO
        ' Both SMS items depend only on bln1WaySMS.
        SMSTemplateToolStripMenuItem.Visible = bln1WaySMS
        SendSMSToolStripMenuItem.Visible = bln1WaySMS

    End Sub


    ''' <summary>
    ''' Hides the authorization, gate pass entry, chat and appointment items, then turns back on
    ''' only those whose transaction names are linked to intGateID in TBL_GateTransaction. The
    ''' SYSTEM user and users whose IsGateUser lookup is false return early, so they keep the
    ''' module-based menus unchanged.
    ''' </summary>
    Sub SetGateTransactions()
        'This sub-routine is used to set gate user specific rights on the menu.
        'At the time of log-in which gate user has logged-in and it has access to 
        'which transaction on the gate needs to be established.

        Dim rd As SqlDataReader
        Dim strTran As String
        ' Trim and UCase make " system " or "System" match too, skipping all gate restrictions.
        If UCase(strCurrentUser.Trim) = "SYSTEM" Then Exit Sub
        ' Only gate users pass this point, so the hiding below never touches other users.
        If Not clsFuncObj.FindFieldValue("Select IsGateUser From TBL_Users Where UserID = " & myUserId, "IsGateUser") Then Exit Sub
        ' Everything starts off and the loop only switches items on, so a gate with no transaction
        ' rows leaves all four features unavailable; toolbar buttons change only Enabled here,
        ' keeping the Visible set by SetModuleLock.
        mnuAuthorization.Visible = False
        mnuAuthorization.Enabled = False
        tbAuthorization.Enabled = False

        mnuGatePassEntry.Visible = False
        mnuGatePassEntry.Enabled = False
        tbGatePassEntry.Enabled = False
        mnuChat.Visible = False
        mnuChat.Enabled = False
        tbSendMessage.Enabled = False
        mnuAppointment.Visible = False
        mnuAppointment.Enabled = False

        ' The left join keeps gate rows whose TranID has no match in TBL_TransactionList; their
        ' TranName is DBNull, ToString turns it into an empty string, and the row falls to Case
        ' Else.
        rd = clsFuncObj.GetDataReader("select GT.GateID,GT.TranID,TL.TranID,TL.TranName,TL.TranType " & _
                            "FROM TBL_GateTransaction GT " & _
                            "LEFT OUTER JOIN TBL_TransactionList TL ON GT.TranID = TL.TranID " & _
                            "WHERE GateID = " & intGateID)

        If rd.HasRows Then
            Do While rd.Read()
                ' Index 3 is TL.TranName, after GateID and the two TranID columns; reordering the
                ' select list would make this read another column.
                strTran = UCase(rd.GetValue(3).ToString)
                Select Case strTran
                    Case "AUTHORIZATION"
                        ' A gate linked to the authorization transaction still gets nothing unless
                        ' blnAuthorizationRequired is set.
                        If blnAuthorizationRequired Then
                            mnuAuthorization.Visible = True
                            mnuAuthorization.Enabled = True
                            tbAuthorization.Enabled = True
                        Else
                            mnuAuthorization.Visible = False
                            mnuAuthorization.Enabled = False
                            tbAuthorization.Enabled = False
                        End If
                    ' Gate pass entry has no module condition, so any gate linked to it always
                    ' gets the item.
                    Case "GATE PASS ENTRY"
                        mnuGatePassEntry.Visible = True
                        mnuGatePassEntry.Enabled = True
                        tbGatePassEntry.Enabled = True
                    Case "MESSAGE"
                        ' Message and appointment rows re-enable their items only when the module
                        ' is licensed, so an unlicensed module stays off even if the gate is
                        ' linked to it.
                        If blnUserChatMod Then
                            mnuChat.Visible = True
                            mnuChat.Enabled = True
                            tbSendMessage.Enabled = True
                        End If
                    Case "APPOINTMENT"
                        If blnAppointmentMod Then
                            mnuAppointment.Visible = True
                            mnuAppointment.Enabled = True
                        End If
                    Case Else
                        ''Gate specific transaction..
                        ''This option is only used in case of Paper Based AGP, but is not in practise as of 
                        ''now..Hence will not do any processing here
                End Select
            Loop
        End If

        ' Reached whether or not rows were returned, so the reader is closed in both cases.
        rd.Close()
        rd = Nothing
    End Sub


    ''' <summary>
    ''' Focuses every open form whose upper-cased Name equals strFormName, so only an all-upper-case
    ''' argument can match.
    ''' </summary>
    Private Sub FocusOpenedForm(ByVal strFormName As String)
        Dim frmElement As Form
        For Each frmElement In Forms
            If UCase(frmElement.Name) = strFormName Then
                frmElement.Focus()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on a click of the tray context menu. When LockSerialNo is empty it calls
    ''' clsFuncObj.UpdateMe, and any exception is shown in a critical message box instead of being
    ''' raised.
    ''' </summary>
    Private Sub cntxtSystemTray_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cntxtSystemTray.Click

        Try
            If LockSerialNo = "" Then
                clsFuncObj.UpdateMe()
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    Private Sub mnuVisitorsInAbsence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVisitorsInAbsence.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_VisitorInbox", False, 0) Then
            Dim objFrm As New frm_VisitorInbox
            ' The inbox becomes an MDI child only while the main window is visible; otherwise it
            ' opens as a separate top-level window.
            If Me.Visible Then
                objFrm.MdiParent = Me
            End If
            objFrm.WindowState = FormWindowState.Maximized
            objFrm.Show()
        Else
            FocusOpenedForm("frm_visitorInbox")
        End If

    End Sub

    Private Sub mnuMyAbsence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMyAbsence.Click
        ' Opens the same screen as the inbox item; the only difference is the shared
        ' blnCntxtMenuCall flag, set to True first.
        blnCntxtMenuCall = True
        mnuVisitorsInAbsence_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens a modal dialog kept off the taskbar. If the dialog is already open, the late-bound
    ''' loop resolves name and focus at run time and matches the name with exact case.
    ''' </summary>
    Private Sub mnuPurgeData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPurgeData.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_PurgeData", False, 0) Then
            Dim objView As New frm_PurgeData
            objView.ShowInTaskbar = False
            objView.ShowDialog()
        Else
            For Each frmElement As Object In Forms
                If frmElement.name = "frm_PurgeData" Then
                    frmElement.focus()
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Polls TBL_Parameters.DataVersion on each tick. Nothing stops the timer, and in VB it also
    ''' compares equal to "", so nothing else happens. Any other non-empty value that differs from
    ''' the literal stops the timer before calling CheckMe, so CheckMe runs at most once each time
    ''' the timer is enabled.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim strDataVersion As String
        strDataVersion = clsFuncObj.FindFieldValue("Select DataVersion from TBL_Parameters", "DataVersion")

        If IsNothing(strDataVersion) Then
            Timer3.Enabled = False
        End If
        If strDataVersion = "" Then
        Else
            If strDataVersion <> "Data63" Then
                Timer3.Enabled = False
                CheckMe()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every tbl_ErrorLog row, ordered by ErrorDateTime, to the file picked in the save
    ''' dialog. Each record becomes a heading line, seven tab-indented labelled lines and a blank
    ''' line.
    ''' </summary>
    Private Sub mnuGenerateErrorLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGenerateErrorLog.Click
        Dim dlgError As New SaveFileDialog
        Dim rdExp As SqlDataReader = Nothing
        Dim strwrite As StreamWriter = Nothing

        dlgError.InitialDirectory = "Desktop"
        dlgError.FileName = "AGPError"
        dlgError.Filter = "Log  files (*.Log)|*.Log"
        dlgError.Title = "Save Error Log File"
        If dlgError.ShowDialog() = DialogResult.OK Then
            Try
                'Creating a log file
                rdExp = clsFuncObj.GetDataReader("Select * from tbl_ErrorLog order by ErrorDateTime")
                With rdExp
                    If .HasRows Then
                        ' The file is created only when the log has rows, so an empty log produces
                        ' no file and no message; FileMode.Create overwrites an existing file of
                        ' the same name.
                        strwrite = New StreamWriter(New FileStream(dlgError.FileName, _
                                                    FileMode.Create, FileAccess.Write))
                        strwrite.BaseStream.Seek(0, SeekOrigin.Begin)
                        Do While .Read
                            ' Select * means fields are taken by position, so tbl_ErrorLog's
                            ' column order has to match these labels, with field 0 printed at the
                            ' head of each record.
                            strwrite.WriteLine(.GetValue(0) & " the following error has been generated :")
                            strwrite.WriteLine(vbTab & "User Id : " & .GetValue(1))
                            strwrite.WriteLine(vbTab & "Tran Id : " & .GetValue(2))
                            strwrite.WriteLine(vbTab & "Tran Type : " & .GetValue(3))
                            strwrite.WriteLine(vbTab & "Error Message : " & .GetValue(4))
                            strwrite.WriteLine(vbTab & "Form/Class/Module Name : " & .GetValue(5))
                            strwrite.WriteLine(vbTab & "Stack Trace Details : " & .GetValue(6))
                            strwrite.WriteLine(vbTab & "User IP Address : " & .GetValue(7))
                            strwrite.WriteLine("")

                        Loop

                    End If
                End With
                If strwrite IsNot Nothing Then strwrite.Flush()
            Catch exp As Exception
                MsgBox(exp.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Finally
                ' Runs on success and on failure, so the reader and the writer are both closed
                ' even when a write throws.
                If rdExp IsNot Nothing Then rdExp.Close()
                rdExp = Nothing
                If strwrite IsNot Nothing Then strwrite.Close()
                strwrite = Nothing
            End Try
        End If
    End Sub

    Private Sub mnuErrorMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuErrorMsg.Click
        ' Shows the Errors view in the shared grid, filtered by the criteria clsFuncObj stores for
        ' "Errors".
        clsProcObj.ShowMainGridFrom("Errors", clsFuncObj.GetFilterCriteria("Errors"), "")
    End Sub

    Private Sub mnuVisitorExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVisitorExit.Click
        'Call form to accept the bar code
        If Not clsFuncObj.FormIsAlreadyOpened("frm_VisitorExit", False, 0) Then
            Dim objFrm As New frm_VisitorExit
            ' Modal, so the main window waits until the barcode exit dialog closes.
            objFrm.ShowDialog()
        Else
            'code lines to focus current opened transaction, if it is moved to background.
            FocusOpenedForm("FRM_VISITOREXIT")
        End If

    End Sub

    Private Sub mnuFaq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFaq.Click
        ' Opens the FAQ document from the executable's folder with its associated program; if the
        ' file is missing, Process.Start throws and nothing here catches it.
        Process.Start(System.Windows.Forms.Application.StartupPath & "\AgpFaq.doc")
    End Sub

    Private Sub mnuDataCnn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDataCnn.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_DataPath", False, 0) Then
            Dim frmDP As New frm_DataPath
            ' blnCallByUser is set to True before showing, marking this as the menu-driven call
            ' for frm_DataPath.
            frmDP.blnCallByUser = True
            frmDP.ShowDialog()
        Else
            'code lines to focus current opened transaction, if it is moved to background.
            FocusOpenedForm("FRM_DATAPATH")
        End If
    End Sub

    ''' <summary>
    ''' Dispatches each toolbar button by its Name to the matching menu handler, passing the toolbar
    ''' as sender and the ItemClicked args as e. A button not listed does nothing.
    ''' </summary>
    Private Sub tbFenteTec_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbFenteTec.ItemClicked
        'Code has been written on the click event rather than on the button click is because some
        'bug of Application.Doevents. It was not possible to include in one of the above click 
        'events Hence for resolving the problem, combo clicked event was over-ridden and created
        'and item_clicked event. 
        'Pls refer the site for
        'http://support.microsoft.com/default.aspx?kbid=822603  
        Select Case e.ClickedItem.Name
            Case tbCategories.Name
                mnuCategories_Click(sender, e)
            Case tbVisitorCompany.Name
                mnuVisitorCompany_Click(sender, e)
            Case tbCompanyParameters.Name
                mnuParameters_Click(sender, e)
            Case tbAuthorization.Name
                mnuAuthorization_Click(sender, e)
            Case tbGatePassEntry.Name
                mnuGatePassEntry_Click(sender, e)
            Case tbSendMessage.Name
                mnuChat_Click(sender, e)
            Case tbCurrentVisitors.Name
                mnuCurrentVisitors_Click(sender, e)
            Case tbOnlineUsers.Name
                mnuOnlineUsers_Click(sender, e)
            Case tbVisitorHistory.Name
                mnuHistory_Click(sender, e)
            Case tbVisitorsInbox.Name
                mnuVisitorsInAbsence_Click(sender, e)
            Case tbReports.Name
                ' The Reports button opens the gate pass report, not the material report.
                GatePassToolStripMenuItem_Click(sender, e)
            Case tbUserParameters.Name
                mnuUserParameters_Click(sender, e)
            Case tbBackupDatabase.Name
                mnuBackupRestore_Click(sender, e)
            Case tbLogOff.Name
                mnuLogOff_Click(sender, e)
        End Select
    End Sub

    Private Sub mnuSetIP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetIP.Click
        ' Shows the default frm_SetIP instance modally, with no already-open check.
        frm_SetIP.ShowDialog()
    End Sub

    Private Sub mnuImportUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportData.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_importUtility", False, 0) Then
            Dim objFrmimport As New frm_importUtility
            objFrmimport.ShowInTaskbar = False
            objFrmimport.ShowDialog()
        Else

            For Each frmElement As Object In Forms
                If frmElement.name = "frm_importUtility" Then
                    frmElement.focus()
                End If
            Next

        End If
    End Sub

    Private Sub mnuUserStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUserStatus.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_UserStatus", False, 0) Then
            Dim objuserstatus As New frm_UserStatus
            objuserstatus.ShowInTaskbar = False
            ' Like the other admin dialogs, this is modal and kept off the taskbar, so the main
            ' window waits until it closes.
            objuserstatus.ShowDialog()
        Else
            For Each frmElement As Object In Forms
                If frmElement.name = "frm_UserStatus" Then
                    frmElement.focus()
                End If
            Next
        End If
    End Sub

    Private Sub mnuMerge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMerge.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_Merge", False, 0) Then
            Dim objMerge As New frm_Merge
            objMerge.ShowInTaskbar = False
            objMerge.ShowDialog()
        Else

            For Each frmElement As Object In Forms
                If frmElement.name = "frm_Merge" Then
                    frmElement.focus()
                End If
            Next

        End If
    End Sub

    Private Sub mnublacklist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnublacklist.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_BlackList", False, 0) Then
            Dim objBlackLst As New frm_BlackList
            objBlackLst.ShowInTaskbar = False
            objBlackLst.ShowDialog()
        Else
            For Each frmElement As Object In Forms
                If frmElement.name = "frm_BlackList" Then
                    frmElement.focus()
                End If
            Next

        End If
    End Sub

    Private Sub mnuSMSParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSMSParameters.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frm_SMSParameter", False, 0) Then
            Dim objsmsparameter As New frm_SMSParameter
            objsmsparameter.ShowInTaskbar = False
            objsmsparameter.ShowDialog()
        Else
            For Each frmElement As Object In Forms
                If frmElement.name = "frm_SMSParameter" Then
                    frmElement.focus()
                End If
            Next

        End If
    End Sub

#Region "Master,Transfer,Report ,Trans Code for Multi Level Factory Inventory"

    Private Sub ItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItem.Click
        ' The material screens share frm_grid_4_Material and pick their view from the constructor
        ' string. Each click creates a new MDI child with no already-open check, so repeated
        ' clicks open duplicates.
        Dim item As New frm_grid_4_Material("Item")
        item.MdiParent = Me
        item.Show()

    End Sub


    Private Sub MaterialOutworToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutwardAutho.Click
        Dim objOutworAuth As New frm_grid_4_Material("Outward Autho")
        objOutworAuth.MdiParent = Me

        objOutworAuth.Show()

    End Sub
    Private Sub MaterialInwordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInwardEntry.Click
        Dim objInword As New frm_grid_4_Material("Inward")
        objInword.MdiParent = Me

        objInword.Show()
    End Sub

    Private Sub MaterialOutwordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutwardEntry.Click
        Dim objOutWord As New frm_grid_4_Material("Outward Entry")
        objOutWord.MdiParent = Me

        objOutWord.Show()
    End Sub

    Private Sub MaterialOutwardPrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialOutwardPrintToolStripMenuItem.Click
        Dim objOutWordPrint As New frm_grid_4_Material("Outward Print")
        objOutWordPrint.MdiParent = Me

        objOutWordPrint.Show()
    End Sub


    Private Sub GatePassToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GatePassToolStripMenuItem.Click
        If Not clsFuncObj.FormIsAlreadyOpened("Frm_GenReport", False, 0) Then
            ' Shows the default Frm_GenReport instance modally, so only one can be open at a time
            ' from here.
            Frm_GenReport.ShowDialog()
        Else
            FocusOpenedForm("FRM_GENREPORT")
        End If
    End Sub

    Private Sub MaterialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaterialToolStripMenuItem.Click
        Dim frmG As New frm_materialRPT
        frmG.MdiParent = Me
        ' The report child is sized to the main window's size at the moment of the click; later
        ' resizing of the main window does not resize it.
        frmG.Height = Me.Height
        frmG.Width = Me.Width
        frmG.Show()
    End Sub


    Private Sub SMSTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSTemplateToolStripMenuItem.Click
        ' The SMS template screen reuses the material grid with the "SMS" view and, like the
        ' material screens, opens a new child each click.
        Dim objsms As New frm_grid_4_Material("SMS")
        objsms.MdiParent = Me
        objsms.Show()

    End Sub
    Private Sub SendSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendSMSToolStripMenuItem.Click
        If Not clsFuncObj.FormIsAlreadyOpened("frmsendsms", False, 0) Then
            ' Shows the default frmSendSMS instance modally.
            frmSendSMS.ShowDialog()
        Else

            FocusOpenedForm("frmSendSMS")
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Has no body; the toolbar button's work is done through tbFenteTec_ItemClicked instead.
    ''' </summary>
    Private Sub tbAuthorization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAuthorization.Click

    End Sub


    ''' <summary>
    ''' Has no body, so ticks of timerForLogout do nothing here.
    ''' </summary>
    Private Sub timerForLogout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerForLogout.Tick

    End Sub

    ''' <summary>
    ''' Finds an open grid by its Tag text, not its Name. The new grid's Tag is not set here, so the
    ''' lookup depends on MainGrid setting this exact text for the grid type.
    ''' </summary>
    Private Sub LongDurationGatepassToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LongDurationGatepassToolStripMenuItem.Click
        Dim IsOpend As Boolean = False
        For Each fm As Form In Forms
            If fm.Tag = "Long Duration GatePass Custom" Then
                fm.Focus()
                IsOpend = True
                Exit For
            End If
        Next

        If Not IsOpend Then
            Dim fm As New MainGrid
            ' Adding the grid to Forms lets this loop and FocusOpenedForm find it on later clicks.
            Forms.Add(fm)
            fm.MdiParent = Me
            fm.Height = Me.Height
            fm.Width = Me.Width()
            ' mFormID is set before Fill_Data_On_Load and Show, so the grid loads and first
            ' appears with the long-duration gate pass type.
            fm.mFormID = EnumGridtype.LongDurationGatePass
            fm.Fill_Data_On_Load()
            fm.Show()

        End If
    End Sub

    Private Sub AuthorizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuthorizationToolStripMenuItem.Click
        Dim IsOpend As Boolean = False
        For Each fm As Form In Forms
            ' Uses the same Tag lookup as the long-duration grid, with a different Tag text.
            If fm.Tag = "Authorization Custom" Then
                fm.Focus()
                IsOpend = True
                Exit For
            End If
        Next

        If Not IsOpend Then
            Dim fm As New MainGrid
            Forms.Add(fm)
            fm.MdiParent = Me
            fm.Height = Me.Height
            fm.Width = Me.Width()
            ' Only mFormID and the Tag searched for differ from the other MainGrid handlers.
            fm.mFormID = EnumGridtype.Authorization
            fm.Fill_Data_On_Load()
            fm.Show()

        End If
    End Sub

    Private Sub GatePassWithNoAuthorizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GatePassWithNoAuthorizationToolStripMenuItem.Click
        Dim IsOpend As Boolean = False
        For Each fm As Form In Forms
            If fm.Tag = "GatePass With No Authorization Custom" Then
                fm.Focus()
                IsOpend = True
                Exit For
            End If
        Next

        If Not IsOpend Then
            Dim fm As New MainGrid
            Forms.Add(fm)
            fm.MdiParent = Me
            fm.Height = Me.Height
            fm.Width = Me.Width()
            ' Set before loading, so the data is fetched for gate passes with no authorization.
            fm.mFormID = EnumGridtype.GatePassWithNoAuthorization
            fm.Fill_Data_On_Load()
            fm.Show()

        End If
    End Sub
End Class
