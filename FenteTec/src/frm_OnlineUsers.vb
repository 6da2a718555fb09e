Option Compare Text
Imports System.Web.Mail
Imports System.Data.SqlClient
Imports System.io
''' <summary>
''' Docked at the right edge of the screen, the form lists contacts in a tree and opens or reuses
''' one chat window per contact. The form registers itself in the shared Forms collection, which is
''' also searched for chat windows that are already open.
''' </summary>
Public Class frm_OnlineUsers

    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Set to True only in Load, and only when the current user's IsGateUser lookup is false. In
    ''' that case the tree lists gate users, and Refresh rebuilds that list instead of the employee
    ''' list.
    ''' </summary>
    Dim blnGateUser As Boolean
    ''' <summary>
    ''' Read once when the form is built, so the size and position set in Load follow the primary
    ''' screen's working area at that moment.
    ''' </summary>
    Dim workingRectangle As Rectangle = Screen.PrimaryScreen.WorkingArea

    Private Sub frm_OnlineUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form takes 30% of the working-area width and its full height. For a 1920-pixel-wide
        ' area that is 576 pixels, and the next line puts the left edge at 1920 - 576 = 1344 so
        ' the form sits flush right.
        Me.Size = New Drawing.Size(30 * workingRectangle.Width / 100, workingRectangle.Height)
        Me.Location = New Point(workingRectangle.Right - (30 * workingRectangle.Width / 100), workingRectangle.Top)

        'Refresh the treeview content
        If clsFuncObj.FindFieldValue("Select IsGateUser from tbl_Users where UserName = '" & strCurrentUser.Trim.Replace("'", "''") & "'", "IsGateUser") Then
            ' A gate user sees the flat employee list. Anyone else sees the gate-user list and
            ' loses the View drop-down, since department grouping applies only to the employee
            ' list.
            ShowOnlineUsers(False)
        Else
            ShowGateUsers()
            blnGateUser = True
            ToolBarButton5.Visible = False
        End If

        ' The timer only drives the clock in the status bar; the tree itself is never refreshed on
        ' a schedule.
        Timer1.Enabled = True

        'Add Form to Vector
        Forms.Add(Me)
    End Sub

    Private Sub ResizeControls()
        TreeChat.Width = Me.Width - 9
        TreeChat.Left = 1
        TreeChat.Top = toolbarChat.Height
        ' The tree's height is the form height minus the toolbar, the status bar and 28 more
        ' pixels for the window frame.
        TreeChat.Height = Me.Height - toolbarChat.Height - 28 - StatusBarChat.Height

        ' The status bar is split 60/40 between the count and the clock. A 300-pixel form gives
        ' widths of 180 and 120.
        PanelTotalUsers.Width = 60 * Me.Width / 100
        PanelCurrentTime.Width = 40 * Me.Width / 100
    End Sub

    Private Sub toolbarChat_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles toolbarChat.ItemClicked
        ' Toolbar items are told apart by image index: 0 is Message, 1 is Refresh and 3 is Exit. A
        ' click on the View drop-down (index 4) falls through, because its own menu items handle
        ' the choice.
        Select Case e.ClickedItem.ImageIndex
            Case 0
                ShowChatForm()
            Case 1
                ' The click handlers for the department and employee views keep the old
                ' context-menu check state in step with the toolbar items, so
                ' mnuDepartments.Checked records the current grouping.
                RefreshTreeView(mnuDepartments.Checked)
            Case 3
                Forms.Remove(Me)
                Me.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch under one root node. With blnDepartment True, each department
    ''' becomes a child holding its staff; otherwise staff are listed directly under the root. Only
    ''' non-gate users of this site whose statusid is not 2 are shown.
    ''' </summary>
    Private Sub ShowOnlineUsers(ByVal blnDepartment As Boolean)
        Dim strEmpVsDept(,) As String
        Dim drLoadUsers As SqlDataReader
        ' X counts departments, XX is the index of the next person node within the current parent,
        ' and Y is the running total of people shown in the status bar.
        Dim X, XX, Y As Integer

        X = 0
        Y = 0

        TreeChat.Nodes.Clear()
        TreeChat.BeginUpdate()

        Try
            TreeChat.ImageList = imgListRoot
            TreeChat.Nodes.Add("Employees").ForeColor = Color.Black
            TreeChat.Nodes(0).ImageIndex = 0
            TreeChat.Nodes(0).SelectedImageIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try


        If blnDepartment Then
            'Find the available departments
            Try

                drLoadUsers = clsFuncObj.GetDataReader("Select CategoryId,CateGoryName from tbl_Categories where CategoryType = 'Department' order by CategoryName")

                While drLoadUsers.Read
                    ' ReDim Preserve may only grow the last dimension, so the array is three rows
                    ' by X+1 columns. Row 0 holds the category id and row 1 holds the department
                    ' name.
                    ReDim Preserve strEmpVsDept(2, X)
                    strEmpVsDept(0, X) = drLoadUsers("CateGoryId")
                    strEmpVsDept(1, X) = drLoadUsers("CateGoryName")
                    X += 1
                End While
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            End Try

            If drLoadUsers IsNot Nothing Then drLoadUsers.Close()
            drLoadUsers = Nothing

            Try
                ' The upper bound X - 1 is evaluated once, before X is reset to 0. With four
                ' departments read, the loop runs over indexes 0 to 3.
                For X = 0 To X - 1
                    TreeChat.Nodes(0).Nodes.Add(strEmpVsDept(1, X)).ForeColor = Color.Black
                    TreeChat.Nodes(0).Nodes(X).ImageIndex = 1
                    TreeChat.Nodes(0).Nodes(X).SelectedImageIndex = 1

                    ' Each department's id is placed straight into this per-department query, so
                    ' every department costs one extra reader round trip.
                    drLoadUsers = clsFuncObj.GetDataReader("SELECT EmpFullName, CategoryName AS 'Status',ExtNo,MobileNo FROM tbl_Users LEFT JOIN tbl_Categories ON tbl_Users.Statusid = tbl_Categories.Categoryid AND Categorytype = 'User Status' WHERE SiteID = " & GI_SiteID & " and  statusid <> 2 and IsGateUser = 0 and DepartmentId = " & strEmpVsDept(0, X) & " order by EmpFullName")

                    XX = 0
                    Do While drLoadUsers.Read
                        If drLoadUsers.HasRows Then
                            ' Online users show their plain name, while anyone else gets a suffix
                            ' such as "Name (Away)". GetSelectedNode later strips that suffix off
                            ' again.
                            If drLoadUsers("Status") = "Online" Then
                                TreeChat.Nodes(0).Nodes(X).Nodes.Add(Trim(drLoadUsers("EmpFullName"))).ForeColor = Color.DarkBlue
                            Else
                                TreeChat.Nodes(0).Nodes(X).Nodes.Add(Trim(drLoadUsers("EmpFullName")) & " (" & Trim(drLoadUsers("Status")) & ")").ForeColor = Color.DarkBlue
                            End If

                            ' Image index 2 marks a person node. Double-click, Enter and
                            ' GetSelectedNode all rely on it to ignore the root and department
                            ' nodes.
                            TreeChat.Nodes(0).Nodes(X).Nodes(XX).ImageIndex = 2
                            TreeChat.Nodes(0).Nodes(X).Nodes(XX).SelectedImageIndex = 2
                            ' A null ExtNo or MobileNo becomes an empty string, so the tooltip
                            ' still shows both labels, for example "Extension No: 214    Mobile
                            ' No: ".
                            TreeChat.Nodes(0).Nodes(X).Nodes(XX).ToolTipText = "Extension No: " & IIf(IsDBNull(drLoadUsers("ExtNo")), "", drLoadUsers("ExtNo")) + "    " + "Mobile No: " & IIf(IsDBNull(drLoadUsers("MobileNo")), "", drLoadUsers("MobileNo"))
                            XX += 1
                            Y += 1
                        End If
                    Loop

                    drLoadUsers.Close()

                    TreeChat.Nodes(0).ExpandAll()
                Next
            Catch ex As Exception
                If drLoadUsers IsNot Nothing Then drLoadUsers.Close()
                TreeChat.EndUpdate()
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        Else
            Try

                ' The flat view uses the same filter as the department view, minus the department
                ' condition.
                drLoadUsers = clsFuncObj.GetDataReader("SELECT EmpFullName, CategoryName AS 'Status',ExtNo,MobileNo FROM tbl_Users LEFT JOIN tbl_Categories ON tbl_Users.Statusid = tbl_Categories.Categoryid AND Categorytype = 'User Status' WHERE SiteID = " & GI_SiteID & " and statusid <> 2 and IsGateUser = 0  order by EmpFullName")

                XX = 0
                Do While drLoadUsers.Read
                    If drLoadUsers.HasRows Then
                        If drLoadUsers("Status") = "Online" Then
                            TreeChat.Nodes(0).Nodes.Add(Trim(drLoadUsers("EmpFullName"))).ForeColor = Color.Black
                        Else
                            TreeChat.Nodes(0).Nodes.Add(Trim(drLoadUsers("EmpFullName")) & " (" & Trim(drLoadUsers("Status")) & ")").ForeColor = Color.Black
                        End If

                        TreeChat.Nodes(0).Nodes(XX).ImageIndex = 2
                        TreeChat.Nodes(0).Nodes(XX).SelectedImageIndex = 2
                        TreeChat.Nodes(0).Nodes(XX).ToolTipText = "Extension No: " & IIf(IsDBNull(drLoadUsers("ExtNo")), "", drLoadUsers("ExtNo")) + "    " + "Mobile No: " & IIf(IsDBNull(drLoadUsers("MobileNo")), "", drLoadUsers("MobileNo"))
                        XX += 1
                        Y += 1
                    End If
                Loop

                drLoadUsers.Close()
                TreeChat.Nodes(0).ExpandAll()
            Catch ex As Exception
                If drLoadUsers IsNot Nothing Then drLoadUsers.Close()
                TreeChat.EndUpdate()
                MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                Exit Sub
            End Try
        End If
        drLoadUsers = Nothing

        TreeChat.EndUpdate()
        TreeChat.Refresh()

        ' Y is counted across every department, so the status bar shows the same total in both
        ' views.
        PanelTotalUsers.Text = "Total Employees : " & Y
    End Sub

    Private Sub TreeChat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeChat.DoubleClick
        ' Only person nodes open a chat; the root and department nodes are ignored.
        If TreeChat.SelectedNode IsNot Nothing AndAlso TreeChat.SelectedNode.SelectedImageIndex = 2 Then
            ShowChatForm()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the clock label at every timer interval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        PanelCurrentTime.Text = System.DateTime.Now.ToLongTimeString

    End Sub

    ''' <summary>
    ''' Stops the clock timer before the form is disposed.
    ''' </summary>
    Private Sub frm_OnlineUsers_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Timer1.Enabled = False
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Chooses which list to rebuild: the gate-user list when blnGateUser is set, otherwise the
    ''' employee list, grouped by department when the flag passed in is True.
    ''' </summary>
    Public Sub RefreshTreeView(ByVal blnDepartmentClick As Boolean)
        If blnGateUser Then
            ShowGateUsers()
        Else
            If blnDepartmentClick Then
                ShowOnlineUsers(True)
            Else
                ShowOnlineUsers(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the selected person's display name with any status suffix removed. It returns
    ''' Nothing when no node is selected or when the selected node is not a person node.
    ''' </summary>
    Private Function GetSelectedNode() As String
        TreeChat.Refresh()
        If TreeChat.SelectedNode Is Nothing Then Exit Function
        If (TreeChat.SelectedNode.SelectedImageIndex = 2) Then
            ' LastIndexOf cuts at the final "(", so "Name (Away)" gives "Name" once it is trimmed.
            If InStr(Trim(TreeChat.SelectedNode.Text), "(") > 0 Then
                GetSelectedNode = Trim(TreeChat.SelectedNode.Text.Substring(0, TreeChat.SelectedNode.Text.LastIndexOf("(")))
            Else
                GetSelectedNode = Trim(TreeChat.SelectedNode.Text)
            End If
        End If
    End Function

    ''' <summary>
    ''' Handles both the context-menu item and the toolbar drop-down item. It sets all four check
    ''' marks so the two menus never disagree, and Refresh can read either one.
    ''' </summary>
    Private Sub mnuDepartments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDepartments.Click, mnuDepartmentView.Click
        mnuDepartments.Checked = True
        mnuEmployees.Checked = False
        mnuDepartmentView.Checked = True
        mnuEmployeesView.Checked = False
        ShowOnlineUsers(True)
    End Sub

    Private Sub mnuEmployees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEmployees.Click, mnuEmployeesView.Click
        mnuEmployees.Checked = True
        mnuDepartments.Checked = False
        mnuDepartmentView.Checked = False
        mnuEmployeesView.Checked = True
        ShowOnlineUsers(False)
    End Sub

    ''' <summary>
    ''' Builds the flat list of gate users that non-gate users see. Unlike ShowOnlineUsers, it
    ''' leaves the status-bar count untouched.
    ''' </summary>
    Private Sub ShowGateUsers()
        Dim drLoadUsers As SqlDataReader
        Dim XX, X As Integer
        X = 0

        TreeChat.Nodes.Clear()
        TreeChat.BeginUpdate()

        Try
            TreeChat.ImageList = imgListRoot
            TreeChat.Nodes.Add("Gate Users").ForeColor = Color.Black
            TreeChat.Nodes(0).ImageIndex = 0
            TreeChat.Nodes(0).SelectedImageIndex = 0
            Dim nodParent As TreeNode = TreeChat.Nodes(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

        ' The query leaves out the row whose full name equals the current user and keeps only rows
        ' with IsActive set, so nobody is offered a chat with themselves.
        drLoadUsers = clsFuncObj.GetDataReader("SELECT EmpFullName, CategoryName AS 'Status',ExtNo,MobileNo FROM tbl_Users LEFT JOIN tbl_Categories ON tbl_Users.Statusid = tbl_Categories.Categoryid AND Categorytype = 'User Status' WHERE SiteID = " & GI_SiteID & " and statusid <> 2 and IsGateUser = 1 and EmpFullName <> '" & strCurrentUser.Trim.Replace("'", "''") & "' and IsActive = 'True' order by EmpFullName")

        XX = 0
        Do While drLoadUsers.Read
            If drLoadUsers.HasRows Then
                If drLoadUsers("Status") = "Online" Then
                    TreeChat.Nodes(0).Nodes.Add(Trim(drLoadUsers("EmpFullName"))).ForeColor = Color.Black
                Else
                    TreeChat.Nodes(0).Nodes.Add(Trim(drLoadUsers("EmpFullName")) & " (" & Trim(drLoadUsers("Status")) & ")").ForeColor = Color.Black
                End If

                TreeChat.Nodes(0).Nodes(XX).ImageIndex = 2
                TreeChat.Nodes(0).Nodes(XX).SelectedImageIndex = 2
                TreeChat.Nodes(0).Nodes(XX).ToolTipText = "Extension No: " & IIf(IsDBNull(drLoadUsers("ExtNo")), "", drLoadUsers("ExtNo")) + "    " + "Mobile No: " & IIf(IsDBNull(drLoadUsers("MobileNo")), "", drLoadUsers("MobileNo"))
                XX += 1
                X += 1
            End If
        Loop
        drLoadUsers.Close()
        drLoadUsers = Nothing
        TreeChat.Nodes(0).ExpandAll()
        TreeChat.EndUpdate()
        TreeChat.Refresh()
    End Sub

    Private Sub frm_OnlineUsers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Remove the form reference from the Vector
        Forms.Remove(Me)
    End Sub

    ''' <summary>
    ''' Opens a chat with the selected contact. If a chat window for that user name is already
    ''' listed in Forms, it is restored and focused; otherwise a new one is created.
    ''' </summary>
    Private Sub ShowChatForm()

        Dim frmChatForm As frm_ChatClient
        Dim blnFormFound As Boolean

        ' MyTran returns True when the install's limits forbid a new chat, and in that case
        ' nothing happens beyond its message.
        If MyTran() = False Then
            Try
                Dim strSelUser As String
                Dim myVar1 As Object
                blnFormFound = False
                ' The display name is turned into a UserName by a case-insensitive full-name
                ' match. Chat windows are keyed by that UserName.
                strSelUser = clsFuncObj.FindFieldValue("Select UserName from tbl_Users where Upper(EmpFullName) = '" & Replace(UCase(GetSelectedNode()), "'", "''") & "'", "UserName")
                For Each myVar1 In Forms
                    ' A chat window's Tag matches when the text after its first "|" equals the
                    ' user name. For Tag "a|b" that is "b". With no "|", InStr returns 0, Mid
                    ' starts at 1 and the whole Tag is compared.
                    If (myVar1.Name = "frm_ChatClient") AndAlso (((Mid(myVar1.Tag, InStr(1, myVar1.tag, "|") + 1, (Len(myVar1.tag)))) = strSelUser) Or myVar1.tag = strSelUser) Then

                        myVar1.WindowState = FormWindowState.Normal
                        myVar1.focus()
                        blnFormFound = True
                        ' blnNewRec is False for a reused window and True for a new one, which
                        ' lets the chat form tell the two cases apart.
                        myVar1.blnNewRec = False
                    End If
                Next

                ' The UserName is looked up a second time here for the new window, rather than
                ' reusing strSelUser.
                If blnFormFound = False Then
                    frmChatForm = New frm_ChatClient
                    frmChatForm.strClickedUser = clsFuncObj.FindFieldValue("Select UserName from tbl_Users where Upper(EmpFullName) = '" & Replace(UCase(GetSelectedNode()), "'", "''") & "'", "UserName")
                    frmChatForm.StartPosition = FormStartPosition.CenterScreen
                    frmChatForm.blnNewRec = True
                    frmChatForm.Focus()
                    frmChatForm.Show()
                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True to block chatting. On a demo install it blocks once tbl_chatSession holds more
    ''' than 100 rows, so 101 or more. Otherwise it blocks when UpdateMe is False. Each case shows
    ''' its own error message.
    ''' </summary>
    Private Function MyTran() As Boolean
        MyTran = False
        If DemoVersion = True Then
            If clsFuncObj.getRecordCount("Select Count(*) as TotalRec From tbl_chatSession") > 100 Then
                MsgBox(clsFuncObj.GetErrorMsg("E04"), MsgBoxStyle.Exclamation, strGlbApplicationName)
                MyTran = True
            End If
        ElseIf clsFuncObj.UpdateMe = False Then
            MyTran = True
            MsgBox(clsFuncObj.GetErrorMsg("E03"), MsgBoxStyle.Exclamation, strGlbApplicationName)
        End If
    End Function

    ''' <summary>
    ''' Pressing Enter on a node goes through the same path as a double-click.
    ''' </summary>
    Private Sub TreeChat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeChat.KeyDown
        If e.KeyCode = Keys.Enter Then
            TreeChat_DoubleClick(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Every resize recomputes the tree bounds and the status-bar widths from the new form size.
    ''' </summary>
    Private Sub frm_OnlineUsers_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeControls()
    End Sub

    Private Sub TreeChat_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeChat.AfterSelect

    End Sub

    Private Sub TreeChat_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeChat.MouseMove

    End Sub
End Class
