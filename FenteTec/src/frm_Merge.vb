Imports System.Data.SqlClient
''' <summary>
''' The operator picks a mode, picks the main record and ticks duplicates in the grid. Save then
''' builds an IN list from the ticked ids, repoints every reference to the main record inside one
''' SqlTransaction, deletes the duplicates, reloads the lists and restores the combo positions. In
''' visitor mode a company must be chosen first, because CMBMain only holds that company's visitors.
''' </summary>
Public Class frm_Merge

    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Combo positions captured at the start of a save so they can be restored after the lists are
    ''' rebound; -1 means nothing was selected.
    ''' </summary>
    Dim LastIndexForMerge As Integer = -1
    Dim LastIndexForVisitorsCompany As Integer = -1

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub CMBMerge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMBMerge.SelectedIndexChanged
        CMBMain.DataSource = Nothing
        Select Case CMBMerge.Text.ToUpper
            Case "COMPANY"
                lblVistorCompany.Visible = False
                CMBVisitorCompany.Visible = False
                ' Company mode hides the company row and moves the main combo and the grid up by
                ' about one row to close the gap; visitor mode puts them back at 72 and 100.
                lblCompay.Top = 46
                CMBMain.Top = 43
                lblMerge.Top = 75
                DGVMerge.Top = 72
                lblCompay.Text = "Select Main Company"
                lblMerge.Text = "Select Companies to Merge"
                clsProcObj.PopulateComboBox(CMBMain, "SELECT [ExtCompanyId],[ExtCompanyName] FROM [dbo].[TBL_ExternalCompany] order by [ExtCompanyName]", "ExtCompanyName", "ExtCompanyId")
            Case "VISITOR"
                lblVistorCompany.Visible = True
                CMBVisitorCompany.Visible = True
                lblCompay.Top = 75
                CMBMain.Top = 72
                lblMerge.Top = 103
                DGVMerge.Top = 100
                lblCompay.Text = "Select Main Visitor"
                lblMerge.Text = "Select Visitors to Merge"
                ' Visitor mode only loads companies here; CMBMain stays empty until
                ' CMBVisitorCompany_SelectedIndexChanged fills it.
                clsProcObj.PopulateComboBox(CMBVisitorCompany, "SELECT [ExtCompanyId],[ExtCompanyName] FROM [dbo].[TBL_ExternalCompany]  order by [ExtCompanyName]", "ExtCompanyName", "ExtCompanyId")
        End Select

    End Sub

    Private Sub frm_Merge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 0 is "Company", so setting it raises CMBMerge_SelectedIndexChanged and the form
        ' opens in company mode with its list loaded.
        CMBMerge.SelectedIndex = 0
    End Sub

    Private Sub CMBVisitorCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMBVisitorCompany.SelectedIndexChanged
        ' -1 occurs while the list is cleared or rebound, and stops CLng from being applied to an
        ' empty SelectedValue.
        If CMBVisitorCompany.SelectedIndex = -1 Then Exit Sub
        Select Case CMBMerge.Text.ToUpper
            Case "VISITOR"
                ' Only the chosen company's visitors are listed, so visitors are only merged
                ' within one company.
                clsProcObj.PopulateComboBox(CMBMain, "SELECT [VisitorId],[VisitorName] FROM [dbo].[TBL_VisitorMaster] where  Companyid = " & CLng(CMBVisitorCompany.SelectedValue) & " Order by VisitorName", "VisitorName", "VisitorId")
            Case Else
        End Select
    End Sub

    Private Sub CMBMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMBMain.SelectedIndexChanged
        ' With no main record the grid is emptied, so nothing can be ticked against it.
        If CMBMain.SelectedIndex = -1 Or CMBMain.Text = "" Then
            DGVMerge.DataSource = Nothing
            Exit Sub
        End If
        Select Case CMBMerge.Text.ToUpper
            Case "COMPANY"
                ' Each row holds the id in column 0, an unticked Select bit in column 1, the name
                ' in column 2 and a hidden IsChanged flag. The main record is left out with <>, so
                ' it can never be merged into itself. The grid is rebuilt on every change of main
                ' record, so earlier ticks are lost.
                DGVMerge.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [ExtCompanyId],cast( 0 as bit) as [Select],[ExtCompanyName] as [Company Name],(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_ExternalCompany] where  ExtCompanyId <> " & CLng(CMBMain.SelectedValue) & " Order by ExtCompanyName").Tables(0)
            Case "VISITOR"
                DGVMerge.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [VisitorId],cast( 0 as bit) as [Select],[VisitorName],(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_VisitorMaster] where  companyid = " & CLng(CMBVisitorCompany.SelectedValue) & " and Visitorid <> " & CLng(CMBMain.SelectedValue) & " Order by VisitorName").Tables(0)
        End Select
        If DGVMerge.Columns.Count > 0 Then
            DGVMerge.Columns(0).Visible = False
            DGVMerge.Columns(1).Width = 25
            DGVMerge.Columns("IsChanged").Visible = False
        End If
        ' Combo and grid share the same name order, but the grid lacks the main row. For example,
        ' with 10 items and main at index 3, the grid has 9 rows and row 3 is the name just after
        ' main. The last index is skipped because that row would be past the end.
        If CMBMain.SelectedIndex > 0 And CMBMain.SelectedIndex <> CMBMain.Items.Count - 1 Then
            DGVMerge.CurrentCell = DGVMerge.Rows(CMBMain.SelectedIndex).Cells(1)
        End If
        Call FillLable()
    End Sub

    Private Sub DGVMerge_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVMerge.CellMouseDown
        ' The toggle runs before FillLable so the summary shows the new tick.
        SetSelect(sender, e.RowIndex, e.ColumnIndex)
        Call FillLable()
    End Sub
    ''' <summary>
    ''' Builds the summary from rows flagged IsChanged, in grid order. For example, ticking "acme
    ''' ltd" and "ACME LIMITED" with main "Acme" gives "Acme Ltd, Acme Limited will be merged into
    ''' ACME".
    ''' </summary>
    Private Sub FillLable()
        lblHelp.Text = ""
        For i As Integer = 0 To DGVMerge.Rows.Count - 1
            If DGVMerge("IsChanged", i).Value = True Then
                lblHelp.Text = lblHelp.Text & StrConv(DGVMerge(2, i).Value.ToString, VbStrConv.ProperCase) & ", "
            End If
        Next
        ' With nothing ticked the label stays empty, and the Substring below is never called with
        ' a negative length.
        If lblHelp.Text.Length <= 0 Then Exit Sub
        lblHelp.Text = lblHelp.Text.Substring(0, lblHelp.Text.Length - 2)
        lblHelp.Text = lblHelp.Text & " will be merged into " & CMBMain.Text.ToUpper
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Selected As String = "("
        Dim TickedCount As Integer = 0
        Dim TransactionDone As Boolean = False
        ' Captured before the merge because the reload at the end rebinds the combos.
        LastIndexForMerge = CMBMain.SelectedIndex
        LastIndexForVisitorsCompany = CMBVisitorCompany.SelectedIndex
        Try
            ' TickedCount here counts ticked rows, read from IsChanged rather than from the Select
            ' column.
            For i As Integer = 0 To DGVMerge.Rows.Count - 1
                If DGVMerge("IsChanged", i).Value = True Then TickedCount += 1
            Next
            If TickedCount <= 0 Then
                ' Index 0 is company mode, and each mode uses its own message key.
                MsgBox(IIf(CMBMerge.SelectedIndex = 0, clsFuncObj.GetErrorMsg("E221"), clsFuncObj.GetErrorMsg("E222")), MsgBoxStyle.Information)
                Exit Sub
            End If

            If MsgBox("All selected " & IIf(CMBMerge.SelectedIndex = 0, "Companies", "Visitors") & " will be merged into " & CMBMain.Text.ToUpper & "." & vbCrLf & "Confirm?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For i As Integer = 0 To DGVMerge.Rows.Count - 1
                    ' Ticking ids 12 and 15 builds "(12 , 15 , ". Trimming two characters and
                    ' adding ")" gives "(12 , 15 )", which is a valid IN list.
                    If DGVMerge("IsChanged", i).Value = True Then Selected += CLng(DGVMerge(0, i).Value) & " , "
                Next
                Selected = Selected.Substring(0, Selected.Length - 2) & ")"
                Select Case CMBMerge.Text.ToUpper
                    Case "COMPANY"
                        If Cnn.State <> ConnectionState.Open Then Cnn.Open()
                        Dim Trans As SqlTransaction
                        Trans = Cnn.BeginTransaction
                        Try
                            Dim ID As Object
                            ' The main company's existing address id is reused; if several rows
                            ' exist, the first value returned is used. If none exists, one is
                            ' inserted with the next id (max+1, or 1 on an empty table) and blank
                            ' text columns, so every repointed row gets an address on the main
                            ' company.
                            ID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select [AddressId] from  [TBL_CompanyAddresses] where [ExtCompanyId] =  " & CLng(CMBMain.SelectedValue))
                            If ID Is Nothing Then
                                Dim MasterID As Integer = -1
                                ID = SqlHelper.ExecuteScalar(Trans, CommandType.Text, "Select (isnull(max(AddressId),0)+1) as AddressId from tbl_CompanyAddresses")
                                SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "Insert into tbl_CompanyAddresses values(" & CLng(ID) & "," & CLng(CMBMain.SelectedValue) & ",'','','')")
                            End If

                            ' References must be repointed before the duplicates' addresses and
                            ' company rows are deleted below. The second update also catches rows
                            ' whose address belongs to a duplicate even when their company id does
                            ' not.
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "update TBL_Transaction set" & vbTab & " VisitorCompanyId  = " & CLng(CMBMain.SelectedValue) & " , VisitorCompanyAddressId = " & CLng(ID) & "  where VisitorCompanyId in " & Selected)
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "update TBL_Transaction set" & vbTab & " VisitorCompanyId  = " & CLng(CMBMain.SelectedValue) & " , VisitorCompanyAddressId = " & CLng(ID) & "  where VisitorCompanyAddressId in (Select AddressId  from TBL_CompanyAddresses where" & vbTab & "ExtCompanyId in " & Selected & ")")
                            ' Visitors of the duplicate companies move to the main company.
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "update TBL_VisitorMaster   set CompanyId =  " & CLng(CMBMain.SelectedValue) & " where CompanyId in " & Selected)
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "update TBL_GatePassIssue   set CompanyId =  " & CLng(CMBMain.SelectedValue) & ", CompanyAddID = " & CLng(ID) & "  where CompanyId in " & Selected)
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "delete TBL_CompanyAddresses where" & vbTab & "ExtCompanyId in " & Selected)
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "delete TBL_ExternalCompany where" & vbTab & "ExtCompanyId in " & Selected)
                            ' The commit comes only after all statements succeed; any exception
                            ' rolls the whole merge back.
                            Trans.Commit()
                            TransactionDone = True
                        Catch ex As Exception
                            Trans.Rollback()
                            MsgBox(ex.Message)
                        Finally
                            ' The connection is closed after both commit and rollback.
                            If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
                        End Try
                    Case "VISITOR"
                        If Cnn.State <> ConnectionState.Open Then Cnn.Open()
                        Dim Trans As SqlTransaction
                        Trans = Cnn.BeginTransaction
                        Try
                            ' Transactions and gate passes are repointed to the main visitor
                            ' before the duplicate visitor rows are deleted.
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "update TBL_Transaction set" & vbTab & " VisitorId  = " & CLng(CMBMain.SelectedValue) & "  where VisitorId in " & Selected)
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "update TBL_GatePassIssue set" & vbTab & " VisitorId  = " & CLng(CMBMain.SelectedValue) & "  where VisitorId in " & Selected)
                            SqlHelper.ExecuteNonQuery(Trans, CommandType.Text, "delete TBL_VisitorMaster   where  VisitorId in " & Selected)
                            Trans.Commit()
                            TransactionDone = True
                        Catch ex As Exception
                            Trans.Rollback()
                            MsgBox(ex.Message)
                        Finally
                            If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
                        End Try
                End Select
                ' TransactionDone is also False when the user confirmed but a statement failed and
                ' was rolled back.
                If TransactionDone Then
                    MsgBox(clsFuncObj.GetErrorMsg("H223"), MsgBoxStyle.Information)
                Else
                    MsgBox(clsFuncObj.GetErrorMsg("H224"), MsgBoxStyle.Critical)
                End If
            End If
            ' Runs whether or not the user confirmed, reloading the lists so deleted records
            ' disappear.
            CMBMerge_SelectedIndexChanged(sender, New System.EventArgs)
            ' The company combo is restored first, because in visitor mode its change refills
            ' CMBMain with that company's visitors.
            If LastIndexForVisitorsCompany <= CMBVisitorCompany.Items.Count - 1 Then
                CMBVisitorCompany.SelectedIndex = LastIndexForVisitorsCompany
            Else
                CMBVisitorCompany.SelectedIndex = CMBVisitorCompany.Items.Count - 1
            End If
            ' The position is restored by index, not by id, and clamped to the last item. For
            ' example, index 9 in a list shrunk to 7 items becomes 6. If earlier items were
            ' deleted, a different record may end up selected.
            If LastIndexForMerge <= CMBMain.Items.Count - 1 Then
                CMBMain.SelectedIndex = LastIndexForMerge
            Else
                CMBMain.SelectedIndex = CMBMain.Items.Count - 1
            End If
            CMBMain.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only clicks on column 1 of a data row count. The grid is ReadOnly, so the tick is flipped in
    ''' code, and Select and IsChanged are flipped together so they stay equal. sender is used
    ''' late-bound as the grid.
    ''' </summary>
    Private Sub SetSelect(ByVal sender As Object, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
        If RowIndex = -1 Or ColumnIndex <> 1 Then Exit Sub
        Try
            If sender(1, RowIndex).Value = True Then sender(1, RowIndex).Value = False Else sender(1, RowIndex).Value = True
            If sender("IsChanged", RowIndex).Value = False Then sender("IsChanged", RowIndex).Value = True Else sender("IsChanged", RowIndex).Value = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
