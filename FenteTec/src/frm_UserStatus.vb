Imports System.Data
Imports System.Data.SqlClient

Public Class frm_UserStatus

    Dim clsProcObj As clsProcedures = New clsProcedures
    Dim NewValue As Boolean
    Dim Oldvalue As Boolean

    ''' <summary>
    ''' RefreshGrid runs before the SelectedIndex resets, so the first load filters on whatever each
    ''' combo holds right after filling, while cmbstatus still has index -1 and adds no status
    ''' filter.
    ''' </summary>
    Private Sub frm_UserStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillField()
        RefreshGrid()
        cmbDepartment.SelectedIndex = 0
        cmbPersonTomeet.SelectedIndex = 0
        cmbDesignation.SelectedIndex = 0
        cmbstatus.SelectedIndex = 0
        CALVAVEXLib.SetFocusOnEnter(Me)
    End Sub
    Private Sub FillField()

        ' Each list query unions a row with value 0 and text '< ALL >' as the no-filter choice;
        ' RefreshGrid recognises that choice by its text, not by the value 0.
        clsProcObj.PopulateComboBox(cmbPersonTomeet, "Select UserId, UserName from tbl_Users union  select 0, '< ALL >' Order by UserName", "UserName", "UserId")
        clsProcObj.PopulateComboBox(cmbDepartment, "Select Distinct CategoryId,CategoryName from tbl_Categories where categorytype = 'Department' and  CategoryName is not null and CategoryName <> '' union Select 0, '< ALL >' order by CategoryName", "CategoryName", "CategoryId")
        clsProcObj.PopulateComboBox(cmbDesignation, "Select Distinct CategoryId,CategoryName from tbl_Categories where categorytype = 'Designation' union select 0, '< ALL >' order by CategoryName", "CategoryName", "CategoryId")


    End Sub
    Private Sub RefreshGrid()

        Dim DS As DataSet
        Dim strquery As String = ""

        ' The employee filter matches on the displayed name with single quotes doubled, so O'Neil
        ' is sent as O''Neil.
        If Not cmbPersonTomeet.Text.ToLower = "< all >" Then
            strquery = strquery & " and UserName = '" & cmbPersonTomeet.Text.Replace("'", "''") & "' "
        End If

        If Not cmbDepartment.Text.ToLower = "< all >" Then
            ' Department and designation filters use the selected id, not the shown name.
            strquery = strquery & " and TU.DepartmentId = " & cmbDepartment.SelectedValue & " "
        End If

        If Not cmbDesignation.Text.ToLower = "< all >" Then
            strquery = strquery & " and TU.DesignationId = " & cmbDesignation.SelectedValue & " "
        End If
        ' Index 1 maps to 'True' and index 2 to 'False'; index 0 (< ALL >) and -1 add no
        ' condition.
        If cmbstatus.SelectedIndex > 0 Then
            strquery = strquery & " and isActive = '" & IIf(cmbstatus.SelectedIndex = 1, "True", "False") & "' "
        End If

        ' User id 1 is always left out. Column order matters: UserID at 0 and Status at 1 are used
        ' by position below and in SetSelect. IsChanged starts as 0 on every row and tracks
        ' unsaved toggles.
        DS = SqlHelper.ExecuteDataset(CALVAVEXLib.Cnn.ConnectionString, CommandType.Text, "Select UserID, IsActive as [Status],UserName as [Login Name],EmpFullName [Employee Name],TDE.CategoryName as Designation,TD.CategoryName as Department,(case when IsActive = 1 then 'Active' else 'Inactive' end)  as [Active/Inactive],(cast (0 as bit)) as IsChanged  from tbl_Users TU Left outer join	TBL_Categories TD on  TD.CategoryID = TU.DepartmentId Left outer join	TBL_Categories TDE on  TDE.CategoryID = TU.DesignationId where userid <> 1 " & strquery & " order by Username")

        DGVMastUser.DataSource = DS.Tables(0)
        ' Every column is read-only, so a status only changes through SetSelect setting values in
        ' code.
        For I As Integer = 0 To DGVMastUser.Columns.Count - 1
            DGVMastUser.Columns(I).ReadOnly = True
        Next

        SetCellColor()
        DGVMastUser.ClearSelection()

        If DGVMastUser.ColumnCount > 0 Then
            DGVMastUser.Columns("IsChanged").Visible = False
            DGVMastUser.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            DGVMastUser.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DGVMastUser.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DGVMastUser.Columns("Active/Inactive").AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        End If

        ' UserID is hidden only when rows came back; it stays in the grid because Save reads it.
        If DGVMastUser.Rows.Count > 0 Then
            DGVMastUser.Columns(0).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Every mouse-down goes to SetSelect, which ignores all cells except the Status column.
    ''' </summary>
    Private Sub DGVMastUser_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVMastUser.CellMouseDown
        SetSelect(sender, e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The transaction is bound to the shared connection, and SqlHelper runs each update
        ' through it.
        If Not CALVAVEXLib.Cnn.State = ConnectionState.Open Then CALVAVEXLib.Cnn.Open()
        Dim tr As System.Data.SqlClient.SqlTransaction = CALVAVEXLib.Cnn.BeginTransaction

        Try
            ' Only rows flagged IsChanged are written. A row toggled to off sends IsActive =
            ' 'False' for that row's UserID.
            For iFor As Integer = 0 To DGVMastUser.Rows.Count - 1
                If DGVMastUser.Item("IsChanged", iFor).Value = True Then
                    SqlHelper.ExecuteNonQuery(tr, CommandType.Text, "update tbl_users set IsActive = '" & DGVMastUser.Item("Status", iFor).Value & "' where userid = " & DGVMastUser.Item("UserID", iFor).Value)
                End If
            Next
            tr.Commit()

        Catch ex As Exception
            ' After any failure, none of the updates are kept. The message is shown, and the form
            ' still closes, so the pending toggles are lost.
            tr.Rollback()
            MsgBox(ex.Message)
        Finally
            If Not CALVAVEXLib.Cnn.State = ConnectionState.Closed Then CALVAVEXLib.Cnn.Close()
        End Try
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub SetSelect(ByVal sender As Object, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
        ' RowIndex -1 is a header click, such as a sort click. Column 1 is Status, so clicks
        ' elsewhere do nothing.
        If RowIndex = -1 Or Not ColumnIndex = 1 Then Exit Sub
        Try
            ' The bit and its Active/Inactive text are flipped together so the visible text
            ' matches what Save writes.
            If sender("Status", RowIndex).Value = True Then
                sender("Status", RowIndex).Value = False
                sender("Active/Inactive", RowIndex).Value = "Inactive"
                sender.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Orange
            Else
                sender("Status", RowIndex).Value = True
                sender("Active/Inactive", RowIndex).Value = "Active"
                sender.Rows(RowIndex).DefaultCellStyle.ForeColor = Color.Green
            End If

            ' IsChanged flips on each toggle, so clicking a row twice leaves it unflagged and Save
            ' skips it.
            If DGVMastUser.Item("IsChanged", RowIndex).Value = False Then
                DGVMastUser.Item("IsChanged", RowIndex).Value = True
            Else
                DGVMastUser.Item("IsChanged", RowIndex).Value = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Colours are reapplied after a sort, because the rows are recoloured by their Status value.
    ''' </summary>
    Private Sub DGVMastUser_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGVMastUser.Sorted
        SetCellColor()
    End Sub

    ''' <summary>
    ''' CellMouseUp follows CellMouseDown, so the Orange set by SetSelect is soon replaced by
    ''' DarkOrange here.
    ''' </summary>
    Private Sub DGVMastUser_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVMastUser.CellMouseUp
        SetCellColor()
    End Sub
    Private Sub SetCellColor()
        ' An empty grid returns early, before any Status cell is read.
        If DGVMastUser.RowCount <= 0 Then Exit Sub
        For I As Integer = 0 To DGVMastUser.Rows.Count - 1
            If DGVMastUser.Item("Status", I).Value = True Then
                DGVMastUser.Rows(I).DefaultCellStyle.ForeColor = Color.Green
            Else
                DGVMastUser.Rows(I).DefaultCellStyle.ForeColor = Color.DarkOrange
            End If
        Next
    End Sub

End Class
