' Tests frmUpdateAgp from AGPUpgrade against a temporary folder laid out like an installed
' program, with its database set back to an older data version. Each test first calls
' MakeInstalledFolder, which rebuilds both the database and the folder from scratch. Two tests
' press btnStartUpdate as a user would and check what the form reports. The others call the form's
' private steps by reflection through RunStep, one after another: read the ini, read the version,
' check, back up, upgrade and set the version; then check the program version, replace the exe and
' copy new files. The database and files are checked after each step.
Imports System.IO
Imports System.Reflection
Imports AGPUpgrade

''' <summary>
''' AGPUpgrade's run against an installed folder and its database. The refused lock
''' stops Start at "Not Allow.", so the steps behind it are called as Start calls them.
''' </summary>
Public Class UpgradeTests

    ''' <summary>
    ''' A folder as FenteTec's first run leaves it: the GatePass.ini WriteToINIFile wrote for a new
    ''' database, beside an older FenteTec.exe; the database is set back to strDataVersion.
    ''' </summary>
    Private Function MakeInstalledFolder(ByVal strDataVersion As String) As String
        ' Create writes GatePass.ini into the test's start-up folder; it is copied below so the
        ' upgrade reads the settings of the database just made.
        TestDatabase.Create()
        ' Setting DataVersion to the older value gives CheckDataVersion an upgrade to do. Release
        ' 18 is the version SetVersion is later expected to move to 19.
        TestDatabase.Execute("Update TBL_Parameters Set DataVersion = '" & strDataVersion & "', Version = '2.01 Release 18'")
        ' The process id keeps runs in separate folders, and a leftover folder of the same name is
        ' removed first.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "AGPInstalled" & Process.GetCurrentProcess().Id)
        If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
        Directory.CreateDirectory(strFolder)
        File.Copy(Path.Combine(Application.StartupPath, "GatePass.ini"), Path.Combine(strFolder, "GatePass.ini"))
        ' FenteTec.exe is written as text with a write time a year back. CheckAppVersion is
        ' expected to find it older, and its text later identifies the copy UpdateExe keeps.
        File.WriteAllText(Path.Combine(strFolder, "FenteTec.exe"), "old program")
        File.SetLastWriteTime(Path.Combine(strFolder, "FenteTec.exe"), Now.AddYears(-1))
        Return strFolder
    End Function

    ''' <summary>Calls one of the form's private steps the way btnStartUpdate_Click does.</summary>
    Private Function RunStep(ByVal frmUpgrade As frmUpdateAgp, ByVal strStep As String, ByVal ParamArray objArgs() As Object) As Object
        ' Private instance methods are looked up by name alone, so a step with overloads would
        ' make GetMethod throw AmbiguousMatchException. Invoke hands back the step's result boxed,
        ' or Nothing for a Sub.
        Return GetType(frmUpdateAgp).GetMethod(strStep, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmUpgrade, objArgs)
    End Function

    <Test()>
    Public Sub StartOnAFolderWithoutGatePassIniStopsAtTheIniMessage()
        Dim strFolder As String = MakeInstalledFolder("Data62")
        ' With the ini gone, the run stops at its first step: the panel shows, the report stays
        ' empty and the message comes as a message box.
        File.Delete(Path.Combine(strFolder, "GatePass.ini"))
        Dim frmUpgrade As New frmUpdateAgp
        frmUpgrade.Show()
        frmUpgrade.txtAGPPath.Text = strFolder
        frmUpgrade.btnStartUpdate.PerformClick()
        Assert.AreEqual("Read ini failed... ini file not found", Dialogs.Texts.FirstOrDefault())
        Assert.IsTrue(frmUpgrade.pnlFinish.Visible, "the report panel shows")
        Assert.AreEqual("", frmUpgrade.txtReport.Text, "nothing reported")
    End Sub

    <Test()>
    Public Sub StartIsRefusedByTheLockBeforeAnythingChanges()
        Dim strFolder As String = MakeInstalledFolder("Data62")
        Dim frmUpgrade As New frmUpdateAgp
        frmUpgrade.Show()
        ' A trailing backslash is given this time. The checks below confirm nothing changed when
        ' the lock refuses: data version, no Data backup folder, program untouched.
        frmUpgrade.txtAGPPath.Text = strFolder & "\"
        frmUpgrade.btnStartUpdate.PerformClick()
        Assert.AreEqual("Not Allow.", frmUpgrade.txtReport.Text)
        Assert.AreEqual(0, Dialogs.Texts.Count, "no message box")
        Assert.IsTrue(frmUpgrade.btnRetry.Visible, "Retry is offered")
        Assert.AreEqual("Data62", TestDatabase.Scalar("Select DataVersion from TBL_Parameters"))
        Assert.IsFalse(Directory.Exists(Path.Combine(strFolder, "Data")), "no backup")
        Assert.AreEqual("old program", File.ReadAllText(Path.Combine(strFolder, "FenteTec.exe")))
    End Sub

    <Test()>
    Public Sub TheStepsBehindTheLockUpgradeAnOlderDatabase()
        Dim strFolder As String = MakeInstalledFolder("Data62")
        ' Dropping a procedure that the upgrade scripts create lets the test see afterwards that
        ' UpgradeDatabase really ran them.
        TestDatabase.Execute("DROP PROCEDURE usp_UpdateGatePassField")
        Dim frmUpgrade As New frmUpdateAgp
        frmUpgrade.txtAGPPath.Text = strFolder
        Assert.IsTrue(RunStep(frmUpgrade, "ReadIni", strFolder & "\GatePass.ini"), "GatePass.ini read")
        Assert.IsTrue(RunStep(frmUpgrade, "ReadVersion"), "version read")
        ' The version argument is the form's private ActVer field, read by reflection after
        ' ReadVersion has run.
        Assert.IsTrue(RunStep(frmUpgrade, "CheckDataVersion", CInt(GetType(frmUpdateAgp).GetField("ActVer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmUpgrade))), "Data62 is older than Data63")

        Assert.IsTrue(RunStep(frmUpgrade, "BackupDatabase", strFolder), "backup: " & frmUpgrade.lblStatus.Text)
        ' Single throws unless exactly one backup matches, so a second .bak in the Data folder
        ' also fails the test.
        Dim strBackup As String = Directory.GetFiles(Path.Combine(strFolder, "Data"), "AGPDBBKUP*.bak").Single()
        ' The backup is read as text and searched for Data62, the value the database held before
        ' the upgrade.
        Assert.IsTrue(File.ReadAllText(strBackup).Contains("Data62"), "the backup holds the database as it was")

        ' UpgradeDatabase's result is not checked; the test expects script errors to show up in
        ' txtReport instead.
        RunStep(frmUpgrade, "UpgradeDatabase", strFolder)
        Assert.AreEqual("", frmUpgrade.txtReport.Text, "the scripts run without errors")
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from sysobjects where name = 'usp_UpdateGatePassField'")), "the dropped procedure is back")

        ' After SetVersion, the database should read Data63 and the release number should move
        ' from 18 to 19.
        Assert.IsTrue(RunStep(frmUpgrade, "SetVersion", "63"), "version set")
        Assert.AreEqual("Data63", TestDatabase.Scalar("Select DataVersion from TBL_Parameters"))
        Assert.AreEqual("2.01 Release 19", TestDatabase.Scalar("Select Version from TBL_Parameters"))
        ' ReadVersion runs again so the form holds Data63 before CheckDataVersion(63) is expected
        ' to answer False.
        RunStep(frmUpgrade, "ReadVersion")
        Assert.IsFalse(RunStep(frmUpgrade, "CheckDataVersion", 63), "Data63 is not upgraded again")
    End Sub

    <Test()>
    Public Sub TheStepsBehindTheLockCopyTheProgramAndTheNewFiles()
        Dim strFolder As String = MakeInstalledFolder("Data62")
        ' A library file and an outdated report are planted to tell the two copy rules apart:
        ' files already there are kept, but existing reports are replaced.
        File.WriteAllText(Path.Combine(strFolder, "StandIns.dll"), "installed library")
        Directory.CreateDirectory(Path.Combine(strFolder, "Reports"))
        File.WriteAllText(Path.Combine(strFolder, "Reports", "rpt_InwardTran.rdlc"), "outdated report")
        Dim frmUpgrade As New frmUpdateAgp
        Assert.IsTrue(RunStep(frmUpgrade, "CheckAppVersion", strFolder, "FenteTec.exe"), "the installed program is older")
        ' UpdateExe copies FenteTec.exe from the test's start-up folder and keeps the old one as
        ' AGP followed by today's day, month and two-digit year in ddMMyy form.
        Assert.IsTrue(RunStep(frmUpgrade, "UpdateExe", strFolder, "FenteTec.exe"), "program copied")
        Dim strNewExe As String = Path.Combine(Application.StartupPath, "FenteTec.exe")
        Assert.IsTrue(File.ReadAllBytes(strNewExe).SequenceEqual(File.ReadAllBytes(Path.Combine(strFolder, "FenteTec.exe"))), "new program in place")
        Assert.AreEqual("old program", File.ReadAllText(Path.Combine(strFolder, "AGP" & Today.ToString("ddMMyy") & ".exe")), "old program kept")
        ' Once the installed exe matches the new one, CheckAppVersion is expected to return False.
        Assert.IsFalse(RunStep(frmUpgrade, "CheckAppVersion", strFolder, "FenteTec.exe"), "not copied again")

        RunStep(frmUpgrade, "CopyNewAGPFiles", strFolder)
        Assert.IsTrue(File.Exists(Path.Combine(strFolder, "DB Scripts", "SQL_TABLES.sql")), "new files in subfolders copied")
        Assert.IsTrue(File.Exists(Path.Combine(strFolder, "FenteTec.exe.config")), "new files copied")
        Assert.AreEqual("installed library", File.ReadAllText(Path.Combine(strFolder, "StandIns.dll")), "files already there are kept")
        Assert.IsTrue(File.ReadAllBytes(Path.Combine(Application.StartupPath, "Reports", "rpt_InwardTran.rdlc")).SequenceEqual(File.ReadAllBytes(Path.Combine(strFolder, "Reports", "rpt_InwardTran.rdlc"))), "reports already there are replaced")
    End Sub
End Class
