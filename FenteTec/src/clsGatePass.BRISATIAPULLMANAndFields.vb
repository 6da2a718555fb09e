Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class clsGatePass

    ''' <summary>
    ''' The values match the FieldID keys of TBL_GatePassFields and TBL_GatePassFieldsList, as
    ''' the print routines pass them to PrintField, so renumbering an entry breaks the lookup of
    ''' its label and visibility.
    ''' </summary>
    Private Enum Fields
        GatePassNo = 1
        TokenNo = 2
        IssueDate = 3
        PersonName = 4
        Organization = 5
        Address = 6
        Telephone = 7
        Vehicle = 8
        VisitType = 9
        Purpose = 10
        Accompany = 11
        ToMeet = 12
        Department = 13
        Material = 14
        Sign = 15
        Visitorsign = 16
        Instruct = 17
        DtTimeOut = 18
        VisitorPhoto = 19
        TimeIn = 20
        TimeOut = 21
        Barcode = 22
        ExpDuration = 23
        DriverName = 24
        CleanerName = 25
        PartyName = 26
        EntryDate = 27
        EntryTime = 28
        DCNo = 29
        DCDate = 30
        WtBridgeNo = 31
        VehicleRegNo = 32
        OffLoadingPoint = 33
        ISONo = 34
        MeetingLocation = 35
        Remarks = 36
        City = 37
        ContactNo = 38
        Unit = 39
    End Enum

    ''' <summary>
    ''' Selects the drawing branch in PrintField. fSTRING draws at a point with no wrapping.
    ''' cSTRING draws wrapped inside a width-by-height box and may swap in configured content
    ''' text.
    ''' </summary>
    Private Enum FieldType
        fSTRING = 1
        fIMAGE = 2
        fBARCODE = 3
        cSTRING = 4
    End Enum

    ''' <summary>
    ''' Draws one pass, for gate pass row intRowid, onto the page in e, using the label and
    ''' visibility settings stored for layout FormatId. Rows sit 15 units apart. Labels go at x
    ''' 2, colons at x 95 and values at x 100. A horizontal rule across the full 340-unit width
    ''' closes each block.
    ''' </summary>
    Public Sub Print_BRISATIA_PULLMAN(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        '******************************************************************
        '* Purpose : To print the Details on  PULLMAN on half A4 pad.
        '******************************************************************
        Dim ErrMsg As String = ""
        Dim oFont As New Font("Arial", 8, FontStyle.Regular)
        Dim oFontS As New Font("Arial", 7, FontStyle.Regular)
        Dim PageUpMargin As Integer = 5
        Dim PageLeftMargin As Integer = 0
        ' 394 minus two 5-unit margins gives 384.
        Dim PrintHeight As Integer = 394 - 2 * PageUpMargin
        ' With a zero left margin this is 340, so the rules run from 0 to 340 and the photo's
        ' left edge lands at 340 - 100 - 1 = 239.
        Dim PrintWidth As Integer = 340 - 2 * PageLeftMargin
        Dim YPlus As Integer = 15
        ' This starting value is overwritten to 50 (margin 5 plus 45) before anything is
        ' drawn.
        Dim YStart As Integer = 20
        Dim PrintedWidth As Integer = 100
        Dim PrintedHeight As Integer = 100
        Dim dv As New DataView
        Dim sf As New StringFormat
        Dim sf_RightAlign As New StringFormat
        ' sf centres text on the x given, for the designation line under the host's name.
        ' sf_RightAlign makes the x given the right edge of the text, for the signature
        ' captions.
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center
        sf_RightAlign.Alignment = StringAlignment.Far
        Dim StrQry As String = ""
        Try
            ' tbl_Parameters is listed without a join condition, so each pass row repeats once
            ' per parameter row and only the first is drawn. The left joins keep the pass even
            ' when the visitor, company, address or host is missing; those columns then come
            ' back DBNull, except Department, which Isnull turns into an empty string.
            StrQry = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf _
                    & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                    & "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf _
                    & ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                    & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                    & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf _
                    & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf _
                    & "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf _
                    & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                    & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
                    & "Where TR.GatepassID = " & intRowid
            ' Only the first table of the result set is read, and every field below reads from
            ' its first row, dv(0).
            dv = clsFuncObj.GetDataset(StrQry).Tables(0).DefaultView

            ' A missing pass row throws nothing; it only writes an error-log entry, so the
            ' page comes out blank.
            If dv.Table.Rows.Count > 0 Then

                'GatepassID
                YStart = PageUpMargin + 45
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart)
                ' The pass number is "P", the row id, " - " and the issued number; for id 42
                ' and issued number 7 this prints "P42 - 7". Its label comes from field 1's
                ' settings.
                PrintField(FormatId, Fields.GatePassNo, FieldType.fSTRING, "P" & dv(0)("GatepassID").ToString & " - " & dv(0)("IssuedPassNo").ToString, New Font(oFont, FontStyle.Bold), e, PageLeftMargin + 2, YStart, PageLeftMargin + 100, YStart, 0, 0, True, False)
                'Gate pass Date
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 210, YStart)
                ' CDate throws when IssDate is DBNull; the catch below then reports and logs
                ' the failure and the rest of the page is not drawn.
                PrintField(FormatId, Fields.IssueDate, FieldType.fSTRING, Format(CDate(dv(0)("IssDate")), "dd/MM/yyyy"), New Font(oFont, FontStyle.Bold), e, PageLeftMargin + 160, YStart, PageLeftMargin + 215, YStart, 0, 0, True, False)
                ' The rule sits one row below the header line, at y 50 + 15 = 65.
                e.Graphics.DrawLine(New Pen(Brushes.Black), PageLeftMargin, YStart + 1 * YPlus, PageLeftMargin + PrintWidth, YStart + 1 * YPlus)

                'Person Name
                YStart = YStart + 1 * YPlus + 3
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart)
                ' cSTRING boxes are 125 wide starting at x 100, so wrapped text ends at 225,
                ' left of the photo at x 239.
                PrintField(FormatId, Fields.PersonName, FieldType.cSTRING, dv(0)("VisitorName").ToString, New Font(oFont, FontStyle.Bold), e, PageLeftMargin + 2, YStart, PageLeftMargin + 100, YStart, 125, 12, True, False)
                If Not IsDBNull(dv(0)("VisitorPhoto")) Then
                    Dim arrImage() As Byte = dv(0)("VisitorPhoto")
                    Dim mstream As New System.IO.MemoryStream(arrImage)
                    ' The photo is drawn at (239, 70) and stretched to 100 by 100 whatever its
                    ' aspect ratio. It spans the name, organization and address rows.
                    Dim imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                    PrintField(FormatId, Fields.VisitorPhoto, FieldType.fIMAGE, imgPhoto, oFont, e, PageLeftMargin + PrintWidth - PrintedWidth - 1, YStart + 2, PageLeftMargin + PrintWidth - PrintedWidth - 2, YStart + 2, PrintedWidth, PrintedHeight, False)
                    imgPhoto.Dispose()
                    ' The stream is closed only after PrintField has drawn the image, since an
                    ' image created from a stream needs that stream open while it is used.
                    mstream.Close()
                End If
                'Organization Name
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart + 1 * YPlus)
                PrintField(FormatId, Fields.Organization, FieldType.cSTRING, dv(0)("Organization").ToString, New Font(oFont, FontStyle.Bold), e, PageLeftMargin + 2, YStart + 1 * YPlus, PageLeftMargin + 100, YStart + 1 * YPlus, 125, 12, True, False)
                'Address
                Dim strCity As String = ""
                ' The comma separator is used only when both parts are present. "Street 1" and
                ' "CityA" give "Street 1, CityA"; an empty city leaves "Street 1 " with a
                ' trailing space.
                strCity = IIf(dv(0)("Address").ToString <> "" And dv(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart + 2 * YPlus)
                ' The 55-unit-tall box lets the address wrap over several lines, from y 98
                ' down to 153, where the next block starts.
                PrintField(FormatId, Fields.Address, FieldType.cSTRING, dv(0)("Address").ToString + strCity + dv(0)("City").ToString, oFont, e, PageLeftMargin + 2, YStart + 2 * YPlus, PageLeftMargin + 100, YStart + 2 * YPlus, 125, 55, True, False)
                'Conatct No
                YStart = YStart + 3 * YPlus + 40
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart)
                ' FType 1 is the same as fSTRING.
                PrintField(FormatId, Fields.Telephone, 1, dv(0)("ExtCompanyPhone").ToString, oFont, e, PageLeftMargin + 2, YStart, PageLeftMargin + 100, YStart, 0, 0, True, False)
                'Visitor Type
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart + 1 * YPlus)
                PrintField(FormatId, Fields.VisitType, FieldType.fSTRING, dv(0)("VisitType").ToString, oFont, e, PageLeftMargin + 2, YStart + 1 * YPlus, PageLeftMargin + 100, YStart + 1 * YPlus, 0, 0, True, False)
                e.Graphics.DrawLine(New Pen(Brushes.Black), PageLeftMargin, YStart + 2 * YPlus, PageLeftMargin + PrintWidth, YStart + 2 * YPlus)

                'Employee Name
                YStart = YStart + 2 * YPlus + 3
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart)
                PrintField(FormatId, Fields.ToMeet, FieldType.fSTRING, dv(0)("EmpToMeet").ToString, New Font(oFont, FontStyle.Bold), e, PageLeftMargin + 2, YStart, PageLeftMargin + 100, YStart, 0, 0, True, False)
                'Department
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart + 1 * YPlus)
                ' Department cannot be DBNull here because the query wraps it in Isnull.
                PrintField(FormatId, Fields.Department, FieldType.fSTRING, dv(0)("Department"), oFont, e, PageLeftMargin + 2, YStart + 1 * YPlus, PageLeftMargin + 100, YStart + 1 * YPlus, 0, 0, True, False)
                'Purpose
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart + 2 * YPlus)
                PrintField(FormatId, Fields.Purpose, FieldType.fSTRING, dv(0)("Purpose").ToString, oFont, e, PageLeftMargin + 2, YStart + 2 * YPlus, PageLeftMargin + 100, YStart + 2 * YPlus, 0, 0, True, False)

                'Pass Validity Upto
                e.Graphics.DrawString("Pass Validity", oFont, Brushes.Black, PageLeftMargin + 2, YStart + 3 * YPlus)
                e.Graphics.DrawString(":", oFont, Brushes.Black, PageLeftMargin + 95, YStart + 3 * YPlus)
                ' This line reuses field 3, the issue-date setting, so hiding the issue date
                ' also hides the validity range. PLbl is False, so only the fixed "Pass
                ' Validity" caption drawn just above labels it.
                PrintField(FormatId, 3, FieldType.fSTRING, "From " & Format(dv(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(dv(0)("ValidUpto"), "dd/MM/yyyy"), oFont, e, PageLeftMargin + 2, YStart + 3 * YPlus, PageLeftMargin + 100, YStart + 3 * YPlus, 0, 0, False, False)
                e.Graphics.DrawLine(New Pen(Brushes.Black), PageLeftMargin, YStart + 4 * YPlus, PageLeftMargin + PrintWidth, YStart + 4 * YPlus)

                '************************** Footer Start ************************

                YStart = YStart + 4 * YPlus + 10
                ' PLbl is False, so only the text is drawn, at y YStart + 15 - 7. That keeps
                ' it on one baseline with the two right-aligned captions that follow.
                PrintField(FormatId, 15, FieldType.fSTRING, "(Visitor Sign.)", oFont, e, PageLeftMargin + 2, YStart + YPlus, PageLeftMargin + 2, YStart + YPlus - 7, 0, 0, False, False)
                ' The right edge sits at 340 / 2 + 45 = 215.
                e.Graphics.DrawString("(" & dv(0)("EmpToMeet") & ")", oFont, Brushes.Black, PageLeftMargin + PrintWidth / 2 + 45, YStart + YPlus - 7, sf_RightAlign)
                e.Graphics.DrawString("(Security Sign.)", oFont, Brushes.Black, PageLeftMargin + PrintWidth - 5, YStart + YPlus - 7, sf_RightAlign)

                ' The text is centred at x 168. With a designation it prints "Designation ,
                ' Department"; without one, only the department.
                e.Graphics.DrawString(IIf(IsDBNull(dv(0)("Designation")), "", dv(0)("Designation") & " , ") & dv(0)("Department"), oFontS, Brushes.Black, PageLeftMargin + PrintWidth / 2 - 2, YStart + YPlus + 3, sf)
                e.Graphics.DrawLine(New Pen(Brushes.Black), PageLeftMargin, YStart + 2 * YPlus, PageLeftMargin + PrintWidth, YStart + 2 * YPlus)

                YStart = YStart + 2 * YPlus + 5
                Dim strGPNumber As String = dv(0)("GatepassID").ToString
                ' The id is zero-padded to five digits, so id 42 with issued number 7 becomes
                ' "*P00042 - 7*". The asterisks are the start and stop characters the 3 of 9
                ' barcode font expects. Ids longer than five digits are kept whole.
                strGPNumber = "*" & "P" & strGPNumber.PadLeft(5, "0") & " - " & dv(0)("IssuedPassNo").ToString & "*"
                ' The barcode starts at x 340 / 2 - 90 = 80. The Arial font passed here is not
                ' used, because the barcode branch draws with bcFont.
                PrintField(FormatId, Fields.Barcode, FieldType.fBARCODE, strGPNumber, New Font("Arial", 7, FontStyle.Regular), e, PageLeftMargin + 2, YStart, PageLeftMargin + (PrintWidth / 2 - 90), YStart, 0, 0, False, True)
                dv.Dispose()

            Else
                ' The values are positional, so they must follow the column order of
                ' tbl_ErrorLog. The last value is the first address the DNS lookup returns for
                ' this machine.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they do not end the
            ' SQL string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
        End Try
    End Sub

    ''' <summary>
    ''' GPID receives the layout id, not a pass id. Settings come from TBL_GatePassFields keyed
    ''' by that id and FID, with defaults taken from TBL_GatePassFieldsList. If the field's
    ''' PrintField flag is off, nothing is drawn, not even the label. Each call runs up to five
    ''' lookups.
    ''' </summary>
    Private Sub PrintField(ByVal GPID As Integer, ByVal FID As Integer, _
                           ByVal FType As Integer, ByVal FieldVal As Object, _
                           ByVal Font As Font, ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                           ByVal LblX As Integer, ByVal LblY As Integer, _
                           ByVal PrintX As Integer, ByVal PrintY As Integer, _
                           Optional ByVal PrintW As Integer = 0, _
                           Optional ByVal PrintH As Integer = 0, _
                           Optional ByVal PLbl As Boolean = True, _
                           Optional ByVal LblBold As Boolean = True, _
                           Optional ByVal fLabel As StringFormatFlags = Nothing, _
                           Optional ByVal fField As StringFormatFlags = Nothing)

        '*********************************************************
        'Inputs: GPID - Gate Pass ID 
        'FID - Field ID
        'FType - Field Type 
        '1. fSTRING - String with highbit font
        '2. fIMAGE - Image
        '3. fBARCODE - Bar Code 
        'FieldVal - Field value
        'Font - Label Font
        'e - Printing event
        'LblX, LblY - Label Position on Page
        'PrintX, PrintY - Print Position on Page
        'PrintW, PrintH - Print Width and Height at that print area
        'PLbl - Boolean variable to decide printing of Label
        '*********************************************************

        Dim Lbl As String = ""
        Dim bContent As Boolean
        Dim isContent As String = ""

        Dim PrintFld As Boolean
        Dim PrintLbl As Boolean
        Dim sf_LineAlignment As New StringFormat

        ' A flags argument left at Nothing means zero, so the default StringFormat flags are
        ' kept.
        If fLabel <> Nothing Then sf_LineAlignment.FormatFlags = fLabel

        Dim sf_LineAlignmentg As New StringFormat
        If fField <> Nothing Then sf_LineAlignmentg.FormatFlags = fField
        PrintFld = CBool(clsFuncObj.FindFieldValue("Select PrintField From TBL_GatePassFields Where GatepassID=" & GPID & " And FieldID=" & FID, "PrintField"))
        If PrintFld Then
            PrintLbl = CBool(clsFuncObj.FindFieldValue("Select PrintLabel From TBL_GatePassFields Where GatepassID=" & GPID & " And FieldID=" & FID, "PrintLabel"))
            ' The caller can suppress a label the database enables, but it cannot force one
            ' on.
            If Not PLbl Then PrintLbl = False
            If PrintLbl Then
                Lbl = clsFuncObj.FindFieldValue("Select ModifiedLabel From TBL_GatePassFields Where GatepassID=" & GPID & " And FieldID=" & FID, "modifiedLabel")
                ' A blank per-layout label falls back to the field's default label.
                If Trim(Lbl) = "" Then Lbl = clsFuncObj.FindFieldValue("Select Label From TBL_GatePassFieldsList Where FieldID=" & FID, "Label")
                If LblBold Then
                    ' The label font is derived from the passed font, restyled to bold or
                    ' regular as LblBold says.
                    e.Graphics.DrawString(Lbl, (New Font(Font, FontStyle.Bold)), Brushes.Black, LblX, LblY, sf_LineAlignment)
                Else
                    e.Graphics.DrawString(Lbl, (New Font(Font, FontStyle.Regular)), Brushes.Black, LblX, LblY, sf_LineAlignment)
                End If
            End If
            Select Case FType
                Case FieldType.fSTRING 'Printing String
                    e.Graphics.DrawString(FieldVal, (Font), Brushes.Black, PrintX, PrintY, sf_LineAlignmentg)
                Case FieldType.fBARCODE 'Printing Bar Code
                    If bcFont Is Nothing Then
                        bcFont = New Font("Free 3 of 9 Extended", 28, FontStyle.Regular)
                    End If
                    e.Graphics.DrawString(FieldVal, bcFont, Brushes.Black, PrintX, PrintY)
                Case FieldType.fIMAGE 'Printing Image i.e. Logo
                    ' The image is stretched to exactly PrintW by PrintH.
                    e.Graphics.DrawImage(FieldVal, PrintX, PrintY, PrintW, PrintH)
                Case FieldType.cSTRING
                    ' When the field list marks the field as content, configured text replaces
                    ' the passed value. The per-layout ModifiedContent wins, then the default
                    ' ContentDesc. If both are blank, the data value is kept.
                    bContent = CBool(clsFuncObj.FindFieldValue("Select Content From TBL_GatePassFieldsList Where FieldID=" & FID, "Content"))
                    'If True then get the content form the database and print
                    If bContent Then
                        isContent = clsFuncObj.FindFieldValue("Select ModifiedContent From TBL_GatePassFields Where GatepassID=" & GPID & " And FieldID=" & FID, "ModifiedContent")

                        If Trim(isContent) = "" Then isContent = clsFuncObj.FindFieldValue("Select ContentDesc From TBL_GatePassFieldsList Where FieldID=" & FID, "ContentDesc")
                        If Trim(isContent) <> "" Then FieldVal = isContent
                    End If

                    ' Text wraps within the box and is clipped at its height. A 125 by 12 box
                    ' shows one line of the 8-point font, while the address box of height 55
                    ' shows several.
                    e.Graphics.DrawString(FieldVal, Font, Brushes.Black, New RectangleF(PrintX, PrintY, PrintW, PrintH), sf_LineAlignmentg)
            End Select
        End If
    End Sub

    Public Sub SetDefaultFormat(ByVal GPID As Integer)
        ' A single update sets the flag to 1 on the chosen format and to 0 on every other row,
        ' so only one format stays default. An id that matches no row clears them all. Zero is
        ' ignored.
        If GPID <> 0 Then clsProcObj.ExecuteSQL("Update TBL_GatePass Set IsDefaultFormat=(Case When GatePassID=" & GPID & " Then 1 Else 0 End)")
    End Sub

    ''' <summary>
    ''' Adds an "HH:MM:SS" duration to mDateTime and returns the result as 12-hour time. Seconds
    ''' are ignored, and a string without three parts adds nothing. For example, 9:30 AM plus
    ''' "02:45:00" adds 165 minutes and returns "12:15 PM". Non-numeric parts count as 0 through
    ''' Val. Any exception returns "00:00:00".
    ''' </summary>
    Private Function SplitTime(ByVal mDateTime As DateTime, ByVal mADDTime As String) As String
        Dim strSplitTime As String = "00:00:00"
        Dim mArrTime() As String
        Dim mHours As Integer, mMinutes As Integer
        Dim minCount As Integer = 0
        Try
            If mADDTime <> "" Then
                mArrTime = mADDTime.Split(CType(":", Char))
                If mArrTime.Length = 3 Then
                    mHours = CInt(Val(mArrTime(0).PadLeft(2, "0")))
                    mMinutes = CInt(Val(mArrTime(1).PadLeft(2, "0")))
                    minCount = mHours * 60 + mMinutes
                End If
            End If
            Dim dtNew As DateTime
            dtNew = mDateTime.AddMinutes(minCount)
            strSplitTime = dtNew.ToString("hh:mm tt")
        Catch ex As Exception
        End Try
        Return strSplitTime
    End Function

    ''' <summary>
    ''' Returns the category name for the current site id, or an empty string when no row is
    ''' found or the query fails.
    ''' </summary>
    Private Function GetSiteName() As String
        Dim sSiteName As Object = ""
        Dim strQuery As String = ""
        Dim ds As New DataSet
        Try
            strQuery = "Select CategoryName from TBL_Categories where CategoryID = " & GI_SiteID
            ds = SqlHelper.ExecuteDataset(Cnn, CommandType.Text, strQuery)

            If Not ds Is Nothing Then
                If ds.Tables.Count > 0 Then
                    If ds.Tables(0).Rows.Count > 0 Then

                        sSiteName = ds.Tables(0).Rows(0)(0)

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return sSiteName
    End Function

    ''' <summary>
    ''' Returns the current user's department name and full name joined by "|". A user with no
    ''' department gives "|" followed by the name, and an unknown user or a failed query gives
    ''' an empty string.
    ''' </summary>
    Private Function GetOfficeerType() As String
        Dim strType As Object = ""
        Dim strQuery As String = ""
        Dim ds As New DataSet
        Try
            strQuery = " Select EmpFullName,CategoryName from (Select * from dbo.TBL_Users) as A  left join (Select * from tbl_Categories) as B On A.DepartmentId = B.CategoryID " & _
                       " where Userid  = " & myUserId
            ds = SqlHelper.ExecuteDataset(Cnn, CommandType.Text, strQuery)

            If Not ds Is Nothing Then
                If ds.Tables.Count > 0 Then
                    If ds.Tables(0).Rows.Count > 0 Then

                        strType = ds.Tables(0).Rows(0)("CategoryName").ToString & "|" & ds.Tables(0).Rows(0)("EmpFullName").ToString

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return strType
    End Function

End Class
