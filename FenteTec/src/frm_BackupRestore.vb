Option Compare Text

Imports System.Data.SqlClient
''' <summary>
''' Backs up the database to a user-chosen folder, and shows a hover help line in pnlMessage for
''' each control.
''' </summary>
Public Class frm_BackupRestore

    Private clsProcObj As New clsProcedures
    Private clsFuncObj As New clsFunctions
    Dim cn As SqlConnection

    ''' <summary>
    ''' Switching options fires both CheckedChanged handlers, so each one renames the OK button only
    ''' when its own option becomes checked.
    ''' </summary>
    Private Sub optBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackup.CheckedChanged
        If optBackup.Checked Then
            cmdSave.Text = "Backup"
        End If
    End Sub

    Private Sub optRestore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRestore.CheckedChanged
        If optRestore.Checked Then
            cmdSave.Text = "Restore"
        End If
    End Sub

    ''' <summary>
    ''' Drops the form from SMGLib.Forms, matching the Add in Load, and then disposes it.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        SMGLib.Forms.Remove(Me)
        DisposeWhenClosed(Me)
        Close()
    End Sub

    Private Sub frm_BackupRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The help panel stays hidden until the mouse moves over a control that has a help
        ' message.
        pnlMessage.Visible = False
        SMGLib.Forms.Add(Me)
    End Sub

    Private Sub cmdPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPath.Click
        ' Restore asks for a single .bak file; Backup asks only for a folder, because the file
        ' name is built in cmdSave_Click.
        If optRestore.Checked Then
            OpenPath.Filter = "Backup Files (*.bak) | *.bak"
            ' If the file dialog is cancelled, the current text is left unchanged.
            If OpenPath.ShowDialog <> DialogResult.Cancel Then
                txtBackupRestore.Clear()
                txtBackupRestore.Text = OpenPath.FileName
            End If
        ElseIf optBackup.Checked Then
            FBDialog.SelectedPath = Application.StartupPath
            ' The dialog's result is not checked, so cancelling still copies SelectedPath into the
            ' box, which is the startup folder unless the user changed it.
            FBDialog.ShowDialog()
            txtBackupRestore.Text = FBDialog.SelectedPath
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A blank or whitespace-only path shows message E58 and moves focus to the browse button.
        If txtBackupRestore.Text.Trim = "" Or IsDBNull(txtBackupRestore.Text.Trim) Then
            MsgBox(clsFuncObj.GetErrorMsg("E58"), MsgBoxStyle.Information, Me.Text)
            cmdPath.Focus()
            Exit Sub
        End If

        Dim strFilePath As String
        ' The name uses server time, not local time, read twice for the date and the time parts; a
        ' 12-hour time of 02:07:09 PM becomes "020709 PM", giving AGPBKP_dd-MM-yyyy_020709 PM with
        ' no extension.
        strFilePath = "AGPBKP_" & ControlClass.GetServerTime.ToString("dd-MM-yyyy") & "_" & Replace(ControlClass.GetServerTime.ToString("hh:mm:ss tt"), ":", "")
        ' For a backup, the typed folder goes through RemoveSlash before one backslash and the
        ' generated name are appended; a restore uses the chosen file as it is.
        If optBackup.Checked Then
            strFilePath = clsFuncObj.RemoveSlash(txtBackupRestore.Text) + "\" + strFilePath
        Else
            strFilePath = txtBackupRestore.Text
        End If
        ' The form is removed and disposed after this call whatever it does, so it only closes if
        ' the call returns without an exception.
        clsProcObj.BackupDatabase(strFilePath, optBackup.Checked, True)
        SMGLib.Forms.Remove(Me)
        DisposeWhenClosed(Me)
        Close()

    End Sub

    ''' <summary>
    ''' Builds a SQL login connection string without opening it; only the server and password are
    ''' trimmed, and any exception from the constructor is shown in a message box titled with the
    ''' application name.
    ''' </summary>
    Private Sub EstablishConnection(ByVal strUser As String, ByVal strPass As String, ByVal strDataBase As String, ByVal strServer As String)

        Try
            cn = New SqlClient.SqlConnection("workstation id=" & _
                                            Net.Dns.GetHostName.ToString & _
                                            ";packet size=4096;data source=" & _
                                            Trim(strServer) & _
                                            ";User ID=" & _
                                            strUser & _
                                            ";Password=" & _
                                            IIf(Trim(strPass) <> "", Trim(strPass), "") & _
                                            ";persist security info=True;initial catalog=" & _
                                            strDataBase)

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Each control shows its help code on MouseMove and hides the panel again on MouseLeave, so
    ''' every new hover handler needs both halves.
    ''' </summary>
    Private Sub cmdCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        clsFuncObj.GetHelpMsg("H84", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdSave_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSave.MouseMove
        clsFuncObj.GetHelpMsg("H85", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub optBackup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optBackup.MouseMove
        clsFuncObj.GetHelpMsg("H81", lblMessage, pnlMessage)
    End Sub

    Private Sub optBackup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBackup.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub optRestore_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optRestore.MouseMove
        clsFuncObj.GetHelpMsg("H82", lblMessage, pnlMessage)
    End Sub

    Private Sub optRestore_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRestore.MouseLeave
        pnlMessage.Visible = False
    End Sub

    Private Sub cmdPath_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPath.MouseMove
        clsFuncObj.GetHelpMsg("H83", lblMessage, pnlMessage)
    End Sub

    Private Sub cmdPath_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPath.MouseLeave
        pnlMessage.Visible = False
    End Sub
End Class
