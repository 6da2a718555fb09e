Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing

''' <summary>
''' The form works in two modes, and NewGatePass or EditGatePass must be called on it before it is
''' shown. Only those methods fill the lookup lists, set blnNewRec and load or default the dates.
''' Load then reads blnNewRec. Both OK and Print save through SaveGatePass. Print also prints
''' through PrintDoc and may send a welcome SMS.
''' </summary>
Public Class frm_GatePassIssue

#Region "Variable Declaration"
    ''' <summary>
    ''' True while FillComboLists binds the lookup lists. The address and person-to-meet change
    ''' handlers return early while it is set, so they do not query the database for each selection
    ''' made during binding.
    ''' </summary>
    Dim blnFillCombo As Boolean
    Dim clsFuncObj As New clsFunctions
    Dim clsCapPhoto As New clsCapturePhoto
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' Id of the pass being worked on. It is 0 for a new pass until SaveGatePass stores the id
    ''' returned by the insert. For an edit, FillDetails sets it from the loaded record. Printing
    ''' and the welcome SMS both query by this value.
    ''' </summary>
    Dim GatepassID As Integer
    ''' <summary>
    ''' Chooses between insert ('A') and modify ('M') in SaveGatePass. It also decides whether the
    ''' active-pass check, the zero person-to-meet check and the MyTran check run during validation.
    ''' Load reads it to keep scanning disabled when editing.
    ''' </summary>
    Dim blnNewRec As Boolean
    ''' <summary>
    ''' One print document is shared by every print. btnPrint_Click attaches OnPrintCard to it and
    ''' disposes it in its Finally block.
    ''' </summary>
    Private WithEvents PrintDoc As New Printing.PrintDocument
    ''' <summary>
    ''' Passed to SaveGatePass as its last argument. It is True only while btnPrint_Click is running
    ''' the save, and is reset after both success and failure.
    ''' </summary>
    Dim FromPrint As Boolean = False
    ''' <summary>
    ''' Stream over display.jpeg that stays open after a card scan. Image.FromStream needs its
    ''' source stream for the whole life of the image. So the stream is closed only on OK, on Close
    ''' or when the next scan starts, and only then is the file deleted.
    ''' </summary>
    Dim fs As FileStream
    ''' <summary>
    ''' First line of PassFormat.ini, read by NewGatePass to choose the default remarks text.
    ''' </summary>
    Dim CompName As String = ""
#End Region

    Private Sub frm_GatePassIssue_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub

    Private Sub frmGatePassIssue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFocusOnEnter(Me)
        FromPrint = False
        ' A display.jpeg left in the startup folder is removed. This stops an older scan from
        ' being loaded as this visitor's card image.
        If File.Exists(Application.StartupPath & "\display.jpeg") = True Then
            File.Delete(Application.StartupPath & "\display.jpeg")
        End If
        ' The designer starts the scan button and card picture hidden and disabled. All three
        ' global flags must be True to show and enable them.
        If blnIsGateUser = True And blnCardReader = True Then
            If blnIsCardScanInstalled = True Then
                Me.picCardIMG.Visible = True
                Me.btn_scan.Visible = True
                Me.btn_scan.Enabled = True
            End If
        End If
        ' In read-only mode DropDownList limits the purpose to the loaded list. Otherwise a new
        ' purpose can be typed, and SaveGatePass then registers it as a 'Visit Purpose' category.
        If blnPurposeReadOnly Then
            Me.cmbPurpose.DropDownStyle = ComboBoxStyle.DropDownList
        Else
            Me.cmbPurpose.DropDownStyle = ComboBoxStyle.DropDown
        End If

        ' For an existing pass, scanning stays disabled so a scan cannot overwrite its visitor
        ' fields. This relies on NewGatePass or EditGatePass having run before Load; otherwise
        ' blnNewRec is still False here.
        If blnNewRec = False Then
            Me.btn_scan.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so it is disposed once it has
    ''' closed. The instance cannot be shown again afterwards.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub

    ''' <summary>
    ''' The pass is saved first, and printing happens only if the save succeeds. So a printed pass
    ''' always has a stored record and a GatepassID for the print and SMS queries.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        FromPrint = True
        If SaveGatePass() = False Then
            FromPrint = False
            Exit Sub
        Else
            FromPrint = False
        End If
        Dim PrintDiag As New PrintDialog
        Try
            ' OnPrintCard draws the page when PrintDoc.Print runs.
            AddHandler PrintDoc.PrintPage, AddressOf OnPrintCard
            PrintDiag.Document = PrintDoc
            ' If the print dialog is cancelled, the pass stays saved but unprinted and the form
            ' stays open.
            If PrintDiag.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDoc.Print()
                ''''************Sending Welcome message*************
                Dim strMsg As String = ""
                Dim visitorPhone As String = ""
                ' The welcome SMS is sent only when the WelComeMsg flag in TBL_Parameters is set.
                ' A NULL flag counts as off because of isnull.
                If CBool(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(WelComeMsg,0) from TBL_Parameters ")) = True Then
                    ' The template may contain field tags in angle brackets, such as <Visitor
                    ' Name>, which FormatSMS fills in for this pass.
                    strMsg = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Message from TBL_SMSTemplete where tempname = 'Welcome Message' ")
                    visitorPhone = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(VisitorPhone,'') from  TBL_GatePassIssue left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_GatePassIssue.VisitorId where GatepassID = " & Me.GatepassID)
                    ' After the tags are filled, any stray '<' or '>' still in the text is
                    ' stripped. For example, 'Welcome <Visitor Name>' becomes 'Welcome ' followed
                    ' by the stored visitor name.
                    strMsg = FormatSMS(Me.GatepassID, strMsg).Replace("<", "").Replace(">", "")
                    If Not visitorPhone Is Nothing Then
                        ' The message goes only to a phone value that is exactly 10 characters
                        ' long and numeric, which matches the 10-character limit on txtPhone. Any
                        ' other value skips sending without a message.
                        If visitorPhone.Length = 10 And IsNumeric(visitorPhone) Then
                            Dim ObjSMS As New GateWaySMSCOMM
                            ObjSMS.SendMsgGateWay(visitorPhone, strMsg, False, Now, Now)
                        End If
                    End If
                End If
                ''''************Sending Welcome message END HERE*********************
                Me.Close()
            End If
        Catch ex As Exception
            ' By this point the pass is already saved. A failure while printing or looking up the
            ' SMS data only shows this message.
            MsgBox("Error in Print Card: " & ex.Message)
        Finally
            ' Runs after every attempt, including a cancelled dialog.
            PrintDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prints the pass EditGatePass loaded, as its Print button does. The list's Print calls it.
    ''' </summary>
    Public Sub PrintGatePass()
        If btnPrint.Enabled Then btnPrint_Click(btnPrint, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Page handler for PrintDoc. The whole layout is delegated to
    ''' clsGatePass.PrintLongDurationGatePass, which receives the saved GatepassID, the page
    ''' arguments and the document.
    ''' </summary>
    Private Sub OnPrintCard(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim clsProc As New clsGatePass
        clsProc.PrintLongDurationGatePass(GatepassID, e, PrintDoc)
    End Sub

    ''' <summary>
    ''' The form closes only after a successful save. If the save fails, the form stays open and its
    ''' message has already been shown. A scan stream is closed before display.jpeg is deleted,
    ''' because the open stream locks the file.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If SaveGatePass() Then
            If Not fs Is Nothing Then
                fs.Close()
                If File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                    File.Delete(Application.StartupPath & "\display.jpeg")
                End If
            End If
            Me.Close()
        End If
    End Sub

    Private Sub btnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCapPhoto.Click
        clsCapPhoto.InsertPhoto(btnCapPhoto, lblCapture, True, PicVisitorPhoto)
    End Sub

    Private Sub btnAttachPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePic.Click
        OpenDialog.Filter = "Pictures Files(*.bmp;*.gif;*.jpg;*.jpeg;*.jpe)|*.bmp;*.gif;*.jpg;*.jpeg;*.jpe"
        If OpenDialog.ShowDialog = DialogResult.OK Then
            ' Image.FromFile keeps the chosen file open for as long as the image is alive, so that
            ' picture file stays locked while it is shown.
            Dim imgOld As Image = PicVisitorPhoto.Image
            PicVisitorPhoto.Image = Image.FromFile(OpenDialog.FileName)
            If imgOld IsNot Nothing Then imgOld.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same cleanup as OK but without saving. The designer also gives this button a DialogResult of
    ''' Cancel.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Not fs Is Nothing Then
            fs.Close()
            If File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                File.Delete(Application.StartupPath & "\display.jpeg")
            End If
        End If
        Me.Close()
    End Sub

#Region "Fill All Combos"
    ''' <summary>
    ''' Loads every lookup list with blnFillCombo raised, so the dependent change handlers skip
    ''' their queries during binding. Address and visitor name are not filled here. They depend on
    ''' the organization and are bound by its change and Validating handlers.
    ''' </summary>
    Private Sub FillComboLists()
        blnFillCombo = True
        Call ControlClass.FillComboBox(Me.cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        ' Binding selects the first company by default. Clearing the selection runs the change
        ' handler with no selection, which empties the visitor list and clears the photos, licence
        ' and birth date.
        Me.cmbOrganization.SelectedIndex = -1
        ' Only active users of the current site (GI_SiteID) are offered as the person to meet.
        Call ControlClass.FillComboBox(Me.cmbPersonTomeet, "Select UserId, EmpFullName from tbl_Users where isActive = 'True' and SiteID = " & GI_SiteID & " Order by EmpFullName", "EmpFullName", "UserId")
        ' The designer disables cmbDepartment. It changes only when the person-to-meet handler
        ' sets it.
        Call ControlClass.FillComboFromCategories(Me.cmbDepartment, "Department", "")
        clsProcObj.PopulateComboBox(Me.cmbVisitorType, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visitor Type' order by CategoryName", "CategoryName", "CategoryId")
        Call ControlClass.FillComboFromCategories(Me.cmbVisitType, "Visit Type", "")
        ' Offers the distinct cities already stored. The combo stays editable, so a new city can
        ' still be typed.
        clsProcObj.AddStdComboItemsManually(Me.cmbCity, "Select distinct ExtCompanyCity from tbl_CompanyAddresses ORDER BY ExtCompanyCity", "ExtCompanyCity")
        clsProcObj.PopulateComboBox(Me.cmbPurpose, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Visit Purpose' order by CategoryName", "CategoryName", "CategoryId")
        blnFillCombo = False
    End Sub
#End Region

#Region "Organization/Visitor/Address Change Events"
    ''' <summary>
    ''' For a positive company id, binds that company's addresses, copies the city and phone of the
    ''' selected address and reloads its visitors. It also clears the licence, birth date, photo and
    ''' card image, so details of another company's visitor cannot remain. SelectedValue is compared
    ''' with &gt; 0 through late binding, which needs a numeric value.
    ''' </summary>
    Private Sub cmbOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged
        If Not cmbOrganization.SelectedValue Is Nothing Then
            If cmbOrganization.SelectedValue > 0 Then
                Call ControlClass.FillComboBox(Me.cmbAddress, "select CA.AddressId, CA.ExtCompanyAddress from tbl_CompanyAddresses CA Where CA.ExtCompanyId=" & cmbOrganization.SelectedValue, "ExtCompanyAddress", "AddressId")
                ' Called directly so that city and phone follow the newly bound address. It does
                ' nothing while blnFillCombo is True.
                cmbAddress_SelectedIndexChanged(sender, e)
                Call ControlClass.FillComboBox(Me.cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                Me.cmbVisitorName.SelectedIndex = -1
                Me.txtDrivingLicense.Text = ""
                ' A DateTimePicker has no empty state, so "no birth date" is shown as today's
                ' server date. The 'dd-MMM-yyyy' string is converted back to a Date at midnight.
                Me.DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
                Me.PicVisitorPhoto.Image = Nothing
                Me.picCardIMG.Image = Nothing
                blnFillCombo = False
            Else
                Me.cmbAddress.SelectedIndex = -1
            End If
        Else
            Me.cmbVisitorName.DataSource = Nothing
            Me.PicVisitorPhoto.Image = Nothing
            Me.picCardIMG.Image = Nothing
            Me.txtDrivingLicense.Text = ""
            Me.DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
        End If
    End Sub


    ''' <summary>
    ''' Copies the city and phone of the selected address id into cmbCity and txtPhone. If no row
    ''' matches, reading the item throws, and the Catch block shows the message.
    ''' </summary>
    Private Sub cmbAddress_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAddress.SelectedIndexChanged
        If blnFillCombo = True Then Exit Sub
        Dim dR As SqlDataReader
        If Not cmbAddress.SelectedValue Is Nothing Then
            Try
                dR = clsFuncObj.GetDataReader("Select ExtCompanyCity, ExtCompanyPhone from tbl_CompanyAddresses where AddressId = " & cmbAddress.SelectedValue)
                dR.Read()
                ' A DBNull column becomes empty text.
                Me.cmbCity.Text = IIf(IsDBNull(dR.Item("ExtCompanyCity")), "", dR.Item("ExtCompanyCity"))
                Me.txtPhone.Text = IIf(IsDBNull(dR.Item("ExtCompanyPhone")), "", dR.Item("ExtCompanyPhone"))
                dR.Close() : dR = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                dR.Close() : dR = Nothing
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets the department from the chosen user's DepartmentID. Because cmbDepartment is disabled,
    ''' this is the only way it changes. When tbl_Users has no rows, the lookup is skipped.
    ''' </summary>
    Private Sub cmbPersonTomeet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPersonTomeet.SelectedIndexChanged
        If blnFillCombo Then Exit Sub

        If Not cmbPersonTomeet.SelectedValue Is Nothing And clsFuncObj.getRecordCount("Select count(*) from tbl_Users") > 0 Then
            Me.cmbDepartment.SelectedValue = ControlClass.Nvl(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select DepartmentID from TBL_Users where UserID=" & cmbPersonTomeet.SelectedValue))
        End If
    End Sub

    ''' <summary>
    ''' For the chosen visitor, loads the stored photo and card image, then the driving licence and
    ''' date of birth from tbl_VisitorMaster. The old photo is disposed before it is replaced.
    ''' </summary>
    Private Sub cmbVisitorName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVisitorName.SelectedIndexChanged
        If blnFillCombo = False Then
            If Not cmbVisitorName.SelectedValue Is Nothing Then
                If Not PicVisitorPhoto.Image Is Nothing Then
                    PicVisitorPhoto.Image.Dispose()
                    PicVisitorPhoto.Image = Nothing
                End If
                ' The 'is not null' filters return no row for a visitor with no stored photo or
                ' card.
                clsProcObj.ShowImageInPictureBox(PicVisitorPhoto, "SELECT VM.VisitorPhoto FROM tbl_VisitorMaster VM where  VM.VisitorPhoto is not null and VM.VisitorId= " & cmbVisitorName.SelectedValue, "VisitorPhoto")
                clsProcObj.ShowImageInPictureBox(picCardIMG, "SELECT VisitorCard FROM tbl_VisitorMaster where VisitorCard is not null and VisitorId=" & cmbVisitorName.SelectedValue, "VisitorCard")

                Dim strSQL As String = "Select DrivingLicense,DateOfBirth from tbl_VisitorMaster where VisitorId = " & Me.cmbVisitorName.SelectedValue
                Dim tmpDs As New DataSet

                ' The fields are reset before the query, so a visitor without these values does
                ' not keep the previous visitor's licence or birth date.
                Me.txtDrivingLicense.Text = "" : Me.DtpDateOfBirth.Value = ControlClass.GetServerTime.ToString("dd-MMM-yyyy")
                tmpDs = clsFunctions.FillDataset(strSQL)
                If Not tmpDs Is Nothing Then
                    If tmpDs.Tables.Count > 0 Then
                        If tmpDs.Tables(0).Rows.Count > 0 Then
                            With tmpDs.Tables(0)
                                Me.txtDrivingLicense.Text = IIf(IsDBNull(.Rows(0).Item("DrivingLicense")), "", .Rows(0).Item("DrivingLicense"))
                                ' The birth date is applied only when it is stored. Otherwise the
                                ' picker keeps today's date from the reset above.
                                If Not IsDBNull(.Rows(0).Item("DateofBirth")) Then Me.DtpDateOfBirth.Value = .Rows(0).Item("DateofBirth")
                            End With

                        End If

                    End If
                End If

            End If
        End If
    End Sub
#End Region

#Region "New & Edit Visitor Card"
    ''' <summary>
    ''' Prepares the form for a new pass. It sets blnNewRec so that Load, validation and save take
    ''' the insert path. It fills the lists, clears the selections, sets default remarks from
    ''' PassFormat.ini and sets every date to the server's today.
    ''' </summary>
    Public Sub NewGatePass()
        blnNewRec = True
        Dim objCntrl As New ControlClass
        objCntrl.FillForm_Visible_on_loading("Visible", 1, Me)
        FillComboLists()
        GatepassID = 0 'GatepassID variable is Class Level Variable Set it to zero
        If cmbAddress.Items.Count > 0 Then Me.cmbAddress.SelectedIndex = -1
        If cmbCity.Items.Count > 0 Then Me.cmbCity.SelectedIndex = -1
        If cmbPersonTomeet.Items.Count > 0 Then Me.cmbPersonTomeet.SelectedIndex = -1
        If cmbPurpose.Items.Count > 0 Then Me.cmbPurpose.SelectedIndex = -1

        objCntrl.FillForm_Visible_on_loading("Value", 1, Me)

        ' Only the first line of PassFormat.ini is used. If the file is missing, CompName stays
        ' empty and the remarks are left blank.
        If File.Exists(Application.StartupPath & "\PassFormat.ini") Then
            Dim sr As New StreamReader(Application.StartupPath & "\PassFormat.ini")
            CompName = sr.ReadLine()
            sr.Close()
        End If

        ' Two specific configured names get prefilled remark templates. Any other non-empty name
        ' leaves the remarks unchanged.
        If CompName = "" Then
            txtRemarks.Text = ""
        ElseIf CompName.ToLower = "quavilor" Then
            txtRemarks.Text = "ID Proof :"
        ElseIf CompName.ToLower = "obrador" Then
            txtRemarks.Text = "Helmet No. :" & vbCrLf & "Box No. :"
        End If

        ' Dates come from the server clock rather than the local PC. They pass through a
        ' 'dd-MMM-yyyy' string, so their time part is midnight.
        dtpIssDate.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
        dtpValidFrom.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
        dtpValidUpto.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")

        ' The full timestamp is kept here, so the time pickers show the current server time.
        dtpValidTimeFrom.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy HH:mm:ss tt")
        dtpValidTimeTill.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy HH:mm:ss tt")
        ' Adding one minute makes the end time later than the start time on the same day, for
        ' example 10:15:00 to 10:16:00. An unchanged new pass therefore passes the same-day time
        ' check in ValidateEntry.
        Me.dtpValidTimeTill.Value = dtpValidTimeTill.Value.AddMinutes(1)

        EnableVisitorDetail(True)
    End Sub

    ''' <summary>
    ''' Prepares the form for an existing pass. FillDetails sets the GatepassID field from the
    ''' loaded record. With NationalGames.ini present, the pass is loaded and then fully enabled,
    ''' with only the organization locked. Otherwise, a pass that is not active today first gets its
    ''' status updated, and then it is loaded with the company and visitor fields locked.
    ''' </summary>
    Public Sub EditGatePass(ByVal GatepassID As Integer)
        blnNewRec = False
        GatepassID = GatepassID
        Dim objCntrl As New ControlClass
        objCntrl.FillForm_Visible_on_loading("Visible", 1, Me)
        FillComboLists()
        Dim myFile As String = ""
        myFile = Application.StartupPath & "\NationalGames.ini"
        If File.Exists(myFile) Then
            ' FillDetails may disable the panel, OK and Print for an invalid pass. In this mode
            ' they are switched back on right after it.
            FillDetails(GatepassID)
            btnPrint.Enabled = True
            btnOK.Enabled = True
            pnlMain.Enabled = True
            Me.cmbOrganization.Enabled = False
        Else
            ' Runs before FillDetails, so any change it makes is already stored when the record is
            ' read.
            If clsGatePassIssue.IsPassActiveToday(CStr(GatepassID)) = False Then
                Call clsGatePassIssue.If_PassNot_ActiveToday_Change_It_Status(CStr(GatepassID))
            End If
            FillDetails(GatepassID)
            EnableVisitorDetail(False)
        End If

    End Sub
#End Region

#Region "Enable/Disable Visitor Details"

    ''' <summary>
    ''' Locks or unlocks the company and visitor identity fields. The photo buttons stay enabled in
    ''' both modes, so an existing pass can still get a new photo.
    ''' </summary>
    Private Sub EnableVisitorDetail(ByVal Enable As Boolean)
        cmbOrganization.Enabled = Enable
        cmbVisitorName.Enabled = Enable
        cmbAddress.Enabled = Enable
        cmbCity.Enabled = Enable
        txtPhone.Enabled = Enable
        btnBrowsePic.Enabled = True
        btnCapPhoto.Enabled = True

    End Sub

#End Region

#Region "Fill Details in read mode"

    ''' <summary>
    ''' Loads the pass and copies its values into the controls. The order matters. The organization
    ''' is set first so that its change handler binds that company's addresses and visitors, and
    ''' only then can address and visitor be selected from those lists. The address and person
    ''' handlers are called directly to fill city, phone and department.
    ''' </summary>
    Private Sub FillDetails(ByVal PassID As Integer)
        Dim EmpDetailObj As New clsGatePassIssue
        Try
            EmpDetailObj = clsGatePassIssue.GetGatePass(PassID)

            With EmpDetailObj
                GatepassID = .GatepassID
                ' Setting this value raises the organization change handler, which rebinds the
                ' lists and clears the licence and birth date. Both are set again at the end of
                ' this block.
                Me.cmbOrganization.SelectedValue = .CompanyID
                Me.cmbAddress.SelectedValue = .CompanyAddID
                cmbAddress_SelectedIndexChanged(Me.cmbAddress, Nothing)
                Me.cmbVisitorName.SelectedValue = .VisitorID
                Me.cmbPersonTomeet.SelectedValue = .MainEmpToMeet
                Call cmbPersonTomeet_SelectedIndexChanged(Me.cmbPersonTomeet, Nothing)
                cmbVisitorType.SelectedValue = .VisitorType
                Me.cmbVisitType.SelectedValue = .VisitType
                cmbPurpose.Text = .Purpose
                txtRemarks.Text = .Remarks
                Me.dtpIssDate.Value = .IssDate
                Me.dtpValidFrom.Value = .ValidFrom
                Me.dtpValidUpto.Value = .ValidUpto
                ' The time pickers receive the full ValidFrom and ValidUpto values. SaveGatePass
                ' reads only their time part.
                Me.dtpValidTimeFrom.Value = .ValidFrom
                Me.dtpValidTimeTill.Value = .ValidUpto
                ' An invalid pass opens read-only. The main panel, Print and OK are disabled, so
                ' the form can only be closed.
                If .IsValid = False Then
                    'Disable the Panels
                    Me.pnlMain.Enabled = False
                    btnPrint.Enabled = False
                    btnOK.Enabled = False
                Else
                    Me.btnPrint.Enabled = True
                    Me.btnOK.Enabled = True
                    pnlMain.Enabled = True
                End If
                ' CDate(Nothing) is DateTime.MinValue and stands for "no birth date". In that case
                ' the picker keeps the value set by the visitor change handler.
                If Not (.DateofBirth = CDate(Nothing)) Then
                    Me.DtpDateOfBirth.Value = .DateofBirth
                End If
                Me.txtDrivingLicense.Text = .DrivingLicense
            End With
        Catch ex As Exception
            MsgBox("Error in Fill EmpCard Details : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Validate Entries & Save GatePass"
    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure. It shows the message
    ''' returned by GetErrorMsg for that code and puts focus on the control at fault.
    ''' </summary>
    Private Function ValidateEntry() As Boolean
        ' And binds tighter than Or. So this fails on empty text, or on a zero SelectedValue for a
        ' new pass. When editing, a zero value is accepted as long as some text is shown.
        If Trim(cmbPersonTomeet.Text) = "" Or IsDBNull(Trim(cmbPersonTomeet.Text)) Or Val(cmbPersonTomeet.SelectedValue) = 0 And blnNewRec = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E11"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbPersonTomeet.Focus()
            Return False
        End If
        If Trim(Me.cmbVisitType.Text) = "" Or IsDBNull(Trim(Me.cmbVisitType.Text)) Or Me.cmbVisitType.SelectedValue Is Nothing Then
            MsgBox(clsFuncObj.GetErrorMsg("E37"), MsgBoxStyle.Information, strGlbApplicationName)
            Me.cmbVisitType.Focus()
            Return False
        End If
        ' Compares the dates only. A start and end on the same day are allowed here and left to
        ' the time check below.
        If Me.dtpValidUpto.Value.Date < Me.dtpValidFrom.Value.Date Then
            MsgBox(" Valid Upto Date must be greater then Valid From Date. ", MsgBoxStyle.Information, strGlbApplicationName)
            Me.dtpValidUpto.Focus()
            Return False
        End If
        ' On the same day, the times are compared as 'HH:mm:ss tt' strings. A zero-padded 24-hour
        ' hour makes string order match time order, for example '09:30:00 AM' < '14:00:00 PM'.
        ' Equal times are rejected.
        If Me.dtpValidUpto.Value.ToString("MM/dd/yyyy") = Me.dtpValidFrom.Value.ToString("MM/dd/yyyy") And Me.dtpValidTimeTill.Value.ToString("HH:mm:ss tt") <= Me.dtpValidTimeFrom.Value.ToString("HH:mm:ss tt") Then
            MsgBox(" Valid Upto Time must be greater then Valid From Time. ", MsgBoxStyle.Information, strGlbApplicationName)
            Me.dtpValidTimeTill.Focus()
            Return False
        End If
        If Trim(Me.cmbOrganization.Text) = "" Or IsDBNull(Trim(Me.cmbOrganization.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E09"), MsgBoxStyle.Information, strGlbApplicationName)
            Me.cmbOrganization.Focus()
            Return False
        End If
        If Trim(Me.cmbVisitorName.Text) = "" Or IsDBNull(Trim(Me.cmbVisitorName.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E10"), MsgBoxStyle.Information, strGlbApplicationName)
            Me.cmbVisitorName.Focus()
            Return False
        End If
        If Trim(Me.cmbVisitorType.Text) = "" Or IsDBNull(Trim(Me.cmbVisitorType.Text)) Or Me.cmbVisitorType.SelectedValue Is Nothing Then
            MsgBox(clsFuncObj.GetErrorMsg("E36"), MsgBoxStyle.Information, strGlbApplicationName)
            Me.cmbVisitorType.Focus()
            Return False
        End If
        ' An empty purpose fails only when the combo is visible and blnPurposeRequired is set. For
        ' a new pass, a filled purpose instead goes through clsFuncObj.MyTran(0, 1), and a True
        ' result from it rejects the entry.
        If Trim(Me.cmbPurpose.Text) = "" Or IsDBNull(Trim(Me.cmbPurpose.Text)) Then
            If Me.cmbPurpose.Visible = True Then
                If blnPurposeRequired Then
                    MsgBox(clsFuncObj.GetErrorMsg("E38"), MsgBoxStyle.Information, strGlbApplicationName)
                    Me.cmbPurpose.Focus()
                    Return False
                End If
            End If
        Else
            If blnNewRec = True Then
                If clsFuncObj.MyTran(0, 1) = True Then Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Warns and returns False when FindAcivePass reports a count above zero for the visitor.
    ''' SaveGatePass calls it only for new passes.
    ''' </summary>
    Private Function CheckExitingPass(ByVal VisitorID As Integer) As Boolean
        If clsGatePassIssue.FindAcivePass(VisitorID) > 0 Then
            MsgBox("Visitor has already an active card. Please first cancel it.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validation and approval come first. If either fails, control jumps to ExitHandler and
    ''' returns False without saving. New passes use mode 'A' with id 0 and keep the returned id.
    ''' Edits use mode 'M' with the current GatepassID and ignore the return value. Both calls pass
    ''' the same field list.
    ''' </summary>
    Private Function SaveGatePass() As Boolean
        Dim strValidFrom As String
        Dim strValidUpto As String
        Try
            If ValidateEntry() = False Then GoTo ExitHandler
            If CheckApproval() = False Then GoTo ExitHandler
            ' Runs before the visitor's active-pass check and before the insert. So a typed
            ' purpose is stored as a category even when the save is stopped afterwards.
            frm_importUtility.CheckAndSaveCategory("Visit Purpose", Me.cmbPurpose.Text.Trim, True)
            ' Each bound joins the date picker's date with the time picker's time. For example, a
            ' start date on day D with a 2:05 PM start time gives D in 'MM/dd/yyyy' followed by
            ' '02:05:00 PM'.
            strValidFrom = Me.dtpValidFrom.Value.ToString("MM/dd/yyyy") & " " & Me.dtpValidTimeFrom.Value.ToString("hh:mm:ss tt")
            strValidUpto = Me.dtpValidUpto.Value.ToString("MM/dd/yyyy") & " " & Me.dtpValidTimeTill.Value.ToString("hh:mm:ss tt")
            If blnNewRec = True Then
                ' When the visitor name was typed rather than picked, SelectedValue is Nothing and
                ' the active-pass check is skipped.
                If Not cmbVisitorName.SelectedValue Is Nothing Then
                    If Not CheckExitingPass(cmbVisitorName.SelectedValue) Then GoTo ExitHandler
                End If
                ' Both the selected ids and the displayed texts are passed. For a typed entry the
                ' id argument is Nothing.
                Me.GatepassID = clsGatePassIssue.SaveGatePass("A"c, 0, cmbVisitorName.SelectedValue, cmbVisitorName.Text, "", cmbOrganization.SelectedValue, cmbOrganization.Text, cmbAddress.SelectedValue, cmbAddress.Text, cmbCity.Text, txtPhone.Text, PicVisitorPhoto.Image, picCardIMG.Image, cmbPersonTomeet.SelectedValue, cmbVisitType.SelectedValue, cmbVisitorType.SelectedValue, Me.cmbPurpose.Text, Me.dtpIssDate.Value.ToString("MM/dd/yyyy"), strValidFrom, strValidUpto, txtRemarks.Text, myUserId, 0, txtDrivingLicense.Text, DtpDateOfBirth.Value.ToString("MM/dd/yyyy"), FromPrint)
            Else
                clsGatePassIssue.SaveGatePass("M"c, GatepassID, cmbVisitorName.SelectedValue, cmbVisitorName.Text, "", cmbOrganization.SelectedValue, cmbOrganization.Text, cmbAddress.SelectedValue, cmbAddress.Text, cmbCity.Text, txtPhone.Text, PicVisitorPhoto.Image, picCardIMG.Image, cmbPersonTomeet.SelectedValue, cmbVisitType.SelectedValue, cmbVisitorType.SelectedValue, Me.cmbPurpose.Text, Me.dtpIssDate.Value.ToString("MM/dd/yyyy"), strValidFrom, strValidUpto, txtRemarks.Text, myUserId, 0, txtDrivingLicense.Text, DtpDateOfBirth.Value.ToString("MM/dd/yyyy"), FromPrint)
            End If
            Return True
        Catch ex As Exception
            MsgBox("Error in Save Card : " & ex.Message)
            Return False
        End Try

' Reached only through the GoTo jumps above. An exception returns False through the Catch block
' instead.
ExitHandler:
        Return False
    End Function
    ''' <summary>
    ''' Approval is needed only for one configured customer name combined with the 'Ex-Employee'
    ''' visitor type, and GetApprovalID decides the result. Every other case passes.
    ''' </summary>
    Private Function CheckApproval() As Boolean
        If CustomerCompName.ToLower = "ixneto".ToLower Then
            If cmbVisitorType.Text = "Ex-Employee" Then
                Dim objApprove As New frm_GetApproval
                Return objApprove.GetApprovalID
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

#End Region

#Region "Blacklist Organization/VisitorID"

    ''' <summary>
    ''' Runs the organization change logic again when focus leaves the combo. It then keeps focus
    ''' there (e.Cancel) while the chosen company is blacklisted.
    ''' </summary>
    Private Sub cmbOrganization_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbOrganization.Validating
        If Not cmbOrganization.SelectedValue Is Nothing Then
            If cmbOrganization.SelectedValue > 0 Then
                Call ControlClass.FillComboBox(Me.cmbAddress, "select CA.AddressId, CA.ExtCompanyAddress from tbl_CompanyAddresses CA Where CA.ExtCompanyId=" & cmbOrganization.SelectedValue, "ExtCompanyAddress", "AddressId")
                cmbAddress_SelectedIndexChanged(sender, e)
                Call ControlClass.FillComboBox(Me.cmbVisitorName, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                Me.cmbVisitorName.SelectedIndex = -1
                Me.txtDrivingLicense.Text = ""
                Me.DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
                Me.PicVisitorPhoto.Image = Nothing
                Me.PicVisitorPhoto.Image = Nothing
                Me.picCardIMG.Image = Nothing
                blnFillCombo = False
            Else
                Me.cmbAddress.SelectedIndex = -1
                Me.cmbVisitorName.DataSource = Nothing
                Me.PicVisitorPhoto.Image = Nothing
                Me.picCardIMG.Image = Nothing
                Me.txtDrivingLicense.Text = ""
                Me.DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
            End If
        Else
            Me.cmbVisitorName.DataSource = Nothing
            Me.PicVisitorPhoto.Image = Nothing
            Me.picCardIMG.Image = Nothing
            Me.txtDrivingLicense.Text = ""
            Me.DtpDateOfBirth.Value = ControlClass.GetServerTime().ToString("dd-MMM-yyyy")
        End If

        ' With no selection, such as a typed new company, the blacklist check is skipped and focus
        ' may leave.
        If Me.cmbOrganization.SelectedIndex = -1 Then Exit Sub
        ' A NULL isBlackListed counts as not blacklisted.
        If CBool(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_ExternalCompany] where [ExtCompanyId] = " & Me.cmbOrganization.SelectedValue)) = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E218"), MsgBoxStyle.Critical, strGlbApplicationName)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps focus in the visitor combo while the chosen visitor is blacklisted. A typed name with
    ''' no selection is not checked.
    ''' </summary>
    Private Sub cmbVisitorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbVisitorName.Validating
        If Me.cmbVisitorName.SelectedIndex = -1 Then Exit Sub
        If CBool(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isBlackListed,0) from [TBL_VisitorMaster] where [VisitorId] = " & Me.cmbVisitorName.SelectedValue)) = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E219"), MsgBoxStyle.Critical, strGlbApplicationName)
            e.Cancel = True
        End If
    End Sub
    Private Sub txtPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhone.KeyPress
        ' Only digits and Backspace get through. Every other key is swallowed by setting
        ' e.Handled.
        If Char.IsDigit(e.KeyChar) = False And Char.IsNumber(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Replaces every &lt;Field&gt; tag in the template with the value GetMsgFiledVal returns for
    ''' this pass. The lazy pattern '&lt;.*?&gt;' stops at the first '&gt;', so 'Welcome &lt;Visitor
    ''' Name&gt; to meet &lt;User Name&gt;' yields two separate matches. Unknown tag names become
    ''' empty text. On an error the message box is shown, and the text filled in so far is returned.
    ''' </summary>
    Public Function FormatSMS(ByVal ContactID As Integer, ByVal Message As String) As String
        Dim RegularExp As New System.Text.RegularExpressions.Regex("<.*?>")
        FormatSMS = Message
        Dim FieldText As String
        Try
            Dim MatchCol As System.Text.RegularExpressions.MatchCollection
            MatchCol = RegularExp.Matches(Message)
            If MatchCol.Count > 0 Then
                For i As Int16 = 0 To MatchCol.Count - 1
                    ' Removing the first and last characters turns '<Visitor Name>' into 'Visitor
                    ' Name'.
                    FieldText = MatchCol.Item(i).Value.Remove(0, 1)
                    FieldText = FieldText.Remove(FieldText.Length - 1, 1)
                    ' Replace changes every occurrence at once. A tag used twice is filled on its
                    ' first match, and later matches find nothing left to replace.
                    FormatSMS = FormatSMS.Replace(MatchCol.Item(i).Value, GetMsgFiledVal(ContactID, FieldText))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Function

    ''' <summary>
    ''' Maps a tag name to one lookup for the pass id: the visitor's name, the visitor's company, or
    ''' the full name of the main employee to meet. Names must match exactly, including case and
    ''' spacing. Any other name yields an empty string.
    ''' </summary>
    Public Function GetMsgFiledVal(ByVal TranID As String, ByVal FieldName As String) As String
        Select Case FieldName
            Case "Visitor Name"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select VisitorName from  TBL_GatePassIssue left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_GatePassIssue.VisitorId where GatepassID = " & TranID)
            Case "Visitor Company"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select ExtCompanyName from  TBL_GatePassIssue left outer join TBL_ExternalCompany on CompanyID = ExtCompanyId where GatepassID = " & TranID)
            Case "User Name"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select EmpFullName from  TBL_GatePassIssue left outer join tbl_users on userid = MainEmpToMeet where GatepassID = " & TranID)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Clears the visitor fields and shows the card-scan dialog. It then copies what was read into
    ''' the form and loads the card image from display.jpeg. Any previous scan stream is closed and
    ''' its file deleted first, because the open stream locks the path that is opened again below.
    ''' </summary>
    Private Sub btn_scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_scan.Click

        If blnCardReader = False Then Exit Sub

        If Not fs Is Nothing Then
            fs.Close()
            If File.Exists(Application.StartupPath & "\display.jpeg") = True Then
                File.Delete(Application.StartupPath & "\display.jpeg")
            End If
        End If

        Dim scanFile As String = Application.StartupPath & "\display.jpeg"
        Me.cmbOrganization.Text = "" : Me.cmbAddress.Text = "" : Me.cmbCity.Text = ""
        Me.cmbVisitorName.Text = "" : Me.txtPhone.Text = "" : Me.txtDrivingLicense.Text = "" : Me.DtpDateOfBirth.Value = ControlClass.GetServerTime.ToString("dd/MM/yyyy")
        Dim objScanData As New ClsCardScanData
        ' The same ClsCardScanData object is handed to frm_CardScan and read back after the modal
        ' dialog closes. Its fields are copied whatever the dialog result is.
        Dim objScan As New frm_CardScan(objScanData)
        objScan.ShowDialog()


        Me.cmbOrganization.Text = objScanData.CompanyName
        Me.cmbAddress.Text = objScanData.Address
        Me.cmbCity.Text = objScanData.City
        Me.cmbVisitorName.Text = objScanData.VisitorName
        Me.txtPhone.Text = objScanData.CompanyPhone


        ' The stream stays open in fs, because Image.FromStream needs it for the life of the
        ' image. display.jpeg is there only when a card was scanned.
        If File.Exists(scanFile) Then
            fs = New FileStream(scanFile, FileMode.Open, FileAccess.Read)
            Me.picCardIMG.Image = Image.FromStream(fs)
        End If

        ' SelectedText puts the scanned type into the combo's editable text rather than selecting
        ' a list item.
        Me.cmbVisitorType.SelectedText = objScanData.VisitorType
        Me.cmbPurpose.Focus()

    End Sub

    ''' <summary>
    ''' The camera icon switches to its highlighted image on focus or hover, and back when focus or
    ''' the mouse leaves.
    ''' </summary>
    Private Sub btnCapPhoto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapPhoto.Leave

        Me.btnCapPhoto.Image = My.Resources.Resources.camera

    End Sub

    Private Sub btnCapPhoto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapPhoto.Enter
        Me.btnCapPhoto.Image = My.Resources.Resources.camera_show
    End Sub

    Private Sub btnCapPhoto_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapPhoto.MouseHover
        Me.btnCapPhoto.Image = My.Resources.Resources.camera_show
    End Sub

    Private Sub btnCapPhoto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapPhoto.MouseLeave
        Me.btnCapPhoto.Image = My.Resources.Resources.camera
    End Sub

End Class
