Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.NetworkInformation

''' <summary>
''' Upgrades an installed copy of the program in the folder named in txtAGPPath;
''' btnStartUpdate_Click drives every step in a fixed order. ReadIni must succeed first, because it
''' fills DBServer, DBUser and DBPwd, which GetConnString and UpgradeDatabase use. ReadVersion then
''' sets ActVer, which CheckVersionRange and CheckDataVersion test. After the lock-date gate come
''' the backup, the schema upgrade, the program file copy, the new-file copy and, last, SetVersion.
''' Each step adds a line to txtReport, and the Finally block swaps pnlStart for pnlFinish so the
''' report shows whether the run finished, stopped early or threw.
''' </summary>
Public Class frmUpdateAgp

#Region "Constants"
    Const AGPExeName As String = "FenteTec.exe"
    Const AGPDBName As String = "FenteTecDB"
    Const AGPINIFile As String = "GatePass.ini"
    ''' <summary>
    ''' Kept as a string: CheckDataVersion compares it numerically with ActVer, and SetVersion
    ''' stores it with "Data" in front, e.g. "Data63", which is the form ReadVersion parses back.
    ''' </summary>
    Const LastDataVersion As String = "63" 'Data No. of Last Update
    Const ReleaseVersion As String = "2.01 Release 19"
    ''' <summary>
    ''' ReadValidDate refuses a lock date that falls on an earlier day than this; the same day or a
    ''' later one passes.
    ''' </summary>
    Dim PatchReleaseDate As DateTime = DateSerial(2010, 8, 26) 'Date of the Last Patch
    ''' <summary>
    ''' Lower bound for CheckVersionRange: a database whose parsed version is below this is refused,
    ''' such as 0 when DataVersion carries no digits.
    ''' </summary>
    Const DataVersionStartsFrom As Short = 1 'Set to 1 for all the patches
#End Region

#Region "Variable Declaration"
    ''' <summary>
    ''' Connection settings filled by ReadIni from the settings file; they are empty until then, so
    ''' GetConnString and UpgradeDatabase must not run before it.
    ''' </summary>
    Dim DBServer As String
    Dim DBUser As String
    Dim DBPwd As String
    ''' <summary>
    ''' Data version number of the installed database, set by ReadVersion; it keeps its earlier
    ''' value if DataVersion comes back empty.
    ''' </summary>
    Dim ActVer As Short
#End Region

#Region "Methods"

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'Used to Browse AGP Folder
        ' Where there is no Program Files folder (under Mono) the dialog starts at its default root, the desktop.
        If Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) <> "" Then AGPFolderBrowser.RootFolder = Environment.SpecialFolder.ProgramFiles
        ' The dialog result is not checked, so txtAGPPath takes whatever SelectedPath holds; an
        ' empty path is then caught by the Directory.Exists check in btnStartUpdate_Click.
        AGPFolderBrowser.ShowDialog()
        txtAGPPath.Text = AGPFolderBrowser.SelectedPath
    End Sub

    Private Sub btnStartUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartUpdate.Click
        'Used to Start Updating AGP
        lblStatus.Text = "Checking Path ..."
        ' DoEvents lets the label repaint, since all of the work below runs on the UI thread and
        ' would otherwise block painting.
        System.Windows.Forms.Application.DoEvents()
        'Checking whether path is exist,if not exit for update
        If Not Directory.Exists(txtAGPPath.Text) Then
            MsgBox("Path not found... Select AGP folder path", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "FenteTec")
            ' This exit comes before the Try, so the finish panel is not shown and the user can
            ' pick another folder at once.
            Exit Sub
        End If

        ' Any early Exit Sub below still runs the Finally block, so the finish panel appears with
        ' whatever txtReport holds at that point.
        Try
            Me.Cursor = Cursors.WaitCursor
            btnStartUpdate.Enabled = False
            lblProgress.Visible = True

            ' Each short pause followed by DoEvents gives the new status text time to appear
            ' before the next blocking step starts.
            System.Threading.Thread.Sleep(100)
            ' ReadIni must run before any database step; when the settings file is missing it
            ' shows a message and returns False, which ends the run with an empty report.
            lblStatus.Text = "Reading Ini ..."
            System.Windows.Forms.Application.DoEvents()
            'Reading GatePass.ini for Database Details
            If Not ReadIni(RemoveSlash(txtAGPPath.Text) & "\GatePass.ini") Then Exit Sub

            System.Threading.Thread.Sleep(100)
            ' ReadValidDate reads LockNo from the database, so it depends on the fields ReadIni
            ' has just set; a False result has already written "Not Allow." to txtReport.
            lblStatus.Text = "Verifying Version Date..."
            System.Windows.Forms.Application.DoEvents()
            'Varify lockno Date for version
            If Not ReadValidDate() Then
                Exit Sub
            End If

            System.Threading.Thread.Sleep(100)
            lblStatus.Text = "Reading Current Version..."
            System.Windows.Forms.Application.DoEvents()
            'Reading the Active Database Version
            If Not ReadVersion() Then
                lblFinishMsg.Text = "Error occured Upgrading AGP"
                txtReport.Text = txtReport.Text & vbCrLf & " Faild to Read current version from Database..."
                Exit Sub
            End If

            System.Threading.Thread.Sleep(100)
            ' ActVer was set by ReadVersion just above; a version under DataVersionStartsFrom
            ' stops the run here, before any backup or change is made.
            lblStatus.Text = "Verifying Version..."
            System.Windows.Forms.Application.DoEvents()
            'Checking Active Database Version and start up version is different or not
            If Not CheckVersionRange(ActVer) Then
                lblFinishMsg.Text = "Invalid Patch version for AGP"
                txtReport.Text = txtReport.Text & vbCrLf & "Database is Old." _
                       & "This Upgrade's Dataversion Starts From Data" & DataVersionStartsFrom & vbCrLf & vbCrLf _
                       & "Please Upgrade this Database with Old Version's Upgrade..."
                Exit Sub
            End If

            System.Threading.Thread.Sleep(100)
            ' The backup is taken before UpgradeDatabase and UpdateExe change anything in the
            ' database or the folder.
            lblStatus.Text = "Database Backup in process..."
            System.Windows.Forms.Application.DoEvents()
            'Backuping Database befor Upgradation in the FolderName given by user
            If Not BackupDatabase(txtAGPPath.Text) Then
                lblFinishMsg.Text = "Error occured Upgrading AGP"
                txtReport.Text = txtReport.Text & vbCrLf & " Failed to Backup Database..." & vbCrLf & lblStatus.Text
                Exit Sub
            End If

            System.Threading.Thread.Sleep(100)
            ' With LastDataVersion 63, an ActVer of 62 runs UpgradeDatabase, while 63 or more
            ' skips it and reports that the database is already newer.
            lblStatus.Text = "Upgrading Database..."
            System.Windows.Forms.Application.DoEvents()
            'Check up the Active Version is Lessthan the new version,if yes Db need to Upgrade
            If CheckDataVersion(ActVer) Then
                'Updating Database
                UpgradeDatabase(txtAGPPath.Text)
                txtReport.Text = txtReport.Text & vbCrLf & "Database is Upgraded to version : Data" & LastDataVersion
            Else
                txtReport.Text = txtReport.Text & vbCrLf & "Database is already updated with a higer version..."
            End If

            System.Threading.Thread.Sleep(100)
            ' CheckAppVersion returns True unless both program files exist and the installed one
            ' is at least as new by file time.
            lblStatus.Text = "Updating Application..."
            System.Windows.Forms.Application.DoEvents()
            'Checking the version of Exe to be upgraded is higher or lesser than the current verion .if lesser Exe Will be updated
            If CheckAppVersion(txtAGPPath.Text, AGPExeName) Then
                'Updating the Exe file
                UpdateExe(txtAGPPath.Text, AGPExeName)
                txtReport.Text = txtReport.Text & vbCrLf & "Application is Upgraded to version : " & ReleaseVersion
            Else
                txtReport.Text = txtReport.Text & vbCrLf & "Application is already updated with a higer version..."
            End If

            System.Threading.Thread.Sleep(100)
            ' This must follow UpdateExe: CopyFiles skips any name already present in the target
            ' folder except report (.rdlc) files, so only UpdateExe replaces the program file.
            lblStatus.Text = "Copying new Files..."
            System.Windows.Forms.Application.DoEvents()
            'Copying the files of the Current Folder that are not yet in the AGP Folder
            '(New files), and the report files, from Current Folder to AGP Folder
            CopyNewAGPFiles(txtAGPPath.Text)

            System.Threading.Thread.Sleep(100)
            ' SetVersion runs last, so the stored DataVersion only advances after every earlier
            ' step has run without throwing or exiting.
            lblStatus.Text = "Finalizing Upgradation..."
            System.Windows.Forms.Application.DoEvents()
            'Setting the Upgrade Version in the Database Version
            SetVersion(LastDataVersion)

            System.Threading.Thread.Sleep(100)
            lblStatus.Text = " AGP Upgraded to Data63 sucessfully..."
            txtReport.Text = txtReport.Text & vbCrLf & "AGP Upgradation finished successfully..."
            ' On success btnRetry is hidden, leaving only Exit on the finish panel.
            btnRetry.Visible = False
        Catch ex As Exception
            ' An exception from any step, such as the one ReadVersion rethrows, ends the run here;
            ' lblFinishMsg otherwise keeps its designer text.
            lblStatus.Text = "Error..."
            lblFinishMsg.Text = "Error occured Upgrading AGP"
            txtReport.Text = txtReport.Text & vbCrLf & "Error:" & ex.Message
        Finally
            ' Runs after success, early exit and error alike, restoring the cursor and the start
            ' button.
            lblProgress.Visible = False
            Me.Cursor = Cursors.Default
            btnStartUpdate.Enabled = True
            'Setting panel view
            pnlFinish.Visible = True
            ' Every report line is added with a leading vbCrLf; the Replace call below, with start
            ' 1 and count 1, drops only the first one so the report does not open with a blank
            ' line.
            pnlStart.Visible = False
            'Removing leading /n and /r from txtReport.Text
            txtReport.Text = Replace(txtReport.Text, vbCrLf, "", 1, 1)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the lock host answers a ping, LockStatus leaves text in pathmsg, and
    ''' the date parsed from that text is not earlier than PatchReleaseDate; every refusal and any
    ''' exception add "Not Allow." to txtReport and return False.
    ''' </summary>
    Private Function ReadValidDate() As Boolean
        'Verifying PackageDate with Patch Release Date
        'Passing the lock no to GetLock Pack then get lockPack from lock module then split to get the versiondate and valid date
        'Date comparing with Patch Release Date 

        'If PackageDate greater than Patch Release Date,allow to upgrade,
        'Else Retuen FALSE and raise the error to upgrade AGP
        Try
            Dim Lock As New LockUtil.LockUtility
            Dim StrPathsArray() As String = {""}
            Dim ValidDate, pathmsg As String
            Dim objDate As DateTime
            pathmsg = ""
            ' The LockNo value from the database becomes the ping target below.
            Dim lockno As String = GetLockNo()
            ' No ping reply within 120 ms refuses the upgrade before LockStatus is ever called.
            If PingIP(lockno) Then
                Lock.LockStatus("GatePass", True, lockno, pathmsg)
                If pathmsg <> "" Then
                    ValidDate = ""
                    StrPathsArray = New String() {""}
                    ' With p the position of the two backslashes in pathmsg, Mid starts at p + 2,
                    ' just past them; e.g. p = 4 starts at character 6. The length asked for
                    ' exceeds what is left, and Mid returns only the remaining text. If the
                    ' backslashes are absent, InStr gives 0 and Mid starts at character 2.
                    ValidDate = Mid(pathmsg, InStr(1, pathmsg, "\\") + 2, Len(pathmsg) - InStr(1, pathmsg, "\\") + 1)
                    ' The slash test is made on pathmsg, not ValidDate; with no slash past its
                    ' first character, StrPathsArray stays a one-item array and no date is built.
                    If pathmsg.IndexOfAny(CType("/", Char())) > 0 Then
                        StrPathsArray = ValidDate.Split("/"c)
                    End If
                    ' Parts are read as month, day, year: DateSerial takes part 2 as year, part 0
                    ' as month and part 1 as day. Any other count leaves objDate at the earliest
                    ' DateTime value, so the check below refuses.
                    If StrPathsArray.Length = 3 Then
                        objDate = DateSerial(StrPathsArray(2), StrPathsArray(0), StrPathsArray(1))
                    End If
                    'Verifying date with patch release date - earlier than release date is not allowed
                    If DateDiff(DateInterval.Day, objDate, PatchReleaseDate) > 0 Then
                        txtReport.Text &= vbCrLf & "Not Allow."
                        Return False
                    End If
                Else
                    txtReport.Text &= vbCrLf & "Not Allow."
                    Return False
                End If
            Else
                txtReport.Text &= vbCrLf & "Not Allow."
                Return False
            End If
        Catch ex As Exception
            txtReport.Text &= vbCrLf & ex.Message & vbCrLf & "Not Allow."
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends a 32-byte ASCII payload with a 120 ms timeout; any exception, such as a host name that
    ''' does not resolve, comes back as False rather than being thrown.
    ''' </summary>
    Private Function PingIP(ByVal IP As String) As Boolean
        'Pinging IP with a small data buffer and timeout of 120 ms, if reply received returns true
        Dim PS As Ping = New Ping()
        Dim Pr As PingReply
        Try
            Dim sData As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
            Pr = PS.Send(IP, 120, System.Text.Encoding.ASCII.GetBytes(sData))
            Return (Pr.Status = IPStatus.Success)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Expects three lines in order: user name, encoded password, server. The second line goes
    ''' through FenteTec's clsFunctions.DecriptUsernamePassword before it is stored in DBPwd. A missing line gives an
    ''' empty value, since Trim turns Nothing into an empty string.
    ''' </summary>
    Private Function ReadIni(ByVal FilePath As String) As Boolean
        '-----------------------------------------------------------------------------------------------
        ' Procedure : ReadIni
        ' Purpose   : Called by btnStartUpdate_Click
        ' Parameters: FilePath:[IN]- Path of the Ini file
        ' Module    : frmUpdateAgp
        ' Notes     : Reads Information From the Gatepass.Ini file , specified in the file path
        '-----------------------------------------------------------------------------------------------
        If Not File.Exists(FilePath) Then
            MsgBox("Read ini failed... ini file not found")
            Return False
        Else
            ' File to read and open.
            Dim myReader As StreamReader
            myReader = New StreamReader(New FileStream(FilePath, FileMode.Open, FileAccess.Read))

            'Place to start from
            myReader.BaseStream.Seek(0, SeekOrigin.Begin)

            DBUser = Trim(myReader.ReadLine())
            DBPwd = Trim(myReader.ReadLine())
            'Decript password to connect with database
            DBPwd = New FenteTec.clsFunctions().DecriptUsernamePassword(DBPwd)
            DBServer = Trim(myReader.ReadLine())

            myReader.Close()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads the first row's DataVersion and keeps the number after its first four characters:
    ''' "Data63" gives Mid from position 5 = "63", and Val gives 63. Val stops at the first
    ''' non-digit and yields 0 when there are no digits. Errors are rethrown to
    ''' btnStartUpdate_Click, so this returns True or throws.
    ''' </summary>
    Private Function ReadVersion() As Boolean
        '-----------------------------------------------------------------------------------------------
        ' Function  : ReadVersion
        ' Purpose   : Called by btnStartUpdate_Click
        ' Parameters: None
        ' Module    : frmUpdateAgp
        ' Notes     : Reads the Version From the Active Database , the number associated with 
        '                the Version Name
        '-----------------------------------------------------------------------------------------------

        ReadVersion = False
        Dim cnAccess As New SqlConnection()
        Try
            cnAccess.ConnectionString = GetConnString(AGPDBName)
            Dim cmdAccess As New SqlCommand()
            cmdAccess.Connection = cnAccess
            cmdAccess.CommandText = "Select DataVersion From TBL_Parameters "
            cmdAccess.CommandType = CommandType.Text
            cnAccess.Open()
            Dim strDateVersion As String = cmdAccess.ExecuteScalar()
            If strDateVersion.Length > 0 Then
                ActVer = Val(Mid(strDateVersion, 5))
            End If
            ReadVersion = True
        Catch oEX As Exception
            Throw oEX
        Finally
            If Not cnAccess Is Nothing Then
                If cnAccess.State = ConnectionState.Open Then
                    cnAccess.Close()
                End If
                cnAccess.Dispose()

            End If
        End Try
    End Function

    ''' <summary>
    ''' Only the lower bound is tested; any version at or above DataVersionStartsFrom passes, so 1
    ''' and 63 pass and 0 fails.
    ''' </summary>
    Private Function CheckVersionRange(ByVal intActiveVersion As Integer) As Boolean
        '-----------------------------------------------------------------------------------------------
        ' Function  : CheckVersionRange
        ' Purpose   : Called by btnStartUpdate_Click
        ' Parameters: intActiveVersion:[IN]
        ' Module    : frmUpdateAgp
        ' Notes     : Verifies the Active database version falls within the range supported by 
        '               this upgrade
        '-----------------------------------------------------------------------------------------------
        Dim blnResult As Boolean
        blnResult = True
        If intActiveVersion < DataVersionStartsFrom Then
            blnResult = False
        End If
        CheckVersionRange = blnResult
    End Function

    ''' <summary>
    ''' The string constant LastDataVersion is converted to a number for the &gt;= test, so 62 gives
    ''' True while 63 or 64 give False.
    ''' </summary>
    Private Function CheckDataVersion(ByVal intActiveVersion As Integer) As Boolean
        '-----------------------------------------------------------------------------------------------
        ' Function  : CheckDataVersion
        ' Purpose   :  Called by btnStartUpdate_Click
        ' Parameters: intActiveVersion:[IN]- The data version of the Active database
        ' Module    : frmUpdateAgp
        ' Notes     : Returns True when the active data version is lower than the version
        '               of this upgrade
        '-----------------------------------------------------------------------------------------------
        Dim blnResult As Boolean
        blnResult = True
        If intActiveVersion >= LastDataVersion Then blnResult = False

        CheckDataVersion = blnResult

    End Function

    ''' <summary>
    ''' Starts as True and turns False only when both files exist and the installed file's last
    ''' write time is equal to or later than that of the copy beside this setup program. A missing
    ''' file or an exception leaves True, with the exception message shown in lblStatus.
    ''' </summary>
    Private Function CheckAppVersion(ByVal AgpPath As String, ByVal ExeFile As String) As Boolean

        '-----------------------------------------------------------------------------------------------
        ' Function  : CheckAppVersion
        ' Purpose   :  Called by btnStartUpdate_Click
        ' Parameters: AgpPath:[IN], ExeFile:[IN]
        ' Module    : frmUpdateAgp
        ' Notes     : Gets the Modified date of the exe file to be upgraded and the file in the current
        '             directory.If higher,returns True.To update the exe to the current folder
        '-----------------------------------------------------------------------------------------------
        AgpPath = RemoveSlash(AgpPath)

        CheckAppVersion = True

        Try
            Dim strExeFileNewName As String
            strExeFileNewName = RemoveSlash(System.Windows.Forms.Application.StartupPath) & "\" & ExeFile

            Dim strExeFile As String
            strExeFile = AgpPath & "\" & ExeFile

            Dim fsOldexe As New FileInfo(strExeFileNewName)
            Dim fsConfigodlexe As FileInfo
            fsConfigodlexe = New FileInfo(strExeFile)


            If File.Exists(strExeFile) And File.Exists(strExeFileNewName) Then
                If FileDateTime(strExeFile) >= FileDateTime(strExeFileNewName) Then
                    CheckAppVersion = False
                End If
            End If

        Catch oEx As Exception
            lblStatus.Text = oEx.Message
        End Try
    End Function

    ''' <summary>
    ''' Keeps the installed program file in AgpPath as "AGP", then today's date as ddMMyy, then
    ''' ".exe", and replaces it with the one from the folder this setup runs from, overwriting both
    ''' times. Errors go to a message box and leave the result False.
    ''' </summary>
    Private Function UpdateExe(ByVal AgpPath As String, ByVal ExeFile As String) As Boolean

        '-----------------------------------------------------------------------------------------------
        ' Function  : UpdateExe
        ' Purpose   :  Called by btnStartUpdate_Click
        ' Parameters: AgpPath:[IN], ExeFile:[IN]
        ' Module    : frmUpdateAgp
        ' Notes     : Backup the current exe to a new name.Copies the exe from the current directory
        '               to the AGP folder to be updated
        '-----------------------------------------------------------------------------------------------
        AgpPath = RemoveSlash(AgpPath)

        UpdateExe = False

        Try
            Dim newfile As String = RemoveSlash(System.Windows.Forms.Application.StartupPath) & "\" & ExeFile
            Dim Upfile As String = AgpPath & "\" & ExeFile

            File.Copy(Upfile, AgpPath & "\" & "AGP" & Today.ToString("ddMMyy") & ".exe", True)
            File.Copy(newfile, Upfile, True)
            UpdateExe = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Writes to every row of TBL_Parameters, since the update has no WHERE clause. DataVersion
    ''' becomes "Data" plus strVersion, e.g. "Data63", and Version becomes ReleaseVersion. Errors
    ''' are shown in a message box and return False.
    ''' </summary>
    Private Function SetVersion(ByVal strVersion As String) As Boolean
        '-----------------------------------------------------------------------------------------------
        ' Function  : SetVersion
        ' Purpose   :
        ' Parameters: strVersion:[IN]- Version number to be stored in the database
        ' Module    : frmUpdateAgp
        ' Notes     : Stores the version number to the Database
        '-----------------------------------------------------------------------------------------------
        SetVersion = False
        Dim cnAccess As New SqlConnection()
        Try
            cnAccess.ConnectionString = GetConnString(AGPDBName)
            Dim cmdAccess As New SqlCommand()
            cmdAccess.Connection = cnAccess
            cmdAccess.CommandText = "Update TBL_Parameters Set DataVersion='Data" & strVersion & "', Version='" & ReleaseVersion & "'"
            cmdAccess.CommandType = CommandType.Text
            cnAccess.Open()
            cmdAccess.ExecuteNonQuery()
            SetVersion = True
        Catch oEX As Exception
            MsgBox(oEX.Message)
            SetVersion = False
        Finally
            If Not cnAccess Is Nothing Then
                If cnAccess.State = ConnectionState.Open Then
                    cnAccess.Close()
                End If
                cnAccess.Dispose()

            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row's LockNo, or an empty string after showing a message box when the
    ''' query fails.
    ''' </summary>
    Private Function GetLockNo() As String
        '-----------------------------------------------------------------------------------------------
        ' Function  : GetLockNo
        ' Purpose   : Called by ReadValidDate
        ' Parameters: None
        ' Module    : frmUpdateAgp
        ' Notes     : Returns the Lock No stored in the TBL_Parameters in the database
        '-----------------------------------------------------------------------------------------------
        GetLockNo = ""
        Dim cnGetLockNo As New SqlConnection()
        Try
            cnGetLockNo.ConnectionString = GetConnString(AGPDBName)
            Dim cmdGetLockNo As New SqlCommand()
            cmdGetLockNo.Connection = cnGetLockNo
            cmdGetLockNo.CommandText = "Select LockNo from TBL_Parameters"
            cmdGetLockNo.CommandType = CommandType.Text
            cnGetLockNo.Open()
            GetLockNo = cmdGetLockNo.ExecuteScalar()
        Catch oEX As Exception
            MsgBox(oEX.Message)
            GetLockNo = ""
        Finally
            If Not cnGetLockNo Is Nothing Then
                If cnGetLockNo.State = ConnectionState.Open Then
                    cnGetLockNo.Close()
                End If
                cnGetLockNo.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds a SQL Server login connection string from the fields ReadIni set; most methods pass
    ''' AGPDBName, and BackupDatabase passes "Master".
    ''' </summary>
    Private Function GetConnString(ByVal databaseName As String) As String
        '-----------------------------------------------------------------------------------------------
        ' Function  : GetConnString
        ' Purpose   : Returns the connection string
        ' Parameters: databaseName:[IN]-Database Name
        ' Module    : frmUpdateAgp
        ' Notes     :
        '-----------------------------------------------------------------------------------------------
        GetConnString = "Server=" & DBServer & _
                      ";Initial Catalog=" & databaseName & _
                      "; User ID=" & DBUser & _
                      "; Password=" & DBPwd & ";"

    End Function

    ''' <summary>
    ''' Connects to the Master database and backs up AGPDBName to a file in the Data subfolder of
    ''' AgpPath, made when missing. The file is named AGPDBBKUP followed by day, month, four-digit year, hour and
    ''' minute. The path is opened by the SQL Server service, so it must be reachable from the
    ''' server. Errors are not thrown; they return False with the message in lblStatus.
    ''' </summary>
    Private Function BackupDatabase(ByVal AgpPath As String) As Boolean
        '-----------------------------------------------------------------------------------------------
        ' Function  : BackupDatabase
        ' Purpose   : Used to backup the database before upgrading
        ' Parameters: AgpPath:[IN] - Path in which database is stored before upgradation
        ' Module    : frmUpdateAgp
        ' Notes     :
        '-----------------------------------------------------------------------------------------------
        BackupDatabase = False
        Dim cnBackupDatabase As New SqlConnection()
        Try
            cnBackupDatabase.ConnectionString = GetConnString("Master")
            Dim strCommand As String = "Backup database " & AGPDBName & " to disk = @BackupFile with name = @BackupName"
            Dim cmdAccess As New SqlCommand(strCommand, cnBackupDatabase)
            cmdAccess.Parameters.AddWithValue("@BackupFile", RemoveSlash(AgpPath) & "\Data\" & "AGPDBBKUP" & Format(Now, "ddMMyyyyhhmm") & ".bak")
            cmdAccess.Parameters.AddWithValue("@BackupName", "AGPDBBKUP" & Format(Now, "ddMMyyyyhhmm"))
            Directory.CreateDirectory(RemoveSlash(AgpPath) & "\Data")
            cnBackupDatabase.Open()
            cmdAccess.ExecuteNonQuery()
            BackupDatabase = True
        Catch oEx As Exception
            BackupDatabase = False
            lblStatus.Text = oEx.Message
        Finally
            If Not cnBackupDatabase Is Nothing Then
                If cnBackupDatabase.State = ConnectionState.Open Then
                    cnBackupDatabase.Close()
                End If
                cnBackupDatabase.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Hands the server, database name, credentials and this setup's startup folder to
    ''' InstallDB.Main, then throws any text left in DbErrors to btnStartUpdate_Click, which
    ''' reports it and stops before the program copy and SetVersion.
    ''' </summary>
    Private Sub UpgradeDatabase(ByVal AgpPath As String)
        'Calling InstallDB to Upgrade DB
        Dim objdb As New InstallDB
        objdb.Main(DBServer, AGPDBName, DBUser, DBPwd, System.Windows.Forms.Application.StartupPath)
        If objdb.DbErrors <> "" Then
            Throw New Exception(objdb.DbErrors)
        End If
    End Sub

    ''' <summary>
    ''' Copies from this setup's folder into AgpPath, with trailing backslashes trimmed on both
    ''' paths; exceptions are shown in lblStatus rather than thrown.
    ''' </summary>
    Private Sub CopyNewAGPFiles(ByVal AgpPath As String)
        '-----------------------------------------------------------------------------------------------
        ' Function  : CopyNewAGPFiles
        ' Purpose   : Function to call the method to copy the AGP files
        ' Parameters: AgpPath:[IN] - AGP folder path
        ' Module    : frmUpdateAgp
        ' Notes     :
        '-----------------------------------------------------------------------------------------------
        Try
            CopyFiles(RemoveSlash(System.Windows.Forms.Application.StartupPath), RemoveSlash(AgpPath))
        Catch oEx As Exception
            lblStatus.Text = oEx.Message
        End Try
    End Sub

    ''' <summary>
    ''' Copies each file of SrcPath that is not yet in DestPath, and each report (.rdlc) file over the
    ''' one already there, skipping the running setup program, then repeats for each subfolder into
    ''' a subfolder of DestPath with the same name. DestPath is created only when a file needs
    ''' copying. Each call has its own Try, so an error stops the rest of that folder but not the
    ''' parent's other subfolders.
    ''' </summary>
    Private Sub CopyFiles(ByVal SrcPath As String, ByVal DestPath As String)
        '-----------------------------------------------------------------------------------------------
        ' Procedure : CopyFiles
        ' Purpose   : Copies the binary files from the Current folder to the existing Fentetec
        '              Installed folder.
        ' Parameters: SrcPath:[IN]- Source Path
        '             DestPath:[IN]- Destination Path
        ' Module    : frmUpdateAgp
        ' Notes     :
        '-----------------------------------------------------------------------------------------------

        Dim di As DirectoryInfo = New DirectoryInfo(SrcPath)
        Try
            If Not di.Exists Then Exit Sub
            Dim fiArr As FileInfo() = di.GetFiles()
            Dim fri As FileInfo
            For Each fri In fiArr
                ' Paths are compared upper-cased so the running setup file is recognised whatever
                ' its letter case.
                If fri.FullName.ToUpper <> System.Windows.Forms.Application.ExecutablePath.ToUpper And (Not File.Exists(DestPath & "\" & fri.Name) Or Microsoft.VisualBasic.Right(fri.FullName, 5).ToLower = ".rdlc") Then
                    If Not Directory.Exists(DestPath) Then
                        Directory.CreateDirectory(DestPath)
                    End If
                    If Microsoft.VisualBasic.Right(fri.FullName, 5).ToLower = ".rdlc" Then
                        File.Copy(fri.FullName, DestPath & "\" & fri.Name, True)
                    Else
                        File.Copy(fri.FullName, DestPath & "\" & fri.Name, False)
                    End If
                    ' These two controls are registered with regsvr32 in silent mode after they
                    ' are copied; Process.Start does not wait for the registration to finish.
                    If fri.Name = "Mswinsck.ocx" Or fri.Name = "UMHControl.ocx" Then
                        Process.Start("regsvr32", """" & DestPath & "\" & fri.Name & """" & " /s ")
                    End If
                End If
            Next
            ' Get the sub folders and call itself recursively to copy all the subfolder and its files
            Dim diArr As DirectoryInfo() = di.GetDirectories()
            Dim dri As DirectoryInfo
            For Each dri In diArr
                CopyFiles(dri.FullName, DestPath & "\" & dri.Name)
            Next
        Catch oEx As Exception
            lblStatus.Text = oEx.Message
        End Try
    End Sub

    ''' <summary>
    ''' Trims every trailing backslash: "C:\AGP\\" gives "C:\AGP" and "C:\" gives "C:". Callers then
    ''' add their own "\" before a name.
    ''' </summary>
    Public Function RemoveSlash(ByVal strstring As String) As String

        RemoveSlash = strstring.TrimEnd(CType("\", Char()))

    End Function

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Both panels are moved to the top-left, so they occupy the same place and only their Visible
    ''' flags decide which one shows. The form height covers pnlStart plus the header Panel2.
    ''' </summary>
    Private Sub frmUpdateAgp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setting panel view
        pnlStart.Visible = True
        pnlFinish.Visible = False
        Me.ClientSize = New System.Drawing.Size(pnlStart.Width, pnlStart.Height)
        Me.Height = pnlStart.Height + Panel2.Height

        pnlStart.Top = 0
        pnlStart.Left = 0

        pnlFinish.Top = 0
        pnlFinish.Left = 0

        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' btnExit sits on the finish panel and btnClose on the header; both just close the form.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns to the start panel for another run; txtReport and lblFinishMsg keep their text, so a
    ''' later run's lines are added after the earlier ones.
    ''' </summary>
    Private Sub btnRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetry.Click
        'Setting panel view
        pnlStart.Visible = True
        pnlFinish.Visible = False
        lblStatus.Text = " Select AGP Folder and Click Start Updation to Upgrade AGP...."
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

End Class
