Option Compare Text

''' <summary>
''' Provides the per-user settings dialog: on load it fills three lookup lists from tbl_Users and
''' tbl_Categories, selects the values stored for the current user, and reads the auto-login flag
''' and sound options from the current user's registry plus the startup shortcut. The OK handler
''' writes the three choices back to tbl_Users in one update, then saves auto-login credentials and
''' sound options to the registry and creates or updates the startup shortcut. The form adds itself
''' to Forms only after a successful load and removes itself on OK, Cancel or Closing. The helper
''' objects below are shared by all handlers, and the globals strCurrentUser, myUserId and GI_SiteID
''' must already be set before the form loads.
''' </summary>
Public Class frm_UserParameters
    Dim clsProcObj As clsProcedures = New clsProcedures()
    Dim clsFuncObj As clsFunctions = New clsFunctions()
    ''' <summary>
    ''' Used by Save and the test button; the load handler declares its own local instance when it
    ''' writes the sound defaults.
    ''' </summary>
    Dim clsSoundObj As clsPlaySound = New clsPlaySound()

    Private Sub frm_ChatParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rkAutoLogin As Microsoft.Win32.RegistryKey
        Dim rkSoundDetails As Microsoft.Win32.RegistryKey

        Try
            ' Lists only active colleagues of the same site and leaves out the current user;
            ' apostrophes are doubled so the name stays inside the SQL literal.
            clsProcObj.PopulateComboBox(cmbMyAbsenceCall, "Select UserId, EmpFullName from tbl_Users where UserName <> '" & _
                                                           strCurrentUser.Trim.Replace("'", "''") & "' and isActive = 'True' and SiteID = " & GI_SiteID & " order by EmpFullName", _
                                                            "EmpFullName", "UserId")
            ' Clears the first item the binding selects, so no colleague appears chosen unless the
            ' stored value below matches one.
            cmbMyAbsenceCall.SelectedIndex = -1
            ' Category 2 is left out of the status list, so a user whose stored StatusId is 2 gets
            ' no matching item.
            clsProcObj.PopulateComboBox(cmbStatus, "Select CateGoryId, CategoryName from tbl_Categories where CategoryId <> 2 and CategoryType = 'User Status' order by CategoryName", _
                                                   "CategoryName", "CateGoryId")

            clsProcObj.PopulateComboBox(cmbMeetingLocation, _
                                         "Select Distinct CategoryName,CategoryId from tbl_Categories where categorytype = 'Meeting Location' order by CategoryName", _
                                         "CategoryName", "CategoryId")

            ' IIf evaluates both arguments, so this query runs twice; when MyAbsenceCallId is
            ' DBNull the value 0 is used instead.
            cmbMyAbsenceCall.SelectedValue = IIf(IsDBNull(clsFuncObj.FindFieldValue("Select MyAbsenceCallId from tbl_Users where userid =" & myUserId, "MyAbsenceCallId")) = False, _
                                                clsFuncObj.FindFieldValue("Select MyAbsenceCallId from tbl_Users where userid =" & myUserId, "MyAbsenceCallId"), 0)
            ' Status is looked up by user name, while the other two values are looked up by
            ' myUserId.
            cmbStatus.SelectedValue = clsFuncObj.FindFieldValue("Select StatusId from tbl_Users where username = '" & strCurrentUser.Trim.Replace("'", "''") & "'", "StatusId")
            ' A combo finds SelectedValue only among values of its own type under Mono, so Nvl's Double
            ' is given as the Integer CategoryId.
            cmbMeetingLocation.SelectedValue = CInt(ControlClass.Nvl(clsFuncObj.FindFieldValue("Select MeetingLocation from tbl_Users where userid =" & myUserId, "MeetingLocation")))

            'To Check whether the auto login option is enabled by the user , then it can be done by checking the Registry  
            rkAutoLogin = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\" & "Microsoft\\" & "Internet Explorer\\" & _
                                                   "GMS\\" & "NIGOLOTUA")

            ' Only "HA" checks the box and "NA" unchecks it; any other value keeps the unchecked
            ' default from the designer. If the key is absent, OpenSubKey returns Nothing and
            ' the box keeps that default.
            If rkAutoLogin IsNot Nothing Then
                If rkAutoLogin.GetValue("ALGN") = "HA" Then
                    chkAutoLogin.Checked = True
                ElseIf rkAutoLogin.GetValue("ALGN") = "NA" Then
                    chkAutoLogin.Checked = False
                End If
                rkAutoLogin.Close()
                rkAutoLogin = Nothing
            End If

            'To check whether the auto starup options is enabled

            If (ShellLinks.Link.Exists(System.Environment.SpecialFolder.Startup, "FenteTec") Or ShellLinks.Link.Exists(System.Environment.SpecialFolder.Startup, "FenteTec")) = True Then
                ' Both Exists tests check the same shortcut name, so the box simply mirrors
                ' whether that shortcut exists.
                chkAutoStart.Checked = True
            Else
                chkAutoStart.Checked = False
            End If

            'To populate values from registry to respective controls
            While True
                ' A missing Sound key leaves rkSoundDetails as Nothing, so GetValue raises error
                ' 91. The catch writes defaults and the loop reads again; any other error shows a
                ' message and leaves without adding the form to Forms.
                Try
                    rkSoundDetails = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\" & "Microsoft\\" & "Multimedia\\" & _
                                                   "FenteTec\\" & "Sound")
                    ' Checking Audio here fires optPlayAudio_CheckedChanged, which enables the
                    ' browse and test buttons.
                    If CBool(rkSoundDetails.GetValue("PlayBeep")) = True Then
                        optPlayBeep.Checked = True
                    Else
                        optPlayAudio.Checked = True
                    End If

                    ' The three sound options share GroupBox2, so when Mute is True it unchecks
                    ' Beep or Audio. For example, PlayBeep=True and Mute=True ends with only Mute
                    ' selected.
                    optMute.Checked = CBool(rkSoundDetails.GetValue("Mute"))
                    txtFilePath.Text = rkSoundDetails.GetValue("FilePath")
                    rkSoundDetails.Close()
                    rkSoundDetails = Nothing
                    Exit While

                Catch ex As Exception
                    If Err.Number = 91 Then    'If the key does not exits then one will be created. This will be executed only for fresh installation
                        'The beep sound would be saved to registry as the default
                        Dim clsSoundObj As clsPlaySound = New clsPlaySound()
                        ' Defaults follow the Save call's argument order (mute, beep, path): not
                        ' muted, beep on, with the bundled wav as the file path.
                        clsSoundObj.SaveSoundDetailsToRegistry(False, True, Application.StartupPath & "\Sound\CALVAVEX.wav")
                    Else
                        MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                        Exit Sub
                    End If
                End Try
            End While
            ' Registration happens only after every read above has succeeded.
            Forms.Add(Me)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intAbsenceId As Integer
        Dim intStatusId As Integer
        Dim strPassword As String
        Dim intMeetingLocationId As Integer
        Try
            If ValidateControls() = True Then
                'update the online status of current user
                intAbsenceId = 0 : intStatusId = 0 : intMeetingLocationId = 0
                ' An empty selection leaves the id at 0, so choosing no colleague stores
                ' MyAbsenceCallId = 0.
                If (cmbMyAbsenceCall.SelectedValue Is Nothing = False) Then
                    intAbsenceId = cmbMyAbsenceCall.SelectedValue
                End If

                If (cmbStatus.SelectedValue Is Nothing = False) Then
                    intStatusId = cmbStatus.SelectedValue
                End If

                If (cmbMeetingLocation.SelectedValue Is Nothing = False) Then
                    intMeetingLocationId = cmbMeetingLocation.SelectedValue
                End If

                ' The broadcast runs only after this update has been issued.
                clsProcObj.ExecuteSQL("Update tbl_Users set MyAbsencecallId=" & intAbsenceId & ",StatusId = " & intStatusId & _
                                      ",MeetingLocation=" & intMeetingLocationId & " where UserID=" & myUserId)
                frm_Main.BroadcastLoginMessageToUsers()

                'save the username and password in the Registry if the user has selected the auto login
                strPassword = clsFuncObj.FindFieldValue("Select Password from tbl_Users where userid = " & myUserId, "Password")
                'Decrypt the password retrieved from DB and then proceed with save
                clsProcObj.SaveUserNamePasswordToRegistry(chkAutoLogin.Checked, strCurrentUser.Trim, clsFuncObj.DecriptUsernamePassword(strPassword), intGateID)

                'save the play sound related options
                clsSoundObj.SaveSoundDetailsToRegistry(optMute.Checked, optPlayBeep.Checked, txtFilePath.Text)
                ' The inner condition is true whether the shortcut exists or not, so Update is
                ' always called with True when the box is ticked, and with False when it is not.
                If chkAutoStart.Checked = True Then
                    If (ShellLinks.Link.Exists(System.Environment.SpecialFolder.Startup, "FenteTec") = True Or ShellLinks.Link.Exists(System.Environment.SpecialFolder.Startup, "FenteTec") = False) Then
                        ShellLinks.Link.Update(System.Environment.SpecialFolder.Startup, Application.ExecutablePath, "FenteTec", True)
                    End If
                Else
                    ShellLinks.Link.Update(System.Environment.SpecialFolder.Startup, Application.ExecutablePath, "FenteTec", False)
                End If

                ' Close ends the dialog, disposed once it has ended; the Closing handler also calls Remove.
                Forms.Remove(Me)
                DisposeWhenClosed(Me)
                Close()
            End If

        Catch ex As Exception
            ' The form is not disposed here, so it stays open after the message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            Forms.Remove(Me)
        End Try
    End Sub

    ''' <summary>
    ''' The result defaults to True; the only failing case is Audio File chosen with an empty path,
    ''' which shows message E51.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        ValidateControls = True
        If txtFilePath.Text = "" And optPlayAudio.Checked = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E51"), MsgBoxStyle.Information, strGlbApplicationName)
            ValidateControls = False
            Exit Function
        Else
            Exit Function
        End If
    End Function

    Private Sub frm_UserParameters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is set on the form, so Enter moves focus like Tab from any control.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Forms.Remove(Me)
        DisposeWhenClosed(Me)
        Close()
    End Sub

    Private Sub frm_UserParameters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs for every way the form closes, so the entry in Forms never outlives the form.
        Forms.Remove(Me)
    End Sub

    Private Sub optPlayBeep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPlayBeep.CheckedChanged
        ' Only selecting Beep disables the buttons; moving to Mute keeps whatever state they had.
        If optPlayBeep.Checked = True Then
            cmdPath.Enabled = False
            cmdPlaySound.Enabled = False
        End If
    End Sub

    Private Sub optPlayAudio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPlayAudio.CheckedChanged
        ' Runs on both check and uncheck, so leaving Audio also enables the buttons.
        cmdPath.Enabled = True
        cmdPlaySound.Enabled = True
    End Sub

    Private Sub cmdPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPath.Click
        ' Opens in the Sound folder with a wav filter; Cancel keeps the previous path.
        OFD.FileName = Application.StartupPath & "\Sound\*.wav"
        OFD.Filter = "Wav Files (*.wav) | *.wav"
        If OFD.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            txtFilePath.Text = OFD.FileName
        End If
    End Sub

    Private Sub cmdPlaySound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlaySound.Click
        ' Mute blocks the test with message E50; a path that does not exist plays nothing and
        ' shows no message.
        If optMute.Checked = True Then
            MsgBox(clsFuncObj.GetErrorMsg("E50"), MsgBoxStyle.Information, strGlbApplicationName)
        Else
            If System.IO.File.Exists(txtFilePath.Text) Then
                clsSoundObj.PlaySoundFile(txtFilePath.Text, True)
            End If
        End If
    End Sub

    Private Sub cmdPlaySound_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlaySound.MouseHover
        ' The tooltip text is set again on every hover.
        TTUserParamters.SetToolTip(cmdPlaySound, "Click me to test the sound")
    End Sub
End Class
