' Holds the application's shared state as module-level globals and drives start-up from main. main
' blocks a second copy, fills in a local IP address and the customer name, and then reads a
' per-user registry key to choose between showing the entry form and signing the stored user
' straight in. On the sign-in path it calls CheckDatabase, GetParameters (lock and licence key
' into the module flags), CheckMe (may fetch and launch an upgrade, then exit), and finally loads
' the user and optional parameters before running the message loop with the main form in the tray.
' Cnn is the one shared connection: EstablishConnection builds it, OpenConnection opens it, and
' ForDateTime and the SqlHelper calls read its connection string, so it must be set before
' GetParameters runs. The remaining routines are form helpers for date masks, Enter-to-Tab
' navigation, grid combo columns and the status-bar record count.
Option Compare Text
Imports FenteTec.frm_Enter
Imports Microsoft.VisualBasic.FileIO
Imports FenteTec.clsFunctions
Imports LockUtil
Imports System.Runtime.InteropServices
Imports FenteTec.clsProcedures
Imports System.Net
Imports System.Threading
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.IO.Ports

Public Module CALVAVEXLib
    Public Const CodeVersion As String = "2.01 Release 19"
    ''' <summary>
    ''' CheckMe compares this with the DataVersion column of TBL_Parameters; any other non-empty
    ''' value there starts the upgrade path and ends the process.
    ''' </summary>
    Public Const DataVersion As String = "Data63"
    ''' <summary>
    ''' False when a debugger is attached; GetParameters then skips the lock, and CheckMe skips its
    ''' forced exit for an expired licence.
    ''' </summary>
    Public blnRelease As Boolean
    Public Forms As New FormsCollectionClass
    Public Cnn As SqlClient.SqlConnection
    Public strDataBaseName As String = "FenteTecDB"
    Public strDBServer As String
    Private clsFuncObj As New clsFunctions
    Private clsProcObj As New clsProcedures
    Public blnSplash As Boolean
    Public FirstRun As Boolean
    Public blnBarcodeVersion As Boolean
    Public blnNewRec As Boolean
    Public strCurrentUser As String
    Public myUserId As Integer
    Public blnIsAdmin, blnIsGateUser, blnIsUser As Boolean
    Public blnIsCardScanInstalled As Boolean
    Public intGateID As Integer
    Public CustomerCompName As String = ""
    ''' <summary>
    ''' Set to "Demo" whenever the lock cannot be reached or read, and also when GetParameters
    ''' fails.
    ''' </summary>
    Public LockSerialNo As String = ""
    Public DemoVersion As Boolean
    Public frmCompanyParameter As New frm_Parameter
    Public blnAuthorizationRequired As Boolean
    Public blnAutoAuthorizeIfOffline As Boolean
    Public blnBroadcastRequired As Boolean
    Public blnDesignationRequired As Boolean
    Public blnPurposeRequired As Boolean
    Public blnPurposeReadOnly As Boolean
    Public blnAutoGenerateTokenNo As Boolean
    Public strFilterOn As String
    Public blnCntxtMenuCall As Boolean = False
    Public blnShowSecurityInUserList As Boolean = True
    Public blnShowMessage As Boolean = True
    Public blnServer As Boolean
    Public blnShowHelpMsges As Boolean
    Public intNoOfConcurrentUsers As Integer
    Public blnLDAP As Boolean
    Public blnAuthorizationMod As Boolean
    Public blnUserChatMod As Boolean
    Public blnAppointmentMod As Boolean
    Public blnBarcodeMod As Boolean
    Public blnVehicleMod As Boolean
    Public blnMultigate As Boolean
    Public intNoofgates As Integer
    Public intNoofusers As Integer
    Public dtValidupto As Date
    Public blnMaterialIO As Boolean
    Public bln2WaySMS As Boolean
    Public blnMultiSite As Boolean
    Public blnOnlineAuthorization As Boolean
    Public strServerAndConnectionErrorMsg As String = "Gate Pass server may be down or There may be some problem in Network." & vbCrLf & "Click Retry to Connect again or Cancel to exit application."
    Public PrintFormat As String = ""
    Public bln1WaySMS As Boolean
    Public blnCardReader As Boolean
    Public ValidReseller As String = "CALVAVEX,CV,PR"
    Public strReseller As String = ""
    Public strGlbApplicationName As String = "FenteTec"
    ''' <summary>
    ''' Stays -1 until main looks up the signed-in user's site.
    ''' </summary>
    Public GI_SiteID As Integer = -1
    ''' <summary>
    ''' Set to 1 or 10 by GetParameters, but only when the licence key carries an "mp=" module list;
    ''' otherwise it keeps -1.
    ''' </summary>
    Public GI_Site_Cnt As Integer = -1
    Public GI_Temp_SiteID As Integer = -1
    Public PxyUser As String = "gatepass"
    Public PxyPwd As String = "<proxy-password>"
    Public blnTelveRo As Boolean = False
    ''' <summary>
    ''' Holds the first two digits of the database server's current year, for example "19" for 1999;
    ''' filled by ForDateTime.
    ''' </summary>
    Public gs_Year As String = ""
    Public gs_DateFormat As String
    Public gs_TimeFormat As String
    Public gs_seperator As String
    Public gs_DefaultMaskedFormat As String
    Public gs_DefaultMasking As String
    Public gs_DefaultMasking_For_Long As String = ""
    Public gs_DefaultDateTime As String

    Public gs_sender_Name As String = ""

    Sub main()
        ' The list includes this process, so a count above one means another copy is already
        ' running.
        If Process.GetProcessesByName(Application.ProductName).Length > 1 Then
            MsgBox("Application already running.")
            Application.Exit()
            Exit Sub
        End If
        Application.EnableVisualStyles()

        blnRelease = True
        ' Running under a debugger turns release mode off, which GetParameters and CheckMe both
        ' check.
        If System.Diagnostics.Debugger.IsAttached Then
            MsgBox("Debug mode")
            blnRelease = False
            strDataBaseName = "FenteTecDB"
        End If
        If My.Settings.IP = "" Then
            Dim hostAddrs() As IPAddress = Dns.GetHostEntry(Dns.GetHostName).AddressList
            ' Stores the first IPv4 address of this host, or the first address of any family when
            ' none is IPv4; this is done only when the setting is empty.
            My.Settings.IP = If(Array.Find(hostAddrs, Function(a) a.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork), hostAddrs(0)).ToString
        End If
        blnServer = False

        blnBarcodeVersion = True

        ' The first line of Customer.ini becomes the customer name; an empty file gives Nothing
        ' from ReadLine, which is turned into an empty string. A missing file is created empty so
        ' later runs find it.
        If System.IO.File.Exists(Application.StartupPath + "\Customer.ini") Then
            Dim ReadFromFile As New System.IO.StreamReader(Application.StartupPath + "\Customer.ini")
            CustomerCompName = ReadFromFile.ReadLine()
            If String.IsNullOrEmpty(CustomerCompName) = True Then
                CustomerCompName = String.Empty
            End If
            ReadFromFile.Close()
        Else
            System.IO.File.Create(Application.StartupPath + "\Customer.ini").Close()
        End If

        Dim objEnter As New frm_Enter

        Dim regkey As Microsoft.Win32.RegistryKey

        ' Without this key there is no stored login, so the entry form is shown; Application.Run
        ' without a form keeps the loop alive until code ends it.
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Internet Explorer\\GMS\\NIGOLOTUA")
        If regkey Is Nothing Then
            objEnter.Show()
            Application.Run()
            Exit Sub
        End If
        ' The value "HA" takes the automatic sign-in path below; any other value falls to the Else
        ' branch.
        If regkey.GetValue("ALGN") = "HA" Then
            ' Order matters: the database must exist before GetParameters reads TBL_Parameters,
            ' and CheckMe relies on dtValidupto and the flags that GetParameters sets.
            objEnter.CheckDatabase()            'For creating database if not there
            GetParameters()             'To get parameters ( for ex LockNo, ValidUpto, Noofgates etc)
            CheckMe()                    'To check whether firsttime user or new version of application
            'detect current user
            Try
                ' LOCK holds the encrypted user name and GATE the gate id; the user's site is then
                ' read from tbl_users with single quotes doubled.
                strCurrentUser = clsFuncObj.DecriptUsernamePassword(regkey.GetValue("LOCK"))
                intGateID = regkey.GetValue("GATE")
                GI_SiteID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select siteID from tbl_users where username = '" + Replace(strCurrentUser, "'", "''") + "'")
            Catch ex As Exception
                ' For error numbers 13 and 5, LOCK is read again with DecriptUserName, and the
                ' registry values are rewritten with that user's password from tbl_users. Other
                ' errors are only shown.
                If Err.Number = 13 Or Err.Number = 5 Then
                    ''This part to manually assign the values to regestry
                    Dim strName As String
                    strCurrentUser = clsFuncObj.DecriptUserName(regkey.GetValue("LOCK"))
                    strName = clsFuncObj.FindFieldValue("select Password from tbl_users where username = '" + Replace(strCurrentUser.Trim, "'", "''") + "'", "Password")
                    clsProcObj.SaveUserNamePasswordToRegistry(True, strCurrentUser.Trim, clsFuncObj.DecriptUsernamePassword(strName), intGateID)
                Else
                    MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
                End If
            End Try
            ' Both sides are compared in upper case, so the lookup ignores case however the name
            ' was stored.
            myUserId = clsFuncObj.FindFieldValue("Select userid from tbl_Users where upper(UserName) = '" & Replace(UCase(strCurrentUser), "'", "''") & "'", "UserId")
            clsProcObj.CheckOnLineUserCount(myUserId)

            ' The KEY value is matched against the Password column as stored, and exactly one
            ' matching row for this user id signs them in; any other count shows the entry form
            ' instead.
            If clsFuncObj.getRecordCount("Select count(*) from tbl_users where Password = '" & Replace(CStr(regkey.GetValue("KEY")), "'", "''") & "' and userid =" & myUserId) = 1 Then
                clsProcObj.SetUserIPAddress(myUserId)
                'SHOW DEMO MESSAGE
                If DemoVersion = True Then
                    MsgBox(clsFuncObj.GetErrorMsg("E31"), MsgBoxStyle.Information, strGlbApplicationName)
                End If

                ' GetOptionalParameters at the next step reads this same column again and
                ' overwrites the flag.
                If clsFuncObj.FindFieldValue("Select AuthorizationRequired from tbl_Parameters", "AuthorizationRequired") Then
                    blnAuthorizationRequired = True
                End If
                GetOptionalParameters()
                If blnIsGateUser = True Then
                    ' Only gate users can have card scanning; isnull turns a missing value into 0,
                    ' so the flag reads False.
                    blnIsCardScanInstalled = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "SELECT isnull(InstalledCardScan,0) FROM TBL_Gates WHERE GateID=" & intGateID)
                Else
                    blnIsCardScanInstalled = False
                End If
                ' The main form is shown and then hidden unless this is a server, so the client
                ' runs in the tray; Application.Run with no form argument keeps it alive after the
                ' hide.
                frm_Main.Initialize()
                frm_Main.notifyFenteTec.ShowBalloonTip(500, "Telvonex Gatepass", "Telvonex Gatepass is runing in tray mode.", ToolTipIcon.Info)
                frm_Main.BroadcastLoginMessageToUsers()
                frm_Main.Show()
                If Not blnServer Then
                    frm_Main.Hide()
                End If

                Application.Run()
            Else
                objEnter.Show()
                Application.Run()
            End If

        Else
            ' Only "NA" shows the entry form here; any other value shows nothing and main returns,
            ' ending the application.
            If regkey IsNot Nothing And regkey.GetValue("ALGN") = "NA" Then

                objEnter.Show()
                Application.Run()
            End If
        End If
        ' Reached after the message loop returns or when no branch started one.
        regkey.Close()
    End Sub
    'To get Other parameters 
    Public Sub GetOptionalParameters()
        ' Reads only the first row of tbl_Parameters; an empty table leaves every flag unchanged.
        Dim rdr As SqlClient.SqlDataReader
        rdr = clsFuncObj.GetDataReader("Select * from tbl_Parameters")
        Try
        If rdr.HasRows Then
            rdr.Read()
            ' The first five columns are cast as they come, while the next four fall back to a
            ' default on DBNull: False, except ShowSecurityInUserList, which defaults to True.
            blnAuthorizationRequired = rdr("AuthorizationRequired")
            blnDesignationRequired = rdr("DesignationRequired")
            blnBroadcastRequired = rdr("BroadcastUserStatus")
            blnShowHelpMsges = rdr("ShowHelpMsges")
            blnPurposeRequired = rdr("PurposeRequired")
            blnPurposeReadOnly = IIf(IsDBNull(rdr("PurposeReadOnly")), False, rdr("PurposeReadOnly"))
            blnAutoGenerateTokenNo = IIf(IsDBNull(rdr("AutoGenerateTokenNo")), False, rdr("AutoGenerateTokenNo"))
            blnAutoAuthorizeIfOffline = IIf(IsDBNull(rdr("AutoAuthorizeIfoffline")), False, rdr("AutoAuthorizeIfoffline"))
            blnShowSecurityInUserList = IIf(IsDBNull(rdr("ShowSecurityInUserList")), True, rdr("ShowSecurityInUserList"))
        End If
        Finally
            ' The Finally closes the reader even when a cast above throws.
            rdr.Close()
        End Try
        rdr = Nothing
    End Sub

    'To establish connection to the database server
    Public Sub EstablishConnection(ByVal strUser As String, ByVal strPass As String, ByVal strDataBase As String, ByVal strServer As String)
        Try 'Make connection as SqlConnection
            ' Only builds the connection; OpenConnection opens it. A malformed string raises here
            ' and is shown, and Cnn keeps its previous object.
            Cnn = New SqlClient.SqlConnection("workstation id=" & Dns.GetHostName().ToString & ";packet size=4096;" & _
                     "data source=" & Trim(strServer) & ";User ID=" & strUser & ";Password=" & IIf(Trim(strPass) <> "", Trim(strPass), "") & ";persist security info=True;initial catalog=" & strDataBase)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "FenteTec")
        End Try

    End Sub

    'To get the parameters of the gate pass ...
    '..that is noofgates, validupto, lockno, strngth, noofusers, auth reqd, smtp reqd etc and write it to ini file
    Public Sub GetParameters()
        ' Resets the module flags to defaults, then reads the lock named in TBL_Parameters and
        ' parses its licence key for the expiry date, gate count and module list.
        Dim objLock As LockUtilityClass
        Dim strLockNo As String, strComment As String, strPKey As String = Nothing
        Dim aryStr() As String
        Dim strValidUptoDate As String, intPos As Integer, intPosEndsAt As Integer, strModules As String
        Try
            objLock = New LockUtilityClass
            'Value modified 30/05/2007
            blnAuthorizationMod = True      'To be synchronised with Lock info
            blnUserChatMod = False
            blnAppointmentMod = False
            blnBarcodeMod = False
            blnVehicleMod = False
            blnMultigate = False
            intNoofgates = 1
            intNoofusers = 10
            dtValidupto = Today
            ' LDAP and the date formats are loaded before the release check, so debug runs get
            ' them too.
            blnLDAP = clsFuncObj.FindFieldValue("Select isnull(LDAPReq,0) as LDAPReq from TBL_Parameters", "LDAPReq")
            ForDateTime()

            ' Debug runs enable the modules and return with DemoVersion left False, so no lock is
            ' consulted.
            If blnRelease = False Then
                LockSerialNo = "Demo"
                blnAppointmentMod = True
                blnUserChatMod = True
                blnBarcodeMod = True
                blnAppointmentMod = True
                blnMaterialIO = True
                bln1WaySMS = True
                bln2WaySMS = True
                blnCardReader = True
                Exit Sub
            End If
            strLockNo = clsFuncObj.NStr(clsFuncObj.FindFieldValue("Select LockNo from TBL_Parameters", "LockNo"))
            ' LockNo holds the lock's network address; the lock is only queried when it answers a
            ' ping.
            If PingIP(strLockNo.Trim) Then  'To check whether Lock is connected to N/W
                LockSerialNo = objLock.GetLockNo(True, strLockNo)
                If LockSerialNo <> "" Then
                    'Value modified 30/05/2007
                    DemoVersion = Not objLock.LockStatus("GatePass", True, strLockNo, strPKey)
                    intNoOfConcurrentUsers = objLock.NoOfUsers("GatePass", True, strLockNo)
                    If DemoVersion Then
                        ' A second LockStatus call is made when the first reports the product as
                        ' unlicensed.
                        DemoVersion = Not objLock.LockStatus("GatePass", True, strLockNo, strPKey)
                    End If
                Else
                    DemoVersion = True
                    LockSerialNo = "Demo"
                End If
            Else
                DemoVersion = True
                LockSerialNo = "Demo"
            End If
            objLock = Nothing
            ' Comparing a string with Nothing treats Nothing as "", so an empty key also skips the
            ' date parsing.
            If Not DemoVersion And strPKey <> Nothing Then
                strValidUptoDate = ""
                Dim arrValidUpto(0) As String
                arrValidUpto(0) = ""
                aryStr = arrValidUpto
                ' Takes everything after the first "\\" in the key as the expiry text.
                strValidUptoDate = Mid(strPKey, InStr(1, strPKey, "\\") + 2, Len(strPKey) - InStr(1, strPKey, "\\") + 1)
                ' Without a "/" after the first character, aryStr stays a single empty element,
                ' the length check fails, and dtValidupto keeps Today.
                If strPKey.IndexOfAny("/") > 0 Then
                    aryStr = strValidUptoDate.Split("/")
                End If
                If aryStr.Length() = 3 Then
                    ' DateSerial takes year, month and day, so the expiry text is read in
                    ' month/day/year order.
                    dtValidupto = DateSerial(aryStr(2), aryStr(0), aryStr(1))
                End If
            End If
            ' Demo mode turns most modules on but leaves the appointment, vehicle and multigate
            ' modules at their defaults, and the gate count at 1.
            If DemoVersion Then
                LockSerialNo = "Demo"
                blnUserChatMod = True
                blnBarcodeMod = True
                blnMaterialIO = True
                bln1WaySMS = True
                bln2WaySMS = True
                blnCardReader = True
            Else
                ' The text between "ng=" and the next ";" is the gate count; for
                ' "ng=4;mp=,OA,CM,;" it gives 4, and the key is cut to "mp=,OA,CM,;".
                intPos = InStr(strPKey, "ng=", CompareMethod.Text) 'Get Number of Gates
                If intPos > 0 Then
                    intPosEndsAt = InStr(intPos + 3, strPKey, ";")
                    intNoofgates = Mid(strPKey, intPos + 3, intPosEndsAt - intPos - 3)
                    strPKey = (Mid(strPKey, intPosEndsAt + 1))
                Else
                    ' A key without "ng=" gives zero gates, unless the multigate rule below resets
                    ' it to 1.
                    intNoofgates = 0
                End If
                ' Each module code is matched with commas on both sides, so the list needs a
                ' leading and a trailing comma; ",OA,CM," turns on authorization and chat and
                ' turns every other module off.
                intPos = InStr(strPKey, "mp=", CompareMethod.Text)
                If intPos > 0 Then
                    intPosEndsAt = InStr(intPos + 3, strPKey, ";")
                    strModules = Mid(strPKey, intPos + 3, intPosEndsAt - intPos - 3)
                    blnAuthorizationMod = InStr(strModules, ",OA,", CompareMethod.Text) > 0
                    blnUserChatMod = InStr(strModules, ",CM,", CompareMethod.Text) > 0
                    blnAppointmentMod = InStr(strModules, ",AM,", CompareMethod.Text) > 0
                    blnBarcodeMod = InStr(strModules, ",BM,", CompareMethod.Text) > 0
                    blnVehicleMod = InStr(strModules, ",VM,", CompareMethod.Text) > 0
                    blnMultigate = InStr(strModules, ",MG,", CompareMethod.Text) > 0
                    bln1WaySMS = InStr(strModules, ",1S,", CompareMethod.Text) > 0
                    bln2WaySMS = InStr(strModules, ",2S,", CompareMethod.Text) > 0
                    blnMultiSite = InStr(strModules, ",MS,", CompareMethod.Text) > 0
                    blnMaterialIO = InStr(strModules, ",IO,", CompareMethod.Text) > 0
                    blnCardReader = InStr(strModules, ",CR,", CompareMethod.Text) > 0
                    If Not blnMultiSite Then
                        GI_Site_Cnt = 1
                    End If
                    If blnMultiSite Then
                        GI_Site_Cnt = 10
                    End If
                    ' Without the MG module the gate count becomes 1, whatever "ng=" gave.
                    If Not blnMultigate Then
                        intNoofgates = 1
                    End If
                    strPKey = (Mid(strPKey, intPosEndsAt + 1))
                End If
            End If
        Catch ex As Exception
            ' Any failure marks the lock serial as demo but leaves DemoVersion and the other flags
            ' as far as they got.
            MsgBox(ex.Message)
            LockSerialNo = "Demo"
        End Try

    End Sub


    ''' <summary>
    ''' Sends a 32-byte payload with a 120 ms timeout; an exception, such as an empty or
    ''' unresolvable address, counts as no reply.
    ''' </summary>
    Private Function PingIP(ByVal IP As String) As Boolean
        'Pings an IP address
        Dim pingobj As New Ping
        Dim Reply As System.Net.NetworkInformation.PingReply
        Dim data As String

        Try
            data = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
            Reply = pingobj.Send(IP, 120, System.Text.Encoding.ASCII.GetBytes(data))
            PingIP = Reply.Status = IPStatus.Success
        Catch ex As Exception
            PingIP = False
        End Try
    End Function

    'To check ini file for firstrun and version mismatch
    Public Sub CheckMe()
        ' An empty DataVersion does nothing; any other mismatch always ends the process before
        ' this returns.
        Dim strData As String, strMsg As String, exe As Process
        strData = clsFuncObj.FindFieldValue("Select DataVersion from TBL_Parameters", "DataVersion")
        If strData = "" Then
        ElseIf strData <> DataVersion Then
            'i.e new version is available
            If blnRelease And DateDiff(DateInterval.Day, dtValidupto, Today) > 0 Then
                strMsg = IIf(blnServer = True, "Data Version conflict.", "New version of FenteTec is available." & vbCrLf & "Contact your administrator to upgrade FenteTec.")
                MsgBox(strMsg, MsgBoxStyle.Information, "FenteTec")
                clsProcObj.ExecuteSQL("Update tbl_Users set StatusId = 2,IPAddress='' where userid = " & myUserId)
                Environment.Exit(Environment.ExitCode)
            End If
            strMsg = IIf(blnServer = True, "Data Version conflict.", "New version of FenteTec is available." & vbCrLf & "Click the OK button to upgrade FenteTec." & vbCrLf & "Follow the instructions on the screen.")
            MsgBox(strMsg, MsgBoxStyle.Information, "FenteTec")
            Try
                ' Servers only report the conflict and exit; clients fetch client.exe from the
                ' database and start it.
                If Not blnServer Then
                    GetClientExeFromDatabase()
                    If System.IO.File.Exists(Application.StartupPath + "\client.exe") = True Then
                        exe = New Process()
                        exe.StartInfo.CreateNoWindow = True
                        exe.StartInfo.UseShellExecute = True
                        exe.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        Process.Start(Application.StartupPath + "\client.exe")
                    Else
                        MsgBox(clsFuncObj.GetErrorMsg("E08"), MsgBoxStyle.Critical, "FenteTec")
                    End If
                End If
            Catch ex As Exception
                MsgBox("FenteTec can not be Upgraded to new version. Application will be terminated. " & vbCrLf & "Error:" & ex.Message)
            Finally
                frm_Main.notifyFenteTec.Visible = False
                clsProcObj.ExecuteSQL("Update tbl_Users set StatusId = 2,IPAddress='' where userid = " & myUserId)
                Environment.Exit(Environment.ExitCode)
            End Try
        End If
    End Sub

    'Get the upgrade exe file from server
    Private Sub GetClientExeFromDatabase()
        Dim bytPatchFile() As Byte
        Dim strSQL As String
        ' OpenConnection closes and reopens Cnn, so the query runs on a fresh open connection.
        OpenConnection()
        strSQL = "Select PatchFile from tbl_Patch"
        Dim objCom As New SqlClient.SqlCommand(strSQL, Cnn)
        bytPatchFile = objCom.ExecuteScalar  ' Get the Long Raw Data 
        Dim bw As IO.BinaryWriter
        Dim fs As IO.FileStream
        ' Any existing client.exe is overwritten; Cnn is closed only when bytes were written.
        If bytPatchFile IsNot Nothing AndAlso bytPatchFile.Length > 0 Then
            fs = New IO.FileStream(Application.StartupPath + "\client.exe", IO.FileMode.Create, IO.FileAccess.Write)
            bw = New IO.BinaryWriter(fs)
            bw.Write(bytPatchFile, 0, bytPatchFile.Length)
            bw.Flush()
            fs.Flush()
            bw.Close()
            fs.Close()
            Cnn.Close()
        End If

    End Sub
    Private Sub ForDateTime()

        ' Both patterns come from the installed UI culture, not from the current user's regional
        ' settings.
        gs_DateFormat = My.Computer.Info.InstalledUICulture.DateTimeFormat.ShortDatePattern
        gs_TimeFormat = My.Computer.Info.InstalledUICulture.DateTimeFormat.ShortTimePattern

        ' The first of "-", "/" or "." found in the date pattern wins, with "/" as the fallback;
        ' "dd.MM.yyyy" gives "." and so the mask "00.00.0000" and the default date "01.01.1900".
        If gs_DateFormat.Contains("-") = True Then
            gs_seperator = "-"

        ElseIf gs_DateFormat.Contains("/") = True Then
            gs_seperator = "/"
        ElseIf gs_DateFormat.Contains(".") = True Then
            gs_seperator = "."
        Else
            gs_seperator = "/"
        End If

        gs_DefaultMaskedFormat = "  " & gs_seperator & "  " & gs_seperator & ""
        gs_DefaultDateTime = "01" & gs_seperator & "01" & gs_seperator & "1900"
        gs_DefaultMasking = "00" & gs_seperator & "00" & gs_seperator & "0000"
        gs_DefaultMasking_For_Long = "00" & gs_seperator & "00" & gs_seperator & "0000 90:00 >LM"

        Dim strSrLib As String
        strSrLib = "Select  substring(convert(varchar(4),year(getdate())),1,2)"

        ' Needs Cnn set, since the connection string is read from it; the query returns the first
        ' two characters of the server's year.
        gs_Year = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, strSrLib)

    End Sub

    'To Keep open connection while using application
    Public Sub OpenConnection()
        Dim intConnectCount As Short
        ' Closing first means every call ends with a freshly opened connection.
        If Cnn.State = ConnectionState.Open Then Cnn.Close()
TryAgain:
        Try
            Cnn.Open()
        Catch ex As Exception
            ' Error 5 is treated as a missing server; only the first failure since the last
            ' success asks Retry or Cancel, and Cancel ends the process.
            If Err.Number = 5 Then  'No Server found
                If blnShowMessage = True Then
                    frm_Main.Timer3.Enabled = False
                    If MsgBox(strServerAndConnectionErrorMsg, MsgBoxStyle.RetryCancel, "FenteTec") <> MsgBoxResult.Retry Then
                        GC.Collect()
                        End
                    End If
                    blnShowMessage = False
                End If
                ' The counter starts at 0, so the first attempt is followed by three silent
                ' retries before the application ends.
                If intConnectCount >= 3 Then
                    GC.Collect()
                    MsgBox("Server not found after retrying three times. You can retry by restarting application later...")
                    End
                Else
                    intConnectCount = intConnectCount + 1
                    GoTo TryAgain
                End If
            Else
                ' Other errors are shown and the method returns with Cnn closed.
                MsgBox(ex.Message, MsgBoxStyle.Critical, "FenteTec")
                Exit Sub
            End If
        End Try
        ' Reset after a successful open so that the next outage prompts again.
        blnShowMessage = True
    End Sub

    'This function is used to write strings to .ini file ...
    '...Change this to DB if necessary
    Public Sub WriteToINIFile(ByVal UserId As String, ByVal Password As String, ByVal ServerName As String, ByVal blnFirstRun As Boolean)
        Try
            ' FileMode.Create truncates any existing GatePass.ini.
            Dim objStreamWriter As New System.IO.StreamWriter(New System.IO.FileStream(Application.StartupPath + "\GatePass.ini", IO.FileMode.Create, IO.FileAccess.Write))
            objStreamWriter.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            ' Readers must expect four lines in this order: user id, encrypted password, server
            ' name, and the first-run flag written as True or False.
            objStreamWriter.WriteLine(UserId)
            objStreamWriter.WriteLine(clsFuncObj.EncriptUsernamePassword(Password))
            objStreamWriter.WriteLine(ServerName)
            objStreamWriter.WriteLine(blnFirstRun)
            objStreamWriter.Flush()
            objStreamWriter.Close()
            objStreamWriter = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes a closed form at the first idle moment after its dialog has ended. Under Mono a
    ''' dialog disposed while it is still modal, with no DialogResult set, ends its ShowDialog but
    ''' leaves the other windows disabled; closing it first gives them back.
    ''' </summary>
    Public Sub DisposeWhenClosed(ByVal frmClosed As Form)
        Dim hndIdle As EventHandler = Nothing
        ' The handler is declared first so it can remove itself; it runs on every idle moment
        ' while the form is still modal and disposes the form only once it is not.
        hndIdle = Sub(sender, e)
                      If frmClosed.Modal Then Exit Sub
                      RemoveHandler Application.Idle, hndIdle
                      frmClosed.Dispose()
                  End Sub
        AddHandler Application.Idle, hndIdle
    End Sub

    ''' <summary>
    ''' Under Mono a combo column shows the value its cell holds rather than its text in the list;
    ''' the column's list gives the text.
    ''' </summary>
    Public Sub FormatComboCell(ByVal colCombo As DataGridViewComboBoxColumn, ByVal e As DataGridViewCellFormattingEventArgs)
        If e.ColumnIndex <> colCombo.Index OrElse Not IsNumeric(e.Value) OrElse colCombo.DataSource Is Nothing Then Exit Sub
        ' The filter compares ValueMember with the numeric cell value, for example "Id = 3"; the
        ' first matching row supplies the text, and no match leaves the value as it was.
        Dim rowList() As DataRow = CType(colCombo.DataSource, DataTable).Select(colCombo.ValueMember & " = " & e.Value)
        If rowList.Length > 0 Then e.Value = rowList(0)(colCombo.DisplayMember) : e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' Under Mono every list opened in a combo column is bound to the grid's one CurrencyManager of
    ''' the column's list, so it opens on the row last picked in any cell. The list is given one of
    ''' its own and opened on the cell's item, or on none.
    ''' </summary>
    Public Sub ShowComboValue(ByVal dtgGrid As DataGridView, ByVal colCombo As DataGridViewComboBoxColumn)
        Dim cmbEdit As ComboBox = TryCast(dtgGrid.EditingControl, ComboBox)
        If cmbEdit Is Nothing OrElse dtgGrid.CurrentCell.ColumnIndex <> colCombo.Index Then Exit Sub
        ' A new BindingContext gives this editing list its own CurrencyManager; FindStringExact
        ' returns -1 when no item matches, which clears the selection.
        cmbEdit.BindingContext = New BindingContext
        cmbEdit.SelectedIndex = cmbEdit.FindStringExact(CStr(dtgGrid.CurrentCell.FormattedValue))
    End Sub

    ''' <summary>
    ''' Under Mono a value picked from a combo column's list arrives as the text of its row, read with
    ''' the converter of the value the cell holds, so a cell holding a number takes no other pick. The
    ''' cell is given the row's value, or a number set from code, as text, which its Tag remembers.
    ''' True when it was, as that raises CellValueChanged again, when the value given back is the
    ''' one it had, as nothing changed, and when no row is picked, as there is no item.
    ''' </summary>
    Public Function KeepComboValue(ByVal dtgGrid As DataGridView, ByVal colCombo As DataGridViewComboBoxColumn, ByVal intRow As Integer) As Boolean
        Dim cmbEdit As ComboBox = TryCast(dtgGrid.EditingControl, ComboBox)
        Dim celCombo As DataGridViewCell = dtgGrid(colCombo.Index, intRow)
        Dim objValue As Object = celCombo.Value
        ' A numeric string is a value already written back at the end of this method or set from
        ' code; matching it against Tag tells a repeated change from a new one.
        If TypeOf objValue Is String AndAlso IsNumeric(objValue) Then
            KeepComboValue = objValue.Equals(celCombo.Tag)
            celCombo.Tag = objValue
            Return KeepComboValue
        End If
        ' A number that is not a string skips this step and is only turned into text; non-numeric
        ' text is the display text, so the value is taken from the selected row.
        If Not IsNumeric(objValue) Then
            If cmbEdit Is Nothing OrElse Not TypeOf cmbEdit.SelectedItem Is DataRowView Then Return True
            objValue = CType(cmbEdit.SelectedItem, DataRowView)(colCombo.ValueMember)
        End If
        ' Writing the value raises CellValueChanged again, and that call then returns through the
        ' first branch.
        celCombo.Value = CStr(objValue)
        Return True
    End Function

    ''' <summary>
    ''' Only direct children that are menu items count; separators and other item types are ignored.
    ''' </summary>
    Public Function HasMenuItemVisible(ByVal Menu As ToolStripMenuItem) As Boolean
        Dim mnu As ToolStripItem
        For Each mnu In Menu.DropDownItems
            If TypeOf mnu Is ToolStripMenuItem AndAlso mnu.Visible Then Return True
        Next
        Return False
    End Function

    Enum VisitorStatus
        Inside = 28
        Left = 29
        Overstaying = 30
        Rejected = 31
        Waiting = 32
        PreApproved = 73
        MeetingOver = 74
    End Enum
    Enum VehicleStatus
        InSide = 1
        ChekedOut = 2
    End Enum

    Enum AuthMethod
        TCPIP = 0
        SMS = 1
        BOTH = 2
    End Enum

    Public Sub SetFocusOnEnter(ByVal CurrentControl As Control)
        ' Walks every descendant recursively; calling it twice on the same control attaches the
        ' handler twice, so one Enter would then move focus two fields on.
        If TypeOf CurrentControl Is TextBox Or TypeOf CurrentControl Is MaskedTextBox Or TypeOf CurrentControl Is ComboBox Or TypeOf CurrentControl Is DateTimePicker Or TypeOf CurrentControl Is ListBox Then
            AddHandler CurrentControl.KeyDown, AddressOf OnKeyEnter
        End If

        If CurrentControl.HasChildren Then
            'Controls.
            For Each Ctrl As Control In CurrentControl.Controls

                SetFocusOnEnter(Ctrl)

            Next Ctrl
        End If

    End Sub
    Public Sub OnKeyEnter(ByVal sender As Object, ByVal e As KeyEventArgs)
        'Handle Enter key events for all controls.
        If e.KeyCode = Keys.Enter Then
            ' The Tab moves focus to the next control in tab order, and Handled keeps the control
            ' from acting on Enter itself.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    Public Sub SetTotalrecord(ByVal IsSet As Boolean, ByVal TotalRecord As Integer)
        ' The text goes to the "sbptotal" panel of an open form named frm_Main; IsSet False clears
        ' it, and with no such form open nothing changes.
        For Each form In Application.OpenForms
            If form.Name = "frm_Main" Then
                With CType(form, frm_Main)
                    If IsSet = True Then
                        .StatusBarMain.Panels("sbptotal").Text = "Total Records : " & TotalRecord
                    Else
                        .StatusBarMain.Panels("sbptotal").Text = ""
                    End If
                End With
            End If
        Next
    End Sub
End Module
