Option Compare Text
''' <summary>
''' Dialog whose Load fills the user and rights grids from SQL according to the shared blnNewRec
''' flag, and whose Save sends the header fields to usp_InsertGroups and then writes members and
''' rights under the group id that the procedure returns.
''' </summary>
Public Class frm_UserGroups
    ''' <summary>
    ''' GroupId of the group being edited. It must be set before the form loads in edit mode,
    ''' because Load, Save and DeleteTheRecord all splice it into SQL. For a new group, Save sends
    ''' "0" instead.
    ''' </summary>
    Public intRowId As Integer
    Private clsProcObj As clsProcedures = New clsProcedures
    Private clsFuncObj As clsFunctions = New clsFunctions
    Private blnComboClicked As Boolean = False
    ''' <summary>
    ''' Read only at the end of the edit branch of Load; when it is False the OK button is disabled,
    ''' so the caller must set it before showing the form.
    ''' </summary>
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' Filter text fetched once in Load for this form's caption and reused by DeleteTheRecord; it
    ''' stays Nothing if Load never ran.
    ''' </summary>
    Private strCriteria As String
    ''' <summary>
    ''' Held False while the copy-from combo is being bound, so that its SelectedIndexChanged
    ''' handler does not reload rights as each item arrives; set True once the list is complete.
    ''' </summary>
    Private blnCopyRightsFromComboFill As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This function will validate mandatory fields in the form.
    ''' </summary>
    ''' <returns>Boolean</returns>
    Private Function ValidateControls() As Boolean

        ' A blank or whitespace-only name fails, because the text is trimmed before the
        ' comparison.
        If Trim(txtGroupName.Text) = "" Or IsDBNull(Trim(txtGroupName.Text)) Then
            'Group Name cannot be empty.
            MsgBox(clsFuncObj.GetErrorMsg("E49"), MsgBoxStyle.Information, strGlbApplicationName)
            txtGroupName.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' New record: every group goes into the copy-from list, the rights grid starts all False and
    ''' active users start unchecked. Edit: the group's stored rights, name, admin flag and members
    ''' are loaded.
    ''' </summary>
    Private Sub frm_UserGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlMessage.Visible = False
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)

        If blnNewRec = True Then
            blnCopyRightsFromComboFill = False
            clsProcObj.PopulateComboBox(cmbCopyRightsFrom, "Select GroupId, GroupName from tbl_Groups", "GroupName", "GroupId")
            blnCopyRightsFromComboFill = True
            Dim rdrTemp As SqlClient.SqlDataReader
            ' Used only for HasRows. If tbl_GroupRights holds any row, the rights list is the
            ' forms that appear in it; otherwise it falls back to every form in TBL_Forms.
            rdrTemp = clsFuncObj.GetDataReader("Select distinct TBL_GroupRights.FormID , TBL_Forms.FormCaption,cast(0 as bit) as 'Allow Add',cast(0 as bit) as 'Allow Delete',cast(0 as bit) as 'Allow Modify',cast(0 as bit) as 'Allow Read' from TBL_GroupRights,TBL_Forms Where TBL_Forms.FORMID = TBL_GroupRights.FORMID order by TBL_GroupRights.formid")
            If rdrTemp.HasRows = True Then
                rdrTemp.Read()
                rdrTemp.Close()
                FillRights("Select distinct TBL_GroupRights.FormID as 'Sr.No' , TBL_Forms.FormCaption as 'Form Name',cast(0 as bit) as 'Allow Add',cast(0 as bit) as 'Allow Delete',cast(0 as bit) as 'Allow Modify',cast(0 as bit) as 'Allow Read' from TBL_GroupRights,TBL_Forms Where TBL_Forms.FORMID = TBL_GroupRights.FORMID order by TBL_GroupRights.formid")
            Else
                rdrTemp.Close()
                FillRights("Select distinct FormID as 'Sr.No' , FormCaption as 'Form Name',cast(0 as bit) as 'Allow Add',cast(0 as bit) as 'Allow Delete',cast(0 as bit) as 'Allow Modify',cast(0 as bit) as 'Allow Read' from TBL_Forms formid")
            End If

            ' Cleared after binding so no group is preselected; the handler then runs but skips,
            ' since SelectedValue is Nothing. Setting chkAdmin to False raises no CheckedChanged
            ' when it is already unchecked, so the rights grid above is kept.
            cmbCopyRightsFrom.SelectedIndex = -1
            txtGroupName.Text = Nothing
            chkAdmin.Checked = False
            ' The column order UserId, checked, EmpFullName matters, because FillUsers hides
            ' column 0 and makes column 2 read-only.
            FillUsers("Select UserId,cast(0 as bit) as 'checked', EmpFullName from tbl_Users where isActive = 'True'  order by EmpFullName")
            rdrTemp.Close()
            rdrTemp = Nothing
        Else

            tabGroup.Enabled = True
            cmbCopyRightsFrom.Enabled = True
            chkAdmin.Enabled = True

            Try
                cmbCopyRightsFrom.Items.Clear()
                blnCopyRightsFromComboFill = False
                ' Apostrophes are doubled so the name can sit inside the SQL string literal.
                clsProcObj.PopulateComboBox(cmbCopyRightsFrom, "Select GroupId, GroupName from tbl_Groups where groupname <> '" & Replace(Trim(txtGroupName.Text), "'", "''") & "'", "GroupName", "GroupId")
                blnCopyRightsFromComboFill = True
                ' Cleared as for a new group, so leaving the combo copies nothing until a group is chosen.
                cmbCopyRightsFrom.SelectedIndex = -1
                ' The left join from tbl_Forms yields one row per form, and isnull turns a missing
                ' rights row into 0. Example: group 7 has a row only for form 3, so form 3 shows
                ' its stored flags and every other form shows all 0.
                Call FillRights("select tbl_Forms.FormId as 'Sr.No',tbl_Forms.FormCaption as 'Form Name',isnull(GR.AllowAdd,0) as 'Allow Add',isnull(GR.AllowDelete,0) as 'Allow Delete',isnull(GR.AllowModify,0) as 'Allow Modify',isnull(GR.AllowRead,0) as 'Allow Read' from tbl_forms left join tbl_GroupRights GR on GR.formid = tbl_Forms.formid and GR.GroupID=" & intRowId)
                Dim dstEmployee As New DataSet
                ' The left joins keep at least one row when the group has no members, and every
                ' row repeats GroupName and Administrator, so only Rows(0) is read. If no group
                ' matches intRowId, Rows(0) throws and the Catch reports it and exits.
                dstEmployee = clsFuncObj.GetDataset("select tbl_Groups.GroupName,tbl_Groups.Administrator,tbl_Users.UserId, tbl_Users.EmpFullName from tbl_Groups left join tbl_GroupUsers on tbl_GroupUsers.GroupId=  tbl_Groups.GroupId left join tbl_Users on tbl_Users.UserId = tbl_GroupUsers.UserId where tbl_Groups.Groupid=" & intRowId)
                Dim dtbTemp As DataTable
                dtbTemp = dstEmployee.Tables(0)
                txtGroupName.Text = IIf(IsDBNull(dtbTemp.Rows(0).Item("GroupName")), "", dtbTemp.Rows(0).Item("GroupName"))
                ' Only the text "No" unchecks the box; anything else, including an empty string
                ' from DBNull, checks it. Checking it here raises CheckedChanged, which reloads
                ' the rights grid with every right set.
                chkAdmin.Checked = IIf(dtbTemp.Rows(0).Item("Administrator").ToString = "No", False, True)
                dtbTemp = Nothing
                ' The union returns non-members with Checked 0 plus members with Checked 1, sorted
                ' by name. Unlike the new-record list, it does not filter on isActive.
                FillUsers("Select distinct tbl_Users.UserId,cast(0 as bit) as 'Checked', EmpFullName from tbl_Users where  tbl_Users.UserId not in (select distinct tbl_GroupUsers.UserId from tbl_GroupUsers ,tbl_Users where tbl_Users.UserId = tbl_GroupUsers.UserId and GroupId = " & intRowId & " ) union   select distinct tbl_GroupUsers.UserId,cast(1 as bit ) as 'Checked', tbl_Users.EmpFullName from tbl_GroupUsers ,tbl_Users where tbl_Users.UserId = tbl_GroupUsers.UserId and GroupId =" & intRowId & " order by EmpFullName")
                dstEmployee.Dispose()
                dstEmployee = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try
            If Not blnAllowModify Then
                btnSave.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the first table, hides UserId, sizes the tick column and makes the name read-only, so
    ''' only the tick can be edited. On failure the message is shown and the grid keeps its previous
    ''' source.
    ''' </summary>
    Private Sub FillUsers(ByVal strSql As String)

        Dim datSet As New DataSet
        Try
            datSet = clsFuncObj.GetDataset(strSql)
            With dtgUsers
                .DataSource = datSet.Tables(0)
                .Columns(0).Visible = False
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Columns(2).ReadOnly = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Has no Try, so query errors reach the caller. Columns 0 and 1 are locked, and columns 2 to 5
    ''' are the Add, Delete, Modify and Read ticks that SaveGroupRights reads by position.
    ''' </summary>
    Private Sub FillRights(ByVal strSql As String)
        Dim datSet As New DataSet
        datSet = clsFuncObj.GetDataset(strSql)
        With dtgRights
            .DataSource = datSet.Tables(0)
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With
        datSet.Dispose()
        datSet = Nothing
    End Sub
    Private Sub txtGroupName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupName.LostFocus

        pnlMessage.Visible = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim cmdTemp As SqlClient.SqlCommand
        If ValidateControls() Then
            OpenConnection()

            cmdTemp = New SqlClient.SqlCommand("usp_InsertGroups", Cnn)
            cmdTemp.CommandType = CommandType.StoredProcedure

            'Create a Parameter object for the Return Value and append it to the Parameters collection on the Command object.
            Try
                With cmdTemp.Parameters
                    ' Output parameters, read after ExecuteNonQuery. @RETURNID is used as the
                    ' group id; for @RETURNVALUE, 0 closes the form and -9 shows @frmErrorMessage.
                    Dim prmReturnValue As New SqlClient.SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    prmReturnValue.Value = "-1"
                    prmReturnValue.Direction = ParameterDirection.Output
                    .Add(prmReturnValue)

                    prmReturnValue = New SqlClient.SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    prmReturnValue.Value = 5
                    prmReturnValue.Direction = ParameterDirection.Output
                    .Add(prmReturnValue)

                    prmReturnValue = New SqlClient.SqlParameter("@RETURNID", SqlDbType.Int, 4)
                    prmReturnValue.Value = 5
                    prmReturnValue.Direction = ParameterDirection.Output
                    .Add(prmReturnValue)

                    ' Administrator is sent as "Yes" or "No", matching how Load reads it back. The
                    ' mode is "A" for add and "M" for modify.
                    .Add(New SqlClient.SqlParameter("@uspGroupId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec, "0", intRowId)
                    .Add(New SqlClient.SqlParameter("@uspGroupName", SqlDbType.VarChar, 50)).Value = Trim(txtGroupName.Text)
                    .Add(New SqlClient.SqlParameter("@uspAdministrator", SqlDbType.VarChar, 4)).Value = IIf(chkAdmin.Checked, "Yes", "No")
                    .Add(New SqlClient.SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "A", "M")
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try

            Try
                cmdTemp.ExecuteNonQuery()
                ' Output parameter values stay readable on cmdTemp after the connection closes;
                ' later steps depend on this.
                Cnn.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try

            Try
                ' Members and rights are written only for a saved group; on -9 there is no group id.
                If cmdTemp.Parameters.Item("@RETURNVALUE").Value = 0 Then
                clsProcObj.SaveGroupUsers(cmdTemp.Parameters.Item("@RETURNID").Value, dtgUsers, False, blnNewRec)
                Call SaveGroupRights(cmdTemp.Parameters.Item("@RETURNID").Value)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try

        Else
            Exit Sub
        End If

        Dim blnTemp As Boolean
        Try
            ' On 0, blnNewRec is reset and the form closes. On -9, the message is shown and the
            ' form stays open. Any other value shows nothing.
            If cmdTemp.Parameters.Item("@RETURNVALUE").Value = 0 Then
                blnTemp = True
                blnNewRec = False
            ElseIf cmdTemp.Parameters.Item("@RETURNVALUE").Value = -9 Then
                MsgBox(cmdTemp.Parameters.Item("@frmErrorMessage").Value.ToString, MsgBoxStyle.Critical, strGlbApplicationName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
        'Diplays the data entered in the form in the main grid after the record is being saved.
        clsProcObj.ShowMainGridFrom("Group Rights", clsFuncObj.GetFilterCriteria(Me.Text), "")
        ' The loop is late-bound: every open grid window, compared case-insensitively, is
        ' told to reapply its rights for "Group Rights".
        For Each objTemp In Forms
            If UCase(objTemp.name) = "FRM_MASTERGRID" Then
                objTemp.SetFormUserRights("Group Rights")
            End If
        Next
        ' Closed after the grid refresh: closing first leaves Mono's dialog loop waiting.
        If blnTemp Then Me.Close()
    End Sub
    ''' <summary>
    ''' Deletes the group's rights, then inserts one row per grid row with positional values
    ''' (GroupId, FormId, Add, Delete, Modify, Read). Example: for group 12, form 2 with only Read
    ''' ticked gives values(12,2,0,0,0,1). Each step has its own Try, so a failed delete or row
    ''' shows a message and the loop continues.
    ''' </summary>
    Private Sub SaveGroupRights(ByVal intGrpId As Integer)
        Dim inti As Integer
        Try
            clsProcObj.ExecuteSQL("Delete from tbl_GroupRights where GroupId = " & intGrpId)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        For inti = 0 To dtgRights.Rows.Count - 1
            Try
                clsProcObj.ExecuteSQL("Insert into tbl_GroupRights values(" & intGrpId & "," & dtgRights.Item(0, inti).Value & "," & IIf(dtgRights.Item(2, inti).Value, 1, 0) & "," & IIf(dtgRights.Item(3, inti).Value, 1, 0) & "," & IIf(dtgRights.Item(4, inti).Value, 1, 0) & "," & IIf(dtgRights.Item(5, inti).Value, 1, 0) & ")")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Called from outside with intRowId set. It refuses, with message E07, while the group has any
    ''' member; otherwise it removes the rights, memberships and group row, then refreshes the main
    ''' grid with strCriteria.
    ''' </summary>
    Public Sub DeleteTheRecord()
        If clsFuncObj.getRecordCount("SELECT count(UserId) FROM tbl_GroupUsers where Groupid=" & intRowId) > 0 Then
            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
        Else
            clsProcObj.ExecuteSQL("Delete from tbl_GroupRights where GroupId =" & intRowId)
            clsProcObj.ExecuteSQL("Delete from tbl_GroupUsers where GroupId =" & intRowId)
            clsProcObj.ExecuteSQL("Delete from tbl_Groups where GroupId =" & intRowId)
            clsProcObj.ShowMainGridFrom("Group Rights", strCriteria, "")
        End If
    End Sub
    ''' <summary>
    ''' KeyPreview is on, so the form sees each key before the focused control does.
    ''' </summary>
    Private Sub frm_UserGroups_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        SelectDeselectAll(sender, True)
    End Sub
    ''' <summary>
    ''' Acts on whichever grid has focus and replaces its contents, discarding current ticks. Select
    ''' and deselect for users cover all users, including inactive ones.
    ''' </summary>
    Private Sub SelectDeselectAll(ByVal sender As Object, ByVal blnSelectAll As Boolean)
        If Me.ActiveControl.Name = "dtgUsers" Then
            If blnSelectAll Then
                Call FillUsers("Select UserId,cast(1 as bit) as 'checked', EmpFullName from tbl_Users order by EmpFullName")
            Else
                Call FillUsers("Select UserId,cast(0 as bit) as 'checked', EmpFullName from tbl_Users order by EmpFullName")
            End If
        ElseIf Me.ActiveControl.Name = "dtgRights" Then
            If blnSelectAll Then
                Call FillRights("Select distinct FormID as 'Sr.No' , FormCaption as 'Form Name',cast(1 as bit) as 'Allow Add',cast(1 as bit) as 'Allow Delete',cast(1 as bit) as 'Allow Modify',cast(1 as bit) as 'Allow Read' from TBL_Forms formid")
            Else
                Call FillRights("Select distinct FormID as 'Sr.No' , FormCaption as 'Form Name',cast(0 as bit) as 'Allow Add',cast(0 as bit) as 'Allow Delete',cast(0 as bit) as 'Allow Modify',cast(0 as bit) as 'Allow Read' from TBL_Forms formid")
            End If
        End If
    End Sub
    Private Sub mnuDeselectAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuDeselectAll.Click
        SelectDeselectAll(sender, False)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces the whole rights grid with every form set all on or all off, discarding manual
    ''' edits and copied rights.
    ''' </summary>
    Private Sub chkAdmin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdmin.CheckedChanged
        If chkAdmin.Checked Then
            FillRights("Select distinct FormID as 'Sr.No' , FormCaption as 'Form Name',cast(1 as bit) as 'Allow Add',cast(1 as bit) as 'Allow Delete',cast(1 as bit) as 'Allow Modify',cast(1 as bit) as 'Allow Read' from TBL_Forms")
        Else
            FillRights("Select distinct FormID as 'Sr.No' , FormCaption as 'Form Name',cast(0 as bit) as 'Allow Add',cast(0 as bit) as 'Allow Delete',cast(0 as bit) as 'Allow Modify',cast(0 as bit) as 'Allow Read'  from TBL_Forms")
        End If

    End Sub

    ''' <summary>
    ''' Ticking Read clears Add, Delete and Modify; then, if any of those three is unticked, Read is
    ''' forced on. Example: Add=1, Delete=0, Modify=1 gives Read=1; clicking Read gives Read only.
    ''' </summary>
    Private Sub dtgRights_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgRights.CellContentClick
        If e.RowIndex >= 0 Then
            ' Raised once the click has toggled the tick, which is still being edited; the edit is
            ' ended first so the rules act on it and its end cannot later undo what they set.
            dtgRights.EndEdit()
            If e.ColumnIndex = 5 Then
                If dtgRights(5, e.RowIndex).Value = True Then
                    dtgRights(2, e.RowIndex).Value = False
                    dtgRights(3, e.RowIndex).Value = False
                    dtgRights(4, e.RowIndex).Value = False
                End If

            End If
            If dtgRights(2, e.RowIndex).Value = False Or dtgRights(3, e.RowIndex).Value = False Or dtgRights(4, e.RowIndex).Value = False Then
                dtgRights(5, e.RowIndex).Value = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the chosen group's rights into the grid only, using the same left join as edit mode;
    ''' nothing is stored until OK is pressed.
    ''' </summary>
    Private Sub cmbCopyRightsFrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCopyRightsFrom.SelectedIndexChanged
        If blnCopyRightsFromComboFill Then
            If cmbCopyRightsFrom.SelectedValue IsNot Nothing Then
                Try
                    Call FillRights("select tbl_Forms.FormId as 'Sr.No',tbl_Forms.FormCaption as 'Form Name',isnull(GR.AllowAdd,0) as 'Allow Add',isnull(GR.AllowDelete,0) as 'Allow Delete',isnull(GR.AllowModify,0) as 'Allow Modify',isnull(GR.AllowRead,0) as 'Allow Read' from tbl_forms left join tbl_GroupRights GR on GR.formid = tbl_Forms.formid and GR.GroupID=" & cmbCopyRightsFrom.SelectedValue)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the copy, so edits made to the grid after choosing a group are overwritten when the
    ''' combo loses focus.
    ''' </summary>
    Private Sub cmbCopyRightsFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCopyRightsFrom.LostFocus
        cmbCopyRightsFrom_SelectedIndexChanged(sender, e)
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Shows help message H165 in the message panel while the combo has focus.
    ''' </summary>
    Private Sub cmbCopyRightsFrom_GotFocus(sender As System.Object, e As System.EventArgs) Handles cmbCopyRightsFrom.GotFocus
        Call clsProcObj.OpenComboControl(cmbCopyRightsFrom, blnNewRec)
        clsFuncObj.GetHelpMsg("H165", lblMessage, pnlMessage)
    End Sub

    ''' <summary>
    ''' The help handlers follow one pattern: MouseMove or GotFocus shows a help key in pnlMessage,
    ''' and MouseLeave or LostFocus hides the panel.
    ''' </summary>
    Private Sub btnCancel_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseMove
        clsFuncObj.GetHelpMsg("H72", lblMessage, pnlMessage)
    End Sub

    Private Sub btnCancel_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub btnSave_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnSave.MouseMove
        clsFuncObj.GetHelpMsg("H169", lblMessage, pnlMessage)
    End Sub

    Private Sub btnSave_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub txtGroupName_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtGroupName.GotFocus
        clsFuncObj.GetHelpMsg("H164", lblMessage, pnlMessage)
    End Sub

    Private Sub chkAdmin_GotFocus(sender As System.Object, e As System.EventArgs) Handles chkAdmin.GotFocus
        clsFuncObj.GetHelpMsg("H166", lblMessage, pnlMessage)
    End Sub

    Private Sub chkAdmin_LostFocus(sender As System.Object, e As System.EventArgs) Handles chkAdmin.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub chkAdmin_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chkAdmin.MouseMove
        clsFuncObj.GetHelpMsg("H166", lblMessage, pnlMessage)
    End Sub

    Private Sub chkAdmin_MouseLeave(sender As System.Object, e As System.EventArgs) Handles chkAdmin.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub dtgUsers_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles dtgUsers.MouseMove
        clsFuncObj.GetHelpMsg("H167", lblMessage, pnlMessage)
    End Sub

    Private Sub dtgUsers_MouseLeave(sender As System.Object, e As System.EventArgs) Handles dtgUsers.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub dtgRights_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles dtgRights.MouseMove
        clsFuncObj.GetHelpMsg("H168", lblMessage, pnlMessage)
    End Sub

    Private Sub dtgRights_MouseLeave(sender As System.Object, e As System.EventArgs) Handles dtgRights.MouseLeave
        pnlMessage.Visible = False
    End Sub

    ''' <summary>
    ''' The form disposes itself on close, so each use needs a new instance.
    ''' </summary>
    Private Sub frm_UserGroups_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
End Class
