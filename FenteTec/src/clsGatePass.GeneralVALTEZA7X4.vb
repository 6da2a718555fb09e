Imports System.Data.SqlClient
Imports System.DirectoryServices


Partial Public Class clsGatePass

    Dim intGPWidth As Integer
    Dim intGPHeight As Integer

#Region "Printing Functions"

#Region "Print Functions While Creating a gate pass with Menu Points : Print_General_VALTEZA_7X4"
    'Used for Printing the Gate Pass By referring Gp setup and tables
    Public Sub Print_General_VALTEZA_7X4(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As Drawing.Printing.PrintDocument)
        ' Draws one complete pass onto e.Graphics for the tbl_Transaction row whose TranId equals
        ' intRowid. GPID is passed unchanged to every PrintField call, together with a field
        ' number, so each printed item is tied to one numbered field.
        Dim strSQL As String = ""
        Dim fntLabelFont As New Font("Arial", 8, FontStyle.Regular)
        Dim fntPrintFont As New Font("Arial", 7, FontStyle.Regular)
        ' intHeight and intWidth start as margins and are reused as offsets. In the right half
        ' they are reassigned to new values before the instructions column is drawn.
        Dim intHeight As Integer = 20
        Dim intWidth As Integer = 10
        ' 340 - 2 * 10 = 320, which is the usable width of each half of the pass.
        Dim intLabelWidth As Integer = 340 - (intWidth * 2)
        ' 374 - 2 * 20 = 334, from which the outer border height is derived.
        Dim intLineHeight As Integer = 374 - (intHeight * 2)
        ' Row pitch for the left half. Each following row sits 15 units below the one before,
        ' unless a taller box such as the address or photo is reserved.
        Dim intSpace As Integer = 15
        Dim intTopPosition As Integer = 20
        Dim intImgWidth As Short = 95
        Dim intImgHeight As Short = 100
        Dim DV As New DataView
        ' The outer border starts at x = intHeight - 15 = 5 and y = intWidth - 5 = 5. It is (320 +
        ' 20) * 2 = 680 wide and 334 + 10 = 344 tall.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), intHeight - 15, intWidth - 5, (intLabelWidth + 20) * 2, intLineHeight + 10)
        ' Vertical divider at x = 320 + 25 = 345, running from y 5 to y 349. Everything drawn with
        ' x below 345 forms the visit record, and the instructions column lies to its right.
        e.Graphics.DrawLine(New Pen(Brushes.Black), intLabelWidth + 25, intHeight - 15, intLabelWidth + 25, intLineHeight + 15)

        ' Horizontally centres a string on the x passed to DrawString. It is used for the host
        ' caption under the signature line.
        Dim oSF As New StringFormat
        oSF.LineAlignment = StringAlignment.Near
        oSF.Alignment = StringAlignment.Center

        ' Far alignment makes the x passed to DrawString the right edge of the text, so "Security
        ' Sign." ends at x 335.
        Dim iSF As New StringFormat
        iSF.Alignment = StringAlignment.Far
        Dim vGuestMaterial As String = ""
        ' Holds a copy of the company name taken before DV is disposed, because the right-hand
        ' instructions still need it afterwards.
        Dim vGuestCompanyName As String = ""
        ' mem and bytImgContent are reused, first for the company logo and then for the visitor
        ' photo.
        Dim mem As System.IO.MemoryStream
        Dim bytImgContent() As Byte

        Try
            ' Department and MeetingLocation are wrapped in Isnull(...,''), so later code can
            ' compare or concatenate them directly. Designation is not wrapped, which is why it
            ' gets an IsDBNull check further down. The tbl_Parameters table is cross-joined, so
            ' its single settings row supplies the logo, name and instructions.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf _
                    & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                    & "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf _
                    & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf _
                    & ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                    & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                    & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf _
                    & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf _
                    & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf _
                    & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf _
                    & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                    & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
                    & "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf _
                    & "where TR.TranId=" & intRowid
            ' Only the first table of the returned DataSet is used, and only its first row, DV(0),
            ' is read.
            DV = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView
            ' With no matching transaction, nothing is drawn and the Else branch writes a log row
            ' instead.
            If DV.Table.Rows.Count > 0 Then
                ' Limits the company name to 30 characters for use in the banned-articles
                ' sentence; for example, a 45-character name keeps its first 30. The header below
                ' still prints the full name, clipped to its 232-wide box.
                If DV(0)("CompanyName").ToString.Length > 30 Then
                    vGuestCompanyName = DV(0)("CompanyName").ToString.Substring(0, 30)
                Else
                    vGuestCompanyName = DV(0)("CompanyName").ToString
                End If
                ' The logo is optional. When present, it is scaled into a 65 x 50 box at x 12, y
                ' 10, in the top-left corner.
                If Not IsDBNull(DV(0)("CompanyLogo")) Then
                    bytImgContent = CType(DV(0)("CompanyLogo"), Byte())
                    mem = New System.IO.MemoryStream(bytImgContent)
                    Using imgLogo As Image = Bitmap.FromStream(mem)
                        e.Graphics.DrawImage(imgLogo, intWidth + 2, intHeight - 10, 65, 50)
                    End Using
                    mem.Close()
                End If

                e.Graphics.DrawString(DV(0)("CompanyName").ToString, New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(intWidth + 84, intHeight - 5, intLabelWidth - 88, 15))
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(intWidth + 130, intHeight + 10, intLabelWidth - 88, 15))

                ' The first data row sits at y = 20 + 45 = 65, below the logo and the "Visitor
                ' Pass" title at y 30.
                intTopPosition = intHeight + 45
                ' For rows handled by PrintField, only the colon is drawn here, at x 95.
                ' PrintField receives x 12 and x 100 as its two positions.
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition) 'For Serial No
                PrintField(GPID, Fields.GatePassNo, 1, DV(0)("TranId").ToString, New Font(fntLabelFont, FontStyle.Bold), e, intWidth + 2, intTopPosition, intWidth + 90, intTopPosition, 0, 0, True)

                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 210, intTopPosition) 'For Date 
                ' The date is printed as day/month/year, for example 05/03/2024 for 5 March.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(DV(0)("VisitDate")), "dd/MM/yyyy"), New Font(fntLabelFont, FontStyle.Bold), e, intWidth + 160, intTopPosition, intWidth + 215, intTopPosition, 0, 0, True)

                ' Date and time are joined and parsed together, then formatted with "HH:mm". That
                ' is a 24-hour clock, so 14:30 prints as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(DV(0)("VisitDate") & " " & DV(0)("VisitTime")), "HH:mm"), New Font(fntLabelFont, FontStyle.Bold), e, intWidth + 275, intTopPosition, intWidth + 275, intTopPosition, 0, 0, False, True)

                ' The separator spans x 5 to 345 (10 + 320 + 15), matching the border and the
                ' divider, at y 80.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intWidth - 5, intTopPosition + (1 * intSpace), intWidth + intLabelWidth + 15, intTopPosition + (1 * intSpace))

                ' The Token No row starts at y 83, leaving 3 units clear of the rule.
                intTopPosition = intTopPosition + (1 * intSpace) + 3

                e.Graphics.DrawString("Token No", fntLabelFont, Brushes.Black, intWidth + 2, intTopPosition)
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition)
                e.Graphics.DrawString(DV(0)("TokenNo").ToString, fntLabelFont, Brushes.Black, intWidth + 90, intTopPosition)

                intTopPosition = intTopPosition + (1 * intSpace)
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition)
                PrintField(GPID, Fields.PersonName, 4, DV(0)("VisitorName").ToString, New Font(fntLabelFont, FontStyle.Bold), e, intWidth + 2, intTopPosition, intWidth + 90, intTopPosition, 125, 12, True)

                ' The accompanying count is shown after the visitor name on the same row at x 225,
                ' for example 2 becomes "+2". Nothing is drawn for zero.
                If DV(0)("PersonsAccompanying") > 0 Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & DV(0)("PersonsAccompanying").ToString, fntLabelFont, e, intWidth + 2, intTopPosition, intWidth + 215, intTopPosition, 0, 0)
                End If


                ' The photo box is 95 x 100 at x = 10 + 320 - 95 - 1 = 234, so it ends at 329,
                ' inside the left half. It starts at y = 98 + 2, which places it beside the
                ' organisation, address and phone rows rather than below them.
                If Not IsDBNull(DV(0)("VisitorPhoto")) Then
                    bytImgContent = CType(DV(0)("VisitorPhoto"), Byte())
                    mem = New System.IO.MemoryStream(bytImgContent)
                    Using imgPhoto As Image = Bitmap.FromStream(mem)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fntLabelFont, e, intWidth + intLabelWidth - intImgWidth - 1, intTopPosition + 2, intWidth + intLabelWidth - intImgWidth + 10, intTopPosition + 2, intImgWidth, intImgHeight, False, True)
                    End Using
                    ' The stream is closed only after the drawing call has finished with the
                    ' bitmap.
                    mem.Close()
                End If


                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (1 * intSpace))
                PrintField(GPID, Fields.Organization, 4, DV(0)("Organization").ToString, New Font(fntLabelFont, FontStyle.Bold), e, intWidth + 2, intTopPosition + (1 * intSpace), intWidth + 90, intTopPosition + (1 * intSpace), 125, 12, True)

                Dim vcomma As String = ""
                ' The separator is a comma only when both parts are non-empty. Address "A" with
                ' City "B" prints "A, B". Address "A" with an empty city prints "A ", with just a
                ' space.
                vcomma = IIf(DV(0)("Address").ToString <> "" And DV(0)("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (2 * intSpace))
                PrintField(GPID, Fields.Address, 4, DV(0)("Address").ToString & vcomma & DV(0)("City").ToString, fntLabelFont, e, intWidth + 2, intTopPosition + (2 * intSpace), intWidth + 90, intTopPosition + (2 * intSpace), 125, 40, True)

                ' The address box is 40 tall, so the phone row moves to 98 + 30 + 40 = 168 instead
                ' of one row pitch down.
                intTopPosition = intTopPosition + (2 * intSpace) + 40
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition)
                PrintField(GPID, Fields.Telephone, 1, DV(0)("VisitorPhone").ToString, fntLabelFont, e, intWidth + 2, intTopPosition, intWidth + 90, intTopPosition, 0, 0, True)

                e.Graphics.DrawString("Vehicle No", fntLabelFont, Brushes.Black, intWidth + 2, intTopPosition + (1 * intSpace))
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (1 * intSpace))
                PrintField(GPID, Fields.Vehicle, 1, DV(0)("VehicleDetails").ToString, fntLabelFont, e, intWidth + 2, intTopPosition + (1 * intSpace), intWidth + 90, intTopPosition + (1 * intSpace))

                e.Graphics.DrawString("Material ", fntLabelFont, Brushes.Black, intWidth + 2, intTopPosition + (2 * intSpace))
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (2 * intSpace))
                vGuestMaterial = DV(0)("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, vGuestMaterial, fntLabelFont, e, intWidth + 2, intTopPosition + (2 * intSpace), intWidth + 90, intTopPosition + (2 * intSpace))

                e.Graphics.DrawString("ID Proof", fntLabelFont, Brushes.Black, intWidth + 2, intTopPosition + (3 * intSpace))
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (3 * intSpace))
                Dim remV As String
                ' Removes the stored label prefix so only the document detail remains. "ID Proof :
                ' Passport" becomes " Passport", and the Trim on the next call makes it
                ' "Passport".
                remV = DV(0)("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, remV.Trim, fntLabelFont, e, intWidth + 2, intTopPosition + (3 * intSpace), intWidth + 90, intTopPosition + (3 * intSpace))

                ' This rule sits at y 168 + 60 = 228 and closes the visitor section. The host
                ' section starts 3 units lower, at 231.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intWidth - 5, intTopPosition + (4 * intSpace), intWidth + intLabelWidth + 15, intTopPosition + (4 * intSpace))

                intTopPosition = intTopPosition + (4 * intSpace) + 3
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition)
                PrintField(GPID, Fields.ToMeet, 4, DV(0)("EmpToMeet").ToString, New Font(fntLabelFont, FontStyle.Bold), e, intWidth + 2, intTopPosition, intWidth + 90, intTopPosition, 0, 0, True)

                ' MeetingLocation is never DBNull because of the Isnull in the query. An empty
                ' string suppresses the " at ..." suffix, which would otherwise sit at x 230 on
                ' the host row.
                If DV(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & DV(0)("MeetingLocation"), New Font(fntLabelFont, FontStyle.Regular), e, intWidth + 2, intTopPosition, intWidth + 220, intTopPosition, 105, 15)
                End If

                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (1 * intSpace)) 'For Department Name
                PrintField(GPID, Fields.Department, 1, DV(0)("Department"), fntLabelFont, e, intWidth + 2, intTopPosition + (1 * intSpace), intWidth + 90, intTopPosition + (1 * intSpace), 0, 0, True)

                e.Graphics.DrawString("Purpose of visit", fntLabelFont, Brushes.Black, intWidth + 2, intTopPosition + (2 * intSpace))
                e.Graphics.DrawString(":", fntLabelFont, Brushes.Black, intWidth + 85, intTopPosition + (2 * intSpace))
                PrintField(GPID, Fields.Purpose, 1, DV(0)("Purpose").ToString, fntLabelFont, e, intWidth + 2, intTopPosition + (2 * intSpace), intWidth + 90, intTopPosition + (2 * intSpace))

                e.Graphics.DrawLine(New Pen(Brushes.Black), intWidth - 5, intTopPosition + (3 * intSpace), intWidth + intLabelWidth + 15, intTopPosition + (3 * intSpace))

                ' Two steps move the cursor from 276 to 279 and then to 319, leaving blank space
                ' above the signature captions for handwritten signatures.
                intTopPosition = intTopPosition + (3 * intSpace) + 3
                intTopPosition = intTopPosition + (2 * intSpace) + 10

                ' The three captions share one baseline, 319 + 15 - 7 = 327: visitor on the left,
                ' host centred at x 170, security right-aligned at x 335.
                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Sign.", fntLabelFont, e, intWidth, intTopPosition + intSpace, intWidth + 2, intTopPosition + intSpace - 7)
                e.Graphics.DrawString("(" & DV(0)("EmpToMeet") & ")" & " Out time ", fntLabelFont, Brushes.Black, intWidth + (intLabelWidth / 2), intTopPosition + intSpace - 7, oSF)
                e.Graphics.DrawString("Security Sign.", fntLabelFont, Brushes.Black, intWidth + intLabelWidth + 5, intTopPosition + intSpace - 7, iSF)
                ' Under the host caption, the designation and a comma are printed only when
                ' Designation is not DBNull, followed by the department in the smaller 7-point
                ' font at y 337.
                e.Graphics.DrawString(IIf(IsDBNull(DV(0)("Designation")) = True, "", DV(0)("Designation") & " , ") & DV(0)("Department"), fntPrintFont, Brushes.Black, intWidth + (intLabelWidth / 2), intTopPosition + intSpace + 3, oSF)
                intTopPosition = intTopPosition + (2 * intSpace)
                ' No DV values are read after this point. The right half relies only on
                ' vGuestCompanyName and literal text.
                DV.Dispose()

                ' The instructions column starts at x = 320 + 35 = 355, 10 units right of the
                ' divider. Its rows begin at y 15 with a 14-unit pitch.
                intWidth = intLabelWidth + 35
                intHeight = 15
                intSpace = 14
                ' These fonts are sized in pixels rather than points, so their size does not
                ' depend on the printer's point scaling.
                Dim LSF As New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", LSF, Brushes.Black, intWidth - 5, intHeight - 3)

                LSF.Dispose()
                LSF = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)
                ' A 4-wide pen drawn around a 2 x 2 rectangle produces a solid dot, which serves
                ' as the bullet.
                Dim penDarkGray As New Pen(Color.Black, 4)
                ' Each bullet sits 5 units below the top of its text box, for example y 34 against
                ' a box starting at 29, so the dot lines up with the first text line.
                Dim er As New System.Drawing.Rectangle(intWidth, intHeight + (1 * intSpace) + 5, 2, 2)

                e.Graphics.DrawEllipse(penDarkGray, er)
                ' Every text box is 325 wide starting at x 365, and its height is a whole number
                ' of rows. The next bullet's row index skips exactly the rows this box uses: two
                ' rows here, so the next bullet is at row 3.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (1 * intSpace), 325, intSpace * 2))

                er = New System.Drawing.Rectangle(intWidth, intHeight + (3 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (3 * intSpace), 325, intSpace * 2))

                er = New System.Drawing.Rectangle(intWidth, intHeight + (4 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                ' The truncated company name keeps this sentence within its two-row box at rows 4
                ' and 5.
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside " & vGuestCompanyName & "   company  premises :-", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (4 * intSpace), 325, intSpace * 2))
                ' These two lines carry no bullet because they continue the previous item. The
                ' second line's two-row box covers rows 7 and 8, so the next bullet is at row 9.
                e.Graphics.DrawString("1. Matchbox/radio/explosive/weapons/fire arms. ", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (6 * intSpace), 325, intSpace * 2))
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (7 * intSpace), 325, intSpace * 2))
                er = New System.Drawing.Rectangle(intWidth, intHeight + (9 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                ' This box is only one row tall, so the next bullet follows at row 10.
                e.Graphics.DrawString("Please Follow Parking Instructions from Security.", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (9 * intSpace), 325, intSpace * 1))
                er = New System.Drawing.Rectangle(intWidth, intHeight + (10 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                e.Graphics.DrawString("All the visitors shall meet the receptionist who will guide you to your host.", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (10 * intSpace), 325, intSpace * 2))
                er = New System.Drawing.Rectangle(intWidth, intHeight + (12 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", LSF, Brushes.Black, New RectangleF(intWidth + 13, intHeight + (12 * intSpace), 325, intSpace * 2))
                er = New System.Drawing.Rectangle(intWidth, intHeight + (14 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (14 * intSpace), 325, intSpace * 2))
                er = New System.Drawing.Rectangle(intWidth, intHeight + (16 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (16 * intSpace), 325, intSpace * 2))

                er = New System.Drawing.Rectangle(intWidth, intHeight + (18 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                ' This longer text gets a three-row box covering rows 18 to 20, so the last bullet
                ' moves to row 21.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (18 * intSpace), 325, intSpace * 3))

                er = New System.Drawing.Rectangle(intWidth, intHeight + (21 * intSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(penDarkGray, er)
                ' The last box starts at y 15 + 21 * 14 = 309 and ends at 337, above the border's
                ' bottom edge at 349.
                e.Graphics.DrawString("This pass is non transferable and valid for a Day only.", LSF, Brushes.Black, New RectangleF(intWidth + 10, intHeight + (21 * intSpace), 325, intSpace * 2))
                LSF.Dispose()
                penDarkGray.Dispose()
            Else
                ' Records the empty result with the server time, myUserId, intRowid, fixed
                ' description texts and the machine's first resolved address. The values are
                ' inserted without a column list, so their order must match the column order of
                ' tbl_ErrorLog.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Net.Dns.GetHostByName(Net.Dns.GetHostName).AddressList(0).ToString() & "')")
            End If

        Catch ex As Exception
            ' The message box is modal, so the log insert below runs only after the user dismisses
            ' it.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so each stays inside its
            ' SQL string literal. The remaining values follow the same order as the insert in the
            ' Else branch.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Net.Dns.GetHostByName(Net.Dns.GetHostName).AddressList(0).ToString() & "')")
        End Try

    End Sub
#End Region

#End Region

End Class
