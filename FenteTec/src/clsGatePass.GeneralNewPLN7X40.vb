Imports System
Imports System.Drawing
Imports System.Reflection
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class clsGatePass 'code related to preparation of Gate Pass


    Private a As Integer

#Region "Print Visitors New General General XLS 7x40"

    ''' <summary>
    ''' Renders the whole pass on e.Graphics in one call, so it belongs in a PrintPage handler.
    ''' intRowid selects the tbl_Transaction row by TranId, and GPID is passed unchanged to every
    ''' PrintField call.
    ''' </summary>
    Public Sub Print_General_New_GP_PLN_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        Dim strMaterial As String = ""

        Dim fnt8 As New Font("Arial", 8, FontStyle.Regular)
        Dim fnt7 As New Font("Arial", 7, FontStyle.Regular)
        Dim TopMargin As Integer = 20
        Dim LeftMargin As Integer = 10
        ' The left panel's drawable width is 320 (340 minus 10 on each side). Every horizontal
        ' position on both panels is derived from it.
        Dim rWidth As Integer = 340 - (2 * LeftMargin)
        ' The drawable height is 394 minus 2×20, which is 354. The outer frame adds 10 to this.
        Dim rHeight As Integer = 394 - (2 * TopMargin)
        ' Row pitch of the left panel. Rows beyond the first are placed at PrintY plus a multiple
        ' of it instead of moving PrintY after every field.
        Dim MoveSpace As Integer = 15
        Dim PrintY As Integer = 20
        ' These are passed to PrintField for the photo: PointY is the tenth-from-last argument and
        ' PointWidth the ninth-from-last. PointY also shifts the photo in from the right edge.
        Dim PointY As Short = 95
        Dim PointWidth As Short = 100

        Dim ds As New DataView
        ' With the margins above, the frame starts at (5, 5) and is 680 wide and 364 high, which
        ' covers both 340-wide panels.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), TopMargin - 15, LeftMargin - 5, (rWidth + 20) * 2, rHeight + 10) ' outer rectangle
        ' This is the panel divider at x = 320 + 25 = 345, running from y = 5 to y = 369. The
        ' frame and divider are drawn before the query, so they appear even when no row is found.
        e.Graphics.DrawLine(New Pen(Brushes.Black), rWidth + 25, TopMargin - 15, rWidth + 25, rHeight + 15)

        ' reusable string formats


        Dim drawFormat = New StringFormat
        ' Centred horizontally on the x passed to DrawString. It is used for the host's name and
        ' designation under the signature row.
        drawFormat.LineAlignment = StringAlignment.Near
        drawFormat.Alignment = StringAlignment.Center

        Dim drawFormatRight = New StringFormat
        ' With Far alignment, the x passed to DrawString becomes the right edge of the text, so
        ' "Security Sign." ends at the panel's right margin.
        drawFormatRight.Alignment = StringAlignment.Far

        Dim strSQL As String = ""

        Dim strCompName As String = ""

        Try

            ' tbl_Parameters is joined by comma without a condition, so the result holds one row
            ' per parameter row for the transaction. Only the first row is read below. Left joins
            ' leave unmatched visitor, company, user and category columns as DBNull, and ToString
            ' turns DBNull into an empty string. Department and MeetingLocation are wrapped in
            ' ISNULL so they can be compared as strings.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf _
                        & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                        & "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf _
                        & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf _
                        & ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying" _
                        & " From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                        & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                        & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf _
                        & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf _
                        & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf _
                        & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf _
                        & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                        & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
                        & "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf _
                        & "where TR.TranId=" & intRowid

            ' Only the first table of the result is used, viewed as a DataView. Every field below
            ' reads row 0.
            ds = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView

            If ds.Table.Rows.Count > 0 Then

                'company name
                If ds.Item(0)("CompanyName").ToString.Length > 30 Then
                    ' The 30-character cut applies only to strCompName, which is used in the right
                    ' panel's "not permitted" sentence. The header on the left prints the full
                    ' name, clipped by its 232×15 box.
                    strCompName = ds.Item(0)("CompanyName").ToString.Substring(0, 30)
                Else
                    strCompName = ds.Item(0)("CompanyName").ToString
                End If


                ' A NULL logo skips the image and leaves the header text in place. The stored
                ' bytes must be an image format that Image.FromStream can decode, or the Catch
                ' below runs.
                If Not IsDBNull(ds.Item(0)("CompanyLogo")) Then
                    Dim photo() As Byte = ds.Item(0)("CompanyLogo")

                    Using ms As New System.IO.MemoryStream(photo), imgLogo As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                        e.Graphics.DrawImage(imgLogo, LeftMargin + 2, TopMargin - 10, 65, 50)
                    End Using

                End If

                ' The name box starts at x = 94, just right of the 65×50 logo drawn at x = 12, and
                ' is rWidth − 88 = 232 wide.
                e.Graphics.DrawString(ds.Item(0)("CompanyName").ToString, New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(LeftMargin + 84, TopMargin - 5, rWidth - 88, 15))
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(LeftMargin + 130, TopMargin + 10, rWidth - 88, 15))

                ' First data row at y = 65. On each row the label is passed at x = 12, the colon
                ' is drawn at x = 95, and the value goes at x = 100.
                PrintY = TopMargin + 45
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY)
                PrintField(GPID, Fields.GatePassNo, 1, ds.Item(0)("TranId").ToString, New Font(fnt8, FontStyle.Bold), e, LeftMargin + 2, PrintY, LeftMargin + 90, PrintY, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 210, PrintY)
                PrintField(GPID, Fields.IssueDate, 1, Format((CDate(ds.Item(0)("VisitDate"))), "dd/MM/yyyy"), New Font(fnt8, FontStyle.Bold), e, LeftMargin + 160, PrintY, LeftMargin + 215, PrintY, 0, 0, True, False, 0, 0)

                ' The date and time are joined into one string before CDate, so both parts must
                ' together form a parseable date. "HH" is a 24-hour clock, so a 14:30 visit prints
                ' as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(ds.Item(0)("VisitDate") & " " & ds.Item(0)("VisitTime")), "HH:mm"), New Font(fnt8, FontStyle.Bold), e, LeftMargin + 275, PrintY, LeftMargin + 275, PrintY, 0, 0, False, True, 0, 0)

                ' Separator at y = 65 + 15 = 80, spanning x = 5 to 345, which is the divider.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin - 5, PrintY + (1 * MoveSpace), LeftMargin + rWidth + 15, PrintY + (1 * MoveSpace))
                PrintY = PrintY + (1 * MoveSpace) + 3
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY)
                PrintField(GPID, Fields.PersonName, 4, ds.Item(0)("VisitorName").ToString, New Font(fnt8, FontStyle.Bold), e, LeftMargin + 2, PrintY, LeftMargin + 90, PrintY, 125, 12, True, False, 0, 0)
                ' The column is compared late-bound without a null check, so a NULL count raises
                ' an exception that the Catch logs. A count of 2 prints "+2" at x = 225 on the
                ' visitor-name row.
                If ds.Item(0)("PersonsAccompanying") > 0 Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & ds.Item(0)("PersonsAccompanying").ToString, fnt8, e, LeftMargin + 2, PrintY, LeftMargin + 215, PrintY, 0, 0, False, False, 0, 0)
                End If

                If Not IsDBNull(ds.Item(0)("VisitorPhoto")) Then

                    Dim photo() As Byte = ds.Item(0)("VisitorPhoto")
                    Dim ms As New System.IO.MemoryStream(photo)
                    ' The photo is placed at the panel's right edge, at x = 10 + 320 − 95 − 1 =
                    ' 234, one pitch below the date. The stream is closed only after PrintField
                    ' returns, because the image is read from it.
                    Dim imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fnt8, e, LeftMargin + rWidth - PointY - 1, PrintY + 2, LeftMargin + rWidth - PointY + 10, PrintY + 2, PointY, PointWidth, False, True, 0, 0)
                    imgPhoto.Dispose()
                    ms.Close()
                End If

                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (1 * MoveSpace))
                PrintField(GPID, Fields.Organization, 4, ds.Item(0)("Organization").ToString, New Font(fnt8, FontStyle.Bold), e, LeftMargin + 2, PrintY + (1 * MoveSpace), LeftMargin + 90, PrintY + (1 * MoveSpace), 125, 12, True, False, 0, 0)

                Dim strComma As String = ""

                ' The comma is used only when both parts are present. For example, "12 Main Rd"
                ' with an empty city gives "12 Main Rd ", and both empty gives a single space.
                strComma = IIf(ds.Item(0)("Address").ToString <> "" And ds.Item(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (2 * MoveSpace))
                ' The address gets a 125×40 box starting two pitches down at y = 113. This is why
                ' the next block starts 40 lower instead of one pitch lower.
                PrintField(GPID, Fields.Address, 4, ds.Item(0)("Address").ToString & strComma & ds.Item(0)("City").ToString, fnt8, e, LeftMargin + 2, PrintY + (2 * MoveSpace), LeftMargin + 90, PrintY + (2 * MoveSpace), 125, 40, True, False, 0, 0)


                ' 83 + 30 + 40 = 153, which is the bottom of the address box. Phone, vehicle,
                ' material and ID proof then take y = 153, 168, 183 and 198.
                PrintY = PrintY + (2 * MoveSpace) + 40
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY)
                PrintField(GPID, Fields.Telephone, 1, ds.Item(0)("VisitorPhone").ToString, fnt8, e, LeftMargin + 2, PrintY, LeftMargin + 90, PrintY, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString("Vehicle No", fnt8, Brushes.Black, LeftMargin + 2, PrintY + (1 * MoveSpace))
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (1 * MoveSpace))
                PrintField(GPID, Fields.Vehicle, 1, ds.Item(0)("VehicleDetails").ToString, fnt8, e, LeftMargin + 2, PrintY + (1 * MoveSpace), LeftMargin + 90, PrintY + (1 * MoveSpace), 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("Material ", fnt8, Brushes.Black, LeftMargin + 2, PrintY + (2 * MoveSpace))
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (2 * MoveSpace))

                strMaterial = ds.Item(0)("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, strMaterial, fnt8, e, LeftMargin + 2, PrintY + (2 * MoveSpace), LeftMargin + 90, PrintY + (2 * MoveSpace), 0, 0, False, False, 0, 0)

                Dim strID As String

                e.Graphics.DrawString("ID Proof", fnt8, Brushes.Black, LeftMargin + 2, PrintY + (3 * MoveSpace))
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (3 * MoveSpace))
                ' Every occurrence of the exact text "ID Proof :" is removed (the match is
                ' case-sensitive) and the result is trimmed. For example, "ID Proof : Passport"
                ' prints as "Passport".
                strID = ds.Item(0)("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, strID.Trim, fnt8, e, LeftMargin + 2, PrintY + (3 * MoveSpace), LeftMargin + 90, PrintY + (3 * MoveSpace), 0, 0, False, False, 0, 0)

                ' Separator at 153 + 60 = 213. The host block then starts at 216.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin - 5, PrintY + (4 * MoveSpace), LeftMargin + rWidth + 15, PrintY + (4 * MoveSpace))

                PrintY = PrintY + (4 * MoveSpace) + 3

                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY)
                PrintField(GPID, Fields.ToMeet, 4, ds.Item(0)("EmpToMeet").ToString, New Font(fnt8, FontStyle.Bold), e, LeftMargin + 2, PrintY, LeftMargin + 90, PrintY, 0, 0, True, False, 0, 0)

                'meeting location
                If ds.Item(0)("MeetingLocation") <> "" Then
                    ' Printed only when a location exists; ISNULL in the query turns a missing one
                    ' into "". The text is placed to the right of the host name at x = 230 in a
                    ' 105×15 box.
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & ds.Item(0)("MeetingLocation"), New Font(fnt8, FontStyle.Regular), e, LeftMargin + 2, PrintY, LeftMargin + 220, PrintY, 105, 15, False, False, 0, 0)
                End If

                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (1 * MoveSpace))
                PrintField(GPID, Fields.Department, 1, ds.Item(0)("Department"), fnt8, e, LeftMargin + 2, PrintY + (1 * MoveSpace), LeftMargin + 90, PrintY + (1 * MoveSpace), 0, 0, True, False, 0, 0)
                e.Graphics.DrawString("Purpose of visit", fnt8, Brushes.Black, LeftMargin + 2, PrintY + (2 * MoveSpace))
                e.Graphics.DrawString(":", fnt8, Brushes.Black, LeftMargin + 85, PrintY + (2 * MoveSpace))
                PrintField(GPID, Fields.Purpose, 1, ds.Item(0)("Purpose").ToString, fnt8, e, LeftMargin + 2, PrintY + (2 * MoveSpace), LeftMargin + 90, PrintY + (2 * MoveSpace), 0, 0, False, False, 0, 0)


                ' Separator at 216 + 45 = 261. The next two steps move PrintY to 264 and then 289,
                ' which leaves blank space for handwritten signatures.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin - 5, PrintY + (3 * MoveSpace), LeftMargin + rWidth + 15, PrintY + (3 * MoveSpace))

                PrintY = PrintY + (3 * MoveSpace) + 3
                PrintY = PrintY + (MoveSpace + 10)
                ' The signature captions share y = 289 + 15 − 7 = 297. The visitor caption is on
                ' the left, the host's name is centred at x = 170, and "Security Sign." is
                ' right-aligned to x = 335.
                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Sign.", fnt8, e, LeftMargin, PrintY + MoveSpace, LeftMargin + 2, PrintY + MoveSpace - 7, 0, 0, False, False, 0, 0)

                'vi emp to meet name
                e.Graphics.DrawString("(" & ds.Item(0)("EmpToMeet") & ")", fnt8, Brushes.Black, LeftMargin + rWidth / 2, PrintY + MoveSpace - 7, drawFormat)

                e.Graphics.DrawString("Security Sign.", fnt8, Brushes.Black, LeftMargin + rWidth + 5, PrintY + MoveSpace - 7, drawFormatRight)

                ' The designation and department sit 10 pixels below the centred host name, in the
                ' smaller 7-point font.
                e.Graphics.DrawString(IIf(IsDBNull(ds.Item(0)("Designation")), "", ds.Item(0)("Designation") & " , ") & ds.Item(0)("Department"), fnt7, Brushes.Black, LeftMargin + rWidth / 2, PrintY + MoveSpace + 3, drawFormat)
                ' The last left-panel separator is at y = 319, and PrintY moves to it for the
                ' barcode.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin - 5, PrintY + (2 * MoveSpace), LeftMargin + rWidth + 15, PrintY + (2 * MoveSpace))


                PrintY = PrintY + (2 * MoveSpace)
                strSQL = ds.Item(0)("TranId").ToString
                ' strSQL now holds barcode text. TranId is left-padded with zeros to six digits
                ' and wrapped in asterisks, the delimiter form used for Code 39 barcodes. For
                ' example, 427 gives "*000427*". An id longer than six digits is kept whole.
                strSQL = "*" & strSQL.PadLeft(6, "0"c) & "*"
                ' The barcode value is placed at x = 10 + (160 − 70) = 100, 10 pixels below the
                ' last separator.
                PrintField(GPID, Fields.Barcode, 3, strSQL, New Font("Arial", 7, FontStyle.Regular), e, LeftMargin + 2, PrintY + 10, LeftMargin + (rWidth / 2 - 70), PrintY + 10, 0, 0, False, True, 0, 0)

                ' No row values are read after this point. The right panel uses only strCompName,
                ' which was copied out earlier.
                ds.Dispose()

                'PAGE2
                Dim p2_LeftMargin As Integer = rWidth + 35
                ' The right panel starts at x = 320 + 35 = 355, ten pixels right of the divider.
                ' Its text rows sit on a 14-pixel grid counted from y = 15.
                Dim p2_TopMargin As Integer = 15
                Dim p2_MoveSpace As Integer = 14
                ' This font and numbFont are sized in pixels, unlike the point-sized fonts of the
                ' left panel.
                e.Graphics.DrawString("General Instructions", New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel), Brushes.Black, p2_LeftMargin - 5, p2_TopMargin - 3)

                Dim numbFont As New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)


                ' A 4-wide pen around a 2×2 rectangle draws what is effectively a solid dot. This
                ' serves as the bullet for each rule.
                Dim drawPen As Pen = New Pen(Color.Black, 4.0)
                ' Each bullet sits 5 pixels below the top of its text row. Each text box is 325
                ' wide and two rows (28) high, so the next bullet starts two rows further down.
                Dim drawRectangle As New Rectangle(p2_LeftMargin, p2_TopMargin + (1 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (1 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (3 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (3 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (4 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside " & strCompName & "   company  premises :-", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (4 * p2_MoveSpace), 325, p2_MoveSpace * 2))


                ' Rows 6 and 8 have no bullet because they continue the row-4 rule that lists
                ' prohibited articles.
                e.Graphics.DrawString("1. Matchboxes/Camera/Radio/Explosive-Material/Weapons/Fire arms. ", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (6 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (8 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (10 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (10 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (12 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 13, p2_TopMargin + (12 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (14 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (14 * p2_MoveSpace), 325, p2_MoveSpace * 2))

                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (16 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (16 * p2_MoveSpace), 325, p2_MoveSpace * 2))


                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (18 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                ' This is the only three-row box, for the longest rule. The final bullet therefore
                ' moves to row 21 instead of row 20.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (18 * p2_MoveSpace), 325, p2_MoveSpace * 3))


                drawRectangle = New Rectangle(p2_LeftMargin, p2_TopMargin + (21 * p2_MoveSpace) + 5, 2, 2)
                e.Graphics.DrawEllipse(drawPen, drawRectangle)
                e.Graphics.DrawString("This pass is non transferable and valid for a Day only.", numbFont, Brushes.Black, New RectangleF(p2_LeftMargin + 10, p2_TopMargin + (21 * p2_MoveSpace), 325, p2_MoveSpace * 2))

            Else
                ' Reached when the query returns no rows, so only the frame and divider have been
                ' drawn. The insert supplies values by position, so they must match tbl_ErrorLog's
                ' column order. The last value is the first address listed for this machine's host
                ' name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' The user sees the message before the failure is logged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Quotes in the message and stack trace are doubled so that each can sit inside a
            ' single-quoted SQL literal.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
        End Try
        fnt8.Dispose()
        fnt7.Dispose()


    End Sub
#End Region



End Class
