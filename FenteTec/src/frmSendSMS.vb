Imports System.Data.SqlClient

''' <summary>
''' Sends one SMS by hand (Utility > Send SMS, and Send SMS on a visit of the Authorization grid that waits for the
''' host's answer, which hands on the visit in intTranId). A template fills the message; for a visit its &lt;field&gt;
''' tags are filled by GateWaySMSCOMM.FormatSMS and the number is the host's mobile. The parameters choose the way:
''' through the GSM modem (two-way SMS, SMSCOMMS on the port of the parameters, kept open while the form is, so
''' that replies are read and stored) or else through the SMS gateway, which may schedule it.
''' </summary>
Public Class frmSendSMS
    Public intTranId As Integer
    Private SMS As New GateWaySMSCOMM
    Private objModem As SMSCOMMS
    Private clsProcObj As New clsProcedures

    Private Sub frmSendSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Forms.Add(Me)
        clsProcObj.PopulateComboBox(cmbTemplete, "Select * from TBL_SMSTemplete", "TempName", "TempID")
        cmbTemplete.SelectedIndex = -1
        dtpSchDate.Value = Now
        dtpSchTime.Value = Now
        If intTranId > 0 Then
            txtMobileNo.Text = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(MobileNo,'') from  TBL_Transaction left outer join TBL_users on TBL_users.userid = TBL_Transaction.MainEmpToMeetId where TranID = @TranID", New SqlParameter("@TranID", intTranId))
            cmbTemplete.Text = "Visitor Authorization Request"
            cmbTemplete_SelectionChangeCommitted(cmbTemplete, EventArgs.Empty)
        End If
    End Sub

    Private Sub cmbTemplete_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTemplete.SelectionChangeCommitted
        If cmbTemplete.SelectedIndex < 0 Then Exit Sub
        Dim strMsg As String = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select isnull(Message,'') from  TBL_SMSTemplete where TempID = @TempID", New SqlParameter("@TempID", cmbTemplete.SelectedValue))
        If intTranId > 0 Then strMsg = SMS.FormatSMS(intTranId, strMsg)
        txtMessage.Text = strMsg
    End Sub

    Private Sub chkSchedule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSchedule.CheckedChanged
        dtpSchDate.Enabled = chkSchedule.Checked
        dtpSchTime.Enabled = chkSchedule.Checked
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strMobile As String = txtMobileNo.Text.Trim
        ' Only 10-digit numbers are sent, as with every SMS the program sends.
        If Not (strMobile.Length = 10 And IsNumeric(strMobile)) Then
            MsgBox("Enter the 10 digit Mobile No.", MsgBoxStyle.Information, strGlbApplicationName)
            txtMobileNo.Focus()
            Exit Sub
        End If
        If txtMessage.Text.Trim = "" Then
            MsgBox("Message Can not Remains Blank", MsgBoxStyle.Information, strGlbApplicationName)
            txtMessage.Focus()
            Exit Sub
        End If
        Try
            If SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(Through2WaySMS,0) from TBL_Parameters ") Then
                ' The modem is kept, and its replies read, once its port is open.
                If objModem Is Nothing Then
                    Dim objPort As New SMSCOMMS(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(Port,'') from TBL_Parameters "), Me.Name)
                    objPort.Open()
                    objModem = objPort
                End If
                objModem.SendSMS(strMobile, txtMessage.Text.Trim)
            Else
                Dim strResponse As String = SMS.SendMsgGateWay(strMobile, txtMessage.Text.Trim, chkSchedule.Checked, dtpSchDate.Value, dtpSchTime.Value)
                If strResponse = "" Or strResponse = "False" Then strResponse = "Message Not Sent."
                MsgBox(strResponse, MsgBoxStyle.Information, strGlbApplicationName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSendSMS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not objModem Is Nothing Then objModem.Close()
        Forms.Remove(Me)
        Me.Dispose()
    End Sub
End Class
