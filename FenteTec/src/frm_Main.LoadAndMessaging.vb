' Runs the main window: on load it fills in captions and the status bar, opens a TCP listener on
' port 9500 and starts the timers, and on close it hides or tears down every registered form.
' Timer1 polls the shared listener and hands each pending connection to DataListener. DataListener
' adds the received text to the shared strFullString until a Chr(254) arrives, then picks a form
' to open from the first ten characters. SendData and BroadcastLoginMessageToUsers are the sending
' side; they write the same length-prefixed string that the listener reads. Under Option Compare
' Text, string "=" and Select Case comparisons ignore case.
Option Compare Text
Imports System.Net.Sockets
Imports System.IO
Imports System.Net
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entry guard for DataListener. While it runs, its message boxes can process timer ticks
    ''' that would otherwise start a second accept.
    ''' </summary>
    Private blnReceiving As Boolean

    Private Sub frm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        notifyFenteTec.Text = strGlbApplicationName
        ProjectDefinition.Text = strGlbApplicationName
        mnuExitAboutUs.Text = "About " & strGlbApplicationName
        cntxtRightAboutUs.Text = "About " & strGlbApplicationName
        mnuVehicleTransaction.Visible = False
        tbFenteTec.Visible = True
        '========================= Check AuthorizationRequired =======================
        If clsFuncObj.FindFieldValue("Select AuthorizationRequired from tbl_Parameters", "AuthorizationRequired") = True Then
            blnAuthorizationRequired = True
        End If
        '========================= Check AuthorizationRequired =======================
        Timer1.Enabled = True
        ' On failure StartListner turns Timer1 back off, so the tick handler never polls a
        ' listener that failed to start.
        StartListner()
        Timer2.Enabled = True
        Timer3.Enabled = True

        Dim strSiteName As String
        With StatusBarMain
            .Panels(1).Text = "Sr. # :" & LockSerialNo

            .Panels(2).Text = "Ver : " & "2.01 Release 19"

            .Panels(3).Text = "Patch : " & "Data63"
            .Panels(4).Text = "User : " & StrConv(strCurrentUser, vbProperCase)

            strSiteName = ""
            ' ExecuteScalar returns Nothing when the user has no matching site row, and the check
            ' below then leaves the Site panel untouched.
            strSiteName = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Categoryname from TBL_Categories where Categoryid = (select siteid from tbl_users where UserName = @UserName )", New SqlClient.SqlParameter("@UserName", strCurrentUser))
            If Not strSiteName Is Nothing Then
                .Panels("Site").Text = "Site : " & StrConv(strSiteName, vbUpperCase)
            End If
        End With
        ' Adds the form to the shared Forms collection, which the lookup loops below scan and
        ' FormClosed disposes.
        Forms.Add(Me)
    End Sub

    Public Sub Initialize()
        notifyFenteTec.Visible = True
        StatusBarMain.Panels(1).Text = "Sr. # :" & LockSerialNo
        ' Unlike Load, which writes the user name in proper case, this writes it in upper case.
        StatusBarMain.Panels(4).Text = "User : " & UCase(strCurrentUser)
        SetMainFormRights()
        mnuHelp.Visible = False
    End Sub

    ''' <summary>
    ''' Closing the main window while it is the active form only hides it, leaving the tray icon and
    ''' listener running. Any error during the check shuts down the whole application.
    ''' </summary>
    Private Sub frm_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Form.ActiveForm IsNot Nothing Then
                ' Because of Option Compare Text, this also matches the name "frm_Main".
                If Form.ActiveForm.Name = "frm_main" Then
                    Me.Hide()
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Disposes every form registered in Forms, then the tray menu and icon, and in every case ends
    ''' the application in Finally.
    ''' </summary>
    Private Sub frm_Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            For Each frm As Form In Forms
                Forms.Remove(frm)
                frm.Dispose()
            Next
            cntxtSystemTray.Dispose()
            cntxtSystemTray = Nothing
            notifyFenteTec.Icon = Nothing
            notifyFenteTec.Dispose()
            notifyFenteTec = Nothing
            Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        Finally
            Application.Exit()
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Checking Pending first lets AcceptSocket in DataListener return at once instead of
        ' blocking the UI thread.
        If listener.Pending Then
            DataListener()
        End If
    End Sub

    Private Sub notifyFenteTec_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles notifyFenteTec.DoubleClick
        cntxtOpen_Click(sender, e)
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Shows the server's clock rather than the local one.
        StatusBarMain.Panels("Time").Text = "Date : " & ControlClass.GetServerTime().ToString("dd-MMM-yyyy  hh:mm:ss tt")
    End Sub

    ''' <summary>
    ''' Loops only when the user chooses Retry. A successful Start leaves through the Exit Do after
    ''' the Try, while any other error disables Timer1 and leaves.
    ''' </summary>
    Private Sub StartListner()
        Do
            Try
                listener = New TcpListener(IPAddress.Any, 9500)
                listener.Start()
            Catch ex As Exception
                ' Err.Number is filled in from the caught exception; 5 is the only case that
                ' offers Cancel or Retry.
                If Err.Number = 5 Then
                    Dim intResponse As Integer = MsgBox(clsFuncObj.GetErrorMsg("E42"), MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, strGlbApplicationName)
                    If intResponse = vbCancel Then
                        Me.Dispose()
                        Environment.Exit(Environment.ExitCode)
                    ElseIf intResponse = vbRetry Then
                        ReleaseOccupiedPortByKillingProcess()
                        ' Jumps to the label just before Loop, so the Do repeats and tries to bind
                        ' the port again.
                        GoTo CheckAgain
                    End If
                Else
                    MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                End If
                Timer1.Enabled = False
                Exit Do
            End Try
            Exit Do
CheckAgain:
        Loop
    End Sub

    ''' <summary>
    ''' Connects to the same port that StartListner binds. BinaryWriter.Write(String) puts a length
    ''' prefix before the text, which matches BinaryReader.ReadString in DataListener.
    ''' </summary>
    Public Sub SendData(ByVal strMessage As String, ByVal strTargetIPAddress As String)
        On Error GoTo L0
        Dim sender As New TcpClient(strTargetIPAddress, 9500)
        ServiceLog.LogInfo("Send Data Client Object ")
        sender.ReceiveTimeout = 10
        sender.NoDelay = True
        Dim networkStream As NetworkStream = sender.GetStream()
        Dim writer As New BinaryWriter(networkStream)
        ServiceLog.LogInfo("Send Data String Message " & strMessage)
        writer.Write(strMessage)
        ServiceLog.LogInfo(" Session Completed " & strMessage)
        ServiceLog.LogInfo(" ========================= ")
        ServiceLog.LogInfo(" ========================= ")
        sender.Close()
        Exit Sub
L0:
        ' For errors 5 and 91 the error is logged and execution continues with the statement after
        ' the one that failed. Any other error shows a message and closes the client.
        If Err.Number = 5 Or Err.Number = 91 Then
            ServiceLog.LogInfo(" Error  " & CStr(Err.Number))
            ServiceLog.LogInfo(" Error  " & Err.Description)
            Resume Next
        End If
        MsgBox(CStr(Err.Number) & " " & Err.Description, MsgBoxStyle.Critical, strGlbApplicationName)
        If sender IsNot Nothing Then sender.Close()
    End Sub

    ''' <summary>
    ''' Reads exactly one string per accepted connection. A message with no Chr(254) in it keeps its
    ''' text in strFullString and waits for the next connection to complete it.
    ''' </summary>
    Private Sub DataListener()
        If blnReceiving Then Return
        blnReceiving = True
        'get the remote computer's incoming data stream
        Dim sock As System.Net.Sockets.Socket
        Dim connectionCount As Integer = 1
        Try
            sock = listener.AcceptSocket
            Dim stream As New NetworkStream(sock)
            Dim reader As New BinaryReader(stream)
            Dim strMessage As String = ""
            Dim blnFullDataRecieved As Boolean = False
            Try
                strMessage = reader.ReadString()
                If InStr(strMessage, Chr(254), CompareMethod.Binary) >= 1 Then '254 = End ASCII
                    blnFullDataRecieved = True
                End If
                strFullString = strFullString & strMessage
                If blnFullDataRecieved = True Then '254 = End ASCII
                    ' A buffer shorter than ten characters makes Substring throw. The inner Catch
                    ' then clears the buffer.
                    Select Case strFullString.Substring(0, 10)

                        Case "1111111111" 'AppointmentIntimate
                            Activate()

                            Dim Chatclient As New frm_AppointmentIntimate
                            ' Takes the text between the Chr(255) and the Chr(254). Example:
                            ' "1111111111" & Chr(255) & "42" & Chr(254) gives 11 and 14 from the
                            ' two InStr calls, so Mid(s, 12, 14 - 1 - 11) returns "42".
                            Chatclient.Tag = Mid(strFullString, InStr(strFullString, Chr(255), CompareMethod.Binary) + 1, InStr(strFullString, Chr(254), CompareMethod.Binary) - 1 - InStr(strFullString, Chr(255), CompareMethod.Binary))
                            Chatclient.Show()

                        Case "1010101010" 'AuthorizationMessage
                            Activate()

                            Dim Chatclient As New frm_AuthorizationMessage
                            Chatclient.Tag = Mid(strFullString, InStr(strFullString, Chr(255), CompareMethod.Binary) + 1, InStr(strFullString, Chr(254), CompareMethod.Binary) - 1 - InStr(strFullString, Chr(255), CompareMethod.Binary))
                            Chatclient.Show()

                        Case "0101010101" 'Chat
                            Activate()
                            ' Drops only the final character, the Chr(254), so ShowChatForm
                            ' receives the code prefix as field 0, followed by the fields split
                            ' out on Chr(255).
                            ShowChatForm(Mid(strFullString, 1, Len(strFullString) - 1))

                        Case "1100110011" 'ResponseMessage
                            Activate()
                            ShowResponseMessageForm(Mid(strFullString, InStr(strFullString, Chr(255), CompareMethod.Binary) + 1, InStr(strFullString, Chr(254), CompareMethod.Binary) - 1 - InStr(strFullString, Chr(255), CompareMethod.Binary)))

                        Case "0011001100" 'Online/Offline MessageIndicator
                            ' Uses late binding: refreshtreeview is called on each registered form
                            ' whose name matches, whatever its type.
                            Dim objFrmOnlineUsers As New Object
                            For Each objFrmOnlineUsers In Forms
                                If UCase(objFrmOnlineUsers.name) = UCase("FRM_ONLINEUSERS") Then
                                    objFrmOnlineUsers.refreshtreeview(False)
                                End If
                            Next
                    End Select
                    If sock.Connected Then
                        sock.Close()
                    End If
                    ' Clears the buffer after a complete message so that the next message starts
                    ' fresh.
                    strFullString = ""
                End If
            Catch ex As Exception
                ' Discards the partial buffer so a failed message is not prepended to the next
                ' one.
                strFullString = ""
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Server")
                If sock.Connected Then
                    reader.Close()
                    stream.Close()
                    sock.Close()
                    connectionCount += 1
                End If
            End Try
        Catch e2 As IOException
            MessageBox.Show("Server application closing")
        End Try
        blnReceiving = False
    End Sub


    ''' <summary>
    ''' Expects the response text and an integer separated by Chr(255). For example, "OK" &amp;
    ''' Chr(255) &amp; "7" gives strResponse "OK" and Tag 7. A missing or non-numeric second field
    ''' throws and is shown in a message box.
    ''' </summary>
    Private Sub ShowResponseMessageForm(ByVal strMessage As String)
        Try
            Dim arrData() As Object = strMessage.Split(Chr(255))
            Dim Chatclient As New frm_ResponseMessage
            Chatclient.strResponse = arrData(0).ToString
            Chatclient.Tag = CInt(arrData(1))
            Chatclient.Show()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Chat windows are keyed by Tag as field1 &amp; "|" &amp; upper-cased field2. An existing
    ''' window with that exact tag gets the text. Failing that, the first window whose part after
    ''' "|" matches field2 is retagged with the new field1 and reused. Only when neither exists is a
    ''' new window opened.
    ''' </summary>
    Private Sub ShowChatForm(ByVal strMessage As String)
        Dim clsPlaySoundFile As New clsPlaySound
        Dim blnIsFormOpend As Boolean = False
        Dim _FRM As Object

        Dim arrData() As Object = strMessage.Split(Chr(255))

        Try
            For Each _FRM In Forms
                If UCase(_FRM.Name) = "FRM_CHATCLIENT" Then
                    ' Under Option Compare Text this tag comparison also ignores case.
                    If _FRM.Tag = arrData(1).ToString & "|" & UCase(arrData(2).ToString) Then 'For Messages From Login User
                        ' The text shown is fields 2, 3 and 4 joined together with no separator.
                        _FRM.ReceiveData(arrData(2).ToString & arrData(3).ToString & arrData(4).ToString)
                        _FRM.WindowState = FormWindowState.Normal
                        clsPlaySoundFile.PlaySoundFile("", False)
                        _FRM.Focus()
                        blnIsFormOpend = True
                        _FRM.blnNewRec = False
                        Exit For
                    ElseIf UCase(Mid(_FRM.Tag, InStr(1, _FRM.Tag, "|", CompareMethod.Binary) + 1, Len(_FRM.Tag))) = UCase(arrData(2).ToString) _
                        Then 'For Messages From Login User
                        _FRM.tag = arrData(1).ToString & "|" & UCase(arrData(2).ToString)
                        _FRM.WindowState = FormWindowState.Normal
                        clsPlaySoundFile.PlaySoundFile("", False)
                        _FRM.Focus()
                        blnIsFormOpend = True
                        _FRM.blnNewRec = False
                        _FRM.ReceiveData(arrData(2).ToString & arrData(3).ToString & arrData(4).ToString)

                        Exit For
                    End If
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            Exit Sub
        End Try
        _FRM = Nothing

        Try
            If blnIsFormOpend = False Then
                Dim Chatclient As New frm_ChatClient
                With Chatclient
                    .Tag = arrData(1).ToString & "|" & UCase(arrData(2).ToString)
                    .strClickedUser = arrData(2).ToString
                    .WindowState = FormWindowState.Normal
                    .StartPosition = FormStartPosition.CenterScreen
                    clsPlaySoundFile.PlaySoundFile("", False)
                    Chatclient.Focus()
                    .Show()
                    .Focus()
                    .ReceiveData(arrData(2).ToString & arrData(3).ToString & arrData(4).ToString)
                End With
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Collects every process named FenteTec that started at least one clock second ago. It then
    ''' walks them in pairs, keeping the later-started one as the survivor. Example: if A started
    ''' before B, A is killed and B is kept for the next comparison. A process that is not newer
    ''' than the survivor is killed instead.
    ''' </summary>
    Private Sub ReleaseOccupiedPortByKillingProcess()
        Try
            Dim ProcessArray() As Process
            ProcessArray = Process.GetProcessesByName("FenteTec")
            ' VB array bounds are upper bounds, so the array has one more slot than there are
            ' processes.
            Dim intLocalArrValue(ProcessArray.Length) As Integer
            Dim intArrValue As Integer = 0
            For Each Process As Process In ProcessArray
                If DateDiff(DateInterval.Second, Process.StartTime, Now) > 0 Then
                    intLocalArrValue(intArrValue) = Process.Id
                    intArrValue += 1
                End If
            Next
            Dim intFirstProcessId As Integer = 0
            Dim intSecondProcessId As Integer = 0
            For intFirstProcessId = 1 To intArrValue - 1
                If Process.GetProcessById(intLocalArrValue(intFirstProcessId)).StartTime > Process.GetProcessById(intLocalArrValue(intSecondProcessId)).StartTime Then
                    If Not Process.GetProcessById(intLocalArrValue(intSecondProcessId)).HasExited Then
                        Process.GetProcessById(intLocalArrValue(intSecondProcessId)).Kill()
                        ' The survivor index moves forward only when a kill was attempted; if the
                        ' old survivor had already exited, it stays where it is.
                        intSecondProcessId = intFirstProcessId
                    End If
                Else
                    If Not Process.GetProcessById(intLocalArrValue(intFirstProcessId)).HasExited Then
                        Process.GetProcessById(intLocalArrValue(intFirstProcessId)).Kill()
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless blnBroadcastRequired is set. A gate user notifies every active non-gate
    ''' user, and any other user notifies every active gate user, skipping itself in both cases. The
    ''' message is the online/offline code that DataListener answers by refreshing the online-users
    ''' tree.
    ''' </summary>
    Public Sub BroadcastLoginMessageToUsers()
        Dim drUsers As SqlClient.SqlDataReader

        Try
            If blnBroadcastRequired = True Then
                If clsFuncObj.FindFieldValue("Select IsGateUser from tbl_Users where UserId = " & myUserId, "IsGateUser") = True Then
                    drUsers = clsFuncObj.GetDataReader("Select IPAddress from tbl_Users where ISGateUser=0 and statusId = 1 and userid <> " & myUserId)

                    If drUsers.HasRows = True Then
                        While drUsers.Read
                            ' Each recipient gets its own connection through SendData, so one
                            ' unreachable address adds its own error handling to the loop.
                            SendData("0011001100" & Chr(254), drUsers.GetValue(0))
                        End While
                    End If
                Else
                    drUsers = clsFuncObj.GetDataReader("Select IPAddress from tbl_Users where ISGateUser=1 and statusId = 1  and userid <> " & myUserId)
                    If drUsers.HasRows = True Then
                        While drUsers.Read
                            SendData("0011001100" & Chr(254), drUsers.GetValue(0))
                        End While
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        Finally
            ' Closes the reader whether or not a query ran or failed.
            If Not drUsers Is Nothing Then drUsers.Close()
            drUsers = Nothing
        End Try
    End Sub


    Private Sub mnuUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUsers.Click
        clsProcObj.ShowMainGridFrom("Users", clsFuncObj.GetFilterCriteria("Users"), "")
    End Sub

    Private Sub mnuGroupRights_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGroupRights.Click
        clsProcObj.ShowMainGridFrom("Group Rights", clsFuncObj.GetFilterCriteria("Group Rights"), "")
    End Sub

    Private Sub mnuParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParameters.Click
        ' Opens Parameters as a modal dialog only when it is not already open; otherwise the
        ' existing instance is brought forward.
        If clsFuncObj.FormIsAlreadyOpened("frm_Parameter", False, 0) = False Then
            Dim _New As New frm_Parameter
            _New.ShowInTaskbar = False
            _New.ShowDialog()
        Else
            FocusOpenedForm("FRM_PARAMETER")
        End If
    End Sub

End Class 'frm_Main
