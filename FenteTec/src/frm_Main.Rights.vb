Option Compare Text

Imports System.Data.SqlClient
Imports System.Net

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the signed-in user's rights to the main window's menus, toolbar buttons and context
    ''' items, unless the user is SYSTEM. It first sets the admin-only menus and calls
    ''' SetModuleLock. It may build the vehicle transaction menu. It then reads one row per form
    ''' caption with that user's merged group rights and shows or hides each form's controls from
    ''' the AllowRead value, gated by the module flags. After the loop it hides backup controls on
    ''' machines other than the database server, closes the reader and calls SetGateTransactions
    ''' last.
    ''' </summary>
    Public Sub SetMainFormRights()
        ' The SYSTEM account leaves every control in the state the form already had, so none of
        ' the rights below apply to it.
        If UCase(strCurrentUser.Trim) = "SYSTEM" Then Exit Sub
        Dim myReader As SqlDataReader
        Dim strformCaption As String

        mnuSystem.Visible = blnIsAdmin

        ' The module flags tested in the rest of this method (blnVehicleMod, blnMaterialIO, the
        ' SMS flags and others) are read only after this call returns.
        Call SetModuleLock()

        If blnVehicleMod Then
            ' The vehicle transaction menu is built only when the vehicle module flag is on and
            ' the user's IsGateUser column converts to True.
            If Convert.ToBoolean(clsFuncObj.FindFieldValue("Select IsGateUser From TBL_Users Where UserID = " & myUserId, "IsGateUser")) Then
                clsProcObj.BulidVehicleTransMenu()
            End If
        End If
        mnuSettings.Visible = blnIsAdmin
        ' The first half merges rights across all the user's groups with MAX, so any group
        ' granting a right wins; groups with 0 and 1 give 1. The UNION ALL half adds a row of
        ' zeros for every form with no rights entry in any of the user's groups. Every form
        ' caption therefore yields a row, and forms the user was never granted get hidden.
        myReader = clsFuncObj.GetDataReader("Select Upper(FormCaption)," _
        & "max(cast(AllowRead as integer)) as 'AllowRead'," _
        & "max(cast(allowadd as integer)) as 'AllowAdd', max(cast(allowmodify as integer))  as 'AllowModify' ," _
        & " max(cast(allowdelete as integer)) as 'AllowDelete' from TBL_GroupRights,tbl_Forms " _
        & "where tbl_GroupRights.FormId = tbl_Forms.Formid and " _
        & " GroupID in (Select GroupID from TBL_GroupUsers where UserID = " & myUserId & ") group by tbl_Forms.FormCaption " _
        & "union all select upper(FormCaption), 0 as AllowRead,  0 as AllowAdd, 0 as AllowModify,0 as AllowDelete " _
        & "from tbl_forms where formid not in (Select tbl_GroupRights.FormId from TBL_GroupRights,tbl_Forms " _
        & "where tbl_GroupRights.FormId =  tbl_Forms.Formid and GroupID in (Select GroupID from " _
        & "TBL_GroupUsers where UserID = " & myUserId & "))")

        ' With no rows at all, every control keeps its prior state, but the admin and backup
        ' checks after the loop still run.
        If myReader.HasRows Then
            While myReader.Read
                ' Only column 1 (AllowRead) is used below; the add, modify and delete columns do
                ' not affect the main window.
                strformCaption = UCase(myReader.GetValue(0).ToString)
                If strformCaption = "APPOINTMENT" Then
                    If blnAppointmentMod Then
                        ' AllowRead is a MAX of integer casts, so it is 0 or 1; a value of 1 shows
                        ' and enables the menu. When the appointment module is off, the menu is
                        ' left untouched.
                        mnuAppointment.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        mnuAppointment.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    End If
                ElseIf strformCaption = "AUTHORIZATION" Then
                    ' With authorization required, the main menu and toolbar follow the read
                    ' right, but the authorization items and the "with authorization" gate pass
                    ' item are always shown. Without it, the reverse set is forced regardless of
                    ' rights. Either way, this runs only when an AUTHORIZATION row is returned.
                    If blnAuthorizationRequired Then
                        mnuAuthorization.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        mnuAuthorization.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                        tbAuthorization.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        AuthorizationToolStripMenuItem.Visible = True
                        AuthorizationToolStripMenuItem.Enabled = True
                        GatePassWithAuthorizationToolStripMenuItem.Visible = True
                        GatePassWithAuthorizationToolStripMenuItem.Enabled = True
                        GatePassWithNoAuthorizationToolStripMenuItem.Visible = False
                        GatePassWithNoAuthorizationToolStripMenuItem.Enabled = False
                    Else
                        mnuAuthorization.Visible = False
                        mnuAuthorization.Enabled = False
                        tbAuthorization.Visible = False
                        AuthorizationToolStripMenuItem.Visible = False
                        AuthorizationToolStripMenuItem.Enabled = False
                        GatePassWithAuthorizationToolStripMenuItem.Visible = False
                        GatePassWithAuthorizationToolStripMenuItem.Enabled = False
                        GatePassWithNoAuthorizationToolStripMenuItem.Visible = True
                        GatePassWithNoAuthorizationToolStripMenuItem.Enabled = True
                    End If
                ElseIf strformCaption = "CATEGORIES" Then
                    mnuCategories.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuCategories.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbCategories.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "VISITOR COMPANY" Then
                    mnuVisitorCompany.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuVisitorCompany.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbVisitorCompany.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "CURRENT VISITORS" Then
                    mnuCurrentVisitors.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuCurrentVisitors.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbCurrentVisitors.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    ' Context menu items get only Visible set, not Enabled.
                    cntxtCurrentVisitors.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "VISITORS IN YOUR ABSENCE" Then
                    mnuVisitorsInAbsence.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuVisitorsInAbsence.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuMyAbsence.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    tbVisitorsInbox.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "GATE PASS ENTRY" Then
                    mnuGatePassEntry.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuGatePassEntry.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbGatePassEntry.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "GROUP RIGHTS" Then
                    mnuGroupRights.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuGroupRights.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "GATES" Then
                    mnuGates.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuGates.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "VEHICLE TRANSACTION" Then
                    ' The module flag is ANDed with the read right, so a user with read right 1
                    ' still loses the menu when blnVehicleMod is False.
                    mnuVehicleTransaction.Visible = blnVehicleMod And IIf(myReader.GetValue(1) = 1, True, False)
                    mnuVehicleTransaction.Enabled = blnVehicleMod And IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "Message" Then
                    If blnUserChatMod Then
                        mnuChat.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        mnuChat.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                        tbSendMessage.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        cntxtChat.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    End If
                ElseIf strformCaption = "ONLINE USERS" Then
                    If blnUserChatMod Then
                        mnuOnlineUsers.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        mnuOnlineUsers.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                        tbOnlineUsers.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        cntxtOnlineUsers.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    End If
                ElseIf strformCaption = "PARAMETERS" Then
                    mnuParameters.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuParameters.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbCompanyParameters.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "USER PARAMETERS" Then
                    mnuUserParameters.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuUserParameters.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbUserParameters.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "USERS" Then
                    mnuUsers.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuUsers.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "VISITOR HISTORY" Then
                    mnuHistory.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuHistory.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    cntxtHistory.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    tbVisitorHistory.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "BACKUP/RESTORE DATABASE" Then
                    ' Whatever this sets can still be overridden by the database-server host check
                    ' after the loop.
                    mnuBackupRestore.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    tbBackupDatabase.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "PURGE DATA" Then
                    ' Items from here down get only Visible set; their Enabled state is left as
                    ' the form had it.
                    mnuPurgeData.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "REPORTS" Then
                    mnuRerports.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                    mnuRerports.Enabled = IIf(myReader.GetValue(1) = 1, True, False)
                    tbReports.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "IMPORT DATA" Then
                    mnuImportData.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                ElseIf strformCaption = "IMPORT DATA" Then
                    mnuImportData.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "ACTIVE / INACTIVE USER" Then
                    mnuUserStatus.Visible = IIf(myReader.GetValue(1) = 1, True, False)


                ElseIf strformCaption = "BLACKLIST COMPANY / VISITOR" Then
                    mnublacklist.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "MERGE COMAPNY / VISITOR" Then
                    mnuMerge.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "ITEM MASTER FOR MATERIAL I/O" Then
                    ' The material I/O items change only when blnMaterialIO is on; otherwise they
                    ' keep their prior visibility.
                    If blnMaterialIO Then mnuItem.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "MATERIAL OUTWARD AUTHORIZATION BY USER" Then
                    If blnMaterialIO Then
                        ' When the CreatorISAuth parameter is false or null, the outward
                        ' authorization menu follows the read right. When it is true, this menu is
                        ' not touched here.
                        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(CreatorISAuth,0) from TBL_Parameters ") = False Then
                            mnuOutwardAutho.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        End If
                    End If
                ElseIf strformCaption = "MATERIAL INWARD ENTRY BY SECURITY USER" Then
                    If blnMaterialIO Then mnuInwardEntry.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "MATERIAL OUTWARD ENTRY BY USER" Then
                    ' The outward entry menu follows the read right for every user when
                    ' CreatorISAuth is true. When CreatorISAuth is false or null, only a user
                    ' whose IsAuthorizer is false or null gets it set; for an authorizer it is
                    ' left unchanged.
                    If blnMaterialIO Then
                        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(CreatorISAuth,0) from TBL_Parameters ") = False Then
                            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(IsAuthorizer,0) from TBL_Users Where UserID =  " & myUserId) = False Then
                                mnuOutwardEntry.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                            End If
                        Else
                            mnuOutwardEntry.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                        End If
                    End If

                ElseIf strformCaption = "MATERIAL OUTWARD PRINT BY SECURITY USER" Then
                    If blnMaterialIO Then MaterialOutwardPrintToolStripMenuItem.Visible = IIf(myReader.GetValue(1) = 1, True, False)


                ElseIf strformCaption = "MATERIAL REPORT" Then
                    If blnMaterialIO Then MaterialToolStripMenuItem.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "SMS TEMPLATE" Then
                    ' The SMS items are set when either the one-way or the two-way SMS flag is on.
                    If bln1WaySMS Or bln2WaySMS Then SMSTemplateToolStripMenuItem.Visible = IIf(myReader.GetValue(1) = 1, True, False)

                ElseIf strformCaption = "SMS HISTORY" Then
                    If bln1WaySMS Or bln2WaySMS Then
                    End If

                ElseIf strformCaption = "SEND SMS" Then
                    If bln1WaySMS Or bln2WaySMS Then SendSMSToolStripMenuItem.Visible = IIf(myReader.GetValue(1) = 1, True, False)
                End If
            End While
        End If
        ' Gate pass format is governed only by the admin flag, with no form-rights row involved.
        mnuGatePassFormat.Visible = blnIsAdmin
        ' Backup is kept only when the host name appears inside the server name or the server name
        ' is LOCAL. For example, strDBServer "GATEPC\SQLEXPRESS" on host "GATEPC" gives InStr 1
        ' and keeps the controls, while on host "DESK2" it gives 0 and hides them. This runs after
        ' the rights loop, so it wins over a granted read right.
        If (InStr(UCase(strDBServer), UCase(Dns.GetHostName), CompareMethod.Text) <= 0) And (UCase(strDBServer) <> "LOCAL") Then
            mnuBackupRestore.Visible = False
            tbBackupDatabase.Visible = False
        End If
        ' The reader is closed only after both the rights loop and the host check have finished.
        myReader.Close()
        myReader = Nothing

        ' Gate transaction setup runs after every menu and toolbar item has been set by the code
        ' above.
        Call SetGateTransactions()

    End Sub

End Class
