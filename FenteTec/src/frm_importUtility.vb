Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Imports users, contractors or employees from a chosen CSV file into the database. Each import
''' makes two passes over the same file. The first pass checks every row, logs each problem to the
''' read-only log box, and aborts without saving anything if any row failed. The second pass saves
''' the rows one by one. The OK click picks the import routine from the type combo box, and each
''' routine first compares the header row with a fixed column list through CheckFileFormat. Category
''' fields such as site, department, designation, blood group, trade and employee category become
''' IDs through CheckAndSaveCategory, which adds unknown names first. The Close button sets the
''' shared IsStopped flag that every loop polls between rows, and DoEvents calls let that click run
''' during an import.
''' </summary>
Public Class frm_importUtility
#Region "Modular Variable Declarations"
    ''' <summary>
    ''' Shown in lblNotes when Users is picked. CMBType_SelectedIndexChanged puts one number per
    ''' line into lblPadding beside it, eight for these eight lines, so adding or removing a line
    ''' here means changing that numbering too.
    ''' </summary>
    Dim UserNotes As String = "File Format must be same as attached with software." & vbCrLf & _
                                "LoginID must be unique." & vbCrLf & _
                                "LoginID must not contains blank space." & vbCrLf & _
                                "Mandatory Fields : LoginID, Full name, Department,Site" & vbCrLf & _
                                "All imported users will belong to group Users." & vbCrLf & _
                                "All unique Category will be added to master." & vbCrLf & _
                                "All the data must inserted with appropriate datatype." & vbCrLf & _
                                "Date Must be in MM/DD/YYYY Format"
    ''' <summary>
    ''' Five lines. The second line is long enough to wrap in lblNotes, which is why the Contractors
    ''' numbering in lblPadding has an empty line after "2.".
    ''' </summary>
    Dim ContractorNotes As String = "File Format must be same as attached with software." & vbCrLf & _
                                    "Mandatory Fields : Company Name, Blood Group, Contact No., Present Address Street1 , Present City, Present State, License Valid From, License Valid To " & vbCrLf & _
                                    "All unique Category will be added to master " & vbCrLf & _
                                    "All the data must inserted with appropriate datatype." & vbCrLf & _
                                    "Date Must be in MM/DD/YYYY Format"
    ''' <summary>
    ''' Six lines. The third (mandatory fields) line wraps in the label, matching the empty line
    ''' after "3." in the Associates numbering.
    ''' </summary>
    Dim AssociatesNotes As String = "File Format must be same as attached with software." & vbCrLf & _
                                    "Employee No must be unique." & vbCrLf & _
                                    "Mandatory Fields : Emp No., Employee Name, Employee Category, Department, Birth Date, Blood Group, Contact No.,Present Address Street1 , Present City, Present State  " & vbCrLf & _
                                    "All unique Category will be added to master " & vbCrLf & _
                                    "All the data must inserted with appropriate datatype." & vbCrLf & _
                                    "Date Must be in MM/DD/YYYY Format"

    ''' <summary>
    ''' Expected Users header, compared cell by cell and case-sensitively by CheckFileFormat.
    ''' Positions here are the indices ImportUser reads: 0 LoginID, 1 Password, 2 Full name, 3
    ''' Designation, 4 Department, 5 Phone, 6 MobileNo, 7 Site, 8 Authorizer, 9 AutoAuthorize.
    ''' </summary>
    Dim ImportUserFormat() As String = {"LoginID", "Password", "Full name", "Designation", "Department", "Phone", "MobileNo", "Site", "Authorizer", "AutoAuthorize"}
    ''' <summary>
    ''' Expected Contractors header of 27 columns. ImportContractors reads fixed indices: 0 Company
    ''' Name, 2 Blood Group, 4 Contact No., 12 and 13 the license dates, 14 No Of Workers, 15 to 20
    ''' the present address and 21 to 26 the permanent address. Reordering entries here without
    ''' changing those indices feeds wrong columns to the save calls.
    ''' </summary>
    Dim ImportContractorFormat() As String = {"Company Name", "Owner Name", "Blood Group", "Identity Mark", "Contact No.", _
    "Mobile No.", "PF No.", "PAN No.", "Service Tax No.", "VAT/TIN No.", "WC Policy No.", "License No.", "License Valid From", _
    "License Valid To", "No Of Workers", _
    "Present Address Street1", "Present Address Street2", "Present Landmark", "Present City", "Present State", "Present Pincode", _
    "Permanent Address Street1", "Permanent Address Street2", "Permanent Landmark", "Permanent City", "Permanent State", "Permanent Pincode"}

    ''' <summary>
    ''' Expected Associates header of 27 columns: 0 to 12 go to SaveEmployee, 13 to 18 to the
    ''' present address, 19 to 24 to the permanent address, 25 Domicile and 26 Trade.
    ''' </summary>
    Dim ImportAssociatesFormat() As String = {"Emp No.", "Employee Name", "Employee Category", "Department", "Birth Date", "Blood Group", "Identity Mark", "Contact No.", "Mobile No.", "Emergency Contact No.", _
                                            "PF No.", "Insurance Policy", "Mediclaim Policy", _
                                            "Present Address Street1", "Present Address Street2", "Present Landmark", "Present City", "Present State", "Present Pincode", _
                                            "Permanent Address Street1", "Permanent Address Street2", "Permanent Landmark", "Permanent City", "Permanent State", "Permanent Pincode", _
                                            "Domicile", "Trade"}

    ''' <summary>
    ''' clsProcObj runs the group-membership insert in SaveUser. clsFuncObj supplies message text
    ''' for the error codes and the password encoding in SaveUser.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions
    ''' <summary>
    ''' Set only by btnClose_Click and checked at the top of every row loop. Nothing in the form
    ''' sets it back to False.
    ''' </summary>
    Dim IsStopped As Boolean = False
    Enum AddType As Byte
        Present = 1
        Permanent = 2
    End Enum
#End Region

#Region "Button Events"
    ''' <summary>
    ''' Starts browsing in My Documents. A confirmed choice replaces txtFilePath with the full path,
    ''' while cancelling leaves any typed path as it was.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenCSVFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenCSVFile.Filter = "CSV Files (*.CSV)|*.CSV|All Files (*.*)|*.*"

        If OpenCSVFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFilePath.Text = System.IO.Path.GetFullPath(OpenCSVFile.FileName)
        Else
            txtFilePath.Focus()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Set before closing so that an import loop still on the stack, resumed after the DoEvents
        ' call that delivered this click, leaves at its next row check instead of going on saving.
        IsStopped = True
        Me.Close()
    End Sub


    ''' <summary>
    ''' Validates in order: a real type, a non-empty path, a .CSV extension, and an existing file.
    ''' Then it runs the one routine for the chosen type.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If CMBType.Text = "<Select>" Then
                MsgBox(clsFuncObj.GetErrorMsg("E216"), MsgBoxStyle.Information, Me.Text)
                CMBType.Focus()
                Exit Sub
            End If

            ' Checked before FileInfo is built, because an empty path makes the FileInfo
            ' constructor throw.
            If txtFilePath.Text.Trim.Length <= 0 Then
                MsgBox("Select Valid File.", MsgBoxStyle.Information, strGlbApplicationName)
                btnBrowse.Focus()
                Exit Sub
            End If
            Dim fInfo As New FileInfo(txtFilePath.Text)
            ' The extension is upper-cased first, so "data.csv" and "DATA.CSV" both pass, while
            ' "data.txt" or a path to a missing file shows the E215 message and returns focus to
            ' the path box.
            If fInfo.Extension.ToUpper <> ".CSV" Or txtFilePath.Text.Trim.Length = 0 Or Not (File.Exists(txtFilePath.Text)) Then
                MsgBox(clsFuncObj.GetErrorMsg("E215"), MsgBoxStyle.Information, strGlbApplicationName)
                txtFilePath.Focus()
                Exit Sub
            End If

            ' Clears the previous run's log so the box, and any log saved afterwards, holds only
            ' this import.
            RTBImportUser.Text = ""
            ' The header line names the file last picked in the open dialog, while the import
            ' routines read txtFilePath.Text.
            WriteIntoRichTextBox(OpenCSVFile.FileName & " is processing ......" & vbCrLf)
            ' Disabled for the whole import, because the DoEvents calls inside the routines would
            ' otherwise let a second click start another import over the same file.
            btnSave.Enabled = False
            ' Matches the exact combo text. The routines catch their own exceptions, so control
            ' normally comes back here to re-enable the button.
            Select Case CMBType.Text
                Case "Contractors"
                    ImportContractors()

                Case "Associates"

                    ImportAssociates()
                Case "Users"
                    ImportUser()

            End Select
            btnSave.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
#End Region

#Region "Importing Users from CSV file in Application Database"
    Public Sub ImportUser()
        Dim FieldReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing, BackupReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Try
            Dim CurrentRow As String()
            Dim i As Integer = 1
            Dim ErrorCount As Integer = 0
            Dim IsError As Boolean = False
            FieldReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(txtFilePath.Text.Trim)
            BackupReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(txtFilePath.Text.Trim)

            FieldReader.TextFieldType = FileIO.FieldType.Delimited
            BackupReader.TextFieldType = FileIO.FieldType.Delimited
            FieldReader.SetDelimiters(",")
            ' The first ReadFields returns the header cells, which must match ImportUserFormat
            ' exactly, or the import stops after CheckFileFormat has logged why.
            CurrentRow = FieldReader.ReadFields

            If CheckFileFormat(CurrentRow, ImportUserFormat) = False Then
                Exit Sub
            End If

            WriteIntoRichTextBox("Cheking File...." & vbCrLf)

            ' Every row is checked and every problem is logged before deciding, so one run lists
            ' all errors in the file rather than stopping at the first.
            While Not FieldReader.EndOfData
                If IsStopped Then Exit Sub
                i += 1

                CurrentRow = FieldReader.ReadFields

                ' Looks up the trimmed LoginID in TBL_Users through a parameter rather than by
                ' string concatenation.
                Dim chk As Object = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select UserId from TBL_Users where UserName = @UserName", New SqlParameter("@UserName", CurrentRow(0).Trim))

                ' A row is flagged whenever the lookup returns a UserId. When it returns Nothing,
                ' Convert.ToInt64 gives 0 and the second test is false.
                If chk IsNot Nothing Or Convert.ToInt64(chk) < 0 Then
                    IsError = True
                    WriteIntoRichTextBox("Error : LoginID already exists at Line : " & i)
                End If
                ' Tests the untrimmed cell, so a leading or trailing space such as " jdoe" is
                ' flagged here even though the lookup above trimmed it.
                If CurrentRow(0).Contains(vbTab) Or CurrentRow(0).Contains(" ") Then
                    IsError = True
                    WriteIntoRichTextBox("Error : Login id contains space at line: " & i)
                End If
                ' LoginID, Full name and Department must be non-blank after trimming, and the row
                ' needs at least eight fields so that Site (index 7) exists.
                If CurrentRow(0).Trim.Length = 0 Or CurrentRow(2).Trim.Length = 0 Or CurrentRow(4).Trim.Length = 0 Or CurrentRow.Length < 8 Then
                    IsError = True
                    WriteIntoRichTextBox("Error : One of the mandatory fields reamains blank at Line : " & i)
                End If

                If CurrentRow.Length >= 8 Then
                    If CurrentRow(7).Trim = "" Then
                        IsError = True
                        WriteIntoRichTextBox("Site can not be reamains blank at Line : " & i)
                    End If
                End If

                ' Checked only when the column is present. Case and surrounding spaces are
                ' ignored, so "true" and " False " pass while "yes" or an empty cell is an error.
                If CurrentRow.Length >= 9 Then
                    If CurrentRow(8).Trim.ToUpper <> "TRUE" And CurrentRow(8).Trim.ToUpper <> "FALSE" Then
                        IsError = True
                        WriteIntoRichTextBox(" Authorizer Format is not True or False at Line : " & i)
                    End If
                End If
                If CurrentRow.Length >= 10 Then
                    If CurrentRow(9).Trim.ToUpper <> "TRUE" And CurrentRow(9).Trim.ToUpper <> "FALSE" Then
                        IsError = True
                        WriteIntoRichTextBox("Auto Authorize Format is not True or False at Line : " & i)
                    End If
                End If
            End While

            ' The checking parser is closed here. BackupReader still has its own handle on the
            ' file for the saving pass.
            FieldReader.Close()
            WriteIntoRichTextBox(vbCrLf & "File Checking Finished ..... ")

            ' Any error found in the checking pass aborts before a single row is saved, so a
            ' failed check leaves the database untouched.
            If IsError Then
                WriteIntoRichTextBox("Import Utility Aborted. Please Solve the Error and try again.")
                Exit Sub
            End If
            System.Threading.Thread.Sleep(1000)

            '*********************** Now Import The Users. *******************
            WriteIntoRichTextBox("Importing Users ..... ")
            ' i now counts the header plus the data rows, e.g. 11 for ten users. The saving pass
            ' counts data rows from 0, so the bar ends at 10 of 11.
            PBImport.Maximum = i
            PBImport.Visible = True
            ' The saving parser gets its delimiter only now. Its first ReadFields skips the
            ' header, and i restarts at 0 so that it counts data rows; the failure messages print
            ' i + 1 to match the checking pass's line numbers.
            BackupReader.SetDelimiters(",")
            CurrentRow = BackupReader.ReadFields
            i = 0

            Dim ChkSiteID As Object
            While Not BackupReader.EndOfData
                If IsStopped Then Exit Sub
                i += 1

                CurrentRow = BackupReader.ReadFields

                ' GI_Temp_SiteID is -1 until the user has picked a fallback site in this run.
                ' Known sites are found by name. An unknown site is added as a new Site category
                ' unless the count of Site categories has already reached GI_Site_Cnt, in which
                ' case frm_select_site is shown and the value left in GI_Temp_SiteID becomes the
                ' site for this row.
                If GI_Temp_SiteID = -1 Then
                    ChkSiteID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select CategoryID from TBL_Categories where CategoryType like 'Site' and CategoryName like @CategoryName", New SqlParameter("@CategoryName", CurrentRow(7).Trim))
                    If ChkSiteID Is Nothing Then
                        ' Limit example: with GI_Site_Cnt 5 and five Site categories already
                        ' stored, 5 <= 5 holds, so no sixth site is added and the user is asked to
                        ' choose an existing one.
                        If GI_Site_Cnt <= SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select count(*) from TBL_Categories where CategoryType = 'Site'") Then
                            MsgBox("No. of Site Exceeded. You can not add more site." & vbCrLf & "Select Existing site to Import Remaining User.", MsgBoxStyle.Information, "FenteTec")
                            Dim FrmSelectSite As New frm_select_site
                            frm_select_site.ShowDialog()
                            ChkSiteID = GI_Temp_SiteID
                        Else
                            ChkSiteID = CheckAndSaveCategory("Site", CurrentRow(7), True)
                        End If
                    End If
                Else
                    ' Once a fallback site has been chosen, known site names still resolve to
                    ' their own IDs, and every further unknown name takes the fallback without
                    ' showing the dialog again.
                    ChkSiteID = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select CategoryID from TBL_Categories where CategoryType like 'Site' and CategoryName like @CategoryName", New SqlParameter("@CategoryName", CurrentRow(7).Trim))
                    If ChkSiteID Is Nothing Then
                        ChkSiteID = GI_Temp_SiteID
                    End If

                End If

                If CurrentRow.Length > 9 Then
                    ' Ten or more fields: Authorizer is True only for "TRUE", and AutoAuthorize is
                    ' False only for "FALSE" and True for anything else. Designation is optional,
                    ' so a blank one gives category 0, while Department is always resolved or
                    ' added. A result of 0 or less from SaveUser counts as a failed row.
                    If SaveUser(CurrentRow(0), CurrentRow(1), CurrentRow(2), CheckAndSaveCategory("Designation", CurrentRow(3), False), CheckAndSaveCategory("Department", CurrentRow(4), True), CurrentRow(5), CurrentRow(6), CInt(ChkSiteID), IIf(CurrentRow(8).Trim.ToUpper = "TRUE", True, False), IIf(CurrentRow(9).Trim.ToUpper = "FALSE", False, True)) <= 0 Then
                        WriteIntoRichTextBox("Operation Save User Failed at line : " & i + 1)
                        ErrorCount = ErrorCount + 1
                    End If
                ElseIf CurrentRow.Length > 7 Then
                    ' Eight or nine fields: the row is saved with Authorizer False and
                    ' AutoAuthorize True.
                    If SaveUser(CurrentRow(0), CurrentRow(1), CurrentRow(2), CheckAndSaveCategory("Designation", CurrentRow(3), False), CheckAndSaveCategory("Department", CurrentRow(4), True), CurrentRow(5), CurrentRow(6), CInt(ChkSiteID), False, True) <= 0 Then
                        WriteIntoRichTextBox("Operation Save User Failed at line : " & i + 1)
                        ErrorCount = ErrorCount + 1
                    End If
                ElseIf CurrentRow.Length > 6 Then
                    If SaveUser(CurrentRow(0), CurrentRow(1), CurrentRow(2), CheckAndSaveCategory("Designation", CurrentRow(3), False), CheckAndSaveCategory("Department", CurrentRow(4), True), CurrentRow(5), "", CInt(CheckAndSaveCategory("Site", CurrentRow(7), True)), False, True) <= 0 Then
                        WriteIntoRichTextBox("Operation Save User Failed at line : " & i + 1)
                        ErrorCount = ErrorCount + 1
                    End If
                Else
                    If SaveUser(CurrentRow(0), CurrentRow(1), CurrentRow(2), CheckAndSaveCategory("Designation", CurrentRow(3), False), CheckAndSaveCategory("Department", CurrentRow(4), True), "", "", CInt(CheckAndSaveCategory("Site", CurrentRow(7), True)), False, True) <= 0 Then
                        WriteIntoRichTextBox("Operation Save User Failed at line : " & i + 1)
                        ErrorCount = ErrorCount + 1
                    End If
                End If

                ' Lets the form repaint the log and progress bar and handle a Close click between
                ' rows.
                Application.DoEvents()
                PBImport.Value = i
            End While
            ' Success count is rows attempted minus failures, e.g. 10 rows with 2 failures reports
            ' 8 imported.
            WriteIntoRichTextBox(vbCrLf & CStr(i - ErrorCount) & " User Imported Succesfully. ")
            If ErrorCount > 0 Then WriteIntoRichTextBox(vbCrLf & ErrorCount & " User Import Failed.")
            PBImport.Visible = False

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on every exit, including the Exit Sub paths inside the Try, so the next import
            ' starts without a fallback site and the file is released.
            GI_Temp_SiteID = -1
            If FieldReader IsNot Nothing Then FieldReader.Close()
            If BackupReader IsNot Nothing Then BackupReader.Close()
        End Try

    End Sub
#End Region

#Region "Importing Contractors from CSV file in Application Database"
    ''' <summary>
    ''' Follows the same two-pass shape as ImportUser, but there is no duplicate lookup. The
    ''' checking pass requires Company Name, Blood Group, Contact No., Present Street1, City and
    ''' State, and both license dates. The saving pass stores the contractor, then its two addresses
    ''' under the ID it returned.
    ''' </summary>
    Public Sub ImportContractors()
        Dim FieldReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing, BackupReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Dim CurrentRow As String()

        Try
            Dim i As Integer = 1
            Dim ErrorCount As Integer = 0
            Dim IsError As Boolean = False
            FieldReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(txtFilePath.Text.Trim)
            BackupReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(txtFilePath.Text.Trim)
            BackupReader.TextFieldType = FileIO.FieldType.Delimited
            FieldReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            FieldReader.SetDelimiters(",")
            CurrentRow = FieldReader.ReadFields

            If CheckFileFormat(CurrentRow, ImportContractorFormat) = False Then
                Exit Sub
            End If
            WriteIntoRichTextBox("Cheking file ....")

            While Not FieldReader.EndOfData
                If IsStopped Then Exit Sub
                i += 1
                CurrentRow = FieldReader.ReadFields
                If CurrentRow(0).Trim.Length = 0 Or CurrentRow(2).Trim.Length = 0 Or CurrentRow(4).Trim.Length = 0 _
                    Or CurrentRow(15).Trim.Length = 0 Or CurrentRow(18).Trim.Length = 0 Or CurrentRow(19).Trim.Length = 0 _
                    Or CurrentRow(12).Trim.Length = 0 Or CurrentRow(13).Trim.Length = 0 Then
                    IsError = True
                    WriteIntoRichTextBox("Error : One of the mandatory fields reamains blank at Line : " & i)
                End If
                ' IsDate here and CDate in the saving pass both parse with the current culture's
                ' rules, so the MM/DD/YYYY order in the notes holds only where the machine reads
                ' dates that way.
                If Not IsDate(CurrentRow(12).Trim) Or Not IsDate(CurrentRow(13).Trim) Then
                    IsError = True
                    WriteIntoRichTextBox("Error : Date Format is invalid at Line : " & i)
                End If
                If Not IsShortValue(CurrentRow(14).Trim) Then
                    IsError = True
                    WriteIntoRichTextBox("Error : No Of Workers is invalid at Line : " & i)
                End If
                System.Windows.Forms.Application.DoEvents()

            End While

            FieldReader.Close()
            WriteIntoRichTextBox(vbCrLf & "File Checking Finished ..... ")

            If IsError Then
                WriteIntoRichTextBox("Import Utility Aborted. Please Solve the Error and try again.")
                Exit Sub
            End If
            '*********************** Now Import The Contractors. *******************
            System.Threading.Thread.Sleep(1000)
            WriteIntoRichTextBox("Importing Contractor ..... ")
            ' Same progress arithmetic as ImportUser: header plus data rows as maximum, data rows
            ' as value.
            PBImport.Maximum = i
            PBImport.Visible = True
            BackupReader.SetDelimiters(",")
            CurrentRow = BackupReader.ReadFields
            i = 0
            While Not BackupReader.EndOfData
                If IsStopped Then Exit Sub
                i += 1
                CurrentRow = BackupReader.ReadFields
                Dim ContractorID As Integer = 0
                ' Saves in mode "A" with ID 0 and no photo. Contact No. is sent both as RContactNo
                ' and as OContactNo. Blood Group becomes a category ID, adding a new one if
                ' unknown. No Of Workers goes through CShort, which the checking pass has already
                ' confirmed succeeds for every row.
                ContractorID = SaveContractor("A"c, 0, CurrentRow(0).Trim, CurrentRow(1).Trim, _
                                     CShort(CheckAndSaveCategory("Blood Group", CurrentRow(2).Trim, True)), CurrentRow(3).Trim, _
                                     CurrentRow(4).Trim, CurrentRow(4).Trim, CurrentRow(5).Trim, CurrentRow(7).Trim, CurrentRow(6).Trim, _
                                     CurrentRow(8).Trim, CurrentRow(9).Trim, CurrentRow(10).Trim, Nothing, CurrentRow(11).Trim, CDate(CurrentRow(12).Trim), CDate(CurrentRow(13).Trim), _
                                     CShort(CurrentRow(14).Trim))
                ' SaveContractor returns -1 for any exception, and otherwise its @ReturnVal, which
                ' is used here as the new contractor's ID. SaveAddress throws on failure, and that
                ' exception also ends the whole import through the outer Catch.
                If ContractorID <> -1 Then
                    SaveAddress("A"c, 0, CStr(ContractorID), AddType.Present, CurrentRow(15).Trim, CurrentRow(16).Trim, CurrentRow(17).Trim, _
                                CurrentRow(18).Trim, CurrentRow(19).Trim, CurrentRow(20).Trim)
                    SaveAddress("A"c, 0, CStr(ContractorID), AddType.Permanent, CurrentRow(21).Trim, CurrentRow(22).Trim, CurrentRow(23).Trim, _
                                CurrentRow(24).Trim, CurrentRow(25).Trim, CurrentRow(26).Trim)
                    System.Windows.Forms.Application.DoEvents()
                Else
                    WriteIntoRichTextBox("Operation Save Contractor Failed at line : " & i + 1)
                    ErrorCount = ErrorCount + 1
                End If
                PBImport.Value = i
            End While
            WriteIntoRichTextBox(vbCrLf & CStr(i - ErrorCount) & " Contractor Imported Succesfully. ")
            If ErrorCount > 0 Then WriteIntoRichTextBox(vbCrLf & ErrorCount & " Contractor Import Failed. ")
            PBImport.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If FieldReader IsNot Nothing Then FieldReader.Close()
            If BackupReader IsNot Nothing Then BackupReader.Close()
        End Try
    End Sub
#End Region

#Region "Importing Associates from CSV file in Application Database"
    ''' <summary>
    ''' Same two-pass shape as ImportContractors, with an Employee No. duplicate lookup in the
    ''' checking pass. The saving pass adds any unknown Employee Category, Department, Blood Group
    ''' and Trade values as categories, then saves the employee and both addresses.
    ''' </summary>
    Public Sub ImportAssociates()
        Dim FieldReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing, BackupReader As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Try


            Dim CurrentRow As String()

            Dim i As Integer = 1
            Dim ErrorCount As Integer = 0
            Dim IsError As Boolean = False


            FieldReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(txtFilePath.Text.Trim)
            BackupReader = New Microsoft.VisualBasic.FileIO.TextFieldParser(txtFilePath.Text.Trim)
            BackupReader.TextFieldType = FileIO.FieldType.Delimited
            FieldReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            FieldReader.SetDelimiters(",")
            CurrentRow = FieldReader.ReadFields

            If CheckFileFormat(CurrentRow, ImportAssociatesFormat) = False Then
                Exit Sub
            End If
            WriteIntoRichTextBox("Cheking file ....")

            While Not FieldReader.EndOfData
                If IsStopped Then Exit Sub
                i += 1
                CurrentRow = FieldReader.ReadFields

                ' Any EmpID returned for the trimmed Emp No. marks the row as a duplicate, just as
                ' the LoginID test does in ImportUser.
                Dim chk As Object = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select EmpID from TBL_Employee where EmpNo like @EmpNo", New SqlParameter("@EmpNo", CurrentRow(0).Trim))

                If chk IsNot Nothing Or Convert.ToInt64(chk) < 0 Then
                    IsError = True
                    WriteIntoRichTextBox("Error : Employee No already exists at Line : " & i)
                End If

                ' Required non-blank: Emp No., Name, Category, Department, Birth Date, Blood
                ' Group, Contact No., Present Street1, City and State (indices 0 to 5, 7, 13, 16
                ' and 17).
                If CurrentRow(0).Trim.Length = 0 Or CurrentRow(1).Trim.Length = 0 Or CurrentRow(2).Trim.Length = 0 _
                    Or CurrentRow(3).Trim.Length = 0 Or CurrentRow(4).Trim.Length = 0 Or CurrentRow(5).Trim.Length = 0 _
                     Or CurrentRow(7).Trim.Length = 0 Or CurrentRow(13).Trim.Length = 0 Or CurrentRow(16).Trim.Length = 0 Or CurrentRow(17).Trim.Length = 0 Then

                    IsError = True
                    WriteIntoRichTextBox("Error : One of the mandatory fields reamains blank at Line : " & i)
                End If
                If Not IsDate(CurrentRow(4)) Then
                    IsError = True
                    WriteIntoRichTextBox("Error : Date Format is invalid at Line : " & i)
                End If

                System.Windows.Forms.Application.DoEvents()

            End While

            FieldReader.Close()
            WriteIntoRichTextBox(vbCrLf & "File Checking Finished ..... ")

            If IsError Then
                WriteIntoRichTextBox("Import Utility Aborted. Please Solve the Error and try again.")
                Exit Sub
            End If
            '*********************** Now Import The Associates. *******************
            System.Threading.Thread.Sleep(1000)
            WriteIntoRichTextBox("Importing Associates ..... ")
            PBImport.Maximum = i
            PBImport.Visible = True
            BackupReader.SetDelimiters(",")
            CurrentRow = BackupReader.ReadFields
            i = 0
            While Not BackupReader.EndOfData
                If IsStopped Then Exit Sub
                i += 1
                CurrentRow = BackupReader.ReadFields
                Dim EmpID As Integer = 0
                ' Trade is optional, so a blank Trade gives category 0. The other three categories
                ' are always resolved or added. PoliceVerification is always False and the police
                ' station and post office fields are empty, because the CSV has no columns for
                ' them. The birth date is parsed with CDate under the current culture.
                EmpID = SaveEmployee("A"c, 0, CurrentRow(0).Trim, CurrentRow(1).Trim, _
                                     CInt(CheckAndSaveCategory("Employee Category", CurrentRow(2).Trim, True)), CShort(CheckAndSaveCategory("Department", CurrentRow(3).Trim, True)), _
                                     CDate(Format(CurrentRow(4).Trim, "")), CShort(CheckAndSaveCategory("Blood Group", CurrentRow(5).Trim, True)), CurrentRow(6).Trim, Nothing,
                                       CurrentRow(7).Trim, CurrentRow(8).Trim, CurrentRow(9).Trim, CurrentRow(10).Trim, CurrentRow(11).Trim, CurrentRow(12).Trim, False, "", "", CurrentRow(25).Trim, CShort(CheckAndSaveCategory("Trade", CurrentRow(26).Trim, False)))
                ' Addresses are saved only for a real EmpID. SaveEmpAddress reports failure as -1
                ' rather than throwing, and its result is not read here, so the row still counts
                ' as imported.
                If EmpID <> -1 Then

                    SaveEmpAddress("A"c, 0, EmpID, AddType.Present, CurrentRow(13).Trim, CurrentRow(14).Trim, _
                                CurrentRow(15).Trim, CurrentRow(16).Trim, CurrentRow(17).Trim, CurrentRow(18).Trim)
                    SaveEmpAddress("A"c, 0, EmpID, AddType.Permanent, CurrentRow(19).Trim, CurrentRow(20).Trim, CurrentRow(21).Trim, _
                              CurrentRow(22).Trim, CurrentRow(23).Trim, CurrentRow(24).Trim)

                Else
                    WriteIntoRichTextBox("Operation Save Associates Failed at line : " & i + 1)
                    ErrorCount = ErrorCount + 1
                End If


                PBImport.Value = i
                System.Windows.Forms.Application.DoEvents()
            End While

            WriteIntoRichTextBox(vbCrLf & CStr(i - ErrorCount) & " Associates Imported Succesfully. ")

            If ErrorCount > 0 Then WriteIntoRichTextBox(vbCrLf & ErrorCount & " Associates Import Failed.")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If FieldReader IsNot Nothing Then FieldReader.Close()
            If BackupReader IsNot Nothing Then BackupReader.Close()
        End Try

        ' Placed after the Try, so the progress bar is hidden even when an exception ended the
        ' import.
        PBImport.Visible = False

    End Sub
#End Region

#Region "Other UDFs"
    ''' <summary>
    ''' Rebuilds the whole log text for every message, then pumps pending UI messages and sleeps 10
    ''' ms. Every logged line therefore costs at least 10 ms, e.g. a file producing 1000 error lines
    ''' spends about 10 seconds in these sleeps alone.
    ''' </summary>
    Public Sub WriteIntoRichTextBox(ByVal Text As String)
        RTBImportUser.Text = RTBImportUser.Text & Text & vbCrLf
        Application.DoEvents()
        System.Threading.Thread.Sleep(10)
    End Sub

    Private Function IsShortValue(ByVal Value As String) As Boolean
        Try
            Dim Result As Short = CShort(Value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' ImportFormat holds the file's header cells and StaticImportFormat holds the expected list.
    ''' Counts must match, and each cell must equal its counterpart exactly, including case and
    ''' punctuation, so "Emp No" fails against "Emp No.". Two lines are logged and False is returned
    ''' on the first difference.
    ''' </summary>
    Public Function CheckFileFormat(ByVal ImportFormat() As String, ByVal StaticImportFormat() As String) As Boolean
        Try
            Dim i As Integer
            CheckFileFormat = True

            If ImportFormat.Length <> StaticImportFormat.Length Then
                WriteIntoRichTextBox("File is not in correct format.")
                WriteIntoRichTextBox("Import Utility Aborted. Please choose proper format.")
                Return False
            Else
                For i = 0 To ImportFormat.Length - 1
                    If ImportFormat(i).ToString <> StaticImportFormat(i).ToString Then
                        WriteIntoRichTextBox("File is not in correct format.")
                        WriteIntoRichTextBox("Import Utility Aborted. Please choose proper format.")
                        Return False
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the CategoryID for the type and trimmed name, adding the category through
    ''' usp_InsertCategories when the lookup finds none. A second row naming the same new category
    ''' therefore finds the ID added for the first. The result is returned as a String for callers
    ''' to convert with CInt or CShort. If either Try fails, a message box is shown and Nothing is
    ''' returned.
    ''' </summary>
    Public Function CheckAndSaveCategory(ByVal CategoryType As String, ByVal CategoryName As String, ByVal IsMandatory As Boolean) As String

        Dim CategoryID As Object = SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select CategoryID from TBL_Categories where CategoryType like @CategoryType and CategoryName like @CategoryName", _
                                                        New SqlParameter("@CategoryType", CategoryType), New SqlParameter("@CategoryName", CategoryName.Trim))

        ' An optional category left blank and not found returns 0 without touching the database.
        ' With IsMandatory True a missing name is always inserted, even a blank one.
        If Not IsMandatory And CategoryID Is Nothing And CategoryName.Trim = "" Then Return 0
        If CategoryID Is Nothing Or Convert.ToInt64(CategoryID) < 0 Then
            ' The insert runs on the shared Cnn, opened here and closed after the execute whether
            ' it succeeds or fails, unlike the lookups, which pass just its connection string.
            OpenConnection()

            Dim Cmd As New SqlCommand("usp_InsertCategories", Cnn)
            Cmd.CommandType = CommandType.StoredProcedure

            Try

                With Cmd.Parameters
                    ' Following lines are setting values to the parameters.
                    Dim pParam As SqlParameter
                    ' Output parameters start with placeholder values that the procedure
                    ' overwrites. Of the three, only @RETURNID is read back, as the new category's
                    ' ID.
                    pParam = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                    pParam.Value = "-1"
                    pParam.Direction = ParameterDirection.Output
                    .Add(pParam)
                    pParam = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                    pParam.Value = 5
                    pParam.Direction = ParameterDirection.Output
                    .Add(pParam)
                    pParam = New SqlParameter("@RETURNID", SqlDbType.Int, 4)
                    pParam.Value = 5
                    pParam.Direction = ParameterDirection.Output
                    .Add(pParam)
                    ' ID "0" with operation mode "A" is the same pairing the other save calls in
                    ' this form pass.
                    .Add(New SqlParameter("@uspCategoryId", SqlDbType.VarChar, 4)).Value = "0"
                    .Add(New SqlParameter("@uspCategoryType", SqlDbType.VarChar, 50)).Value = Microsoft.VisualBasic.Trim(CategoryType)
                    .Add(New SqlParameter("@uspCategoryName", SqlDbType.VarChar, 100)).Value = Microsoft.VisualBasic.Trim(CategoryName)
                    .Add(New SqlParameter("@uspMeetingLocationID", SqlDbType.Int)).Value = -1
                    .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
                End With

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Function
            End Try

            Try

                Cmd.ExecuteNonQuery()

                CategoryID = Cmd.Parameters("@RETURNID").Value

                Cnn.Close()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Cnn.Close()
                Exit Function
            End Try
        End If

        Return CategoryID

    End Function

    ''' <summary>
    ''' Adds one user through USP_NEWUSERS on the shared Cnn. Designation and Department arrive as
    ''' category ID strings. The password is trimmed and passed through
    ''' clsFuncObj.EncriptUsernamePassword before it is sent. On success the new ID is returned.
    ''' Every failure path yields 0, which ImportUser counts as a failed row.
    ''' </summary>
    Public Function SaveUser(ByVal UserName As String, ByVal Password As String, ByVal Fullname As String, ByVal Designation As String, ByVal Department As String, _
                        ByVal Phone As String, ByVal MobileNo As String, ByVal SiteID As Integer, ByVal vAuthorizer As Boolean, ByVal vIsAutoAuthorize As Boolean) As Integer
        OpenConnection()

        Dim Cmd As New SqlCommand("USP_NEWUSERS", Cnn)
        Cmd.CommandType = CommandType.StoredProcedure
        Try
            With Cmd.Parameters
                ' Following lines are setting values to the parameters.
                Dim pParam As SqlParameter
                pParam = New SqlParameter("@frmErrorMessage", SqlDbType.VarChar, 256)
                pParam.Value = "-1"
                pParam.Direction = ParameterDirection.Output
                .Add(pParam)
                pParam = New SqlParameter("@RETURNVALUE", SqlDbType.Int, 4)
                pParam.Value = 5
                pParam.Direction = ParameterDirection.Output
                .Add(pParam)
                pParam = New SqlParameter("@RETURNID", SqlDbType.Int, 4)
                pParam.Value = 5
                pParam.Direction = ParameterDirection.Output
                .Add(pParam)

                .Add(New SqlParameter("@uspUserId", SqlDbType.VarChar, 4)).Value = "0"
                .Add(New SqlParameter("@uspUserName", SqlDbType.VarChar, 30)).Value = Microsoft.VisualBasic.Trim(UserName)
                .Add(New SqlParameter("@uspPassword", SqlDbType.VarChar, 255)).Value = clsFuncObj.EncriptUsernamePassword(Microsoft.VisualBasic.Trim(Password))
                .Add(New SqlParameter("@uspEmpFullName", SqlDbType.VarChar, 80)).Value = Microsoft.VisualBasic.Trim(Fullname)
                ' Every imported user is added as active and with IsGateUser 0. The Boolean
                ' authorizer flags go into Int parameters as 1 or 0.
                .Add(New SqlParameter("@uspIsGateUser", SqlDbType.VarChar, 4)).Value = 0
                .Add(New SqlParameter("@uspDesignationId", SqlDbType.VarChar, 4)).Value = Designation
                .Add(New SqlParameter("@uspDepartmentId", SqlDbType.VarChar, 4)).Value = Department
                .Add(New SqlParameter("@uspIPAddress", SqlDbType.VarChar, 20)).Value = ""
                .Add(New SqlParameter("@uspExtNo", SqlDbType.VarChar, 15)).Value = ""
                .Add(New SqlParameter("@uspPhone", SqlDbType.VarChar, 50)).Value = Microsoft.VisualBasic.Trim(Phone)
                .Add(New SqlParameter("@uspMobileNo", SqlDbType.VarChar, 20)).Value = MobileNo.Trim
                .Add(New SqlParameter("@frmOperationMode", SqlDbType.VarChar, 4)).Value = "A"
                .Add(New SqlParameter("@uspActive", SqlDbType.Bit)).Value = "True"
                .Add(New SqlParameter("@uspSiteID", SqlDbType.Int)).Value = SiteID
                .Add(New SqlParameter("@uspAuthorizer", SqlDbType.Int)).Value = vAuthorizer
                .Add(New SqlParameter("@uspIsAutoAuthorize", SqlDbType.Int)).Value = vIsAutoAuthorize
            End With
        Catch ex As Exception
            ' Leaving here returns the Integer default 0 without any message.
            Exit Function
        End Try

        Try
            Cmd.ExecuteNonQuery()
            Cnn.Close()
        Catch ex As Exception
            Exit Function
        End Try

        Try
            ' @RETURNVALUE 0 is treated as success. The new @RETURNID is then paired with the
            ' GroupID of the group named like 'User' in tbl_GroupUsers, which puts every imported
            ' user into that group.
            If Cmd.Parameters("@RETURNVALUE").Value = 0 Then
                clsProcObj.ExecuteSQL("Insert into tbl_GroupUsers values(" & SqlHelper.ExecuteScalar(Cnn.ConnectionString, CommandType.Text, "Select  Groupid from TBL_Groups where Groupname like 'User'") & "," & Cmd.Parameters("@RETURNID").Value & ")")
                Return Cmd.Parameters("@RETURNID").Value
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
            ' False converts to 0 for this Integer function, so ImportUser sees the same failure
            ' value as the silent exits.
            Return False
        End Try

    End Function

    Public Shared Function SaveAddress(ByVal OperationMode As Char, ByVal AdressID As Integer, ByVal ContractorID As String, ByVal AddType As AddType, ByVal Street1 As String, ByVal Street2 As String, _
                                       ByVal LandMark As String, ByVal City As String, ByVal State As String, ByVal PinCode As String) As Integer
        Dim rowsAffected As Integer = 0
        Dim Sqlcon As New SqlConnection(Cnn.ConnectionString)
        Dim Cmdparams(0 To 10) As SqlParameter
        Try
            ' Output parameter preset to -1. After the call it carries the procedure's result that
            ' the checks below branch on.
            Cmdparams(0) = New SqlParameter("@ReturnVal", -1)
            Cmdparams(0).Direction = ParameterDirection.Output
            Cmdparams(1) = New SqlParameter("@AdressID", AdressID)
            Cmdparams(2) = New SqlParameter("@ContractorID", ContractorID)
            Cmdparams(3) = New SqlParameter("@AddType", AddType)
            Cmdparams(4) = New SqlParameter("@Street1", Street1)
            Cmdparams(5) = New SqlParameter("@Street2", Street2)
            Cmdparams(6) = New SqlParameter("@Landmark", LandMark)
            Cmdparams(7) = New SqlParameter("@City", City)
            Cmdparams(8) = New SqlParameter("@State", State)
            Cmdparams(9) = New SqlParameter("@PinCode", PinCode)
            Cmdparams(10) = New SqlParameter("@OperationMode", OperationMode)

            rowsAffected = SqlHelper.ExecuteNonQuery(Sqlcon, CommandType.StoredProcedure, "USP_SaveContractorAddress", Cmdparams)
            If Cmdparams(0).Value >= 0 Then Return Cmdparams(0).Value
            If Cmdparams(0).Value = -1 Then Throw New Exception("Contractor Address already exists...")
            Throw New Exception("Operation Save Contractor. Address Failed Error Code : " & Cmdparams(0).Value)
        Catch ex As Exception
            Throw ex

        Finally
            If Not Sqlcon.State = ConnectionState.Closed Then
                Sqlcon.Close()
            End If
            Sqlcon.Dispose()
        End Try
    End Function


    Public Shared Function SaveContractor(ByVal OperationMode As Char, ByVal ContractorID As Integer, ByVal CompanyName As String, ByVal OwnerName As String, _
                                          ByVal BloodGroup As Short, ByVal IdentityMark As String, ByVal RContactNo As String, _
                                          ByVal OContactNo As String, ByVal MobileNo As String, ByVal PanNo As String, ByVal PFNo As String, ByVal SerTaxNo As String, _
                                          ByVal TinNo As String, ByVal WCPNo As String, ByVal Photo As Image, ByVal LicenseNo As String, ByVal ValidFrom As Date, ByVal ValidUpto As Date, ByVal NoOFWorkers As Short) As Integer

        Dim rowsAffected As Integer = 0
        Dim Sqlcon As New SqlConnection(Cnn.ConnectionString)
        Dim Cmdparams(0 To 22) As SqlParameter
        Try
            Cmdparams(0) = New SqlParameter("@ReturnVal", -1)
            Cmdparams(0).Direction = ParameterDirection.Output
            Cmdparams(1) = New SqlParameter("@ContractorID", ContractorID)
            Cmdparams(2) = New SqlParameter("@CompanyName", CompanyName)
            Cmdparams(3) = New SqlParameter("@OwnerName", OwnerName)
            Cmdparams(4) = New SqlParameter("@BloodGroup", BloodGroup)
            Cmdparams(5) = New SqlParameter("@IdentityMark", IdentityMark)
            Cmdparams(6) = New SqlParameter("@RContactNo", RContactNo)
            Cmdparams(7) = New SqlParameter("@OContactNo", OContactNo)
            Cmdparams(8) = New SqlParameter("@MobileNo", MobileNo)
            Cmdparams(9) = New SqlParameter("@PanNo", PanNo)
            Cmdparams(10) = New SqlParameter("@PFNo", PFNo)
            Cmdparams(11) = New SqlParameter("@SerTaxNo", SerTaxNo)
            Cmdparams(12) = New SqlParameter("@TinNo", TinNo)
            Cmdparams(13) = New SqlParameter("@WCPNo", WCPNo)
            ' A supplied photo is shrunk through clsCapturePhoto.GetThumbNail to 320 by 240 and
            ' stored as JPEG bytes. The import always passes Nothing here.
            If Not Photo Is Nothing Then
                Dim M As MemoryStream = New MemoryStream
                Dim P As Image = clsCapturePhoto.GetThumbNail(Photo, 320, 240)
                P.Save(M, Drawing.Imaging.ImageFormat.Jpeg)
                ' The VB bound M.Length - 1 sizes the array to exactly M.Length bytes, e.g.
                ' indices 0 to 4999 for a 5000-byte JPEG. Position is reset because Save left the
                ' stream at its end.
                Dim ImageArray(M.Length - 1) As Byte
                M.Position = 0
                M.Read(ImageArray, 0, M.Length)

                Cmdparams(14) = New SqlParameter("@Photo", SqlDbType.Image)
                Cmdparams(14).Value = ImageArray

            Else
                Cmdparams(15) = New SqlParameter("@Photo", SqlDbType.Image)
                Cmdparams(15).Value = Nothing
            End If
            Cmdparams(16) = New SqlParameter("@OperationMode", OperationMode)
            Cmdparams(17) = New SqlParameter("@LicenseNo", LicenseNo)
            Cmdparams(18) = New SqlParameter("@ValidFrom", ValidFrom)
            Cmdparams(19) = New SqlParameter("@ValidUpto", ValidUpto)
            Cmdparams(20) = New SqlParameter("@NoofWorkers", NoOFWorkers)
            Cmdparams(21) = New SqlParameter("@IsBlacklisted", False)

            rowsAffected = SqlHelper.ExecuteNonQuery(Sqlcon, CommandType.StoredProcedure, "USP_SaveContractor", Cmdparams)
            Return Cmdparams(0).Value
        Catch ex As Exception
            Return -1
        Finally
            If Not Sqlcon.State = ConnectionState.Closed Then
                Sqlcon.Close()
            End If
            Sqlcon.Dispose()
        End Try
    End Function

    Public Shared Function SaveEmployee(ByVal OperationMode As Char, ByVal EmpID As Integer, ByVal EmpNo As String, ByVal EmpName As String, _
                                        ByVal EmpCatg As Integer, ByVal Department As Short, ByVal DOB As Date, _
                                        ByVal BGrp As Short, ByVal IdentityMark As String, ByVal Photo As Image, ByVal ContactNo As String, ByVal MobileNo As String, _
                                        ByVal EmergencyNo As String, ByVal PFNo As String, ByVal InsPolicyNo As String, ByVal MedPolicyNo As String, _
                                        ByVal PoliceVerification As Boolean, ByVal NrPoliceStation As String, ByVal NrPostOffice As String, ByVal Domicile As String, ByVal Trade As Short) As Integer
        Dim rowsAffected As Integer = 0
        Dim Sqlcon As New SqlConnection(Cnn.ConnectionString)
        Dim Cmdparams(0 To 23) As SqlParameter
        Try
            Cmdparams(0) = New SqlParameter("@ReturnVal", -1)
            Cmdparams(0).Direction = ParameterDirection.Output
            Cmdparams(1) = New SqlParameter("@EmpID", EmpID)
            Cmdparams(2) = New SqlParameter("@EmpNo", EmpNo)
            Cmdparams(3) = New SqlParameter("@EmpName", EmpName)
            Cmdparams(4) = New SqlParameter("@EmpCatg", EmpCatg)
            Cmdparams(5) = New SqlParameter("@Department", Department)
            Cmdparams(6) = New SqlParameter("@DOB", DOB)
            Cmdparams(7) = New SqlParameter("@BloodGrp", BGrp)
            Cmdparams(8) = New SqlParameter("@IdentityMark", IdentityMark)
            ' Both branches fill slot 9, with JPEG thumbnail bytes or with Nothing.
            ' ImportAssociates always takes the Nothing branch.
            If Not Photo Is Nothing Then
                Dim M As MemoryStream = New MemoryStream
                Dim P As Image = clsCapturePhoto.GetThumbNail(Photo, 320, 240)
                P.Save(M, Drawing.Imaging.ImageFormat.Jpeg)
                Dim ImageArray(M.Length - 1) As Byte
                M.Position = 0
                M.Read(ImageArray, 0, M.Length)

                Cmdparams(9) = New SqlParameter("@Photo", SqlDbType.Image)
                Cmdparams(9).Value = ImageArray
            Else
                Cmdparams(9) = New SqlParameter("@Photo", SqlDbType.Image)
                Cmdparams(9).Value = Nothing
            End If
            Cmdparams(10) = New SqlParameter("@ContactNo", ContactNo)
            Cmdparams(11) = New SqlParameter("@MobileNo", MobileNo)
            Cmdparams(12) = New SqlParameter("@EmergencyContact", EmergencyNo)
            Cmdparams(13) = New SqlParameter("@PFNo", PFNo)
            Cmdparams(14) = New SqlParameter("@InsPolicyNo", InsPolicyNo)
            Cmdparams(15) = New SqlParameter("@MedPolicyNo", MedPolicyNo)
            Cmdparams(16) = New SqlParameter("@OperationMode", OperationMode)
            Cmdparams(17) = New SqlParameter("@PoliceVerification", PoliceVerification)
            Cmdparams(18) = New SqlParameter("@NrPoliceStation", NrPoliceStation)
            Cmdparams(19) = New SqlParameter("@NrPostOffice", NrPostOffice)
            Cmdparams(20) = New SqlParameter("@Domicile", Domicile)
            Cmdparams(21) = New SqlParameter("@Trade", Trade)
            Cmdparams(22) = New SqlParameter("@IsBlacklisted", False)

            rowsAffected = SqlHelper.ExecuteNonQuery(Sqlcon, CommandType.StoredProcedure, "USP_SaveEmployee", Cmdparams)
            Return Cmdparams(0).Value
        Catch ex As Exception
            Return -1
        Finally
            If Not Sqlcon.State = ConnectionState.Closed Then
                Sqlcon.Close()
            End If
            Sqlcon.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same shape as SaveAddress but for USP_SaveEmpAddress keyed by EmpID. Its Catch returns -1
    ''' instead of rethrowing, so the two exceptions below only steer "already exists" and every
    ''' other error code to that single -1 result.
    ''' </summary>
    Public Shared Function SaveEmpAddress(ByVal OperationMode As Char, ByVal AddressID As Integer, ByVal EmpID As Integer, ByVal AddType As AddType, _
                                    ByVal Street1 As String, ByVal Street2 As String, ByVal LandMark As String, _
                                    ByVal City As String, ByVal State As String, ByVal PinCode As String) As Integer
        Dim rowsAffected As Integer = 0
        Dim Sqlcon As New SqlConnection(Cnn.ConnectionString)
        Dim Cmdparams(0 To 10) As SqlParameter
        Try
            Cmdparams(0) = New SqlParameter("@ReturnVal", -1)
            Cmdparams(0).Direction = ParameterDirection.Output
            Cmdparams(1) = New SqlParameter("@AddressID", AddressID)
            Cmdparams(2) = New SqlParameter("@EmpID", EmpID)
            Cmdparams(3) = New SqlParameter("@AddType", AddType)
            Cmdparams(4) = New SqlParameter("@Street1", Street1)
            Cmdparams(5) = New SqlParameter("@Street2", Street2)
            Cmdparams(6) = New SqlParameter("@Landmark", LandMark)
            Cmdparams(7) = New SqlParameter("@City", City)
            Cmdparams(8) = New SqlParameter("@State", State)
            Cmdparams(9) = New SqlParameter("@PinCode", PinCode)
            Cmdparams(10) = New SqlParameter("@OperationMode", OperationMode)

            rowsAffected = SqlHelper.ExecuteNonQuery(Sqlcon, CommandType.StoredProcedure, "USP_SaveEmpAddress", Cmdparams)
            If Cmdparams(0).Value >= 0 Then Return Cmdparams(0).Value
            If Cmdparams(0).Value = -1 Then Throw New Exception("Employee Address already exists...")
            Throw New Exception("Operation Save Emp. Address Failed Error Code : " & Cmdparams(0).Value)
        Catch ex As Exception
            Return -1
        Finally
            If Not Sqlcon.State = ConnectionState.Closed Then
                Sqlcon.Close()
            End If
            Sqlcon.Dispose()
        End Try
    End Function


#End Region

#Region "Form Events"
    ''' <summary>
    ''' Copies the blank template named after the chosen type (Contractors.csv, Associates.csv or
    ''' Users.csv) from the application folder to the path picked in the save dialog. A missing
    ''' template shows the E217 message and copies nothing.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            Dim DownloadFile As String
            If CMBType.Text = "<Select>" Then
                MsgBox(clsFuncObj.GetErrorMsg("E216"), MsgBoxStyle.Information, Me.Text)
                CMBType.Focus()
                Exit Sub
            End If

            Dim SFileDialog As New SaveFileDialog
            SFileDialog.Filter = "CSV Files (*.CSV)|*.CSV|All Files (*.*)|*.*"
            SFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            If SFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DownloadFile = CMBType.Text
                Select Case DownloadFile
                    Case "Contractors"
                        If Not System.IO.File.Exists(Application.StartupPath & "\Contractors.csv") Then
                            MsgBox(clsFuncObj.GetErrorMsg("E217"), vbInformation, Me.Text)
                            Exit Sub
                        End If
                        ' With overwrite False, File.Copy throws when the chosen file already
                        ' exists. The Catch below shows that message and nothing is replaced.
                        System.IO.File.Copy(Application.StartupPath & "\Contractors.csv", SFileDialog.FileName, False)
                    Case "Associates"
                        If Not System.IO.File.Exists(Application.StartupPath & "\Associates.csv") Then
                            MsgBox(clsFuncObj.GetErrorMsg("E217"), vbInformation, Me.Text)
                            Exit Sub
                        End If
                        System.IO.File.Copy(Application.StartupPath & "\Associates.csv", SFileDialog.FileName, False)
                    Case "Users"
                        If Not System.IO.File.Exists(Application.StartupPath & "\Users.csv") Then
                            MsgBox(clsFuncObj.GetErrorMsg("E217"), vbInformation, Me.Text)
                            Exit Sub
                        End If
                        System.IO.File.Copy(Application.StartupPath & "\Users.csv", SFileDialog.FileName, False)
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the notes for the chosen type, with lblPadding numbering each note line beside
    ''' lblNotes. The empty lines in the numbering line up with notes that wrap onto a second line,
    ''' so the two labels must change together.
    ''' </summary>
    Private Sub CMBType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMBType.SelectedIndexChanged
        Select Case CMBType.Text
            Case "<Select>"
                lblNotes.Text = ""
                LblNote.Visible = False
                lblPadding.Visible = False
            Case "Contractors"
                lblNotes.Text = ContractorNotes
                lblPadding.Text = "1." & vbCrLf & "2." & vbCrLf & vbCrLf & "3." & vbCrLf & "4." & vbCrLf & "5."
                LblNote.Visible = True
                lblPadding.Visible = True
            Case "Associates"
                lblNotes.Text = AssociatesNotes
                lblPadding.Text = "1." & vbCrLf & "2." & vbCrLf & "3." & vbCrLf & vbCrLf & "4." & vbCrLf & "5." & vbCrLf & "6."
                LblNote.Visible = True
                lblPadding.Visible = True
            Case "Users"
                lblNotes.Text = UserNotes
                lblPadding.Text = "1." & vbCrLf & "2." & vbCrLf & "3." & vbCrLf & "4." & vbCrLf & "5." & vbCrLf & "6." & vbCrLf & "7." & vbCrLf & "8."
                LblNote.Visible = True

                lblPadding.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Writes the log box as plain text, so the file holds exactly the lines shown, one per
    ''' WriteIntoRichTextBox call.
    ''' </summary>
    Private Sub BtnSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveLog.Click
        Dim SFileDialog As New SaveFileDialog
        SFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        SFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        If SFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RTBImportUser.SaveFile(SFileDialog.FileName, RichTextBoxStreamType.PlainText)
        End If
    End Sub


    Private Sub frm_importUtility_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selects the placeholder item, so both btnSave_Click and btnDownload_Click reject a click
        ' until a real type is picked.
        CMBType.Text = "<Select>"
    End Sub
#End Region
End Class
