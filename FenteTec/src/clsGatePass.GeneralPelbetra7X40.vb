Imports System.Data.SqlClient
Imports System.DateTime
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ControlChars
Imports System.Net


Partial Public Class clsGatePass

#Region "Print Options"

    'Print general visitor pass 7x40
    Public Sub Print_General_Pelbetra_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As Drawing.Printing.PrintDocument)
        ' Centred, top-anchored format for the host's name and designation, which are centred
        ' under the middle of the signature row.
        Dim cenBellow As System.Drawing.StringFormat
        Dim rdo As DataView
        Dim LinePrintFont As System.Drawing.Font
        Dim NonReturnableFont As System.Drawing.Font
        Dim Left As Integer
        Dim Top As Integer
        Dim Height As Integer
        Dim Width As Integer
        Dim VerticalGap As Integer
        Dim Text_Top As Integer
        Dim Visitor_Top As Integer
        Dim ImgHeight As Short
        Dim ImgWidth As Short
        Dim rightStringFormat As StringFormat
        Dim strSQL As String
        Dim CompanyName As String
        ' Starts empty so a value always exists before the material field is read into it.
        Dim strPrintText As String = ""
        Dim ImageData As Byte()
        Dim mstream As System.IO.MemoryStream
        Dim strTicketId As String

        ' Bold variants of this font are built per field below for the key values, and the 7-point
        ' font is used for the designation line.
        LinePrintFont = New Font("Arial", 8, FontStyle.Regular)
        NonReturnableFont = New Font("Arial", 7, FontStyle.Regular)
        Dim BoldPrintFont As New System.Drawing.Font(LinePrintFont, FontStyle.Bold)
        Dim HeaderFont As New Font("Verdana", 9, FontStyle.Bold)
        Dim BlackPen As New System.Drawing.Pen(System.Drawing.Brushes.Black)
        Top = 20
        Left = 10
        ' The panel is 340 wide with a 10 margin on each side, so Width is 320. Height is 394
        ' minus 2×20, so 354. The dividing rule sits at Width+25 = 345, and the instruction panel
        ' starts at Width+35 = 355.
        Width = 340 - (2 * Left)
        Height = 394 - (2 * Top)
        ' Row pitch for the left panel, where each label row is one VerticalGap below the previous
        ' one. It is reset to 14 for the instruction panel.
        VerticalGap = 15
        '---------------
        '--- Visitors Card---
        Text_Top = 20
        ' Photo box size. The photo is placed so its right edge meets the panel's right margin at
        ' Left+Width.
        ImgHeight = 95
        ImgWidth = 95


        '*****************************************************************************************

        rdo = New DataView


        'Rectangle
        '----------
        e.Graphics.DrawRectangle(BlackPen, Top - 15, Left - 5, (Width * 2) + 40, Height + 10)

        'Rectangle
        e.Graphics.DrawLine(BlackPen, Width + 25, Top - 15, Width + 25, Height + 15)

        ' Near line alignment anchors the text's top at the given y, and Center alignment centres
        ' it on the given x.
        cenBellow = New System.Drawing.StringFormat()
        cenBellow.LineAlignment = StringAlignment.Near
        cenBellow.Alignment = StringAlignment.Center

        ' Far alignment makes "Security Sign." end at the x passed in, so it lines up with the
        ' panel's right edge.
        rightStringFormat = New StringFormat()
        rightStringFormat.Alignment = StringAlignment.Far
        strSQL = ""
        CompanyName = ""

        Try

            ' tbl_Parameters is listed with a comma and has no join condition, so each parameter
            ' row pairs with the transaction, and only row 0 is read below. The left joins keep
            ' the transaction row even when the visitor, company, host or category rows are
            ' missing.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime,"
            strSQL = strSQL & vbLf & "VM.VisitorPhoto,VM.DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, "
            strSQL = strSQL & vbLf & "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, "
            ' Isnull turns a missing Department or MeetingLocation into an empty string, which
            ' lets the plain string comparisons and concatenations below work without DBNull
            ' checks.
            strSQL = strSQL & vbLf & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation "
            strSQL = strSQL & vbLf & ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' "
            strSQL = strSQL & vbLf & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId "
            strSQL = strSQL & vbLf & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId "
            strSQL = strSQL & vbLf & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId "
            strSQL = strSQL & vbLf & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId "
            strSQL = strSQL & vbLf & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId "
            strSQL = strSQL & vbLf & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' "
            strSQL = strSQL & vbLf & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' "
            strSQL = strSQL & vbLf & "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' "
            strSQL = strSQL & vbLf & "where TR.TranId=" & intRowid

            ' Only the first table of the returned dataset is used, viewed through its default
            ' view so that rdo(0) gives the first row.
            rdo = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView

            ' With no matching row nothing is drawn on the card, and the Else branch writes an
            ' error-log entry instead.
            If rdo.Table.Rows.Count > 0 Then
                If rdo(0)("CompanyName").ToString.Length > 30 Then
                    CompanyName = rdo(0)("CompanyName").ToString.Substring(0, 30)
                Else
                    CompanyName = rdo(0)("CompanyName").ToString
                End If

                ' The logo is optional. A DBNull blob skips the image, and the name still prints
                ' beside where it would be.
                If Not IsDBNull(rdo(0)("CompanyLogo")) Then
                    ImageData = rdo(0)("CompanyLogo")
                    mstream = New System.IO.MemoryStream(ImageData)
                    Using logoImage As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        e.Graphics.DrawImage(logoImage, Left + 2, Top - 10, 65, 50)
                    End Using
                    mstream.Close()
                End If
                ' The name is clipped to a 15-high box starting 84 right of the margin, so it
                ' stays clear of the 65-wide logo.
                e.Graphics.DrawString(rdo(0)("CompanyName").ToString, HeaderFont, Brushes.Black, New System.Drawing.RectangleF(Left + 84, Top - 5, Width - 88, 15))
                e.Graphics.DrawString("Visitor Pass", HeaderFont, Brushes.Black, New System.Drawing.RectangleF(Left + 130, Top + 10, Width - 88, 15))

                ' Visitor_Top = 20+45 = 65, below the logo and title. The first row holds visit
                ' number, date and time.
                Visitor_Top = Top + 45
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Visitor_Top)
                ' The colon is drawn at Left+85 and the value at Left+90 just after it, while the
                ' first coordinate pair passed to PrintField is the label's left-margin position.
                ' The same layout repeats for each row below.
                PrintField(GPID, Fields.GatePassNo, 1, rdo(0)("TranId").ToString, BoldPrintFont, e, Left + 2, Visitor_Top, Left + 90, Visitor_Top, 0, 0, True, False, 0, 0)

                '2. Date----------------------------------------------------------------------------------------------
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 210, Visitor_Top)
                ' CDate throws if VisitDate is DBNull, which lands in the Catch. The time call
                ' after this joins the VisitDate and VisitTime text before parsing. Its "HH"
                ' pattern is a 24-hour clock, so 14:05 prints as 14:05.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(rdo(0)("VisitDate")), "dd/MM/yyyy"), BoldPrintFont, e, Left + 160, Visitor_Top, Left + 215, Visitor_Top, 0, 0, True, False, 0, 0)
                '3. Time----------------------------------------------------------------------------------------------
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(rdo(0)("VisitDate") & " " & rdo(0)("VisitTime")), "HH:mm"), BoldPrintFont, _
                e, Left + 275, Visitor_Top, Left + 275, Visitor_Top, 0, 0, False, True, 0, 0)


                'Line
                '----
                e.Graphics.DrawLine(BlackPen, Left - 5, Visitor_Top + (1 * VerticalGap), Left + Width + 15, Visitor_Top + (1 * VerticalGap))

                ' 65 + 15 + 3 = 83: one row below the visit line, plus 3 so the text clears the
                ' rule just drawn.
                Text_Top = Visitor_Top + (1 * VerticalGap) + 3

                'Visitor name
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top)
                ' Name and organization get a 125×12 box, which leaves horizontal room for the
                ' photo on the right.
                PrintField(GPID, Fields.PersonName, 4, rdo(0)("VisitorName").ToString, BoldPrintFont, e, Left + 2, Text_Top, Left + 90, Text_Top, 125, 12, True, False, 0, 0)

                ' A count above zero prints as a suffix such as "+2" at Left+215, on the same row
                ' as the visitor name.
                If (rdo(0)("PersonsAccompanying") > 0) Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & rdo(0)("PersonsAccompanying").ToString, LinePrintFont, e, Left + 2, Text_Top, Left + 215, Text_Top, 0, 0, False, False, 0, 0)
                End If

                ' The photo is optional. The stream is closed only after PrintField returns,
                ' because an image loaded from a stream needs that stream while it is drawn.
                If Not IsDBNull(rdo(0)("VisitorPhoto")) Then
                    ImageData = rdo(0)("VisitorPhoto")
                    mstream = New System.IO.MemoryStream(ImageData)
                    Using photoImage As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, photoImage, LinePrintFont, e, Left + Width - ImgWidth - 1, Text_Top + 2, Left + Width - ImgWidth + 10, Text_Top + 2, ImgWidth, ImgHeight, False, True, 0, 0)
                    End Using
                    mstream.Close()
                End If

                'Organization
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (1 * VerticalGap))
                ' The organization row is one gap below the name, on the same rows as the photo to
                ' its right.
                PrintField(GPID, Fields.Organization, 4, rdo(0)("Organization").ToString, BoldPrintFont, e, Left + 2, Text_Top + (1 * VerticalGap), Left + 90, Text_Top + (1 * VerticalGap), 125, 12, True, False, 0, 0)
                'Address
                Dim strSeperatorForAddCityComp As String
                strSeperatorForAddCityComp = ""
                ' IIf evaluates both branches, which is harmless here since both are constants.
                ' The comma is used only when both parts are non-empty. "Plot 4" and "Northtown"
                ' give "Plot 4, Northtown", while an empty city gives "Plot 4 " with a single
                ' space.
                strSeperatorForAddCityComp = IIf(rdo(0)("Address").ToString <> "" And rdo(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (2 * VerticalGap))
                ' The address box is 40 high, so a long address can wrap onto several lines before
                ' the phone row.
                PrintField(GPID, Fields.Address, 4, rdo(0)("Address").ToString & strSeperatorForAddCityComp & rdo(0)("City").ToString, LinePrintFont, e, Left + 2, Text_Top + (2 * VerticalGap), Left + 90, Text_Top + (2 * VerticalGap), 125, 40, True, False, 0, 0)
                ' The cursor skips two rows plus the 40-high address box: 83 + 30 + 40 = 153.
                Text_Top = Text_Top + (2 * VerticalGap) + 40

                'Phone
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top)
                PrintField(GPID, Fields.Telephone, 1, rdo(0)("VisitorPhone").ToString, LinePrintFont, e, Left + 2, Text_Top, Left + 90, Text_Top, 0, 0, True, False, 0, 0)

                'Vehicle
                e.Graphics.DrawString("Vehicle No", LinePrintFont, System.Drawing.Brushes.Black, Left + 2, Text_Top + (1 * VerticalGap))
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (1 * VerticalGap))
                ' Vehicle, material and ID rows draw their own labels here, and the visitor-detail
                ' section ends at the rule four rows down.
                PrintField(GPID, Fields.Vehicle, 1, rdo(0)("VehicleDetails").ToString, LinePrintFont, e, Left + 2, Text_Top + (1 * VerticalGap), Left + 90, Text_Top + (1 * VerticalGap), 0, 0, False, False, 0, 0)

                'Material
                e.Graphics.DrawString("Material ", LinePrintFont, System.Drawing.Brushes.Black, Left + 2, Text_Top + (2 * VerticalGap))
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (2 * VerticalGap))
                strPrintText = rdo(0)("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, strPrintText, LinePrintFont, e, Left + 2, Text_Top + (2 * VerticalGap), Left + 90, Text_Top + (2 * VerticalGap), 0, 0, False, False, 0, 0)

                'ID Proof
                e.Graphics.DrawString("ID Proof", LinePrintFont, System.Drawing.Brushes.Black, Left + 2, Text_Top + (3 * VerticalGap))
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (3 * VerticalGap))
                Dim strRemarks As String
                strRemarks = rdo(0)("Remarks").ToString()
                ' Remarks are stored with an "ID Proof :" prefix. The prefix is removed and the
                ' rest trimmed, so "ID Proof : Passport" prints "Passport".
                strRemarks = strRemarks.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, strRemarks.Trim, LinePrintFont, e, Left + 2, Text_Top + (3 * VerticalGap), Left + 90, Text_Top + (3 * VerticalGap), 0, 0, False, False, 0, 0)

                ''----------------
                ''Line(One More)
                ''----
                e.Graphics.DrawLine(BlackPen, Left - 5, Text_Top + (4 * VerticalGap), Left + Width + 15, Text_Top + (4 * VerticalGap))

                ' 153 + 60 + 3 = 216 is the start of the host section, just below the second rule.
                Text_Top = Text_Top + (4 * VerticalGap) + 3
                'Employee to meet
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top)
                ' EmpToMeet is passed through ToString, so a DBNull value from the left join
                ' prints as an empty name.
                PrintField(GPID, Fields.ToMeet, 4, rdo(0)("EmpToMeet").ToString, BoldPrintFont, e, Left + 2, Text_Top, Left + 90, Text_Top, 0, 0, True, False, 0, 0)

                ' MeetingLocation is never DBNull because of the query's Isnull, so the comparison
                ' with "" decides whether " at <location>" prints beside the host.
                If rdo(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & rdo(0)("MeetingLocation"), LinePrintFont, e, Left + 2, Text_Top, Left + 220, Text_Top, 105, 15, False, False, 0, 0)
                End If

                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (1 * VerticalGap))
                ' Department comes through Isnull, so an unknown department prints as an empty
                ' value rather than failing.
                PrintField(GPID, Fields.Department, 1, rdo(0)("Department"), LinePrintFont, e, Left + 2, Text_Top + (1 * VerticalGap), Left + 90, Text_Top + (1 * VerticalGap), 0, 0, True, False, 0, 0)
                '10. PurposeTo
                e.Graphics.DrawString("Purpose of visit", LinePrintFont, System.Drawing.Brushes.Black, Left + 2, Text_Top + (2 * VerticalGap))
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (2 * VerticalGap))

                PrintField(GPID, Fields.Purpose, 1, rdo(0)("Purpose").ToString, LinePrintFont, e, Left + 2, Text_Top + (2 * VerticalGap), Left + 90, Text_Top + (2 * VerticalGap), 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(BlackPen, Left - 5, Text_Top + (3 * VerticalGap), Left + Width + 15, Text_Top + (3 * VerticalGap))

                'DL and DOB
                e.Graphics.DrawString("Driving License ", LinePrintFont, System.Drawing.Brushes.Black, Left + 2, Text_Top + (3 * VerticalGap) + 5)
                e.Graphics.DrawString(":", LinePrintFont, System.Drawing.Brushes.Black, Left + 85, Text_Top + (3 * VerticalGap) + 5)
                ' The licence and date of birth are optional. A DBNull value leaves only the label
                ' and colon printed.
                If Not IsDBNull(rdo(0)("DrivingLicense")) Then
                    e.Graphics.DrawString(rdo(0)("DrivingLicense"), LinePrintFont, System.Drawing.Brushes.Black, Left + 86, Text_Top + (3 * VerticalGap) + 5)
                End If

                e.Graphics.DrawString("Date Of Birth :", LinePrintFont, System.Drawing.Brushes.Black, Left + 180, Text_Top + (3 * VerticalGap) + 5)
                If Not IsDBNull(rdo(0)("Dateofbirth")) Then
                    e.Graphics.DrawString(Format(CDate(rdo(0)("Dateofbirth")), "dd/MM/yyyy"), LinePrintFont, System.Drawing.Brushes.Black, Left + 250, Text_Top + (3 * VerticalGap) + 5)
                End If

                'Signature
                Text_Top = Text_Top + (3 * VerticalGap) + 3
                Text_Top = Text_Top + VerticalGap + 10

                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Sign.", LinePrintFont, e, Left, Text_Top + VerticalGap, Left + 2, Text_Top + VerticalGap - 7, 0, 0, False, False, 0, 0)
                ' The host's name in parentheses is centred at Left+Width/2 = 170, between the
                ' visitor and security signature labels.
                e.Graphics.DrawString("(" & rdo(0)("EmpToMeet") & ")", LinePrintFont, Brushes.Black, Left + Width / 2, Text_Top + VerticalGap - 7, cenBellow)
                e.Graphics.DrawString("Security Sign.", LinePrintFont, Brushes.Black, Left + Width + 5, Text_Top + VerticalGap - 7, rightStringFormat)

                ' Designation has no Isnull in the query, so it is checked here. "Manager" with
                ' "Sales" prints "Manager , Sales", and a DBNull designation prints the department
                ' alone.
                e.Graphics.DrawString(IIf(IsDBNull(rdo(0)("Designation")), "", rdo(0)("Designation") & " , ") & rdo(0)("Department"), NonReturnableFont, Brushes.Black, Left + Width / 2, Text_Top + VerticalGap + 3, cenBellow)


                'Line
                '----
                e.Graphics.DrawLine(BlackPen, Left - 5, Text_Top + (2 * VerticalGap), Left + Width + 15, Text_Top + (2 * VerticalGap))
                ' The cursor moves to the last rule at 289 + 30 = 319, and the barcode row is
                ' placed 10 below it.
                Text_Top = Text_Top + (2 * VerticalGap)

                '13. BarCode
                strTicketId = rdo(0)("TranId").ToString()
                ' Left-pads the visit number with zeros to six digits and wraps it in asterisks.
                ' For example, "123" gets Mid("000000",1,3) = "000", giving "*000123*". A
                ' six-digit or longer id gets no padding.
                strTicketId = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strTicketId))) & strTicketId & "*"
                PrintField(GPID, Fields.Barcode, 3, strTicketId, NonReturnableFont, e, Left + 2, Text_Top + 10, Left + (Width / 2 - 70), Text_Top + 10, 0, 0, False, True, 0, 0)

                ' Every database value has been read by this point. CompanyName holds the only
                ' value the instruction panel needs.
                rdo.Dispose()

                '------------------------------
                'GENERAL INSTRUCTIONS
                '------------------------------
                Left = Width + 35
                ' The right panel restarts at the page top, x = 355, independent of the left
                ' panel's cursor.
                Text_Top = 15

                'All Visitor are required to display their visitors card while inside the company premises at all time.
                VerticalGap = 14
                ' Sizes here are in pixels rather than points, so 10 and 9.5 are exact pixel
                ' heights for the heading and body text.
                Dim DescribtionFont As New System.Drawing.Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", DescribtionFont, System.Drawing.Brushes.Black, Left - 5, Text_Top - 3)
                DescribtionFont.Dispose()
                DescribtionFont = New System.Drawing.Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)

                ' A 4-wide pen around a 2×2 rectangle draws a small solid-looking dot, which
                ' serves as the bullet.
                Dim draw As New System.Drawing.Pen(Color.Black, 4)
                ' Each bullet sits 5 below its text row so it lines up with the first line of the
                ' item. Items are spaced by the number of 14-pixel rows their boxes reserve.
                Dim Elipse As New Rectangle(Left, Text_Top + 1 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 1 * VerticalGap, 325, VerticalGap * 2))

                Elipse = New Rectangle(Left, Text_Top + 3 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 3 * VerticalGap, 325, VerticalGap * 2))

                Elipse = New Rectangle(Left, Text_Top + 4 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                ' The articles rule spans three paragraphs at rows 4, 6 and 8, each in a two-row
                ' box, so the next bullet starts at row 10.
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside " + CompanyName + "   company  premises :-", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 4 * VerticalGap, 325, VerticalGap * 2))
                e.Graphics.DrawString("1. Matchboxes,Camera,Radio,Explosive-Material,Weapons,Fire arms, Gutkha, Ciggrette,etc . ", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 6 * VerticalGap, 325, VerticalGap * 2))
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 8 * VerticalGap, 325, VerticalGap * 2))

                Elipse = New Rectangle(Left, Text_Top + 10 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 10 * VerticalGap, 325, VerticalGap * 2))

                Elipse = New Rectangle(Left, Text_Top + 12 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 12 * VerticalGap, 325, VerticalGap * 2))

                Elipse = New Rectangle(Left, Text_Top + 14 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 14 * VerticalGap, 325, VerticalGap * 2))

                Elipse = New Rectangle(Left, Text_Top + 16 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                ' This item alone gets a three-row box for its longer text, so the last bullet
                ' moves from row 18 to row 19.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 16 * VerticalGap, 325, VerticalGap * 3))

                Elipse = New Rectangle(Left, Text_Top + 19 * VerticalGap + 5, 2, 2)
                e.Graphics.DrawEllipse(draw, Elipse)
                e.Graphics.DrawString("This pass is non transferable and valid for a Day only.", DescribtionFont, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(Left + 10, Text_Top + 19 * VerticalGap, 325, VerticalGap * 2))
                draw.Dispose()
                DescribtionFont.Dispose()


            Else
                ' Records the missing visit with server time, current user, the requested row id
                ' and this machine's first resolved IP address. The card has only its border and
                ' divider drawn at this point.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If

        Catch ex As Exception
            ' The message box blocks until dismissed, and only then is the failure logged. Single
            ' quotes in the message and stack trace are doubled so they stay inside the SQL string
            ' literals.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & ex.Message.Replace("'", "''") & "'," _
            & "'PrintGatePass Procedure','" & ex.StackTrace.Replace("'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
        Finally
            BlackPen.Dispose()
            HeaderFont.Dispose()
            BoldPrintFont.Dispose()
            NonReturnableFont.Dispose()
            LinePrintFont.Dispose()
        End Try
    End Sub

#End Region

End Class
