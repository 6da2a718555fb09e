' A chat window: it sends the typed text to one chosen user's machine and logs each session and
' message in tbl_ChatSession and tbl_ChatSessionDetails. On load it fills the recipient list and
' then reads the session id from Tag or creates a new session row. Picking a recipient sets
' intTargetUserId, strTargetIPAddress and strClickedUser, which btnSend_Click reads. The click
' hands strMsg to a background thread that calls SendDataToRemoteMachine, and incoming text
' arrives through ReceiveData. Both sent and received lines go through AddItemsToListView, which
' writes the name in bold and the text in regular type.
Option Compare Text

Imports System.Threading
Imports System.Data.SqlClient
Imports System.Drawing

Public Class frm_ChatClient
    ''' <summary>
    ''' Set by the caller before the form loads. Nothing means the user picks a recipient from the
    ''' full list; a name limits the list to that user.
    ''' </summary>
    Public strClickedUser As String

    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    Dim strTargetIPAddress As String
    Dim strMsg As String
    Dim intTargetUserId As Integer
    Dim lngSessionId As Long
    ''' <summary>
    ''' When True, Load creates a new tbl_ChatSession row; otherwise Load parses the session id from
    ''' Tag.
    ''' </summary>
    Public blnNewRec As Boolean
    ''' <summary>
    ''' While False, cmbMessageTo_SelectedIndexChanged ignores the events the combo raises during
    ''' filling, so no half-filled list sets the target.
    ''' </summary>
    Dim blnMsgToComboFill As Boolean = False
    ' The chat text keeps using these fonts, so they live as long as the window.
    Dim fntBold As New Font("Arial", 8, FontStyle.Bold)
    Dim fntRegular As New Font("Arial", 8, FontStyle.Regular)

    'MOving Form without Borders
    Private FormPosition As Point

    'Sub New
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frm_Chat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If strClickedUser Is Nothing Then
            blnMsgToComboFill = False
            FillMessageToCombo()

            blnMsgToComboFill = True
            cmbMessageTo.Focus()
        Else
            blnMsgToComboFill = False
            ' The name is upper-cased to match upper(UserName), and its apostrophes are doubled so
            ' it stays inside the SQL string literal.
            clsProcObj.PopulateComboBox(cmbMessageTo, "Select UserId, EmpFullName from tbl_Users where upper(UserName) = '" & Replace(UCase(strClickedUser), "'", "''") & "' and SiteID = " & GI_SiteID, "EmpFullName", "UserId")
            blnMsgToComboFill = True
            ' Selecting index 0 needs at least one row; on an empty ComboBox this setter throws
            ' ArgumentOutOfRangeException.
            cmbMessageTo.SelectedIndex = 0
            ' Called directly so the target id, IP and user name are loaded even if the selection
            ' setter raised no change event.
            cmbMessageTo_SelectedIndexChanged(sender, e)
            cmbMessageTo.TabStop = False
            txtMessage.Focus()
        End If

        If Not blnNewRec Then
            ' Tag must hold "sessionId|name". For "42|JSMITH", InStr gives 3 and Mid takes "42". A
            ' Tag without "|" gives Mid a length of -1, and Mid rejects it with an exception.
            lngSessionId = Mid(Me.Tag, 1, InStr(1, Me.Tag, "|", CompareMethod.Binary) - 1)
        Else
            ' The next id is the highest existing id plus one, so an empty table starts at 1.
            lngSessionId = clsFuncObj.FindFieldValue("Select isnull(max(SessionId),0) + 1 as 'SessionId' from tbl_ChatSession", "SessionId")
            ' When no user was clicked, intTargetUserId is still 0 here. The ToUserId = 0 update
            ' in btnSend_Click fills it in later.
            clsProcObj.ExecuteSQL("Insert Into tbl_ChatSession values(" & lngSessionId & "," & myUserId & "," & intTargetUserId & ",'" & Format(Now, "MM-dd-yyyy") & "')")
            blnNewRec = False
        End If

        ' Tag is overwritten with the user name. btnSend_Click later writes it back in the
        ' "sessionId|NAME" form that Load parses.
        Me.Tag = strClickedUser
        Forms.Add(Me)
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
        ' Under Option Compare Text this is a plain blank check. Send stays enabled only while the
        ' box has non-space text.
        If Trim(txtMessage.Text) <> "" Then btnSend.Enabled = True Else btnSend.Enabled = False
    End Sub

    Private Sub frm_Chat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub

    Private Sub txtMessageTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        clsProcObj.GoToNextControl(e)
    End Sub

    Public Sub ReceiveData(ByVal strMessage As String)
        AddItemsToListView(strMessage, False)
    End Sub

    Private Sub frm_ChatClient_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Forms.Remove(Me)
    End Sub

    Private Sub frm_ChatClient_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The fonts are disposed only here, after the window is gone, because AddItemsToListView
        ' reuses them for every line.
        fntBold.Dispose()
        fntRegular.Dispose()
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim objStatus As Object
        Dim intUserStatus As Integer = 0
        Dim thrSend As Threading.Thread

        If cmbMessageTo.SelectedValue Is Nothing Then
            MsgBox(clsFuncObj.GetErrorMsg("E19"), MsgBoxStyle.Information, strGlbApplicationName)
            cmbMessageTo.Focus()
            Exit Sub
        End If

        'Checking Target user Online
        objStatus = clsFuncObj.FindFieldValue("Select StatusId from tbl_Users where UserId = " & UCase(cmbMessageTo.SelectedValue), "StatusId")
        ' A NULL status is treated as 0. Both 0 and 2 are reported as offline in the next check.
        intUserStatus = If(IsDBNull(objStatus), 0, Val(objStatus))
        If intUserStatus = 2 Or intUserStatus = 0 Then
            MsgBox(cmbMessageTo.Text & " is offline", MsgBoxStyle.Information, strGlbApplicationName)
            Exit Sub
        ElseIf txtMessage.Text.Trim.Length <= 0 Then
            Exit Sub
        End If

        Try
            ' Reloads the target id, IP and user name from the current combo selection, so the
            ' update and the send below use the recipient shown now.
            cmbMessageTo_SelectedIndexChanged(sender, e)
            ' A chat opened without a recipient keeps the one its first message goes to.
            SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Update tbl_ChatSession set ToUserId = @ToUserId where SessionId = @SessionId and ToUserId = 0", New SqlParameter("@ToUserId", intTargetUserId), New SqlParameter("@SessionId", lngSessionId))
            Me.Tag = lngSessionId & "|" & UCase(strClickedUser.Trim)

            'Sending Message to Client 
            strMsg = "0101010101" & Chr(255) & lngSessionId & Chr(255) & strCurrentUser.Trim & Chr(255) & " : " & Chr(255) & txtMessage.Text.Trim

            'Message display on local chat box
            AddItemsToListView(strCurrentUser & " : " & txtMessage.Text.Trim, True)
            ' SendData reads the fields strMsg and strTargetIPAddress at the moment it runs, not
            ' copies taken here.
            thrSend = New Thread(AddressOf SendData)
            thrSend.Start()

            ' This inner Try means a failure to log the message is only reported, and the text box
            ' is still cleared afterwards.
            Try
                Dim lngMaxDetailsId As Long
                lngMaxDetailsId = clsFuncObj.FindFieldValue("Select isnull(max(DetailsId),0) + 1 as 'DetailsId' from tbl_ChatSessionDetails", "DetailsId")
                ' Apostrophes in the text are stored as Chr(253), and the time is stored in
                ' 12-hour form with AM/PM.
                clsProcObj.ExecuteSQL("Insert into tbl_ChatSessionDetails values(" & lngMaxDetailsId & "," & lngSessionId & "," & myUserId & ",'" & Format(Now, "hh:mm:ss tt") & "','" & Replace(txtMessage.Text.Trim, "'", Chr(253)) & "')")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            End Try
            txtMessage.Clear()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    Private Sub SendData()
        clsProcObj.SendDataToRemoteMachine(strMsg, strTargetIPAddress)
    End Sub

    Private Sub AddItemsToListView(ByVal strAdd As String, ByVal blnLocalMessage As Boolean)
        Dim lngInsertionPoint As Long
        ' Only the first colon counts. "JSMITH : hi" gives 8, so the name part is "JSMITH :" and
        ' the rest is " hi". Text with no colon gives 0, an empty name part and all of the text in
        ' regular type.
        Dim iBoldEnd As Integer = InStr(strAdd, ":", CompareMethod.Binary)
        Dim strUserName As String = Mid(strAdd, 1, iBoldEnd)
        strAdd = Mid(strAdd, iBoldEnd + 1)

        RTBChat.Focus()
        lngInsertionPoint = Len(RTBChat.Text)
        ' The caret is moved to the end so the font and colour set next apply to the appended
        ' text.
        RTBChat.SelectionStart = lngInsertionPoint

        RTBChat.SelectionFont = fntBold
        ' The sender's name is black for local messages and blue for received ones.
        RTBChat.SelectionColor = CType(IIf(blnLocalMessage, System.Drawing.Color.Black, Color.Blue), Color)
        RTBChat.AppendText(strUserName)

        ' The caret is placed after the name so the regular font covers only the message text
        ' inserted through SelectedText.
        RTBChat.SelectionStart = lngInsertionPoint + Len(strUserName)
        RTBChat.SelectionFont = fntRegular
        RTBChat.SelectionColor = System.Drawing.Color.Black
        RTBChat.SelectedText = strAdd & vbLf
        RTBChat.ScrollToCaret()
        txtMessage.Focus()

    End Sub

#Region "Data LO"

    Private Sub FillMessageToCombo()
        Dim strMsgToCombo As String

        ' Users with IsGateUser = 0 are offered only gate users, and gate users are offered only
        ' non-gate users. Both lists leave out status 2, inactive users and other sites.
        If clsFuncObj.FindFieldValue("Select IsGateUser from tbl_Users where UserId=" & myUserId, "IsGateUser") = 0 Then
            strMsgToCombo = "SELECT UserId, EmpFullName FROM tbl_Users WHERE statusid <> 2 and isActive = 'True' and IsGateUser = 1 and SiteID = " & GI_SiteID & " order by EmpFullName"
            clsProcObj.PopulateComboBox(cmbMessageTo, strMsgToCombo, "EmpFullName", "UserId")
        Else
            strMsgToCombo = "SELECT UserId, EmpFullName FROM tbl_Users WHERE statusid <> 2 and isActive = 'True' and IsGateUser = 0 and SiteID = " & GI_SiteID & " order by EmpFullName"
            clsProcObj.PopulateComboBox(cmbMessageTo, strMsgToCombo, "EmpFullName", "UserId")
        End If
    End Sub

    Private Sub cmbMessageTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMessageTo.SelectedIndexChanged
        Dim dtrPointer As SqlDataReader
        If blnMsgToComboFill Then
            If Not cmbMessageTo.SelectedValue Is Nothing Then
                intTargetUserId = Val(cmbMessageTo.SelectedValue)
                dtrPointer = clsFuncObj.GetDataReader("Select IPAddress,UserName from tbl_Users where StatusId <> 2 and UserId = " & Val(cmbMessageTo.SelectedValue))
                ' If no row comes back, the IP and user name from the previous selection stay in
                ' place.
                If dtrPointer.HasRows Then
                    dtrPointer.Read()
                    strTargetIPAddress = dtrPointer("IPAddress").ToString
                    strClickedUser = dtrPointer("UserName").ToString
                End If
                dtrPointer.Close()
            End If
        End If
    End Sub

    Private Sub cmbMessageTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMessageTo.GotFocus
        clsProcObj.OpenComboControl(cmbMessageTo, blnNewRec)
    End Sub

#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub PanelTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTitle.MouseDown, lblHeading.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Stores the cursor's offset from the window's top-left corner. With the mouse at
            ' (500,300) and the form at (450,280), the offset is (50,20).
            FormPosition = Control.MousePosition - CType(Me.Location, System.Drawing.Size)
        End If
    End Sub

    Private Sub PanelTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTitle.MouseMove, lblHeading.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Keeps the stored offset while dragging: moving the mouse to (600,350) puts the form
            ' at (550,330).
            Me.Location = Control.MousePosition - CType(FormPosition, System.Drawing.Size)
        End If
    End Sub
End Class
