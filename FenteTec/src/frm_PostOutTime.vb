''' <summary>
''' Loads one visit by its transaction id, shows it read-only in a modal dialog, and lets the desk
''' enter an exit date and time. GetVisitorDetails must be called to open the form, since it stores
''' the id in vTransId and then calls ShowDialog itself. On OK, ValidateEntry asks the database
''' whether the entered exit is later than the visit's date and time. If it is, btnSave_Click writes
''' only the time part as OutTime, along with the post-out status and the current exit gate.
''' </summary>
Public Class frm_PostOutTime

    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Set by GetVisitorDetails; both the validation query and the update filter on it, so it stays
    ''' 0 if that method was not called first.
    ''' </summary>
    Dim vTransId As Integer = 0
    Dim clsProcObj As New clsProcedures


    Private Sub frm_PostOutTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
        Catch ex As Exception

        End Try

    End Sub

    Public Sub GetVisitorDetails(ByVal TranID As Integer)
        ' The mask is set before any text is written so that the default out time below is laid
        ' into the mask.
        txtPostOutDate.Mask = gs_DefaultMasking_For_Long
        vTransId = TranID
        Dim vReader As SqlClient.SqlDataReader = clsFuncObj.GetDataReader("Select TR.TranId,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as 'Organization',TR.ExpectedDuration,TR.InTime,TR.MeetingLocation,TR.MeetingEndTime,TR.Purpose,TR.VisitDate from tbl_Transaction TR left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId where TranId = " & TranID)
        Try
            With vReader
                If vReader.HasRows Then
                    .Read()

                    With vReader
                        txtVisitorName.Text = NStr(.Item("VisitorName"))
                        txtOrganization.Text = NStr(.Item("Organization"))
                        txtExpDuration.Text = NStr(.Item("ExpectedDuration"))
                        txtInTime.Text = NStr(.Item("InTime"))
                        lblVisitDate.Text = SetDateTime(.Item("VisitDate"))
                        ' Prefills the visit date at midnight, so the desk normally only has to
                        ' change the time.
                        txtPostOutDate.Text = Set_Long_DateTime(.Item("VisitDate") & " 12:00:00 AM")

                        If IsDBNull(.Item("MeetingEndTime")) Then
                            txtMeetingOver.Text = ""
                        Else
                            txtMeetingOver.Text = CDate(.Item("MeetingEndTime")).ToString("hh:mm:ss tt")
                        End If

                        txtVisitorName.Enabled = False
                        txtOrganization.Enabled = False
                        txtExpDuration.Enabled = False
                        txtInTime.Enabled = False
                        txtMeetingOver.Enabled = False
                    End With

                End If


                ' The reader is closed before the modal dialog opens, so it is not held while
                ' ShowDialog blocks. When no row matches, the dialog still opens with empty
                ' fields.
                vReader.Close()
                Me.ShowDialog()

            End With

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, Me.Text)
        Finally
            If vReader IsNot Nothing AndAlso Not vReader.IsClosed Then vReader.Close()
            vReader = Nothing
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateEntry() = False Then Exit Sub
        Try
            Dim vOutTomeSplit As String = ""
            ' A valid entry splits into date, time and AM/PM on spaces; for example, a time of
            ' "10:30" and "PM" become "10:30:00 PM".
            Dim tnghrminsec = txtPostOutDate.Text.Split(" ")
            If tnghrminsec.Length = 3 Then
                vOutTomeSplit = tnghrminsec(1) & ":00 " & tnghrminsec(2)
                ' The date part is not saved here, only the time with seconds added.
                clsProcObj.ExecuteSQL("Update tbl_Transaction set OutTime = '" & Replace(vOutTomeSplit, "'", "''") & "', VisitorStatusId =" & VisitorStatus.Left & ",ExitGate=" & intGateID & " where TranId = " & vTransId)
                Me.Close()
            Else
                MsgBox("Invalid  Out Time.")

            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, strGlbApplicationName)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#Region "InTime Validation"

    Private Sub txtPostOutDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPostOutDate.KeyDown
        ' Lets through only top-row and keypad digits, A and P for AM/PM, space, the arrow keys,
        ' Backspace and Delete; every other key is swallowed.
        If Not ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.A Or e.KeyCode = Keys.P) Or e.KeyCode = Keys.Space Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtPostOutDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostOutDate.Validating
        If IsDateValidate_For_LongDate(sender) = False Then
            Dim mskInTime As New MaskedTextBox
            mskInTime = sender
            ' An unreadable entry is replaced with the server's date at midnight rather than being
            ' left as typed.
            mskInTime.Text = SetDateTime(GetServerTime()) + " 12:00 AM"
            txtPostOutDate.Focus()
            txtPostOutDate.SelectAll()
        End If
        e.Cancel = False
    End Sub

    Private Function ValidateEntry() As Boolean
        Try
            If IsDateValidate_For_LongDate(txtPostOutDate) = False Then Return False


            Dim vQuery As String = ""
            ' DATEDIFF in minutes runs from the stored visit date and time to the entered exit.
            ' Styles 101 and 108 give date and hh:mi:ss strings that are joined with a space.
            vQuery = " Select Datediff(mi,convert(varchar,Visitdate,101) + ' ' + convert(varchar,Visittime,108)  ,'" & Replace(Get_Long_DateTime(txtPostOutDate.Text), "'", "''") & "')  from TBL_Transaction where tranid = " & vTransId
            ' A result of zero or less is rejected. For a visit at 10:00, an exit at 10:00 gives 0
            ' and is refused, while 10:01 gives 1 and is accepted.
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, vQuery) <= 0 Then
                MsgBox(" Invalid Out Time. Posted Out Time must be  greater than In Time ! ")
                txtPostOutDate.Focus()
                Return False
            End If

            Return True



        Catch ex As Exception
            ' Any error blocks the save without showing a message.
            Return False
        End Try

    End Function

#End Region

End Class
