Imports System.Drawing.Printing

Partial Public Class clsGatePass

#Region "Print Gate Pass Header PELNEREX.A6.PRE"

    ''' <summary>
    ''' Draws the shorter gate-pass layout onto the page in e for the transaction whose TranId
    ''' is intRowid. It reads one joined row for the visit. It then hands each value, with GPID
    ''' and a field number, to PrintField: the photo first, then token, date and time, visitor,
    ''' host, visit and material rows, then a padded id string and two signature captions. A
    ''' missing row or any exception is written to tbl_ErrorLog instead.
    ''' </summary>
    Private Sub PrintShortGPPelnerex_A6_Pre(ByVal intRowid As Int32, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        Dim VCardImgData As Byte()
        Dim PStrFormat As StringFormat

        Dim sCommand As String
        Dim PDt As DataTable
        Dim sTemp As String = ""

        Dim PFont As Font
        ' Shared base font; the bold labels and regular values below are new Font copies of it
        ' at 8.5 point.
        PFont = New Font("Arial", 8.5, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Dim BLeftMargin As Integer = 5
        Dim BRightMargin As Integer = 5

        ' TSBorder places the photo: its x is BLeftMargin + TSBorder - PWidth - 5, so 5 + 400
        ' - 75 - 5 = 325.
        Dim TSBorder As Integer = 400
        Dim BSBorder As Integer = 560

        Dim LineCount As Integer = 12
        ' LineY and LineX both start at 98 and are the base of the two y values passed to
        ' PrintField. Most rows step by 17, so the token row is at 98, TranId at 115 and name
        ' at 132, down to 98 + 230 = 328 for the material row.
        Dim LineY As Integer = 98
        Dim LineX As Integer = 98

        ' Photo box is 75 by 75, passed to PrintField as the size for field 19.
        Dim PWidth As Short = 75
        Dim PHeight As Short = 75
        PStrFormat = New StringFormat()
        PStrFormat.LineAlignment = StringAlignment.Near
        PStrFormat.Alignment = StringAlignment.Center

        Dim TmpStrFormat As New StringFormat
        TmpStrFormat.Alignment = StringAlignment.Far


        sCommand = ""
        Try
            ' Left joins tie the transaction to its visitor, company address, sub-record, host
            ' user and category lookups, so a missing lookup yields nulls rather than dropping
            ' the row. tbl_Parameters is listed with a comma and is therefore cross-joined,
            ' adding the company logo, name, address and instructions to every row. Convert
            ' with style 103 reads VisitDate as dd/mm/yyyy and returns it as dd/mm/yyyy text,
            ' and ISNULL turns a missing department or meeting location into an empty string.
            sCommand = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,Convert(Varchar,Convert(Datetime,TR.VisitDate,103),103) AS VisitDate,TR.InTime,TR.VisitTime," &
                        "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " &
                "AD.ExtCompanyPhone as ContactNo, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " &
                        "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " &
                        "   , remarks From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type'" &
                      "  left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " &
                      "  left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " &
                      "  left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " &
                      "  left join tbl_Transactionsub TS on TR.TranId = TS.TranId " &
                      " Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " &
                       " left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " &
                       "  left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " &
                       "  where TR.TranId=" & intRowid

            ' Only the first table of the returned set is used.
            PDt = clsFuncObj.GetDataset(sCommand).Tables(0)

            ' At least one row is required to print, and only the first row is used; for
            ' example, two rows in tbl_Parameters double the result through the cross join.
            If PDt.Rows.Count >= 1 Then

                ' A null photo is skipped and the text fields still print. The image bytes are
                ' wrapped in a MemoryStream for Image.FromStream, and the stream is closed
                ' after PrintField returns.
                If IsDBNull(PDt.Rows(0)("VisitorPhoto")) = False Then
                    VCardImgData = PDt.Rows(0)("VisitorPhoto")
                    Dim MStr As New System.IO.MemoryStream(VCardImgData)
                    Using imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(MStr)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, PFont, e, BLeftMargin + TSBorder - PWidth - 5, LineY + 2, BLeftMargin + 290, 10, PWidth, PHeight, False, True, 0, 0)
                    End Using
                    MStr.Close()
                End If

                'code to print all fields
                PrintField(GPID, Fields.TokenNo, 1, ": " & PDt.Rows(0)("TokenNo").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 0, BLeftMargin + 100, LineX + 0, 0, 0, True, True, 0, 0)  'token

                ' Each value is prefixed with ": " so it reads after its label. ToString turns
                ' DBNull from an unmatched left join into an empty string, leaving just the ":
                ' ".
                PrintField(GPID, Fields.IssueDate, 1, ": " & PDt.Rows(0)("VisitDate").ToString(), New Font(PFont, FontStyle.Regular), e, BLeftMargin + 230, LineY + 0, BLeftMargin + 290, LineX + 0, 0, 0, True, True, 0, 0)  'Date of Visit
                PrintField(GPID, Fields.TimeIn, 1, ": " & PDt.Rows(0)("InTime").ToString(), New Font(PFont, FontStyle.Regular), e, BLeftMargin + 230, LineY + 17, BLeftMargin + 290, LineX + 17, 0, 0, True, True, 0, 0)  'Time in
                PrintField(GPID, Fields.GatePassNo, 1, ": " & PDt.Rows(0)("TranId").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 17, BLeftMargin + 100, LineX + 17, 0, 0, True, True, 0, 0)

                ' The label and its value share field number 4, as Time, Equipment and Time
                ' out below share their numbers with their values.
                PrintField(GPID, Fields.PersonName, 1, "Name ", New Font(PFont, FontStyle.Bold), e, BLeftMargin, LineY + 40, BLeftMargin, LineX + 34, 0, 0, False, False, 0, 0)  'Name 
                PrintField(GPID, Fields.PersonName, 1, ": " & PDt.Rows(0)("VisitorName").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 34, BLeftMargin + 100, LineX + 34, 0, 0, False, True, 0, 0)  'Name 
                ' The company name, address, department, vehicle and material calls pass a
                ' nonzero width and height (190 by 15 here); the other values pass 0, 0.
                PrintField(GPID, Fields.Organization, 1, ": " & PDt.Rows(0)("Organization").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 51, BLeftMargin + 100, LineX + 51, 190, 15, True, True, 0, 0)  'Company Name
                PrintField(GPID, Fields.Address, 4, ": " & PDt.Rows(0)("Address").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 68, BLeftMargin + 100, LineX + 68, 248, 15, True, True, 0, 0)  'Address
                PrintField(GPID, Fields.City, 1, ": " & PDt.Rows(0)("City").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 85, BLeftMargin + 100, LineX + 85, 0, 0, True, True, 0, 0)  'City
                PrintField(GPID, Fields.ContactNo, 1, ": " & PDt.Rows(0)("ContactNo").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 102, BLeftMargin + 100, LineX + 102, 0, 0, True, True, 0, 0)  'Contact No

                PrintField(GPID, Fields.ToMeet, 1, ": " & PDt.Rows(0)("EmpToMeet").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 119, BLeftMargin + 100, LineX + 119, 0, 0, True, True, 0, 0)  'Host Name
                PrintField(GPID, Fields.MeetingLocation, 1, ": " & PDt.Rows(0)("MeetingLocation").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 136, BLeftMargin + 100, LineX + 136, 0, 0, True, True, 0, 0)  'MeetingLocation

                PrintField(GPID, 23, 1, "Time ", New Font(PFont, FontStyle.Bold), e, BLeftMargin + 250, LineY + 168, BLeftMargin + 250, LineX + 196, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.ExpDuration, 1, ": " & PDt.Rows(0)("ExpectedDuration").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 120, BLeftMargin + 290, LineX + 196, 0, 0, False, True, 0, 0)  'Expected Duration

                PrintField(GPID, Fields.VisitType, 1, ": " & PDt.Rows(0)("VisitType").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 162, BLeftMargin + 100, LineX + 162, 0, 0, True, True, 0, 0)  'Visit Type
                PrintField(GPID, Fields.Purpose, 1, ": " & PDt.Rows(0)("Purpose").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 179, BLeftMargin + 100, LineX + 179, 0, 0, True, True, 0, 0)  'Purpose of Visit
                PrintField(GPID, Fields.Department, 4, ": " & PDt.Rows(0)("Department").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 196, BLeftMargin + 100, LineX + 196, 120, 15, True, True, 0, 0)  'Department

                PrintField(GPID, Fields.Vehicle, 4, ": " & PDt.Rows(0)("VehicleDetails").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 213, BLeftMargin + 100, LineX + 213, 130, 15, True, True, 0, 0) 'Vehicle Footer
                PrintField(GPID, Fields.Material, 1, "Equipment ", New Font(PFont, FontStyle.Bold), e, BLeftMargin, LineY + 202, BLeftMargin, LineX + 230, 0, 0, False, False, 0, 0)   'Material Footer
                PrintField(GPID, Fields.Material, 4, ": " & PDt.Rows(0)("MaterialWithVisitor").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin + 10, LineY + 230, BLeftMargin + 100, LineX + 230, 340, 15, False, True, 0, 0)  'Material Footer

                ' The Time out label and its ": " are printed with no data value after them.
                PrintField(GPID, 20, 1, "Time out", New Font(PFont, FontStyle.Bold), e, BLeftMargin, LineY + 230, BLeftMargin + 235, LineX + 213, 0, 0, False, False, 0, 0)
                PrintField(GPID, 20, 1, ": ", New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 230, BLeftMargin + 290, LineX + 213, 0, 0, False, False, 0, 0)

                sTemp = PDt.Rows(0)("TranId").ToString
                ' Left-pads TranId with zeros to six characters. For TranId 123, Len is 3, Mid
                ' takes 3 zeros and the result is *000123*. An id of six or
                ' more digits gets no zeros.
                sTemp = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(sTemp))) & sTemp & "*"

                ' Field 22 is drawn with its own 7-point bold Arial instead of PFont.
                PrintField(GPID, Fields.Barcode, 3, sTemp, New Font("Arial", 7, FontStyle.Bold), e, BLeftMargin, LineY + 250, BLeftMargin + 10, LineX + 250, 0, 0, False, True, 0, 0)
                ' The signature captions are drawn straight onto the page graphics, not
                ' through PrintField. Both sit at y = LineX + 320 = 418, the visitor's at x 5
                ' and the host's at x 235.
                e.Graphics.DrawString("Visitor's Signature", New Font(PFont, FontStyle.Regular), Brushes.Black, BLeftMargin, LineX + 320)

                ' The host name is printed again at LineX + 305, above the host's signature
                ' caption, without the ": " prefix.
                PrintField(GPID, Fields.ToMeet, 1, PDt.Rows(0)("EmpToMeet").ToString, New Font(PFont, FontStyle.Regular), e, BLeftMargin, LineY + 102, BLeftMargin + 210, LineX + 305, 0, 0, False, True, 0, 0)
                e.Graphics.DrawString("Signature", New Font(PFont, FontStyle.Regular), Brushes.Black, BLeftMargin + 230, LineX + 320)


            ElseIf PDt.Rows.Count < 1 Then
                ' Zero rows logs a fixed message with the server time, user id, transaction id
                ' and the first address found for this machine's host name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch Ex As Exception
            ' The message box is modal, so the log insert runs only after the user dismisses
            ' it.
            MsgBox(Ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside the
            ' SQL string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(Ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(Ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Draws a 3x2-inch visitor pass for transaction intRowid directly with Graphics calls. It
    ''' draws a bordered box, then the logo and company header with a rule under it. Six
    ''' labelled rows follow on the left, with the visitor photo on the right.
    ''' </summary>
    Public Sub Print_EI1_MGR_3X2inch(ByVal intRowid As Int32, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        Dim sTemp As String = ""
        Dim PFont, PFont1 As System.Drawing.Font
        Dim PFontHdr As System.Drawing.Font
        Dim PFontDtl, PFontFtr, PFontHost As System.Drawing.Font
        Dim PStrFormat As StringFormat
        Dim TmpStrFormat As StringFormat
        Dim sCommand As String

        ' The detail fonts are all 8-point regular Arial; the header font is 10-point bold.
        PFont = New Font("Arial", 8, FontStyle.Regular)
        PFont1 = New Font("Arial", 8, FontStyle.Regular)


        PFontDtl = New Font("Arial", 8, FontStyle.Regular)
        PFontHost = New Font("Arial", 8, FontStyle.Regular)

        PFontHdr = New Font("Arial", 10, FontStyle.Bold)
        PFontFtr = New Font("Arial", 7, FontStyle.Regular)

        Dim LeftMargin As Integer = 0
        Dim TopMargin As Integer = 0
        Dim ColHgt As Single = 0.0
        Dim rowHgt As Single = 0.0
        Dim CurY As Single = 0.0
        Dim CurX As Single = 0.0

        ' The card outline is BWidth by BHeight from the top-left corner, and every position
        ' below stays inside it. For example, the photo's right edge is 241.888 + 60.472 =
        ' 302.36, under 306.
        Dim BWidth As Integer = 306
        Dim BHeight As Integer = 212
        Dim PWidth As Short = 95
        Dim PHeight As Short = 100

        ' LineCount is the row step: each detail row moves CurY down by 20.
        Dim LineCount As Integer = 20

        Dim DPICard As New DataView()

        ' The border is drawn before the query, so it appears even when no row is found or the
        ' query fails.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), LeftMargin, TopMargin, BWidth, BHeight)

        PStrFormat = New StringFormat()
        PStrFormat.LineAlignment = StringAlignment.Near
        PStrFormat.Alignment = StringAlignment.Center

        TmpStrFormat = New StringFormat
        TmpStrFormat.Alignment = StringAlignment.Far


        sCommand = ""
        Dim sTempName As String = ""
        ' TmpCount is the x where values start after their ": ", and TmpCount1 is the x of the
        ' VisitorPass caption.
        Dim TmpCount As Integer = 90
        Dim TmpCount1 As Integer = 240
        Try
            ' Uses the same joins as the short layout, plus the host's extension and
            ' designation. VisitDate comes back in its stored form and is parsed on the
            ' client. The ExtCompanyPhone column is filled from the visitor's own phone.
            sCommand = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,PR.CompanyPhone,US.ExtNo,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," &
             "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " &
             "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " &
             "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " &
             ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type'" &
           "  left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " &
           "  left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " &
           "  left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " &
           "  left join tbl_Transactionsub TS on TR.TranId = TS.TranId " &
           " Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " &
            " left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " &
            " left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " &
       " left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " &
            "  where TR.TranId=" & intRowid

            ' The rows are read through the table's default view; with no filter or sort, it
            ' indexes the same rows as the table.
            DPICard = clsFuncObj.GetDataset(sCommand).Tables(0).DefaultView
            ' Unlike the short layout, any count above zero prints, always from row 0.
            If DPICard.Table.Rows.Count > 0 Then

                'Printing Heading Start
                CurY = TopMargin + 3.7795000000000005
                ' The header origin is inset 3.7795 from the top-left. The logo is drawn there
                ' at 45.354 by 45.354, with rowHgt as width and ColHgt as height.
                CurX = LeftMargin + 3.7795000000000005
                ColHgt = 45.354
                rowHgt = 45.354
                If IsDBNull((DPICard(0)("CompanyLogo"))) = False Then
                    Dim LogoImgData As Byte()


                    LogoImgData = DPICard(0)("CompanyLogo")
                    Dim MStr As New System.IO.MemoryStream(LogoImgData)

                    Using imgLogo As Image = Image.FromStream(MStr)
                        e.Graphics.DrawImage(imgLogo, CurX, CurY, rowHgt, ColHgt)
                    End Using

                End If

                ' Header text starts at CurX + 50 = 60, right of the logo, inside a rectangle
                ' 306.1395 wide and 45.354 high, so long text wraps within it.
                CurX = LeftMargin + 10
                rowHgt = 306.1395
                ' The company name is cut to its first 30 characters to fit the header line.
                If DPICard(0)("CompanyName").ToString.Length > 30 Then
                    sTempName = DPICard(0)("CompanyName").ToString.Substring(0, 30)

                Else
                    sTempName = DPICard(0)("CompanyName").ToString()
                End If

                e.Graphics.DrawString(sTempName, PFontHdr, Brushes.Black, New RectangleF(CurX + 50, CurY, rowHgt, ColHgt))
                e.Graphics.DrawString("VisitorPass", PFont1, Brushes.Black, TmpCount1, CurY)
                CurY = CurY + LineCount

                e.Graphics.DrawString(DPICard(0)("CompanyAddress").ToString(), PFontDtl, Brushes.Black, New RectangleF(CurX + 50, CurY, rowHgt, ColHgt))
                CurY = CurY + LineCount

                ' CurY has stepped by 20 after the name and again after the address. The rule
                ' therefore lands near 3.78 + 40 + 7 = 50.78 and spans the full card width.
                e.Graphics.DrawLine(Pens.Black, LeftMargin, CurY + 7, BWidth, CurY + 7)

                ' Details restart at a fixed y of 75.59 instead of following CurY, so header
                ' wrapping does not move them.
                CurY = TopMargin + 75.59
                CurX = LeftMargin + 10

                e.Graphics.DrawString("Visitor's Name", PFontDtl, Brushes.Black, CurX, CurY)
                ' Each value longer than 19 characters is cut to its first 19 so it stays left
                ' of the photo column; a 25-character name prints only its first 19.
                If DPICard(0)("VisitorName").ToString.Length > 19 Then
                    e.Graphics.DrawString(": " & DPICard(0)("VisitorName").ToString.Substring(0, 19), PFont, Brushes.Black, TmpCount, CurY)
                Else
                    e.Graphics.DrawString(": " & DPICard(0)("VisitorName").ToString(), PFont, Brushes.Black, TmpCount, CurY)
                End If
                CurY = CurY + LineCount
                e.Graphics.DrawString("Organization", PFontHost, Brushes.Black, CurX, CurY)
                If DPICard(0)("Organization").ToString.Length > 19 Then
                    e.Graphics.DrawString(": " & DPICard(0)("Organization").ToString.Substring(0, 19), PFont, Brushes.Black, TmpCount, CurY)
                Else
                    e.Graphics.DrawString(": " & DPICard(0)("Organization").ToString(), PFont, Brushes.Black, TmpCount, CurY)
                End If
                CurY = CurY + LineCount
                e.Graphics.DrawString("Host name", PFontDtl, Brushes.Black, CurX, CurY)
                If DPICard(0)("EMPTOMEET").ToString.Length > 19 Then
                    e.Graphics.DrawString(": " & DPICard(0)("EMPTOMEET").ToString.Substring(0, 19), PFont, Brushes.Black, TmpCount, CurY)
                Else
                    e.Graphics.DrawString(": " & DPICard(0)("EMPTOMEET").ToString(), PFont, Brushes.Black, TmpCount, CurY)
                End If
                CurY = CurY + LineCount
                e.Graphics.DrawString("Purpose", PFontDtl, Brushes.Black, CurX, CurY)
                If DPICard(0)("Purpose").ToString.Length > 19 Then
                    e.Graphics.DrawString(": " & DPICard(0)("Purpose").ToString.Substring(0, 19), PFont, Brushes.Black, TmpCount, CurY)
                Else
                    e.Graphics.DrawString(": " & DPICard(0)("Purpose").ToString(), PFont, Brushes.Black, TmpCount, CurY)
                End If
                ' The double step leaves a blank row. Name is at 75.59, Organization 95.59,
                ' Host 115.59 and Purpose 135.59. Date/Time follows at 175.59 and Pass Code at
                ' 195.59, just inside the 212 card height.
                CurY = CurY + 2 * LineCount
                e.Graphics.DrawString("Date/Time In", PFontDtl, Brushes.Black, CurX, CurY)
                ' CDate parses the VisitDate text under the current culture, and Format
                ' rewrites it as dd/MM/yyyy. A null or unparsable date throws into the Catch,
                ' so the pass code row and the photo are not drawn.
                e.Graphics.DrawString(": " & Format(CDate(DPICard(0)("VisitDate").ToString), "dd/MM/yyyy") + " - " + DPICard(0)("InTime").ToString(), PFont1, Brushes.Black, TmpCount, CurY)
                CurY = CurY + LineCount
                e.Graphics.DrawString("Pass Code No", PFontDtl, Brushes.Black, CurX, CurY)
                e.Graphics.DrawString(": " & DPICard(0)("TranId").ToString(), PFont1, Brushes.Black, TmpCount, CurY)

                ' The photo sits at the same top y as the first detail row, at x 241.888,
                ' 60.472 square.
                CurY = TopMargin + 75.59
                CurX = LeftMargin + 241.88800000000003
                ColHgt = 60.472
                rowHgt = 60.472

                If IsDBNull((DPICard(0)("VisitorPhoto"))) = False Then
                    Dim VCardImgData As Byte()
                    VCardImgData = DPICard(0)("VisitorPhoto")
                    Dim MStr As New System.IO.MemoryStream(VCardImgData)
                    Using imgPhoto As Image = Image.FromStream(MStr)
                        e.Graphics.DrawImage(imgPhoto, CurX, CurY, rowHgt, ColHgt)
                    End Using
                    MStr.Close()
                End If

                DPICard.Dispose()


            Else
                ' No rows logs the same fixed message as the short layout; the border is
                ' already drawn, so an empty box prints.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' As in the short layout, quotes are doubled in the message and stack trace, and
            ' the machine's first resolved address is recorded.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(Ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(Ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try


    End Sub

End Class
