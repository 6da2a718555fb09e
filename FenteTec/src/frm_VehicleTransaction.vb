Option Compare Text

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Lets the user define or edit one vehicle transaction: a name plus a grid where each vehicle
''' field can be checked and given an action. Load fills the grid for a new record (global
''' blnNewRec) or for the record in intRowId, and adds the form to the shared Forms collection;
''' every close or error path removes it again. OK runs ValidateControls, calls
''' usp_InsertVehicleTransaction, then fillVehicleTransactions rewrites the field rows for the id
''' the procedure returns. After that the main grid and the menu rights are refreshed.
''' </summary>
Public Class Frm_VehicleTransaction

    ''' <summary>
    ''' TranID of the record being edited. The caller must set it before Load when blnNewRec is
    ''' False, because it is joined straight into the SQL text.
    ''' </summary>
    Public intRowId As Integer
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions

    Dim blnComboClicked As Boolean = False
    ''' <summary>
    ''' Read only in Load, and only for an existing record: False disables OK.
    ''' </summary>
    Public blnAllowModify As Boolean
    ''' <summary>
    ''' Filter taken from the form caption at Load and reused by DeleteTheRecord, so Load must run
    ''' first.
    ''' </summary>
    Private strCriteria As String
    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub
    ''' <summary>
    ''' Only the name is checked. A name of spaces trims to empty, shows message H213 and returns
    ''' focus to the box, so save never reaches the database. The grid choices are not checked.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        If (Trim(txtVehicleTransaction.Text) = "" Or IsDBNull(Trim(txtVehicleTransaction.Text))) Then
            MsgBox(clsFuncObj.GetErrorMsg("H213"), MsgBoxStyle.Information, strGlbApplicationName)
            txtVehicleTransaction.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub Frm_Gates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlMessage.Visible = False
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)

        If blnNewRec = True Then
            ' New record: every field in the list, unchecked, with a blank action.
            FillTransactionGrid("SELECT FieldID AS 'Sr.No',CAST(0 as BIT) AS 'Select',Caption AS 'Transaction Field','' AS 'Action' FROM TBL_VehicleFieldList ORDER BY FieldID") 'Fill Grid Data
            Me.txtVehicleTransaction.Text = Nothing
        Else
            Dim objDs As DataSet

            Try
                ' The first SELECT gives the saved fields, checked, with the stored code turned
                ' into a word (E→Enter, B→Both, V→Verify, S→Select). The second gives every other
                ' field, unchecked. A UNION takes its column names from the first SELECT, so
                ' column 0 is headed FieldID here. Later code reads columns by index, so this does
                ' not matter.
                FillTransactionGrid("(SELECT VTF.FieldID,CAST(1 AS BIT) AS 'Select',VFL.Caption AS 'Transaction Field',case VTF.Action when 'E' then 'Enter' when 'B' then 'Both' When 'V' then 'Verify' when 'S' then 'Select' end AS 'Action' FROM TBL_VehicleTransactionFields VTF LEFT OUTER JOIN TBL_VehicleFieldList VFL ON VTF.FieldID = VFL.FieldID WHERE VTF.TranID = " & intRowId & ")" & _
                                      " UNION " & _
                                      "(SELECT VFL.FieldID,CAST(0 AS BIT) AS 'Select',VFL.Caption AS 'Transaction Field','' AS 'Action' FROM TBL_VehicleFieldList VFL WHERE VFL.FieldID NOT IN " & _
                                      "(SELECT VTF.FieldID FROM TBL_VehicleTransactionFields VTF WHERE VTF.TranID = " & intRowId & "))")  'Fill Grid Data

                objDs = New DataSet
                ' Rows(0) expects the TranID to exist. If no row matches, the catch shows the
                ' error and Load returns before Forms.Add.
                objDs = clsFuncObj.GetDataset("SELECT VT.TranID,VT.TranName FROM TBL_VehicleTransaction VT WHERE VT.TranID =" & intRowId)
                With objDs.Tables(0) 'Fill Controls
                    Me.txtVehicleTransaction.Text = IIf(IsDBNull(.Rows(0).Item("TranName")) = True, "", .Rows(0).Item("TranName"))
                End With
                objDs.Dispose()
                objDs = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try

            If blnAllowModify = False Then btnSave.Enabled = False
        End If

        ' Registers the form in the shared Forms collection.
        Forms.Add(Me)
    End Sub

#Region "Fill DataGrid"
    ''' <summary>
    ''' The query must return four columns in order: id, select bit, caption, action. The bound text
    ''' column 3 is dropped and a combo column bound to the same "Action" field is appended. It
    ''' lands at index 3 again, which fillVehicleTransactions relies on.
    ''' </summary>
    Private Sub FillTransactionGrid(ByVal strSql As String)
        Dim objDs As DataSet
        objDs = New DataSet
        objDs = clsFuncObj.GetDataset(strSql)

        With dtgTransactions
            .DataSource = objDs.Tables(0)

            .Columns(0).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns.RemoveAt(3)
            Dim boxColumn As New DataGridViewComboBoxColumn()
            boxColumn.Name = "Action"
            boxColumn.DataPropertyName = "Action"
            boxColumn.ValueType = GetType(String)
            ' The split gives five items, the first an empty string. That makes the blank actions
            ' from the SQL valid combo values.
            boxColumn.Items.AddRange("|Both|Enter|Verify|Select".Split("|"c))

            .Columns.Add(boxColumn)
        End With
        objDs.Dispose()
        objDs = Nothing
    End Sub

#End Region

    Private Sub txtVehicleTransaction_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVehicleTransaction.LostFocus
        pnlMessage.Visible = False
    End Sub

    'SAVE BUTTON CLICK
    Private Sub btnsave_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Steps run in order: validate, open Cnn, build the parameters, execute, rewrite the
        ' fields, then check @returnvalue. Any exception shows a message, removes the form from
        ' Forms and stops.
        If ValidateControls() = False Then Exit Sub

        Call OpenConnection()

        Dim myCmd As New SqlClient.SqlCommand("usp_InsertVehicleTransaction", Cnn)
        myCmd.CommandType = CommandType.StoredProcedure

        Try
            With myCmd.Parameters
                Dim outParaErrMsg As New SqlClient.SqlParameter("@frmerrormessage", SqlDbType.VarChar, 256)
                outParaErrMsg.Value = "-1"
                outParaErrMsg.Direction = ParameterDirection.Output
                .Add(outParaErrMsg)

                Dim returnValue As New SqlClient.SqlParameter("@returnvalue", SqlDbType.Int, 4)
                returnValue.Value = 5
                returnValue.Direction = ParameterDirection.Output
                .Add(returnValue)

                Dim returnId As New SqlClient.SqlParameter("@returnid", SqlDbType.Int, 4)
                returnId.Value = 5
                returnId.Direction = ParameterDirection.Output
                .Add(returnId)

                ' A new record sends id "0" and mode "a"; an edit sends intRowId and mode "m".
                .Add(New SqlParameter("@uspTranId", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "0", intRowId)
                .Add(New SqlParameter("@uspTranName", SqlDbType.VarChar, 30)).Value = txtVehicleTransaction.Text.Trim()
                .Add(New SqlParameter("@frmoperationmode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec = True, "a", "m")
            End With
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        Try
            myCmd.ExecuteNonQuery()
            ' Cnn is closed here only when ExecuteNonQuery succeeds.
            Cnn.Close()
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        Try
            ' @returnid carries the procedure's id, so a new record's fields attach to its new
            ' TranID. This is skipped when @returnvalue is -9.
            If myCmd.Parameters("@returnvalue").Value <> -9 Then
                fillVehicleTransactions(CInt(myCmd.Parameters("@returnid").Value))
            End If
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        Dim blnIsClosed As Boolean
        Try
            ' 0 clears blnNewRec and closes the form. -9 shows the procedure's message and keeps
            ' the form open. Any other value does neither.
            If myCmd.Parameters("@returnvalue").Value = 0 Then
                blnIsClosed = True
                blnNewRec = False
                Forms.Remove(Me)
                Me.Close()
            ElseIf myCmd.Parameters("@returnvalue").Value = -9 Then
                MsgBox(myCmd.Parameters("@frmerrormessage").Value.ToString, MsgBoxStyle.Critical, strGlbApplicationName)
            End If
        Catch myerror As Exception
            MsgBox(myerror.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        ' The grid that lists the transactions gets its rights refreshed.
        clsProcObj.ShowMainGridFrom("Vehicle Transaction", clsFuncObj.GetFilterCriteria(Me.Text), "")

        For Each clsFrm_Obj In Forms
            Select Case UCase(clsFrm_Obj.name)
                Case "FRM_MASTERGRID"
                    clsFrm_Obj.setformuserrights("Vehicle Transaction")
            End Select
        Next
        ' Main menu rights are reset only after a successful save closed the form.
        If blnIsClosed = True Then frm_Main.SetMainFormRights()
    End Sub
    ''' <summary>
    ''' Delete-then-insert: all field rows for the id are removed, then one row goes in for each
    ''' checked grid row. Each step has its own Try, so a failing row shows a message and the loop
    ''' goes on.
    ''' </summary>
    Private Sub fillVehicleTransactions(ByVal intTranID As Integer)
        Try
            clsProcObj.ExecuteSQL("delete from TBL_VehicleTransactionFields where TranID = " & intTranID)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

        Dim strAction As String
        For intR = 0 To dtgTransactions.Rows.Count - 1
            Try
                If dtgTransactions.Item(1, intR).Value = True Then
                    strAction = ""
                    If IsDBNull(dtgTransactions.Item(3, intR).Value) = True Or Convert.ToString(dtgTransactions.Item(3, intR).Value) = "" Then
                        strAction = ""
                    Else
                        ' The first letter is stored, e.g. "Verify" → 'V', "Both" → 'B'. A blank
                        ' or DBNull action stores ''.
                        strAction = dtgTransactions.Item(3, intR).Value.ToString.Substring(0, 1)
                    End If

                    ' The row of a transaction: TranID, FieldID from column 0, then the action
                    ' letter; the gates' rows of the same table leave TranID empty.
                    clsProcObj.ExecuteSQL("insert into TBL_VehicleTransactionFields (TranID,FieldID,Action) values(" & intTranID & "," & dtgTransactions.Item(0, intR).Value & ",'" & strAction & "')")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            End Try
        Next
    End Sub

    'DELETE RECORD FROM THE TABLE 
    Sub DeleteTheRecord()
        ' Deleting is allowed only when the transaction has no field rows. Otherwise message E07
        ' is shown.
        If clsFuncObj.getRecordCount("SELECT COUNT(FieldID) FROM TBL_VehicleTransactionFields WHERE TranID =" & intRowId) > 0 Then
            MsgBox(clsFuncObj.GetErrorMsg("E07"), MsgBoxStyle.Information, strGlbApplicationName)
            Exit Sub
        Else
            clsProcObj.ExecuteSQL("DELETE FROM TBL_VehicleTransaction WHERE TranID =" & intRowId)
            clsProcObj.ExecuteSQL("DELETE FROM TBL_VehicleTransactionFields WHERE TranID =" & intRowId)
            frm_Main.SetMainFormRights()
            clsProcObj.ShowMainGridFrom("Vehicle Transaction", strCriteria, "")
        End If
    End Sub
    'END FUNCTION FOR DELETE RECORD FROM THE TABLE  

#Region "Motion Keys"

    ''' <summary>
    ''' KeyPreview is on, so the form sees every key before the focused control.
    ''' </summary>
    Private Sub Frm_VehicleTransaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub

    Private Sub Frm_VehicleTransaction_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Forms.Remove(Me)
    End Sub

#End Region
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        SelectDeselectAll(sender, True)
    End Sub
    ''' <summary>
    ''' Acts only when the grid is the active control. It reloads the whole field list with every
    ''' row checked or unchecked, so any actions already chosen are lost.
    ''' </summary>
    Private Sub SelectDeselectAll(ByVal sender As Object, ByVal blnSelectAll As Boolean)
        If Me.ActiveControl.Name = Me.dtgTransactions.Name Then

            If blnSelectAll = True Then
                FillTransactionGrid("SELECT DISTINCT FieldID AS 'Sr.No' , CAST(1 AS BIT) AS 'Select', Caption as 'Transaction Field','' AS 'Action' FROM TBL_VehicleFieldList ORDER BY FieldID") 'Fill Grid Data
            Else
                FillTransactionGrid("SELECT DISTINCT FieldID AS 'Sr.No' , CAST(0 AS BIT) AS 'Select', Caption as 'Transaction Field','' AS 'Action' FROM TBL_VehicleFieldList ORDER BY FieldID") 'Fill Grid Data
            End If
        End If
    End Sub
    Private Sub mnuDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeselectAll.Click
        SelectDeselectAll(sender, False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Frees the form once it has closed, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisposeWhenClosed(Me)
    End Sub
End Class
