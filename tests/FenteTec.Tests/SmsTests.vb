' Drives the Send SMS form and the GateWaySMSCOMM class against an SMS gateway and a GSM modem
' that record what they receive in files. The tests then check those files, the dialog texts shown
' and the SMS tables. Gateway tests count the lines of the gateway's messages file before acting
' and expect exactly one more line, or none, afterwards; each line holds tab-separated fields read
' by index. UseSendSMS wraps every opening of frmSendSMS: it runs the test's steps on the shown
' form, closes it, and rethrows any failed assertion on the test's own path. Tests that change
' shared settings restore them in Finally.
Imports System.IO
Imports System.Net
Imports FenteTec

''' <summary>
''' SMS: Send SMS through the SMS gateway and through the GSM modem (with a reply read back), the
''' proxy prompt and a mobile number that is not 10 digits. The gateway and the modem are the stand-ins in stubs/.
''' </summary>
Public Class SmsTests
    ''' <summary>
    ''' The directory comes from SMS_GATEWAY_DIR when it is set, otherwise from a fixed default.
    ''' messages.txt in it is read as one received message per line.
    ''' </summary>
    Private Shared ReadOnly strGatewayFile As String = Path.Combine(If(Environment.GetEnvironmentVariable("SMS_GATEWAY_DIR"), "/tmp/fentetec-smsgateway"), "messages.txt")
    ''' <summary>
    ''' This directory holds the port file, sent.txt and the inbox folder that the modem test uses.
    ''' </summary>
    Private Shared ReadOnly strModemDir As String = If(Environment.GetEnvironmentVariable("GSM_MODEM_DIR"), "/tmp/fentetec-gsmmodem")

    ''' <summary>The gateway account of the parameters.</summary>
    Private Shared Sub ArrangeGateway()
        ' The user id and sender id set here are what the first gateway test expects in fields 2
        ' and 3 of the gateway line.
        TestDatabase.Execute("Update TBL_Parameters set SMSUserID = 'fentetec', SMSPassword = 'sms pass', SenderID1 = 'FENTEC', DefaultSenderID = 1")
    End Sub

    ''' <summary>The messages the gateway stand-in has received, one line each.</summary>
    Private Shared Function GatewayLines() As String()
        ' Returns an empty array when the file does not exist yet, so a count taken before the
        ' first message is 0.
        Return If(File.Exists(strGatewayFile), File.ReadAllLines(strGatewayFile), New String() {})
    End Function

    ''' <summary>
    ''' Opens Send SMS through actOpen, as the program opens it, and runs actUse on the form once it is shown; the
    ''' form stays open until actUse is done and is then closed with its Close button.
    ''' </summary>
    Private Shared Sub UseSendSMS(ByVal actOpen As Action, ByVal actUse As Action(Of frmSendSMS))
        Dim blnDone As Boolean
        Dim exUse As Exception = Nothing
        Dim actKeep As Action(Of Form) = Nothing
        ' actKeep only registers itself again while blnDone is False, so any further appearance of
        ' frmSendSMS before actUse ends gets a handler that leaves the form alone. It is declared
        ' first and assigned afterwards so that the lambda can refer to itself.
        actKeep = Sub(f) If Not blnDone Then Dialogs.OnForm("frmSendSMS", actKeep)
        Dialogs.OnForm("frmSendSMS", Sub(f)
                                         ' The first appearance renews actKeep and then queues
                                         ' actUse with BeginInvoke, so actUse runs after this
                                         ' handler has returned, on the form's own thread.
                                         actKeep(f)
                                         f.BeginInvoke(Sub()
                                                           Try
                                                               actUse(DirectCast(f, frmSendSMS))
                                                           Catch ex As Exception
                                                               exUse = ex
                                                           End Try
                                                           ' blnDone is set even when actUse failed, so actKeep
                                                           ' stops renewing itself and the form is still closed
                                                           ' with Cancel.
                                                           blnDone = True
                                                           DirectCast(f, frmSendSMS).btnCancel.PerformClick()
                                                       End Sub)
                                     End Sub)
        actOpen()
        ' ExceptionDispatchInfo rethrows the stored exception with its original stack trace, so
        ' the failure is reported where it happened.
        If exUse IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exUse).Throw()
    End Sub

    <Test()>
    Public Sub SendSMSOnAVisitGoesThroughTheGatewayWithItsTemplateFilledAndIsKeptInTheHistory()
        TestDatabase.Create()
        ArrangeGateway()
        ' The Admin user gets a mobile number. Host 1 of the visit below is expected to be that
        ' user, since the form is asserted to fill in this number.
        TestDatabase.Execute("Update tbl_Users set MobileNo = '9812345678' where UserName = 'Admin'")
        TestDatabase.Execute("INSERT INTO TBL_ExternalCompany (ExtCompanyId, ExtCompanyName, IsBlackListed) VALUES (1, 'Acme Tools', 0)")
        TestDatabase.Execute("INSERT INTO TBL_VisitorMaster (VisitorName, VisitorPhone, CompanyId, IsBlackListed) VALUES ('Ravi Kumar', '', 1, 0)")
        ' The inner CONVERT with style 101 keeps only today's date, so VisitDate carries no time.
        ' The ExpectedDuration of '01:00:00' is the text the template is expected to repeat.
        TestDatabase.Execute("INSERT INTO TBL_Transaction (VisitorId, VisitDate, VisitTime, VisitorCompanyId, MainEmpToMeetId, VisitorStatusId, ExpectedDuration, Purpose, IssueGatePass, SiteID) " &
                             "SELECT MAX(VisitorId), CONVERT(datetime, CONVERT(varchar(10), GETDATE(), 101)), '10:15:00 AM', 1, 1, 32, '01:00:00', 'Audit', 0, 22 FROM TBL_VisitorMaster")
        Dim intTranId As Integer = CInt(TestDatabase.Scalar("Select MAX(TranId) from TBL_Transaction"))
        Dim intSent As Integer = GatewayLines().Length
        TestSession.Login("Admin", "admin")
        TestSession.MainForm.mnuAuthorization.PerformClick()
        Dim frmGrid As frm_MasterGrid = Application.OpenForms.OfType(Of frm_MasterGrid)().First(Function(f) f.Text = "Authorization")
        ' Cell 0 holds the TranId, which picks out the visit just inserted. Setting CurrentCell to
        ' cell 1 of that row selects it before Send SMS is clicked.
        Dim rowVisit As DataGridViewRow = frmGrid.dtgMainGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = intTranId)
        frmGrid.dtgMainGrid.CurrentCell = rowVisit.Cells(1)
        Dim strText As String = ""
        UseSendSMS(Sub() frmGrid.mnuSendSMS.PerformClick(),
                   Sub(frmSMS)
                       Assert.AreEqual("9812345678", frmSMS.txtMobileNo.Text, "the host's mobile")
                       strText = frmSMS.txtMessage.Text
                       frmSMS.btnSave.PerformClick()
                   End Sub)
        ' Only the start and the duration of the text are checked; the part in between is not.
        Assert.IsTrue(strText.StartsWith("Ravi Kumar of Acme Tools wants to meet you at ") AndAlso strText.Contains(" for 01:00:00."), "template filled: " & strText)
        ' Fields 2, 3, 4 and 7 of the tab-separated line are the user, sender id, number and text,
        ' and field 6 is the gateway's answer.
        Dim strFields As String() = GatewayLines().Last().Split(ControlChars.Tab)
        Assert.AreEqual(intSent + 1, GatewayLines().Length, "one message at the gateway")
        Assert.AreEqual("fentetec|FENTEC|9812345678|" & strText, String.Join("|", strFields(2), strFields(3), strFields(4), strFields(7)), "user, sender id, number, text")
        Assert.IsTrue(strFields(6).StartsWith("Message Submitted Successfully"), strFields(6))
        Assert.AreEqual(strFields(6), Dialogs.Texts.Last(), "the gateway's answer is shown")
        ' Single quotes in the text are doubled so the SQL literal stays intact.
        Assert.AreEqual(strFields(6), TestDatabase.Scalar("Select Response from TBL_SMSHistory where MobileNo = '9812345678' and Message = '" & strText.Replace("'", "''") & "'"), "kept in the history")
    End Sub

    <Test()>
    Public Sub SendMessageSendsTheTextToItsMobileNoThroughTheGatewayAndFailsWhenItCannotBeReached()
        TestDatabase.Create()
        ArrangeGateway()
        Dim intSent As Integer = GatewayLines().Length
        ' GateWaySMSCOMM is used directly, without a form, with only MobileNo set.
        Dim objSMS As New GateWaySMSCOMM With {.MobileNo = "9812345678"}
        Assert.IsTrue(objSMS.SendMessage("Your visitor has arrived."), "sent")
        Assert.AreEqual(intSent + 1, GatewayLines().Length, "one message at the gateway")
        Dim strFields As String() = GatewayLines().Last().Split(ControlChars.Tab)
        Assert.AreEqual("9812345678|Your visitor has arrived.", strFields(4) & "|" & strFields(7), "number and text")
        Dim strGateway As String = FenteTec.My.MySettings.Default.SMSGateway
        Try
            ' Port 1 on the loopback address is set as the gateway so the message cannot be
            ' delivered. SendMessage must then return False; an exception would fail the test.
            FenteTec.My.MySettings.Default("SMSGateway") = "127.0.0.1:1"
            Assert.IsFalse(objSMS.SendMessage("Your visitor has arrived."), "no gateway, not sent")
        Finally
            ' The setting is put back in Finally because later tests send through it.
            FenteTec.My.MySettings.Default("SMSGateway") = strGateway
        End Try
    End Sub

    <Test()>
    Public Sub ANumberThatIsNotTenDigitsIsRefused()
        TestDatabase.Create()
        ArrangeGateway()
        Dim intSent As Integer = GatewayLines().Length
        TestSession.Login("Admin", "admin")
        UseSendSMS(Sub() TestSession.MainForm.SendSMSToolStripMenuItem.PerformClick(),
                   Sub(frmSMS)
                       ' This number has nine digits, so Save is expected to show the 10-digit
                       ' message and send nothing.
                       frmSMS.txtMobileNo.Text = "981234567"
                       frmSMS.txtMessage.Text = "Your visitor has arrived."
                       frmSMS.btnSave.PerformClick()
                   End Sub)
        Assert.AreEqual("Enter the 10 digit Mobile No.", Dialogs.Texts.Last())
        Assert.AreEqual(intSent, GatewayLines().Length, "nothing sent")
        ' The fresh database starts with no history, so the count must still be 0.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select count(*) from TBL_SMSHistory")), "no history")
    End Sub

    <Test()>
    Public Sub AProxyAsksForItsUserAndPasswordAndClosingItSendsNothing()
        TestDatabase.Create()
        ArrangeGateway()
        Dim prxDefault As IWebProxy = WebRequest.DefaultWebProxy
        ' The default proxy and the stored proxy user and password are saved here so Finally can
        ' restore them for other tests.
        Dim strUser As String = CALVAVEXLib.PxyUser, strPassword As String = CALVAVEXLib.PxyPwd
        Try
            ' Every web request now goes through a proxy on port 8500. The test expects the
            ' program to ask for credentials through frm_Proxy.
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:8500")
            Dim intSent As Integer = GatewayLines().Length
            Dim strPrompt As String = ""
            TestSession.Login("Admin", "admin")
            UseSendSMS(Sub() TestSession.MainForm.SendSMSToolStripMenuItem.PerformClick(),
                       Sub(frmSMS)
                           frmSMS.txtMobileNo.Text = "9812345678"
                           frmSMS.txtMessage.Text = "Your visitor has arrived."
                           ' Each frm_Proxy handler is registered just before its Save click. This
                           ' first one records the prompt text and cancels it.
                           Dialogs.OnForm("frm_Proxy", Sub(f)
                                                           strPrompt = DirectCast(f, frm_Proxy).lblProxy.Text
                                                           DirectCast(f, frm_Proxy).btnCancel.PerformClick()
                                                       End Sub)
                           frmSMS.btnSave.PerformClick()
                           Assert.AreEqual("Message Not Sent.", Dialogs.Texts.Last(), "closed prompt")
                           Assert.AreEqual(intSent, GatewayLines().Length, "nothing sent")
                           ' The second answer supplies credentials. They are expected to be kept
                           ' in PxyUser and PxyPwd and to let the message through.
                           Dialogs.OnForm("frm_Proxy", Sub(f)
                                                           Dim frmProxy As frm_Proxy = DirectCast(f, frm_Proxy)
                                                           frmProxy.txtUserName.Text = "proxyuser"
                                                           frmProxy.txtPassword.Text = "proxy pass"
                                                           frmProxy.btnSave.PerformClick()
                                                       End Sub)
                           frmSMS.btnSave.PerformClick()
                       End Sub)
            ' The prompt separates the proxy host and port with " : ".
            Assert.AreEqual("The proxy 127.0.0.1 : 8500 is requesting username and password", strPrompt)
            Assert.AreEqual("proxyuser|proxy pass", CALVAVEXLib.PxyUser & "|" & CALVAVEXLib.PxyPwd, "kept for the request")
            Assert.AreEqual(intSent + 1, GatewayLines().Length, "sent through the proxy")
            Assert.IsTrue(Dialogs.Texts.Last().StartsWith("Message Submitted Successfully"), Dialogs.Texts.Last())
        Finally
            WebRequest.DefaultWebProxy = prxDefault
            CALVAVEXLib.PxyUser = strUser
            CALVAVEXLib.PxyPwd = strPassword
        End Try
    End Sub

    <Test()>
    Public Sub SendSMSThroughTheGsmModemAndTheReplyIsStored()
        TestDatabase.Create()
        ' The port file in the modem directory names the serial port that is written into the
        ' parameters below.
        Dim strModemPort As String = File.ReadAllText(Path.Combine(strModemDir, "port")).Trim()
        ' With ThroughNetwork and Through1WaySMS off and Through2WaySMS on, this test expects the
        ' message to go out through the modem and the reply to be read back.
        TestDatabase.Execute("Update TBL_Parameters set ThroughNetwork = 0, Through1WaySMS = 0, Through2WaySMS = 1, Port = '" & strModemPort & "'")
        TestSession.Login("Admin", "admin")
        ' The handler is set before the menu click. Save is queued with BeginInvoke so it runs
        ' after the combo values are set and the form has been shown.
        Dialogs.OnForm("frm_SMSParameter", Sub(f)
                                               Dim frmSetting As frm_SMSParameter = DirectCast(f, frm_SMSParameter)
                                               ' The fastest line, on which the text is written long before a modem gives its prompt.
                                               frmSetting.cmbBaudRate.SelectedItem = "921600"
                                               frmSetting.cmbDataBit.SelectedItem = "8"
                                               f.BeginInvoke(Sub() frmSetting.cmdSave.PerformClick())
                                           End Sub)
        TestSession.MainForm.mnuSMSParameters.PerformClick()
        Assert.AreEqual("Record Saved Successfully...", Dialogs.Texts.Last(), "modem settings saved")
        Dim strSentFile As String = Path.Combine(strModemDir, "sent.txt")
        ' Lines already in sent.txt are counted so the wait below looks for one more.
        Dim intSent As Integer = If(File.Exists(strSentFile), File.ReadAllLines(strSentFile).Length, 0)
        UseSendSMS(Sub() TestSession.MainForm.SendSMSToolStripMenuItem.PerformClick(),
                   Sub(frmSMS)
                       frmSMS.txtMobileNo.Text = "9812345678"
                       frmSMS.txtMessage.Text = "Ravi Kumar of Acme Tools is at the gate. Reply Yes to allow him in."
                       frmSMS.btnSave.PerformClick()
                       ' The modem's record of the message arrives later, so the test waits for
                       ' sent.txt to grow and fails if it never does.
                       Assert.IsTrue(Dialogs.WaitFor(Function() File.Exists(strSentFile) AndAlso File.ReadAllLines(strSentFile).Length > intSent), "the modem sent it")
                       ' The reply is written under a .tmp name and then moved to reply.sms, so a
                       ' file with the .sms name is complete as soon as it appears.
                       File.WriteAllText(Path.Combine(strModemDir, "inbox", "reply.tmp"), "+919812345678" & vbLf & "Yes, let him in" & vbLf)
                       File.Move(Path.Combine(strModemDir, "inbox", "reply.tmp"), Path.Combine(strModemDir, "inbox", "reply.sms"))
                       ' The test waits here, while the form is still open, until a row of
                       ' TBL_SMSSent is marked with GotReplay = 1.
                       Assert.IsTrue(Dialogs.WaitFor(Function() CInt(TestDatabase.Scalar("Select count(*) from TBL_SMSSent where GotReplay = 1")) > 0), "reply stored")
                   End Sub)
        ' Fields 1 and 3 of the last line in sent.txt are the number and the text.
        Assert.AreEqual("9812345678" & vbTab & "Ravi Kumar of Acme Tools is at the gate. Reply Yes to allow him in.", String.Join(vbTab, File.ReadAllLines(strSentFile).Last().Split(ControlChars.Tab).Where(Function(s, i) i = 1 Or i = 3)))
        Assert.IsTrue(Dialogs.Texts.Contains("Messge Sent.......") AndAlso Dialogs.Texts.Contains("Message Received"), String.Join(" | ", Dialogs.Texts))
        Assert.AreEqual("9812345678|Ravi Kumar of Acme Tools is at the gate. Reply Yes to allow him in.", TestDatabase.Scalar("Select MobileNumber + '|' + SentMessage from TBL_SMSSent"))
        ' The stored reply is the text line alone, without the sender's number line that came
        ' before it in the file.
        Assert.AreEqual("Yes, let him in", TestDatabase.Scalar("Select ReplayMessage from TBL_SMSSent"), "the reply's text")
    End Sub
End Class
