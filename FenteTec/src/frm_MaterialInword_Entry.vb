Imports System.Data.SqlClient
''' <summary>
''' Add mode (Mode "A") builds a new inward entry from an outward document, which is either picked
''' from the lists or found by scanning a barcode. Any other mode reopens entry TranID with its
''' header locked. Both save paths end in SaveSubTransaction, which writes one inward line for each
''' ticked grid row and sets every unticked outward line back to OUT.
''' </summary>
Public Class frm_MaterialInword_Entry
    Private TranID As Decimal
    ''' <summary>
    ''' Only "A" selects the add branches in Load and btnSave_Click. Every other value takes the
    ''' reopen path of FillData and the remarks-and-lines update.
    ''' </summary>
    Private Mode As String
    Private clsProcObj As New clsProcedures
    ''' <summary>
    ''' The vendor list holds only companies that appear as vendor on at least one outward entry.
    ''' Both lists are reset to no selection so the form opens with nothing chosen.
    ''' </summary>
    Private Sub FillComboListBoxes()

        clsProcObj.PopulateComboBox(cmbOrganization, "Select * from tbl_ExternalCompany where ExtCompanyId in (select Distinct Vendorid from TBL_OutWardMainTran) order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        clsProcObj.PopulateComboBox(cmbDepartment, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' order by CategoryName", "CategoryName", "CategoryId")
        cmbOrganization.SelectedIndex = -1
        cmbDepartment.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Load and btnSave_Click read these two values, so they must be set here, before the form is
    ''' shown.
    ''' </summary>
    Public Sub New(ByVal argTranID As Decimal, ByVal argMode As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TranID = argTranID
        Mode = argMode

    End Sub
    ''' <summary>
    ''' Choosing a vendor reloads two lists: the representatives of that company, and the outward
    ''' documents that are printed, belong to this vendor and still have a returnable line marked
    ''' Out. The document list shows DocNo but uses TranID as its value, so
    ''' cmbOutwardDocNo.SelectedValue is an outward TranID everywhere in this form.
    ''' </summary>
    Private Sub cmbOrganization_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged
        If cmbOrganization.SelectedValue IsNot Nothing Then

            If cmbOrganization.SelectedValue > 0 Then
                clsProcObj.PopulateComboBox(cmbVisitor, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                ' The representative is left unselected so Validation makes the user pick one.
                cmbVisitor.SelectedIndex = -1

            End If

            If cmbOrganization.SelectedValue > 0 Then
                clsProcObj.PopulateComboBox(cmbOutwardDocNo, "select TranID,  DocNo from TBL_OutWardMainTran OutWard left outer join dbo.TBL_Categories [Dept] on Dept.CategoryID= OutWard.DeptID " & _
                                                            " Where  TranID in (select TranID from dbo.TBL_OutwardSubTran  where TranID in " & _
                                                            "(select TranID from TBL_OutWardMainTran where OutWard.IsPrinted = 1 and VendorID = " & cmbOrganization.SelectedValue & " )" & _
                                                            " and status = 'Out' and OutwardType = 'Returnable')", "DocNo", "TranID")
            End If
        Else
            ' With no vendor, both dependent lists are emptied so a representative or document
            ' from an earlier vendor cannot be saved with the new one.
            cmbVisitor.DataSource = Nothing
            cmbOutwardDocNo.DataSource = Nothing
            cmbOutwardDocNo.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The lists are filled before FillData so its SelectedValue assignments can find matching
    ''' items. In add mode the inward doc number is hidden, because it exists only after the stored
    ''' procedure has run.
    ''' </summary>
    Private Sub frm_Inword_Entry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillComboListBoxes()
        If Mode = "A" Then
            txtDate.Text = GetServerTime().ToString("dd-MMM-yyy HH:mm:ss")
            txtDocNo.Visible = False
            lbldocno.Visible = False
        Else
            FillData()
        End If
    End Sub
    ''' <summary>
    ''' Loads the saved header by TranID. The outward document list is then narrowed to the single
    ''' document whose DocNo matches the stored outward doc no. The detail grid is filled only by
    ''' cmbOutwardDocNo_SelectedIndexChanged, so here it shows lines only once that handler runs for
    ''' this list's selection.
    ''' </summary>
    Private Sub FillData()
        Dim ds As DataSet
        ds = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select * from TBL_InwardMainTran where TranID = " & TranID)
        Dim ds1 As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select * from TBL_InwardMainTran where TranID = " & TranID)

        If ds IsNot Nothing Then
            ' Only row 0 is read. The date box is display only, because neither save path reads
            ' txtDate.
            txtDate.Text = Convert.ToDateTime(ds.Tables(0).Rows(0).Item("EntryDateTime")).ToString("dd-MM-yyyy HH:mm:ss")
            txtDocNo.Text = ds.Tables(0).Rows(0).Item("InwardDocNo")
            ' Setting the vendor first raises cmbOrganization_SelectedIndexChanged, which fills
            ' the representative list so that the RespID assignment on the next line can match an
            ' item.
            cmbOrganization.SelectedValue = ds.Tables(0).Rows(0).Item("VendorID")
            cmbVisitor.SelectedValue = ds.Tables(0).Rows(0).Item("RespID")
            txtRemarks.Text = ds.Tables(0).Rows(0).Item("remarks")
            clsProcObj.PopulateComboBox(cmbOutwardDocNo, "select TranID, DocNo " & _
                                                    "  from TBL_OutWardMainTran OutWard left outer join dbo.TBL_Categories [Dept] on Dept.CategoryID= OutWard.DeptID " & _
                                                    " Where  Docno = " & ds.Tables(0).Rows(0).Item("outwarddocno"), "DocNo", "TranID")
        Else
            MsgBox("Transaction Not Found", MsgBoxStyle.Information)
        End If

        ' Only remarks and the grid ticks stay editable, which matches what the modify branch of
        ' btnSave_Click writes back.
        txtDate.Enabled = False
        txtDocNo.Enabled = False
        cmbOrganization.Enabled = False
        cmbVisitor.Enabled = False
        cmbOutwardDocNo.Enabled = False
        CellDraw()
    End Sub
    ''' <summary>
    ''' Loads every returnable line of the selected outward entry together with its item name.
    ''' Select is derived from Status, so a line stored as 'IN' arrives ticked and any other status
    ''' arrives unticked. The first four columns must stay SubTranID, TranID, itemid and Select, in
    ''' that order, because other methods use index 0 as SubTranID and index 3 as the check box.
    ''' </summary>
    Private Sub FillDetailGrid()

        Dim ds As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [SubTranID],TBL_OutWardMainTran.TranID," & _
                                                    "tbl_item.itemid,cast ( (case status when 'IN' then 1 else 0 end) as bit ) [Select]," & _
                                                    "TBL_OutWardMainTran.DocNo,Name,[EDR],[Quantity],TBL_OutwardSubTran.SrNo,TBL_OutwardSubTran.Description," & _
                                                    "[Status]  FROM [dbo].[TBL_OutwardSubTran] left outer join tbl_item on  tbl_item.ItemID = dbo.TBL_OutwardSubTran.itemID" & _
                                                    " inner join TBL_OutWardMainTran on TBL_OutWardMainTran.TranId =TBL_OutwardSubTran.TranID " & _
                                                    " where [OutwardType] = 'Returnable' " & _
                                                    "and TBL_OutWardSubTran.TranID in ( " & cmbOutwardDocNo.SelectedValue & ")")

        ' Clearing the grid first means an empty result leaves no rows from the previously chosen
        ' document.
        dtgMainGrid.DataSource = Nothing

        If ds IsNot Nothing Then
            If ds.Tables(0).Rows.Count > 0 Then
                dtgMainGrid.DataSource = ds.Tables(0)
            End If
        End If

        ' From index 4 onward lie DocNo through Status, so the Select check box is the only
        ' visible cell the user can edit. Status is changed only by code.
        If dtgMainGrid.Columns.Count > 0 Then 'enable only last columns are read only 
            For i = 4 To dtgMainGrid.Columns.Count - 1
                dtgMainGrid.Columns(i).ReadOnly = True

            Next

            ' Any column bound to DateTime values shows day, short month name and four-digit year.
            For i As Int16 = 0 To dtgMainGrid.Columns.Count - 1
                If dtgMainGrid.Columns(i).ValueType Is GetType(System.DateTime) Then
                    dtgMainGrid.Columns(i).DefaultCellStyle.Format = "dd-MMM-yyyy"


                End If
            Next
        End If

        ' The id columns are hidden rather than removed, because SaveSubTransaction and
        ' SelectDataGridRow still read them.
        If dtgMainGrid.Rows.Count > 0 Then ' disable first column of the grid

            dtgMainGrid.Columns(0).Visible = False 'SubTran ID
            dtgMainGrid.Columns(1).Visible = False 'TranID
            dtgMainGrid.Columns(2).Visible = False 'ItemId
            dtgMainGrid.Columns(3).Width = 45 'select
            dtgMainGrid.Columns("EDR").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        End If
    End Sub

    ''' <summary>
    ''' Add mode validates, then passes the outward TranID both as the outward id and as the doc
    ''' number, together with the department. Modify mode updates the remarks, deletes every inward
    ''' line of this entry and writes them again from the grid. The delete must come before
    ''' SaveSubTransaction or re-ticked lines would be stored twice. Modify mode always closes the
    ''' form; add mode closes it only when the procedure returns 0.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Mode = "A" Then
            Dim _returnValue As Integer = 0
            If Validation() = True Then

                SaveMainTransaction(cmbOutwardDocNo.SelectedValue, cmbOutwardDocNo.SelectedValue, cmbDepartment.SelectedValue)
            End If

        Else ' Modify
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "update  TBL_InwardMainTran  set [Remarks] = @Remarks where TranID = " & TranID, New SqlParameter("@Remarks", txtRemarks.Text.Trim))
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "delete from TBL_InwardsubTran where TranID = " & TranID)
            SaveSubTransaction(TranID, cmbOutwardDocNo.SelectedValue)
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' The checks run in the order vendor, representative, outward document. Only the first empty
    ''' choice is reported and focused.
    ''' </summary>
    Private Function Validation() As Boolean
        If cmbOrganization.SelectedValue <= 0 Then
            MsgBox("Select Organization", MsgBoxStyle.Information)
            cmbOrganization.Focus()
            Return False
        ElseIf cmbVisitor.SelectedValue <= 0 Then
            MsgBox("Select Visitor", MsgBoxStyle.Information)
            cmbVisitor.Focus()
            Return False
        ElseIf cmbOutwardDocNo.SelectedValue <= 0 Then
            MsgBox("Select Outward Doc No.", MsgBoxStyle.Information)
            cmbOutwardDocNo.Focus()
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Runs USP_MaterialInWardEntry on the shared connection Cnn and reads its output parameters. A
    ''' return of 0 stores the new id in TranID, saves the ticked lines and closes the form. A
    ''' return of -9 shows the procedure's message and keeps the form open. Any other value does
    ''' nothing further, and the form also stays open.
    ''' </summary>
    Private Sub SaveMainTransaction(ByVal ArgOutwardTranID As Decimal, ByVal ardDocNo As Integer, ByVal argDeptID As Integer)

        OpenConnection()
        Dim cmd As SqlCommand

        ' -----------------------------------------
        '   command object initialization
        ' -----------------------------------------
        cmd = New SqlCommand("USP_MaterialInWardEntry", Cnn)
        cmd.CommandType = CommandType.StoredProcedure

        ' -----------------------------------------
        '   input/output parameters
        ' -----------------------------------------
        Try
            With cmd.Parameters
                Dim para As SqlParameter
                para = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                para.Value = "-1"
                para.Direction = ParameterDirection.Output
                .Add(para)

                para = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                para.Value = 5
                para.Direction = ParameterDirection.Output
                .Add(para)

                para = New SqlParameter("@RETURNID", SqlDbType.Decimal, 18)
                para.Value = 5
                para.Direction = ParameterDirection.Output
                .Add(para)

                ' In add mode this is whatever id the constructor received.
                .Add(New SqlParameter("@TranID", SqlDbType.Int)).Value = TranID
                .Add(New SqlParameter("@OutWardDocno", SqlDbType.Int)).Value = ardDocNo
                .Add(New SqlParameter("@DeptID", SqlDbType.Int)).Value = argDeptID
                .Add(New SqlParameter("@VendorID", SqlDbType.Int)).Value = cmbOrganization.SelectedValue
                .Add(New SqlParameter("@RespID", SqlDbType.Int)).Value = cmbVisitor.SelectedValue
                .Add(New SqlParameter("@EntryByID", SqlDbType.Int)).Value = myUserId
                .Add(New SqlParameter("@SiteID", SqlDbType.Int)).Value = GI_SiteID
                .Add(New SqlParameter("@Remarks", SqlDbType.VarChar)).Value = txtRemarks.Text.Trim
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
            Exit Sub
        End Try

        ' ------------------------------------------------------
        '   execute command
        ' ------------------------------------------------------
        If Mode = "A" Then
            ' This method is called only from the add branch of btnSave_Click, so the mode sent is
            ' always A.
            cmd.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
        ElseIf Mode = "M" Then
            cmd.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "M"
        End If

        Try
            cmd.ExecuteNonQuery()
            Cnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
            Exit Sub
        End Try
        ' ------------------------------------------------------------
        '   Return Values from SP
        '   RETURN VALUES : 
        '	0	: @ReturnID has transaction id
        '     -9	: fill @frmErrorMessage with error message
        ' ------------------------------------------------------------
        Try

            If cmd.Parameters("@RETURNVALUE").Value = 0 Then
                ' TranID changes here from the constructor value to the new inward id, and
                ' SaveSubTransaction receives that new id.
                TranID = CDec(cmd.Parameters("@RETURNID").Value)
                SaveSubTransaction(TranID, ArgOutwardTranID)
                Me.Close()

            ElseIf cmd.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(cmd.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        ' ------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Walks every grid row. An unticked row sets its outward line back to OUT, which undoes an
    ''' earlier IN. A ticked row from another outward entry is skipped. Every other ticked row is
    ''' inserted through USP_MaterialInWardSUBEntry. For example, with rows unticked, ticked,
    ''' ticked, the first gets an OUT update and the other two become inward lines. Any error shows
    ''' a message and stops the loop, and lines already written stay written.
    ''' </summary>
    Private Sub SaveSubTransaction(ByVal Arg_tranID As Decimal, ByVal ardOutwardTranID As Decimal)
        Dim m As Integer = 0

        For i = 0 To dtgMainGrid.Rows.Count - 1
            If dtgMainGrid.Item("Select", i).Value = False Then
                SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Update   dbo.TBL_OutwardSubTran set [Status] = 'OUT' where subtranID = " & dtgMainGrid.Item("SubTranID", i).Value)
                Continue For
            End If
            If dtgMainGrid.Item("TranID", i).Value <> ardOutwardTranID Then
                Continue For
            End If
            ' The connection is opened again for each inserted row, because each successful call
            ' closes it.
            OpenConnection()
            Dim cmd As SqlCommand
            cmd = New SqlCommand("USP_MaterialInWardSUBEntry", Cnn)
            cmd.CommandType = CommandType.StoredProcedure
            Try
                With cmd.Parameters
                    Dim para As SqlParameter
                    para = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    para.Value = "-1"
                    para.Direction = ParameterDirection.Output
                    .Add(para)

                    para = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    para.Value = 5
                    para.Direction = ParameterDirection.Output
                    .Add(para)

                    para = New SqlParameter("@RETURNID", SqlDbType.Decimal, 18)
                    para.Value = 5
                    para.Direction = ParameterDirection.Output
                    .Add(para)
                    .Add(New SqlParameter("@TranID", SqlDbType.Decimal)).Value = Arg_tranID
                    .Add(New SqlParameter("@OutWardSubTranID", SqlDbType.Decimal)).Value = dtgMainGrid.Item("SubTranID", i).Value
                    .Add(New SqlParameter("@ItemID", SqlDbType.Int)).Value = dtgMainGrid.Item("itemid", i).Value
                    .Add(New SqlParameter("@Quantity", SqlDbType.VarChar)).Value = dtgMainGrid.Item("Quantity", i).Value
                    .Add(New SqlParameter("@SrNo", SqlDbType.VarChar)).Value = dtgMainGrid.Item("SrNo", i).Value
                    .Add(New SqlParameter("@Description", SqlDbType.VarChar)).Value = dtgMainGrid.Item("Description", i).Value
                    ' Status is IN for any row ticked in this session, because
                    ' dtgMainGrid_CellValueChanged sets it whenever Select turns true.
                    .Add(New SqlParameter("@Status", SqlDbType.VarChar)).Value = dtgMainGrid.Item("Status", i).Value
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
                Exit Sub
            End Try
            ' SubTranID -1 with mode A makes every line a fresh insert, which fits the modify
            ' path's delete-then-rewrite.
            cmd.Parameters.Add(New SqlParameter("@SubTranID", SqlDbType.Decimal)).Value = -1
            cmd.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
            Try
                cmd.ExecuteNonQuery()
                Cnn.Close()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
                Exit Sub
            End Try

            Try
                If cmd.Parameters("@RETURNVALUE").Value = 0 Then
                    m = m + 1
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Also handles CellContentClick. During a click, a check box cell still holds its old value,
    ''' so the final Status is set by the CellValueChanged raised when the edit commits. Writing
    ''' Status raises CellValueChanged again for another column, and that call only clears the
    ''' selection.
    ''' </summary>
    Private Sub dtgMainGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellContentClick, dtgMainGrid.CellValueChanged
        If e.RowIndex = -1 Then Exit Sub  ' chk for col header click
        If e.ColumnIndex = 3 Then
            If dtgMainGrid.Item(3, e.RowIndex).Value = True Then
                dtgMainGrid.Item("Status", e.RowIndex).Value = "IN"
                dtgMainGrid.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.DarkKhaki
            Else
                dtgMainGrid.Item("Status", e.RowIndex).Value = "OUT"
                dtgMainGrid.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
            End If
        End If
        dtgMainGrid.ClearSelection()

    End Sub

    ''' <summary>
    ''' Tabbing out of the Select column commits the check box edit, which raises CellValueChanged
    ''' and updates Status and the row colour without the user leaving the cell.
    ''' </summary>
    Private Sub dtgMainGrid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgMainGrid.CellContentClick
        If e.ColumnIndex = 3 Then
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' The selected value is an outward TranID. Its DeptID is looked up to show the department, and
    ''' then the lines are loaded and coloured. An empty or non-positive choice clears the grid and
    ''' the department.
    ''' </summary>
    Private Sub cmbOutwardDocNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOutwardDocNo.SelectedIndexChanged
        If cmbOutwardDocNo.SelectedValue IsNot Nothing Then

            If cmbOutwardDocNo.SelectedValue > 0 Then
                cmbDepartment.SelectedValue = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select DeptID " & _
                                                        " from TBL_OutWardMainTran OutWard left outer join dbo.TBL_Categories [Dept] on Dept.CategoryID= OutWard.DeptID " & _
                                                        " Where  TranID = " & cmbOutwardDocNo.SelectedValue)
                cmbDepartment.Enabled = False
                FillDetailGrid()
                CellDraw()
            Else
                dtgMainGrid.DataSource = Nothing
                cmbDepartment.SelectedIndex = -1
            End If
        Else
            dtgMainGrid.DataSource = Nothing
            cmbDepartment.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Holds the outward TranID of the first accepted scan. While it is nonzero, later scans skip
    ''' the lookup and only tick rows in the grid already loaded.
    ''' </summary>
    Dim BarCodeTranID As Long = 0
    ''' <summary>
    ''' Ensures the header is filled from the outward entry only once, on the first accepted scan.
    ''' </summary>
    Dim IsFirstBarCodeRead As Boolean = False
    Dim IsUsingBarCode As Boolean = False
    ''' <summary>
    ''' The argument is matched against column 0, which holds SubTranID, not an outward TranID. A
    ''' matching unticked row is ticked, which in turn raises CellValueChanged and sets Status to
    ''' IN, and the label shows Done. A matching ticked row shows that the material is already in.
    ''' No match shows Invalid Material Transaction. An empty grid leaves the label blank.
    ''' </summary>
    Private Sub SelectDataGridRow(ByVal TranID As Long)
        Dim isNewlyTicked As Boolean = False
        Dim Done As Boolean = False
        If dtgMainGrid.DataSource IsNot Nothing Then
            If dtgMainGrid.Rows.Count > 0 Then
                For i As Integer = 0 To dtgMainGrid.Rows.Count - 1
                    If dtgMainGrid.Item(0, i).Value = TranID Then
                        If dtgMainGrid.Item("Select", i).Value = False Then
                            dtgMainGrid.Item("Select", i).Value = True
                            isNewlyTicked = True
                            Done = True
                        Else
                            isNewlyTicked = False
                            Done = True
                        End If
                    End If
                Next
                If Done = True Then
                    If isNewlyTicked = True Then
                        lblStatus.Text = "Done"
                    Else
                        lblStatus.Text = "Material Already IN"
                    End If
                Else
                    lblStatus.Text = "Invalid Material Transaction"
                End If
                ' The label is painted now because the caller then blocks the UI thread with
                ' Thread.Sleep.
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rows are reordered after sorting, so the colours are applied again to follow each row's
    ''' Select value.
    ''' </summary>
    Private Sub dtgMainGrid_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgMainGrid.Sorted
        CellDraw()
    End Sub
    ''' <summary>
    ''' Black marks lines still out and DarkKhaki marks lines ticked in. It then scrolls to the top
    ''' and clears the selection so the highlight does not hide these colours.
    ''' </summary>
    Private Sub CellDraw()
        If dtgMainGrid.DataSource IsNot Nothing Then
            If dtgMainGrid.Rows.Count > 0 Then
                For i As Integer = 0 To dtgMainGrid.Rows.Count - 1
                    If dtgMainGrid.Item("Select", i).Value = False Then
                        dtgMainGrid.Rows(i).DefaultCellStyle.ForeColor = Color.Black
                    Else
                        dtgMainGrid.Rows(i).DefaultCellStyle.ForeColor = Color.DarkKhaki
                    End If
                Next
                dtgMainGrid.FirstDisplayedScrollingRowIndex = 0
            End If
        End If
        dtgMainGrid.ClearSelection()
    End Sub

    ''' <summary>
    ''' Acts only on Enter. Text that is not a number, or is zero, parses to 0 and is ignored apart
    ''' from the pause and reset at the end.
    ''' </summary>
    Private Sub txtSubTranID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubTranID.KeyDown
        lblStatus.Text = ""
        Dim ReadSubTaskID As String = txtSubTranID.Text
        If e.KeyCode = Keys.Enter Then
            Dim iReadSubTaskID As Long = 0
            Long.TryParse(ReadSubTaskID, iReadSubTaskID)
            If iReadSubTaskID <> 0 Then
                If BarCodeTranID = 0 Then
                    ' An unknown SubTranID returns no row, and the resulting Nothing converts to 0
                    ' here.
                    BarCodeTranID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(Tranid , 0 ) from TBL_OutWardSubTran Where  SubTranID = " & iReadSubTaskID)
                    ' If the outward entry has no line left OUT, the scan is refused and
                    ' BarCodeTranID is reset, so the next scan starts the lookup again.
                    If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(count(*) , 0 ) from TBL_OutWardSubTran Where Status = 'OUT' and TranID = " & BarCodeTranID) <= 0 Then
                        lblStatus.Text = "All Materials are 'IN' For This Transaction"
                        BarCodeTranID = 0
                        System.Windows.Forms.Application.DoEvents()
                        System.Threading.Thread.Sleep(1200)
                        lblStatus.Text = ""
                        txtSubTranID.Text = ""
                        Exit Sub
                    End If
                    If BarCodeTranID = 0 Then

                        lblStatus.Text = "Invalid TranID"

                    Else
                        If IsFirstBarCodeRead = False Then
                            Dim ds As DataSet = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "select VendorID,respid, DeptID,Docno  from TBL_OutWardMainTran Where   TranID = " & BarCodeTranID)
                            ' The vendor is set first so its handler fills the representative and
                            ' document lists before the document, department and representative
                            ' values are assigned.
                            cmbOrganization.SelectedValue = ds.Tables(0).Rows(0).Item("VendorID")
                            cmbOutwardDocNo.SelectedValue = CDec(BarCodeTranID)

                            cmbDepartment.SelectedValue = ds.Tables(0).Rows(0).Item("DeptID")

                            cmbOrganization.Enabled = False
                            cmbOutwardDocNo.Enabled = False
                            cmbVisitor.SelectedValue = ds.Tables(0).Rows(0).Item("respid")

                            IsFirstBarCodeRead = True
                            SelectDataGridRow(iReadSubTaskID)

                        End If

                    End If
                Else
                    SelectDataGridRow(iReadSubTaskID)
                End If
            End If
            ' This pause blocks the form for 1.2 seconds so the status can be read, and then the
            ' box is cleared for the next scan.
            System.Threading.Thread.Sleep(1200)
            lblStatus.Text = ""
            txtSubTranID.Text = ""
        End If

    End Sub


    ''' <summary>
    ''' Releases the dialog once its ShowDialog has ended; under Mono a dialog left to the finalizer
    ''' takes its closed owner down with it.
    ''' </summary>
    Private Sub frm_MaterialInword_Entry_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub
End Class
