Imports System.Data.SqlClient

''' <summary>
''' Lets staff move external companies or visitors between a whitelist grid and a blacklist grid by
''' flipping IsBlackListed in TBL_ExternalCompany or TBL_VisitorMaster. CMBBlackList picks the mode,
''' and changing it reloads both grids through FillDataGrid; in Visitor mode CMBCompany is filled
''' first and narrows the visitor lists. Every loaded row has a hidden id in column 0, a Select tick
''' in column 1 and a hidden IsChanged flag, which SetSelect flips together on click. Add and Remove
''' hand one grid to UpdateData, which writes every flagged row in one transaction on the shared Cnn
''' and then reloads both grids.
''' </summary>
Public Class frm_BlackList
    ''' <summary>
    ''' Used only to fill CMBCompany when Visitor mode is chosen.
    ''' </summary>
    Dim clsProcObj As clsProcedures = New clsProcedures
#Region "Common events"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region
    Private Sub frm_BlackList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Moving from no selection to index 0 raises CMBBlackList_SelectedIndexChanged, so the
        ' form opens in Company mode with both grids already loaded.
        CMBBlackList.SelectedIndex = 0
        SetFocusOnEnter(Me)
    End Sub

    Private Sub CMBBlackList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMBBlackList.SelectedIndexChanged
        ' Clearing first means rows from the previous mode never stay on screen if the load below
        ' fails.
        Me.DGVBlackList.DataSource = Nothing
        Me.DGVNonBlackList.DataSource = Nothing
        Select Case CMBBlackList.Text.ToUpper()
            Case "COMPANY"
                Me.CMBCompany.Visible = False
                ' If CMBCompany had a selection, this reset raises
                ' CMBCompany_SelectedIndexChanged, which clears and reloads the grids before
                ' FillDataGrid runs again below.
                Me.CMBCompany.SelectedIndex = -1
                lblCompay.Visible = False
                lblnon.Text = "Whitelisted Company"
                lblBlacklist.Text = "Blacklisted Company"
                FillDataGrid()
            Case "VISITOR"
                Me.CMBCompany.Visible = True
                Me.CMBCompany.SelectedIndex = -1
                lblCompay.Visible = True
                lblnon.Text = "Whitelisted Visitor"
                lblBlacklist.Text = "Blacklisted Visitor"
                ' The union adds a pseudo company with id 0 named " <ALL> "; its leading space
                ' sorts it ahead of names starting with a letter or digit, so it normally sits at
                ' index 0, which FillDataGrid reads as "no company filter".
                clsProcObj.PopulateComboBox(CMBCompany, "SELECT [ExtCompanyId],[ExtCompanyName] FROM [dbo].[TBL_ExternalCompany]  union Select '0',' <ALL> 'order by [ExtCompanyName]", "ExtCompanyName", "ExtCompanyId")
        End Select
    End Sub

    Private Sub CMBCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMBCompany.SelectedIndexChanged
        ' FillDataGrid still runs on every change, so resetting the combo also reloads the grids.
        If Me.CMBCompany.SelectedIndex = -1 Then
            Me.DGVBlackList.DataSource = Nothing
            Me.DGVNonBlackList.DataSource = Nothing
        End If
        FillDataGrid()
    End Sub
    ''' <summary>
    ''' All queries return the same shape: id at column 0, a Select bit at column 1 that always
    ''' starts false, display columns, then an IsChanged bit. SetSelect and UpdateData depend on
    ''' that layout. A null IsBlackListed counts as whitelisted, so each row appears in exactly one
    ''' grid.
    ''' </summary>
    Private Sub FillDataGrid()
        Try
            Select Case CMBBlackList.Text.ToUpper()
                Case "COMPANY"
                    Me.DGVBlackList.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [ExtCompanyId],cast( 0 as bit) as [Select],[ExtCompanyName] as [Company Name],(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_ExternalCompany] where IsBlackListed = 'True' Order by ExtCompanyName").Tables(0)
                    Me.DGVNonBlackList.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [ExtCompanyId],cast( 0 as bit) as [Select],[ExtCompanyName] as [Company Name],(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_ExternalCompany] where IsBlackListed = 'False' or isblacklisted is null Order by ExtCompanyName").Tables(0)
                Case "VISITOR"
                    ' Index 0 is the <ALL> row, so no filter applies; any other index passes the
                    ' company id as @CompanyId. The inner join leaves visitors whose CompanyId
                    ' matches no company out of both grids.
                    If Me.CMBCompany.SelectedIndex = 0 Then
                        Me.DGVBlackList.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [VisitorId],cast( 0 as bit) as [Select],[VisitorName],ExtCompanyName as Company,(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_VisitorMaster] TV inner join TBL_ExternalCompany TE " & _
                                                               "on  TE.ExtCompanyId = TV.CompanyId where tv.isblacklisted = 'True' Order by VisitorName").Tables(0)
                        Me.DGVNonBlackList.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [VisitorId],cast( 0 as bit) as [Select],[VisitorName],ExtCompanyName as Company,(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_VisitorMaster] TV inner join TBL_ExternalCompany TE " & _
                                                                "on  TE.ExtCompanyId = TV.CompanyId where tv.isblacklisted = 'False' or tv.isblacklisted is null Order by VisitorName").Tables(0)
                    Else
                        Me.DGVBlackList.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [VisitorId],cast( 0 as bit) as [Select],[VisitorName] ,ExtCompanyName as Company,(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_VisitorMaster] TV inner join TBL_ExternalCompany TE " & _
                                                               "on  TE.ExtCompanyId = TV.CompanyId where tv.isblacklisted = 'True' and companyid = @CompanyId Order by VisitorName", New SqlParameter With {.ParameterName = "@CompanyId", .Value = CMBCompany.SelectedValue}).Tables(0)
                        Me.DGVNonBlackList.DataSource = SqlHelper.ExecuteDataset(Cnn.ConnectionString, CommandType.Text, "SELECT [VisitorId],cast( 0 as bit) as [Select],[VisitorName],ExtCompanyName as Company,(cast (0 as bit)) as IsChanged FROM [dbo].[TBL_VisitorMaster] TV inner join TBL_ExternalCompany TE " & _
                                                                "on  TE.ExtCompanyId = TV.CompanyId where (tv.isblacklisted = 'False'  or tv.isblacklisted is null) and companyid = @CompanyId Order by VisitorName", New SqlParameter With {.ParameterName = "@CompanyId", .Value = CMBCompany.SelectedValue}).Tables(0)
                    End If
                ' No known mode: grids stay empty and column setup is skipped.
                Case Else
                    Me.DGVBlackList.DataSource = Nothing
                    Me.DGVNonBlackList.DataSource = Nothing
                    Exit Sub
            End Select

            ' The id column is hidden but kept because UpdateData reads it; freezing columns 0 and
            ' 1 keeps the Select tick in view when the grid scrolls sideways.
            If Me.DGVBlackList.ColumnCount > 0 Then
                Me.DGVBlackList.Columns(0).Visible = False
                DGVBlackList.Columns(1).Width = 40
                Me.DGVBlackList.Columns(0).Frozen = True
                Me.DGVBlackList.Columns(1).Frozen = True
                Me.DGVBlackList.Columns("IsChanged").Visible = False
            End If
            If Me.DGVNonBlackList.ColumnCount > 0 Then
                Me.DGVNonBlackList.Columns(0).Visible = False
                DGVNonBlackList.Columns(1).Width = 40
                Me.DGVNonBlackList.Columns(0).Frozen = True
                Me.DGVNonBlackList.Columns(1).Frozen = True
                Me.DGVNonBlackList.Columns("IsChanged").Visible = False
            End If

            Me.DGVNonBlackList.ClearSelection()
            Me.DGVBlackList.ClearSelection()

        Catch ex As Exception
            ' Errors are only shown, so a grid assigned before the failure keeps its rows; for
            ' example, the blacklist grid can be filled while the whitelist grid stays empty.
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub DGVNonBlackList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVNonBlackList.CellMouseDown
        SetSelect(sender, e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub DGVBlackList_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVBlackList.CellMouseDown
        SetSelect(sender, e.RowIndex, e.ColumnIndex)
    End Sub
    ''' <summary>
    ''' Shared by both grids; sender is used late-bound, so sender(column, row) resolves to the
    ''' DataGridView's default Item property. The grids are read-only, so ticking happens here
    ''' rather than by cell editing.
    ''' </summary>
    Private Sub SetSelect(ByVal sender As Object, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
        ' Header clicks (row -1) and clicks outside the Select column are ignored.
        If RowIndex = -1 Or ColumnIndex <> 1 Then
            Exit Sub
        End If

        Try

            ' Select and IsChanged flip together, so they always match: one click makes both True,
            ' a second click makes both False and UpdateData then skips the row.
            If sender(1, RowIndex).Value = True Then
                sender(1, RowIndex).Value = False
            Else
                sender(1, RowIndex).Value = True
            End If
            If sender("IsChanged", RowIndex).Value = False Then
                sender("IsChanged", RowIndex).Value = True
            Else
                sender("IsChanged", RowIndex).Value = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ticked rows of the whitelist grid are written as blacklisted; only this grid's flags are
    ''' read.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        UpdateData(DGVNonBlackList, True)
    End Sub

    ''' <summary>
    ''' The reverse of Add: ticked rows of the blacklist grid are written as not blacklisted.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        UpdateData(DGVBlackList, False)
    End Sub
    ''' <summary>
    ''' ToUpadteValue is concatenated as the text 'True' or 'False', the same literals FillDataGrid
    ''' compares against. The id goes in as a parameter. Cnn is opened here and always closed in
    ''' Finally.
    ''' </summary>
    Private Sub UpdateData(ByVal UpdatedDGV As DataGridView, ByVal ToUpadteValue As Boolean)
        Select Case CMBBlackList.Text.ToUpper()
            Case "COMPANY"
                If Cnn.State <> ConnectionState.Open Then Cnn.Open()
                Dim trn As SqlTransaction = Cnn.BeginTransaction
                Try
                    Dim i As Integer
                    ' With no row flagged, the loop writes nothing, the empty transaction commits
                    ' and the reload clears the grids.
                    For i = 0 To UpdatedDGV.Rows.Count - 1
                        If UpdatedDGV.Item("IsChanged", i).Value = True Then
                            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, "update TBL_ExternalCompany" & " set IsBlackListed = '" & ToUpadteValue & "' where ExtCompanyId = @Id", New SqlParameter With {.ParameterName = "@Id", .Value = UpdatedDGV.Item("ExtCompanyId", i).Value})
                        End If
                    Next
                    trn.Commit()
                    ' Reloading after commit moves the updated rows to the other grid and resets
                    ' every Select and IsChanged flag to false.
                    FillDataGrid()
                Catch ex As Exception
                    ' One failing row undoes all rows; the grids are not reloaded, so the ticks
                    ' stay in place for a retry.
                    trn.Rollback()
                    MsgBox(ex.Message)
                Finally
                    If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
                End Try
            ' Same steps as Company mode, but on TBL_VisitorMaster by VisitorId; the reload keeps
            ' the current company filter.
            Case "VISITOR"
                If Cnn.State <> ConnectionState.Open Then Cnn.Open()
                Dim trn As SqlTransaction = Cnn.BeginTransaction
                Try
                    Dim i As Integer
                    For i = 0 To UpdatedDGV.Rows.Count - 1
                        If UpdatedDGV.Item("IsChanged", i).Value = True Then
                            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, "update TBL_VisitorMaster" & " set IsBlackListed = '" & ToUpadteValue & "' where VisitorId = @Id", New SqlParameter With {.ParameterName = "@Id", .Value = UpdatedDGV.Item("VisitorId", i).Value})
                        End If
                    Next
                    trn.Commit()
                    FillDataGrid()
                Catch ex As Exception
                    trn.Rollback()
                    MsgBox(ex.Message)
                Finally
                    If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
                End Try
            ' Any reset to Company mode raised here is undone by clearing both grids afterwards,
            ' and Exit Sub skips the focus call.
            Case Else
                Me.CMBBlackList.SelectedIndex = 0
                Me.DGVBlackList.DataSource = Nothing
                Me.DGVNonBlackList.DataSource = Nothing
                Exit Sub

        End Select

        ' Reached after both success and failure, so focus returns to the mode selector either
        ' way.
        Me.CMBBlackList.Focus()
    End Sub
End Class
