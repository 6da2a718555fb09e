Imports System.Data.SqlClient

''' <summary>
''' Shows one saved outward slip read-only and, on Print, marks it printed and opens the challan
''' report. The constructor stores the transaction id and mode; Load then fills the lookup lists,
''' adds the date column and copies the stored header and item rows into the locked controls. That
''' order matters, because the stored ids only select entries that are already loaded, and the items
''' need the added column. Print sends the header values back to a stored procedure and uses its
''' return code to decide whether the report opens and the form closes.
''' </summary>
Public Class frm_MaterialOutword_Print

    Private Sub dtgMainGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If dtgMainGrid.SelectedCells(0).ColumnIndex = dtgMainGrid.Columns.Count - 1 Then
            If e.KeyCode = Keys.Enter Then
                dtgMainGrid.Rows.Add()

            End If
        End If
    End Sub

    Private Sub frm_outword_entry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillComboListBoxes()
        DrawGrid()
        FillData()
    End Sub
    ''' <summary>
    ''' Key of the slip shown; FillData and the save both use it, and a successful save replaces it
    ''' with the id the procedure returns.
    ''' </summary>
    Dim TranID As Decimal
    Dim Mode As String
    Public Sub New(ByVal argTranID As Decimal, ByVal argMode As String)

        ' This call is required by the designer.
        InitializeComponent()


        TranID = argTranID
        Mode = argMode

    End Sub

    ''' <summary>
    ''' Writes 1-based row numbers into the Sr No. column, so three rows read 1, 2, 3 whatever their
    ''' stored order.
    ''' </summary>
    Public Sub FlexNumbering()
        Dim count As Integer
        For count = 0 To dtgMainGrid.Rows.Count - 1
            dtgMainGrid.Item("srno", count).Value = count + 1
        Next
    End Sub

    Dim clsProcObj As New clsProcedures

    ''' <summary>
    ''' Grid items and the header lookups must be loaded before FillData assigns stored ids,
    ''' otherwise SelectedValue finds no match and the box stays blank.
    ''' </summary>
    Private Sub FillComboListBoxes()
        clsProcObj.PopulateComboBox(cmbOrganization, "Select * from tbl_ExternalCompany order by ExtCompanyName", "ExtCompanyName", "ExtCompanyId")
        clsProcObj.PopulateComboBox(cmbDepartment, "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Department' order by CategoryName", "CategoryName", "CategoryId")
        PopulateComboBox(Item, "Select Distinct name,ItemID from tbl_item", "Name", "ItemID")
        cmbDepartment.SelectedIndex = -1
        cmbOrganization.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Binds an item grid column to the first table of a query. If no dataset comes back, the
    ''' column is left empty and unbound. Errors are shown in a message box, and the shared
    ''' connection is closed.
    ''' </summary>
    Public Sub PopulateComboBox(ByRef obj As DataGridViewComboBoxColumn, ByVal strDataSource As String, ByVal strDispMem As String, ByVal strValMem As String)
        Try
            Dim MycommonFun As New clsFunctions
            ' The binding is dropped first because WinForms does not allow Items to be cleared
            ' while a DataSource is set.
            obj.DataSource = Nothing
            obj.Items.Clear()
            Dim dsRecord As DataSet = MycommonFun.GetDataset(strDataSource)
            If dsRecord Is Nothing = True Then
                Exit Sub
            End If
            obj.DisplayMember = strDispMem
            obj.ValueMember = strValMem
            obj.DataSource = dsRecord.Tables(0)
            dsRecord.Dispose()
            dsRecord = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in Filling Combobox")
            Cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the header row and the item rows for TranID, shows them and then disables both group
    ''' boxes, so nothing on the form can be edited.
    ''' </summary>
    Private Sub FillData()
        Dim dsMainTRANData As DataSet
        Dim dsSubTRANData As DataSet

        ' The header query joins tbl_users on entrybyid so the name of the person who made the
        ' entry can be shown next to that id.
        dsMainTRANData = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select *,empfullname from TBL_OutWardMainTran left outer join tbl_users on userid = entrybyid where TranID = " & TranID)
        dsSubTRANData = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "Select * from TBL_OutwardSubTran where TranID = " & TranID & " Order by SubTranID")

        Dim count As Integer
        If dsMainTRANData Is Nothing = False AndAlso dsMainTRANData.Tables(0).Rows.Count > 0 Then

            txtDate.Text = Convert.ToDateTime(dsMainTRANData.Tables(0).Rows(0)("EntryDateTime")).ToString("dd-MM-yyyy HH:mm:ss")
            txtDocNo.Text = dsMainTRANData.Tables(0).Rows(0)("DocNo")
            cmbDepartment.SelectedValue = dsMainTRANData.Tables(0).Rows(0)("DeptID")
            ' The vendor must be set before the representative, because this assignment raises
            ' SelectedIndexChanged, which reloads cmbVisitor with that vendor's people. Only then
            ' can RespID select an entry.
            cmbOrganization.SelectedValue = dsMainTRANData.Tables(0).Rows(0)("VendorID")
            cmbVisitor.SelectedValue = dsMainTRANData.Tables(0).Rows(0)("RespID")
            txtEntryby.Text = dsMainTRANData.Tables(0).Rows(0)("empfullname").ToString()
            ' The user id is kept in Tag so that the save can send it back as @EntryByID.
            txtEntryby.Tag = dsMainTRANData.Tables(0).Rows(0)("entrybyid")


            If dsSubTRANData Is Nothing = False Then
                For count = 0 To dsSubTRANData.Tables(0).Rows.Count - 1

                    ' Cells are filled by index, so row count must match the loop counter. This
                    ' holds because the grid starts empty and users cannot add rows.
                    dtgMainGrid.Rows.Add()
                    dtgMainGrid.Item("Ret", count).Value = dsSubTRANData.Tables(0).Rows(count).Item("OutwardType")
                    dtgMainGrid.Item("Item", count).Value = dsSubTRANData.Tables(0).Rows(count).Item("ItemID")
                    dtgMainGrid.Item("Qty", count).Value = dsSubTRANData.Tables(0).Rows(count).Item("Quantity")
                    dtgMainGrid.Item("ItemSrno", count).Value = dsSubTRANData.Tables(0).Rows(count).Item("SrNo")
                    ' "EDT" exists only after DrawGrid has run; the stored field is EDR.
                    dtgMainGrid.Item("EDT", count).Value = dsSubTRANData.Tables(0).Rows(count).Item("EDR")
                    dtgMainGrid.Item("Descr", count).Value = dsSubTRANData.Tables(0).Rows(count).Item("Description")

                Next
                FlexNumbering()
            End If
            For count = 0 To dtgMainGrid.Rows.Count - 1
                dtgMainGrid.Rows(count).DefaultCellStyle.BackColor = Color.LightGray
            Next

        Else
            ' The slip is still locked after this message, so the form opens empty and read-only.
            MsgBox("Transaction Not Found", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        End If
        Me.GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        dtgMainGrid.ClearSelection()
    End Sub

    ''' <summary>
    ''' Adds a date column at run time; DisplayIndex 3 shows it between Ret / Non-Ret and Qty.
    ''' </summary>
    Private Sub DrawGrid()
        Dim CCEDR As New CalendarColumn
        CCEDR.Name = "EDT"
        CCEDR.HeaderText = "EDR"
        dtgMainGrid.Columns.Add(CCEDR)
        dtgMainGrid.Columns("EDT").DisplayIndex = 3
        CCEDR.Width = 90
    End Sub


    ''' <summary>
    ''' Loads the representatives of the chosen vendor. It does nothing when no value is selected or
    ''' the id is not positive, and it clears the selection so no representative is picked until one
    ''' is assigned.
    ''' </summary>
    Private Sub cmbOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrganization.SelectedIndexChanged
        If cmbOrganization.SelectedValue Is Nothing = False Then
            If cmbOrganization.SelectedValue > 0 Then
                clsProcObj.PopulateComboBox(cmbVisitor, "select VM.VisitorId,VM.VisitorName from tbl_VisitorMaster VM ,tbl_ExternalCompany EC where VM.CompanyId = EC.ExtCompanyId and EC.ExtCompanyId=" & cmbOrganization.SelectedValue, "VisitorName", "VisitorId")
                cmbVisitor.SelectedIndex = -1
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveMainTransaction()
    End Sub


    ''' <summary>
    ''' Marks the slip printed through USP_MaterialOutWardEntry and shows the challan only if the
    ''' procedure reports success.
    ''' </summary>
    Private Sub SaveMainTransaction()

        Call OpenConnection()

        Dim SqlCmd2 As New SqlClient.SqlCommand("USP_MaterialOutWardEntry", Cnn)
        SqlCmd2.CommandType = CommandType.StoredProcedure

        Try
            With SqlCmd2.Parameters
                Dim parama As SqlParameter

                ' The three output parameters carry the procedure's message, status code and
                ' resulting id; their starting values are only placeholders.
                parama = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                parama.Value = "-1"
                parama.Direction = ParameterDirection.Output
                .Add(parama)
                parama = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)

                parama.Value = 5
                parama.Direction = ParameterDirection.Output
                .Add(parama)

                parama = New SqlParameter("@RETURNID", SqlDbType.Decimal, 18)

                parama.Value = 5
                parama.Direction = ParameterDirection.Output
                .Add(parama)

                .Add(New SqlParameter("@TranID", SqlDbType.Int)).Value = TranID
                .Add(New SqlParameter("@DeptID", SqlDbType.Int)).Value = cmbDepartment.SelectedValue
                .Add(New SqlParameter("@VendorID", SqlDbType.Int)).Value = cmbOrganization.SelectedValue
                .Add(New SqlParameter("@RespID", SqlDbType.Int)).Value = cmbVisitor.SelectedValue
                .Add(New SqlParameter("@EntryByID", SqlDbType.Int)).Value = txtEntryby.Tag
                .Add(New SqlParameter("@SiteID", SqlDbType.Int)).Value = GI_SiteID
                .Add(New SqlParameter("@PrintByID", SqlDbType.Int)).Value = myUserId
                ' Server time is used for the print time rather than the local clock.
                .Add(New SqlParameter("@PrintDateTime", SqlDbType.DateTime)).Value = ControlClass.GetServerTime()
                .Add(New SqlParameter("@IsPrinted", SqlDbType.Bit)).Value = 1
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Cnn.Close()
            Exit Sub
        End Try


        If Mode = "M" Then
            SqlCmd2.Parameters.Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "M"
        End If


        Try
            ' Output parameter values are filled in when ExecuteNonQuery returns, so they can
            ' still be read after the connection closes.
            SqlCmd2.ExecuteNonQuery()
            Cnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Cnn.Close()
            Exit Sub
        End Try

        Try
            ' Status 0 means success, and -9 means a refusal explained in @frmErrorMessage. Any
            ' other code does nothing: no report opens and the form stays open.
            If SqlCmd2.Parameters("@RETURNVALUE").Value = 0 Then

                TranID = SqlCmd2.Parameters("@RETURNID").Value
                ' One row is returned for each item line through the left join on
                ' TBL_OutwardSubTran. The vendor join is inner, so a slip whose vendor record is
                ' missing returns no rows. The vbTab only separates the table name from its alias.
                Dim rptPrint As New frm_RDLC_rptViewer("Outward Challan", SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT outward.TranID,DocNo,Dept.CategoryName [Department],Comp.ExtCompanyName [Vendor Name] ,Resp.VisitorName [Representative] ,outward.Remarks,EntryBy.EmpFullName [EntryBy User],EntryDateTime [Entry Date],PrintBy.EmpFullName [PrintBy User],tbl_item.ItemCode,tbl_OutwardSubTran.SubtranID,tbl_item.name,OutwardType,EDR,Quantity,(Select Top 1 CompanyLogo From TBL_Parameters) [CompImg],(Select Top 1 empfullname from TBL_OutWardAuthorization   left outer join tbl_users on userid = AuthorizationByID where TranID = outward.TranID order by AuthorizationID) [Authorizer],(Select Top 1 ExtCompanyAddress from TBL_CompanyAddresses compAdd where compAdd.ExtCompanyId = VendorID  ) [Comp Address] ,(Select Top 1 ExtCompanyCity from TBL_CompanyAddresses compAdd where compAdd.ExtCompanyId = VendorID  ) [City] ,tbl_outwardsubtran.SrNo  FROM [dbo].[TBL_OutWardMainTran]" & vbTab & "OutWard left outer join dbo.TBL_Users [EntryBy] on entryBy.UserID = OutWard.EntryByID left outer join dbo.TBL_Users [PrintBy] on PrintBy.UserID = OutWard.PrintByID inner join dbo.TBL_ExternalCompany [Comp] on Comp.ExtCompanyId = OutWard.VendorID left outer join dbo.TBL_VisitorMaster [Resp] on Resp.VisitorID = OutWard.RespID left outer join dbo.TBL_Categories [Dept] on Dept.CategoryID= OutWard.DeptID left outer join TBL_OutwardSubTran on OutWard.TranID = TBL_OutwardSubTran.Tranid left outer join tbl_item on tbl_item.itemid = TBL_OutwardSubTran.itemid Where  OutWard.TranID = " & TranID), "", Application.StartupPath & "\Reports\rpt_OutWardPrint.rdlc", "", "")

                rptPrint.ShowDialog()
                ' The form closes only after the report viewer has been dismissed.
                Me.Close()

            ElseIf SqlCmd2.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(SqlCmd2.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, strGlbApplicationName)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub


    ''' <summary>
    ''' Releases the dialog once its ShowDialog has ended; under Mono a dialog left to the finalizer
    ''' takes its closed owner down with it.
    ''' </summary>
    Private Sub frm_MaterialOutword_Print_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub

    ''' <summary>The Item column shows the item's name.</summary>
    Private Sub dtgMainGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgMainGrid.CellFormatting
        FormatComboCell(Item, e)
    End Sub
End Class
