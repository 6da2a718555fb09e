' Stand-in for the HTTP SMS gateway (api.abooksms.in) that FenteTec's GateWaySMSCOMM.SendMsgGateWay calls.
' A small web server on 127.0.0.1 only: it takes the GET the program sends to SendSMS.aspx (ScheduledSMSReport.aspx
' for a scheduled message), checks it as a gateway checks a request, keeps every message it receives as one line
' of messages.txt, and answers with a page whose lblMsg span holds its answer, which the program stores in
' TBL_SMSHistory. It sends nothing on.
'   SMS_GATEWAY_PORT (8500)  SMS_GATEWAY_DIR (/tmp/fentetec-smsgateway)
' messages.txt, one line a message, fields split by tabs: time received, page, UserID, SenderID, RecipientMobileNo,
' schedule ("dd/MM/yyyy HH:mm" or empty), the answer, MsgText (its tabs and line ends turned into spaces).
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web

Module Gateway
    Private strMessagesFile As String
    Private intMessageNo As Integer

    Sub Main()
        Dim strPort As String = If(Environment.GetEnvironmentVariable("SMS_GATEWAY_PORT"), "8500")
        Dim strDir As String = If(Environment.GetEnvironmentVariable("SMS_GATEWAY_DIR"), "/tmp/fentetec-smsgateway")
        Directory.CreateDirectory(strDir)
        strMessagesFile = Path.Combine(strDir, "messages.txt")
        Dim lsnGateway As New HttpListener
        lsnGateway.Prefixes.Add("http://127.0.0.1:" & strPort & "/")
        lsnGateway.Start()
        Console.WriteLine("SMS gateway stand-in on http://127.0.0.1:" & strPort & "/, messages in " & strMessagesFile)
        Do
            Dim ctxRequest As HttpListenerContext = lsnGateway.GetContext()
            Try
                Answer(ctxRequest)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
        Loop
    End Sub

    ''' <summary>Answers one request: a page with the lblMsg span for the two send pages, 404 for any other.</summary>
    Private Sub Answer(ByVal ctxRequest As HttpListenerContext)
        Dim strPage As String = ctxRequest.Request.Url.AbsolutePath.TrimStart("/"c)
        Dim blnScheduled As Boolean = strPage.Equals("ScheduledSMSReport.aspx", StringComparison.OrdinalIgnoreCase)
        Dim strBody As String
        If blnScheduled OrElse strPage.Equals("SendSMS.aspx", StringComparison.OrdinalIgnoreCase) Then
            Dim colQuery = HttpUtility.ParseQueryString(ctxRequest.Request.Url.Query)
            Dim strAnswer As String = Submit(colQuery, blnScheduled)
            Dim strSchedule As String = If(blnScheduled, colQuery("SchDate") & " " & colQuery("SchTime"), "")
            Dim strText As String = If(colQuery("MsgText"), "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
            SyncLock strMessagesFile
                File.AppendAllText(strMessagesFile, String.Join(vbTab, Now.ToString("yyyy-MM-dd HH:mm:ss"), strPage, colQuery("UserID"),
                    colQuery("SenderID"), colQuery("RecipientMobileNo"), strSchedule, strAnswer, strText) & vbLf)
            End SyncLock
            Console.WriteLine(strPage & " " & colQuery("RecipientMobileNo") & ": " & strAnswer)
            strBody = "<html><head><title>SMS</title></head><body><form id=""form1"" method=""post"">" &
                "<span id=""lblMsg"">" & WebUtility.HtmlEncode(strAnswer) & "</span></form></body></html>"
        Else
            ctxRequest.Response.StatusCode = 404
            strBody = "<html><body>Page not found</body></html>"
        End If
        Dim bytBody As Byte() = Encoding.UTF8.GetBytes(strBody)
        ctxRequest.Response.ContentType = "text/html; charset=utf-8"
        ctxRequest.Response.ContentLength64 = bytBody.Length
        ctxRequest.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
        ctxRequest.Response.Close()
    End Sub

    ''' <summary>
    ''' Checks a message as the gateway does (an account, a sender id of up to 8 characters, a 10-digit number, a text,
    ''' for a scheduled one a date and time to come) and gives the answer for the lblMsg span.
    ''' </summary>
    Private Function Submit(ByVal colQuery As Specialized.NameValueCollection, ByVal blnScheduled As Boolean) As String
        Dim strMobile As String = If(colQuery("RecipientMobileNo"), "")
        If String.IsNullOrEmpty(colQuery("UserID")) OrElse String.IsNullOrEmpty(colQuery("Password")) Then Return "Invalid User ID or Password"
        If String.IsNullOrEmpty(colQuery("SenderID")) OrElse colQuery("SenderID").Length > 8 Then Return "Invalid Sender ID"
        If strMobile.Length <> 10 OrElse Not strMobile.All(AddressOf Char.IsDigit) Then Return "Invalid Mobile Number"
        If String.IsNullOrEmpty(colQuery("MsgText")) Then Return "Message Text is Empty"
        Dim dtSchedule As Date
        If blnScheduled Then
            If Not Date.TryParseExact(colQuery("SchDate") & " " & colQuery("SchTime"), "dd/MM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtSchedule) Then Return "Invalid Schedule Date or Time"
            If dtSchedule < Now.AddMinutes(-1) Then Return "Schedule Time is Over"
        End If
        intMessageNo += 1
        If blnScheduled Then Return "Message Scheduled for " & dtSchedule.ToString("dd/MM/yyyy HH:mm") & ". Message ID: " & intMessageNo
        Return "Message Submitted Successfully. Message ID: " & intMessageNo
    End Function
End Module
