Option Compare Text

Imports System.Data.SqlClient

Public Class frmErrorMessages
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the key of the message to load. The caller sets it before Load runs, and Save sends it
    ''' as the error id whenever blnNewRec is false.
    ''' </summary>
    Public intRowId As Integer
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' When this is false, Load disables the Save button, so the message can be viewed but not
    ''' saved.
    ''' </summary>
    Public blnAllowModify As Boolean
    Dim strCriteria As String

    ''' <summary>
    ''' Load fills the text boxes from one TBL_ERRORMSGES row, reading columns by position: 1 is the
    ''' code, 2 the message and 3 the default message. A NULL value shows as an empty string.
    ''' </summary>
    Private Sub frmErrorMessages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'To get the Particular Error Details
        strCriteria = clsFuncObj.GetFilterCriteria(Me.Text)
        Try
            Dim ds As New DataSet
            If Not blnNewRec Then
                ' On an existing record only the message text stays editable; the code and the
                ' hidden default message are locked.
                txtErrorCode.ReadOnly = True : txtDefaultMessage.ReadOnly = True
                ds = clsFuncObj.GetDataset("SELECT ERRORID,ERRORCODE,ERRORMESSAGE,DEFAULTMESSAGE FROM TBL_ERRORMSGES WHERE ERRORID =" & intRowId)
                ' If no row matches intRowId, the boxes stay empty and the form still opens.
                If ds.Tables(0).Rows.Count > 0 Then
                    txtErrorCode.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item(1)), "", ds.Tables(0).Rows(0).Item(1))
                    txtErrorMessage.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item(2)), "", ds.Tables(0).Rows(0).Item(2))
                    txtDefaultMessage.Text = IIf(IsDBNull(ds.Tables(0).Rows(0).Item(3)), "", ds.Tables(0).Rows(0).Item(3))
                End If
                ds.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            If Not blnAllowModify Then btnSave.Enabled = False
            ' Leaving here skips the registration in Forms and the focus steps
            ' below.
            Exit Sub
        End Try
        If Not blnAllowModify Then btnSave.Enabled = False
        ' Registers the open form. Cancel and every exit path in Save remove it again.
        Forms.Add(Me)

        ' Selecting all of the text lets typing replace the whole message at once.
        txtErrorMessage.SelectAll() : txtErrorMessage.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Forms.Remove(Me) : Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Nothing reaches the database unless the trimmed message is non-empty.
        If Not validateControls() Then Exit Sub
        Call OpenConnection()

        ' The procedure reports its outcome through output parameters. Only @RETURNVALUE and
        ' @frmErrorMessage are read after execution.
        Dim sqlCmd As New SqlCommand("usp_InsertErrorMsges", Cnn)
        sqlCmd.CommandType = CommandType.StoredProcedure
        Try
            With sqlCmd.Parameters
                'Add Output Result Parameters
                With .Add(New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256))
                    .Value = "-1" : .Direction = ParameterDirection.Output
                End With
                With .Add(New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4))
                    .Value = 5 : .Direction = ParameterDirection.Output
                End With
                With .Add(New SqlParameter("@RETURNID", SqlDbType.Int, 4))
                    .Value = 5 : .Direction = ParameterDirection.Output
                End With

                'Add All Otherparmeters
                .Add(New SqlParameter("@uspErrorId", SqlDbType.VarChar, 11)).Value = IIf(blnNewRec, "0", intRowId)
                .Add(New SqlParameter("@uspErrorCode", SqlDbType.VarChar, 20)).Value = txtErrorCode.Text.Trim
                .Add(New SqlParameter("@uspErrorMsges", SqlDbType.VarChar, 500)).Value = txtErrorMessage.Text.Trim
                .Add(New SqlParameter("@uspDefaultMsges", SqlDbType.VarChar, 500)).Value = txtDefaultMessage.Text.Trim
                ' For a new record the mode is "A" with error id "0"; otherwise it is "M" with
                ' intRowId.
                .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = IIf(blnNewRec, "A", "M")

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        'Execute Stored Procedure
        Try
            sqlCmd.ExecuteNonQuery()
            Cnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Forms.Remove(Me) : Exit Sub
        End Try
        Dim blnValueAddUpdate As Boolean
        Try
            ' A return of 0 means saved: the form closes and the grid refresh below runs. A return
            ' of -9 shows the procedure's own text and keeps the form open. Any other value leaves
            ' the form open with no message and no refresh.
            If sqlCmd.Parameters("@RETURNVALUE").Value = 0 Then
                blnValueAddUpdate = True
                ' Resets the shared blnNewRec flag once a record has been saved.
                blnNewRec = False
                Forms.Remove(Me)
                Me.Close()
            ElseIf sqlCmd.Parameters("@RETURNVALUE").Value = -9 Then
                MsgBox(sqlCmd.Parameters("@frmErrorMessage").Value.ToString, MsgBoxStyle.Information, strGlbApplicationName)
                blnValueAddUpdate = False
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Forms.Remove(Me)
            Exit Sub
        End Try

        If blnValueAddUpdate Then
            ' Reloads the Errors grid with its current filter so the new text appears in the list.
            Call clsProcObj.ShowMainGridFrom("Errors", clsFuncObj.GetFilterCriteria("Errors"), "")
        End If

    End Sub

    Private Function validateControls() As Boolean
        'Validate the Error Message (Cannot Be A Null Value)
        If txtErrorMessage.Text.Trim = "" Or IsDBNull(txtErrorMessage.Text.Trim) Then
            MsgBox(clsFuncObj.GetErrorMsg("E52"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, strGlbApplicationName)
            txtErrorMessage.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnRestoreDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreDefault.Click
        txtErrorMessage.Text = ""
        ' Copies the hidden default wording into the editable box. It is written to the database
        ' only if the user then saves.
        txtErrorMessage.Text = txtDefaultMessage.Text.Trim
        btnSave.Focus()
    End Sub

    Private Sub frmErrorMessages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyPreview is on, so pressing Enter anywhere on the form moves focus to the next control
        ' in tab order.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a closed instance can't be shown again, so callers must create
        ' a new form.
        DisposeWhenClosed(Me)
    End Sub
End Class
