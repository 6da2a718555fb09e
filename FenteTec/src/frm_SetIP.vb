Public Class frm_SetIP
    Private Sub frm_SetIP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadIPList()
        ' LoadIPList must run first, because setting Text on a drop-down list only selects an
        ' entry that already exists.
        If My.Settings.IP <> "" Then
            cmbIPList.Text = My.Settings.IP
        End If
    End Sub
    Private Sub LoadIPList()
        ' Lists every address the local host name resolves to, IPv4 and IPv6 alike, as IPAddress
        ' objects shown through their text form.
        Dim IP As System.Net.IPAddress() = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList
        cmbIPList.Items.Clear()
        For i As Int16 = 0 To IP.Length - 1
            cmbIPList.Items.Add(IP(i))
        Next
        IP = Nothing
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' With nothing selected the text is empty, and nothing is saved or written.
        If cmbIPList.Text = "" Then
            Exit Sub
        End If
        My.Settings.IP = cmbIPList.Text
        My.Settings.Save()
        Dim Procedures As New clsProcedures
        ' Doubling single quotes keeps the address inside the SQL string literal.
        Procedures.ExecuteSQL("Update tbl_Users set StatusId = 1,IPAddress = '" & Replace(My.Settings.IP, "'", "''") & "' where UserId = " & myUserId)
        Procedures = Nothing
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_SetIP_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

End Class
