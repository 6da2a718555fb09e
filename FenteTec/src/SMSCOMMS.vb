Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Threading
Imports System.String

''' <summary>
''' Drives a GSM modem over a serial port with text-mode AT commands. A background thread reads the
''' modem's output and acts on the markers it finds.
''' </summary>
Public Class SMSCOMMS

    ''' <summary>
    ''' This is created only by the two-argument constructor, and only in non-DEBUG builds.
    ''' </summary>
    Private WithEvents SMSPort As SerialPort
    Private SMSThread, ReadThread As Thread
    ''' <summary>
    ''' These shared flags are written by the reader thread and read by code running on other
    ''' threads.
    ''' </summary>
    Private Shared _Continue As Boolean = False
    Private Shared _ContSMS As Boolean = False
    Private Shared _ReadPort As Boolean = False
    Private _Wait As Boolean = False
    ''' <summary>
    ''' Raised with False when SendSMS finishes writing, and with True from the reader thread when
    ''' the modem answers with +CMGS:.
    ''' </summary>
    Public Event Sending(ByVal Done As Boolean)
    ''' <summary>
    ''' Raised from the reader thread with all text gathered in one burst, so handlers run off the
    ''' UI thread.
    ''' </summary>
    Public Event DataReceived(ByVal Message As String)
    Dim MobileNumber As String
    Dim frmName As String
    Dim dtSMSSetting As DataTable

    ''' <summary>
    ''' Only loads the serial settings. No port is created, so Open, Close and IsOpen need the other
    ''' constructor.
    ''' </summary>
    Public Sub New()
        dtSMSSetting = SqlHelper.ExecuteDataset(Cnn, CommandType.Text, "Select BaudRate,Parity,DataBits,StopBits From TBL_SMSSetting").Tables(0)
    End Sub


    ''' <summary>
    ''' In DEBUG builds this body is compiled out, so no port and no reader thread exist.
    ''' </summary>
    Public Sub New(ByRef COMMPORT As String, ByVal FormName As String)
#If Not DEBUG Then
        frmName = FormName
        If dtSMSSetting Is Nothing Then
            dtSMSSetting = SqlHelper.ExecuteDataset(Cnn, CommandType.Text, "Select BaudRate,Parity,DataBits,StopBits From TBL_SMSSetting").Tables(0)
        End If
        SMSPort = New SerialPort()
        With SMSPort
            .PortName = COMMPORT
            ' Only the first settings row is used. When there are no rows, the SerialPort defaults
            ' stay in place.
            If dtSMSSetting.Rows.Count > 0 Then
                .BaudRate = dtSMSSetting.Rows(0)("BaudRate")
                .Parity = dtSMSSetting.Rows(0)("Parity")
                .DataBits = dtSMSSetting.Rows(0)("DataBits")
                .StopBits = dtSMSSetting.Rows(0)("StopBits")
            End If
            ' Uses RTS hardware flow control with DTR and RTS raised. Because NewLine is CR LF,
            ' every WriteLine adds CR LF after the characters each command already ends with.
            .Handshake = Handshake.RequestToSend
            .DtrEnable = True
            .RtsEnable = True
            .NewLine = vbCrLf
        End With
        ' The thread is created here but started only in Open, because ReadPort leaves its loop as
        ' soon as the port is closed.
        ReadThread = New Thread(AddressOf ReadPort)
#End If
    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            If SMSPort.IsOpen = True Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' The port is opened before the reader starts; otherwise the reader's loop condition would be
    ''' false at once.
    ''' </summary>
    Public Sub Open()
        If IsOpen = False Then
            SMSPort.Open()
            If (ReadThread.ThreadState And ThreadState.Unstarted) = 0 Then
                ReadThread = New Thread(AddressOf ReadPort)
            End If
            ReadThread.Start()
        End If
    End Sub

    Public Sub Close()
        If IsOpen = True Then
            SMSPort.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the AT commands without waiting for each reply, then waits for the modem's ">"
    ''' prompt, which the reader thread reports, before writing the body.
    ''' </summary>
    Public Function SendSMS(ByVal CellNumber As String, ByVal SMSMessage As String) As Boolean
        Dim MessageToSent As String = Nothing
        Dim _SentMessage As Boolean
        MobileNumber = CellNumber
        ' A GSM text message holds 160 characters, so longer text is cut: a 200-character message
        ' loses its last 40.
        If SMSMessage.Length <= 160 Then
            MessageToSent = SMSMessage
        Else
            MessageToSent = Mid(SMSMessage, 1, 160)
        End If
        If IsOpen = True Then
            ' AT checks the modem, AT+CMGF=1 selects text mode, AT+CSCA sets the service centre
            ' number and AT+CMGS opens a message to CellNumber.
            SMSPort.WriteLine("AT" & Chr(13))
            SMSPort.WriteLine("AT+CMGF=1" & Chr(13))
            SMSPort.WriteLine("AT+CSCA=" & Chr(34) & "+919422099997" & Chr(34) & Chr(13) & Chr(10))
            ' Cleared before the message is opened. The reader thread sets it when it sees the
            ' modem's ">" prompt, which is waited for up to five seconds.
            _ContSMS = False
            SMSPort.WriteLine("AT+CMGS=" & Chr(34) & CellNumber & Chr(34) & Chr(13) & Chr(10))
            For i As Integer = 1 To 50
                If _ContSMS = True Then Exit For
                SleepThread()
            Next
            ' Ctrl-Z, Chr(26), ends the message body and tells the modem to send it.
            SMSPort.WriteLine(MessageToSent & Chr(13) & Chr(10) & Chr(26))
            ' The message is logged and the box shown only if the modem gave the prompt.
            If _ContSMS = True Then
                SaveSentMessage(MessageToSent, "A")
                _SentMessage = True
                MessageBox.Show("Messge Sent.......")
            End If
            RaiseEvent Sending(False)
        End If
        SendSMS = _SentMessage
    End Function

    ''' <summary>
    ''' Logs a row through usp_SaveSMSSent on the shared Cnn. Mode "A" is used for an outgoing
    ''' message and mode "M" for a reply's text.
    ''' </summary>
    Private Sub SaveSentMessage(ByVal SentMessage As String, ByVal OprationMode As Char)
        Try
            Dim _FirstArray() As String
            Dim _SecondArray() As String
            If OprationMode = "M" Then
                _FirstArray = SentMessage.Split(Chr(34))
                For i As Integer = 1 To _FirstArray.Length
                    If i = 2 Then
                        _SecondArray = _FirstArray(1).Split(" ")
                    End If
                Next
            End If
            OpenConnection()
            Dim rowsAffected As Integer
            Dim cmd As New SqlCommand("usp_SaveSMSSent", Cnn)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Add(New SqlParameter("@ID", 0))
            cmd.Parameters.Add(New SqlParameter("@TransID", 0))
            cmd.Parameters.Add(New SqlParameter("@MobileNumber", MobileNumber))
            ' Both names come from the selected items of the gate-pass form's combo boxes as they
            ' are at the moment of the call.
            cmd.Parameters.Add(New SqlParameter("@PersonName", frm_GatePassNoAuthorization.cmbPersonTomeet.SelectedItem))
            cmd.Parameters.Add(New SqlParameter("@VisitorName", frm_GatePassNoAuthorization.cmbVisitorName.SelectedItem))
            cmd.Parameters.Add(New SqlParameter("@SentDateTime", ControlClass.GetServerTime))
            cmd.Parameters.Add(New SqlParameter("@SentMessage", SentMessage))
            cmd.Parameters.Add(New SqlParameter("@TimeOut", "101"))
            cmd.Parameters.Add(New SqlParameter("@GotReplay", 0))
            cmd.Parameters.Add(New SqlParameter("@ReplayDateTime", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@ReplayMessage", DBNull.Value))
            cmd.Parameters.Add(New SqlParameter("@OperationMode", OprationMode))
            rowsAffected = cmd.ExecuteNonQuery
        Catch ex As Exception
            Throw ex
        Finally
            Cnn.Close()
        End Try
    End Sub

    Private Sub SleepThread()
        Thread.Sleep(100)
    End Sub

    ''' <summary>
    ''' Counts logged messages to this number still marked GotReplay = 0. It opens its own
    ''' parameterised connection instead of using the shared Cnn.
    ''' </summary>
    Private Function CountPendingReplies(ByVal Number As String) As Integer
        Using CnnNew As New SqlConnection(Cnn.ConnectionString)
            Using cmd As New SqlCommand("Select count(*) from TBL_SMSSent Where GotReplay = 0 And MobileNumber = @MobileNumber", CnnNew)
                cmd.Parameters.Add(New SqlParameter("@MobileNumber", Number))
                CnnNew.Open()
                Return CInt(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Splits a +CMGR: response on commas. Field 2 carries the sender number; the text, passed on for
    ''' logging, is the line after the +CMGR: line.
    ''' </summary>
    Private Function CheckReplay(ByVal ReplayMessage As String) As Boolean
        Dim _return As Boolean
        Dim _enum As IEnumerator
        Dim ContinueSaving As Boolean = False
        Dim _trimmed As String = ReplayMessage.TrimStart("+")
        Dim _parts() As String = _trimmed.Split(",")
        Dim _one As String
        Dim a As Integer = 1
        _enum = _parts.GetEnumerator()
        For a = 1 To _parts.Length
            _enum.MoveNext()
            If a = 2 Then
                _one = CStr(_enum.Current)
                ' Takes the 10 characters that end one before the last, which drops the closing
                ' quote of a quoted number. CBool needs them to read as a non-zero number.
                If _one.Length >= 11 AndAlso IsNumeric(_one.Substring(_one.Length - 11, 10)) AndAlso CBool(_one.Substring(_one.Length - 11, 10)) Then
                    ' A reply is saved only when some message to that number is still waiting for
                    ' a reply.
                    If CountPendingReplies(_one.Substring(_one.Length - 11, 10)) > 0 Then
                        ContinueSaving = True
                    Else
                    End If
                End If
            End If
            If a = 5 Then

                If ContinueSaving Then
                    ' Field 5 is only the time of day, since the time stamp "yy/MM/dd,hh:mm:ss+zz"
                    ' holds a comma of its own; the text is the whole next line, commas and all.
                    SaveSentMessage(Strings.Split(Mid(_trimmed, InStr(InStr(_trimmed, "+CMGR:"), _trimmed, vbCrLf) + 2), vbCrLf)(0), "M")
                End If

            End If
        Next
        Return _return
    End Function

    ''' <summary>
    ''' Asks the modem, in text mode, for the stored message at this index. The answer comes back
    ''' through ReadPort as a +CMGR: response.
    ''' </summary>
    Public Sub ReadSMS(Optional ByVal Memlocation As Integer = 1)
        Try
            If IsOpen = True Then
                SMSPort.WriteLine("AT" & Chr(13))
                SMSPort.WriteLine("AT+CMGF=1" & Chr(13))
                SMSPort.WriteLine("AT+CMGR=" & Memlocation & Chr(13))
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Runs on ReadThread while the port is open. It gathers the bytes as ASCII text and acts on
    ''' the modem markers found in it.
    ''' </summary>
    Private Sub ReadPort()
        Dim ReceivingString As String = Nothing
        Dim BufferingArray() As Byte = New Byte(SMSPort.ReadBufferSize) {}
        Try
        Do While SMSPort.IsOpen
            If SMSPort.BytesToRead <> 0 And SMSPort.IsOpen = True Then
                Do While SMSPort.BytesToRead <> 0
                    Dim BytesRead As Integer = SMSPort.Read(BufferingArray, 0, SMSPort.ReadBufferSize)
                    ReceivingString += Text.Encoding.ASCII.GetString(BufferingArray, 0, BytesRead)
                    ' ">" is the modem's prompt for the message body that SendSMS writes.
                    If ReceivingString.Contains(">") Then
                        _ContSMS = True
                    End If
                    ' +CMGS: confirms a send. The text and buffer are reset so the same marker is
                    ' not matched again.
                    If ReceivingString.Contains("+CMGS:") Then
                        _Continue = True
                        RaiseEvent Sending(True)
                        _Wait = False
                        ReceivingString = String.Empty
                        BufferingArray = New Byte(SMSPort.ReadBufferSize) {}
                    End If
                    ' For a notice such as +CMTI: "SM",3, the second space-separated token is
                    ' "SM",3. Its second comma field is 3, so ReadSMS(3) is issued.
                    If ReceivingString.Contains("+CMTI:") Then
                        Dim NewSMS As String = ReceivingString
                        Dim smsParts() As String = NewSMS.Split(" ")
                        If smsParts(1).Contains(",") Then
                            Dim newstr() As String = smsParts(1).Split(",")
                            If Val(newstr(1)) > 0 Then
                                ReadSMS(CInt(newstr(1)))
                            End If
                            ' The notice is cleared, as after +CMGS:, so that the +CMGR: answer is read on its own.
                            ReceivingString = String.Empty
                            BufferingArray = New Byte(SMSPort.ReadBufferSize) {}

                            MsgBox("Message Received")
                        End If
                    End If
                Loop
                ' CheckReplay runs once per burst, on all the text gathered in it.
                If ReceivingString.Contains("+CMGR:") Then
                    CheckReplay(ReceivingString)
                End If
                ' The gathered text is raised and then discarded, so a marker split across two
                ' bursts is never joined.
                RaiseEvent DataReceived(ReceivingString)
                ReceivingString = String.Empty
                BufferingArray = New Byte(SMSPort.ReadBufferSize) {}
            End If
        Loop
        Catch ex As Exception When Not SMSPort.IsOpen
            ' Close, on another thread, can shut the port between the checks above; the reader then ends.
        End Try
    End Sub

End Class
