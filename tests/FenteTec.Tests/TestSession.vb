Imports FenteTec

''' <summary>
''' Opens the login window as Sub main opens it and logs a user in through it.
''' </summary>
Public Class TestSession
    ''' <summary>The program's main window, the default instance the program itself uses.</summary>
    Public Shared ReadOnly Property MainForm As frm_Main
        Get
            Return FenteTec.My.MyProject.Forms.frm_Main
        End Get
    End Property

    ''' <summary>
    ''' Shows a new login window as Sub main does (a release run, not under a debugger); its Load
    ''' checks the database and reads the parameters.
    ''' </summary>
    Public Shared Function OpenLogin() As frm_Enter
        CALVAVEXLib.blnRelease = True
        Dim frmLogin As New frm_Enter
        frmLogin.Show()
        Return frmLogin
    End Function

    ''' <summary>Logs strUser in through the login window, choosing strGate when given.</summary>
    Public Shared Function Login(ByVal strUser As String, ByVal strPassword As String, Optional ByVal strGate As String = "") As frm_Enter
        Dim frmLogin As frm_Enter = OpenLogin()
        frmLogin.txtUserName.Text = strUser
        frmLogin.txtPassword.Focus()
        If strGate <> "" Then frmLogin.cmbGate.Text = strGate
        frmLogin.txtPassword.Text = strPassword
        frmLogin.cmdOK.PerformClick()
        Return frmLogin
    End Function
End Class
