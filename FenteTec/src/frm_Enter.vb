' Runs the sign-in screen. It reads connection settings from GatePass.ini next to the executable,
' checks that the SQL server is reachable, installs the database when it is new, and then signs
' users in. Users are checked either against encrypted passwords in TBL_Users or against an LDAP
' directory. Load must run CheckDatabase, GetParameters and CheckMe before any other query,
' because later lookups use the connection they set up. Leaving the user name box decides whether
' the gate list is filled and enabled. OK then validates the user, may create a local account from
' directory attributes, sets shared globals such as myUserId, intGateID and the role flags, and
' hands control to frm_Main.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Net
Imports System.IO
Imports System.DirectoryServices
Public Class frm_Enter
    Inherits System.Windows.Forms.Form
    Public blnSplash As Boolean
    Private clsProcObj As New clsProcedures
    Private clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Set only here in this form, so Load always hides Panel2.
    ''' </summary>
    Dim IsProtocol As Boolean = False
    ''' <summary>
    ''' ValidateUser sets this to True when an active row matches the typed name. In LDAP mode,
    ''' cmdOK_Click reads it to decide whether to create a local account. Nothing in this form sets
    ''' it back to False, so once set it stays True for later attempts in the same session.
    ''' </summary>
    Private IsUserExist As Boolean = False
    Private IsLDAPReq As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' The order matters. Database and parameter setup must finish before the logo, company name
    ''' and gate queries below can run.
    ''' </summary>
    Private Sub frm_Enter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsProtocol <> True Then
            Me.Panel2.Visible = False
        Else
            Me.Panel2.Visible = True
        End If
        CheckDatabase()
        GetParameters()
        CheckMe()
        If DemoVersion = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E31"), MsgBoxStyle.Information, strGlbApplicationName)
        End If

        'For displaying Company logo & Co. Name on form
        Dim logoImage As Object = clsFuncObj.FindFieldValue("Select CompanyLogo from TBL_Parameters", "CompanyLogo")
        ' A missing logo may come back as DBNull or Nothing. Only a real value is treated as a
        ' byte array and turned into an image.
        If IsDBNull(logoImage) OrElse logoImage Is Nothing Then
        Else
            ' The MemoryStream is not disposed, because an image made by Image.FromStream needs
            ' its source stream to stay open for as long as the image is used.
            Dim ms As New MemoryStream(CType(logoImage, Byte()))
            Me.pctCoLogo.Image = System.Drawing.Image.FromStream(ms)
        End If

        Dim strCoName As String = NStr(clsFuncObj.FindFieldValue("Select CompanyName from TBL_Parameters", "CompanyName"))
        ' A blank or missing company name leaves the label's designer text in place.
        If strCoName Is Nothing OrElse strCoName.Trim = "" Then
        Else
            Me.lblCoName.Text = strCoName
        End If

        'default gate
        FillGates()

        ' The gate list starts cleared and disabled. Only txtUserName_LostFocus enables it, and
        ' only for a gate user, so ValidateControls asks for a gate only in that case.
        cmbGate.SelectedIndex = -1
        cmbGate.Enabled = False

        ' Registers the form in the shared Forms collection. Cancel, close and the error paths in
        ' cmdOK_Click remove it again.
        Forms.Add(Me)
        txtUserName.Focus()

    End Sub
    ''' <summary>
    ''' With UserID 0 it lists every gate. With any other value it lists only gates linked to that
    ''' user in TBL_GateUser; for example, user 12 linked to gates 2 and 5 sees just those two.
    ''' Names are displayed and GateID is the selected value.
    ''' </summary>
    Private Sub FillGates(Optional ByVal UserID As Integer = 0)
        Try
            If UserID = 0 Then
                clsProcObj.PopulateComboBox(cmbGate, "select GateID,GateName From TBL_Gates ORDER BY GateName", "GateName", "GateID")
            Else
                clsProcObj.PopulateComboBox(cmbGate, "select GateID,GateName From TBL_Gates Where GateID In (Select GateID From TBL_GateUser Where UserID=" & UserID & ") ORDER BY GateName", "GateName", "GateID")
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' A limit of 0 means no limit. Otherwise it counts other active users (StatusID 1) who have an
    ''' IPAddress recorded, leaving out myUserId so the caller's own stale row is not counted. With
    ''' a limit of 5, five others online gives False and four gives True. Any error also gives
    ''' False.
    ''' </summary>
    Private Function CheckForConCurrentUsers() As Boolean
        Try
            If intNoOfConcurrentUsers <> 0 Then
                Dim intUserCount As Integer = clsFuncObj.getRecordCount("Select Count(*) From TBL_Users Where IPAddress Is Not Null And StatusID = 1 and UserID <>" & myUserId)
                If intUserCount >= intNoOfConcurrentUsers Then
                    Return False
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Return False
        End Try
        Return True
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If ValidateControls() = False Then Exit Sub

        ' This local instance shadows the form-level clsFuncObj for the rest of this handler.
        ' Setting it to Nothing at the end affects only this local.
        Dim clsFuncObj As New clsFunctions

        Try
            'Administrator Login
            If txtUserName.Text.ToUpper.Trim = "SYSTEM" And txtPassword.Text.ToUpper.Trim = My.Settings.SystemPassword Then
                ' Reached for the built-in SYSTEM login. The name matches in any case, but the
                ' typed password is upper-cased before being compared with the SystemPassword
                ' setting, so only an upper-case setting can match. This path skips user lookup,
                ' gate, duplicate-session, concurrency and registry steps. It leaves myUserId
                ' unchanged and shows every menu and toolbar item.
                Me.Hide()

                strCurrentUser = Trim(txtUserName.Text)


                blnIsAdmin = True
                Dim item As ToolStripItem
                frm_Main.mnuSystem.Visible = True
                frm_Main.Initialize()
                frm_Main.Show()
                ShowHideMenu(frm_Main.mnuMain, True)
                For Each item In frm_Main.tbFenteTec.Items
                    item.Visible = True
                    item.Enabled = True
                Next
                Exit Sub
            End If
            'Administrator Login

            Dim ht As Hashtable
            ' In LDAP mode the directory bind uses the typed name and password, and it is what
            ' checks the password. GetAllUsers returns an empty table when the bind or search
            ' fails, and that is treated here as a rejected login. The table is kept for its
            ' attributes below.
            If blnLDAP = True Then

                ht = GetAllUsers()
                If ht.Count <= 0 Then
                    MsgBox("User information not found on LDAP server", MsgBoxStyle.Information, "User information")
                    txtUserName.SelectAll()
                    txtPassword.Clear()
                    txtUserName.Focus()
                    Exit Sub
                End If
            End If

            ' ValidateUser reads the text boxes directly and ignores these arguments. In LDAP mode
            ' it matches only the name; otherwise it also compares the decrypted stored password.
            If ValidateUser(txtUserName.Text.Trim.Replace("'", "''"), txtPassword.Text) = False Then
                If blnLDAP = True Then
                    ' An LDAP user who passed the directory check but has no active row in
                    ' TBL_Users gets a local account built from the directory attributes.
                    If IsUserExist = False Then


                        ' The department is matched by the directory's department text against the
                        ' 'Department' categories. The site is always the 'Main Branch' category.
                        ' If either lookup finds nothing, 0 is sent instead.
                        Dim departmentid As Object = clsFuncObj.FindFieldValue("Select CategoryId from tbl_Categories where categorytype = 'Department' and CategoryName ='" & Trim(ht("department").ToString).Replace("'", "''") & "'", "CategoryId")
                        Dim siteid As Object = clsFuncObj.FindFieldValue("Select CategoryId from tbl_Categories where categorytype = 'Site' and CategoryName ='Main Branch'", "CategoryId")

                        ' The procedure runs on the shared Cnn connection, which OpenConnection
                        ' opens and the code closes right after the call.
                        OpenConnection()
                        Dim objCMDAdd As New SqlClient.SqlCommand("USP_NEWUSERS", Cnn)
                        objCMDAdd.CommandType = CommandType.StoredProcedure
                        Dim objPRMAdd As SqlClient.SqlParameter
                        Try


                            With objCMDAdd.Parameters
                                ' The three output parameters are read after execution:
                                ' @RETURNVALUE holds the outcome, @RETURNID the new user's id, and
                                ' @frmErrorMessage the text shown on the -9 outcome.
                                objPRMAdd = New SqlClient.SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                                objPRMAdd.Value = "-1"
                                objPRMAdd.Direction = ParameterDirection.Output
                                .Add(objPRMAdd)
                                objPRMAdd = New SqlClient.SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                                objPRMAdd.Value = 5
                                objPRMAdd.Direction = ParameterDirection.Output
                                .Add(objPRMAdd)
                                objPRMAdd = New SqlClient.SqlParameter("@RETURNID", SqlDbType.Int, 4)
                                objPRMAdd.Value = 5
                                objPRMAdd.Direction = ParameterDirection.Output
                                .Add(objPRMAdd)
                                .Add(New SqlClient.SqlParameter("@uspUserId", SqlDbType.VarChar, 4)).Value = "0"
                                .Add(New SqlClient.SqlParameter("@uspUserName", SqlDbType.VarChar, 30)).Value = Trim(txtUserName.Text)
                                ' The password is stored encrypted with EncriptUsernamePassword.
                                ' ValidateUser reverses this with DecriptUsernamePassword.
                                .Add(New SqlClient.SqlParameter("@uspPassword", SqlDbType.VarChar, 255)).Value = clsFuncObj.EncriptUsernamePassword(Trim(txtPassword.Text))
                                .Add(New SqlClient.SqlParameter("@uspIsGateUser", SqlDbType.VarChar, 4)).Value = 0
                                .Add(New SqlClient.SqlParameter("@uspEmpFullName", SqlDbType.VarChar, 80)).Value = Trim(ht("displayName").ToString)
                                .Add(New SqlClient.SqlParameter("@uspDesignationId", SqlDbType.VarChar, 4)).Value = 0
                                .Add(New SqlClient.SqlParameter("@uspDepartmentId", SqlDbType.VarChar, 4)).Value = IIf(departmentid = Nothing, _
                                0, CStr(departmentid))
                                .Add(New SqlClient.SqlParameter("@uspPhone", SqlDbType.VarChar, 50)).Value = Trim(ht("telephoneNumber").ToString)
                                ' This machine's IP comes from settings. CheckUserAlreadyLogedIn
                                ' compares against the same value to tell whether an existing
                                ' session belongs to another machine.
                                .Add(New SqlClient.SqlParameter("@uspIPAddress", SqlDbType.VarChar, 20)).Value = Trim(My.Settings.IP)
                                .Add(New SqlClient.SqlParameter("@uspExtNo", SqlDbType.VarChar, 15)).Value = Trim(String.Empty)
                                .Add(New SqlClient.SqlParameter("@uspMobileNo", SqlDbType.VarChar, 20)).Value = Trim(ht("mobile").ToString)
                                .Add(New SqlClient.SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
                                .Add(New SqlClient.SqlParameter("@uspActive", SqlDbType.Bit)).Value = 1
                                .Add(New SqlClient.SqlParameter("@uspSiteid", SqlDbType.Int)).Value = IIf(siteid = Nothing, 0, CInt(siteid))
                                .Add(New SqlClient.SqlParameter("@uspAuthorizer", SqlDbType.Int)).Value = 0
                                ' When blnTelveRo is set, new directory users are auto-authorised
                                ' (1); otherwise 0 is sent.
                                If blnTelveRo = True Then
                                    .Add(New SqlClient.SqlParameter("@uspIsAutoAuthorize", SqlDbType.Int)).Value = 1
                                Else
                                    .Add(New SqlClient.SqlParameter("@uspIsAutoAuthorize", SqlDbType.Int)).Value = 0
                                End If
                            End With
                        Catch ex2 As Exception
                            MsgBox(ex2.Message, MsgBoxStyle.Critical, Me.Text)
                            Forms.Remove(Me)
                            Exit Sub
                        End Try


                        Try
                            objCMDAdd.ExecuteNonQuery()
                            Cnn.Close()

                        Catch ex2 As Exception
                            MsgBox(ex2.Message, MsgBoxStyle.Critical, Me.Text)
                            Forms.Remove(Me)
                            Exit Sub
                        End Try

                        Try

                            ' 0 means the account was created. The new id becomes myUserId, and
                            ' the user is then added to group 3 in tbl_GroupUsers. The outcome -9
                            ' shows the procedure's own message, and any other non-zero value ends
                            ' the login silently.
                            If objCMDAdd.Parameters("@RETURNVALUE").Value = 0 Then
                                myUserId = CInt(objCMDAdd.Parameters("@RETURNID").Value)

                                Try
                                    OpenConnection()


                                    ' The insert gives values by position (group 3, then the new
                                    ' user id), so it relies on the column order of
                                    ' tbl_GroupUsers.
                                    objCMDAdd = New SqlCommand("Insert into tbl_GroupUsers values(" & 3 & "," & objCMDAdd.Parameters("@RETURNID").Value & ")", Cnn)
                                    objCMDAdd.ExecuteNonQuery()
                                    Cnn.Close()
                                Catch ex As SqlClient.SqlException
                                    ' SQL error 547 shows the E07 message and any other SQL error
                                    ' shows its raw text. Either way the login goes on with the
                                    ' new user id. A non-SQL exception ends the login.
                                    If ex.Number = 547 Then
                                        MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
                                    Else
                                        MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                                    End If
                                Catch ex As System.Exception
                                    MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                                    Cnn.Close()
                                    Exit Sub
                                End Try
                            Else
                                If objCMDAdd.Parameters("@RETURNVALUE").Value = -9 Then
                                    MsgBox(objCMDAdd.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, strGlbApplicationName)
                                End If
                                Exit Sub
                            End If
                        Catch ex2 As Exception
                            MsgBox(ex2.Message, MsgBoxStyle.Critical, Me.Text)
                            Forms.Remove(Me)
                            Exit Sub

                        End Try

                        objCMDAdd = Nothing
                        objPRMAdd = Nothing
                        ' ctrl is an Object, so SetFormUserRights is a late-bound call. It runs on
                        ' every open form whose name upper-cases to FRM_MASTERGRID, passing
                        ' "Users".
                        Dim ctrl As Object
                        For Each ctrl In Forms
                            Select Case UCase(ctrl.name)
                                Case "FRM_MASTERGRID" : ctrl.SetFormUserRights("Users")
                            End Select
                        Next
                        ctrl = Nothing
                    End If
                Else
                    ' In database mode a failed name or password check shows E29, selects the name
                    ' and clears the password for another try.
                    MsgBox(clsFuncObj.GetErrorMsg("E29"), MsgBoxStyle.Information, Me.Text)
                    txtUserName.SelectAll()
                    txtPassword.Clear()
                    txtUserName.Focus()
                    Exit Sub
                End If
            End If

            If InStr(UCase(strDBServer), UCase(Dns.GetHostName)) <= 0 Then
            End If

            ' The chosen gate is stored globally. When the list is disabled or cleared,
            ' SelectedValue is Nothing.
            intGateID = cmbGate.SelectedValue
            ' The query returns bit 1 when the user belongs to at least one group whose
            ' Administrator column is 'Yes', and 0 otherwise.
            blnIsAdmin = CBool(clsFuncObj.FindFieldValue("Select cast((Case When Count(*)>0 Then 1 else 0 end) as bit) as IsAdmin from TBL_GroupUsers Where UserID=" & myUserId & " and GroupId in (Select GroupId From TBL_Groups Where Administrator='Yes')", "IsAdmin"))

            blnIsGateUser = System.Convert.ToBoolean(clsFuncObj.FindFieldValue("SELECT ISGateUser FROM TBL_Users WHERE UserID=" & myUserId, "ISGateUser"))
            ' A plain user is anyone who is neither an administrator nor a gate user. A user who
            ' is both counts as an administrator and a gate user, never as plain.
            blnIsUser = Not (blnIsAdmin Or blnIsGateUser)
            ' The card-scan flag is read from the selected gate only for gate users; a NULL value
            ' counts as 0. Everyone else gets False.
            If blnIsGateUser Then
                'check if new card scan is instaled at gate
                blnIsCardScanInstalled = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "SELECT isnull(InstalledCardScan,0) FROM TBL_Gates WHERE GateID=" & intGateID)
            Else
                blnIsCardScanInstalled = False
            End If
            If blnIsGateUser = True Then

                ' The lookup filters TBL_GateUser by the selected gate alone. It stops the login
                ' only when no user at all is linked to that gate.
                Dim kk As Object = (clsFuncObj.FindFieldValue("Select UserID From TBL_GateUser Where GateID = " & cmbGate.SelectedValue, "UserID"))
                If IsNothing(kk) Then
                    Dim strMail As String = clsFuncObj.GetErrorMsg("H203")
                    ' If the H203 message text comes back empty, this fixed sentence is shown
                    ' instead.
                    If IsDBNull(strMail) Or strMail = "" Then strMail = "You are not authorized to login from this Gate."
                    MsgBox(strMail, MsgBoxStyle.Information, strGlbApplicationName)
                    Exit Sub
                End If
            End If
            ' This runs before the concurrency check. Ending a previous session here frees that
            ' slot before users are counted.
            If CheckUserAlreadyLogedIn(myUserId) = False Then txtUserName.Focus() : Exit Sub

            If CheckForConCurrentUsers() = False Then
                ' The limit is shown as it is stored in intNoOfConcurrentUsers.
                MsgBox("More than " & intNoOfConcurrentUsers.ToString & " are not allowed tobe online Concurrently.", MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If

            ' Saves the name, password, gate and auto-login choice through clsProcedures. This
            ' happens only after every check above has passed.
            clsProcObj.SaveUserNamePasswordToRegistry(chkAutoLogin.Checked, txtUserName.Text.Trim, txtPassword.Text.Trim, cmbGate.SelectedValue)

            strCurrentUser = Trim(txtUserName.Text)

            ' The site id is read from the user row by the same trimmed name that strCurrentUser
            ' now holds.
            GI_SiteID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select siteID from tbl_users where username = '" & strCurrentUser.Replace("'", "''") & "'")
            ' Called only once every check has passed and myUserId is final.
            clsProcObj.SetUserIPAddress(myUserId)
            ' The form is hidden, not closed, because its Closing handler ends the whole process.
            Me.Hide()

            frm_Main.notifyFenteTec.Visible = True
            ' This form only ever turns the flag on. A False value in tbl_Parameters leaves
            ' blnAuthorizationRequired as it was.
            If CBool(clsFuncObj.FindFieldValue("Select AuthorizationRequired from tbl_Parameters", "AuthorizationRequired")) Then blnAuthorizationRequired = True

            'Initializing form.
            GetOptionalParameters()
            ' Optional parameters are loaded before the broadcast and before frm_Main.Initialize,
            ' so the main form starts with them in place.
            frm_Main.BroadcastLoginMessageToUsers()
            frm_Main.Initialize()
            frm_Main.Show()
        Catch ex As Exception
            ' Any unexpected failure in the login steps lands here. The message is shown and the
            ' form is removed from Forms.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        clsFuncObj = Nothing

    End Sub

    ''' <summary>
    ''' It looks up the active row whose user name equals the upper-cased typed name and reads the
    ''' first row. Because of Option Compare Text, the name check with = ignores case, so "jdoe"
    ''' matches "JDOE". The password check uses String.Compare with ignoreCase False, so it is
    ''' case-sensitive. On success it sets myUserId and IsUserExist. An exception shows a message
    ''' and returns False.
    ''' </summary>
    Private Function ValidateUser(ByVal UserName As String, _
            ByVal Password As String) As Boolean

        Dim rsUsers As SqlClient.SqlDataReader
        Dim blnIsValid As Boolean = False
        Try
            rsUsers = clsFuncObj.GetDataReader("Select UserName,Password,IsGateUser,IPAddress,UserID,StatusID from tbl_Users where username = '" & UCase(Trim(txtUserName.Text.Replace("'", "''"))) & "' and IsActive = 'True'")
            If rsUsers.HasRows Then
                IsUserExist = True
                rsUsers.Read()
                If blnLDAP = True Then
                    If Trim(txtUserName.Text) = rsUsers.GetValue(0) Then
                        myUserId = rsUsers("UserID")
                        blnIsValid = True
                    End If
                Else
                    If Trim(txtUserName.Text) = rsUsers.GetValue(0) And _
                        String.Compare(Trim(txtPassword.Text), clsFuncObj.DecriptUsernamePassword(rsUsers.GetValue(1)), False) = 0 Then
                        myUserId = rsUsers("UserID")
                        blnIsValid = True
                    End If
                End If
            End If
            ValidateUser = blnIsValid
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' GetDataReader may throw before rsUsers is assigned, so the reader is closed only if
            ' it exists and is still open.
            If Not rsUsers Is Nothing Then
                If Not rsUsers.IsClosed Then rsUsers.Close()
            End If
            rsUsers = Nothing
        End Try

    End Function

    ''' <summary>
    ''' It reads the recorded IPAddress for an active (StatusID 1) row of this user. If that IP is
    ''' non-blank and differs from this machine's IP, the user is asked whether to end the other
    ''' session. Yes sets StatusID 2 and clears the IP, then returns True; No returns False. A blank
    ''' or equal IP returns True. After an exception the function returns its default, False.
    ''' </summary>
    Private Function CheckUserAlreadyLogedIn(ByVal UserID As Integer) As Boolean

        Try
            Dim strIP As String = ""
            strIP = clsFuncObj.FindFieldValue("select IPAddress From  TBL_USERS Where UserID=" & UserID & " and StatusID=1", "IPAddress")
            If Not IsDBNull(strIP) AndAlso Trim(strIP) <> "" AndAlso _
            Trim(strIP) <> Trim(My.Settings.IP) Then
                If MsgBox("You are already logged in or did not log out properly." & ControlChars.NewLine & _
                "Log out previous instance?", MsgBoxStyle.YesNo, strGlbApplicationName) = MsgBoxResult.Yes Then
                    clsProcObj.ExecuteSQL("Update TBL_Users set StatusID = 2, IPAddress = NULL Where UserID = " & UserID)
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Private Sub CloseProcessOnAnotherComputer(ByVal ip As String)

    End Sub
    ''' <summary>
    ''' Closing this form ends the whole application with the current exit code, which is why a
    ''' successful login hides it instead.
    ''' </summary>
    Private Sub frm_Enter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Forms.Remove(Me)
        Me.Dispose()
        Environment.Exit(Environment.ExitCode)

    End Sub

    Private Sub frm_Enter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Every key pressed on the form is passed to GoToNextControl.
        clsProcObj.GoToNextControl(e)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancelling behaves the same as closing the form: the process exits.
        Forms.Remove(Me)
        Me.Dispose()
        Environment.Exit(Environment.ExitCode)
    End Sub

    ''' <summary>
    ''' The name is always required. A gate is required only while the gate list is enabled, that
    ''' is, for a known gate user. The password is not checked here.
    ''' </summary>
    Private Function ValidateControls() As Boolean

        If Trim(txtUserName.Text) = "" Or IsDBNull(Trim(txtUserName.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E27"), MsgBoxStyle.Information, strGlbApplicationName)
            txtUserName.Focus()
            Return False
        End If

        If cmbGate.Enabled = True Then
            If IsDBNull(cmbGate.Text.Trim) Or cmbGate.Text.Trim = "" Then
                MsgBox(clsFuncObj.GetErrorMsg("H204"), MsgBoxStyle.Information, strGlbApplicationName)
                cmbGate.Focus() : Return False
            End If
        End If

        Return True
    End Function

    Private Function ValidGateUser(ByVal mReader As SqlClient.SqlDataReader) As Boolean
        If (IIf(mReader.GetValue(2) = 1, True, False) And _
        Not (mReader.GetValue(3).ToString = Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString)) Then
            MsgBox(clsFuncObj.GetErrorMsg("E30"), MsgBoxStyle.Information, Me.Text)
            Exit Function
        Else
            'Gate user is validated
            Return True
        End If
    End Function
    ''' <summary>
    ''' If GatePass.ini is missing, frm_DataPath is shown so it can be created, and the name box is
    ''' pre-filled with Admin. If the file is still missing, the program ends. The file is then read
    ''' as four lines, which feed the server check, the connection and, when needed, database
    ''' installation.
    ''' </summary>
    Sub CheckDatabase()
        Dim blnNewDatabase As Boolean = False
        If File.Exists(System.Windows.Forms.Application.StartupPath & "\GatePass.ini") = False Then
            Try
                Dim frmData As New frm_DataPath()
                frmData.ShowDialog()

                txtUserName.Text = "Admin"
                txtPassword.Focus()

                If (File.Exists(System.Windows.Forms.Application.StartupPath & "\GatePass.ini") = False) Then
                    End
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        End If
        Dim objFileRead As IO.StreamReader
        Dim strServerName As String
        Dim strUserID As String
        Dim strPassword As String
        Try
            objFileRead = New StreamReader(New FileStream(System.Windows.Forms.Application.StartupPath & "\GatePass.ini", FileMode.Open, FileAccess.Read))
            objFileRead.BaseStream.Seek(0, SeekOrigin.Begin)
            strServerName = Trim(objFileRead.ReadLine())
            strUserID = Trim(objFileRead.ReadLine())
            strPassword = Trim(objFileRead.ReadLine())
            ' A fourth line of "True" or "False" converts to Boolean. A missing or empty line
            ' cannot convert, so it throws here, and the handler below reports it and stops the
            ' setup.
            blnNewDatabase = Trim(objFileRead.ReadLine())

            ' The user id line is stored encrypted and is decrypted before use.
            strUserID = clsFuncObj.DecriptUsernamePassword(strUserID)
            objFileRead.Close()
        Catch ex As System.Exception
            If objFileRead IsNot Nothing Then objFileRead.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        End Try
        strDBServer = strPassword
        ' Check Server 
        If ServerFound(strServerName, strUserID, strDataBaseName, strPassword) Then

            ' Installation is forced on a first run or when the database is missing, whatever the
            ' ini flag says.
            If FirstRun Or DatabaseExists(strServerName, strUserID, strDataBaseName, strPassword) = False Then
                blnNewDatabase = True
            End If

            ' The shared connection is set up before installation and before any later query in
            ' this form.
            EstablishConnection(strServerName, strUserID, strDataBaseName, strPassword)
            If blnNewDatabase = True Then
                Dim objInstall As New InstallDB
                Try
                    objInstall.InstallDB(strPassword, strDataBaseName, strServerName, strUserID, System.Windows.Forms.Application.StartupPath)
                    ' The ini is rewritten with the flag False and FirstRun is cleared, so the
                    ' next start skips installation.
                    Call WriteToINIFile(strServerName, strUserID, strPassword, False)
                    FirstRun = False
                Catch ex As System.Exception
                    MsgBox("Err in Database Installtion:" & ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                    Exit Sub
                End Try
            End If

        Else        'Server Not Found


        End If
    End Sub
    ''' <summary>
    ''' It tries to open a connection to the master catalog. On error number 5 the first failure
    ''' offers Retry or Cancel, and Cancel ends the program. After a retry, each further failure
    ''' adds to Ctr. Attempts two, three and four raise it to 3, and a fifth failure shows a message
    ''' and ends the program. Any other error shows its message and calls Application.Exit. True is
    ''' returned only when the connection actually opened.
    ''' </summary>
    Private Function ServerFound(ByVal strUser As String, ByVal strPass As String, ByVal strDataBase As String, ByVal strServer As String) As Boolean
        Dim Cnnt1 As SqlConnection
        Dim Cntr As Boolean = True
        Dim blnServerFound As Boolean = False
        Dim Ctr As Short = 0

        Do
            Try
                Cnnt1 = New SqlConnection("workstation id=" & Dns.GetHostName.ToString & ";packet size=4096;data source=" & Trim(strServer) & _
                               ";User ID=" & strUser & _
                               ";Password=" & IIf(Trim(strPass) <> "", Trim(strPass), "") & _
                               ";persist security info=True;initial catalog=Master")
                With Cnnt1

                    If .State = ConnectionState.Open Then .Close()
                    .Open()
                    If .State = ConnectionState.Open Then
                        blnServerFound = True
                        .Close()
                        Cnnt1 = Nothing
                    End If
                End With
            Catch ex As Exception

                If Err.Number = 5 Then
                    If Cntr = True Then
                        'the server may not be started so try again.
                        frm_Main.Timer3.Enabled = False
                        If MsgBox(strServerAndConnectionErrorMsg, MsgBoxStyle.RetryCancel, strGlbApplicationName) <> MsgBoxResult.Retry Then
                            GC.Collect()
                            End
                        End If
                        Cntr = False
                        Continue Do
                    Else
                        If Ctr >= 3 Then
                            GC.Collect()
                            MsgBox("Server not found after retrying three times. You can retry by restarting application later...", _
                            MsgBoxStyle.OkOnly, strGlbApplicationName)
                            End
                            Exit Do
                        Else
                            Ctr += 1
                            Continue Do
                        End If
                    End If
                Else
                    MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                    Application.Exit()
                End If
            End Try
            Exit Do
        Loop
        ' blnShowMessage is set to True whatever the result.
        blnShowMessage = True
        Return blnServerFound
    End Function
    ''' <summary>
    ''' It connects to master and counts sysdatabases rows with the given name, passed as a
    ''' parameter; a Nothing name is sent as an empty string. The result is True only for a count
    ''' above 0. A failed connection or query shows a message and returns False.
    ''' </summary>
    Public Function DatabaseExists(ByVal strUser As String, ByVal strPass As String, ByVal strDataBase As String, ByVal strServer As String) As Boolean
        Dim cnnt1 As SqlClient.SqlConnection
        Dim cmdDataBase As New SqlClient.SqlCommand
        DatabaseExists = False

        Try
            cnnt1 = New SqlClient.SqlConnection("workstation id=" & Dns.GetHostName.ToString & ";packet size=4096;data source=" & Trim(strServer) & _
                                             ";User ID=" & strUser & _
                                             ";Password=" & IIf(Trim(strPass) <> "", Trim(strPass), "") & _
                                             ";persist security info=True;initial catalog=Master")
            With cnnt1
                If .State = ConnectionState.Open Then .Close()
                .Open()
            End With
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Function
        End Try

        Try

            cmdDataBase.Connection = cnnt1
            cmdDataBase.CommandText = "Select count(dbid) from sysdatabases where name = @DataBaseName"
            cmdDataBase.Parameters.AddWithValue("@DataBaseName", If(strDataBase, ""))
            DatabaseExists = CInt(cmdDataBase.ExecuteScalar.ToString) > 0
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            If cnnt1.State = ConnectionState.Open Then cnnt1.Close()
            Exit Function
        End Try

        If cnnt1.State = ConnectionState.Open Then cnnt1.Close()
        cmdDataBase = Nothing
        cnnt1 = Nothing
    End Function
    Private Sub ShowOnlyControls()
        lblUserName.Visible = True
        lblPassword.Visible = True
    End Sub

    Private Sub lblEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        StartNewProcess("msimn")
    End Sub

    Private Sub lblSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        StartNewProcess("iexplore")
    End Sub

    ''' <summary>
    ''' Starts a process by name and shows the error message if it cannot start.
    ''' </summary>
    Private Sub StartNewProcess(ByVal strProcName As String)
        Try
            Process.Start(strProcName)
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' For SYSTEM, auto-login is disabled and the gate list is left as it is. For any other name,
    ''' the gate list is first reset and disabled. Lookups are skipped on a first run. If the name
    ''' matches a user, the site label shows the user's site category, or "Default" if there is
    ''' none. A gate user's list is filled with that user's gates and enabled.
    ''' </summary>
    Private Sub txtUserName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.LostFocus
        If txtUserName.Text.ToUpper.Trim = "SYSTEM" Then
            chkAutoLogin.Enabled = False
        Else
            chkAutoLogin.Enabled = True
            cmbGate.Enabled = False
            cmbGate.SelectedIndex = -1
            If FirstRun Then Exit Sub

            Dim userID As Object = clsFuncObj.FindFieldValue("SELECT UserID FROM TBL_Users WHERE UserName ='" & txtUserName.Text.Trim.Replace("'", "''") & "'", "UserID")
            Dim blnIsGateUserByUser As Object
            If userID <> Nothing Then
                Dim site As Object = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Categoryname from TBL_Categories where Categoryid = (select siteid from tbl_users where UserID = " & userID & " )")
                blnIsGateUserByUser = clsFuncObj.FindFieldValue("SELECT ISGateUser FROM TBL_Users WHERE UserID=" & CInt(userID), "IsGateUser")
                If site Is Nothing = False Then
                    lblSite.Text = site.ToString
                Else
                    lblSite.Text = "Default"
                End If
                If Not IsNothing(blnIsGateUserByUser) AndAlso CBool(blnIsGateUserByUser) Then
                    FillGates(userID)
                    cmbGate.Enabled = True
                    ' The first gate is preselected so that ValidateControls passes without the
                    ' user picking one.
                    If cmbGate.Items.Count > 0 Then cmbGate.SelectedIndex = 0
                End If

            Else
                lblSite.Text = "Default"
            End If
            blnIsGateUserByUser = Nothing
            userID = Nothing
        End If
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Function GetAllUsers() As Hashtable
        Dim i As Integer
        Dim reader As SqlClient.SqlDataReader = clsFuncObj.GetDataReader("Select LDAPSERIP,LDAPSERNM,LDAPPort from tbl_Parameters")
        reader.Read()
        Dim LDAPServerIP As String, Domain As String, LDAPServerPort As String
        Try
            With reader
                LDAPServerIP = IIf(IsDBNull(.Item("LDAPSERIP")), "", .Item("LDAPSERIP"))
                Domain = IIf(IsDBNull(.Item("LDAPSERNM")), "", .Item("LDAPSERNM"))
                LDAPServerPort = IIf(IsDBNull(.Item("LDAPPort")), "", .Item("LDAPPort"))
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Function
        Finally
            reader.Close()
        End Try
        Dim strldap As String = "LDAP://" & LDAPServerIP.Trim
        ' With no port, the path goes straight from the host to the slash.
        If LDAPServerPort.Trim.Length > 0 Then
            strldap &= ":" & LDAPServerPort.Trim & "/"
        Else
            strldap &= "/"
        End If
        Dim arr As String() = Domain.Split(".")
        Dim intlen As Integer = arr.Length

        For i = 0 To intlen - 1
            strldap &= "dc=" & arr(i).Trim & ","
        Next
        ' Drops the trailing comma left by the loop. An empty domain still produces one element,
        ' so the path ends in "dc=".
        strldap = strldap.Substring(0, strldap.Length - 1)

        ' Binding with the typed name and password is what checks the password. A wrong password
        ' makes the search below throw, which the handler turns into an empty table.
        Dim en As New DirectoryEntry(strldap, txtUserName.Text, txtPassword.Text, AuthenticationTypes.Secure)
        Dim deSearch As New DirectorySearcher(en)
        Dim mySearchResultColl As SearchResultCollection
        Dim mySearchResult As SearchResult
        Dim ht As New Hashtable
        Dim strUser As String = txtUserName.Text

        Try
            ' The account is looked up by its sAMAccountName, using the typed name.
            deSearch.Filter = "(sAMAccountName=" & strUser & ")"
            mySearchResult = deSearch.FindOne()
            ' When no account matches, FindOne returns Nothing, and GetDirectoryEntry throws. The
            ' handler below then returns the table still empty.
            If Not mySearchResult.GetDirectoryEntry().Properties("cn").Value = "" Then


                ' Each missing attribute is stored as an empty string. The keys read by
                ' cmdOK_Click therefore always exist once an account has been found.
                ht.Add("cn", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("cn"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("cn").Value), String.Empty))
                ht.Add("displayName", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("displayName"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("displayName").Value), String.Empty))
                ht.Add("department", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("department"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("department").Value), String.Empty))
                ht.Add("givenName", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("givenName"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("givenName").Value), String.Empty))
                ht.Add("mail", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("mail"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("mail").Value), String.Empty))
                ht.Add("telephoneNumber", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("telephoneNumber"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("telephoneNumber").Value), String.Empty))
                ht.Add("mobile", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("mobile"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("mobile").Value), String.Empty))
                ht.Add("physicalDeliveryOfficeName", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("physicalDeliveryOfficeName"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("physicalDeliveryOfficeName").Value), String.Empty))
                ht.Add("facsimileTelephoneNumber", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("facsimileTelephoneNumber"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("facsimileTelephoneNumber").Value), String.Empty))
                ht.Add("showinaddressbook", IIf(mySearchResult.GetDirectoryEntry.Properties.Contains("showinaddressbook"), Convert.ToString(mySearchResult.GetDirectoryEntry.Properties("showinaddressbook").Value), String.Empty))
            End If
        Catch ex As Exception
            ' On error the message is shown and whatever has been collected so far is returned.
            ' The table can be partly filled if a failure happens between Add calls.
            MsgBox("Error is " & ex.Message)
            Return ht
        End Try

        Return ht
    End Function
End Class
