Imports System
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Net


Partial Public Class clsGatePass

    Public Sub Print_QUAVILOR_New_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strSQL As String = ""
        Dim strFont As New Font("Arial", 8, FontStyle.Regular)
        Dim strPrintFont As New Font("Arial", 7, FontStyle.Regular)
        Dim iTopMargin As Integer = 20
        Dim iLeftMargin As Integer = 10
        ' Half of a 340-unit-wide page less both left margins: 340 - 20 = 320, the width of the
        ' pass half.
        Dim iFormWidth As Integer = 170 * 2 - 2 * iLeftMargin
        ' 394 - 2 * 20 = 354, the drawing height used for the border and the divider.
        Dim iFormHeight As Integer = 394 - 2 * iTopMargin
        Dim iLineSpacing As Integer = 15
        Dim iStartY As Integer = 20
        Dim iImageWidth As Short = 100
        Dim iImageHeight As Short = 100
        Dim dtrPrint As DataView = New DataView

        ' The X argument comes from iTopMargin and the Y argument from iLeftMargin, which gives
        ' (5, 5). The width is (320 + 20) * 2 = 680, covering both halves, and the height is 354 +
        ' 10 = 364.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), iTopMargin - 15, iLeftMargin - 5, (iFormWidth + 20) * 2, iFormHeight + 10)

        ' The vertical divider sits at x = 345 and runs from y = 5 to y = 369. The instruction
        ' half later starts just right of it at x = 355.
        e.Graphics.DrawLine(New Pen(Brushes.Black), iFormWidth + 25, iTopMargin - 15, iFormWidth + 25, iFormHeight + 15)
        'Draws Outer Boder

        Dim strCenterStringFormat As New StringFormat
        ' Centre alignment with Near line alignment centres the host name and designation on a
        ' given X while the Y stays the top of the text.
        strCenterStringFormat.LineAlignment = StringAlignment.Near
        strCenterStringFormat.Alignment = StringAlignment.Center

        Dim strFarStringFormat As New StringFormat
        ' Far alignment makes the "Security Sign." caption end at the X it is given, not start
        ' there.
        strFarStringFormat.Alignment = StringAlignment.Far

        strSQL = ""
        Try
            ' tbl_Parameters is comma-joined with no condition, so every parameter row pairs with
            ' the pass. Only row 0 is read below. The left joins keep the pass row when the
            ' visitor, company, host or category is missing, and those columns then come back as
            ' DBNull, except Department, which ISNULL turns into an empty string.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf _
            & "VM.VisitorPhoto,VM.DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                & "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf _
            & ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
            & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
            & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf _
            & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf _
            & "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf _
            & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
            & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
            & "Where TR.GatepassID = " & intRowid

            dtrPrint = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView

            ' The count is taken on the view's underlying table. An unknown pass ID gives zero
            ' rows and goes to the error-log branch.
            If dtrPrint.Table.Rows.Count > 0 Then
                If IsDBNull(dtrPrint(0)("CompanyLogo")) = False Then
                    Dim myData() As Byte = dtrPrint(0)("CompanyLogo")
                    Using ms As New IO.MemoryStream(myData)
                        Using imgLogo As Image = Image.FromStream(ms)
                            ' The logo is stretched into a fixed 65 x 50 box at (12, 10), in the top-left
                            ' corner inside the border.
                            e.Graphics.DrawImage(imgLogo, iLeftMargin + 2, iTopMargin - 10, 65, 50)
                        End Using
                    End Using
                End If
                e.Graphics.DrawString(dtrPrint(0)("CompanyName").ToString, New Drawing.Font("Verdana", 9, FontStyle.Bold), System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 84, iTopMargin - 5, iFormWidth - 88, 15))
                ' The title box starts at x = 140, y = 30, below the company name drawn at y = 15.
                e.Graphics.DrawString("Visitor Pass", New Drawing.Font("Verdana", 9, FontStyle.Bold), System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 130, iTopMargin + 10, iFormWidth - 88, 15))

                ' The first detail row starts at y = 65, below the 50-high logo.
                iStartY = iTopMargin + 45

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY)
                ' The first coordinate pair (x = 12) lines up with the labels this method draws
                ' itself, and the second (x = 100) with the value column just right of the colon
                ' at x = 95. This row prints the ID unpadded, for example ID 42 and pass number 3
                ' give "P42 - 3".
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & dtrPrint(0)("GatepassID").ToString & " - " & dtrPrint(0)("IssuedPassNo").ToString, New Font(strFont, FontStyle.Bold), e, iLeftMargin + 2, iStartY, iLeftMargin + 90, iStartY, 0, 0, True, False, 0, 0)
                'PrintField(intFormatId,ItemId,FieldType,objFileValue,ItemFont,ItemGraphics,PrintX,PrintY,AlignmentX,AlignmentY,Spacing,Width,Height,PrintframeName,ImageStretch,bold,StringFormatFlags,StringAlignment)

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 210, iStartY)
                ' The issue date is formatted here as day/month/year before it is passed. CDate
                ' fails on a null IssDate, which lands in the Catch.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(dtrPrint(0)("IssDate")), "dd/MM/yyyy"), New Font(strFont, FontStyle.Bold), e, iLeftMargin + 160, iStartY, iLeftMargin + 215, iStartY, 0, 0, True, False, 0, 0)

                ' A rule under the first row at y = 80. The next row starts 3 units lower, at 83.
                e.Graphics.DrawLine(New Pen(Brushes.Black), iLeftMargin - 5, iStartY + 1 * iLineSpacing, iLeftMargin + iFormWidth + 15, iStartY + 1 * iLineSpacing)
                iStartY = iStartY + 1 * iLineSpacing + 3

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY)
                ' The value width of 125, from x = 100 to 225, keeps wrapped text left of the
                ' photo, which starts at x = 229.
                PrintField(FormatId, Fields.PersonName, 4, dtrPrint(0)("VisitorName").ToString, New Font(strFont, FontStyle.Bold), e, iLeftMargin + 2, iStartY, iLeftMargin + 90, iStartY, 125, 12, True, False, 0, 0)

                If IsDBNull(dtrPrint(0)("VisitorPhoto")) = False Then
                    Dim myDataImage() As Byte = dtrPrint(0)("VisitorPhoto")
                    Dim msImage As New IO.MemoryStream(myDataImage)
                    ' The photo's X is 10 + 320 - 100 - 1 = 229, so its 100-wide box ends at x =
                    ' 329, inside the divider. Starting at y = 85 and 100 high, it spans the name,
                    ' organisation, address, phone and ID proof rows.
                    Using imgPhoto As Image = Image.FromStream(msImage)
                        PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, strFont, e, iLeftMargin + iFormWidth - iImageWidth - 1, iStartY + 2, iLeftMargin + iFormWidth - iImageWidth - 2, iStartY + 2, iImageWidth, iImageHeight, False, True, 0, 0)
                    End Using
                    ' The stream is closed only after PrintField has drawn the image, because an
                    ' image loaded from a stream needs that stream open while it is used.
                    msImage.Close()
                End If

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 1 * iLineSpacing)
                PrintField(FormatId, Fields.Organization, 4, dtrPrint(0)("Organization").ToString, New Font(strFont, FontStyle.Bold), e, iLeftMargin + 2, iStartY + 1 * iLineSpacing, iLeftMargin + 90, iStartY + 1 * iLineSpacing, 125, 12, True, False, 0, 0)

                Dim strAddease As String = ""
                ' The comma goes in only when both parts are non-empty. An address "A" with city
                ' "B" prints "A, B", while an empty address with city "B" prints " B".
                strAddease = IIf(dtrPrint(0)("Address").ToString <> "" And dtrPrint(0)("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 2 * iLineSpacing)
                ' The address gets a 50-high box so it can wrap over several lines. That is why
                ' the next step skips 40 extra units beyond the three rows.
                PrintField(FormatId, Fields.Address, 4, dtrPrint(0)("Address").ToString & strAddease & dtrPrint(0)("City").ToString, strFont, e, iLeftMargin + 2, iStartY + 2 * iLineSpacing, iLeftMargin + 90, iStartY + 2 * iLineSpacing, 125, 50, True, False, 0, 0)

                ' 83 + 3 * 15 + 40 = 168, the Y of the contact row below the address block.
                iStartY = iStartY + 3 * iLineSpacing + 40

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY)

                ' When the customer company name, lower-cased, matches the fixed value, the
                ' contact row shows the external company's phone. Any other customer gets the
                ' visitor's own phone.
                If SMGLib.CustomerCompName.ToLower = "pelbetra" Then
                    PrintField(FormatId, Fields.Telephone, 1, dtrPrint(0)("ExtCompanyPhone").ToString, strFont, e, iLeftMargin + 2, iStartY, iLeftMargin + 90, iStartY, 0, 0, True, False, 0, 0)
                Else
                    PrintField(FormatId, Fields.Telephone, 1, dtrPrint(0)("VisitorPhone").ToString, strFont, e, iLeftMargin + 2, iStartY, iLeftMargin + 90, iStartY, 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString("ID Proof", strFont, Brushes.Black, iLeftMargin + 2, iStartY + 1 * iLineSpacing)
                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 1 * iLineSpacing)
                ' The remarks column holds the ID proof with a label prefix. The prefix is removed
                ' and the rest trimmed, so "ID Proof : ABC" prints as "ABC". Remarks without that
                ' exact prefix print unchanged apart from trimming.
                Dim SRemarks As String = dtrPrint(0)("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(FormatId, Fields.Remarks, 1, SRemarks.Trim, strFont, e, iLeftMargin + 2, iStartY + 1 * iLineSpacing, iLeftMargin + 90, iStartY + 1 * iLineSpacing, 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), iLeftMargin - 5, iStartY + 2 * iLineSpacing, iLeftMargin + iFormWidth + 15, iStartY + 2 * iLineSpacing)
                ' A rule at y = 198 closes the visitor block. The host block starts at y = 201.
                iStartY = iStartY + 2 * iLineSpacing + 3

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY)
                ' The host name is passed through ToString, so a missing host prints an empty
                ' name; the department is passed as the raw column object.
                PrintField(FormatId, Fields.ToMeet, 1, dtrPrint(0)("EmpToMeet").ToString, New Font(strFont, FontStyle.Bold), e, iLeftMargin + 2, iStartY, iLeftMargin + 90, iStartY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 1 * iLineSpacing)
                PrintField(FormatId, Fields.Department, 1, dtrPrint(0)("Department"), strFont, e, iLeftMargin + 2, iStartY + 1 * iLineSpacing, iLeftMargin + 90, iStartY + 1 * iLineSpacing, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 2 * iLineSpacing)
                PrintField(FormatId, Fields.Purpose, 1, dtrPrint(0)("Purpose").ToString, strFont, e, iLeftMargin + 2, iStartY + 2 * iLineSpacing, iLeftMargin + 90, iStartY + 2 * iLineSpacing, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Pass Validity", strFont, Brushes.Black, iLeftMargin + 2, iStartY + 3 * iLineSpacing)
                e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 3 * iLineSpacing)
                ' Item number 3 is reused for the validity range. The label here is drawn by this
                ' method, and the flag after the size arguments is False, as with the ID proof
                ' row.
                PrintField(FormatId, 3, 1, "From " & Format(dtrPrint(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(dtrPrint(0)("ValidUpto"), "dd/MM/yyyy"), strFont, e, iLeftMargin + 2, iStartY + 3 * iLineSpacing, iLeftMargin + 90, iStartY + 3 * iLineSpacing, 0, 0, False, False, 0, 0)

                ' This rule at y = 261 closes the host block. The optional licence row below it
                ' starts at y = 266.
                e.Graphics.DrawLine(New Pen(Brushes.Black), iLeftMargin - 5, iStartY + 4 * iLineSpacing, iLeftMargin + iFormWidth + 15, iStartY + 4 * iLineSpacing)

                ' Only for the same matching customer does a licence and birth-date row print
                ' below the validity rule. It is drawn directly, not through PrintField, and each
                ' value is skipped when null.
                If SMGLib.CustomerCompName.ToLower = "pelbetra" Then
                    e.Graphics.DrawString("Driving License ", strFont, Brushes.Black, iLeftMargin + 2, iStartY + 4 * iLineSpacing + 5)
                    e.Graphics.DrawString(":", strFont, Brushes.Black, iLeftMargin + 85, iStartY + 4 * iLineSpacing + 5)

                    If Not IsDBNull(dtrPrint(0)("DrivingLicense")) = True Then
                        e.Graphics.DrawString(dtrPrint(0)("DrivingLicense"), strFont, Brushes.Black, iLeftMargin + 86, iStartY + 4 * iLineSpacing + 5)
                    End If

                    e.Graphics.DrawString("Date Of Birth :", strFont, Brushes.Black, iLeftMargin + 180, iStartY + 4 * iLineSpacing + 5)
                    If Not IsDBNull(dtrPrint(0)("Dateofbirth")) = True Then
                        e.Graphics.DrawString(Format(CDate(dtrPrint(0)("Dateofbirth")), "dd/MM/yyyy"), strFont, Brushes.Black, iLeftMargin + 250, iStartY + 4 * iLineSpacing + 5)
                    End If
                End If

                ' The Y advances by the licence row's offset whether or not that row was printed,
                ' so the signature area stays in the same place for every customer: 201 + 60 + 5 =
                ' 266.
                iStartY = iStartY + 4 * iLineSpacing + 5

                ' 266 + 30 - 5 = 291, the base Y of the signature block.
                iStartY = iStartY + 2 * iLineSpacing - 5

                ' The host name is centred on x = 170, the middle of the pass half, at y = 299,
                ' under the space left for signatures.
                e.Graphics.DrawString("(" & dtrPrint(0)("EmpToMeet") & ")", strFont, Brushes.Black, iLeftMargin + iFormWidth / 2, iStartY + iLineSpacing - 7, strCenterStringFormat)
                ' With a null designation only the department prints. Otherwise it reads
                ' "Designation , Department" in the smaller font, centred 2 units left of the
                ' name.
                e.Graphics.DrawString(IIf(IsDBNull(dtrPrint(0)("Designation")), "", dtrPrint(0)("Designation") & " , ") & dtrPrint(0)("Department"), strPrintFont, Brushes.Black, iLeftMargin + iFormWidth / 2 - 2, iStartY + iLineSpacing + 3, strCenterStringFormat)

                PrintField(FormatId, Fields.Visitorsign, 1, "Visitor Sign.", strFont, e, iLeftMargin, iStartY + iLineSpacing, iLeftMargin + 2, iStartY + iLineSpacing - 7, 0, 0, False, False, 0, 0)
                ' This caption is right-aligned to end at x = 335, inside the divider at 345,
                ' opposite the visitor caption at the left edge.
                e.Graphics.DrawString("Security Sign.", strFont, Brushes.Black, iLeftMargin + iFormWidth + 5, iStartY + iLineSpacing - 7, strFarStringFormat)

                ' The last rule of the pass half is at y = 321. The barcode text row starts 7
                ' units lower, at y = 328.
                e.Graphics.DrawLine(New Pen(Brushes.Black), iLeftMargin - 5, iStartY + 2 * iLineSpacing, iLeftMargin + iFormWidth + 15, iStartY + 2 * iLineSpacing)

                iStartY = iStartY + 2 * iLineSpacing + 7

                Dim strBarGatepass As String = dtrPrint(0)("GatepassID").ToString
                ' Unlike the header row, the ID is zero-padded to five digits and the text is
                ' wrapped in asterisks. ID 42 with pass number 3 gives "*P00042 - 3*". IDs longer
                ' than five digits are not cut.
                strBarGatepass = "*P" & strBarGatepass.PadLeft(5, "0") & " - " & dtrPrint(0)("IssuedPassNo").ToString & "*"
                ' The second X is 10 + (160 - 90) = 80.
                PrintField(FormatId, Fields.Barcode, 3, strBarGatepass, New Font("Arial", 7, FontStyle.Regular), e, iLeftMargin + 2, iStartY, iLeftMargin + (iFormWidth / 2 - 90), iStartY, 0, 0, False, True, 0, 0)

                ' The instruction half below uses no query data, so the view is disposed here,
                ' once the last field has been read.
                dtrPrint.Dispose()
                ''----------------------------------------------------------------------
                'Instruction Printing
                ''----------------------------------------------------------------------
                iLeftMargin = iFormWidth + 35

                ' The instruction column restarts near the top at y = 15 with tighter 14-unit
                ' rows, and its left edge is 320 + 35 = 355, just right of the divider.
                iStartY = 15
                iLineSpacing = 14
                Dim strPrintFontH As Font
                ' The instruction fonts are sized in pixels, unlike the point-sized fonts of the
                ' pass half.
                strPrintFontH = New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", strPrintFontH, Brushes.Black, iLeftMargin - 5, iStartY - 3)

                strPrintFontH = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)

                ' A 4-wide pen around a 2 x 2 rectangle draws a small filled-looking dot, used as
                ' a bullet.
                Dim penRed As Pen = New Pen(Color.Black, 4)
                ' Each bullet sits 5 units below the top of its text row, so it lines up with the
                ' first line of text.
                Dim rectRed As Rectangle = New Rectangle(iLeftMargin, iStartY + 1 * iLineSpacing + 5, 2, 2)

                e.Graphics.DrawEllipse(penRed, rectRed)
                ' Each text box is 325 wide and two rows (28 units) high, so each instruction gets
                ' up to two wrapped lines before the next one starts two rows lower.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 1 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 3 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 3 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 4 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside  melretec gas company  premises :-", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 4 * iLineSpacing, 325, iLineSpacing * 2))
                ' The article list and the deposit note are drawn without bullets, at rows 6 and
                ' 8, so they read as part of the bullet at row 4.
                e.Graphics.DrawString("1. Matchboxes/Camera/Radio/Explosive-Material/Weapons/Fire arms. ", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 6 * iLineSpacing, 325, iLineSpacing * 2))
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 8 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 10 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 10 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 12 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 13, iStartY + 12 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 14 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 14 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 16 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 16 * iLineSpacing, 325, iLineSpacing * 2))

                rectRed = New Rectangle(iLeftMargin, iStartY + 18 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                ' This is the only box three rows high, for the longest instruction, so the last
                ' bullet starts at row 21 and not row 20.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 18 * iLineSpacing, 325, iLineSpacing * 3))

                rectRed = New Rectangle(iLeftMargin, iStartY + 21 * iLineSpacing + 5, 2, 2)
                e.Graphics.DrawEllipse(penRed, rectRed)
                ' The last instruction's box starts at y = 15 + 21 * 14 = 309 and ends at 337,
                ' above the border bottom at 369.
                e.Graphics.DrawString("This pass is non transferable.", strPrintFontH, System.Drawing.Brushes.Black, New RectangleF(iLeftMargin + 10, iStartY + 21 * iLineSpacing, 325, iLineSpacing * 2))

            Else
                ' With no matching row, nothing but the border and divider is printed. A log row
                ' records the server time, current user ID, pass ID, a fixed description and this
                ' machine's first resolved IP address, then the method returns.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(Net.Dns.GetHostName).AddressList(0).ToString & "')")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure, such as an image that cannot be read or a null date in CDate, is shown
            ' to the user first and then logged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so the text fits inside the
            ' quoted SQL literals of the log insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(Net.Dns.GetHostName).AddressList(0).ToString & "')")
            Exit Sub
        End Try
    End Sub
End Class
