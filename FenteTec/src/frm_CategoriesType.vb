Option Compare Text

''' <summary>
''' Keeps one lookup list at a time in dtgCategory; ActiveCategory records which list is loaded, and
''' the New, Modify, Delete and Filter actions all send it on as the record type.
''' </summary>
Public Class frm_CategoriesType
    Dim clsFuncObj As New clsFunctions
    Dim clsProcObj As New clsProcedures
    ''' <summary>
    ''' Stays "" until FillCategoryGrid first runs, so actions taken before any tab has been loaded
    ''' pass an empty record type.
    ''' </summary>
    Dim ActiveCategory As String = ""
    ''' <summary>
    ''' Both flags start False and are set only by SetFormUserRights, so a form caption not found in
    ''' TBL_forms leaves modify and delete denied.
    ''' </summary>
    Dim blnAllowModify As Boolean
    Dim blnAllowDelete As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frm_CategoriesType_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated and GotFocus both report the current row count; FormClosing turns the display
        ' off with False and 0.
        SetTotalrecord(True, dtgCategory.RowCount)
    End Sub

    Private Sub frm_CategoriesType_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Balances the Forms.Add in Load.
        Forms.Remove(Me)
        Me.Dispose()
    End Sub

    Private Sub frm_CategoriesType_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SetTotalrecord(False, 0)
    End Sub

    Private Sub frm_CategoriesType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        SetTotalrecord(True, dtgCategory.RowCount)
    End Sub

    Private Sub frm_CategoriesType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Adds the form to Forms only when FormIsAlreadyOpened reports no open copy.
        If clsFuncObj.FormIsAlreadyOpened("frm_CategoriesType", False, 0) = False Then Forms.Add(Me)
        Me.WindowState = FormWindowState.Maximized

        ' Single quotes in the caption are doubled so it stays one SQL string literal.
        Dim FormId = clsFuncObj.FindFieldValue("Select FormID From TBL_forms Where upper(FormCaption)= '" & UCase(Text).Replace("'", "''") & "'", "FormID")
        If Not IsNothing(FormId) Then
            ' Rights are read before the User Status tab is removed below, so the RemoveAt(6)
            ' inside SetFormUserRights still sees all nine designer tabs.
            SetFormUserRights(Text)
        End If

        dtgCategory.Focus()

        If blnAuthorizationMod = True Then
            TabPageUserStatus.Show()
        Else
            ' Hide alone leaves the tab header showing; the page must also be taken out of
            ' TabPages to drop it from the strip.
            TabPageUserStatus.Hide()
            TabControlCategory.TabPages.Remove(TabPageUserStatus)
        End If
    End Sub

    Private Sub TabControlCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlCategory.SelectedIndexChanged
        Dim strQuery As String = ""

        Select Case TabControlCategory.SelectedTab.Name
            Case TabPageDepartment.Name
                FillCategoryGrid("Department", clsFuncObj.GetFilterCriteria("Department"))

            Case TabPageDesignation.Name
                FillCategoryGrid("Designation", clsFuncObj.GetFilterCriteria("Designation"))

            Case TabPageUserStatus.Name
                FillCategoryGrid("User Status", clsFuncObj.GetFilterCriteria("User Status"))

            Case TabPageVisitType.Name
                FillCategoryGrid("Visit Type", clsFuncObj.GetFilterCriteria("Visit Type"))

            Case TabPageMeetingLocation.Name
                FillCategoryGrid("Meeting Location", clsFuncObj.GetFilterCriteria("Meeting Location"))

            Case TabPageVisitorStatus.Name
                FillCategoryGrid("Visitor Status", clsFuncObj.GetFilterCriteria("Visitor Status"))

            Case TabPageVisitorType.Name
                FillCategoryGrid("Visitor Type", clsFuncObj.GetFilterCriteria("Visitor Type"))

            Case TabPageSite.Name
                FillCategoryGrid("Site", clsFuncObj.GetFilterCriteria("Site"))

            Case TabPageVisitorPage.Name
                FillCategoryGrid("Visit Purpose", clsFuncObj.GetFilterCriteria("Visit Purpose"))
        End Select

        dtgCategory.Focus()
    End Sub

    ''' <summary>
    ''' Builds the list query from the caption and the saved filter, binds it to the grid, then
    ''' records the caption as ActiveCategory. A caption that matches no case leaves strQuery as "".
    ''' Option Compare Text makes the Select Case match regardless of case.
    ''' </summary>
    Sub FillCategoryGrid(ByVal GridCaption As String, ByVal Criteria As String)
        Dim ds As New DataSet
        Dim clsFunc As New clsFunctions
        Dim strQuery As String = ""

        Select Case GridCaption
            Case "Department"
                ' String.Replace is case-sensitive here even under Option Compare Text, so only
                ' the exact text "And CategoryName" is qualified. For example, "And CategoryName
                ' like 'A%'" becomes "And DEPT.CategoryName like 'A%'".
                If Not Criteria Is Nothing Then Criteria = Criteria.Replace("And CategoryName", "And DEPT.CategoryName")
                strQuery = clsFunc.GetCategoryQuery("Department", Criteria)

            Case "Designation"
                strQuery = clsFunc.GetCategoryQuery("Designation", Criteria)

            Case "User Status"
                strQuery = clsFunc.GetCategoryQuery("User Status", Criteria)

            Case "Meeting Location"
                strQuery = clsFunc.GetCategoryQuery("Meeting Location", Criteria)

            Case "Visit Type"
                strQuery = clsFunc.GetCategoryQuery("Visit Type", Criteria)

            Case "Visitor Status"
                strQuery = clsFunc.GetCategoryQuery("Visitor Status", Criteria)

            Case "Visitor Type"
                strQuery = clsFunc.GetCategoryQuery("Visitor Type", Criteria)

            Case "Field Type"
                strQuery = clsFunc.GetCategoryQuery("Field Type", Criteria)

            Case "Site"
                strQuery = clsFunc.GetCategoryQuery("Site", Criteria)

            Case "Visit Purpose"
                strQuery = clsFunc.GetCategoryQuery("Visit Purpose", Criteria)
        End Select


        clsProcObj.FillGrid(dtgCategory, strQuery)
        ActiveCategory = GridCaption
        SetTotalrecord(True, dtgCategory.RowCount)
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        Try
            ' blnNewRec is shared state that frm_Categories reads, so it must be set before
            ' ShowDialog.
            blnNewRec = True
            frm_Categories.lblHeading.Text = ActiveCategory
            frm_Categories.strRecordType = ActiveCategory
            frm_Categories.ShowDialog(Me)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
        End Try

    End Sub

    ''' <summary>
    ''' Handles double-click, the Modify menu and the Enter key. The latter two pass Nothing for e,
    ''' which is safe because only CurrentRow is read. Column 0 holds the row id.
    ''' </summary>
    Private Sub dtgCategory_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgCategory.CellDoubleClick
        Dim cellValue As Object

        If dtgCategory.Rows.Count <= 0 Then
            Exit Sub
        ElseIf dtgCategory.CurrentRow Is Nothing Then
            Exit Sub
        ElseIf dtgCategory.CurrentRow.Index >= 0 Then
            cellValue = dtgCategory(0, dtgCategory.CurrentRow.Index).Value

            ' Rows whose id is in this fixed set are refused with message E39 and never opened.
            ' cellValue is an Object, so these comparisons are late-bound.
            If (cellValue = 1 Or cellValue = 2 Or cellValue = 28 Or cellValue = 29 Or cellValue = 30 Or cellValue = 31 Or cellValue = 32) Then
                MsgBox(clsFuncObj.GetErrorMsg("E39"), MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            Else
                blnNewRec = False
                frm_Categories.intRowId = dtgCategory(0, dtgCategory.CurrentRow.Index).Value
                frm_Categories.strRecordType = ActiveCategory
                frm_Categories.lblHeading.Text = ActiveCategory
                ' The dialog gets the modify right, so a user without it can still open an entry.
                frm_Categories.blnAllowModify = blnAllowModify
                frm_Categories.ShowInTaskbar = False
                frm_Categories.ShowDialog(Me)
            End If
        End If
    End Sub

    Private Sub mnuModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModify.Click
        dtgCategory_CellDoubleClick(sender, Nothing)
    End Sub

    Private Sub dtgCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgCategory.KeyDown
        If e.KeyCode = Keys.Enter Then
            dtgCategory_CellDoubleClick(sender, Nothing)
        End If

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If blnAllowDelete = True Then

            ' Nothing is deleted unless the user answers Yes to E41.
            If MsgBox(clsFuncObj.GetErrorMsg("E41"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, strGlbApplicationName) = MsgBoxResult.Yes Then
                frm_Categories.intRowId = dtgCategory(0, dtgCategory.CurrentRow.Index).Value
                frm_Categories.strRecordType = ActiveCategory

                ' Only Visit Purpose passes the row's Category Name to DeleteTheRecord; every
                ' other list passes "".
                If TabControlCategory.SelectedTab.Text = "Visit Purpose" Then
                    frm_Categories.DeleteTheRecord(CStr(dtgCategory("Category Name", dtgCategory.CurrentRow.Index).Value))
                Else
                    frm_Categories.DeleteTheRecord("")
                End If
                ' The frm_Categories instance is disposed after every confirmed delete.
                frm_Categories.Dispose()
            End If
        End If
    End Sub

    Public Sub SetFormUserRights(ByVal strCaption As String)
        Dim dr As SqlClient.SqlDataReader

        If UCase(strCurrentUser.Trim) = "SYSTEM" Then
            blnAllowDelete = True
            blnAllowModify = True
        Else
            ' Tab index 6 is Visitor Status in the designer order (Department, Designation,
            ' Meeting Location, Visit Purpose, Visitor Type, Visit Type, Visitor Status…). Only
            ' the SYSTEM user keeps that tab.
            TabControlCategory.TabPages.RemoveAt(6)

            Try
                ' MAX over all of the user's groups grants a right if any group grants it. For
                ' example, groups with allowmodify 0 and 1 give 1. The bits are cast to integer so
                ' MAX can apply. Grouping by FormID returns at most one row; columns 0, 1 and 2
                ' drive New, Modify and Delete.
                dr = clsFuncObj.GetDataReader("Select max(cast(allowadd as integer)) as 'AllowRead' , max(cast(allowmodify as integer)) as 'AllowModify' , max(cast(allowdelete as integer)) as 'AllowDelete', max(cast(AllowRead as integer)) as 'AllowRead' " & _
                                              "from TBL_GroupRights where FormId = " & clsFuncObj.FindFieldValue("Select FormId from tbl_Forms where upper(FormCaption) = '" & UCase(strCaption).Replace("'", "''") & "'", "FormId") & _
                                              " and GroupID in (Select GroupID from TBL_GroupUsers where UserID = " & myUserId & ") group by FormID")
                ' With no row, the menus keep their designer visibility and both flags stay False.
                If dr.HasRows = True Then
                    Do While dr.Read
                        mnuNew.Visible = IIf(dr.GetValue(0) = 1, True, False)
                        mnuNew.Enabled = IIf(dr.GetValue(0) = 1, True, False)

                        mnuModify.Visible = IIf(dr.GetValue(1) = 1, True, False)
                        mnuModify.Enabled = IIf(dr.GetValue(1) = 1, True, False)
                        blnAllowModify = IIf(dr.GetValue(1) = 1, True, False)

                        ' Only Visible is set for Delete; its Enabled state is left to
                        ' dtgCategory_MouseDown.
                        mnuDelete.Visible = IIf(dr.GetValue(2) = 1, True, False)
                        blnAllowDelete = IIf(dr.GetValue(2) = 1, True, False)
                    Loop
                End If
                dr.Close()
                dr = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Set Form Rights")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' CheckOnClick has already flipped Checked when Click fires, so Checked shows the new state.
    ''' Fill stretches columns to the grid width, and AllCells sizes each column to its content.
    ''' </summary>
    Private Sub mnuAutoSizeColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoSizeColumns.Click
        If mnuAutoSizeColumns.Checked = True Then
            dtgCategory.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Else
            dtgCategory.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End If
    End Sub

    Private Sub mnuFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
        Dim frmFilter As New frm_Filter
        ' frm_Filter receives this form and the active list caption so it knows which list the
        ' filter applies to.
        frmFilter.frmActive = Me
        frmFilter.strActiveFormCaption = ActiveCategory
        frmFilter.StartPosition = FormStartPosition.CenterScreen
        frmFilter.ShowDialog()
    End Sub

    Private Sub mnuClearFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearFilter.Click
        ' Deletes only this user's saved filter rows for this form's caption. ShowCategoryTypeForm
        ' is then called with empty criteria for the same list.
        clsProcObj.ExecuteSQL("Delete from tbl_Filter  where userid = " & myUserId & " and upper(Formcaption) = '" & UCase(Text).Replace("'", "''") & "'")

        clsProcObj.ShowCategoryTypeForm("Categories", "", ActiveCategory)
    End Sub

    Private Sub dtgCategory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgCategory.MouseDown
        ' An empty grid disables Modify and Delete whichever button was pressed.
        If dtgCategory.Rows.Count <= 0 Then
            mnuModify.Enabled = False
            mnuDelete.Enabled = False
            Exit Sub
        End If

        Dim r As Short = 0

        ' HitTest gives -1 when the point is not on a data row, which the range check below
        ' rejects.
        r = dtgCategory.HitTest(e.X, e.Y).RowIndex

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If r >= 0 And r < dtgCategory.Rows.Count Then
                ' Moving CurrentCell onto the clicked row makes CurrentRow, which Modify and
                ' Delete read, follow a right-click. Left clicks leave the menu state as it was.
                dtgCategory.CurrentCell = dtgCategory(1, r)
                mnuModify.Enabled = True
                mnuDelete.Enabled = True
            Else
                mnuModify.Enabled = False
                mnuDelete.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
