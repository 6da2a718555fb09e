Imports System.IO
Imports FenteTec

''' <summary>
''' The first run, the login and the shell (issue 4).
''' </summary>
Public Class StartTests

    <Test()>
    Public Sub FirstRunAsksForTheServerCreatesTheDatabaseAndShowsTheLogin()
        TestDatabase.Drop()
        Dialogs.OnForm("frm_DataPath", Sub(f)
                                           Dim frmData As frm_DataPath = DirectCast(f, frm_DataPath)
                                           frmData.txtServerName.Text = TestDatabase.strServer
                                           frmData.txtUserID.Text = TestDatabase.strUser
                                           frmData.txtPassword.Text = TestDatabase.strPassword
                                           frmData.btnSave.PerformClick()
                                       End Sub)
        Dim frmLogin As frm_Enter = TestSession.OpenLogin()
        Assert.IsTrue(File.Exists(Path.Combine(Application.StartupPath, "GatePass.ini")), "GatePass.ini written")
        Assert.AreEqual("Data63", TestDatabase.Scalar("Select DataVersion from TBL_Parameters"))
        Assert.IsTrue(frmLogin.Visible, "login window shown")
        Assert.IsTrue(CALVAVEXLib.DemoVersion, "the refused lock makes it a demo")
    End Sub

    <Test()>
    Public Sub AdminLogsInAndTheMainWindowOpensInDemoMode()
        TestDatabase.Create()
        Dim frmLogin As frm_Enter = TestSession.Login("Admin", "admin")
        Assert.IsTrue(TestSession.MainForm.Visible, "main window shown")
        Assert.IsFalse(frmLogin.Visible, "login window hidden")
        Assert.IsTrue(CALVAVEXLib.blnIsAdmin, "Admin is in an administrator group")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select StatusId from tbl_Users where UserName = 'Admin'")), "Admin marked online")
    End Sub

    <Test()>
    Public Sub AWrongPasswordAndAnEmptyUserNameAreRefused()
        TestDatabase.Create()
        Dim frmLogin As frm_Enter = TestSession.Login("Admin", "wrong")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E29"), Dialogs.Texts.LastOrDefault(), "wrong password")
        Assert.IsFalse(TestSession.MainForm.Visible, "no main window")
        frmLogin.txtUserName.Text = ""
        frmLogin.cmdOK.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E27"), Dialogs.Texts.LastOrDefault(), "empty user name")
    End Sub
End Class
