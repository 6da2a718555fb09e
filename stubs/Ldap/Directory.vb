' Stand-in for the LDAP directory server (Active Directory) that FenteTec's login asks when
' TBL_Parameters.LDAPReq is set: frm_Enter.GetAllUsers binds with the typed user name and password
' and looks the person up by sAMAccountName (DirectoryEntry/DirectorySearcher, sent by Mono as LDAP v3).
' Listens on 127.0.0.1:LDAP_PORT (389) and answers simple binds and searches from the entries of an
' LDIF file (LDAP_DATA, else directory.ldif beside the program), read again for every bind. A bind
' names a person by DN, sAMAccountName or userPrincipalName and must give that person's userPassword;
' only a bound client may search, and userPassword is never handed out.

Imports System.Threading

Public Module LdapServer

    Private strDataFile As String

    Public Sub Main()
        Dim intPort As Integer = CInt(If(Environment.GetEnvironmentVariable("LDAP_PORT"), "389"))
        strDataFile = If(Environment.GetEnvironmentVariable("LDAP_DATA"), Path.Combine(AppContext.BaseDirectory, "directory.ldif"))
        Dim tcpListener As New TcpListener(IPAddress.Loopback, intPort)
        tcpListener.Start()
        Console.WriteLine("LDAP stand-in listening on 127.0.0.1:" & intPort & " (entries: " & strDataFile & ")")
        Do
            Dim tcpClient As TcpClient = tcpListener.AcceptTcpClient()
            tcpClient.NoDelay = True
            Dim thrClient As New Thread(Sub() Serve(tcpClient))
            thrClient.IsBackground = True
            thrClient.Start()
        Loop
    End Sub

    ''' <summary>One directory entry: its DN and its attributes with their values.</summary>
    Private Class Entry
        Public Dn As String
        Public Attributes As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

        Public Function Values(ByVal strName As String) As List(Of String)
            Dim lstValues As List(Of String) = Nothing
            Attributes.TryGetValue(strName, lstValues)
            Return lstValues
        End Function
    End Class

    ''' <summary>A BER element: its tag and its contents.</summary>
    Private Class Ber
        Public Tag As Integer
        Public Data As Byte()

        Public Function Children() As List(Of Ber)
            Dim lstChildren As New List(Of Ber)
            Using stmData As New MemoryStream(Data)
                Do
                    Dim berChild As Ber = ReadElement(stmData)
                    If berChild Is Nothing Then Exit Do
                    lstChildren.Add(berChild)
                Loop
            End Using
            Return lstChildren
        End Function

        Public Function Text() As String
            Return Encoding.UTF8.GetString(Data)
        End Function

        Public Function Number() As Long
            Dim lngValue As Long = If(Data.Length > 0 AndAlso (Data(0) And &H80) <> 0, -1, 0)
            For Each bytPart As Byte In Data
                lngValue = (lngValue << 8) Or bytPart
            Next
            Return lngValue
        End Function
    End Class

    ''' <summary>Reads one BER element from the stream; Nothing at its end.</summary>
    Private Function ReadElement(ByVal stmIn As Stream) As Ber
        Dim intTag As Integer = stmIn.ReadByte()
        If intTag < 0 Then Return Nothing
        Dim intLength As Integer = stmIn.ReadByte()
        If (intLength And &H80) <> 0 Then
            Dim intBytes As Integer = intLength And &H7F
            intLength = 0
            For i As Integer = 1 To intBytes
                intLength = (intLength << 8) Or stmIn.ReadByte()
            Next
        End If
        ' A cut-off element ends the input, as its end would.
        If intLength < 0 Then Return Nothing
        Dim bytData(intLength - 1) As Byte
        stmIn.ReadExactly(bytData, 0, intLength)
        Return New Ber With {.Tag = intTag, .Data = bytData}
    End Function

    Private Function Element(ByVal intTag As Integer, ByVal bytData() As Byte) As Byte()
        Dim lstOut As New List(Of Byte) From {CByte(intTag)}
        If bytData.Length < &H80 Then
            lstOut.Add(CByte(bytData.Length))
        Else
            Dim bytLength() As Byte = BitConverter.GetBytes(bytData.Length).Reverse().SkipWhile(Function(b) b = 0).ToArray()
            lstOut.Add(CByte(&H80 Or bytLength.Length))
            lstOut.AddRange(bytLength)
        End If
        lstOut.AddRange(bytData)
        Return lstOut.ToArray()
    End Function

    Private Function Join(ByVal ParamArray bytParts As Byte()()) As Byte()
        Return bytParts.SelectMany(Function(p) p).ToArray()
    End Function

    Private Function OctetString(ByVal strValue As String) As Byte()
        Return Element(&H4, Encoding.UTF8.GetBytes(strValue))
    End Function

    Private Function BerInteger(ByVal intTag As Integer, ByVal lngValue As Long) As Byte()
        Dim lstBytes As New List(Of Byte)
        Do
            lstBytes.Insert(0, CByte(lngValue And &HFF))
            lngValue >>= 8
        Loop Until (lngValue = 0 AndAlso (lstBytes(0) And &H80) = 0) OrElse (lngValue = -1 AndAlso (lstBytes(0) And &H80) <> 0)
        Return Element(intTag, lstBytes.ToArray())
    End Function

    ''' <summary>An LDAPResult: result code, matched DN (empty) and the diagnostic message.</summary>
    Private Function Result(ByVal intTag As Integer, ByVal intCode As Integer, ByVal strMessage As String) As Byte()
        Return Element(intTag, Join(BerInteger(&HA, intCode), OctetString(""), OctetString(strMessage)))
    End Function

    Private Sub Reply(ByVal stmClient As Stream, ByVal lngId As Long, ByVal bytOp() As Byte)
        Dim bytMessage() As Byte = Element(&H30, Join(BerInteger(&H2, lngId), bytOp))
        stmClient.Write(bytMessage, 0, bytMessage.Length)
    End Sub

    ''' <summary>
    ''' Answers one client's requests in turn until it unbinds or hangs up. The bound person stays
    ''' Nothing for an anonymous or failed bind.
    ''' </summary>
    Private Sub Serve(ByVal tcpClient As TcpClient)
        Using tcpClient
            Dim stmClient As NetworkStream = tcpClient.GetStream()
            Dim objBound As Entry = Nothing
            Try
                Do
                    Dim berMessage As Ber = ReadElement(stmClient)
                    If berMessage Is Nothing Then Exit Do
                    Dim lstParts As List(Of Ber) = berMessage.Children()
                    Dim lngId As Long = lstParts(0).Number()
                    Dim berOp As Ber = lstParts(1)
                    Select Case berOp.Tag
                        Case &H60       ' BindRequest: version, name, simple [0] password
                            Dim lstBind As List(Of Ber) = berOp.Children()
                            Dim strName As String = lstBind(1).Text()
                            objBound = Nothing
                            If lstBind(2).Tag <> &H80 Then
                                Reply(stmClient, lngId, Result(&H61, 7, "Only simple binds are supported."))
                            ElseIf strName = "" AndAlso lstBind(2).Data.Length = 0 Then
                                Reply(stmClient, lngId, Result(&H61, 0, ""))
                            Else
                                Dim objPerson As Entry = FindPerson(LoadEntries(), strName)
                                If objPerson IsNot Nothing AndAlso objPerson.Values("userPassword") IsNot Nothing AndAlso objPerson.Values("userPassword").Contains(lstBind(2).Text()) Then
                                    objBound = objPerson
                                    Reply(stmClient, lngId, Result(&H61, 0, ""))
                                Else
                                    Reply(stmClient, lngId, Result(&H61, 49, "Invalid credentials"))
                                End If
                            End If
                        Case &H63       ' SearchRequest
                            Search(stmClient, lngId, berOp.Children(), objBound)
                        Case &H50       ' AbandonRequest: every search is answered at once, so nothing is left to stop
                        Case Else       ' UnbindRequest, or a request FenteTec never makes: the connection ends
                            Exit Do
                    End Select
                Loop
            Catch ex As Exception
                ' A client that hangs up or sends what is not LDAP loses its connection only.
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Sends the entries under the base DN, within the scope (0 base, 1 one level, 2 subtree), that
    ''' match the filter, with the attributes asked for (none named or "*": all), then the result.
    ''' </summary>
    Private Sub Search(ByVal stmClient As Stream, ByVal lngId As Long, ByVal lstSearch As List(Of Ber), ByVal objBound As Entry)
        If objBound Is Nothing Then
            Reply(stmClient, lngId, Result(&H65, 1, "A successful bind must be completed on the connection."))
            Exit Sub
        End If
        Dim strBase As String = NormalDn(lstSearch(0).Text())
        Dim intScope As Integer = CInt(lstSearch(1).Number())
        Dim lngSizeLimit As Long = lstSearch(3).Number()
        Dim blnTypesOnly As Boolean = lstSearch(5).Data(0) <> 0
        Dim lstWanted As List(Of String) = lstSearch(7).Children().Select(Function(b) b.Text()).ToList()
        Dim lstEntries As List(Of Entry) = LoadEntries()
        If Not lstEntries.Any(Function(e) NormalDn(e.Dn) = strBase) Then
            Reply(stmClient, lngId, Result(&H65, 32, "No such object"))
            Exit Sub
        End If
        Dim lstFound As New List(Of Entry)
        For Each objEntry As Entry In lstEntries
            Dim strDn As String = NormalDn(objEntry.Dn)
            Dim blnInScope As Boolean
            Select Case intScope
                Case 0 : blnInScope = (strDn = strBase)
                Case 1 : blnInScope = strDn.EndsWith("," & strBase) AndAlso Not strDn.Substring(0, strDn.Length - strBase.Length - 1).Contains(",")
                Case Else : blnInScope = (strDn = strBase) OrElse strDn.EndsWith("," & strBase)
            End Select
            If blnInScope AndAlso Matches(lstSearch(6), objEntry) Then lstFound.Add(objEntry)
        Next
        For Each objEntry As Entry In lstFound.Take(If(lngSizeLimit > 0, CInt(lngSizeLimit), lstFound.Count))
            Dim lstAttributes As New List(Of Byte())
            For Each kvAttribute In objEntry.Attributes
                If String.Equals(kvAttribute.Key, "userPassword", StringComparison.OrdinalIgnoreCase) Then Continue For
                If lstWanted.Count > 0 AndAlso Not lstWanted.Contains("*") AndAlso Not lstWanted.Any(Function(w) String.Equals(w, kvAttribute.Key, StringComparison.OrdinalIgnoreCase)) Then Continue For
                Dim bytValues() As Byte = If(blnTypesOnly, {}, Join(kvAttribute.Value.Select(Function(v) OctetString(v)).ToArray()))
                lstAttributes.Add(Element(&H30, Join(OctetString(kvAttribute.Key), Element(&H31, bytValues))))
            Next
            Reply(stmClient, lngId, Element(&H64, Join(OctetString(objEntry.Dn), Element(&H30, Join(lstAttributes.ToArray())))))
        Next
        If lngSizeLimit > 0 AndAlso lstFound.Count > lngSizeLimit Then
            Reply(stmClient, lngId, Result(&H65, 4, "Size limit exceeded"))
        Else
            Reply(stmClient, lngId, Result(&H65, 0, ""))
        End If
    End Sub

    ''' <summary>Evaluates an LDAP filter (RFC 4511) against an entry; values compare without case.</summary>
    Private Function Matches(ByVal berFilter As Ber, ByVal objEntry As Entry) As Boolean
        Select Case berFilter.Tag
            Case &HA0 : Return berFilter.Children().All(Function(f) Matches(f, objEntry))
            Case &HA1 : Return berFilter.Children().Any(Function(f) Matches(f, objEntry))
            Case &HA2 : Return Not Matches(berFilter.Children()(0), objEntry)
            Case &H87 : Return objEntry.Values(berFilter.Text()) IsNot Nothing
            Case &HA3, &HA5, &HA6, &HA8
                Dim lstAssertion As List(Of Ber) = berFilter.Children()
                Dim lstValues As List(Of String) = objEntry.Values(lstAssertion(0).Text())
                If lstValues Is Nothing Then Return False
                Dim strWanted As String = lstAssertion(1).Text()
                Select Case berFilter.Tag
                    Case &HA5 : Return lstValues.Any(Function(v) String.Compare(v, strWanted, StringComparison.OrdinalIgnoreCase) >= 0)
                    Case &HA6 : Return lstValues.Any(Function(v) String.Compare(v, strWanted, StringComparison.OrdinalIgnoreCase) <= 0)
                    Case Else : Return lstValues.Any(Function(v) String.Equals(v, strWanted, StringComparison.OrdinalIgnoreCase))
                End Select
            Case &HA4       ' substrings: type, then [0] initial, [1] any, [2] final parts
                Dim lstSubstrings As List(Of Ber) = berFilter.Children()
                Dim lstValues As List(Of String) = objEntry.Values(lstSubstrings(0).Text())
                If lstValues Is Nothing Then Return False
                Return lstValues.Any(Function(v) SubstringsMatch(v.ToLowerInvariant(), lstSubstrings(1).Children()))
            Case Else
                Return False
        End Select
    End Function

    Private Function SubstringsMatch(ByVal strValue As String, ByVal lstParts As List(Of Ber)) As Boolean
        Dim intPos As Integer = 0
        For Each berPart As Ber In lstParts
            Dim strPart As String = berPart.Text().ToLowerInvariant()
            Select Case berPart.Tag
                Case &H80
                    If Not strValue.StartsWith(strPart) Then Return False
                    intPos = strPart.Length
                Case &H81
                    Dim intAt As Integer = strValue.IndexOf(strPart, intPos)
                    If intAt < 0 Then Return False
                    intPos = intAt + strPart.Length
                Case &H82
                    If strValue.Length - strPart.Length < intPos OrElse Not strValue.EndsWith(strPart) Then Return False
            End Select
        Next
        Return True
    End Function

    ''' <summary>The person a bind names: by DN, sAMAccountName or userPrincipalName.</summary>
    Private Function FindPerson(ByVal lstEntries As List(Of Entry), ByVal strName As String) As Entry
        For Each objEntry As Entry In lstEntries
            If NormalDn(objEntry.Dn) = NormalDn(strName) Then Return objEntry
            For Each strAttribute As String In {"sAMAccountName", "userPrincipalName"}
                Dim lstValues As List(Of String) = objEntry.Values(strAttribute)
                If lstValues IsNot Nothing AndAlso lstValues.Any(Function(v) String.Equals(v, strName, StringComparison.OrdinalIgnoreCase)) Then Return objEntry
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>A DN in one spelling: lower case, no spaces around "=" and ",".</summary>
    Private Function NormalDn(ByVal strDn As String) As String
        Return String.Join(",", strDn.Split(","c).Select(Function(r) String.Join("=", r.Split("="c).Select(Function(p) p.Trim()))).ToArray()).ToLowerInvariant()
    End Function

    ''' <summary>
    ''' Reads the LDIF file: "dn:" starts an entry, "name: value" adds a value ("name:: " base64),
    ''' a line starting with a space continues the line before, "#" lines are comments.
    ''' </summary>
    Private Function LoadEntries() As List(Of Entry)
        Dim lstLines As New List(Of String)
        For Each strLine As String In File.ReadAllLines(strDataFile)
            If strLine.StartsWith(" ") AndAlso lstLines.Count > 0 Then
                lstLines(lstLines.Count - 1) &= strLine.Substring(1)
            ElseIf Not strLine.StartsWith("#") Then
                lstLines.Add(strLine)
            End If
        Next
        Dim lstEntries As New List(Of Entry)
        Dim objEntry As Entry = Nothing
        For Each strLine As String In lstLines
            Dim intColon As Integer = strLine.IndexOf(":"c)
            If strLine.Trim() = "" Then
                objEntry = Nothing
            ElseIf intColon > 0 Then
                Dim strName As String = strLine.Substring(0, intColon)
                Dim strValue As String = strLine.Substring(intColon + 1)
                strValue = If(strValue.StartsWith(":"), Encoding.UTF8.GetString(Convert.FromBase64String(strValue.Substring(1).Trim())), strValue.TrimStart())
                If String.Equals(strName, "dn", StringComparison.OrdinalIgnoreCase) Then
                    objEntry = New Entry With {.Dn = strValue}
                    lstEntries.Add(objEntry)
                ElseIf objEntry IsNot Nothing Then
                    If Not objEntry.Attributes.ContainsKey(strName) Then objEntry.Attributes(strName) = New List(Of String)
                    objEntry.Attributes(strName).Add(strValue)
                End If
            End If
        Next
        Return lstEntries
    End Function
End Module
