Option Compare Text
Imports System.Data.SqlClient
''' <summary>
''' Dialog for one user, opened from the Users grid. The shared blnNewRec picks the mode: a new
''' user is added, otherwise intRowId names the user to load, save or delete. The user row is saved
''' through USP_NEWUSERS; the ticked groups and gates then go to tbl_GroupUsers and tbl_GateUser.
''' </summary>
Public Class frm_NewUsers
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions

    Public blnAllowModify As Boolean
    ''' <summary>
    ''' UserId of the user being edited or deleted; 0 for a new user.
    ''' </summary>
    Public intRowId As Integer

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frm_NewUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlMessage.Visible = False
        clsProcObj.PopulateComboBox(cmbDesignation, "Select CategoryId, CategoryName from tbl_Categories where CategoryType = 'Designation' order by CategoryName", "CategoryName", "CategoryId")
        clsProcObj.PopulateComboBox(cmbDepartment, "Select CategoryId, CategoryName from tbl_Categories where CategoryType = 'Department' order by CategoryName", "CategoryName", "CategoryId")
        clsProcObj.PopulateComboBox(cmbSite, "Select CategoryId, CategoryName from tbl_Categories where CategoryType = 'Site' order by CategoryName", "CategoryName", "CategoryId")
        cmbDesignation.SelectedIndex = -1
        cmbDepartment.SelectedIndex = -1

        If blnNewRec = True Then
            intRowId = 0
            chkActive.Checked = True
        Else
            ' A blank password box keeps the stored password when the user is saved.
            Dim dtbUser As DataTable = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select UserName, EmpFullName, DesignationId, DepartmentId, Phone, MobileNo, ExtNo, SiteID, IsGateUser, IsActive, isnull(IsAuthorizer,0) as IsAuthorizer, isnull(IsAutoAuthorize,0) as IsAutoAuthorize from tbl_Users where UserId = @UserId", New SqlParameter("@UserId", intRowId)).Tables(0)
            If dtbUser.Rows.Count > 0 Then
                With dtbUser.Rows(0)
                    txtUserName.Text = clsFuncObj.NStr(.Item("UserName"))
                    txtFullName.Text = clsFuncObj.NStr(.Item("EmpFullName"))
                    cmbDesignation.SelectedValue = .Item("DesignationId")
                    cmbDepartment.SelectedValue = .Item("DepartmentId")
                    txtPhone.Text = clsFuncObj.NStr(.Item("Phone"))
                    txtMobileNo.Text = clsFuncObj.NStr(.Item("MobileNo"))
                    txtExtNo.Text = clsFuncObj.NStr(.Item("ExtNo"))
                    cmbSite.SelectedValue = .Item("SiteID")
                    chkGateUser.Checked = .Item("IsGateUser")
                    chkActive.Checked = .Item("IsActive")
                    chkAuthorizer.Checked = .Item("IsAuthorizer")
                    chkAutoAuthorize.Checked = .Item("IsAutoAuthorize")
                End With
            End If
            If Not blnAllowModify Then
                btnSave.Enabled = False
            End If
        End If

        ' Every group and gate is listed; the user's own are ticked.
        FillCheckGrid(dtgGroups, "Select G.GroupId, cast(case when GU.UserId is null then 0 else 1 end as bit) as 'Checked', G.GroupName as 'Group' from tbl_Groups G left join tbl_GroupUsers GU on GU.GroupId = G.GroupId and GU.UserId = @UserId order by G.GroupName")
        FillCheckGrid(dtgGates, "Select G.GateID, cast(case when GU.UserID is null then 0 else 1 end as bit) as 'Checked', G.GateName as 'Gate' from TBL_Gates G left join TBL_GateUser GU on GU.GateID = G.GateID and GU.UserID = @UserId order by G.GateName")
        dtgGates.Enabled = chkGateUser.Checked

        Forms.Add(Me)
    End Sub

    ''' <summary>
    ''' Column 0 holds the group or gate id, column 1 the tick that SaveGroupUsers and SaveGateUsers
    ''' read, column 2 the name.
    ''' </summary>
    Private Sub FillCheckGrid(ByVal dtg As DataGridView, ByVal strSql As String)
        dtg.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, strSql, New SqlParameter("@UserId", intRowId)).Tables(0)
        dtg.Columns(0).Visible = False
        dtg.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        dtg.Columns(2).ReadOnly = True
    End Sub

    Private Function ValidateControls() As Boolean
        If Trim(txtUserName.Text) = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("E27"), vbInformation, strGlbApplicationName)
            txtUserName.Focus()
            Return False
        End If
        If blnNewRec = True And Trim(txtPassword.Text) = "" Then
            MsgBox("Please enter the password.", vbInformation, strGlbApplicationName)
            txtPassword.Focus()
            Return False
        End If
        If blnDesignationRequired And cmbDesignation.SelectedValue Is Nothing Then
            MsgBox("Please select the designation.", vbInformation, strGlbApplicationName)
            cmbDesignation.Focus()
            Return False
        End If
        If blnNewRec = True Then
            ' The demo allows 10 users; MyTran shows E04 when this one would pass that.
            If clsFuncObj.MyTran(1, 0) = True Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A -9 from USP_NEWUSERS (a user name already taken) shows its message and keeps the form
    ''' open. After 0, the groups and gates are written under the user id it returns, the Users grid
    ''' is refreshed and the form closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateControls() = False Then Exit Sub

        OpenConnection()
        Dim cmdUser As New SqlCommand("USP_NEWUSERS", Cnn)
        cmdUser.CommandType = CommandType.StoredProcedure
        With cmdUser.Parameters
            .Add(New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)).Direction = ParameterDirection.Output
            .Add(New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)).Direction = ParameterDirection.Output
            .Add(New SqlParameter("@RETURNID", SqlDbType.Int, 4)).Direction = ParameterDirection.Output
            .Add(New SqlParameter("@uspUserId", SqlDbType.VarChar, 4)).Value = CStr(intRowId)
            .Add(New SqlParameter("@uspUserName", SqlDbType.VarChar, 30)).Value = Trim(txtUserName.Text)
            .Add(New SqlParameter("@uspPassword", SqlDbType.VarChar, 255)).Value = IIf(Trim(txtPassword.Text) = "", "", clsFuncObj.EncriptUsernamePassword(Trim(txtPassword.Text)))
            .Add(New SqlParameter("@uspIsGateUser", SqlDbType.VarChar, 4)).Value = IIf(chkGateUser.Checked, 1, 0)
            .Add(New SqlParameter("@uspEmpFullName", SqlDbType.VarChar, 80)).Value = Trim(txtFullName.Text)
            .Add(New SqlParameter("@uspDesignationId", SqlDbType.VarChar, 4)).Value = IIf(cmbDesignation.SelectedValue Is Nothing, 0, cmbDesignation.SelectedValue)
            .Add(New SqlParameter("@uspDepartmentId", SqlDbType.VarChar, 4)).Value = IIf(cmbDepartment.SelectedValue Is Nothing, 0, cmbDepartment.SelectedValue)
            .Add(New SqlParameter("@uspPhone", SqlDbType.VarChar, 50)).Value = Trim(txtPhone.Text)
            .Add(New SqlParameter("@uspIPAddress", SqlDbType.VarChar, 20)).Value = ""
            .Add(New SqlParameter("@uspExtNo", SqlDbType.VarChar, 15)).Value = Trim(txtExtNo.Text)
            .Add(New SqlParameter("@uspMobileNo", SqlDbType.VarChar, 20)).Value = Trim(txtMobileNo.Text)
            .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec, "A", "M")
            .Add(New SqlParameter("@uspActive", SqlDbType.Bit)).Value = chkActive.Checked
            .Add(New SqlParameter("@uspSiteid", SqlDbType.Int)).Value = IIf(cmbSite.SelectedValue Is Nothing, 0, cmbSite.SelectedValue)
            .Add(New SqlParameter("@uspAuthorizer", SqlDbType.Int)).Value = IIf(chkAuthorizer.Checked, 1, 0)
            .Add(New SqlParameter("@uspIsAutoAuthorize", SqlDbType.Int)).Value = IIf(chkAutoAuthorize.Checked, 1, 0)
        End With
        Try
            cmdUser.ExecuteNonQuery()
            Cnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        If cmdUser.Parameters("@RETURNVALUE").Value = -9 Then
            MsgBox(cmdUser.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Critical, strGlbApplicationName)
            txtUserName.Focus()
        ElseIf cmdUser.Parameters("@RETURNVALUE").Value = 0 Then
            clsProcObj.SaveGroupUsers(cmdUser.Parameters("@RETURNID").Value, dtgGroups, True, blnNewRec)
            clsProcObj.SaveGateUsers(cmdUser.Parameters("@RETURNID").Value, dtgGates, True, blnNewRec)
            clsProcObj.ShowMainGridFrom("Users", clsFuncObj.GetFilterCriteria("Users"), "")
            Forms.Remove(Me)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Gates matter only for a gate user, so unticking the box clears the gate ticks too.
    ''' </summary>
    Private Sub chkGateUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGateUser.CheckedChanged
        dtgGates.Enabled = chkGateUser.Checked
        If Not chkGateUser.Checked Then
            For Each dgrGate As DataGridViewRow In dtgGates.Rows
                dgrGate.Cells(1).Value = False
            Next
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called from the Users grid with intRowId set. A user that any visit names as the person to
    ''' meet is kept (message E07); otherwise the user's groups, gates and row are removed.
    ''' </summary>
    Public Sub DeleteTheRecord()
        Try
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select count(*) from tbl_Transaction where MainEmpToMeetId = @UserId", New SqlParameter("@UserId", intRowId)) > 0 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), vbInformation, strGlbApplicationName)
                Exit Sub
            End If
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete from tbl_GroupUsers where UserId = @UserId", New SqlParameter("@UserId", intRowId))
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete from tbl_GateUser where UserId = @UserId", New SqlParameter("@UserId", intRowId))
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Delete from tbl_Users where UserId = @UserId", New SqlParameter("@UserId", intRowId))
            clsProcObj.ShowMainGridFrom("Users", clsFuncObj.GetFilterCriteria("Users"), "")
        Catch ex As SqlException
            ' 547 is SQL Server's constraint-conflict error; it gets the same E07 message.
            If ex.Number = 547 Then
                MsgBox(clsFuncObj.GetErrorMsg("E07"), vbInformation, strGlbApplicationName)
            Else
                Throw ex
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub frm_NewUsers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set on the form, so Enter is caught here from any control and moves focus
        ' like Tab.
        If e.KeyCode = Keys.Enter Then System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub

    Private Sub frm_NewUsers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Forms.Remove(Me)
    End Sub

    Private Sub btnCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseMove
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub frm_NewUsers_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form and its components as soon as it has closed.
        Dispose()
    End Sub
End Class
