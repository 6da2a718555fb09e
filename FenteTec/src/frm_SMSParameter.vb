Option Compare Text

''' <summary>
''' Loads and saves the gate-pass authorisation and modem serial settings. On load, FILLCOMBO fills
''' the serial-port lists first. Then the first row of tbl_Parameters sets the method and
''' checkboxes, and the first row of TBL_SMSSetting sets the port values, with fixed defaults when a
''' table is empty. cmdSave_Click sends every value to usp_SaveSMSSetting over the shared Cnn
''' connection. The form closes only when the procedure reports affected rows.
''' </summary>
Public Class frm_SMSParameter
    Private clsFuncObj As New clsFunctions
    Private Sub frm_SMSParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dRead As SqlClient.SqlDataReader, cnt As Long, devRead As SqlClient.SqlDataReader
            ' FILLCOMBO must run before the reads below, because SelectedItem can only pick a
            ' value already in the list, and it also gives every port combo index 0 as a fallback.
            Call FILLCOMBO()
            cnt = clsFuncObj.getRecordCount("Select count(*) from tbl_Parameters")
            ' The count check comes first so Read is never relied on against an empty table, and
            ' the Else branch supplies defaults instead.
            If cnt > 0 Then
                dRead = clsFuncObj.GetDataReader("Select * from tbl_Parameters")
                Try
                    dRead.Read()
                    With dRead
                        ' The stored number is mapped back to a list position. A value matching none
                        ' of the three AuthMethod members leaves cmbMethod with whatever selection it
                        ' already had.
                        If clsFuncObj.Nvl(!AuthSetting) = AuthMethod.TCPIP Then
                            cmbMethod.SelectedIndex = 0
                        ElseIf clsFuncObj.Nvl(!AuthSetting) = AuthMethod.SMS Then
                            cmbMethod.SelectedIndex = 1
                        ElseIf clsFuncObj.Nvl(!AuthSetting) = AuthMethod.BOTH Then
                            cmbMethod.SelectedIndex = 2
                        End If

                        ' The string is converted implicitly to Boolean. A value that cannot convert
                        ' throws, skipping every later field and the port settings, and the Catch
                        ' shows the message.
                        chkLeftVisitorAnn.Checked = clsFuncObj.NStr(!LeftVisitor_Ann)
                        chkDeleteSMS.Checked = clsFuncObj.NStr(!DeleteReadSMS)
                        chkPreAppAnn.Checked = clsFuncObj.NStr(!PreAPPVisitorArr_Ann)
                    End With
                Finally
                    dRead.Close()
                End Try
                dRead = Nothing
            Else
                cmbMethod.SelectedIndex = 0
                chkLeftVisitorAnn.Checked = False
                chkDeleteSMS.Checked = False
                chkPreAppAnn.Checked = False
            End If
            cnt = clsFuncObj.getRecordCount("Select count(*) from TBL_SMSSetting")
            If cnt > 0 Then
                devRead = clsFuncObj.GetDataReader("Select * from TBL_SMSSetting")
                devRead.Read()
                With devRead
                    ' Each stored value is matched against the list text, so it must be spelled as
                    ' FILLCOMBO adds it. For example, a stored 9600 selects the "9600" entry.
                    cmbBaudRate.SelectedItem = clsFuncObj.NStr(!BaudRate)
                    cmbParity.SelectedItem = clsFuncObj.NStr(!ParityName)
                    cmbDataBit.SelectedItem = clsFuncObj.NStr(!DataBits)
                    cmbStopBit.SelectedItem = clsFuncObj.NStr(!StopBitsvalue)
                    cmbFlowControl.SelectedItem = clsFuncObj.NStr(!FlowControl)
                End With
                devRead.Close()
                devRead = Nothing
            Else
                ' With no TBL_SMSSetting row, each combo shows its first entry: 110 baud, None
                ' parity, 4 data bits, 1 stop bit, no flow control.
                cmbBaudRate.SelectedIndex = 0
                cmbParity.SelectedIndex = 0
                cmbDataBit.SelectedIndex = 0
                cmbStopBit.SelectedIndex = 0
                cmbFlowControl.SelectedIndex = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    Private Sub FILLCOMBO()
        Try
            ' Clearing first keeps the lists free of duplicates if this runs more than once.
            cmbBaudRate.Items.Clear()
            cmbParity.Items.Clear()
            cmbDataBit.Items.Clear()
            cmbStopBit.Items.Clear()
            cmbFlowControl.Items.Clear()
            With cmbBaudRate
                .Items.Add("110")
                .Items.Add("300")
                .Items.Add("1200")
                .Items.Add("2400")
                .Items.Add("4800")
                .Items.Add("9600")
                .Items.Add("14400")
                .Items.Add("19200")
                .Items.Add("38400")
                .Items.Add("57600")
                .Items.Add("115200")
                .Items.Add("230400")
                .Items.Add("460800")
                .Items.Add("921600")
            End With
            cmbBaudRate.SelectedIndex = 0

            With cmbDataBit
                .Items.Add("4")
                .Items.Add("5")
                .Items.Add("6")
                .Items.Add("7")
                .Items.Add("8")
            End With
            cmbDataBit.SelectedIndex = 0

            With cmbParity
                .Items.Add("None")
                .Items.Add("Odd")
                .Items.Add("Even")
                .Items.Add("Mark")
                .Items.Add("Space")
            End With
            cmbParity.SelectedIndex = 0

            With cmbStopBit
                .Items.Add("1")
                .Items.Add("1.5")
                .Items.Add("2")
            End With
            cmbStopBit.SelectedIndex = 0
            With cmbFlowControl
                .Items.Add("None")
                .Items.Add("Hardware")
                .Items.Add("Xon/Xoff")
            End With
            cmbFlowControl.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Call OpenConnection()
            Dim iResult As Integer, cmdSMSSetting As New SqlClient.SqlCommand("usp_SaveSMSSetting", Cnn), prm As SqlClient.SqlParameter
            cmdSMSSetting.CommandType = CommandType.StoredProcedure
            ' Option Compare Text makes these comparisons case-insensitive, so "BOTH" matches the
            ' "Both" item. If nothing is selected, no @AuthSetting parameter is added.
            If cmbMethod.SelectedItem = "TCP/IP" Then
                cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@AuthSetting", AuthMethod.TCPIP))
            ElseIf cmbMethod.SelectedItem = "SMS" Then
                cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@AuthSetting", AuthMethod.SMS))
            ElseIf cmbMethod.SelectedItem = "BOTH" Then
                cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@AuthSetting", AuthMethod.BOTH))
            End If
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@LeftVisitor_Ann", chkLeftVisitorAnn.Checked))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@DeleteReadSMS", chkDeleteSMS.Checked))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@PreAppVisitorArr_Ann", chkPreAppAnn.Checked))


            ' @ID and @PortName are always these constants and never come from the form.
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@ID", 1))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@PortName", "101"))
            ' The selected list items are passed as they are, so the procedure receives the same
            ' text the load path matches against.
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@BaudRate", cmbBaudRate.SelectedItem))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@Parity", cmbParity.SelectedItem))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@DataBits", cmbDataBit.SelectedItem))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@StopBits", cmbStopBit.SelectedItem))
            cmdSMSSetting.Parameters.Add(New SqlClient.SqlParameter("@FlowControl", cmbFlowControl.SelectedItem))
            ' ExecuteNonQuery returns the number of rows the procedure reports as affected. The
            ' result is checked only after Cnn is closed.
            iResult = cmdSMSSetting.ExecuteNonQuery()
            Cnn.Close()
            ' On success the form is removed from Forms and closed. Otherwise it stays open so the
            ' user can change the values and press OK again.
            If iResult > 0 Then
                MsgBox("Record Saved Successfully...", MsgBoxStyle.Information, strGlbApplicationName)
                Forms.Remove(Me)
                Me.Close()
            Else
                MsgBox("Record Not Saved..", MsgBoxStyle.Information, strGlbApplicationName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        Finally
            Cnn.Close()
        End Try
    End Sub
End Class
