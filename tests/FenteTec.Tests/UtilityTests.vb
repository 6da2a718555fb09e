' Drives the program's utility screens end to end against a freshly created test database. Each
' test logs in, registers a handler with Dialogs.OnForm for the form a menu item will open, and
' then clicks that menu item. The handler fills the form's fields and queues button clicks with
' BeginInvoke, so they run on the form's message loop once the form is up. Results are read back
' as the form's log text, the messages recorded in Dialogs.Texts, files on disk, and rows queried
' through TestDatabase. The upgrade and calculator tests build tiny executables at run time that
' write a marker file, so the test can see that the program it handed over was actually started.
Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports FenteTec

''' <summary>
''' The utilities: backup, purge, CSV import, the automatic upgrade and the calculator,
''' each opened from the main window's menu or at start as the program opens it.
''' </summary>
Public Class UtilityTests

    Private Const strUserHeader As String = "LoginID,Password,Full name,Designation,Department,Phone,MobileNo,Site,Authorizer,AutoAuthorize"
    ''' <summary>
    ''' Column header for the Contractors import: company and licence data, No Of Workers, then a
    ''' six-field present address followed by a six-field permanent address.
    ''' </summary>
    Private Const strContractorHeader As String = "Company Name,Owner Name,Blood Group,Identity Mark,Contact No.,Mobile No.,PF No.,PAN No.,Service Tax No.,VAT/TIN No.,WC Policy No.,License No.,License Valid From,License Valid To,No Of Workers,Present Address Street1,Present Address Street2,Present Landmark,Present City,Present State,Present Pincode,Permanent Address Street1,Permanent Address Street2,Permanent Landmark,Permanent City,Permanent State,Permanent Pincode"

    ''' <summary>A folder of this run's own for the files a test makes.</summary>
    Private Shared Function TestFolder() As String
        ' The process id goes into the folder name, so concurrent test runs get separate folders.
        ' Repeated calls within one run return the same path, and CreateDirectory does nothing if
        ' the folder already exists.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "FenteTecUtility" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>
    ''' A small program, made here, that only writes its own name into strMarker when it runs, so a
    ''' test sees that the program it was given was started. Returns the .exe's path.
    ''' </summary>
    Private Shared Function MarkerProgram(ByVal strName As String, ByVal strMarker As String) As String
        Dim abProgram As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName(strName), AssemblyBuilderAccess.Save, TestFolder())
        Dim tbProgram As TypeBuilder = abProgram.DefineDynamicModule(strName, strName & ".exe").DefineType("Program")
        ' DefineMethod with no return or parameter types gives a parameterless Sub, which is
        ' acceptable as an entry point.
        Dim mbMain As MethodBuilder = tbProgram.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static)
        Dim ilMain As ILGenerator = mbMain.GetILGenerator()
        ' File.WriteAllText takes the path first and the contents second. With the two strings
        ' pushed in this order, the program writes strName into the file at strMarker.
        ilMain.Emit(OpCodes.Ldstr, strMarker)
        ilMain.Emit(OpCodes.Ldstr, strName)
        ilMain.Emit(OpCodes.Call, GetType(File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
        ilMain.Emit(OpCodes.Ret)
        tbProgram.CreateType()
        ' The entry point must be set before Save, or the assembly is written without a Main to
        ' run.
        abProgram.SetEntryPoint(mbMain)
        abProgram.Save(strName & ".exe")
        Return Path.Combine(TestFolder(), strName & ".exe")
    End Function

    ''' <summary>Runs the import of strType on a CSV file holding strLines, and returns the log shown.</summary>
    Private Shared Function Import(ByVal strType As String, ByVal ParamArray strLines() As String) As String
        ' The CSV is named after the import type, so each call for the same type overwrites the
        ' previous file of that type.
        Dim strFile As String = Path.Combine(TestFolder(), strType & ".csv")
        File.WriteAllLines(strFile, strLines)
        Dim strLog As String = ""
        Dialogs.OnForm("frm_importUtility", Sub(f)
                                                Dim frmImport As frm_importUtility = DirectCast(f, frm_importUtility)
                                                frmImport.CMBType.Text = strType
                                                frmImport.txtFilePath.Text = strFile
                                                ' The clicks are queued rather than run directly, so
                                                ' they take place after the form has opened. The log
                                                ' is copied before Close, while the form still holds
                                                ' it.
                                                frmImport.BeginInvoke(New MethodInvoker(Sub()
                                                                                            frmImport.btnSave.PerformClick()
                                                                                            strLog = frmImport.RTBImportUser.Text
                                                                                            frmImport.btnClose.PerformClick()
                                                                                        End Sub))
                                            End Sub)
        ' This menu click opens frm_importUtility and triggers the handler above. strLog is read
        ' once this call returns, so it holds the log only if the queued clicks have run by then.
        TestSession.MainForm.mnuImportData.PerformClick()
        Return strLog
    End Function

    <Test()>
    Public Sub BackupAsksForAPathThenWritesTheDatabaseToTheChosenFolder()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dim strFolder As String = Path.Combine(TestFolder(), "Backup")
        If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
        Directory.CreateDirectory(strFolder)
        Dim strAfterEmpty As String = ""
        Dialogs.OnForm("frm_BackupRestore", Sub(f)
                                                Dim frmBackup As frm_BackupRestore = DirectCast(f, frm_BackupRestore)
                                                frmBackup.BeginInvoke(New MethodInvoker(Sub()
                                                                                            ' The first Save runs with the path box still empty,
                                                                                            ' and the recorded message is kept for comparison
                                                                                            ' with error E58. The second Save runs with the
                                                                                            ' folder plus a trailing backslash.
                                                                                            frmBackup.cmdSave.PerformClick()
                                                                                            strAfterEmpty = Dialogs.Texts.LastOrDefault()
                                                                                            frmBackup.txtBackupRestore.Text = strFolder & "\"
                                                                                            frmBackup.cmdSave.PerformClick()
                                                                                        End Sub))
                                            End Sub)
        TestSession.MainForm.mnuBackupRestore.PerformClick()
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E58"), strAfterEmpty, "a path is asked for")
        Dim strFiles() As String = Directory.GetFiles(strFolder)
        Assert.AreEqual(1, strFiles.Length, "one backup file")
        ' The backup file is expected to be named with the AGPBKP_ prefix and the .bak extension.
        Assert.IsTrue(Path.GetFileName(strFiles(0)).StartsWith("AGPBKP_") AndAlso strFiles(0).EndsWith(".bak"), strFiles(0))
        ' The backup is read as text and only searched for a table name, which is enough to show
        ' the database contents were written.
        Assert.IsTrue(File.ReadAllText(strFiles(0)).ToLower().Contains("tbl_users"), "the database is in it")
        Assert.AreEqual(New clsFunctions().GetErrorMsg("E55"), Dialogs.Texts.LastOrDefault())
    End Sub

    <Test()>
    Public Sub PurgeRemovesTheVisitsUpToThePickedDateAfterConfirmingAndKeepsLaterOnes()
        TestDatabase.Create()
        TestDatabase.Execute("Insert into TBL_VisitorMaster (VisitorName) values ('Ravi')")
        ' Three visits, each with one row in every dependent table, all linked through
        ' max(TranId). The three visits therefore get ids 1, 2 and 3 in date order.
        For Each strDate As String In {"2020-01-10", "2020-02-01 15:30", "2020-02-02"}
            TestDatabase.Execute("Insert into TBL_Transaction (VisitorId, VisitDate, VisitorStatusId, SiteID) values (1, '" & strDate & "', 29, 22)")
            TestDatabase.Execute("Insert into TBL_TransactionSub (TranId, Remarks) select max(TranId), 'r' from TBL_Transaction")
            TestDatabase.Execute("Insert into TBL_TransactionEmp (TranId, EmpToMeetId) select max(TranId), 1 from TBL_Transaction")
            TestDatabase.Execute("Insert into tbl_VisitorInbox (UserId, TranId) select 1, max(TranId) from TBL_Transaction")
            TestDatabase.Execute("Insert into TBL_Response (TranId, ResAction) select max(TranId), 'Allow' from TBL_Transaction")
            TestDatabase.Execute("Insert into TBL_VisitorPhotos (TransID, ImgTitle) select max(TranId), 'p' from TBL_Transaction")
        Next
        TestSession.Login("Admin", "admin")
        Dim intAfterNo As Integer = -1
        ' The test expects this No to answer only the first purge confirmation, so the first Save
        ' deletes nothing and the second Save purges.
        Dialogs.Answer(DialogResult.No)
        Dialogs.OnForm("frm_PurgeData", Sub(f)
                                            Dim frmPurge As frm_PurgeData = DirectCast(f, frm_PurgeData)
                                            ' The picked date is 1 February 2020. The test expects
                                            ' visits 1 (10 January) and 2 (1 February at 15:30) to
                                            ' go, so a visit later in the day on the picked date
                                            ' still counts as up to that date. Visit 3 (2
                                            ' February) stays.
                                            frmPurge.dtpPurgeDate.Value = New Date(2020, 2, 1)
                                            frmPurge.BeginInvoke(New MethodInvoker(Sub()
                                                                                       frmPurge.btnSave.PerformClick()
                                                                                       ' The count is taken between the two Save clicks,
                                                                                       ' after the declined confirmation, so it must still
                                                                                       ' be 3.
                                                                                       intAfterNo = CInt(TestDatabase.Scalar("Select count(*) from TBL_Transaction"))
                                                                                       frmPurge.btnSave.PerformClick()
                                                                                   End Sub))
                                        End Sub)
        TestSession.MainForm.mnuPurgeData.PerformClick()
        Assert.AreEqual(3, intAfterNo, "nothing purged when not confirmed")
        Assert.AreEqual("2 visit record(s) purged.", Dialogs.Texts.LastOrDefault())
        For Each strTable As String In {"TBL_Transaction", "TBL_TransactionSub", "TBL_TransactionEmp", "tbl_VisitorInbox", "TBL_Response", "TBL_VisitorPhotos"}
            ' TBL_VisitorPhotos names its visit key TransID, while every other table here uses
            ' TranId.
            Dim strKey As String = If(strTable = "TBL_VisitorPhotos", "TransID", "TranId")
            ' The count and the lowest key are joined into one string. The expected "1 3" means
            ' exactly one row is left and it belongs to visit 3.
            Assert.AreEqual("1 3", TestDatabase.Scalar("Select cast(count(*) as varchar) + ' ' + cast(min(" & strKey & ") as varchar) from " & strTable), strTable & " keeps only the later visit")
        Next
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from TBL_VisitorMaster")), "the visitor stays")
    End Sub

    <Test()>
    Public Sub UsersAreImportedFromCsvIntoTheUserGroupWithAChosenSiteForAnUnknownOne()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dialogs.OnForm("frm_select_site", Sub(f)
                                              Dim frmSite As frm_select_site = DirectCast(f, frm_select_site)
                                              frmSite.CMBSite.SelectedValue = 22
                                              ' The delegate is bound to this form's button at
                                              ' this moment, and is queued so the click happens
                                              ' after the site form has opened.
                                              frmSite.BeginInvoke(New MethodInvoker(AddressOf frmSite.btnSave.PerformClick))
                                          End Sub)
        Dim strLog As String = Import("Users", strUserHeader,
                                      "ravi,ravi1,Ravi Kumar,Engineer,Stores,020-1234,9800000001,Main Branch,True,False",
                                      "meena,meena1,Meena Shah,,Accounts,,,Pune Plant,False,True")
        Assert.IsTrue(strLog.Contains("2 User Imported Succesfully."), strLog)
        ' The unknown site is not added as a new site. A "No. of Site Exceeded." message is
        ' expected, and the user goes to the site chosen in the dialog.
        Assert.IsTrue(Dialogs.Texts.Any(Function(t) t.StartsWith("No. of Site Exceeded.")), "no new site in the demo")
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from tbl_Users U inner join TBL_GroupUsers G on G.UserId = U.UserId and G.GroupId = 3 where U.UserName in ('ravi', 'meena') and U.SiteID = 22")), "in group User, at Main Branch")
        Assert.AreEqual("Stores", TestDatabase.Scalar("Select C.CategoryName from tbl_Users U inner join TBL_Categories C on C.CategoryId = U.DepartmentId and C.CategoryType = 'Department' where U.UserName = 'ravi'"))
        ' A blank Designation is expected to be stored as id 0.
        Assert.AreEqual(0, CInt(TestDatabase.Scalar("Select DesignationId from tbl_Users where UserName = 'meena'")), "no designation")
        Assert.IsTrue(CBool(TestDatabase.Scalar("Select IsAuthorizer from tbl_Users where UserName = 'ravi'")), "authorizer")
        ' The password is stored in encoded form, so it is decoded with clsFunctions before
        ' comparing it with the CSV value "ravi1".
        Assert.AreEqual("ravi1", New clsFunctions().DecriptUsernamePassword(TestDatabase.Scalar("Select Password from tbl_Users where UserName = 'ravi'")))
    End Sub

    <Test()>
    Public Sub ContractorsAndAssociatesAreImportedWithTheirTwoAddresses()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dim strLog As String = Import("Contractors", "Company Name,Owner Name,Blood Group,Identity Mark,Contact No.,Mobile No.,PF No.,PAN No.,Service Tax No.,VAT/TIN No.,WC Policy No.,License No.,License Valid From,License Valid To,No Of Workers,Present Address Street1,Present Address Street2,Present Landmark,Present City,Present State,Present Pincode,Permanent Address Street1,Permanent Address Street2,Permanent Landmark,Permanent City,Permanent State,Permanent Pincode",
                                      "Build Co,Anil,B+,,020-555,,PF1,PAN1,ST1,TIN1,WC1,L-7,01/15/2024,12/31/2024,12,Mill Road,,Gate 2,Pune,MH,411001,Main St,,,Nashik,MH,422001")
        Assert.IsTrue(strLog.Contains("1 Contractor Imported Succesfully."), strLog)
        ' Blood group is stored as a Department-style category id, matched here by name.
        ' "12/31/2024" is read month first and stored as 2024-12-31.
        Assert.AreEqual(12, CInt(TestDatabase.Scalar("Select NoofWorkers from TBL_Contractor C inner join TBL_Categories B on B.CategoryId = C.BloodGroup and B.CategoryName = 'B+' where CompanyName = 'Build Co' and ValidUpto = '2024-12-31'")))
        Assert.AreEqual("PF1/PAN1", TestDatabase.Scalar("Select PFNo + '/' + PanNo from TBL_Contractor where CompanyName = 'Build Co'"), "PF No. and PAN No. in their own columns")
        ' The self-join pairs each contractor's AddType 1 (present) address with its AddType 2
        ' (permanent) one, giving "Pune,Nashik".
        Assert.AreEqual("Pune,Nashik", TestDatabase.Scalar("Select P.City + ',' + R.City from TBL_ContractorAddress P inner join TBL_ContractorAddress R on R.ContractorID = P.ContractorID and R.AddType = 2 where P.AddType = 1"), "present and permanent")
        strLog = Import("Associates", "Emp No.,Employee Name,Employee Category,Department,Birth Date,Blood Group,Identity Mark,Contact No.,Mobile No.,Emergency Contact No.,PF No.,Insurance Policy,Mediclaim Policy,Present Address Street1,Present Address Street2,Present Landmark,Present City,Present State,Present Pincode,Permanent Address Street1,Permanent Address Street2,Permanent Landmark,Permanent City,Permanent State,Permanent Pincode,Domicile,Trade",
                        "E-42,Sunil Rao,Skilled,Stores,03/04/1990,O+,Mole,020-777,98,99,PF2,INS,MED,Plot 5,,,Pune,MH,411002,Village,,,Satara,MH,415001,MH,Welder")
        Assert.IsTrue(strLog.Contains("1 Associates Imported Succesfully."), strLog)
        ' "03/04/1990" is expected to be read month first, as 4 March 1990, and Trade is stored as
        ' a category id of type Trade.
        Assert.AreEqual("Welder", TestDatabase.Scalar("Select C.CategoryName from TBL_Employee E inner join TBL_Categories C on C.CategoryId = E.Trade and C.CategoryType = 'Trade' where EmpNo = 'E-42' and DOB = '1990-03-04'"))
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from TBL_EmpAddress A inner join TBL_Employee E on E.EmpID = A.EmpID where E.EmpNo = 'E-42'")))
    End Sub

    <Test()>
    Public Sub BadRowsAreReportedByLineAndNothingIsImported()
        TestDatabase.Create()
        TestSession.Login("Admin", "admin")
        Dim strLog As String = Import("Users", strUserHeader,
                                      "Admin,x,Someone,,Stores,,,Main Branch,False,False",
                                      "new user,x,New User,,Stores,,,Main Branch,False,False",
                                      "kiran,x,,,Stores,,,Main Branch,False,False",
                                      "lata,x,Lata,,Stores,,,Main Branch,yes,False",
                                      "good,x,Good Row,,Stores,,,Main Branch,False,False")
        For Each strError As String In {"LoginID already exists at Line : 2", "Login id contains space at line: 3", "mandatory fields reamains blank at Line : 4", "Authorizer Format is not True or False at Line : 5", "Import Utility Aborted."}
            Assert.IsTrue(strLog.Contains(strError), strError & " in " & strLog)
        Next
        Assert.IsFalse(strLog.Contains("Line : 6"), "the good row passes")
        ' Only the pre-existing Admin user remains, so one bad row stops the whole file, including
        ' the valid row 6.
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from tbl_Users")), "no user added")
        strLog = Import("Users", "LoginID,Password,Full name", "good,x,Good Row")
        Assert.IsTrue(strLog.Contains("File is not in correct format."), strLog)
        ' A blank Site aborts the import instead of opening the site dialog used for an unknown
        ' site.
        strLog = Import("Users", strUserHeader, "sunil,x,Sunil Rao,,Stores,,,,False,False")
        Assert.IsTrue(strLog.Contains("Site can not be reamains blank at Line : 2") AndAlso strLog.Contains("Import Utility Aborted."), strLog)
        Assert.AreEqual(1, CInt(TestDatabase.Scalar("Select count(*) from tbl_Users")), "no user without a site")
        ' A contractor already on file is refused by its procedure while the other rows go in.
        TestDatabase.Execute("Insert into TBL_Contractor (CompanyName) values ('Build Co')")
        Dim strRow As String = ",,B+,,020-555,,,,,,,,01/15/2024,12/31/2024,3,Mill Road,,,Pune,MH,,,,,,,"
        strLog = Import("Contractors", "Company Name,Owner Name,Blood Group,Identity Mark,Contact No.,Mobile No.,PF No.,PAN No.,Service Tax No.,VAT/TIN No.,WC Policy No.,License No.,License Valid From,License Valid To,No Of Workers,Present Address Street1,Present Address Street2,Present Landmark,Present City,Present State,Present Pincode,Permanent Address Street1,Permanent Address Street2,Permanent Landmark,Permanent City,Permanent State,Permanent Pincode",
                        "Build Co" & strRow, "Stone Ltd" & strRow)
        Assert.IsTrue(strLog.Contains("Operation Save Contractor Failed at line : 2") AndAlso strLog.Contains("1 Contractor Import Failed."), strLog)
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from TBL_Contractor")), "the new one saved")
        ' A bad No Of Workers is refused before any row is saved.
        strLog = Import("Contractors", strContractorHeader, "Tile Co" & strRow, "Wood Co" & strRow.Replace(",3,", ",three,"))
        ' Row 3 is invalid and row 2 ("Tile Co") is not saved either, so the rows are validated
        ' before any of them is written.
        Assert.IsTrue(strLog.Contains("No Of Workers is invalid at Line : 3") AndAlso strLog.Contains("Import Utility Aborted."), strLog)
        Assert.AreEqual(2, CInt(TestDatabase.Scalar("Select count(*) from TBL_Contractor")), "nothing of the refused file")
    End Sub

    ''' <summary>
    ''' The upgrade job's part that runs in a process of its own (TestRunner --part): the login
    ''' window opened as Sub main opens it, which checks the data version in its Load.
    ''' </summary>
    Public Sub OpenTheLoginAsTheProgramStarts()
        ' OpenLogin opens the login form, whose Load checks the data version and may end the
        ' process.
        TestSession.OpenLogin()
        ' The condition never becomes true, so this waits for the whole time limit and keeps the
        ' process alive while the login form runs.
        Dialogs.WaitFor(Function() False, 30)
    End Sub

    <Test()>
    Public Sub ANewDataVersionWritesThePatchOutAsTheClientProgramStartsItAndEnds()
        TestDatabase.Create()
        Dim strMarker As String = Path.Combine(TestFolder(), "patched.txt")
        Dim strClient As String = Path.Combine(Application.StartupPath, "client.exe")
        File.Delete(strMarker)
        File.Delete(strClient)
        Dim bytPatch() As Byte = File.ReadAllBytes(MarkerProgram("Patch", strMarker))
        ' BitConverter gives pairs such as "0A-FF". Removing the dashes gives 0x0AFF, a binary
        ' literal that SQL stores as the patch bytes.
        TestDatabase.Execute("Insert into tbl_Patch (PatchFile) values (0x" & BitConverter.ToString(bytPatch).Replace("-", "") & ")")
        TestDatabase.Execute("Update TBL_Parameters set DataVersion = 'Data64'")
        Try
            ' The part runs in a separate mono process because the program is expected to end
            ' itself. Its standard output is captured to check the texts it showed.
            Using prcPart As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(TestRunner).Assembly.Location & """ --part UtilityTests.OpenTheLoginAsTheProgramStarts") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' The child gets at most 90 seconds and is killed after that, so the assertions
                ' that follow still run.
                If Not prcPart.WaitForExit(90000) Then prcPart.Kill()
                Dim strTexts As String = prcPart.StandardOutput.ReadToEnd()
                ' The process must exit with code 0, as shown by the assertion message "the
                ' program ended itself".
                Assert.AreEqual(0, prcPart.ExitCode, "the program ended itself: " & strTexts)
                Assert.IsTrue(strTexts.Contains("New version of FenteTec is available."), strTexts)
            End Using
            ' The marker is written by the patch program, started from client.exe, which outlives
            ' the child process, so the test waits for it.
            Assert.IsTrue(Dialogs.WaitFor(Function() File.Exists(strMarker)), "the patch was started")
            Assert.AreEqual("Patch", File.ReadAllText(strMarker))
            Assert.IsTrue(bytPatch.SequenceEqual(File.ReadAllBytes(strClient)), "written out as client.exe")
        Finally
            ' client.exe is removed even when an assertion fails, so it does not carry into later
            ' runs.
            File.Delete(strClient)
        End Try
    End Sub

    <Test()>
    Public Sub TheCalculatorMenuStartsTheCalculator()
        TestDatabase.Create()
        Dim strMarker As String = Path.Combine(TestFolder(), "calc.txt")
        File.Delete(strMarker)
        ' The calculator is looked up from the current folder, as Windows finds Calc.exe.
        Dim strCalc As String = Path.Combine(Environment.CurrentDirectory, "Calc.exe")
        ' The marker program is copied into place as Calc.exe, overwriting any earlier copy.
        File.Copy(MarkerProgram("Calc", strMarker), strCalc, True)
        Try
            TestSession.Login("Admin", "admin")
            ' The item is hidden from Admin, as the assertion message says it is shown to SYSTEM
            ' only. The test then clicks it directly to check what its handler starts.
            Assert.IsFalse(TestSession.MainForm.mnuUtilityCalculator.Available, "shown to SYSTEM only")
            TestSession.MainForm.mnuUtilityCalculator.PerformClick()
            Assert.IsTrue(Dialogs.WaitFor(Function() File.Exists(strMarker)), "the calculator was started")
        Finally
            ' Calc.exe is removed afterwards so that no later test starts the marker program in
            ' place of a calculator.
            File.Delete(strCalc)
        End Try
    End Sub
End Class
