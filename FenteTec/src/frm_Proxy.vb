''' <summary>
''' Asks for the user name and password that a proxy server wants. GateWaySMSCOMM.SendMsgGateWay shows it,
''' with lblProxy naming the proxy, while PxyUser is still the default "gatepass". OK keeps the two in PxyUser
''' and PxyPwd, which SendSMSGateway hands to the proxy, and sets Proxyflg; Close clears Proxyflg, and then no
''' SMS is sent.
''' </summary>
Public Class frm_Proxy
    Public Proxyflg As Boolean

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        PxyUser = Trim(txtUserName.Text)
        PxyPwd = txtPassword.Text
        Proxyflg = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Proxyflg = False
        Me.Close()
    End Sub
End Class
