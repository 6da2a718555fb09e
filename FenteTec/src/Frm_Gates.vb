Option Compare Text
Imports System.Data.SqlClient
''' <summary>
''' The code-behind for the gate editor. The public fields intRowId and blnAllowModify are read in
''' Load, so they must be set before the form is shown. The shared blnNewRec flag picks add or edit
''' mode both in Load and in btnSave_Click.
''' </summary>
Public Class Frm_Gates
    Public intRowId As Integer
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    Dim blnComboClicked As Boolean = False
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' Filter criteria captured in Load from the form caption, then reused by DeleteTheRecord to
    ''' refresh the main grid. DeleteTheRecord therefore relies on Load having run.
    ''' </summary>
    Dim strCriteria As String

    ''' <summary>
    ''' Runs last in Load, after all three grids are filled. In the designer's page order (Gate
    ''' Users, Visitor Transaction, Vehicle Transaction Fields), index 2 is the vehicle-fields page.
    ''' </summary>
    Private Sub SetFormRights()
        If blnRelease = True And blnVehicleMod = False Then
            tabGates.TabPages.RemoveAt(2)
        End If
    End Sub

    ''' <summary>
    ''' Checks fields in screen order and stops at the first failure: it shows that message, focuses
    ''' the control and returns False. The NumericUpDown keeps its default range of 0 to 100, so
    ''' rejecting 0 means a saved sequence is 1 to 100.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        If Trim(txtGateName.Text) = "" Or IsDBNull(Trim(txtGateName.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("H206"), MsgBoxStyle.Information, strGlbApplicationName)
            txtGateName.Focus()
            Return False
        ElseIf IsDBNull(cmbGateType.Text.Trim) = True Or cmbGateType.Text.Trim = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("H207"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbGateType.Focus()
            Return False
        ElseIf Trim(txtVehicleTransaction.Text) = "" Or IsDBNull(Trim(txtVehicleTransaction.Text)) Then
            MsgBox(clsFuncObj.GetErrorMsg("H208"), MsgBoxStyle.Information, strGlbApplicationName)
            txtVehicleTransaction.Focus()
            Return False
        ElseIf nmGateSeq.Value = 0 Or nmGateSeq.Text = "" Then
            MsgBox(clsFuncObj.GetErrorMsg("H209"), MsgBoxStyle.Information, strGlbApplicationName)
            nmGateSeq.Focus()
            Return False
        Else
            ' Rejects duplicate vehicle-field sequences. Each selected row with a Sequence (column
            ' 4) other than blank or "0" is compared with every other row, selected or not.
            ' Example: row 0 is selected with "2" and row 3 is unselected with "2", so the check
            ' fails. Rows left at "" or "0" may repeat freely.
            With dtgGateTransactions
                For Row As Integer = 0 To .Rows.Count - 1
                    If Convert.ToBoolean(.Item(1, Row).Value) = True Then
                        If (Convert.ToString(.Item(4, Row).Value) <> "") And (Convert.ToString(.Item(4, Row).Value) <> "0") Then
                            For col As Integer = 0 To .Rows.Count - 1
                                If Row <> col Then
                                    If (Convert.ToString(.Item(4, col).Value) <> "") And (Convert.ToString(.Item(4, col).Value) <> "0") Then
                                        If Convert.ToString(.Item(4, Row).Value) = Convert.ToString(.Item(4, col).Value) Then
                                            MsgBox(clsFuncObj.GetErrorMsg("H210"), MsgBoxStyle.Critical, strGlbApplicationName)
                                            dtgGateTransactions.Focus()
                                            Return False
                                        End If
                                    End If
                                End If
                            Next col
                        End If
                    End If
                Next Row
            End With
            Return True
        End If
    End Function

    ''' <summary>
    ''' In add mode every list is filled with Select = 0 and a blank Action and Sequence. In edit
    ''' mode union queries mark the gate's existing links with 1. A failure in the edit path shows
    ''' the message and leaves before Forms.Add and SetFormRights.
    ''' </summary>
    Private Sub Frm_Gates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlMessage.Visible = False
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)
        If blnNewRec = True Then
            FillVisitorTransactions("SELECT DISTINCT TranID AS 'Sr.No',CAST(0 as BIT) AS 'Select',TranName as 'Transaction Name' FROM TBL_TransactionList ORDER BY TranID")
            FillVehicleTransactions("SELECT FieldID AS 'Sr.No',CAST(0 as BIT) AS 'Select',Caption AS 'Transaction Field','' AS 'Action','' AS 'Sequence' FROM TBL_VehicleFieldList ORDER BY FieldID")
            cmbGateType.SelectedIndex = -1
            txtGateName.Text = Nothing
            FillUsers("Select UserId,cast(0 as bit) as 'checked', EmpFullName from tbl_Users where isgateuser = 1 order by EmpFullName")
        Else
            tabGates.Enabled = True
            Try
                ' The first half returns this gate's transactions with Select 1. The second
                ' returns every other transaction with Select 0, so each transaction appears once.
                FillVisitorTransactions("(SELECT GT.TranID AS 'Sr.No',CAST(1 AS BIT) AS 'Select',TL.TranName AS 'Transaction Name' FROM TBL_GateTransaction GT LEFT OUTER JOIN TBL_TransactionList TL ON GT.TranID = TL.TranID " & _
                    "WHERE GT.GateID = " & intRowId & ") UNION (SELECT TL.TranID AS 'Sr.No',CAST(0 AS BIT) AS 'Select',TL.TranName AS 'Transaction Name' FROM TBL_TransactionList TL " & _
                    "WHERE TL.TranID NOT IN (SELECT GT.TranID FROM TBL_GateTransaction GT WHERE GT.GateID = " & intRowId & "))")


                ' Stored action letters are expanded to the combo texts that
                ' FillVehicleTransactions offers. Sequence is cast to nvarchar so it matches the
                ' string items of the Seq combo. Unlinked fields get '0'.
                FillVehicleTransactions("(SELECT VTF.FieldID AS 'Sr.No',CAST(1 AS BIT) AS 'Select',VFL.Caption AS 'Transaction Field',case VTF.Action when 'E' then 'Enter' when 'B' then 'Both - Enter & Verify' When 'V' then 'Verify' when 'D' then 'Display' else '' end AS 'Action',Cast(isnull(VTF.Seq,'0') as nvarchar(2)) AS 'Sequence' FROM TBL_VehicleTransactionFields VTF " & _
                                        "LEFT OUTER JOIN TBL_VehicleFieldList VFL ON VTF.FieldID = VFL.FieldID WHERE VTF.GateID = " & intRowId & ") UNION (SELECT VFL.FieldID AS 'Sr.No',CAST(0 AS BIT) AS 'Select',VFL.Caption AS 'Transaction Field','' AS 'Action','0' AS 'Sequence' FROM TBL_VehicleFieldList VFL " & _
                                        "WHERE VFL.FieldID NOT IN (SELECT VTF.FieldID FROM TBL_VehicleTransactionFields VTF WHERE VTF.GateID = " & intRowId & "))")

                Dim loDS As New DataSet
                Dim Dtb As DataTable
                ' If no gate row exists, Rows(0) throws and the Catch below reports it.
                loDS = clsFuncObj.GetDataset("SELECT G.GateID, G.GateName, G.GateTransaction,G.GateSeq,G.GateType,g.InstalledCardScan FROM TBL_Gates G WHERE G.GateID =" & intRowId)
                Dtb = loDS.Tables(0)
                txtGateName.Text = IIf(IsDBNull(Dtb.Rows(0).Item("GateName")), "", Dtb.Rows(0).Item("GateName"))
                cmbGateType.Text = IIf(IsDBNull(Dtb.Rows(0).Item("GateType")), "", Dtb.Rows(0).Item("GateType"))
                txtVehicleTransaction.Text = IIf(IsDBNull(Dtb.Rows(0).Item("GateTransaction")), "", Dtb.Rows(0).Item("GateTransaction"))
                ' Assigning a value outside the 0–100 range throws, and the same Catch handles it.
                nmGateSeq.Value = clsFuncObj.Nvl(Dtb.Rows(0).Item("GateSeq"))
                chkInstalled.Checked = IIf(IsDBNull(Dtb.Rows(0).Item("InstalledCardScan")), 0, Dtb.Rows(0).Item("InstalledCardScan"))
                Dtb = Nothing

                ' Users not linked to this gate get 0 and linked users get 1. The ORDER BY sorts
                ' the whole union. The column aliases differ from the add-mode query, which is
                ' harmless because FillUsers uses column positions only.
                FillUsers("SELECT DISTINCT U.UserId, CAST(0 AS BIT) AS 'Select', U.EmpFullName AS 'Employee Name' FROM TBL_Users U WHERE U.IsGateUser = 1 AND U.UserId NOT IN (SELECT DISTINCT GU.UserId FROM TBL_GateUser GU,TBL_Users U WHERE U.UserId = GU.UserId AND GU.GateID = " & intRowId & " ) UNION " & _
                        "  SELECT DISTINCT GU.UserId,CAST(1 AS BIT) AS 'Select', U.EmpFullName AS 'Employee Name' FROM TBL_GateUser GU, TBL_Users U WHERE U.UserId = GU.UserId AND U.IsGateUser = 1 AND GU.GateId =" & intRowId & " ORDER BY U.EmpFullName")

                loDS.Dispose()
                loDS = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try
            ' Read-only mode: the record is shown but Save stays disabled.
            If blnAllowModify = False Then btnSave.Enabled = False
        End If
        Forms.Add(Me)
        SetFormRights()
    End Sub

    ''' <summary>
    ''' Binds the first result table. Column 0 (the user ID) is hidden, column 1 is the check box
    ''' and column 2 is the read-only name. Queries passed here must keep that column order, because
    ''' SaveGateUsers receives this grid.
    ''' </summary>
    Private Sub FillUsers(ByVal strSql As String)
        Dim FillSet As New DataSet
        Try
            FillSet = clsFuncObj.GetDataset(strSql)
            dtgUsers.DataSource = FillSet.Tables(0)
            dtgUsers.Columns(0).Visible = False
            dtgUsers.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dtgUsers.Columns(2).ReadOnly = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike FillUsers, this method has no Try, so query errors reach the caller. Only the check
    ''' box column stays editable. The ID in column 0 is what SaveGateTransactions inserts.
    ''' </summary>
    Private Sub FillVisitorTransactions(ByVal strSql As String)
        Dim FillSet As New DataSet
        FillSet = clsFuncObj.GetDataset(strSql)
        With dtgTransactions
            .DataSource = FillSet.Tables(0)
            .Columns(0).ReadOnly = True
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns(2).ReadOnly = True
        End With
        FillSet.Dispose()
        FillSet = Nothing
    End Sub

    ''' <summary>
    ''' Columns are rebuilt on every call so that Action and Sequence become combo boxes. Each
    ''' DataPropertyName must equal a column alias used by the Load and SelectDeselectAll queries.
    ''' </summary>
    Private Sub FillVehicleTransactions(ByVal strSql As String)
        Dim FillSet As New DataSet
        FillSet = clsFuncObj.GetDataset(strSql)
        With dtgGateTransactions
            .Columns.Clear()
            Dim colSRNo As New DataGridViewTextBoxColumn
            colSRNo.HeaderText = "Sr.No"
            colSRNo.Name = "Sr.No"
            colSRNo.DataPropertyName = "Sr.No"
            .Columns.Add(colSRNo)

            Dim colCheck As New DataGridViewCheckBoxColumn
            colCheck.HeaderText = "Select"
            colCheck.Name = "Select"
            colCheck.DataPropertyName = "Select"
            .Columns.Add(colCheck)

            Dim colTranField As New DataGridViewTextBoxColumn
            colTranField.HeaderText = "Transaction Field"
            colTranField.Name = "TranField"
            colTranField.DataPropertyName = "Transaction Field"
            .Columns.Add(colTranField)

            Dim ColCom As New DataGridViewComboBoxColumn
            ColCom.HeaderText = "Action"
            ColCom.Name = "Action"
            ColCom.DataPropertyName = "Action"
            ' Splitting on "|" yields a leading empty item, so a blank action is valid.
            ' SaveVehicleTransactions stores the first letter: Both becomes B, Enter E, Verify V
            ' and Display D, the letters the Load query expands.
            ColCom.Items.AddRange("|Both - Enter & Verify|Enter|Verify|Display".Split("|"c))
            .Columns.Add(ColCom)

            Dim lstrFld As String
            ' The sequence choices are "", "0", then 1 to N, where N is the number of vehicle
            ' fields. Example: with 3 fields the string "|0|1|2|3" gives the items "", "0", "1",
            ' "2" and "3".
            Dim intRow As Integer = clsFuncObj.getRecordCount("Select Count(*) From TBL_VehicleFieldList")
            lstrFld = "|0"
            For i As Integer = 1 To intRow
                lstrFld = lstrFld & "|" & i
            Next

            Dim ColSeq As New DataGridViewComboBoxColumn
            ColSeq.HeaderText = "Seq"
            ColSeq.Name = "Sequence"
            ColSeq.DataPropertyName = "Sequence"
            ' The cells are typed as strings so the '0' or '2' text from the queries matches an
            ' item.
            ColSeq.ValueType = System.Type.GetType("System.String")
            ColSeq.Items.AddRange(lstrFld.Split("|"c))
            .Columns.Add(ColSeq)

            ' The columns are added before binding, so the table fills them through
            ' DataPropertyName.
            .DataSource = FillSet.Tables(0)
            .Columns(0).ReadOnly = True
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns(2).ReadOnly = True
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        End With
        FillSet.Dispose()
        FillSet = Nothing
    End Sub

    ''' <summary>
    ''' Clears any message shown in the bottom panel once the user leaves the gate name.
    ''' </summary>
    Private Sub txtGatename_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGateName.LostFocus
        pnlMessage.Visible = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateControls() = False Then
            Exit Sub
        Else
            Dim Msg As Boolean
            ' The command uses the shared connection Cnn, which is closed right after the call.
            ' Output parameters can still be read once ExecuteNonQuery has returned.
            OpenConnection()
            Dim Cmd As New SqlClient.SqlCommand("usp_InsertGates", Cnn)
            Cmd.CommandType = CommandType.StoredProcedure
            Try
                With Cmd.Parameters
                    Dim ErrMsg As New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    ErrMsg.Value = "-1"
                    ErrMsg.Direction = ParameterDirection.Output
                    .Add(ErrMsg)

                    ErrMsg = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    ErrMsg.Value = 5
                    ErrMsg.Direction = ParameterDirection.Output
                    .Add(ErrMsg)

                    ErrMsg = New SqlParameter("@RETURNID", SqlDbType.Int, 4)
                    ErrMsg.Value = 5
                    ErrMsg.Direction = ParameterDirection.Output
                    .Add(ErrMsg)
                    ' "0" as the gate ID plus mode "A" signals a new gate. Otherwise the ID plus
                    ' "M" updates the existing one.
                    .Add(New SqlParameter("@uspGateId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "0", intRowId)
                    .Add(New SqlParameter("@uspGateName", SqlDbType.VarChar, 20)).Value = txtGateName.Text.Trim
                    .Add(New SqlParameter("@uspGateTransaction", SqlDbType.VarChar, 50)).Value = txtVehicleTransaction.Text.Trim
                    .Add(New SqlParameter("@uspGateSeq", SqlDbType.Int, 4)).Value = nmGateSeq.Value
                    ' varchar(5) holds the longest list item, "Entry".
                    .Add(New SqlParameter("@uspGateType", SqlDbType.VarChar, 5)).Value = cmbGateType.Text.Trim
                    .Add(New SqlParameter("@uspInstalled", SqlDbType.Bit)).Value = chkInstalled.Checked
                    .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "A", "M")
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
            Try
                Cmd.ExecuteNonQuery()
                Cnn.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
            Try
                ' Child rows are written whenever @RETURNID comes back non-null, before
                ' @RETURNVALUE is checked. Users, visitor transactions and vehicle fields are each
                ' replaced by delete then insert.
                If Not IsDBNull(Cmd.Parameters("@RETURNID").Value) Then
                    clsProcObj.SaveGateUsers(Cmd.Parameters("@RETURNID").Value, dtgUsers, False, blnNewRec)
                    SaveGateTransactions(Cmd.Parameters("@RETURNID").Value)
                    ' save vehicle trans all selected fields
                    SaveVehicleTransactions(Cmd.Parameters("@returnid").Value)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
            Try
                ' 0 means success. The shared blnNewRec is cleared so later forms start in edit
                ' mode, and the form unregisters and closes. -9 shows the procedure's message and
                ' keeps the form open. Any other value shows nothing.
                If Cmd.Parameters("@RETURNVALUE").Value = 0 Then
                    Msg = True
                    blnNewRec = False
                    Forms.Remove(Me)
                    Close()
                ElseIf Cmd.Parameters("@RETURNVALUE").Value = -9 Then
                    MsgBox(Cmd.Parameters("@frmErrorMessage").Value.ToString(), MsgBoxStyle.Critical, strGlbApplicationName)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Forms.Remove(Me)
                Exit Sub
            End Try
        End If
        ' Reached after every non-failing save, including one that just closed the form. It
        ' refreshes the main list and reapplies rights on any open grid form through a late-bound
        ' call.
        clsProcObj.ShowMainGridFrom("Gates", clsFuncObj.GetFilterCriteria(Me.Text), "")
        For Each loFrm As Object In Forms
            If UCase(loFrm.name) = "FRM_MASTERGRID" Then
                loFrm.SetFormUserRights("Gates")
            End If
        Next
    End Sub

    Private Sub SaveVehicleTransactions(ByVal intTranID As Integer)
        Dim flag As String
        Try
            clsProcObj.ExecuteSQL("delete from TBL_VehicleTransactionFields where GateID = " & intTranID)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        For intRow As Integer = 0 To dtgGateTransactions.Rows.Count - 1
            Try
                If dtgGateTransactions.Item(1, intRow).Value = True Then
                    flag = ""
                    ' A blank or null action stores ''. Example: "Verify" stores 'V'.
                    If IsDBNull(dtgGateTransactions.Item(3, intRow).Value) = True Or dtgGateTransactions.Item(3, intRow).Value.ToString() = "" Then
                        flag = ""
                    Else
                        flag = dtgGateTransactions.Item(3, intRow).Value.ToString().Substring(0, 1)
                    End If
                    ' The row of a gate: gate, field, action, sequence.
                    clsProcObj.ExecuteSQL("insert into TBL_VehicleTransactionFields (GateID,FieldID,Action,Seq) values(" & intTranID & "," & dtgGateTransactions.Item(0, intRow).Value & ",'" & flag & "'," & dtgGateTransactions.Item(4, intRow).Value & ")")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same delete-then-insert pattern as the vehicle fields: one row of gate ID and transaction ID
    ''' per checked row of dtgTransactions.
    ''' </summary>
    Private Sub SaveGateTransactions(ByVal intGateId As Integer)
        Try
            clsProcObj.ExecuteSQL("Delete from tbl_GateTransaction where GateId = " & intGateId)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
        For intRow As Integer = 0 To dtgTransactions.Rows.Count - 1
            Try
                If dtgTransactions.Item(1, intRow).Value = True Then
                    clsProcObj.ExecuteSQL("Insert into tbl_GateTransaction values(" & intGateId & "," & dtgTransactions.Item(0, intRow).Value & ")")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Refuses the delete with message E07 if the gate has users, visitor transactions or vehicle
    ''' fields. It also refuses while tbl_vehicletransactionvalue holds any row at all, whatever its
    ''' gate. Otherwise child tables are cleared before TBL_Gates, and the main grid is refreshed.
    ''' </summary>
    Public Sub DeleteTheRecord()
        If clsFuncObj.getRecordCount("SELECT COUNT(UserId) FROM tbl_GateUser WHERE GateID =" & intRowId) > 0 Or _
            clsFuncObj.getRecordCount("SELECT COUNT(GateID) FROM tbl_GateTransaction WHERE GateID =" & intRowId) > 0 Or _
            clsFuncObj.getRecordCount("SELECT COUNT(GateID) FROM TBL_VehicleTransactionFields WHERE GateID =" & intRowId) > 0 Or _
            clsFuncObj.getRecordCount("SELECT COUNT(*) FROM tbl_vehicletransactionvalue") > 0 Then

            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
        Else
            clsProcObj.ExecuteSQL("DELETE FROM tbl_GateTransaction WHERE GateID =" & intRowId)
            clsProcObj.ExecuteSQL("DELETE FROM TBL_VehicleTransactionFields WHERE GateID =" & intRowId)
            clsProcObj.ExecuteSQL("DELETE FROM TBL_GateUser WHERE GateID =" & intRowId)
            clsProcObj.ExecuteSQL("DELETE FROM TBL_Gates WHERE GateID =" & intRowId)
            clsProcObj.ShowMainGridFrom("Gates", strCriteria, "")
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview is on in the designer, so this handler sees keys pressed in any child control
    ''' first.
    ''' </summary>
    Private Sub Frm_Gates_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Me.ActiveControl.Name <> "dtgUsers" Or Me.ActiveControl.Name <> "flexTransactions" Or Me.ActiveControl.Name <> "flexGateTransactions" Then
            clsProcObj.GoToNextControl(e)
        End If
    End Sub

    Private Sub Frm_Gates_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Forms.Remove(Me)
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        SelectDeselectAll(sender, True)
    End Sub
    ''' <summary>
    ''' Picks the grid by the active control's name; Option Compare Text makes the comparison
    ''' case-insensitive. The whole grid is requeried with every Select set to 1 or 0. For vehicle
    ''' fields this also resets Action and Sequence to blank, discarding edits made in the grid.
    ''' </summary>
    Private Sub SelectDeselectAll(ByVal sender As Object, ByVal blnSelectAll As Boolean)
        If Me.ActiveControl.Name = "dtgUsers" Then
            If blnSelectAll = True Then
                FillUsers("SELECT UserId,CAST(1 AS BIT) AS 'Select', EmpFullName AS 'Employee Name' FROM TBL_Users WHERE IsGateUser = 1 ORDER BY EmpFullName")
            Else
                FillUsers("SELECT UserId,CAST(0 AS BIT) AS 'Select', EmpFullName AS 'Employee Name' FROM tbl_Users WHERE IsGateUser = 1 ORDER BY EmpFullName")
            End If
        ElseIf Me.ActiveControl.Name = "dtgTransactions" Then
            If blnSelectAll = True Then
                FillVisitorTransactions("SELECT DISTINCT TranID AS 'Sr.No' , CAST(1 AS BIT) AS 'Select', TranName as 'Transaction Name' FROM TBL_TransactionList ORDER BY TranID")
            Else
                FillVisitorTransactions("SELECT DISTINCT TranID AS 'Sr.No' , CAST(0 AS BIT) AS 'Select', TranName as 'Transaction Name' FROM TBL_TransactionList ORDER BY TranID")
            End If
        ElseIf Me.ActiveControl.Name = "dtgGateTransactions" Then
            If blnSelectAll = True Then
                FillVehicleTransactions("SELECT DISTINCT FieldID AS 'Sr.No' , CAST(1 AS BIT) AS 'Select', Caption as 'Transaction Field','' AS 'Action','' AS 'Sequence' FROM TBL_VehicleFieldList ORDER BY FieldID")
            Else
                FillVehicleTransactions("SELECT DISTINCT FieldID AS 'Sr.No' , CAST(0 AS BIT) AS 'Select', Caption as 'Transaction Field','' AS 'Action','' AS 'Sequence' FROM TBL_VehicleFieldList ORDER BY FieldID")
            End If
        End If
    End Sub

    Private Sub mnuDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeselectAll.Click
        SelectDeselectAll(sender, False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Forms.Remove(Me)
        Me.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed, so a new instance is needed to open it again.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DisposeWhenClosed(Me)
    End Sub
End Class
