Imports System.Data.SqlClient
''' <summary>
''' Lets the signed-in user change their own password (Utility > Change Password and the tray
''' menu). The old password must match the one stored in tbl_Users and the new one is typed twice.
''' The new password is stored encrypted, and in the registry as well when "remember me" keeps it
''' there for the next start.
''' </summary>
Public Class frm_ChangePassword
    Private clsProcObj As New clsProcedures
    Private clsFuncObj As New clsFunctions

    Private Sub frm_ChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Forms.Add(Me)
    End Sub

    ''' <summary>
    ''' Passwords are trimmed and compared case-sensitively, as the login does.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objPassword As Object = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select Password from tbl_Users where UserId = @UserId", New SqlParameter("@UserId", myUserId))
        If objPassword Is Nothing OrElse IsDBNull(objPassword) OrElse String.Compare(Trim(txtOldPassword.Text), clsFuncObj.DecriptUsernamePassword(objPassword), False) <> 0 Then
            MsgBox("The old password is not correct.", MsgBoxStyle.Information, strGlbApplicationName)
            txtOldPassword.Focus()
            Exit Sub
        End If
        If Trim(txtNewPassword.Text) = "" Then
            MsgBox("Please enter the new password.", MsgBoxStyle.Information, strGlbApplicationName)
            txtNewPassword.Focus()
            Exit Sub
        End If
        If String.Compare(Trim(txtNewPassword.Text), Trim(txtConfirmPassword.Text), False) <> 0 Then
            MsgBox("The new password and its confirmation do not match.", MsgBoxStyle.Information, strGlbApplicationName)
            txtConfirmPassword.Focus()
            Exit Sub
        End If

        SqlHelper.ExecuteNonQuery(Cnn.ConnectionString, CommandType.Text, "Update tbl_Users set Password = @Password where UserId = @UserId", _
            New SqlParameter("@Password", clsFuncObj.EncriptUsernamePassword(Trim(txtNewPassword.Text))), New SqlParameter("@UserId", myUserId))

        ' Auto-login compares the registry KEY with tbl_Users.Password, so the key follows the change.
        Dim rkAutoLogin As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Internet Explorer\\GMS\\NIGOLOTUA")
        If rkAutoLogin IsNot Nothing Then
            If rkAutoLogin.GetValue("ALGN") = "HA" Then
                clsProcObj.SaveUserNamePasswordToRegistry(True, strCurrentUser.Trim, Trim(txtNewPassword.Text), intGateID)
            End If
            rkAutoLogin.Close()
        End If

        MsgBox("The password has been changed.", MsgBoxStyle.Information, strGlbApplicationName)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_ChangePassword_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Forms.Remove(Me)
        Me.Dispose()
    End Sub
End Class
