' Stand-in for a GSM modem on a serial port: the device that FenteTec's SMSCOMMS drives with AT commands in text mode.
' It makes a pseudo-terminal, links it at GSM_MODEM_PORT (/dev/ttyUSB0, where a USB modem appears; the port to give in
' Parameters > GSM Modem) and answers there as a modem with echo off:
'   AT, AT+CMGF=1, AT+CSCA=...  OK
'   AT+CMGS="<number>"          the "> " prompt; the text up to Ctrl-Z is sent (one line of sent.txt), then +CMGS: <ref>, OK
'   AT+CMGR=<index>             the stored message at that index, as +CMGR: "REC UNREAD","<sender>",,"<time>", the text, OK
' A file <name>.sms put in inbox/ (first line the sender's number, the rest the text) is a message coming in: it is
' stored at the next index and announced with +CMTI: "SM",<index>. Nothing leaves this machine.
'   GSM_MODEM_PORT (/dev/ttyUSB0)  GSM_MODEM_DIR (/tmp/fentetec-gsmmodem: port (the port's name), sent.txt, inbox/, modem.log)
' sent.txt, one line a message, fields split by tabs: time, number, the message reference, the text (line ends as spaces).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Module Modem
    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    <DllImport("libc", SetLastError:=True)>
    Private Function posix_openpt(ByVal intFlags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function grantpt(ByVal intFd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function unlockpt(ByVal intFd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function ptsname_r(ByVal intFd As Integer, ByVal bytName As Byte(), ByVal ptrLength As IntPtr) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function open(ByVal strPath As String, ByVal intFlags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function tcgetattr(ByVal intFd As Integer, ByVal bytTermios As Byte()) As Integer
    End Function
    <DllImport("libc")>
    Private Sub cfmakeraw(ByVal bytTermios As Byte())
    End Sub
    <DllImport("libc", SetLastError:=True)>
    Private Function tcsetattr(ByVal intFd As Integer, ByVal intWhen As Integer, ByVal bytTermios As Byte()) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function read(ByVal intFd As Integer, ByVal bytBuffer As Byte(), ByVal ptrCount As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)>
    Private Function write(ByVal intFd As Integer, ByVal bytBuffer As Byte(), ByVal ptrCount As IntPtr) As IntPtr
    End Function

    ''' <summary>A message in the modem's memory.</summary>
    Private Class StoredSMS
        Public strSender As String
        Public strText As String
        Public dtReceived As Date
        Public blnRead As Boolean
    End Class

    Private intMaster As Integer
    Private strDir As String
    Private sbCommand As New StringBuilder
    Private blnText As Boolean
    Private strTo As String
    Private sbText As New StringBuilder
    Private intReference As Integer
    Private colMemory As New Dictionary(Of Integer, StoredSMS)
    Private ReadOnly objLock As New Object

    Sub Main()
        Dim strPort As String = If(Environment.GetEnvironmentVariable("GSM_MODEM_PORT"), "/dev/ttyUSB0")
        strDir = If(Environment.GetEnvironmentVariable("GSM_MODEM_DIR"), "/tmp/fentetec-gsmmodem")
        Directory.CreateDirectory(Path.Combine(strDir, "inbox"))

        intMaster = posix_openpt(O_RDWR Or O_NOCTTY)
        If intMaster = -1 OrElse grantpt(intMaster) <> 0 OrElse unlockpt(intMaster) <> 0 Then Throw New IOException("No pseudo-terminal: error " & Marshal.GetLastPInvokeError())
        Dim bytName(127) As Byte
        ptsname_r(intMaster, bytName, New IntPtr(bytName.Length))
        Dim strSlave As String = Encoding.ASCII.GetString(bytName).TrimEnd(ChrW(0))
        ' The modem's own hold on the line keeps it open and raw (no echo, no line editing) between the program's uses.
        Dim intSlave As Integer = open(strSlave, O_RDWR Or O_NOCTTY)
        Dim bytTermios(63) As Byte
        tcgetattr(intSlave, bytTermios)
        cfmakeraw(bytTermios)
        tcsetattr(intSlave, 0, bytTermios)

        Dim finPort As New FileInfo(strPort)
        If finPort.Exists AndAlso finPort.LinkTarget Is Nothing Then Throw New IOException(strPort & " is a device of this machine; set GSM_MODEM_PORT to another name")
        If finPort.LinkTarget IsNot Nothing Then finPort.Delete()
        File.CreateSymbolicLink(strPort, strSlave)
        File.WriteAllText(Path.Combine(strDir, "port"), strPort)
        Console.WriteLine("GSM modem stand-in on " & strPort & " (" & strSlave & "), files in " & strDir)

        Dim thrInbox As New Thread(AddressOf WatchInbox) With {.IsBackground = True}
        thrInbox.Start()
        Dim bytBuffer(4095) As Byte
        Do
            Dim intRead As Integer = CInt(read(intMaster, bytBuffer, New IntPtr(bytBuffer.Length)))
            If intRead <= 0 Then
                Thread.Sleep(100)
                Continue Do
            End If
            SyncLock objLock
                For i As Integer = 0 To intRead - 1
                    Take(bytBuffer(i))
                Next
            End SyncLock
        Loop
    End Sub

    ''' <summary>Takes one character from the line: a command up to CR, or in a message the text up to Ctrl-Z.</summary>
    Private Sub Take(ByVal bytChar As Byte)
        If blnText Then
            Select Case bytChar
                Case 26
                    blnText = False
                    SendMessage(strTo, sbText.ToString().Trim(ControlChars.Cr, ControlChars.Lf))
                Case 27
                    blnText = False
                    Answer(vbCrLf & "OK" & vbCrLf)
                Case Else
                    sbText.Append(ChrW(bytChar))
            End Select
        ElseIf bytChar = 13 Then
            Dim strCommand As String = sbCommand.ToString().Trim()
            sbCommand.Clear()
            If strCommand <> "" Then Command(strCommand)
        ElseIf bytChar <> 10 Then
            sbCommand.Append(ChrW(bytChar))
        End If
    End Sub

    Private Sub Command(ByVal strCommand As String)
        Log("< " & strCommand)
        Dim strUpper As String = strCommand.ToUpperInvariant()
        If strUpper = "AT" OrElse strUpper = "AT+CMGF=1" OrElse strUpper.StartsWith("AT+CSCA=") Then
            Answer(vbCrLf & "OK" & vbCrLf)
        ElseIf strUpper.StartsWith("AT+CMGS=") Then
            strTo = strCommand.Substring(8).Trim().Trim(""""c)
            sbText.Clear()
            blnText = True
            Answer(vbCrLf & "> ")
        ElseIf strUpper.StartsWith("AT+CMGR=") Then
            Dim intIndex As Integer
            If Integer.TryParse(strUpper.Substring(8), intIndex) AndAlso colMemory.ContainsKey(intIndex) Then
                Dim smsStored As StoredSMS = colMemory(intIndex)
                Dim tsZone As TimeSpan = TimeZoneInfo.Local.GetUtcOffset(smsStored.dtReceived)
                Answer(vbCrLf & "+CMGR: """ & If(smsStored.blnRead, "REC READ", "REC UNREAD") & """,""" & smsStored.strSender & """,,""" &
                       smsStored.dtReceived.ToString("yy/MM/dd,HH:mm:ss") & If(tsZone < TimeSpan.Zero, "-", "+") & Math.Abs(CInt(tsZone.TotalMinutes) \ 15).ToString("00") & """" & vbCrLf &
                       smsStored.strText & vbCrLf & vbCrLf & "OK" & vbCrLf)
                smsStored.blnRead = True
            Else
                Answer(vbCrLf & "+CMS ERROR: 321" & vbCrLf)
            End If
        Else
            Answer(vbCrLf & "ERROR" & vbCrLf)
        End If
    End Sub

    ''' <summary>Sends a message: keeps it as a line of sent.txt and gives its reference.</summary>
    Private Sub SendMessage(ByVal strNumber As String, ByVal strText As String)
        intReference = intReference Mod 255 + 1
        File.AppendAllText(Path.Combine(strDir, "sent.txt"), String.Join(vbTab, Now.ToString("yyyy-MM-dd HH:mm:ss"), strNumber, intReference,
            strText.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")) & vbLf)
        Log("  sent to " & strNumber & ": " & strText)
        Answer(vbCrLf & "+CMGS: " & intReference & vbCrLf & vbCrLf & "OK" & vbCrLf)
    End Sub

    ''' <summary>Takes each inbox/*.sms as a message coming in: stores it and announces it.</summary>
    Private Sub WatchInbox()
        Do
            For Each strFile As String In Directory.GetFiles(Path.Combine(strDir, "inbox"), "*.sms").OrderBy(Function(f) f)
                Dim strLines As String() = File.ReadAllText(strFile).Replace(vbCrLf, vbLf).Split(ControlChars.Lf, 2)
                File.Delete(strFile)
                SyncLock objLock
                    Dim intIndex As Integer = colMemory.Count + 1
                    colMemory(intIndex) = New StoredSMS With {.strSender = strLines(0).Trim(), .strText = If(strLines.Length > 1, strLines(1).TrimEnd(ControlChars.Lf), ""), .dtReceived = Now}
                    Log("  received from " & strLines(0).Trim() & " at " & intIndex)
                    Answer(vbCrLf & "+CMTI: ""SM""," & intIndex & vbCrLf)
                End SyncLock
            Next
            Thread.Sleep(200)
        Loop
    End Sub

    Private Sub Answer(ByVal strAnswer As String)
        Dim bytAnswer As Byte() = Encoding.ASCII.GetBytes(strAnswer)
        write(intMaster, bytAnswer, New IntPtr(bytAnswer.Length))
        Log("> " & strAnswer.Trim())
    End Sub

    Private Sub Log(ByVal strLine As String)
        File.AppendAllText(Path.Combine(strDir, "modem.log"), Now.ToString("HH:mm:ss.fff") & " " & strLine.Replace(vbCrLf, " | ") & vbLf)
    End Sub
End Module
