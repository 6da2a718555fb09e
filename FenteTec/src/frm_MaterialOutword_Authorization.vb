Imports System.Data.SqlClient

Public Class frm_MaterialOutword_Authorization
    Dim TranID As Decimal
    Dim Mode As String
    Dim clsProcObj As New clsProcedures
    Dim SubSaveFailed As Boolean

    ''' <summary>
    ''' The arguments are stored after InitializeComponent, so they are already set when the Load
    ''' handler later reads them.
    ''' </summary>
    Sub New(ByVal argTranID As Decimal, ByVal argMode As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        TranID = argTranID
        Mode = argMode

    End Sub

    ''' <summary>
    ''' Order matters here. The combos are bound first so that FillData's SelectedValue assignments
    ''' find matching items. DrawGrid adds the EDT column before any row exists, because RowsAdded
    ''' and FillData both write into "EDT".
    ''' </summary>
    Private Sub frm_outword_autho_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComboListBoxes()
        DrawGrid()
        If Mode = "A" Then
            ' A new entry takes its date from server time and gets one empty row, so the grid
            ' never opens with no rows.
            txtDate.Text = ControlClass.GetServerTime.ToString("dd-MMM-yyyy HH:mm:ss")
            dtgMainGrid.Rows.Add()
            dtgMainGrid.ClearSelection()
            FlexNumbering()
        Else
            FillData()
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the srno column from row position, so numbering stays 1..n after inserts and
    ''' deletes. For example, removing the middle row of three leaves rows numbered 1 and 2.
    ''' </summary>
    Sub FlexNumbering()
        Dim numbercount As Integer
        For numbercount = 0 To dtgMainGrid.Rows.Count - 1
            dtgMainGrid.Item("srno", numbercount).Value = numbercount + 1
        Next
    End Sub
    Private Sub FillComboListBoxes()

        clsProcObj.PopulateComboBox(cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")

        ' Only categories of type 'Department' are offered. Like the vendor list, this binds id as
        ' value and name as text, so SelectedValue returns the id.
        clsProcObj.PopulateComboBox(cmbDepartment, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' order by CategoryName", "CategoryName", "CategoryId")

        ' The Item grid column is bound through this form's own overload for
        ' DataGridViewComboBoxColumn, so an Item cell's Value holds the ItemID, not the name.
        PopulateComboBox(Item, "Select Distinct name,ItemID from tbl_item", "Name", "ItemID")

        ' Clears the preselection so the user must pick a department and vendor. Setting the
        ' vendor to -1 raises SelectedIndexChanged, which exits early while SelectedValue is
        ' Nothing.
        cmbDepartment.SelectedIndex = -1
        cmbOrganization.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Unbinds and clears the column before rebinding. If the dataset comes back Nothing, the
    ''' method returns and leaves the column with no items. DisplayMember and ValueMember are set
    ''' before DataSource so the binding uses them from the start.
    ''' </summary>
    Sub PopulateComboBox(ByRef obj As DataGridViewComboBoxColumn, ByVal strDataSource As String, ByVal strDispMem As String, ByVal strValMem As String)
        Try
            Dim funcObj As New clsFunctions
            obj.DataSource = Nothing
            obj.Items.Clear()
            Dim objDataSet As DataSet = funcObj.GetDataset(strDataSource)
            If objDataSet Is Nothing Then Exit Sub
            obj.DisplayMember = strDispMem
            obj.ValueMember = strValMem
            obj.DataSource = objDataSet.Tables(0)
            objDataSet.Dispose()
            objDataSet = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in Filling Combobox")
            ' On any failure the message is shown and the shared Cnn connection is closed.
            Cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The representative list depends on the chosen vendor: it is rebuilt from tbl_VisitorMaster
    ''' rows whose CompanyId equals the vendor id. A missing or non-positive vendor id leaves the
    ''' current list unchanged.
    ''' </summary>
    Private Sub cmbOrganization_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged

        If cmbOrganization.SelectedValue Is Nothing Then Exit Sub
        If cmbOrganization.SelectedValue > 0 Then

            clsProcObj.PopulateComboBox(cmbVisitor, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
            ' Clears the visitor choice after every refill. This is why FillData assigns RespID
            ' only after VendorID: the vendor change has to rebuild the visitor list first.
            cmbVisitor.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' Adds the expected-return-date column "EDT" (a CalendarColumn) at run time. Its Columns index
    ''' is 6, the last one, but DisplayIndex 3 shows it between Ret and Qty. Loops over
    ''' Columns.Count therefore count it at index 6, not where it appears.
    ''' </summary>
    Private Sub DrawGrid()

        Dim col As New CalendarColumn()
        col.Name = "EDT"
        col.HeaderText = "EDR"
        dtgMainGrid.Columns.Add(col)
        dtgMainGrid.Columns("EDT").DisplayIndex = 3

        col.Width = 90

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AuthorizeData()
    End Sub
    ''' <summary>
    ''' Checks the header combos in order and stops at the first failure, focusing that control and
    ''' returning False. Each combo must hold a positive id.
    ''' </summary>
    Private Function Validation() As Boolean

        If cmbDepartment.SelectedValue <= 0 Then
            MsgBox("Select Department", MsgBoxStyle.Information)
            cmbDepartment.Focus()
            Validation = False
            Exit Function
        End If
        If cmbOrganization.SelectedValue <= 0 Then
            MsgBox("Select Organization", MsgBoxStyle.Information)
            cmbOrganization.Focus()
            Validation = False
            Exit Function
        End If


        If cmbVisitor.SelectedValue <= 0 Then
            MsgBox("Select Visitor", MsgBoxStyle.Information)
            cmbVisitor.Focus()
            Validation = False
            Exit Function
        End If

        If dtgMainGrid.Rows.Count <= 0 Then
            MsgBox("Enter Atleast One Item For Transaction", MsgBoxStyle.Information)
            dtgMainGrid.Focus()
            Validation = False
            Exit Function
        End If

        Dim i As Integer
        If dtgMainGrid.Rows.Count > 0 Then
            With dtgMainGrid
                ' Columns.Count is 7 (six designer columns plus EDT), so i runs from 1 to 3 and
                ' checks Item, Ret and Qty by column index. Only the last row is checked; earlier
                ' rows rely on AddRecord, which refuses to append after an incomplete row.
                For i = 1 To .Columns.Count - 4

                    If StringNullValueCheck(dtgMainGrid(i, dtgMainGrid.Rows.Count - 1).Value) = "" Then
                        MsgBox("Last row can not remains blank", MsgBoxStyle.Information)
                        dtgMainGrid.Focus()
                        Validation = False
                        Exit Function
                    End If

                Next
            End With
        End If

        Validation = True
    End Function
    ''' <summary>
    ''' Loads the header from TBL_OutWardMainTran, joined to tbl_users for the creator's name, and
    ''' the detail rows ordered by SubTranID. It then applies two independent lock checks: the
    ''' user's authorizer flag and the entry's printed flag.
    ''' </summary>
    Private Sub FillData()
        Dim dsData As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select *,empfullname from TBL_OutWardMainTran left outer join tbl_users on userid = entrybyid where TranID = " & TranID)
        Dim dsDataSub As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select * from TBL_OutwardSubTran where TranID = " & TranID & " Order by SubTranID")

        Dim i As Integer
        If Not dsData Is Nothing AndAlso dsData.Tables(0).Rows.Count > 0 Then
            txtEntryby.Text = IIf(IsDBNull(dsData.Tables(0).Rows(0).Item("empfullname")), "", dsData.Tables(0).Rows(0).Item("empfullname"))
            ' The Tag keeps the original entrybyid. SaveMainTransaction sends it back as @EntryByID,
            ' so authorizing does not replace the creator with the current user.
            txtEntryby.Tag = dsData.Tables(0).Rows(0).Item("entrybyid")
            txtDate.Text = Convert.ToDateTime(dsData.Tables(0).Rows(0).Item("EntryDateTime")).ToString("dd-MM-yyyy HH:mm:ss")
            txtDocNo.Text = dsData.Tables(0).Rows(0).Item("DocNo")
            cmbDepartment.SelectedValue = dsData.Tables(0).Rows(0).Item("DeptID")
            cmbOrganization.SelectedValue = dsData.Tables(0).Rows(0).Item("VendorID")
            ' Set after VendorID because the vendor change rebuilds the visitor list. Set earlier,
            ' this value would be lost.
            cmbVisitor.SelectedValue = dsData.Tables(0).Rows(0).Item("RespID")
            txtRemarks.Text = IIf(IsDBNull(dsData.Tables(0).Rows(0).Item("Remarks")), "", dsData.Tables(0).Rows(0).Item("Remarks"))
            If Not dsDataSub Is Nothing Then
                ' Row i is added and then filled by index. This only lines up because the grid is
                ' empty on this path; Load adds its starter row only in mode "A".
                For i = 0 To dsDataSub.Tables(0).Rows.Count - 1
                    dtgMainGrid.Rows.Add()
                    ' The stored OutwardType must match one of the Ret column's items,
                    ' "Returnable" or "Non - Returnable", for the cell to show it.
                    dtgMainGrid.Item("Ret", i).Value = dsDataSub.Tables(0).Rows(i).Item("OutwardType")
                    ' Item is set before ItemSrno on purpose. Changing Item raises
                    ' CellValueChanged, which blanks ItemSrno, so the stored serial has to be
                    ' written afterwards.
                    dtgMainGrid.Item("Item", i).Value = dsDataSub.Tables(0).Rows(i).Item("ItemID")
                    dtgMainGrid.Item("Qty", i).Value = dsDataSub.Tables(0).Rows(i).Item("Quantity")
                    dtgMainGrid.Item("ItemSrno", i).Value = dsDataSub.Tables(0).Rows(i).Item("SrNo")
                    ' Overwrites the current time that RowsAdded put into EDT with the stored EDR.
                    dtgMainGrid.Item("EDT", i).Value = dsDataSub.Tables(0).Rows(i).Item("EDR")
                    dtgMainGrid.Item("Descr", i).Value = dsDataSub.Tables(0).Rows(i).Item("Description")
                Next
                FlexNumbering()
            End If
        Else
            MsgBox("Transaction Not Found", MsgBoxStyle.Information)
        End If
        ' A user whose isAuthorizer is null or false can still view the entry. Both group boxes
        ' and the Authorize button are disabled and the rows are greyed.
        If Not SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isAuthorizer,0) from TBL_Users Where UserID = " & myUserId) Then
            MsgBox("You are not Authorized to Modify this Record.", MsgBoxStyle.Information)
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            btnSaveAutho.Enabled = False
            If dtgMainGrid IsNot Nothing Then

                For i = 0 To dtgMainGrid.Rows.Count - 1
                    dtgMainGrid.Rows(i).DefaultCellStyle.BackColor = Color.LightGray
                Next
            End If
        End If

        ' The printed check runs separately from the authorizer check, so a printed entry is
        ' locked even for an authorizer.
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(isPrinted,0) from TBL_OutWardMainTran where tranid = " & TranID) Then
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            btnSaveAutho.Enabled = False
            If dtgMainGrid IsNot Nothing Then
                For i = 0 To dtgMainGrid.Rows.Count - 1
                    dtgMainGrid.Rows(i).DefaultCellStyle.BackColor = Color.LightGray
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every newly added row gets the local current date and time as its default EDT. FillData and
    ''' the serial-split copy loop overwrite this value afterwards.
    ''' </summary>
    Private Sub dtgMainGrid_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dtgMainGrid.RowsAdded
        If e.RowIndex = -1 Then Exit Sub
        Dim i As Integer
        For i = e.RowIndex To dtgMainGrid.Rows.Count - 1
            dtgMainGrid.Item("EDT", i).Value = Date.Now
        Next
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        AddRecord(dtgMainGrid)
    End Sub
    ''' <summary>
    ''' Removes the row of the first selected cell and renumbers. The first row is never removed
    ''' through this menu.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click

        With dtgMainGrid
            If .SelectedCells.Count = 0 OrElse .SelectedCells(0).RowIndex = 0 Then
                Exit Sub
            End If
            .Rows.RemoveAt(.SelectedCells(0).RowIndex)

            If .Rows.Count = 0 Then .Rows.Add()

            FlexNumbering()
        End With
    End Sub
    ''' <summary>
    ''' Appends a row only when the grid is empty or the last row has values in column indices 1 to
    ''' Columns.Count-4 (Item, Ret, Qty). On a non-empty grid it then moves the current cell to the
    ''' new row's Item column and opens it for editing. For example, a last row with Item and Qty
    ''' set but Ret blank gets no new row.
    ''' </summary>
    Private Sub AddRecord(ByRef coneflex As DataGridView)
        Dim i As Integer
        If coneflex.Rows.Count = 0 Then
            coneflex.Rows.Add()
            FlexNumbering()
        Else
            With coneflex
                For i = 1 To .Columns.Count - 4
                    If StringNullValueCheck(coneflex(i, coneflex.Rows.Count - 1).Value) = "" Then
                        Exit Sub
                    End If
                Next
                .Rows.Add()
                FlexNumbering()
                coneflex(1, coneflex.Rows.Count - 1).Selected = True
                coneflex.CurrentCell = coneflex(1, coneflex.Rows.Count - 1)
                coneflex.CurrentCell.Selected = True
                coneflex.BeginEdit(True)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Turns DBNull and Nothing into "" and converts anything else to String, so callers can test
    ''' for a blank cell with a single comparison.
    ''' </summary>
    Function StringNullValueCheck(ByVal strInput As Object) As String
        If IsDBNull(strInput) Or strInput Is Nothing Then
            Return ""
        Else
            Return CType(strInput, String)
        End If
    End Function
    Private Sub dtgMainGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtgMainGrid.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Pressing Enter in the Remarks (Descr) column appends a row through AddRecord and
            ' selects the Item cell of whatever row is current afterwards.
            If dtgMainGrid.CurrentCell.ColumnIndex = dtgMainGrid.Columns("Descr").Index Then
                AddRecord(dtgMainGrid)
                dtgMainGrid.Rows(dtgMainGrid.CurrentRow.Index).Cells("Item").Selected = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to CellEndEdit. For an item whose srno flag is set,
    ''' a quantity of n in one row is split into n rows of quantity 1, so each unit can carry its
    ''' own serial number.
    ''' </summary>
    Private Sub dtgMainGrid_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellEndEdit

        Dim qty, i, j As Integer

        If e.RowIndex = -1 Then Exit Sub

        If dtgMainGrid("Item", e.RowIndex).Value Is Nothing Then Exit Sub
        If dtgMainGrid("Item", e.RowIndex).Value.ToString.Trim = "" Then Exit Sub

        If e.ColumnIndex = dtgMainGrid.Columns("Qty").Index Then
            ' The copies are appended only after a complete row, so a row still without Ret is not split.
            If StringNullValueCheck(dtgMainGrid("Ret", e.RowIndex).Value) = "" Then Exit Sub

            ' The scalar result is read as a Boolean; a null srno defaults to 'False', which means
            ' no splitting.
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(srno,'False') from tbl_item where itemid = " & dtgMainGrid("Item", e.RowIndex).Value) Then
                If Not IsNumeric(dtgMainGrid("Qty", e.RowIndex).Value) Then
                    MsgBox("Quantity Must be Integer", MsgBoxStyle.Information)
                    dtgMainGrid.CurrentCell = dtgMainGrid("Qty", e.RowIndex)
                    Exit Sub
                End If
                ' Example: Qty 3 gives qty = 2. The row is reset to 1 and the loop below adds two
                ' copies, leaving three rows of quantity 1.
                qty = dtgMainGrid("Qty", e.RowIndex).Value - 1
                dtgMainGrid("Qty", e.RowIndex).Value = 1
                For i = 1 To qty
                    Dim rowsBefore As Integer = dtgMainGrid.Rows.Count
                    AddRecord(dtgMainGrid)
                    If dtgMainGrid.Rows.Count = rowsBefore Then dtgMainGrid.Rows.Add() : FlexNumbering()
                    ' Copies every column except srno (index 0, numbered by FlexNumbering),
                    ' including EDT at index 6. Copying Item (j = 1) raises CellValueChanged and
                    ' blanks ItemSrno, which is then re-copied at j = 4.
                    For j = 1 To dtgMainGrid.Columns.Count - 1
                        dtgMainGrid(j, dtgMainGrid.Rows.Count - 1).Value = dtgMainGrid(j, e.RowIndex).Value
                    Next
                Next

            End If

        End If
    End Sub

    ''' <summary>
    ''' The Authorize button validates first, then runs the chain: save header, save detail rows,
    ''' authorize.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAutho.Click
        If Validation() Then SaveMainTransaction()
    End Sub
    Private Sub SaveMainTransaction()

        OpenConnection()
        Dim SQLCommObj As SqlCommand
        SQLCommObj = New SqlCommand("USP_MaterialOutWardEntry", Cnn)
        SQLCommObj.CommandType = CommandType.StoredProcedure

        Dim Param1 As SqlParameter

        Try

            With SQLCommObj.Parameters
                Param1 = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                Param1.Value = "-1"
                Param1.Direction = ParameterDirection.Output
                .Add(Param1)
                Param1 = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                Param1.Value = 5
                Param1.Direction = ParameterDirection.Output
                .Add(Param1)

                Param1 = New SqlParameter("@RETURNID", SqlDbType.Decimal, 18)
                Param1.Value = 5
                Param1.Direction = ParameterDirection.Output
                .Add(Param1)


                .Add(New SqlParameter("@TranID", SqlDbType.Int)).Value = TranID
                .Add(New SqlParameter("@DeptID", SqlDbType.Int)).Value = cmbDepartment.SelectedValue
                .Add(New SqlParameter("@VendorID", SqlDbType.Int)).Value = cmbOrganization.SelectedValue
                .Add(New SqlParameter("@RespID", SqlDbType.Int)).Value = cmbVisitor.SelectedValue
                ' Sends back the creator id kept in FillData; a new entry, where FillData never ran,
                ' uses the current user.
                .Add(New SqlParameter("@EntryByID", SqlDbType.Int)).Value = IIf(txtEntryby.Tag Is Nothing, myUserId, txtEntryby.Tag)
                .Add(New SqlParameter("@SiteID", SqlDbType.Int)).Value = GI_SiteID
                .Add(New SqlParameter("@Remarks", SqlDbType.VarChar)).Value = txtRemarks.Text.Trim

            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        ' @frmOperationMode is added only for modes "A" and "M"; any other mode calls the
        ' procedure without it.
        If Mode = "A" Then
            SQLCommObj.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
        ElseIf Mode = "M" Then
            SQLCommObj.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "M"
        End If

        Try
            SQLCommObj.ExecuteNonQuery()
            ' Closing the connection here does not lose the results, because the output parameter
            ' values are read from the command object afterwards.
            Cnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
        Try
            If SQLCommObj.Parameters("@RETURNVALUE").Value = 0 Then
                TranID = SQLCommObj.Parameters("@RETURNID").Value
                If Mode = "M" Then

                    ' For an edit, all stored detail rows of this TranID are deleted first,
                    ' because SaveSubTransaction inserts every grid row as a new row.
                    SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Delete TBL_OutWardSubTran where TranID = " & TranID)

                End If
                ' The detail rows are written before AuthorizeData runs, so the authorization is
                ' recorded after the final set of rows is stored.
                SaveSubTransaction(TranID)
                If Not SubSaveFailed Then AuthorizeData()
            ElseIf SQLCommObj.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(SQLCommObj.Parameters("@frmErrorMessage").Value.ToString, vbInformation, strGlbApplicationName)
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    ''' <summary>
    ''' Makes one USP_MaterialOutWardSUBEntry call per grid row that has both Item and Ret set; rows
    ''' missing either are skipped without a message. Each call opens and closes Cnn. If one call
    ''' fails, the message is shown and the remaining rows are not sent, but rows already sent stay
    ''' stored.
    ''' </summary>
    Private Sub SaveSubTransaction(ByVal Arg_tranID As Decimal)

        'Save to TBL_OutWardSubTran
        SubSaveFailed = False
        Dim intSavedLines As Int32 = 0
        Dim i As Integer
        For i = 0 To dtgMainGrid.Rows.Count - 1
            If dtgMainGrid("Item", i).Value Is Nothing Or dtgMainGrid("Ret", i).Value Is Nothing Then
            Else
                OpenConnection()
                Dim SQLCommObj1 As SqlCommand
                SQLCommObj1 = New SqlCommand("USP_MaterialOutWardSUBEntry", Cnn)
                SQLCommObj1.CommandType = CommandType.StoredProcedure

                Dim Param1 As SqlParameter

                Try
                    With SQLCommObj1.Parameters
                        Param1 = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                        Param1.Value = "-1"
                        Param1.Direction = ParameterDirection.Output
                        .Add(Param1)
                        Param1 = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                        Param1.Value = 5
                        Param1.Direction = ParameterDirection.Output
                        .Add(Param1)

                        Param1 = New SqlParameter("@RETURNID", SqlDbType.Decimal, 18)
                        Param1.Value = 5
                        Param1.Direction = ParameterDirection.Output
                        .Add(Param1)


                        .Add(New SqlParameter("@TranID", SqlDbType.Decimal)).Value = Arg_tranID
                        .Add(New SqlParameter("@OutwardType", SqlDbType.VarChar)).Value = dtgMainGrid("Ret", i).Value
                        .Add(New SqlParameter("@ItemID", SqlDbType.Int)).Value = dtgMainGrid("Item", i).Value
                        .Add(New SqlParameter("@Quantity", SqlDbType.VarChar)).Value = dtgMainGrid("Qty", i).Value
                        .Add(New SqlParameter("@SrNo", SqlDbType.VarChar)).Value = dtgMainGrid("ItemSrno", i).Value
                        .Add(New SqlParameter("@EDR", SqlDbType.DateTime)).Value = dtgMainGrid("EDT", i).Value
                        ' A Nothing description is sent as "" instead.
                        .Add(New SqlParameter("@Description", SqlDbType.VarChar)).Value = IIf(dtgMainGrid("Descr", i).Value Is Nothing, "", dtgMainGrid("Descr", i).Value)
                        ' SubTranID -1 with mode "A" makes every row an insert. This matches the
                        ' delete SaveMainTransaction does in mode "M".
                        SQLCommObj1.Parameters.Add(New SqlParameter("@SubTranID", SqlDbType.Decimal)).Value = -1
                        SQLCommObj1.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"

                    End With

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                    SubSaveFailed = True
                    Exit Sub
                End Try

                Try
                    SQLCommObj1.ExecuteNonQuery()
                    Cnn.Close()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                    SubSaveFailed = True
                    Exit Sub
                End Try
                Try

                    If SQLCommObj1.Parameters("@RETURNVALUE").Value = 0 Then

                        intSavedLines = intSavedLines + 1
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                    SubSaveFailed = True
                    Exit Sub
                End Try

            End If

        Next

    End Sub

    ''' <summary>
    ''' Records the authorization of TranID by the current user (myUserId) through
    ''' USP_MaterialOutWardAuthorization, with AuthorizationID -1 in mode "A". A return of 0 closes
    ''' the form; -9 shows the procedure's message and keeps the form open.
    ''' </summary>
    Private Sub AuthorizeData()

        OpenConnection()
        Dim SQLCommObj As SqlCommand
        SQLCommObj = New SqlCommand("USP_MaterialOutWardAuthorization", Cnn)
        SQLCommObj.CommandType = CommandType.StoredProcedure

        Dim Param1 As SqlParameter

        Try

            With SQLCommObj.Parameters
                Param1 = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                Param1.Value = "-1"
                Param1.Direction = ParameterDirection.Output
                .Add(Param1)
                Param1 = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                Param1.Value = 5
                Param1.Direction = ParameterDirection.Output
                .Add(Param1)

                Param1 = New SqlParameter("@RETURNID", SqlDbType.Decimal, 18)
                Param1.Value = 5
                Param1.Direction = ParameterDirection.Output
                .Add(Param1)

                .Add(New SqlParameter("@AuthorizationID", SqlDbType.Int)).Value = -1
                .Add(New SqlParameter("@TranID", SqlDbType.Int)).Value = TranID
                .Add(New SqlParameter("@AuthorizationByID", SqlDbType.Int)).Value = myUserId
                SQLCommObj.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        Try
            SQLCommObj.ExecuteNonQuery()
            Cnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        Try
            If SQLCommObj.Parameters("@RETURNVALUE").Value = 0 Then
                Me.Close()
            ElseIf SQLCommObj.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(SQLCommObj.Parameters("@frmErrorMessage").Value.ToString, vbInformation, strGlbApplicationName)
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try


    End Sub

    ''' <summary>
    ''' Reacts only to Item changes, including ones set from code. It clears the serial and makes
    ''' ItemSrno editable only when the item's srno flag is true; a null flag counts as false and
    ''' locks the cell.
    ''' </summary>
    Private Sub dtgMainGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellValueChanged
        If e.RowIndex = -1 Then Exit Sub
        If dtgMainGrid("Item", e.RowIndex).Value Is Nothing Then Exit Sub
        If Not e.ColumnIndex = dtgMainGrid.Columns("Item").Index Then Exit Sub
        If KeepComboValue(dtgMainGrid, Item, e.RowIndex) Then Exit Sub
        dtgMainGrid("ItemSrno", e.RowIndex).Value = ""
        If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(srno,'False') from tbl_item where itemid = " & dtgMainGrid("Item", e.RowIndex).Value) = False Then
            dtgMainGrid("ItemSrno", e.RowIndex).ReadOnly = True
        Else
            dtgMainGrid("ItemSrno", e.RowIndex).ReadOnly = False
        End If

    End Sub

    Private Sub dtgMainGrid_CellErrorTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellErrorTextNeededEventArgs) Handles dtgMainGrid.CellErrorTextNeeded

    End Sub

    ''' <summary>
    ''' Releases the dialog once its ShowDialog has ended; under Mono a dialog left to the finalizer
    ''' takes its closed owner down with it.
    ''' </summary>
    Private Sub frm_MaterialOutword_Authorization_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub

    ''' <summary>The Item column shows the item's name.</summary>
    Private Sub dtgMainGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgMainGrid.CellFormatting
        FormatComboCell(Item, e)
    End Sub

    ''' <summary>An Item list opens on the line's own item, a new line's on none.</summary>
    Private Sub dtgMainGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtgMainGrid.EditingControlShowing
        ShowComboValue(dtgMainGrid, Item)
    End Sub
End Class
