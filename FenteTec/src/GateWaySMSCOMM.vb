' Sends SMS messages through an HTTP gateway whose host comes from application settings, using a
' user ID, password and sender ID read from TBL_Parameters, and records each answered request in
' TBL_SMSHistory. SendMessage calls SendMsgGateWay, which builds a query-string URL and passes it
' to SendSMSGateway for the GET. SendSMSGateway routes through a detected proxy with stored
' credentials. SendMsgGateWay then pulls the gateway's reply text out of the returned HTML with
' GetRegExParsedValue. FormatSMS fills <Field> placeholders in a message template from transaction
' data through GetMsgFiledVal. ExtractHtmLTable and parseHtmlTableToDataset load HTML into an
' MSHTML document to pick out a table by id and to turn a report table into DataTable rows.
Imports FenteTec.SMGLib
Imports System.Net
Imports System.IO
Imports System.Web
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Public Class GateWaySMSCOMM

    Private _SessionID As Integer
    Private _SessionName As String
    Private _Message As String

    Private _SenderID As String
    Private _MultiSMS As Boolean
    Private _Signature As Boolean
    Private _SignText As String
    Private _SMSVia As String

    ''' <summary>
    ''' These backing fields are Public, so callers can set them directly without going through the
    ''' matching properties below; both routes hold the same value.
    ''' </summary>
    Public _MemberName As String
    Public _MobileNo As String
    Public _SendingBy As String
    Public _SMSText As String
    Public _SenderDevice As String
    Public _Status As String
    Public _SendingDate As DateTime
    Public _SessionType As String
    Public _Scheduled As Boolean
    Public _SchDate, _SchTime As DateTime

    Public Property MemberName() As String
        Get
            Return _MemberName
        End Get
        Set(ByVal value As String)
            _MemberName = value
        End Set
    End Property
    ''' <summary>
    ''' SendMessage sends to whatever number is held here, so it must be set before that call.
    ''' </summary>
    Public Property MobileNo() As String
        Get
            Return _MobileNo
        End Get
        Set(ByVal value As String)
            _MobileNo = value
        End Set
    End Property
    Public Property SendingBy() As String
        Get
            Return _SendingBy
        End Get
        Set(ByVal value As String)
            _SendingBy = value
        End Set
    End Property
    Public Property SMSText() As String
        Get
            Return _SMSText
        End Get
        Set(ByVal value As String)
            _SMSText = value
        End Set
    End Property
    Public Property SenderDevice() As String
        Get
            Return _SenderDevice
        End Get
        Set(ByVal value As String)
            _SenderDevice = value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property
    Public Property SendingDate() As DateTime
        Get
            Return _SendingDate
        End Get
        Set(ByVal value As DateTime)
            _SendingDate = value
        End Set
    End Property
    Public Property SessionType() As String
        Get
            Return _SessionType
        End Get
        Set(ByVal value As String)
            _SessionType = value
        End Set
    End Property
    Public Property Scheduled() As Boolean
        Get
            Return _Scheduled
        End Get
        Set(ByVal value As Boolean)
            _Scheduled = value
        End Set
    End Property
    Public Property SchDate() As DateTime
        Get
            Return _SchDate
        End Get
        Set(ByVal value As DateTime)
            _SchDate = value
        End Set
    End Property
    Public Property SchTime() As DateTime
        Get
            Return _SchTime
        End Get
        Set(ByVal value As DateTime)
            _SchTime = value
        End Set
    End Property
  
    ''' <summary>
    ''' Returns the named group "RetVal" of the first match, or an empty string when nothing
    ''' matches, so every pattern passed in must define a group with that name. Singleline lets "."
    ''' cross line breaks in HTML. IgnorePatternWhitespace means literal spaces in a pattern are
    ''' ignored unless escaped.
    ''' </summary>
    Public Shared Function GetRegExParsedValue(ByVal strPattern As String, ByVal strSearch As String) _
                                                   As String

        Dim ParseExpr As New Regex(strPattern, _
      RegexOptions.IgnoreCase Or RegexOptions.Multiline _
      Or RegexOptions.IgnorePatternWhitespace Or _
      RegexOptions.Singleline)
        Dim m As Match = ParseExpr.Match(strSearch)
        If m.Success Then
            Return m.Groups("RetVal").Value
        Else
            Return String.Empty
        End If


    End Function

    ''' <summary>
    ''' Returns Nothing after showing a message box when the request fails, so callers must test the
    ''' result before reading it. On success the caller owns the open response and its stream.
    ''' </summary>
    Public Shared Function SendSMSGateway(ByVal Url As String) As HttpWebResponse
     
        Dim HttpWRequest As HttpWebRequest = HttpWebRequest.Create(Url)
        Dim oWebResponse As System.Net.HttpWebResponse
        Dim uname, pass As String
        Try
            ' GetProxy returns the destination URI itself when no proxy applies, so a different
            ' host means a proxy is in use. That proxy is then set explicitly with the stored
            ' credentials.
            Dim p As System.Uri = HttpWRequest.Proxy.GetProxy(New Uri("http://www.google.co.in"))
            If p.Host <> "www.google.co.in" Then
                HttpWRequest.Proxy = New WebProxy(p)
                uname = PxyUser
                pass = PxyPwd
                HttpWRequest.Proxy.Credentials = New NetworkCredential(uname, pass)
            End If
            HttpWRequest.Method = "GET"
            oWebResponse = HttpWRequest.GetResponse()
            Return oWebResponse
        Catch ex As WebException
            MsgBox("Access failed. please check your intenet connection or try again. " & ex.Message, MsgBoxStyle.Information)
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Information)
        End Try
       
        Return Nothing
    End Function
    Public Shared Function Insert_SMSHistory(ByVal ObjSMSHistory As SMSCOMMS) As Boolean
        Return Nothing
    End Function
    ''' <summary>
    ''' Compares each table's id to TableId without regard to case and skips tables that have no id.
    ''' If several tables match, the last one wins. The result is "" when none match.
    ''' </summary>
    Public Shared Function ExtractHtmLTable(ByVal TableId As String, ByVal htmlSrc As String) As String
        Dim strTable As String = ""
        Dim hTML As mshtml.IHTMLDocument2 = New mshtml.HTMLDocumentClass()
        Dim hColl1, hColl2 As mshtml.IHTMLElementCollection
        hTML.write(New Object() {htmlSrc})
        hTML.close()

        hColl1 = hTML.body.all
        hColl2 = hColl1.tags("table")

        For i As Integer = 0 To hColl2.length - 1
            Dim currElem As mshtml.IHTMLElement = hColl2.item(i)

            If (Not currElem.getAttribute("id", 0) = Nothing AndAlso currElem.getAttribute("id", 0).ToString.ToUpper = TableId.ToUpper) Then
                strTable = currElem.outerHTML()
            End If
        Next

        Return strTable
    End Function
    ''' <summary>
    ''' Reads only the first table in the HTML, so the input must contain at least one. Row 0 is
    ''' treated as a header, so a table needs two or more rows to yield data.
    ''' </summary>
    Public Shared Function parseHtmlTableToDataset(ByVal htmlToParse As String) As DataTable
        Dim dt As New DataTable

        ' create table columns for storing data from the first table (index=0)
        dt.Columns.Add("MobileNo")
        dt.Columns.Add("DateTime")
        dt.Columns.Add("Status")
        dt.Columns.Add("SenderID")
       
        ' create new HTML Document
        Dim hTML As mshtml.IHTMLDocument2 = New mshtml.HTMLDocumentClass()
        Dim hColl1, hColl2, hColl3 As mshtml.IHTMLElementCollection
        Dim hTable As mshtml.IHTMLTable
        Dim row As mshtml.IHTMLTableRow

        ' write in the HTML Document the HTML to be parsed
        hTML.write(New Object() {htmlToParse})
        hTML.close()

        ' get HTML Document collection
        hColl1 = hTML.body.all

        ' get HTML 'tags' collection of all elements having given tagname
        hColl2 = hColl1.tags("table")

        ' get table element (index = 0), the first table in the HTML document
        hTable = CType(hColl2.item(0, Reflection.Missing.Value), mshtml.IHTMLTable)

        ' get rows collection from table element
        hColl3 = hTable.rows

        If hColl3.length > 1 Then

            ' iterate through each row in the table (start with the second row index = 1)
            For i As Integer = 1 To hColl3.length - 1

                ' get individual table row from the collection
                row = hColl3.item(i, Reflection.Missing.Value)

                ' get the cells in the current row in a collection
                Dim cells As mshtml.IHTMLElementCollection = row.cells
                ' One DataTable row is added per HTML row, so the row just added is always at
                ' index i - 1.
                dt.Rows.Add(dt.NewRow)
                Dim s As String

                ' iterate through each cell collection
                For j As Integer = 0 To cells.length - 1

                    ' get element representing individual table cell
                    Dim cell As mshtml.IHTMLElement
                    cell = cells.item(j, Reflection.Missing.Value)

                    ' Only the text of the last cell survives this loop, because each pass
                    ' overwrites s.
                    s = cell.innerText

                Next
                ' The last cell's text is split on commas and the pieces fill the columns in
                ' order. For example, "A, B, C, D" becomes MobileNo=A, DateTime=B, Status=C,
                ' SenderID=D. More than four pieces would address a column that does not exist.
                Dim Arr() As String = s.Split(",")
                For n As Int16 = 0 To Arr.Length - 1
                    dt.Rows(i - 1).Item(n) = Arr(n).Trim
                Next
               
            Next
        End If
        Return dt
    End Function
    ''' <summary>
    ''' Returns the gateway's reply text, or "" on any exception or when no response comes back.
    ''' When the proxy prompt is cancelled, the Boolean False converts to the String "False", which
    ''' SendMessage also treats as failure.
    ''' </summary>
    Public Function SendMsgGateWay(ByVal Mobileno As String, ByVal Message As String, _
                                   ByVal ScheduleSMS As Boolean, _
                                   ByVal ScheduleDate As Date, ByVal ScheduleTime As Date) As String
        Dim Url As String
        Dim fsGetResponse As System.IO.StreamReader
        Dim uname, pass, SenderID As String
        Dim oWebResponse As HttpWebResponse
        Dim SchDate As String = ""
        Dim SchTime As String = ""
        Dim strRespose As String = ""
        Try
            ' The proxy dialog only appears when the stored proxy credentials still equal this
            ' literal value and a proxy is actually in use.
            If PxyUser = "gatepass" Or PxyPwd = "gatepass" Then

                Dim pr As System.Uri = WebRequest.DefaultWebProxy.GetProxy(New Uri("http://www.google.co.in"))
                If pr.Host <> "www.google.co.in" Then

                    frm_Proxy.lblProxy.Text = "The proxy " & pr.Host & " : " & pr.Port & " is requesting username and password"
                    frm_Proxy.ShowInTaskbar = False
                    frm_Proxy.ShowDialog()

                    If frm_Proxy.Proxyflg = False Then
                        Return False
                    End If

                End If
            End If


            Url = "http://" & My.Settings.SMSGateway & "/SendSMS.aspx?UserID={0}&Password={1}&SenderID={2}&MsgText={3}&RecipientMobileNo={4}"

            ' Scheduled sends use a different page and add placeholders {5} and {6}. For an
            ' immediate send, String.Format simply ignores the two extra empty arguments. For
            ' example, a scheduled date of 5 March 2024 at 14:30 gives SchDate "05/03/2024" and
            ' SchTime "14:30". The "/" takes the current culture's date separator.
            If ScheduleSMS = True Then
                SchDate = ScheduleDate.ToString("dd/MM/yyyy")
                SchTime = ScheduleTime.ToString("HH:mm")
                Url = "http://" & My.Settings.SMSGateway & "/ScheduledSMSReport.aspx?UserID={0}&Password={1}&SenderID={2}&MsgText={3}&RecipientMobileNo={4}&SchDate={5}&SchTime={6}"
            End If

            uname = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(SMSUserID,'') from TBL_Parameters ")
            pass = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull(SMSPassword,'') from TBL_Parameters ")
            ' Chooses SenderID1 or SenderID2 by the value of DefaultSenderID. Any other value
            ' gives an empty sender ID.
            SenderID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select isnull((case DefaultSenderID when  1 then SenderID1 when  2 then SenderID2 end),'') as SenderID from TBL_Parameters ")

            Url = String.Format(Url, uname, HttpUtility.UrlEncode(pass), HttpUtility.UrlEncode(SenderID), HttpUtility.UrlEncode(Message), Mobileno, SchDate, SchTime)

            oWebResponse = SendSMSGateway(Url)
            If Not IsNothing(oWebResponse) Then
                fsGetResponse = New System.IO.StreamReader(oWebResponse.GetResponseStream)
                strRespose = fsGetResponse.ReadToEnd()
                fsGetResponse.Close()
                ' Reduces the gateway's HTML page to the text the pattern captures before a
                ' closing span tag, following an element whose id is lblMsg. The reduced text is
                ' both stored and returned.
                strRespose = GetRegExParsedValue("<span.*?id\s*=\s*(?:""|'?)lblMsg(?:""|'?).*>(?<RetVal>.*?)</span>", strRespose)

                ' A history row is written only when the gateway answered. It stores the parsed
                ' reply, which may be empty if the pattern found nothing.
                SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Insert Into TBL_SMSHistory Values (@MobileNo, @Message, @Response)", _
                                                  New SqlParameter("@MobileNo", If(Mobileno, String.Empty)), _
                                                  New SqlParameter("@Message", Message), _
                                                  New SqlParameter("@Response", strRespose))

            Else
                strRespose = ""
            End If
        Catch ex As Exception
            strRespose = ""
        End Try
        Return strRespose
    End Function
    ''' <summary>
    ''' Always sends immediately, because ScheduleSMS is False. Scheduled is set to Now and so never
    ''' equals Nothing, which means the IIf calls just pass the current time. The result is True
    ''' only when the reply is neither empty nor "False".
    ''' </summary>
    Function SendMessage(ByVal MsgText As String) As Boolean
        Dim Scheduled As DateTime = Now
        Dim respoce As String
        If PxyUser = "GatePass" Or PxyPwd = "GatePass" Then
            Dim p As System.Uri = WebRequest.DefaultWebProxy.GetProxy(New Uri("http://www.google.co.in"))
        End If
        Try
            respoce = SendMsgGateWay(MobileNo, MsgText, False, _
                IIf(Scheduled = Nothing, Date.Now, Scheduled), _
                IIf(Scheduled = Nothing, Date.Now, Scheduled))
            Return respoce <> "" And respoce <> "False"
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each &lt;...&gt; token is stripped of its angle brackets and treated as a field name. For
    ''' example, "Hi &lt;Visitor Name&gt;" becomes "Hi " followed by that transaction's visitor
    ''' name. Replace swaps every copy of a token at once, so later repeats of the same token find
    ''' nothing left to change.
    ''' </summary>
    Public Function FormatSMS(ByVal ContactID As Integer, ByVal Message As String) As String
        Dim MatchColl As MatchCollection
        Dim p As New Regex("<.*?>")
        Dim Result As String = Message
        Dim i As Int16
        Dim ss As String
        Try
            MatchColl = p.Matches(Message)
            If MatchColl.Count > 0 Then
                For i = 0 To MatchColl.Count - 1
                    ss = MatchColl(i).Value
                    ss = ss.Remove(0, 1)
                    ss = ss.Remove(ss.Length - 1, 1)
                    ' Convert.ToString turns a missing or database-null value into "", so unknown
                    ' fields and empty columns leave a blank in place of the token.
                    Result = Result.Replace(MatchColl(i).Value, Convert.ToString(GetMsgFiledVal(ContactID, ss)))
                Next
            End If
        Catch ex As Exception
            ' On error, a message box is shown and the text is returned with only the tokens
            ' replaced so far.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

        Return Result
    End Function
    ''' <summary>
    ''' Field names must match these labels exactly, including case and spaces. "Visit Time" and
    ''' "Appointment Time" run the same query. "Appointment ID" returns the ID itself without
    ''' touching the database.
    ''' </summary>
    Public Function GetMsgFiledVal(ByVal TranID As String, ByVal FieldName As String) As Object
        Select Case FieldName
            Case "Visitor Name"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select VisitorName from  TBL_Transaction left outer join TBL_VisitorMaster on TBL_VisitorMaster.VisitorId = TBL_Transaction.VisitorId where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "Visitor Company"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select ExtCompanyName from  TBL_Transaction left outer join TBL_ExternalCompany on VisitorCompanyId = ExtCompanyId where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "Visit Time"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select VisitTime from  TBL_Transaction where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "Duration of Visit"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select ExpectedDuration from  TBL_Transaction where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "User Name"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select EmpFullName from  TBL_Transaction left outer join tbl_users on userid = MainEmpToMeetId where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "Meeting Location"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select CategoryName from  TBL_Transaction left outer join TBL_Categories on MeetingLocation = CategoryID where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "Appointment Date"
                ' Formats the visit date as, for example, 05-Mar-2024.
                Return Format(SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select VisitDate from  TBL_Transaction where TranID = @TranID", New SqlParameter("@TranID", TranID)), "dd-MMM-yyyy")

            Case "Appointment Time"
                Return SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "select VisitTime from  TBL_Transaction where TranID = @TranID", New SqlParameter("@TranID", TranID))

            Case "Appointment ID"
                Return TranID
            Case Else
                Return ""
        End Select
    End Function
    
End Class
