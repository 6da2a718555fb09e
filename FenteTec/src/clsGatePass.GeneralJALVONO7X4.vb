Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports SmartAdminApi
Imports System.IO
Imports System.Drawing
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Net
Imports System.Resources

Partial Public Class clsGatePass
 
#Region "Visitor Pass"
    ''' <summary>
    ''' Draws the whole pass onto e.Graphics for one page. It queries the transaction given by
    ''' intRowid, then lays out the left half from top to bottom by advancing StartYC. After that it
    ''' reassigns LeftX, StartY and Space and draws the fixed instruction list on the right half.
    ''' GPID is only passed on to PrintField. If the query returns no row, only the border and
    ''' divider are drawn and an error row is logged.
    ''' </summary>
    Public Sub Print_General_JALVONO_7X4(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As Printing.PrintDocument)
        Dim strMaterial As String = ""
        Dim fntGPName As New Font("Arial", 8, FontStyle.Regular)
        Dim fntName As New Font("Arial", 10, FontStyle.Regular)
        Dim fntSmall As New Font("Arial", 7, FontStyle.Regular)
        Dim strFormat As System.Drawing.StringFormat
        'Positioning variables 
        Dim StartY As Integer = 20
        Dim LeftX As Integer = 10
        ' With LeftX at 10, PageWidth is 370 - 10 = 360. Every left-half width and the divider
        ' position derive from it.
        Dim PageWidth As Integer = 370 * 1 - LeftX
        ' With StartY at 20, PageHeight is 365 - 20 = 345.
        Dim PageHeight As Integer = (365) * 1 - StartY
        Dim Space As Integer = 15
        Dim StartYC As Integer = 20
        Dim PicTop As Int16 = 100
        Dim PicLeft As Int16 = 95

        Dim rsGPPrint As DataView = New DataView
        Dim strSQL As String
        Dim byteImg As Byte()

        'Border
        e.Graphics.DrawRectangle(New System.Drawing.Pen(Brushes.Black), StartY - 15, LeftX - 5, (PageWidth + 20) * 2, PageHeight + 10) 'Complete one
        ' The outer border starts at (5, 5) and is (360 + 20) * 2 = 760 wide and 355 tall. This
        ' divider sits at x = 385 and runs from y 5 to 360, splitting the border into a left pass
        ' and a right instruction half.
        e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), PageWidth + 25, StartY - 15, PageWidth + 25, PageHeight + 15) ' Line to divide the ticket equally and use for cut
        'End of Border
        'alignment setting for the strings

        strFormat = New System.Drawing.StringFormat
        ' Text drawn with strFormat is centred horizontally and aligned to the top of its
        ' rectangle or point, for the header titles and the host name under the signatures.
        strFormat.LineAlignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Center

        Dim rightalign As New System.Drawing.StringFormat
        ' With a point rather than a rectangle, Far alignment makes the text end at the given x,
        ' which keeps "Autho. Sign." flush with the right edge of the left half.
        rightalign.Alignment = StringAlignment.Far

        Dim strCompName As String = ""
        Dim strCompName1 As String = ""
        Try
            ' tbl_Parameters is listed without a join condition, so company name, logo and
            ' instructions come from it for whatever transaction matches. All other tables are
            ' left-joined, so a missing visitor, company, host or category gives DBNull columns
            ' instead of dropping the row. Department and MeetingLocation are ISNULL'd to empty
            ' strings, which the string comparison further down relies on.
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

            ' Only the first row is read from here on; extra rows from tbl_Parameters would be
            ' ignored.
            rsGPPrint = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView
            If rsGPPrint.Table.Rows.Count > 0 Then
                ' Names longer than 36 characters are cut so they fit the 290-wide title box; a
                ' 40-character name keeps its first 36 characters.
                If rsGPPrint.Item(0).Item("CompanyName").ToString.Length > 36 Then
                    strCompName = rsGPPrint.Item(0).Item("CompanyName").ToString.Substring(0, 36)
                Else
                    strCompName = rsGPPrint.Item(0).Item("CompanyName").ToString
                End If
                If IsDBNull(rsGPPrint.Item(0).Item("CompanyLogo")) = False Then
                    byteImg = CType(rsGPPrint.Item(0).Item("CompanyLogo"), Byte())
                    Dim ms As New MemoryStream(byteImg)
                    ' The logo is stretched into a fixed 100 x 50 box at (12, 10), to the left of
                    ' the centred title.
                    Dim imgLogo As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    e.Graphics.DrawImage(imgLogo, LeftX + 2, StartY - 10, 100, 50)
                    imgLogo.Dispose()
                    ms.Close()
                End If

                ' The title rectangle starts at x 110 and is PageWidth - 70 = 290 wide, so the
                ' name is centred over the area right of the logo. "Visitor Pass" is drawn 15
                ' pixels below it.
                e.Graphics.DrawString("" & strCompName & "", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(LeftX + 100, StartY - 5, PageWidth - 70, 15), strFormat)
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(LeftX + 100, StartY + 10, PageWidth - 70, 15), strFormat)

                ' The first data row sits at y 65, below the 50-pixel logo. Each row draws its
                ' colon at LeftX + 85 = 95, and values start at LeftX + 90 = 100.
                StartYC = StartY + 45
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC)
                PrintField(GPID, Fields.GatePassNo, 1, rsGPPrint.Item(0).Item("TranId").ToString, New Font(fntName, FontStyle.Bold), e, LeftX + 2, StartYC, LeftX + 90, StartYC, 0, 0, True, False, 0, 0)
                ' The date carries its own colon and is placed at x 220/275, further right on the
                ' same row as the pass number.
                PrintField(GPID, Fields.IssueDate, 1, ": " & Format(CDate(rsGPPrint.Item(0).Item("VisitDate")), "dd/MM/yyyy"), New Font(fntGPName, FontStyle.Bold), e, LeftX + 160 + 50, StartYC, LeftX + 215 + 50, StartYC, 0, 0, True, False, 0, 0)
                ' VisitDate and VisitTime are joined into one string and parsed with CDate. "HH"
                ' is the 24-hour clock, so 14:30 prints as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(rsGPPrint.Item(0).Item("VisitDate") & " " & rsGPPrint.Item(0).Item("VisitTime")), "HH:mm"), New Font(fntGPName, FontStyle.Bold), e, LeftX + 275 + 60, StartYC, LeftX + 275 + 60, StartYC, 0, 0, False, True, 0, 0)
                ' This separator spans the left half from x 5 to 385 at y 65 + 15 = 80. The next
                ' row starts 3 pixels lower, at 83.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), LeftX - 5, StartYC + 1 * Space, LeftX + PageWidth + 15, StartYC + 1 * Space)
                StartYC = StartYC + 1 * Space + 3

                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC)


                e.Graphics.DrawString("Visitor's Card ", fntGPName, Brushes.Black, LeftX + 2, StartYC)

                ' The token number is drawn with its own colon at the same spot as the plain colon
                ' above, so a missing token still leaves the colon visible.
                If IsDBNull(rsGPPrint.Item(0).Item("TokenNo")) = False Then
                    e.Graphics.DrawString(":" & rsGPPrint.Item(0).Item("TokenNo").ToString, fntGPName, Brushes.Black, LeftX + 85, StartYC)
                End If


                ' Rows advance by Space + 3, so the visitor-name row is at y 101.
                StartYC = StartYC + 1 * Space + 3
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC)
                ' The visitor name is drawn bold and passed a 170 x 12 box, narrower than the row
                ' so it stays clear of the photo on the right.
                PrintField(GPID, Fields.PersonName, 4, rsGPPrint.Item(0).Item("VisitorName").ToString, New Font(fntGPName, FontStyle.Bold), e, LeftX + 2, StartYC, LeftX + 90, StartYC, 170, 12, True, False, 0, 0)
                ' The count of accompanying persons is added beside the name at x 265 only when it
                ' is above zero; 2 prints as "+2".
                If rsGPPrint.Item(0).Item("PersonsAccompanying") > 0 Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & rsGPPrint.Item(0).Item("PersonsAccompanying").ToString, fntGPName, e, LeftX + 2, StartYC, LeftX + 255, StartYC, 0, 0, False, False, 0, 0)
                End If

                If IsDBNull(rsGPPrint.Item(0).Item("VisitorPhoto")) = False Then
                    byteImg = CType(rsGPPrint.Item(0).Item("VisitorPhoto"), Byte())
                    Dim ms As New MemoryStream(byteImg)

                    ' The photo's left edge is 10 + 360 - 95 - 1 = 274, and it starts 2 pixels
                    ' below the name row. PicLeft (95) and PicTop (100) are passed as the box size
                    ' arguments. The stream is closed only after PrintField returns.
                    Dim imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, fntGPName, e, LeftX + PageWidth - PicLeft - 1, StartYC + 2, LeftX + PageWidth - PicLeft + 10, StartYC + 2, PicLeft, PicTop, False, True, 0, 0)
                    imgPhoto.Dispose()
                    ms.Close()
                End If
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 1 * Space)
                ' Organisation goes one row below the name (y 116) with a 180 x 25 box. StartYC is
                ' then moved to that row, so the address offsets that follow count from 116.
                PrintField(GPID, Fields.Organization, 4, rsGPPrint.Item(0).Item("Organization").ToString, New Font(fntGPName, FontStyle.Bold), e, LeftX + 2, StartYC + 1 * Space, LeftX + 90, StartYC + 1 * Space, 180, 25, True, False, 0, 0)
                StartYC = StartYC + 1 * Space
                Dim startadd As String = ""
                ' A comma joins address and city only when both are non-empty; otherwise a single
                ' space is used. For example, "Plot 4" and "Nagar" print as "Plot 4, Nagar", while
                ' a blank city prints "Plot 4 ".
                startadd = IIf(rsGPPrint.Item(0).Item("Address").ToString <> "" And rsGPPrint.Item(0).Item("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 2 * Space)
                PrintField(GPID, Fields.Address, 4, rsGPPrint.Item(0).Item("Address").ToString & startadd & rsGPPrint.Item(0).Item("City").ToString, fntGPName, e, LeftX + 2, StartYC + 2 * Space, LeftX + 90, StartYC + 2 * Space, 180, 40, True, False, 0, 0)
                ' The address is drawn at 116 + 30 = 146 in a 40-pixel-tall box, so the phone row
                ' lands at 146 + 40 = 186.
                StartYC = StartYC + 2 * Space + 40

                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC)
                PrintField(GPID, Fields.Telephone, 1, rsGPPrint.Item(0).Item("VisitorPhone").ToString, fntGPName, e, LeftX + 2, StartYC, LeftX + 90, StartYC, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Vehicle No", fntGPName, Brushes.Black, LeftX + 2, StartYC + 1 * Space)
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 1 * Space)
                PrintField(GPID, Fields.Vehicle, 1, ((rsGPPrint.Item(0).Item("VehicleDetails").ToString)), fntGPName, e, LeftX + 2, StartYC + 1 * Space, LeftX + 90, StartYC + 1 * Space, 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("Material ", fntGPName, Brushes.Black, LeftX + 2, StartYC + 2 * Space)
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 2 * Space)
                strMaterial = rsGPPrint.Item(0).Item("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, strMaterial, fntGPName, e, LeftX + 2, StartYC + 2 * Space, LeftX + 90, StartYC + 2 * Space, 0, 0, False, False, 0, 0)


                e.Graphics.DrawString("ID Proof", fntGPName, Brushes.Black, LeftX + 2, StartYC + 3 * Space)
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 3 * Space)
                ' The "ID Proof :" prefix is stripped from Remarks and the rest is trimmed, so "ID
                ' Proof : Passport" prints as "Passport".
                Dim str As String = rsGPPrint.Item(0).Item("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, str.Trim, fntGPName, e, LeftX + 2, StartYC + 3 * Space, LeftX + 90, StartYC + 3 * Space, 0, 0, False, False, 0, 0)
                ' This second separator lies at 186 + 4 × 15 = 246, and the host section starts at
                ' 249.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), LeftX - 5, StartYC + 4 * Space, LeftX + PageWidth + 15, StartYC + 4 * Space)

                StartYC = StartYC + 4 * Space + 3

                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC)
                ' EmpToMeet is passed through ToString, so a missing host prints an empty name.
                PrintField(GPID, Fields.ToMeet, 4, rsGPPrint.Item(0).Item("EmpToMeet").ToString, New Font(fntGPName, FontStyle.Bold), e, LeftX + 2, StartYC, LeftX + 90, StartYC, 0, 0, True, False, 0, 0)
                ' Because the query ISNULLs MeetingLocation to '', this comparison is false when
                ' no location is set. Otherwise " at <location>" is drawn at x 230 in a 140 x 15
                ' box on the host row.
                If rsGPPrint.Item(0).Item("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & rsGPPrint.Item(0).Item("MeetingLocation"), New Font(fntGPName, FontStyle.Regular), e, LeftX + 2, StartYC, LeftX + 90 + 130, StartYC, 140, 15, False, False, 0, 0)
                End If

                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 1 * Space)
                PrintField(GPID, Fields.Department, 1, rsGPPrint.Item(0).Item("Department"), fntGPName, e, LeftX + 2, StartYC + 1 * Space, LeftX + 90, StartYC + 1 * Space, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Purpose of visit", fntGPName, Brushes.Black, LeftX + 2, StartYC + 2 * Space)
                e.Graphics.DrawString(":", fntGPName, Brushes.Black, LeftX + 85, StartYC + 2 * Space)
                PrintField(GPID, Fields.Purpose, 1, rsGPPrint.Item(0).Item("Purpose").ToString, fntGPName, e, LeftX + 2, StartYC + 2 * Space, LeftX + 90, StartYC + 2 * Space, 0, 0, False, False, 0, 0)

                ' The third separator falls at 249 + 45 = 294. The two steps below then skip to
                ' 322, leaving blank space above the signature captions for signing.
                e.Graphics.DrawLine(New System.Drawing.Pen(Brushes.Black), LeftX - 5, StartYC + 3 * Space, LeftX + PageWidth + 15, StartYC + 3 * Space)
                StartYC = StartYC + 3 * Space + 3

                StartYC = StartYC + 1 * Space + 10

                ' The signature captions sit on y 322 + 15 - 7 = 330. The visitor caption is at
                ' the left, the host name centred at x 190, and "Autho. Sign." right-aligned to
                ' end at x 375.
                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Sign.", fntGPName, e, LeftX, StartYC + 1 * Space, LeftX + 2, StartYC + 1 * Space - 7, 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("(" & rsGPPrint.Item(0).Item("EmpToMeet") & ")", fntGPName, Brushes.Black, LeftX + PageWidth / 2, StartYC + 1 * Space - 7, strFormat)
                e.Graphics.DrawString("Autho. Sign.", fntGPName, Brushes.Black, LeftX + PageWidth + 5, StartYC + 1 * Space - 7, rightalign)
                ' The view is disposed after the last data read; the right half below uses only
                ' fixed text.
                rsGPPrint.Dispose()
                'RPCOLUMN
                LeftX = PageWidth + 35
                ' LeftX is now 395, just right of the divider at 385. Each bullet's y is StartY +
                ' k × Space with Space 18, and the later decrements of StartY tighten the gaps
                ' between items.
                StartY = 15
                Space = 18
                ' Pixel units keep the heading size independent of the printer's resolution,
                ' matching the pixel-based coordinates.
                Dim fntRPG As New Font("Verdana", 12, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", fntRPG, Brushes.Black, LeftX - 5, StartY - 3)
                fntRPG = New Font("Verdana", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                ' A 4-wide pen around a 2 x 2 rectangle gives a small solid dot. The +5 on its y
                ' centres it against the first text line.
                Dim penBlack As New Pen(Color.Black, 4)
                Dim rectEllipseControlBox As New Rectangle(LeftX, StartY + 1 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 1 * Space, 350, Space * 2))

                rectEllipseControlBox = New Rectangle(LeftX, StartY + 3 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 3 * Space, 325, Space * 2))

                rectEllipseControlBox = New Rectangle(LeftX, StartY + 4 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside the company  premises :-", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 4 * Space, 350, Space * 2))

                ' The numbered sub-item has no bullet dot and sits at y 15 + 6 × 18 = 123.
                e.Graphics.DrawString("1. Matchboxes/Explosive-Material/Weapons/Fire arms. ", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 6 * Space, 325, Space * 2))

                ' StartY becomes -3, so the next box starts at -3 + 8 × 18 = 141, directly under
                ' the 36-tall numbered line instead of a row lower.
                StartY = StartY - 1 * Space
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 8 * Space, 350, Space * 2))

                rectEllipseControlBox = New Rectangle(LeftX, StartY + 10 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 10 * Space, 350, Space * 2))

                ' StartY becomes -39, so this bullet lands at -39 + 14 × 18 = 213. That is where
                ' the 36-tall box starting at 177 ends.
                StartY = StartY - 2 * Space
                rectEllipseControlBox = New Rectangle(LeftX, StartY + 14 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)

                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 14 * Space, 350, Space * 2))

                rectEllipseControlBox = New Rectangle(LeftX, StartY + 16 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out of the affected area by your host.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 16 * Space, 350, Space * 2))

                rectEllipseControlBox = New Rectangle(LeftX, StartY + 18 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                ' This box is three rows (54) tall for the longer text: it starts at -39 + 18 × 18
                ' = 285.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside/outside after completing the requisite formalities. .", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 18 * Space, 350, Space * 3))

                ' StartY becomes -57, placing this bullet at -57 + 21 × 18 = 321.
                StartY = StartY - 1 * Space
                rectEllipseControlBox = New Rectangle(LeftX, StartY + 21 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("This pass is non transferable and valid for a day only.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 21 * Space, 350, Space * 2))

                ' StartY becomes -75, so the last bullet is at -75 + 23 × 18 = 339, still inside
                ' the border bottom at 360.
                StartY = StartY - 1 * Space
                rectEllipseControlBox = New Rectangle(LeftX, StartY + 23 * Space + 5, 2, 2)
                e.Graphics.DrawEllipse(penBlack, rectEllipseControlBox)
                e.Graphics.DrawString("Photography is strictly prohibited.", fntRPG, Brushes.Black, New RectangleF(LeftX + 10, StartY + 23 * Space, 350, Space * 2))

            Else
                ' The values are positional, so their order must match tbl_ErrorLog's columns.
                ' They are the server time, the current user id, intRowid, fixed descriptive texts
                ' and the first address of the local host.
                Dim strErr As String = "insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList.GetValue(0).ToString & "')"
                clsProcObj.ExecuteSQL(strErr)
            End If
        Catch eq As Exception
            ' The message box is shown before logging, so the user sees the error even if the log
            ' insert fails. A failure inside the insert itself is not caught here.
            MsgBox(eq.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside their
            ' SQL string literals.
            Dim strErr As String = "insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(eq.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(eq.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList.GetValue(0).ToString & "')"
            clsProcObj.ExecuteSQL(strErr)
        End Try
    End Sub
#End Region


End Class
