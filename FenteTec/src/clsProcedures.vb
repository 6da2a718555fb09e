Option Compare Text

#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient

Imports System.Windows.Forms
Imports System.IO
Imports System.Net
Imports Microsoft.Win32

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

#End Region

Public Class clsProcedures

#Region "Variables Decalaration"

    Dim clsFuncObj As clsFunctions

#End Region

#Region "Properties"

    Public Sub New()

        MyBase.New()

        clsFuncObj = New clsFunctions

    End Sub

#End Region

#Region "Methods / Functions"

    ''' <summary>
    ''' Runs one non-query statement on the shared connection Cnn, which OpenConnection opens and
    ''' this method closes after success. Errors are shown in a message box and not rethrown, so
    ''' callers such as SaveGateUsers go on to their next statement. Number 547 is SQL Server's
    ''' constraint-conflict error, for example deleting a row another table still references, and it
    ''' gets the stored message E07 instead of the raw text.
    ''' </summary>
    Public Sub ExecuteSQL(ByVal StrSql As String)

        Dim cmd As SqlCommand

        Try

            OpenConnection()

            cmd = New SqlCommand(StrSql, Cnn)

            cmd.ExecuteNonQuery()

            Cnn.Close()

        Catch sqlEx As SqlException

            If sqlEx.Number = 547 Then

                MsgBox(clsFuncObj.GetErrorMsg("E07"), vbInformation, strGlbApplicationName)

            Else

                MsgBox(sqlEx.Message, vbCritical, strGlbApplicationName)

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)

            Cnn.Close()

            Exit Sub

        End Try

        ' Reached only after success or a SqlException, because the general handler leaves through
        ' Exit Sub.
        cmd.Dispose()
        cmd = Nothing

    End Sub

    ''' <summary>
    ''' Removes and disposes every form in Forms whose caption equals strFormCaption, except a form
    ''' named FRM_MASTERGRID. Under Option Compare Text both the name and caption comparisons ignore case.
    ''' </summary>
    Public Sub RemoveLoadedGridForm(ByVal strFormCaption As String)

        Dim frm As New Form

        For Each frm In Forms

            If UCase(frm.Name) <> "FRM_MASTERGRID" And frm.Text = strFormCaption Then

                Forms.Remove(frm)

                frm.Dispose()

            End If

        Next

    End Sub

    ''' <summary>
    ''' Rewrites the gate-to-user links for one user or one gate from a checkbox grid. Column 0
    ''' holds the other side's id and column 1 the tick. With blnUserCaller True, ID is a user and
    ''' each row is inserted as (gate, user), otherwise as (ID, gate's user). For example, user 5
    ''' with gate 2 ticked and gate 3 unticked deletes every UserId = 5 link and then inserts (2,5).
    ''' </summary>
    Public Sub SaveGateUsers(ByVal ID As Integer, ByVal dtg As DataGridView, ByVal blnUserCaller As Boolean, ByVal isNewRec As Boolean)

        ' A new record has no links yet, so the delete is skipped and only inserts run.
        If Not isNewRec Then

            Try

                If blnUserCaller Then

                    ExecuteSQL("Delete from tbl_GateUser where UserId =" & ID)

                Else

                    ExecuteSQL("Delete from tbl_GateUser where GateID =" & ID)

                End If

            Catch ex As Exception

                MsgBox(ex.Message, vbCritical, strGlbApplicationName)

                Exit Sub

            End Try

        End If

        Dim i As Integer

        For i = 0 To dtg.Rows.Count - 1

            Try

                ' Only ticked rows are stored, so unticking a row removes the link, because the
                ' old links were all deleted first.
                If dtg.Item(1, i).Value = True Then

                    If blnUserCaller Then

                        ExecuteSQL("Insert into tbl_GateUser values(" & dtg.Item(0, i).Value & "," & ID & ")")

                    Else

                        ExecuteSQL("Insert into tbl_GateUser values(" & ID & "," & dtg.Item(0, i).Value & ")")

                    End If

                End If

            Catch ex As Exception
                MsgBox(ex.Message, vbCritical, strGlbApplicationName)
                Exit Sub
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Works like SaveGateUsers on tbl_GroupUsers. With blnUserCaller True, ID is a user and rows
    ''' go in as (group, user), otherwise as (ID, user). Existing links for ID are deleted first
    ''' unless the record is new.
    ''' </summary>
    Public Sub SaveGroupUsers(ByVal ID As Integer, ByVal dtg As DataGridView, ByVal blnUserCaller As Boolean, ByVal isNewRec As Boolean)

        If Not isNewRec Then

            Try

                If blnUserCaller Then

                    ExecuteSQL("Delete from tbl_GroupUsers where UserId =" & ID)

                Else

                    ExecuteSQL("Delete from tbl_GroupUsers where Groupid =" & ID)

                End If

            Catch ex As Exception

                MsgBox(ex.Message, vbCritical, strGlbApplicationName)

                Exit Sub

            End Try

        End If

        Dim i As Integer

        For i = 0 To dtg.Rows.Count - 1

            Try

                If dtg.Item(1, i).Value = True Then

                    If blnUserCaller Then

                        ExecuteSQL("Insert into tbl_GroupUsers values(" & dtg.Item(0, i).Value & "," & ID & ")")

                    Else

                        ExecuteSQL("Insert into tbl_GroupUsers values(" & ID & "," & dtg.Item(0, i).Value & ")")

                    End If


                End If

            Catch ex As Exception
                MsgBox(ex.Message, vbCritical, strGlbApplicationName)
                Exit Sub
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Opens or refreshes the master grid for a caption. If an FRM_MASTERGRID form with this
    ''' caption is already open (case-insensitive), it is refilled with Criteria and focused. Any
    ''' other form with the same caption is restored to normal size and focused so it shows on top.
    ''' Otherwise a new grid is created as an MDI child of frm_Main. frm is declared as Object so
    ''' FillMainGrid can be called late-bound on members of Forms.
    ''' </summary>
    Public Sub ShowMainGridFrom(ByVal strFormCaption As String, ByVal Criteria As String, Optional ByVal strTag As String = "")

        Dim frm As Object
        Dim FrmFound As Boolean

        Dim clsPrcObj As New clsProcedures

        FrmFound = False

        Try

            For Each frm In Forms
                If UCase(frm.name) = "FRM_MASTERGRID" And UCase(frm.text) = UCase(strFormCaption) Then
                    frm.FillMainGrid(strFormCaption, Criteria)
                    frm.focus()
                    Dim frm2 As Form
                    For Each frm2 In Forms
                        If UCase(frm2.Text) = UCase(frm.text) And UCase(frm2.Name) <> "FRM_MASTERGRID" Then
                            frm2.WindowState = FormWindowState.Normal
                            frm2.Focus()
                        End If
                    Next
                    FrmFound = True
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
            Exit Sub
        End Try

        Try

            ' FrmFound stays False only when no open master grid matched, which prevents a second
            ' grid with the same caption.
            If FrmFound = False Then

                Dim frmGridObj As New FenteTec.frm_MasterGrid

                ' Adding the new grid to Forms lets later calls, and RemoveFilterCriteria, find it
                ' by caption.
                Forms.Add(frmGridObj)

                frmGridObj.MdiParent = frm_Main

                frmGridObj.Text = strFormCaption

                ' A Tag is set only for a non-empty argument, for example "Vehicle Transaction"
                ' passed by MenuAction. The Tag is in place before FillMainGrid runs.
                If strTag <> "" Then frmGridObj.Tag = strTag

                frmGridObj.FillMainGrid(strFormCaption, Criteria)

                frmGridObj.Show()

                frmGridObj = Nothing

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
        End Try


    End Sub

    ''' <summary>
    ''' Shows an image stored in a binary column: takes the first row of strSql, reads strField as a
    ''' byte array, and decodes it through a MemoryStream into a bitmap. No rows clears the picture.
    ''' A DBNull field fails the DirectCast, and that error is shown.
    ''' </summary>
    Public Sub ShowImageInPictureBox(ByRef PicVisitor As PictureBox, ByVal strSql As String, ByVal strField As String)

        OpenConnection()

        Dim mDataset As DataSet

        Dim byData As Byte()
        Dim mstream As MemoryStream

        Try

            mDataset = clsFuncObj.GetDataset(strSql)

            With mDataset

                If .Tables(0).Rows.Count > 0 Then

                    byData = DirectCast(.Tables(0).Rows(0).Item(strField), Byte())
                    mstream = New MemoryStream(byData)
                    PicVisitor.Image = System.Drawing.Bitmap.FromStream(mstream)

                Else

                    PicVisitor.Image = Nothing

                End If

            End With

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
        End Try

    End Sub


    ''' <summary>
    ''' Sets the combo's SelectedValue from the first row's strColName, or to 0 when that value is
    ''' DBNull. At least one row must be present, because Rows(0) on an empty table throws and
    ''' nothing here catches it.
    ''' </summary>
    Public Sub FillStdComboValue(ByVal mDataset As DataSet, ByRef cmbBox As ComboBox, ByVal strColName As String)

        Dim dtItem As DataTable = mDataset.Tables(0)

        If Not IsDBNull(dtItem.Rows(0).Item(strColName)) Then

            cmbBox.SelectedValue = mDataset.Tables(0).Rows(0).Item(strColName)

        Else

            cmbBox.SelectedValue = 0

        End If

        dtItem = Nothing

    End Sub

    ''' <summary>
    ''' Appends the text of strAddField from each reader row to cmbBox.Items without clearing the
    ''' existing items. It then selects the first item. For example, rows "A" and "B" added to a
    ''' combo that already holds "X" give X, A, B with X selected.
    ''' </summary>
    Public Sub AddStdComboItemsManually(ByRef cmbBox As ComboBox, ByVal StrSql As String, ByVal strAddField As String)

        OpenConnection()

        Dim drItem As SqlDataReader

        Try

            drItem = clsFuncObj.GetDataReader(StrSql)

            If drItem.HasRows Then

                While drItem.Read

                    cmbBox.Items.Add(drItem.Item(strAddField).ToString)

                End While

                If cmbBox.Items.Count > 0 Then cmbBox.SelectedIndex = 0

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)

            Exit Sub

        End Try

        drItem.Close()
        drItem = Nothing

    End Sub

    ''' <summary>
    ''' Meant for a KeyDown handler: Enter is turned into a Tab keystroke, so focus moves to the
    ''' next control in tab order.
    ''' </summary>
    Public Sub GoToNextControl(ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")

    End Sub

    ''' <summary>
    ''' Binds the first table of strSql to the grid and hides column 0, which holds the row id.
    ''' DateTime columns are formatted as day, abbreviated month name and four-digit year. A result
    ''' with no rows leaves the grid cleared and the record total untouched.
    ''' </summary>
    Public Sub FillGrid(ByRef MainGrid As DataGridView, ByVal strSql As String)

        Dim MainDataset As DataSet = New DataSet()
        Dim i As Short

        Try

            MainDataset = clsFuncObj.GetDataset(strSql)

            If MainDataset Is Nothing Then Exit Sub

            ' The DataSource is detached before Rows.Clear, because rows of a data-bound grid
            ' cannot be cleared directly.
            MainGrid.DataSource = Nothing

            MainGrid.Rows.Clear()

            If MainDataset.Tables(0).Rows.Count > 0 Then

                MainGrid.DataSource = MainDataset.Tables(0)

                MainGrid.Columns(0).Visible = False

                For i = 0 To MainGrid.Columns.Count - 1
                    If MainGrid.Columns(i).ValueType Is GetType(System.DateTime) Then MainGrid.Columns(i).DefaultCellStyle.Format = "dd-MMM-yyyy"
                Next

                ' String.Contains is ordinal, unaffected by Option Compare Text, so the query must
                ' match this text exactly, case included. In its select list, index 5 is Blacklist
                ' and index 6 is AddressId, which is why column 6 is hidden and column 5 narrowed.
                If strSql.Contains("select Ex.ExtCompanyId, Ex.ExtCompanyName AS Organization,Ad.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City,Ad.ExtCompanyPhone as Phone,Ex.IsBlackListed  as Blacklist,AddressId from tbl_ExternalCompany Ex left join tbl_CompanyAddresses Ad on Ex.ExtCompanyId = Ad.ExtCompanyId ") Then

                    MainGrid.Columns(6).Visible = False
                    MainGrid.Columns(5).Width = 45

                End If

                ' Only these grid names push their row count to SetTotalrecord. The name
                ' comparisons ignore case under Option Compare Text.
                If MainGrid.Name = "VISITOR HISTORY" Or MainGrid.Name = "dtgMainGrid" Or MainGrid.Name = "dtgVisitorGrid" Or MainGrid.Name = "dtgVisitorHistory" Then
                    SetTotalrecord(True, MainGrid.Rows.Count)
                End If

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
            Exit Sub

        Finally

            If MainDataset IsNot Nothing Then MainDataset.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Binds a combo to the first table of strDataSource. DataSource is cleared first because Items
    ''' cannot be modified while a data source is bound. DisplayMember and ValueMember are set
    ''' before DataSource so the new binding uses them at once.
    ''' </summary>
    Public Sub PopulateComboBox(ByRef obj As ComboBox, ByVal strDataSource As String, ByVal strDispMem As String, ByVal strValMem As String)

        Try
            obj.DataSource = Nothing

            obj.Items.Clear()
            Dim mDataset As DataSet = clsFuncObj.GetDataset(strDataSource)
            If mDataset Is Nothing Then Exit Sub
            obj.DisplayMember = strDispMem
            obj.ValueMember = strValMem

            obj.DataSource = mDataset.Tables(0)

            mDataset.Dispose()

            mDataset = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Error in Filling Combobox")

            Cnn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Stores login details under a per-user registry key. CreateSubKey opens the key if it already
    ''' exists, so each call overwrites the earlier values. The auto-login flag is written as "HA"
    ''' or "NA". The user name and password are first passed through EncriptUsernamePassword, and
    ''' the gate id is stored as a number.
    ''' </summary>
    Public Sub SaveUserNamePasswordToRegistry(ByVal blnAutoLogin As Boolean, ByVal strUserName As String, ByVal strPassword As String, ByVal GateID As Integer)

        Dim HKRegistry As RegistryKey

        'Current User 
        HKRegistry = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\\Microsoft\\Internet Explorer\\GMS\\NIGOLOTUA")

        HKRegistry.SetValue("ALGN", IIf(blnAutoLogin = True, "HA", "NA"))
        HKRegistry.SetValue("LOCK", clsFuncObj.EncriptUsernamePassword(strUserName))
        HKRegistry.SetValue("KEY", clsFuncObj.EncriptUsernamePassword(strPassword))
        HKRegistry.SetValue("GATE", GateID)

        HKRegistry.Close()

    End Sub

    ''' <summary>
    ''' Finds this machine's IPv4 address and marks the user online with StatusId = 1, the status
    ''' CheckOnLineUserCount counts. A saved My.Settings.IP is used first. Otherwise a host with a
    ''' single address saves that address. A host with several addresses opens frm_SetIP and returns
    ''' without updating the user.
    ''' </summary>
    Public Sub SetUserIPAddress(ByVal UId As Integer)

        Try

            Dim strIP As String

            If My.Settings.IP = "" Then

                If Dns.GetHostEntry(Dns.GetHostName()).AddressList.Length > 1 Then

                    frm_SetIP.ShowDialog()

                    Exit Sub

                Else

                    strIP = Dns.GetHostEntry(Dns.GetHostName()).AddressList(0).ToString()

                    My.Settings.IP = strIP

                    My.Settings.Save()

                End If

            Else

                strIP = My.Settings.IP

            End If

            Dim pattern As String = "\b\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}\b"
            Dim reg As New System.Text.RegularExpressions.Regex(pattern)

            If strIP Is Nothing Then strIP = ""
            If Not reg.IsMatch(strIP) Then

                frm_SetIP.ShowDialog()

                Exit Sub

            End If

            ExecuteSQL("Update tbl_Users set StatusId = 1,IPAddress = '" & Replace(strIP, "'", "''") & "' where UserId = " & UId)

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' For the person chosen in cmbPTM, looks up the alternate named in MyabsenceCallId. The
    ''' alternate's name goes into txtAP and their id into txtAP.Tag. The person's department goes
    ''' into cmbDepart, and the status names of both people go into the labels. Val turns a missing
    ''' SelectedValue into 0.
    ''' </summary>
    Public Sub ShowAlternatePersonStatus(ByRef txtAP As TextBox, ByRef cmbDepart As ComboBox, ByVal lblPS As Label, ByVal lblAPS As Label, ByRef cmbPTM As ComboBox)

        Try

            txtAP.Text = clsFuncObj.FindFieldValue("Select EmpFullName as 'EmpName' from tbl_Users where userid = (Select MyabsenceCallId from tbl_Users where userid=" & Val(cmbPTM.SelectedValue) & ")", "EmpName")
            txtAP.Tag = clsFuncObj.FindFieldValue("Select UserId as 'EmpId' from tbl_Users where userid = (Select MyabsenceCallId from tbl_Users where userid=" & Val(cmbPTM.SelectedValue) & ")", "EmpId")

            Dim deptid As Integer = clsFuncObj.FindFieldValue("Select CategoryId as 'DeptId' from tbl_Categories left join tbl_Users on tbl_Users.DepartmentId = tbl_Categories.CategoryId where tbl_Users.UserId = " & Val(cmbPTM.SelectedValue), "DeptId")

            ' For an Integer, Nothing equals 0, so a department id of 0 leaves the combo's
            ' selection unchanged.
            If deptid <> Nothing Then cmbDepart.SelectedValue = deptid

            lblPS.Text = clsFuncObj.FindFieldValue("Select CategoryName as 'PersonStatus' from tbl_Categories left join tbl_Users on tbl_Users.StatusId = tbl_Categories.CategoryId where tbl_Users.UserId = " & Val(cmbPTM.SelectedValue), "PersonStatus")

            ' IIf evaluates both branches, so the status query for the alternate runs even when
            ' Tag is Nothing, with Val giving 0.
            lblAPS.Text = IIf(txtAP.Tag IsNot Nothing, clsFuncObj.FindFieldValue("Select CategoryName as 'PersonStatus' from tbl_Categories left join tbl_Users on tbl_Users.StatusId = tbl_Categories.CategoryId where tbl_Users.UserId = " & Val(txtAP.Tag), "PersonStatus"), "")


        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Alternate Person")
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the extra people-to-meet of a transaction. All rows for intTranId are deleted, then
    ''' each ticked grid row is inserted unless it is the transaction's MainEmpToMeetId. For
    ''' example, with main person 7 and rows 7 and 9 ticked, only (tran, 9) is inserted.
    ''' </summary>
    Public Sub FillTransactionEmp(ByVal intTranId As Integer, ByRef flexpersontomeet As DataGridView)

        Dim i As Integer

        ExecuteSQL("Delete from tbl_TransactionEmp where tranId = " & intTranId)

        Try
            For i = 0 To flexpersontomeet.Rows.Count - 1

                If flexpersontomeet.Item(1, i).Value = True And CInt(flexpersontomeet.Item(0, i).Value) <> clsFuncObj.FindFieldValue("Select MainEmpToMeetId from tbl_Transaction where TranId = " & intTranId, "MainEmpToMeetId") Then

                    ExecuteSQL("Insert into tbl_TransactionEmp values(" & intTranId & "," & CInt(flexpersontomeet.Item(0, i).Value) & ")")

                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
            ' Writes the failure to tbl_ErrorLog with server time, user, transaction, message,
            ' stack trace and host address. Quotes are doubled so the text fits inside SQL
            ' literals.
            ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intTranId & ",'Saving Data in Transaction Emp Table','" & Replace(ex.Message, "'", "''") & "','FillTransactionEmp','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try

    End Sub

    ''' <summary>
    ''' Binds the people-to-meet list. Columns 0 and 3 are hidden, column 2 is read-only, and column
    ''' 1 is the tick column with a blank, auto-sized header. Rows that come in already ticked are
    ''' made read-only in full.
    ''' </summary>
    Public Sub FillGridPersonToMeet(ByVal strSql As String, ByRef dtg As DataGridView)

        dtg.DataSource = Nothing

        dtg.Rows.Clear()

        Try

            Dim ds As DataSet = New DataSet()

            ds = clsFuncObj.GetDataset(strSql)

            dtg.DataSource = ds.Tables(0)

            dtg.Columns(0).Visible = False

            dtg.Columns(3).Visible = False
            dtg.Columns(2).ReadOnly = True

            dtg.Columns(1).HeaderText = ""
            dtg.Columns(1).AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
            dtg.Columns(1).ReadOnly = True

            Dim i As Integer

            For i = 0 To dtg.Rows.Count - 1

                If dtg.Item(1, i).Value = True Then
                    dtg.Rows(i).ReadOnly = True

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes a transaction only while IssueGatePass = 0, that is, before a pass is issued.
    ''' Otherwise message E07 is shown. Child rows in tbl_TransactionEmp and tbl_TransactionSub are
    ''' deleted before the parent so no child row still refers to the transaction when it goes.
    ''' Afterwards the "Gate Pass Entry" grid is refreshed or opened.
    ''' </summary>
    Public Sub DeleteGatePassEntry(ByVal ID As Integer)

        If clsFuncObj.getRecordCount("select count(TranId) from tbl_Transaction where IssueGatePass = 0 and TranId =" & ID) > 0 Then


            ExecuteSQL("Delete from tbl_TransactionEmp where TranId =" & ID)

            ExecuteSQL("Delete from tbl_TransactionSub where TranId =" & ID)

            ExecuteSQL("Delete from tbl_Transaction where TranId =" & ID)

            ShowMainGridFrom("Gate Pass Entry", "")

        Else

            MsgBox(clsFuncObj.GetErrorMsg("E07"), vbCritical, strGlbApplicationName)

        End If

    End Sub

    ''' <summary>
    ''' Clears the late-bound strcriteria member on every form, except FRM_GRID, whose caption
    ''' matches without regard to case.
    ''' </summary>
    Public Sub RemoveFilterCriteria(ByVal strFormCaption As String)

        Dim frm As Object

        For Each frm In Forms

            If UCase(frm.name) <> "FRM_GRID" And UCase(frm.text) = UCase(strFormCaption) Then

                frm.strcriteria = ""

            End If

        Next

    End Sub

    ''' <summary>
    ''' Sends a message to another machine in pieces of 64 characters through frm_Main.SendData.
    ''' Only the final piece has Chr(254) appended, marking the last part of the message. For
    ''' example, 150 characters are sent as characters 1 to 64, then 65 to 128, then the remaining
    ''' 22 plus Chr(254).
    ''' </summary>
    Public Sub SendDataToRemoteMachine(ByVal strMessage As String, ByVal strTargetIPAddress As String)

        Try

            If Len(strMessage) < 64 Then

                ServiceLog.LogInfo("SendDataToRemoteMachine Message < 64 " & strMessage & Chr(254) & strTargetIPAddress)

                frm_Main.SendData(strMessage & Chr(254), strTargetIPAddress)

            Else

                While Len(strMessage) > 64


                    ServiceLog.LogInfo("SendDataToRemoteMachine Message < 64 " & strMessage & Chr(254) & strTargetIPAddress)

                    frm_Main.SendData(Mid(strMessage, 1, 64), strTargetIPAddress)

                    ' Mid from position 65 with the full length as count keeps everything after
                    ' the piece just sent.
                    strMessage = Mid(strMessage, 65, Len(strMessage))

                End While

                If Len(strMessage) <= 64 Then
                    ServiceLog.LogInfo("SendDataToRemoteMachine Message < 64 " & strMessage & Chr(254) & strTargetIPAddress)
                    frm_Main.SendData(strMessage & Chr(254), strTargetIPAddress)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
        End Try

    End Sub

    ''' <summary>
    ''' Enables the save and print buttons from group rights. The SYSTEM user returns at once and
    ''' the buttons stay as they are. Otherwise the FormId is looked up by upper-cased caption, and
    ''' the maximum AllowModify over all groups the user belongs to is taken. One permitting group
    ''' is therefore enough: rights of 0 and 1 give 1 and enable both buttons.
    ''' </summary>
    Public Sub SetRights(ByRef cmdSave As Button, ByRef cmdPrint As Button, ByVal strFormCaption As String)

        If UCase(strCurrentUser.Trim) = "SYSTEM" Then

            Exit Sub

        End If

        Try

            Dim AllowEdit As Boolean = clsFuncObj.FindFieldValue("Select max(cast(allowmodify as integer)) as 'AllowModify' from TBL_GroupRights where FormId = " & clsFuncObj.FindFieldValue("Select FormId from tbl_Forms where upper(FormCaption) = '" & Replace(UCase(strFormCaption), "'", "''") & "'", "FormId") & " and GroupID in (Select GroupID from TBL_GroupUsers where UserID = " & myUserId & ") group by FormID", "AllowModify")
            cmdSave.Enabled = IIf(AllowEdit, True, False)
            cmdPrint.Enabled = IIf(AllowEdit, True, False)

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)

        End Try

    End Sub

    ''' <summary>
    ''' Enforces the licensed number of concurrent users, and is skipped unless blnRelease is set
    ''' and DemoVersion is off. The limit comes from LockUtility using the stored LockNo. Users with
    ''' StatusId = 1 are counted, except this user on this machine's My.Settings.IP, so logging in
    ''' again from the same machine is not counted twice. With a limit of 5, four other users online
    ''' allows login, while five shows E05 and ends the process.
    ''' </summary>
    Public Sub CheckOnLineUserCount(ByVal UserID As Integer)

        If Not blnRelease Then Exit Sub

        If DemoVersion Then Exit Sub

        Try

            Dim objLock As LockUtil.LockUtility = New LockUtil.LockUtility

            Dim strLock As String

            Dim retval As Long

            strLock = clsFuncObj.NStr(clsFuncObj.FindFieldValue("Select LockNo from TBL_Parameters", "LockNo"))

            retval = objLock.NoOfUsers("GatePass", True, strLock)

            If clsFuncObj.getRecordCount("Select count(*) from tbl_users where statusId=1 and NOT(UserId=" & UserID & " and IPAddress='" & Replace(My.Settings.IP, "'", "''") & "')") >= retval Then

                MsgBox(clsFuncObj.GetErrorMsg("E05"), vbExclamation, strGlbApplicationName)

                System.Environment.Exit(System.Environment.ExitCode)

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)

        End Try

    End Sub

    ''' <summary>
    ''' Backs up the database when blnBackup is set and a path is given. The database is shrunk
    ''' first, then backed up to the path with ".bak" added. INIT overwrites any backup sets already
    ''' in that file, and RETAINDAYS is 2. Both commands get a 300-second timeout. An empty path
    ''' runs nothing, but the success message E55 still shows when blnShowMessage is True.
    ''' </summary>
    Public Sub BackupDatabase(ByVal strBackupFilenamePath As String, ByVal blnBackup As Boolean, ByVal blnShowMessage As Boolean)

        Dim cmd As SqlCommand

        Try

            If blnBackup Then

                Try

                    If strBackupFilenamePath <> "" Then

                        OpenConnection()

                        cmd = New SqlCommand

                        cmd.CommandTimeout = 300

                        cmd.Connection = Cnn

                        cmd.CommandText = "DBCC SHRINKDATABASE (" & strDataBaseName & ")"

                        cmd.ExecuteNonQuery()

                        cmd.CommandText = "Backup database " & strDataBaseName & _
                                                   " to disk = '" & Replace(strBackupFilenamePath, "'", "''") & ".bak' with RetainDays = 2,noskip,init"

                        cmd.ExecuteNonQuery()

                        Cnn.Close()

                    End If

                    If blnShowMessage Then MsgBox(clsFuncObj.GetErrorMsg("E55"), vbInformation, strGlbApplicationName)

                Catch ex As Exception

                    MsgBox(ex.Message, vbCritical, strGlbApplicationName)

                    Exit Sub

                End Try

                If cmd IsNot Nothing Then cmd.Dispose()
                cmd = Nothing

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)

        End Try

    End Sub
    ''' <summary>
    ''' In new-record mode only, and only when items exist, opens the drop-down and clears the
    ''' selection so the user makes an explicit choice.
    ''' </summary>
    Public Sub OpenComboControl(ByVal objCombo As ComboBox, ByVal blnRecModeIsNew As Boolean)

        If blnRecModeIsNew Then

            If objCombo.Items.Count > 0 Then

                objCombo.DroppedDown = True
                objCombo.SelectedIndex = -1

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the Vehicle Transaction submenu of frm_Main from the GateTransaction rows of the
    ''' current intGateID. Every item is wired to MenuAction. The old items are cleared only when
    ''' rows are found, so a gate with no rows keeps the previous entries.
    ''' </summary>
    Public Sub BulidVehicleTransMenu()

        Dim mDataset As DataSet

        Try

            mDataset = clsFuncObj.GetDataset("Select GateTransaction From TBL_Gates Where GateID = " & intGateID)
            If Not IsDBNull(mDataset) Then

                If mDataset.Tables(0).Rows.Count > 0 Then

                    frm_Main.mnuVehicleTransaction.DropDownItems.Clear()

                    For i As Integer = 0 To mDataset.Tables(0).Rows.Count - 1

                        frm_Main.mnuVehicleTransaction.DropDownItems.Add(mDataset.Tables(0).Rows(i).Item("GateTransaction"), Nothing, AddressOf MenuAction)

                    Next

                    mDataset.Dispose()
                    mDataset = Nothing

                End If

            End If

        Catch ex As Exception

            MsgBox(ex.Message, vbOKOnly, strGlbApplicationName)

        End Try

    End Sub

    ''' <summary>
    ''' Uses the clicked item's text both as the grid caption and as the key for GetFilterCriteria,
    ''' tagged "Vehicle Transaction". Each menu entry therefore opens or reuses its own master grid.
    ''' </summary>
    Public Sub MenuAction(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim objMnuItem As New ToolStripMenuItem

        objMnuItem = sender

        ShowMainGridFrom(objMnuItem.Text, clsFuncObj.GetFilterCriteria(objMnuItem.Text), "Vehicle Transaction")

    End Sub

    ''' <summary>
    ''' Shows the single frm_CategoriesType instance as an MDI child of frm_Main and fills its grid
    ''' for one category kind. An empty strGridCaption means Department. A caption not listed skips
    ''' the fill, but the form is still shown. Select Case ignores case under Option Compare Text,
    ''' and each case passes on the name it matched.
    ''' </summary>
    Public Sub ShowCategoryTypeForm(ByVal strFormCaption As String, ByVal Criteria As String, Optional ByVal strGridCaption As String = "")

        Try

            frm_CategoriesType.MdiParent = frm_Main

            frm_CategoriesType.Text = strFormCaption

            If strGridCaption = "" Then

                frm_CategoriesType.FillCategoryGrid("Department", Criteria)

            Else

                Select Case strGridCaption

                    Case "Designation"

                        frm_CategoriesType.FillCategoryGrid("Designation", Criteria)

                    Case "User Status"

                        frm_CategoriesType.FillCategoryGrid("User Status", Criteria)

                    Case "Visit Type"

                        frm_CategoriesType.FillCategoryGrid("Visit Type", Criteria)

                    Case "Visitor Status"

                        frm_CategoriesType.FillCategoryGrid("Visitor Status", Criteria)

                    Case "Meeting Location"

                        frm_CategoriesType.FillCategoryGrid("Meeting Location", Criteria)

                    Case "Visitor Type"

                        frm_CategoriesType.FillCategoryGrid("Visitor Type", Criteria)

                    Case "Department"

                        frm_CategoriesType.FillCategoryGrid("Department", Criteria)

                    Case "Field Type"
                        frm_CategoriesType.FillCategoryGrid("Field Type", Criteria)
                    Case "Site"
                        frm_CategoriesType.FillCategoryGrid("Site", Criteria)
                    Case "Visit Purpose"
                        frm_CategoriesType.FillCategoryGrid("Visit Purpose", Criteria)
                End Select

            End If

            frm_CategoriesType.Show()

            frm_CategoriesType.Focus()

        Catch ex As Exception

            MsgBox(ex.Message, vbCritical, strGlbApplicationName)

        End Try

    End Sub

    ''' <summary>
    ''' Incremental search on the grid's sorted column, which needs a DataTable as the DataSource.
    ''' The table's view is sorted on that column and filtered to values starting with FindStr. The
    ''' first match is kept, the filter is removed, and DataView.Find returns that value's position
    ''' in the sorted view, which becomes the grid row index. For example, "Sm" on Name finds
    ''' "Smith" at view position 12, so grid row 12 is selected. Date columns are not searched.
    ''' </summary>
    Public Sub GridTextSearch(ByRef grd As DataGridView, ByVal FindStr As String)

        If grd.SortedColumn Is Nothing Then Exit Sub

        Dim strcolumn As String = grd.SortedColumn.Name
        Dim intFindRow As Integer = -1

        Dim dataTable1 As DataTable
        Dim DefRow As DataRow = Nothing


        If FindStr <> "" Then
            dataTable1 = grd.DataSource
            If dataTable1.Columns(strcolumn).DataType IsNot Type.GetType("System.DateTime") Then

                dataTable1.DefaultView.Sort = strcolumn & " " & IIf(grd.SortOrder = System.Windows.Forms.SortOrder.Descending, "DESC", "ASC")
                ' The column name is bracketed and quotes in FindStr are doubled, so names with
                ' spaces and text with apostrophes still form a valid filter.
                dataTable1.DefaultView.RowFilter = "[" & strcolumn & "] like '" & Replace(FindStr, "'", "''") & "%'"

                If dataTable1.DefaultView.Count > 0 Then DefRow = dataTable1.DefaultView.Item(0).Row

                dataTable1.DefaultView.RowFilter = ""

                ' Find returns the first row holding that value, so among duplicate values the
                ' first in sort order is chosen.
                If DefRow IsNot Nothing Then intFindRow = dataTable1.DefaultView.Find(DefRow(strcolumn))
            End If

        End If


        If intFindRow >= 0 Then
            grd.CurrentCell = grd.Rows(intFindRow).Cells(grd.Columns(strcolumn).Index)
            ' The found cell is marked with blue text on white while selected.
            grd.CurrentCell.Style.SelectionForeColor = Color.Blue
            grd.CurrentCell.Style.SelectionBackColor = Color.White
        End If
    End Sub


#End Region

End Class
