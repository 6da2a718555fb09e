Option Compare Text
Imports System.Data.SqlClient
''' <summary>
''' Holds one gate-pass transaction, identified by intRowId, from load to save. Load either prepares
''' a new entry, where picking a visitor cascades into organisation, address, city and phone, or
''' fills an existing record through FillRecords. cmdSave_Click sends every field to
''' USP_GatePassEntry. cmdPrint_Click reuses the same save with the print flag set, so saving,
''' issuing, printing and texting all run through that one method. The form adds itself to
''' SMGLib.Forms on load and removes itself on close or when a save fails.
''' </summary>
Public Class frm_GatePassEntry
    ''' <summary>
    ''' Declared WithEvents so that PrintDoc_PrintPage handles the page. Print is called after a
    ''' successful save with the print flag set, and also from PrintGatepass.
    ''' </summary>
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Camera helper used by cmdInsertPhoto_Click. Its shared GetThumbNail also shrinks the photo
    ''' before it is saved.
    ''' </summary>
    Private clsCapPhoto As New clsCapturePhoto
    ''' <summary>
    ''' Used only after a printed pass, to text the welcome message to the visitor's phone.
    ''' </summary>
    Private SMS As New GateWaySMSCOMM

    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' For a new record this starts as whatever the caller set. cmbVisitorName_SelectedIndexChanged
    ''' then overwrites it with the chosen visitor's pending transaction. Every later query, the
    ''' save and the print all read it.
    ''' </summary>
    Public intRowId As Integer 'This will used to load the data of the particular user
    ''' <summary>
    ''' blnAddressComboFill stays False while cmbAddress is being repopulated, so
    ''' cmbAddress_SelectedIndexChanged does not query addresses from a half-filled list.
    ''' </summary>
    Dim blnClicked, blnOrgClicked, blnAddressClik, blnAddressComboFill As Boolean 'to check the combo is clicking for the first time or not
    Public blnCntxtMenuCall As Boolean
    Public blnNewRec As Boolean = False 'When we add new record we set True in Calling form. else false
    Private blnPrintGatePass As Boolean 'This is for printing
    Public blnAllowModify As Boolean 'This will Allows to modify the records first fill in the Calling Form  other wise False 
    Private strCriteria As String
    Public blnAppointment As Boolean
    ''' <summary>
    ''' Marks that this save took a number from TBL_Token_No. The stored counter is then advanced
    ''' once the procedure has saved.
    ''' </summary>
    Private ib_token_generated As Boolean = False
    ''' <summary>
    ''' Guard flags kept False while a combo is filled, so the matching SelectedIndexChanged handler
    ''' ignores the intermediate selections that filling raises.
    ''' </summary>
    Private blnVisitorComboFill, blnOrganizationComboFill As Boolean

    Private Sub frm_GatePassEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer lays out the form with the history panel included. The form therefore
        ' starts shorter by the panel's height, and ChkHistory adds that height back.
        Me.Height = Me.Height - PnlHistroy.Height
        PnlHistroy.Visible = False
        ' Read before anything else, because a transaction whose pass is already issued must end
        ' up with save disabled further down.
        Dim blnIssueGatePass As Boolean = clsFuncObj.FindFieldValue("Select IssueGatePass From TBL_Transaction where TranId = " & intRowId, "IssueGatePass")

        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)
        ' Applies the captions and visibility set under Form Preferences > GatePass With Authorization.
        Dim clsLockObj As New ControlClass()
        clsLockObj.FillForm_Visible_on_loading("Visible", 4, Me)


        Me.WindowState = FormWindowState.Normal
        ' Offers every distinct city already stored against a company address. Clearing the
        ' selection leaves the city empty until an address fills it.
        clsProcObj.AddStdComboItemsManually(cmbCity, "Select distinct ExtCompanyCity from tbl_CompanyAddresses ORDER BY ExtCompanyCity", "ExtCompanyCity")
        cmbCity.SelectedIndex = -1

        If blnNewRec Then
            ' The dd-MMM-yyyy text is compared later with today's server date in the same format.
            ' A different format here would make every new record look like history, and save and
            ' print would be disabled.
            txtIssueDate.Text = GetServerTime.ToString("dd-MMM-yyyy") 'Please don't change the dtae format
            cmbOrganization.Text = Nothing

            blnVisitorComboFill = False
            ' Lists only visitors whose transaction is still pending: not yet authorised, no pass
            ' issued, status not 31, and no company address attached. Choosing one is what locates
            ' the transaction to work on.
            clsProcObj.PopulateComboBox(cmbVisitorName, "select VM.VisitorName, VM.VisitorId from tbl_VisitorMaster VM left join tbl_Transaction TR on TR.VisitorId = VM.VisitorId Where TR.AuthoRequest = 0 and IssueGatePass = 0 and VisitorStatusId <> 31 and VisitorCompanyAddressID is NULL ORDER BY VM.VisitorName", "VisitorName", "VisitorId")
            blnVisitorComboFill = True
            cmbVisitorName.SelectedIndex = -1

            ' For a new record txtIssueTime is still empty here. The label shows just the date
            ' until a visitor is picked.
            lblDateTime.Text = "Visit Date : " & txtIssueDate.Text & " " & txtIssueTime.Text
        Else
            ' The IsAppointment value decides further down whether the buttons follow
            ' blnAllowModify or the user rights checked by SetRights.
            Dim Appoint As Object = ControlClass.NBool(clsFuncObj.FindFieldValue("Select IsAppointment From TBL_Transaction Where TranID = " & intRowId, "IsAppointment"))
            If Not IsDBNull(Appoint) And Not IsNothing(Appoint) Then
                blnAppointment = CBool(Appoint)
            End If
            'Display the populated data based on the Row Selected in Main Grid
            FillRecords()
            Me.Tag = intRowId
            ' Ordinary gate-pass records obey the caller's blnAllowModify. Appointment records
            ' take their save and print rights from the user rights for this form's heading.
            If Appoint = False Then
                If blnAllowModify Then
                    cmdSave.Enabled = True
                    cmdPrint.Enabled = True
                Else
                    cmdSave.Enabled = False
                    cmdPrint.Enabled = False
                End If
            Else
                clsProcObj.SetRights(cmdSave, cmdPrint, lblHeading.Text)
            End If
        End If

        ' The visiting-card picture is shown only when the global settings say this is a gate user
        ' with a card reader and card scanning installed.
        If blnIsGateUser And blnCardReader Then
            If blnIsCardScanInstalled Then
                picCardIMG.Visible = True

            End If
        End If

        ' Any record whose issue date is not today, for example one opened from a previous day's
        ' list, is view-only. Both save and print are turned off.
        If txtIssueDate.Text <> GetServerTime.ToString("dd-MMM-yyyy") Then
            cmdPrint.Enabled = False ' For not printing today NOT VISITED Records for history
            cmdSave.Enabled = False ' For not saving today NOT VISITED Records for history
        End If

        If blnIssueGatePass Then cmdSave.Enabled = False 'This is to disable the save button if gatepass is already issued.
        ' Whichever rule above disabled save, the input controls are locked as well, so a
        ' read-only record cannot be edited on screen.
        If cmdSave.Enabled = False Then
            DisableModification()
        Else
            ' With automatic numbering the box is hidden. cmdSave_Click then finds it empty and
            ' generates the token itself.
            If blnAutoGenerateTokenNo Then
                txtTokenNo.Visible = False
                lbltokenno.Visible = False
            Else
                txtTokenNo.Visible = True
                lbltokenno.Visible = True
            End If
        End If


        ' The SQL turns the photo count into a bit: 1 when at least one row in TBL_VisitorPhotos
        ' belongs to this transaction, otherwise 0.
        Dim blnHasImages As Boolean = clsFuncObj.FindFieldValue("Select Cast (Case When Count(*)>0 then 1 Else 0 End as Bit) as HasImages from TBL_VisitorPhotos where TransID=" & intRowId, "HasImages")

        Dim strPassFormat As String = ""

        ' Only the first line of PassFormat.ini, next to the executable, is read. It names the
        ' pass format used to pre-fill the remarks.
        If IO.File.Exists(Application.StartupPath & "\PassFormat.ini") Then
            Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\PassFormat.ini")
            strPassFormat = objReader.ReadLine
            objReader.Close()

        End If
        ' A template is applied only when the remarks are blank, so remarks already loaded by
        ' FillRecords are kept. An unrecognised format name leaves the box untouched.
        If txtRemarks.Text.Trim.Length <= 0 Then
            If strPassFormat = "" Then
                txtRemarks.Text = ""
            ElseIf strPassFormat.ToLower = "quavilor" Then
                txtRemarks.Text = "ID Proof :"
            ElseIf strPassFormat.ToLower = "obrador" Then
                txtRemarks.Text = "Helmet No. :" & vbCrLf & "Box No. :"
            End If
        End If

        txtTokenNo.Focus()
        ' Registers the form in the shared form list. Form_Closed and the error paths of
        ' cmdSave_Click remove it again.
        SMGLib.Forms.Add(Me)


    End Sub
    Private Sub FillRecords()
        Dim ds As New DataSet
        ' Returns one row for the transaction. Every lookup is a LEFT JOIN, so a missing host,
        ' company or category gives a null column instead of dropping the row. tbl_Categories is
        ' joined four times, each filtered by CategoryType, to get department, visitor type, visit
        ' type and meeting location.
        Dim strSQL As String = "Select TR.VisitDate as 'Issue Date',TR.TokenNo,TR.VisitTime,TR.PersonsAccompanying,VM.VisitorName as 'Visitor Name',EX.ExtCompanyName as 'Organization',AD.ExtCompanyAddress as 'Address',US.EmpFullName as 'Emp To Meet',CR1.CategoryName as 'Department',TR.ExpectedDuration as 'Duration',CR4.CategoryName as 'MeetingLocation', CR2.CategoryName as 'Visitor Type' ,TS.VehicleDetails, TS.MaterialWithVisitor,TS.Remarks, CR3.CategoryName as 'Visit Type',TR.Purpose ,TR.IssueGatePass,US.UserName " & vbLf & _
        "FROM tbl_Transaction TR " & vbLf & _
        "LEFT JOIN tbl_Users US on Us.UserId = TR.MainEmpToMeetId " & vbLf & _
        "LEFT JOIN tbl_Categories CR1 on CR1.CategoryId = US.DepartmentId and CR1.CategoryType = 'Department' " & vbLf & _
        "LEFT JOIN tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
        "LEFT JOIN tbl_Categories CR2 on TR.VisitorTypeId = CR2.Categoryid and CR2.CategoryType= 'Visitor Type' " & vbLf & _
        "LEFT JOIN tbl_Categories CR3 on TR.VisitTypeId = CR3.Categoryid and CR3.CategoryType= 'Visit Type' " & vbLf & _
        "LEFT JOIN tbl_Categories CR4 on TR.MeetingLocation = CR4.Categoryid and CR4.CategoryType= 'Meeting Location' " & vbLf & _
        "LEFT JOIN tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
        "LEFT JOIN tbl_TransactionSub TS on TS.TranId= TR.TranId where TR.TranId =" & intRowId
        ds = clsFuncObj.GetDataset(strSQL)

        ' When the transaction id matches nothing, the form keeps its empty controls.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable
            dt = ds.Tables(0)
            blnVisitorComboFill = False
            ' For an existing record the visitor list holds just this transaction's visitor. Index
            ' 0 is therefore that visitor, and the photo queries below rely on it.
            clsProcObj.PopulateComboBox(cmbVisitorName, "Select VM.VisitorId, VM.VisitorName from tbl_VisitorMaster VM left join tbl_Transaction TR on TR.VisitorId = VM.VisitorId where TranId =" & intRowId, "VisitorName", "VisitorId")
            blnVisitorComboFill = True
            If Not blnNewRec Then cmbVisitorName.SelectedIndex = 0
            blnOrganizationComboFill = False
            ' Same pattern for the organisation. Its SelectedValue must be set before
            ' ShowAddressDetails, which puts it into its query.
            clsProcObj.PopulateComboBox(cmbOrganization, "select EX.ExtCompanyId, EX.ExtCompanyName from tbl_ExternalCompany Ex left join tbl_Transaction TR on TR.VisitorCompanyId = EX.ExtCompanyId where TR.TranId = " & intRowId, "ExtCompanyName", "ExtCompanyId")
            blnOrganizationComboFill = True
            If Not blnNewRec Then cmbOrganization.SelectedIndex = 0
            ShowAddressDetails()
            If IsDBNull(ds.Tables(0).Rows(0).Item("Address")) Then
                cmbAddress.Text = ""
            Else
                ' The address text from the joined row is applied after ShowAddressDetails, so the
                ' transaction's own address is what the user sees.
                cmbAddress.Text = IIf(Trim(dt.Rows(0).Item("Address").ToString) = "", "", Trim(dt.Rows(0).Item("Address")))
            End If


            'Added These Codes to show all Users in to Meet List for authorising the request.
            Dim strSql1 As String = ""
            ' Three-part union sorted by name. The main host and extra hosts from
            ' tbl_TransactionEmp come back with Checked and Authorized set to 1, and every other
            ' user of this site with both set to 0. Authorized is the fourth column (index 3),
            ' which dtgPersonsToMeet_BeforeEdit reads.
            strSql1 = " select Us.UserId, cast(1 as bit) as  'Checked',US.EmpFullName,cast(1 as bit) as 'Authorized' from tbl_USers US ,tbl_Transaction TR where TR.MainEmpToMeetId = Us.Userid and TR.TranId = " & intRowId & _
                      "  and US.siteid = " & GI_SiteID & _
                      " union   select Us.UserId, cast(1 as bit) as  'Checked',US.EmpFullName ,cast(1 as bit) as 'Authorized' from tbl_USers US ,tbl_TransactionEmp TRE,Tbl_Transaction TR where TR.TranId = TRE.TranId and TRE.EmpToMeetId = Us.UserId and TR.TranId= " & intRowId & _
                      " and US.siteid =" & GI_SiteID & _
                      " union  select Us.UserId, cast(0 as bit) as  'Checked',US.EmpFullName,cast(0 as bit) as 'Authorized' from tbl_USers US where  US.siteid =" & GI_SiteID & _
                      " and Us.userid not in  (select Us.UserId from tbl_USers US ,tbl_Transaction TR where TR.MainEmpToMeetId = Us.Userid and TR.TranId = " & intRowId & _
                      " and US.siteid =" & GI_SiteID & _
                      " union  select Us.UserId from tbl_USers US ,tbl_TransactionEmp TRE,Tbl_Transaction TR where TR.TranId = TRE.TranId and TRE.EmpToMeetId = Us.UserId and TR.TranId=" & intRowId & _
                      " and US.siteid = " & GI_SiteID & _
                      ") order by US.EmpFullName  "

            clsProcObj.FillGridPersonToMeet(strSql1, dtgPersonsToMeet)


            ' The date is formatted dd-MMM-yyyy to match the comparison with today's date in the
            ' Load handler.
            txtIssueDate.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Issue Date").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Issue Date")).ToString = "", "", Format(ds.Tables(0).Rows(0).Item("Issue Date"), "dd-MMM-yyyy"))
            txtTokenNo.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("TokenNo")), "", ds.Tables(0).Rows(0).Item("TokenNo"))
            txtPersontoMeet.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("USerName")), "", ds.Tables(0).Rows(0).Item("USerName"))
            txtVisitorType.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Visitor Type").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Visitor Type").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("Visitor Type").ToString))
            txtVisitType.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Visit Type").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Visit Type").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("Visit Type").ToString))
            txtDepartment.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Department").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Department").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("Department").ToString))
            txtDuration.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Duration").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Duration").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("Duration").ToString))
            txtMeetingLocation.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("MeetingLocation").ToString), "", Trim(ds.Tables(0).Rows(0).Item("MeetingLocation").ToString))
            txtPurpose.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Purpose").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Purpose").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("Purpose").ToString))
            txtVehicleDetails.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("VehicleDetails").ToString) Or Trim(ds.Tables(0).Rows(0).Item("VehicleDetails").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("VehicleDetails").ToString))
            txtMaterialsWithVisitor.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("MaterialWithVisitor").ToString) Or Trim(ds.Tables(0).Rows(0).Item("MaterialWithVisitor").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("MaterialWithVisitor").ToString))
            txtIssueTime.Text = ds.Tables(0).Rows(0).Item("VisitTime")
            ' A null count becomes 0. The control accepts 0 to 500.
            numPersonsAccompanying.Value = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("PersonsAccompanying")), 0, ds.Tables(0).Rows(0).Item("PersonsAccompanying"))
            txtRemarks.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item("Remarks").ToString) Or Trim(ds.Tables(0).Rows(0).Item("Remarks").ToString) = "", "", Trim(ds.Tables(0).Rows(0).Item("Remarks").ToString))

            ' Print stays available only while the pass has not yet been issued for this
            ' transaction.
            cmdPrint.Enabled = IIf(ds.Tables(0).Rows(0).Item("IssueGatePass"), False, True)
            lblDateTime.Text = "Visit Date : " & txtIssueDate.Text & " " & txtIssueTime.Text
            ' Both image queries use the visitor id selected at index 0 above. Rows with no stored
            ' image are excluded by the IS NOT NULL filter.
            clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VisitorPhoto FROM tbl_VisitorMaster where VisitorPhoto is not null and Visitorid=" & cmbVisitorName.SelectedValue, "VisitorPhoto")
            clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")

            dt = Nothing
        End If

    End Sub

    Private Sub ShowAddressDetails()
        ' Any items left from an earlier fill are removed before the combo is rebound to the new
        ' address table.
        cmbAddress.Items.Clear()
        Dim ds As New DataSet
        Try
            ' Takes the addresses of the company on this transaction, additionally restricted to
            ' the company currently selected in cmbOrganization.
            ds = clsFuncObj.GetDataset("Select CA.AddressId, CA.ExtCompanyAddress, CA.ExtCompanyCity, CA.ExtCompanyPhone from tbl_CompanyAddresses CA left join tbl_Transaction TR on CA.ExtCompanyId = TR.VisitorCompanyId where TR.TranId = " & intRowId & " and TR.VisitorCompanyId = " & cmbOrganization.SelectedValue)
            cmbAddress.DataSource = ds.Tables(0)
            cmbAddress.DisplayMember = "ExtCompanyAddress"
            cmbAddress.ValueMember = "AddressId"

            If ds.Tables(0).Rows.Count > 0 Then
                ' Looks up the address id actually stored on the transaction, then selects that
                ' entry in the list just bound.
                Dim Address As Integer = clsFuncObj.FindFieldValue("Select CA.AddressId, CA.ExtCompanyAddress, CA.ExtCompanyCity, CA.ExtCompanyPhone from tbl_CompanyAddresses CA left join tbl_Transaction TR on TR.VisitorCompanyAddressId = CA.AddressId and CA.ExtCompanyId = TR.VisitorCompanyId where TranId =" & intRowId, "AddressId")
                cmbAddress.SelectedValue = IIf(IsDBNull(Address), 0, Address)
                Dim dt1 As DataTable
                dt1 = ds.Tables(0)
                ' City and phone are filled from the row of the address selected above.
                Dim drAddress As DataRow = dt1.Rows(Math.Max(cmbAddress.SelectedIndex, 0))
                cmbCity.Text = IIf(IsDBNull(drAddress.Item("ExtCompanyCity").ToString) Or Trim(drAddress.Item("ExtCompanyCity").ToString) = "", "", Trim(drAddress.Item("ExtCompanyCity").ToString))
                txtPhone.Text = IIf(IsDBNull(drAddress.Item("ExtCompanyPhone").ToString) Or Trim(drAddress.Item("ExtCompanyPhone").ToString) = "", "", Trim(drAddress.Item("ExtCompanyPhone").ToString))
                dt1 = Nothing
            End If
        Catch ex As Exception
            ' On any error the message is shown and the method leaves before the dataset is
            ' disposed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
        ds.Dispose()
        ds = Nothing

    End Sub
    Private Sub ShowNoofPersonsAccompanying()
        ' Counts the extra hosts in tbl_TransactionEmp and adds one. For example, two extra rows
        ' give a value of 3.
        numPersonsAccompanying.Value = 1 + clsFuncObj.getRecordCount("Select count(*) from tbl_TransactionEmp TS where TS.Tranid = " & intRowId)
    End Sub
    ''' <summary>
    ''' The result stays False, the function's default, at the first failed check. That check's
    ''' message is shown and focus moves to the offending control. Checks run in order: visitor,
    ''' organisation, address, and then for new records the MyTran check.
    ''' </summary>
    Private Function ValidateControls() As Boolean

        If IsDBNull(cmbVisitorName.Text) Or cmbVisitorName.Text = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("E10"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbVisitorName.Focus()
            Exit Function
        End If
        If IsDBNull(cmbOrganization.Text) Or cmbOrganization.Text = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("E09"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbOrganization.Focus()
            Exit Function
        End If
        If Trim(cmbAddress.Text) = "" Or IsDBNull(Trim(cmbAddress.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E34"), MsgBoxStyle.Information, Me.Text)
            cmbAddress.Focus()
            Exit Function
        End If
        If blnNewRec Then
            'chked this condition with new rec in the case page coming from Userform here it should be can proceed.
            'for the case of appointment
            If clsFuncObj.MyTran(0, 1) Then Exit Function ' Check for the records for process
        End If

        ValidateControls = True
    End Function


    ''' <summary>
    ''' Column 3 is the Authorized flag from the host query. An authorised host's row is made
    ''' read-only and the edit is cancelled, so the grid cannot edit those rows.
    ''' </summary>
    Private Sub dtgPersonsToMeet_BeforeEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgPersonsToMeet.CellBeginEdit
        If dtgPersonsToMeet(3, e.RowIndex).Value = True Then
            dtgPersonsToMeet.Rows(e.RowIndex).ReadOnly = True
            e.Cancel = True
        End If
    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_GatePassEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on in the designer, so the form sees every key first and passes it to
        ' GoToNextControl.
        clsProcObj.GoToNextControl(e)
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removes the form from the shared list, then releases its resources once it has closed.
        SMGLib.Forms.Remove(Me)
        DisposeWhenClosed(Me)
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim blnSaveRecord As Boolean
        Dim sqlComm As SqlClient.SqlCommand
        Dim returnValue As SqlClient.SqlParameter ' return value
        Dim returnID As SqlClient.SqlParameter 'return ID
        Dim UniqueTokenNo As String = ""
        Dim retId As Integer = 0

        ' Nothing is sent unless every validation passes. Otherwise the Else branch below leaves
        ' at once.
        If ValidateControls() Then

            OpenConnection()
            sqlComm = New SqlClient.SqlCommand("USP_GatePassEntry", Cnn)
            sqlComm.CommandType = CommandType.StoredProcedure
            Try
                With sqlComm.Parameters
                    ' Three output parameters return the procedure's result. @RETURNVALUE is 0 on
                    ' success or -9 with text in @frmErrorMessage, and @RETURNID carries the saved
                    ' id. Their starting values are replaced by the procedure.
                    Dim frmErrorMessage As New SqlClient.SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    frmErrorMessage.Value = "-1"
                    frmErrorMessage.Direction = ParameterDirection.Output
                    .Add(frmErrorMessage)

                    returnValue = New SqlClient.SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    returnValue.Value = 5
                    returnValue.Direction = ParameterDirection.Output
                    .Add(returnValue)

                    returnID = New SqlClient.SqlParameter("@RETURNID", SqlDbType.VarChar, 9)
                    returnID.Value = 5
                    returnID.Direction = ParameterDirection.Output
                    .Add(returnID)

                    .Add(New SqlClient.SqlParameter("@uspTranId", SqlDbType.VarChar, 9)).Value = intRowId
                    ' The server date is sent as MM/dd/yyyy, not the dd-MMM-yyyy used on screen.
                    .Add(New SqlClient.SqlParameter("@uspVisitDate", SqlDbType.VarChar, 12)).Value = GetServerTime.ToString("MM/dd/yyyy")


                    ' A typed token always wins. A number is generated only when the box is empty
                    ' and automatic numbering is on. If neither ContinuousToken nor StartNewToken
                    ' is true, the token goes out empty.
                    If txtTokenNo.Text.Trim = "" Then


                        If blnAutoGenerateTokenNo Then

                            ib_token_generated = True

                            ' Continuous mode keeps one running counter. With no row yet, a row
                            ' holding 0 is inserted and token 1 is used. Otherwise the newest
                            ' row's last_token_no plus one is used: 41 gives 42.
                            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select ContinuousToken from TBL_Parameters") = True Then

                                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(count(*),0) from TBL_Token_No ") = 0 Then

                                    SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "insert into tbl_token_no (last_token_no) values (0)")
                                    UniqueTokenNo = 1
                                Else
                                    UniqueTokenNo = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select Top 1 last_token_no + 1 from TBL_Token_No order by token_datetime desc")
                                End If
                            Else
                                ' Daily mode restarts each day. If no row is dated today (compared
                                ' as mm/dd/yyyy text, style 101), a new row holding 0 is inserted
                                ' and token 1 is used. Otherwise the next number follows the
                                ' newest row.
                                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select StartNewToken from TBL_Parameters") = True Then
                                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(count(*),0) from TBL_Token_No where convert(varchar,token_datetime,101) = convert(varchar,getdate(),101)") = 0 Then

                                        SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "insert into tbl_token_no (last_token_no) values (0)")
                                        UniqueTokenNo = 1
                                    Else
                                        UniqueTokenNo = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select Top 1 last_token_no + 1 from TBL_Token_No order by token_datetime desc")
                                    End If
                                End If
                            End If

                        Else
                            UniqueTokenNo = Trim(txtTokenNo.Text)
                        End If
                    Else
                        UniqueTokenNo = Trim(txtTokenNo.Text)
                    End If

                    .Add(New SqlClient.SqlParameter("@TokenNo", SqlDbType.NVarChar, 10)).Value = UniqueTokenNo
                    .Add(New SqlClient.SqlParameter("@VisitorID", SqlDbType.NVarChar, 10)).Value = cmbVisitorName.SelectedValue

                    ' A captured or browsed photo is shrunk to a 320 by 240 thumbnail and stored
                    ' as JPEG bytes. With no image the parameter carries no value.
                    If Not PicVisitorPhoto.Image Is Nothing Then
                        Dim objMemStream As New IO.MemoryStream
                        Dim objImage As System.Drawing.Image
                        Dim bytBuffer() As Byte

                        objImage = clsCapturePhoto.GetThumbNail(PicVisitorPhoto.Image, 320, 240)
                        objImage.Save(objMemStream, Imaging.ImageFormat.Jpeg)

                        bytBuffer = objMemStream.ToArray()
                        objImage.Dispose()
                        .Add(New SqlClient.SqlParameter("@VisitorPhoto", SqlDbType.Image)).Value = bytBuffer
                    Else
                        .Add(New SqlClient.SqlParameter("@VisitorPhoto", SqlDbType.Image)).Value = Nothing
                    End If
                    .Add(New SqlClient.SqlParameter("@uspEntryGate", SqlDbType.VarChar, 12)).Value = intGateID
                    .Add(New SqlClient.SqlParameter("@uspInTime", SqlDbType.VarChar, 12)).Value = GetServerTime.ToString("hh:mm:ss tt")
                    ' An address typed by hand has no SelectedValue. It is flagged as new, its id
                    ' goes as 0 and its text goes in @uspAddress. For example, a new street typed
                    ' into the combo gives IsNewAddress 1 and AddressId 0.
                    .Add(New SqlClient.SqlParameter("@uspIsNewAddress", SqlDbType.Bit, 1)).Value = IIf(Trim(cmbAddress.Text) = "" Or IsDBNull(Trim(cmbAddress.Text)) Or cmbAddress.SelectedValue Is Nothing, 1, 0)
                    .Add(New SqlClient.SqlParameter("@uspAddressId", SqlDbType.VarChar, 4)).Value = IIf(cmbAddress.SelectedValue Is Nothing, 0, cmbAddress.SelectedValue)
                    .Add(New SqlClient.SqlParameter("@uspAddress", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbAddress.Text) = "" Or IsDBNull(Trim(cmbAddress.Text)), "", Trim(cmbAddress.Text))
                    .Add(New SqlClient.SqlParameter("@uspCity", SqlDbType.VarChar, 100)).Value = IIf(Trim(cmbCity.Text) = "" Or IsDBNull(Trim(cmbCity.Text)), "", Trim(cmbCity.Text))
                    .Add(New SqlClient.SqlParameter("@uspPhone", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtPhone.Text) = "" Or IsDBNull(Trim(txtPhone.Text)), "", Trim(txtPhone.Text))
                    .Add(New SqlClient.SqlParameter("@uspCompanyId", SqlDbType.VarChar, 4)).Value = IIf(Trim(cmbOrganization.Text) = "" Or IsDBNull(Trim(cmbOrganization.Text)) Or cmbOrganization.SelectedValue Is Nothing, 0, cmbOrganization.SelectedValue)
                    .Add(New SqlClient.SqlParameter("@uspVehicleDetails", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtVehicleDetails.Text) = "" Or IsDBNull(Trim(txtVehicleDetails.Text)), "", Trim(txtVehicleDetails.Text))

                    .Add(New SqlClient.SqlParameter("@uspMaterialWithVisitor", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtMaterialsWithVisitor.Text) = "" Or IsDBNull(Trim(txtMaterialsWithVisitor.Text)), "", Trim(txtMaterialsWithVisitor.Text))
                    .Add(New SqlClient.SqlParameter("@uspRemarks", SqlDbType.VarChar, 100)).Value = IIf(Trim(txtRemarks.Text) = "" Or IsDBNull(Trim(txtRemarks.Text)), "", Trim(txtRemarks.Text))
                    ' The OK button saves without issuing the pass. The Print button sets the flag
                    ' first, so the same save also marks the pass issued.
                    .Add(New SqlClient.SqlParameter("@uspIssueGatePass", SqlDbType.Bit, 1)).Value = IIf(blnPrintGatePass, 1, 0)

                    .Add(New SqlClient.SqlParameter("@uspSiteID", SqlDbType.Int)).Value = GI_SiteID

                    .Add(New SqlClient.SqlParameter("@uspUserID", SqlDbType.Int)).Value = myUserId
                    .Add(New SqlClient.SqlParameter("@uspUserIPAddress", SqlDbType.VarChar)).Value = My.Settings.IP
                    .Add(New SqlClient.SqlParameter("@uspPersonsAccompanying", SqlDbType.VarChar, 4)).Value = numPersonsAccompanying.Value
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                SMGLib.Forms.Remove(Me)
                Exit Sub
            End Try
            Try
                ' A timeout of 0 makes the command wait for the procedure however long it takes.
                sqlComm.CommandTimeout = 0
                sqlComm.ExecuteNonQuery()

                ' The stored counter is advanced only after the procedure has saved, so the
                ' number just used becomes last_token_no. Continuous mode updates the newest row,
                ' and daily mode updates today's rows.
                If blnAutoGenerateTokenNo And ib_token_generated AndAlso sqlComm.Parameters("@RETURNVALUE").Value = 0 Then
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select ContinuousToken from TBL_Parameters") = True Then
                        SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "update tbl_token_no set last_token_no = last_token_no + 1 where id = (Select top 1 ID from tbl_token_no order by token_datetime desc)")
                    Else
                        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select StartNewToken from TBL_Parameters") = True Then
                            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "update tbl_token_no set last_token_no = last_token_no + 1 where convert(varchar,token_datetime,101) = convert(varchar,getdate(),101)")

                        End If
                    End If
                End If

                Cnn.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                SMGLib.Forms.Remove(Me)
                Exit Sub
            End Try
            ' Sends the grid's host rows for this transaction once the main record has been
            ' written.
            clsProcObj.FillTransactionEmp(intRowId, dtgPersonsToMeet)
        Else
            Exit Sub
        End If

        Try
            ' 0 means saved. The returned id is kept for the SMS lookup, blnNewRec is cleared, and
            ' the form unregisters and closes. Execution continues after Close, so the log, print
            ' and SMS steps below still run.
            If sqlComm.Parameters("@RETURNVALUE").Value = 0 Then
                blnSaveRecord = True
                retId = sqlComm.Parameters("@RETURNID").Value
                blnNewRec = False
                SMGLib.Forms.Remove(Me)
                Me.Close()
            ElseIf sqlComm.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(sqlComm.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.OkOnly, strGlbApplicationName)
                blnSaveRecord = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            SMGLib.Forms.Remove(Me)
            Exit Sub
        End Try

        ' A printed appointment is marked executed and the appointment list is refreshed. If the
        ' main host has a stored IP address, a message is sent to that machine: a fixed prefix,
        ' Chr(255), the returned id and Chr(254).
        If blnSaveRecord And blnPrintGatePass And blnAppointment Then
            clsProcObj.ExecuteSQL("UPDATE TBL_Transaction SET IsExecuted = 1 WHERE TranID =" & intRowId)
            clsProcObj.ShowMainGridFrom("Appointment", clsFuncObj.GetFilterCriteria("Appointment"), "")
            Dim strIP As String
            Dim abc As Integer
            abc = clsFuncObj.FindFieldValue("SELECT MainEmpToMeetId FROM TBL_Transaction WHERE TranId = " & intRowId, "MainEmpToMeetId")
            strIP = clsFuncObj.FindFieldValue("Select IPAddress from tbl_Users where StatusId <> 2 and UserId =" & abc, "IPAddress")
            If Not strIP Is Nothing Then
                clsProcObj.SendDataToRemoteMachine("1111111111" & Chr(255) & sqlComm.Parameters("@RETURNID").Value & Chr(254), strIP)
            End If
        End If

        ' Logs every successful save into tbl_ErrorLog unless the form was opened from a context
        ' menu. The action text shows whether it was a print or a plain save. The main Gate Pass
        ' Entry grid is then refreshed.
        If blnSaveRecord And Not blnCntxtMenuCall Then
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & sqlComm.Parameters("@RETURNID").Value & ",'" & IIf(blnPrintGatePass, "Printing the Gate Pass Record", "Saving the Gate Pass Record") & _
                                    "','','Gate Pass Entry','" & _
                                    "Visitor Id : " & cmbVisitorName.SelectedValue & "','" & IIf(blnNewRec, "Add New Record", "Modify Record") & "')")
            clsProcObj.ShowMainGridFrom("Gate Pass Entry", clsFuncObj.GetFilterCriteria("Gate Pass Entry"), "")
        End If

        sqlComm = Nothing
        returnValue = Nothing

        If blnPrintGatePass And blnSaveRecord Then
            Try

                ' Raises PrintDoc_PrintPage, which draws the pass for intRowId. The flag is then
                ' cleared so a later OK click does not issue again.
                PrintDoc.Print()

                blnPrintGatePass = False

                ' The welcome text is sent only when the WelComeMsg parameter is set and a saved
                ' id came back. The visitor's phone must be exactly 10 characters and numeric,
                ' which matches the 10-digit limit of the phone box.
                If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(WelComeMsg,0) from TBL_Parameters ") Then
                    Dim strMsg As String
                    Dim strPhone As String
                    strMsg = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Welcome Message' ")
                    If retId > 0 Then
                        strPhone = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(VisitorPhone,'') from  TBL_Transaction left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_Transaction.VisitorId where TranID = " & retId)
                        If Not strPhone Is Nothing Then
                            If strPhone.Length = 10 And IsNumeric(strPhone) Then
                                SMS.SendMsgGateWay(strPhone, SMS.FormatSMS(retId, strMsg), False, Now, Now)
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        End If


    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Printing is a save with the issue flag set. cmdSave_Click clears the flag once the pass
        ' is saved and printed, and only then is the "Printed" response row written. A refused
        ' save leaves the flag set; it is cleared here, so a later OK saves without issuing.
        blnPrintGatePass = True
        cmdSave_Click(sender, e)
        If Not blnPrintGatePass Then SendRecordInRequest()
        blnPrintGatePass = False

    End Sub

    Public Sub PrintGatepass()
        ' Prints the current transaction's pass directly, without saving or changing the issue
        ' flag.
        PrintDoc.Print()
    End Sub
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Dim clsGatePassObj As clsGatePass
        Try
            clsGatePassObj = New clsGatePass
            ' All drawing is delegated to clsGatePass for intRowId. Errors are shown in a message
            ' box instead of stopping the print job.
            clsGatePassObj.PrintGatePass(intRowId, e, PrintDoc)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, strGlbApplicationName)
        End Try
    End Sub

    Private Sub cmbVisitorName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVisitorName.LostFocus
        ' Runs the selection logic again when focus leaves the combo on another visitor than the
        ' one of intRowId, so the dependent fields and a captured photo are not reloaded needlessly.
        If cmbVisitorName.SelectedValue <> clsFuncObj.FindFieldValue("Select VisitorId from tbl_Transaction where TranId = " & intRowId, "VisitorId") Then
            cmbVisitorName_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub cmbVisitorName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVisitorName.SelectedIndexChanged
        If blnVisitorComboFill Then

            ' Only a new record with a chosen visitor rebuilds the dependent fields. Existing
            ' records are filled once by FillRecords.
            If blnNewRec And Not cmbVisitorName.SelectedValue Is Nothing Then
                blnOrganizationComboFill = False
                cmbOrganization.DataSource = Nothing
                clsProcObj.PopulateComboBox(cmbOrganization, "Select distinct EC.ExtCompanyId as 'CompanyId', EC.ExtCompanyName as 'CompanyName' from tbl_ExternalCompany EC left join tbl_Transaction TR on TR.VisitorCompanyId =EC.ExtCompanyId left join tbl_VisitorMaster VM on EC.ExtCompanyId = VM.CompanyId where TR.VisitorId=" & cmbVisitorName.SelectedValue, "CompanyName", "CompanyId")
                blnOrganizationComboFill = True
                ' Selecting the first organisation raises cmbOrganization_SelectedIndexChanged,
                ' which reads intRowId as it stands at that moment, before the next line reassigns
                ' it.
                cmbOrganization.SelectedIndex = 0
                ' Finds the visitor's pending transaction using the same conditions as the visitor
                ' list in Load. From here on the form works on that transaction.
                intRowId = clsFuncObj.FindFieldValue("select TR.TranId from tbl_VisitorMaster VM left join tbl_Transaction TR on TR.VisitorId = VM.VisitorId Where TR.AuthoRequest = 0 and IssueGatePass = 0 and VisitorCompanyAddressID is NULL and TR.VisitorId = " & cmbVisitorName.SelectedValue, "TranId")

                'To collet the paticular employee host user ind status Authorised 
                clsProcObj.FillGridPersonToMeet("select Us.UserId, cast(1 as bit) as  'Checked',US.EmpFullName,cast(1 as bit) as 'Authorized'  from tbl_USers US ,tbl_Transaction TR where TR.MainEmpToMeetId = Us.Userid and TR.TranId = " & intRowId & _
                                                " union select Us.UserId, cast(1 as bit) as  'Checked',US.EmpFullName ,cast(1 as bit) as 'Authorized' from tbl_USers US ,tbl_TransactionEmp TRE,Tbl_Transaction TR where TR.TranId = TRE.TranId and TRE.EmpToMeetId = Us.UserId and TR.TranId= " & intRowId & _
                                                " union select Us.UserId, cast(0 as bit) as  'Checked',US.EmpFullName,cast(0 as bit) as 'Authorized' from tbl_USers US where Us.userid not in (select Us.UserId from tbl_USers US ,tbl_Transaction TR where TR.MainEmpToMeetId = Us.Userid and TR.TranId = " & intRowId & _
                                                "  union select Us.UserId from tbl_USers US ,tbl_TransactionEmp TRE,Tbl_Transaction TR where TR.TranId = TRE.TranId and TRE.EmpToMeetId = Us.UserId and TR.TranId=" & intRowId & _
                                                ") order by US.EmpFullName ", dtgPersonsToMeet)

                txtIssueTime.Text = clsFuncObj.FindFieldValue("Select VisitTime from tbl_Transaction where tranId = " & intRowId, "VisitTime")

                ' The previous image is disposed before the new one is loaded, releasing its
                ' memory.
                If Not PicVisitorPhoto.Image Is Nothing Then
                    PicVisitorPhoto.Image.Dispose()
                    PicVisitorPhoto.Image = Nothing

                End If
                clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VM.VisitorPhoto FROM tbl_VisitorMaster VM where  VM.VisitorPhoto is not null and VM.VisitorId= (select visitorId from tbl_transaction where tranid=" & intRowId & ")", "VisitorPhoto")
                clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")

                Dim dr As SqlDataReader
                ' Reads the pending transaction found above to fill the meeting fields.
                ' Department and purpose are checked for empty values, and the other fields are
                ' assigned as read.
                dr = clsFuncObj.GetDataReader("Select TR.VisitDate as 'Visit Date',TR.PersonsAccompanying,VM.VisitorName as 'Visitor Name',EX.ExtCompanyName as 'Organization',AD.ExtCompanyAddress as 'Address',US.EmpFullName as 'Emp To Meet',CR1.CategoryName as 'Department',TR.ExpectedDuration as 'Expected Duration',CR2.CategoryName as 'Visitor Type' , CR3.CategoryName as 'Visit Type',TR.Purpose ,TR.IssueGatePass from (tbl_Transaction TR left join tbl_Users US on Us.UserId = TR.MainEmpToMeetId left join tbl_Categories CR1 on CR1.CategoryId = US.DepartmentId and CR1.CategoryType = 'Department') left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_Categories CR2 on TR.VisitorTypeId = CR2.Categoryid and CR2.CategoryType= 'Visitor Type' left join tbl_Categories CR3 on TR.VisitTypeId = CR3.Categoryid and CR3.CategoryType= 'Visit Type' left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId where TR.TranId = " & intRowId)

                If dr.HasRows = True Then
                    dr.Read()
                    numPersonsAccompanying.Value = dr.Item("PersonsAccompanying")
                    txtVisitorType.Text = dr("Visitor Type")
                    txtVisitType.Text = dr("Visit Type")
                    txtDepartment.Text = IIf(IsDBNull(dr("Department")), "", dr("Department"))
                    txtDuration.Text = dr("Expected Duration")
                    txtPurpose.Text = IIf(Trim(dr("Purpose").ToString) = "" Or IsDBNull(dr("Purpose")), "", dr("Purpose"))
                End If
                ' The reader is closed as soon as the fields are copied.
                dr.Close()
                dr = Nothing
            End If
        End If
    End Sub
    Private Sub cmbVisitorName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVisitorName.GotFocus
        ' OpenComboControl receives blnNewRec, so opening the list can depend on whether this is a
        ' new entry.
        clsProcObj.OpenComboControl(cmbVisitorName, blnNewRec)
    End Sub
    Private Sub cmbOrganization_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrganization.LostFocus
        ' Leaving the combo re-runs the organisation logic, just as for the visitor combo.
        cmbOrganization_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub cmbOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged

        If blnOrganizationComboFill Then

            ' For new records, the address list is rebuilt from the company on the current
            ' transaction, with its guard flag cleared while the combo fills.
            If blnNewRec And (Not cmbOrganization.SelectedValue Is Nothing Or cmbOrganization.Text <> "") Then
                blnAddressComboFill = False

                clsProcObj.PopulateComboBox(cmbAddress, "select CA.AddressId, CA.ExtCompanyAddress from tbl_CompanyAddresses CA left join tbl_Transaction TR on CA.ExtCompanyId= TR.VisitorCompanyId where TR.TranId =" & intRowId, "ExtCompanyAddress", "AddressId")
                blnAddressComboFill = True
            End If
        End If
    End Sub

    Private Sub cmbAddress_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddress.LostFocus
        ' Re-applies the address choice on leaving, then hides the help panel that
        ' cmbAddress_GotFocus showed.
        cmbAddress_SelectedIndexChanged(sender, e)
        pnlMessage.Visible = False
    End Sub
    Private Sub cmbAddress_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddress.SelectedIndexChanged

        If blnAddressComboFill Then
            ' City and phone are copied only when a listed address is chosen. A typed-in address
            ' keeps whatever city and phone the user enters.
            If Not cmbAddress.SelectedValue Is Nothing Then
                Try
                    Dim dr As SqlClient.SqlDataReader
                    dr = clsFuncObj.GetDataReader("Select ExtCompanyCity, ExtCompanyPhone from tbl_CompanyAddresses where AddressId = " & cmbAddress.SelectedValue)
                    dr.Read()
                    cmbCity.Text = IIf(IsDBNull(dr.Item("ExtCompanyCity")), "", dr.Item("ExtCompanyCity"))
                    txtPhone.Text = IIf(IsDBNull(dr.Item("ExtCompanyPhone")), "", dr.Item("ExtCompanyPhone"))
                    dr.Close()
                    dr = Nothing
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End Try
            End If
        End If
    End Sub
    Private Sub cmbAddress_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddress.GotFocus

        clsProcObj.OpenComboControl(cmbAddress, blnNewRec)
        ' The help code goes to GetHelpMsg, which fills lblMessage inside pnlMessage. Each
        ' matching LostFocus or MouseLeave handler below hides the panel again.
        clsFuncObj.GetHelpMsg("H110", lblMessage, pnlMessage)
    End Sub
    Private Sub cmbCity_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCity.GotFocus
        clsProcObj.OpenComboControl(cmbCity, blnNewRec)
        clsFuncObj.GetHelpMsg("H111", lblMessage, pnlMessage)
    End Sub
    Private Sub cmbAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAddress.KeyDown

    End Sub
    Private Sub cmbCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCity.KeyDown

    End Sub

    ''' <summary>
    ''' Help for the hidden issue date and time boxes is shown on mouse movement, because those
    ''' boxes are disabled and never take focus.
    ''' </summary>
    Private Sub txtIssueDate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtIssueDate.MouseMove
        clsFuncObj.GetHelpMsg("H59", lblMessage, pnlMessage)
    End Sub

    Private Sub txtIssueTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtIssueTime.MouseMove
        clsFuncObj.GetHelpMsg("H60", lblMessage, pnlMessage)
    End Sub

    Private Sub txtIssueDate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIssueDate.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtIssueTime_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIssueTime.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub PicVisitorPhoto_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        clsFuncObj.GetHelpMsg("H70", lblMessage, pnlMessage)

    End Sub

    Private Sub PicVisitorPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        pnlMessage.Visible = False
    End Sub

    Private Sub cmbCity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCity.LostFocus
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Each editable field shows its own help code on focus and hides the panel on leaving. The
    ''' buttons and host grid do the same on mouse move and leave.
    ''' </summary>
    Private Sub numPersonsAccompanying_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPersonsAccompanying.GotFocus
        clsFuncObj.GetHelpMsg("H112", lblMessage, pnlMessage)
    End Sub

    Private Sub numPersonsAccompanying_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPersonsAccompanying.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtVehicleDetails_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVehicleDetails.GotFocus
        clsFuncObj.GetHelpMsg("H113", lblMessage, pnlMessage)
    End Sub

    Private Sub txtVehicleDetails_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVehicleDetails.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtMaterialsWithVisitor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialsWithVisitor.GotFocus
        clsFuncObj.GetHelpMsg("H114", lblMessage, pnlMessage)
    End Sub

    Private Sub txtMaterialsWithVisitor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaterialsWithVisitor.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub txtRemarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemarks.GotFocus
        clsFuncObj.GetHelpMsg("H115", lblMessage, pnlMessage)
    End Sub

    Private Sub txtRemarks_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemarks.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSave.MouseMove
        clsFuncObj.GetHelpMsg("H116", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdPrint_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPrint.MouseMove
        clsFuncObj.GetHelpMsg("H117", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub dtgPersonsToMeet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPersonsToMeet.GotFocus
        clsFuncObj.GetHelpMsg("H64", lblMessage, pnlMessage)
    End Sub

    Private Sub dtgPersonsToMeet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPersonsToMeet.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub dtgPersonsToMeet_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgPersonsToMeet.MouseMove
        clsFuncObj.GetHelpMsg("H64", lblMessage, pnlMessage)
    End Sub

    Private Sub dtgPersonsToMeet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgPersonsToMeet.MouseLeave
        pnlMessage.Visible = False
    End Sub


    Private Sub txtPhone_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.GotFocus
        clsFuncObj.GetHelpMsg("H185", lblMessage, pnlMessage)
    End Sub

    Private Sub txtPhone_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub ChkHistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHistory.CheckedChanged
        ' The form grows or shrinks by the history panel's height, 84 pixels in the designer. The
        ' history is re-queried every time the box is ticked.
        If ChkHistory.Checked Then
            Me.Height = Me.Height + PnlHistroy.Height
            PnlHistroy.Visible = True
            FillGrid()
        Else
            Me.Height = Me.Height - PnlHistroy.Height
            PnlHistroy.Visible = False
        End If
    End Sub

    Private Sub FillGrid()
        ' Lists the TBL_Response rows for this transaction, including the "Printed" rows written
        ' by SendRecordInRequest.
        Dim strSql As String = "Select TranId, ResDate as 'Date' , ResTime as 'Time' , ResponseUser as 'User' , ResDescp as 'Description' , ResAction as 'Action' from TBL_Response Where TranId = " & intRowId

        clsProcObj.FillGrid(dtgHistory, strSql)

    End Sub

    Private Sub SendRecordInRequest()
        Dim sqlComm As SqlClient.SqlCommand
        ' Date and time are taken from the server clock as dd-MMM-yyyy and a 12-hour time, each
        ' passed as text.
        Dim ResDate As String = GetServerTime.ToString("dd-MMM-yyyy")
        Dim ResTime As String = GetServerTime.ToString("hh:mm:ss tt")

        OpenConnection()
        sqlComm = New SqlClient.SqlCommand("Pr_Response", Cnn)
        sqlComm.CommandType = CommandType.StoredProcedure
        Try
            With sqlComm.Parameters
                ' @ResId carries the current user id. The response user and action go out empty,
                ' and the description is fixed as "Printed".
                .Add(New SqlClient.SqlParameter("@ResId", SqlDbType.Int)).Value = myUserId.ToString
                .Add(New SqlClient.SqlParameter("@TranId", SqlDbType.Int)).Value = Convert.ToInt32(intRowId)
                .Add(New SqlClient.SqlParameter("@ResDate", SqlDbType.VarChar, 15)).Value = ResDate
                .Add(New SqlClient.SqlParameter("@ResTime", SqlDbType.VarChar, 15)).Value = ResTime
                .Add(New SqlClient.SqlParameter("@ResponseUser", SqlDbType.VarChar, 30)).Value = ""
                .Add(New SqlClient.SqlParameter("@ResDescp", SqlDbType.VarChar, 100)).Value = "Printed"
                .Add(New SqlClient.SqlParameter("@ResAction", SqlDbType.VarChar, 100)).Value = ""
            End With

            sqlComm.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failure goes back to cmdPrint_Click instead of being shown here.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Turns off every data entry control, the photo buttons and the host grid. Save and print keep
    ''' whatever state the Load handler gave them.
    ''' </summary>
    Private Sub DisableModification()
        txtIssueDate.Enabled = False
        txtIssueTime.Enabled = False
        txtTokenNo.Enabled = False
        cmbVisitorName.Enabled = False
        cmbOrganization.Enabled = False
        cmbAddress.Enabled = False
        cmbCity.Enabled = False
        txtPhone.Enabled = False
        numPersonsAccompanying.Enabled = False
        txtVisitorType.Enabled = False
        txtVisitType.Enabled = False
        txtDepartment.Enabled = False
        txtDuration.Enabled = False
        txtMeetingLocation.Enabled = False
        txtPurpose.Enabled = False

        txtVehicleDetails.Enabled = False
        txtMaterialsWithVisitor.Enabled = False
        txtRemarks.Enabled = False
        txtPersontoMeet.Enabled = False
        cmdInsertPhoto.Enabled = False
        btnBrowsePic.Enabled = False
        dtgPersonsToMeet.Enabled = False
    End Sub

    Private Sub btnViewImges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmImages As New frm_ImageCapture
        ' Loads the images for the current transaction before showing the viewer as a modal dialog
        ' owned by this form.
        frmImages.ViewImages(intRowId)
        frmImages.ShowDialog(Me)
    End Sub

    Private Sub dtgPersonsToMeet_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgPersonsToMeet.CellClick
        ' Ignores clicks on an empty grid and on the header row, whose row index is -1.
        If dtgPersonsToMeet.Rows.Count <= 0 Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        ' A click anywhere in a row toggles that host's Checked value between True and False.
        If dtgPersonsToMeet.Rows(e.RowIndex).Cells("Checked").Value = True Then
            dtgPersonsToMeet.Rows(e.RowIndex).Cells("Checked").Value = False
        Else
            dtgPersonsToMeet.Rows(e.RowIndex).Cells("Checked").Value = True
        End If
    End Sub

    Private Sub cmdInsertPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Click
        ' The camera helper receives the button, the caption label and the picture box, so a
        ' captured photo lands in PicVisitorPhoto.
        clsCapPhoto.InsertPhoto(cmdInsertPhoto, lblCapture, Nothing, PicVisitorPhoto)
    End Sub

    Private Sub btnBrowsePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePic.Click
        OpenDialog.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"
        ' Image.FromFile keeps the chosen file open for as long as the loaded image is in use.
        If OpenDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim imgOld As Image = PicVisitorPhoto.Image
            PicVisitorPhoto.Image = System.Drawing.Image.FromFile(OpenDialog.FileName)
            If imgOld IsNot Nothing Then imgOld.Dispose()
        End If
    End Sub

    Private Sub cmbOrganization_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbOrganization.Validating
        ' With nothing selected there is nothing to check. A blacklisted company shows the error
        ' and cancels validation, so focus stays on the combo. A null flag counts as not
        ' blacklisted.
        If cmbOrganization.SelectedIndex = -1 Then Exit Sub
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_ExternalCompany] where [ExtCompanyId] = " & cmbOrganization.SelectedValue) Then
            MsgBox(clsFuncObj.GetErrorMsg("E218"), MsgBoxStyle.Critical, strGlbApplicationName)
            e.Cancel = True
        End If
    End Sub

    Private Sub cmbVisitorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitorName.Validating
        ' Same blacklist check for the visitor. A blacklisted visitor cannot be moved past until
        ' another one is chosen.
        If cmbVisitorName.SelectedIndex = -1 Then Exit Sub
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_VisitorMaster] where [VisitorId] = " & cmbVisitorName.SelectedValue) Then
            MsgBox(clsFuncObj.GetErrorMsg("E219"), MsgBoxStyle.Critical, strGlbApplicationName)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhone.KeyPress
        ' Only digit keys and backspace, Chr(8), get through. Together with the 10-character
        ' limit, this keeps the phone purely numeric.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsNumber(e.KeyChar) And Not (e.KeyChar = Chr(8)) Then e.Handled = True
    End Sub

    Private Sub cmdInsertPhoto_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseHover
        ' Hover and keyboard focus both swap in the highlighted camera icon. Leaving restores the
        ' plain one.
        cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub

    Private Sub cmdInsertPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.MouseLeave
        cmdInsertPhoto.Image = My.Resources.camera
    End Sub

    Private Sub cmdInsertPhoto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Enter
        cmdInsertPhoto.Image = My.Resources.camera_show
    End Sub

    Private Sub cmdInsertPhoto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertPhoto.Leave
        cmdInsertPhoto.Image = My.Resources.camera
    End Sub
End Class
