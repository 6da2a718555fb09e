Option Strict Off
Option Explicit On
Imports System.Math
Imports System.IO
Imports System.Drawing.Printing


Partial Public Class clsGatePass

    
    ''' <summary>
    ''' Draws one narrow pass on the page from a single tbl_GatepassIssue row picked by intRowid.
    ''' The left half holds the pass details, photo, host, signatures and pass number. The right
    ''' half holds the fixed instruction text. FormatId and a field number go to PrintField with
    ''' every value. In the coordinates below, marginTop mostly serves as the x offset and
    ''' marginLeft as the y offset. objectGap carries the running y position down the left half.
    ''' </summary>
    Sub Print_Alrivia_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim LabelText As String = ""
        Dim Param_Font As New Font("Arial", 8, FontStyle.Regular), StrFont As New Font("Arial", 7, FontStyle.Regular)
        ' BoxWidth = 340 - 2*10 = 320 and BoxHeight = 394 - 2*20 = 354. These are the size of the
        ' left half, and the whole page layout below is derived from them.
        Dim marginLeft As Integer = 20, marginTop As Integer = 10, BoxWidth As Integer = 340 - 2 * marginTop, BoxHeight As Integer = 394 - 2 * marginLeft, LineGap As Integer = 15, objectGap As Integer = 20, PicWidth As Short = 100, PicHeight As Short = 100
        Dim SqlStr As String = "", ds As New DataView
        ' The outer frame starts at (5, 5) and is (320 + 20) * 2 = 680 wide and 354 + 10 = 364
        ' tall, so one rectangle encloses both halves.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), marginLeft - 15, marginTop - 5, ((BoxWidth + 20) * 2), BoxHeight + 10)
        ' Draws the divider at x = 345 from y = 5 to y = 369. The instructions later start at x =
        ' 355, just right of it.
        e.Graphics.DrawLine(New Pen(Brushes.Black), (BoxWidth + 25), marginLeft - 15, (BoxWidth + 25), BoxHeight + 15)
        ' With Center alignment, the x given to DrawString becomes the middle of the text. It
        ' centres the host name and designation under the middle of the left half.
        Dim stF As New StringFormat()
        stF.LineAlignment = StringAlignment.Near
        stF.Alignment = StringAlignment.Center

        ' With Far alignment, the given x is where the text ends, so "Security Sign." finishes at
        ' the right edge of the left half.
        Dim right As New StringFormat()
        right.Alignment = StringAlignment.Far

        SqlStr = ""
        Try
            ' tbl_Parameters is joined with a comma, so every parameters row pairs with the pass
            ' row, and only row 0 is read. The left joins keep the pass row when the visitor,
            ' company, address, host or category is missing; those columns come back as DBNull.
            ' Department alone is wrapped in Isnull, so it is never null.
            SqlStr = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                    "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                        "VM.VisitorPhone as [ExtCompanyPhone],TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                        ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                        "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                        "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                        "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                        "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                        "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                        "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                        "Where TR.GatepassID = " & intRowid
            ds = clsFuncObj.GetDataset(SqlStr).Tables(0).DefaultView
            ' An empty result does not throw; it goes to the Else branch, which logs the miss and
            ' leaves only the frame and divider on the page.
            If ds.Table.Rows.Count > 0 Then

                ''***********Branch Name and logo
                '*********Heading
                If Not IsDBNull(ds(0)("CompanyLogo")) Then
                    ' The logo bytes are decoded and stretched to 65 x 50 at (12, 10), whatever
                    ' the source image's aspect ratio.
                    Dim MyData() As Byte = ds(0)("CompanyLogo")
                    Using ms As New MemoryStream(MyData), LogoImg As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                        e.Graphics.DrawImage(LogoImg, marginTop + 2, marginLeft - 10, 65, 50)
                    End Using
                End If
                ' The company name goes in a 232-wide (BoxWidth - 88), 15-high box at x = 94, to
                ' the right of the logo.
                e.Graphics.DrawString(ds(0)("CompanyName").ToString, New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(marginTop + 84, marginLeft - 5, BoxWidth - 88, 15))
                e.Graphics.DrawString("Multi Entry Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(marginTop + 115, marginLeft + 10, BoxWidth - 88, 15))

                ' objectGap becomes the current row's y, starting at 65. Every left-half row below
                ' puts its colon at x = 95 and its value at x = 100.
                objectGap = marginLeft + 45
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap)
                ' The pass text is "P", the GatepassID, " - " and the IssuedPassNo; for example,
                ' id 42 with issued number 3 gives "P42 - 3".
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & ds(0)("GatepassID").ToString() & " - " & ds(0)("IssuedPassNo").ToString(), New Font(Param_Font, FontStyle.Bold), e, marginTop + 2, objectGap, marginTop + 90, objectGap, 0, 0, True, False, 0, 0)

                ''*************Daste
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 210, objectGap)
                ' CDate on IssDate makes a null issue date raise an error, which lands in the
                ' Catch block and is logged.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(ds(0)("IssDate")), "dd/MM/yyyy"), New Font(Param_Font, FontStyle.Bold), e, marginTop + 160, objectGap, marginTop + 215, objectGap, 0, 0, True, False, 0, 0)

                ' The separator spans x = 5 to 345 at y = 80. The next step moves the row y to 65
                ' + 15 + 3 = 83.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginTop - 5, objectGap + LineGap - 0, marginTop + BoxWidth + 15, objectGap + LineGap - 0)
                objectGap = objectGap + LineGap + 3

                ''*************Visitor Name
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap)
                ' The visitor name is given a 125 x 12 box, which keeps it clear of the photo
                ' column on the right.
                PrintField(FormatId, Fields.PersonName, 4, ds(0)("VisitorName").ToString(), New Font(Param_Font, FontStyle.Bold), e, marginTop + 2, objectGap, marginTop + 90, objectGap, 125, 12, True, False, 0, 0)

                ''***************photo
                If Not IsDBNull(ds(0)("VisitorPhoto")) Then
                    Dim MyData() As Byte = ds(0)("VisitorPhoto")
                    Using ms As New MemoryStream(MyData), PhotoImg As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    ' The photo is placed at x = 10 + 320 - 100 - 1 = 229, y = 85, at 100 x 100,
                    ' beside the name, organization and address rows. The stream is closed right
                    ' after PrintField returns, so the image has to be drawn within that call.
                    PrintField(FormatId, Fields.VisitorPhoto, 2, PhotoImg, Param_Font, e, (marginTop + BoxWidth - PicWidth - 1), objectGap + 2, marginTop + BoxWidth - PicWidth + 8, objectGap + 2, PicWidth, PicHeight, False, True, 0, 0)
                    End Using
                End If
                

                ''*************ORGANIZATION
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap + 1 * LineGap)
                ' The organization row sits one LineGap lower, at y = 98, in a 135-wide box.
                PrintField(FormatId, Fields.Organization, 4, ds(0)("Organization").ToString(), New Font(Param_Font, FontStyle.Bold), e, marginTop + 2, objectGap + 1 * LineGap, marginTop + 90, objectGap + 1 * LineGap, 135, 12, True, False, 0, 0)

                ''*************Address
                Dim ComingFromStr As String = ""
                ' ", " joins address and city only when both are non-empty; otherwise a single
                ' space is used. For example, address "A" and city "B" give "A, B", and an empty
                ' address gives " B".
                ComingFromStr = IIf(ds(0)("Address").ToString() <> "" And ds(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap + 2 * LineGap)
                ' The address box is 55 high so a long address can wrap over several lines. That
                ' is why the next step adds an extra 40 to the row position.
                PrintField(FormatId, Fields.Address, 4, ds(0)("Address").ToString & ComingFromStr & ds(0)("City").ToString(), Param_Font, e, marginTop + 2, objectGap + 2 * LineGap, marginTop + 90, objectGap + 2 * LineGap, 125, 55, True, False, 0, 0)

                ' The row y becomes 83 + 45 + 40 = 168, below the wrapped address area.
                objectGap = objectGap + 3 * LineGap + 40

                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap)
                PrintField(FormatId, Fields.Telephone, 1, ds(0)("VisitorPhone").ToString(), Param_Font, e, marginTop + 2, objectGap, marginTop + 90, objectGap, 0, 0, True, False, 0, 0)

                ' Here the caption is drawn directly, and PrintField gets False in the flag
                ' position where the earlier rows pass True. The same pattern is used for Pass
                ' Validity and Visitor Sign.
                e.Graphics.DrawString("ID Proof", Param_Font, Brushes.Black, marginTop + 2, objectGap + 1 * LineGap)
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap + 1 * LineGap)
                ' The Remarks column is what appears against the ID Proof caption.
                PrintField(FormatId, Fields.Remarks, 1, ds(0)("Remarks").ToString, Param_Font, e, marginTop + 2, objectGap + 1 * LineGap, marginTop + 90, objectGap + 1 * LineGap, 0, 0, False, False, 0, 0)
                ' The separator is drawn at y = 168 + 30 = 198, and the host block starts at y =
                ' 201.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginTop - 5, objectGap + 2 * LineGap - 0, marginTop + BoxWidth + 15, objectGap + 2 * LineGap - 0)

                objectGap = objectGap + 2 * LineGap + 3
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap)
                ' EmpToMeet is passed through ToString, so a pass with no matching host
                ' prints an empty name.
                PrintField(FormatId, Fields.ToMeet, 1, ds(0)("EmpToMeet").ToString, New Font(Param_Font, FontStyle.Bold), e, marginTop + 2, objectGap, marginTop + 90, objectGap, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap + 1 * LineGap)
                ' Department is never DBNull here, because the query turns a missing department
                ' into an empty string.
                PrintField(FormatId, Fields.Department, 1, ds(0)("Department"), Param_Font, e, marginTop + 2, objectGap + 1 * LineGap, marginTop + 90, objectGap + 1 * LineGap, 0, 0, True, False, 0, 0)
            
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap + 2 * LineGap)
                PrintField(FormatId, Fields.Purpose, 1, ds(0)("Purpose").ToString, Param_Font, e, marginTop + 2, objectGap + 2 * LineGap, marginTop + 90, objectGap + 2 * LineGap, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Pass Validity", Param_Font, Brushes.Black, marginTop + 2, objectGap + 3 * LineGap)
                e.Graphics.DrawString(":", Param_Font, Brushes.Black, marginTop + 85, objectGap + 3 * LineGap)
                ' The validity line combines both dates, for example "From dd/MM/yyyy  To
                ' dd/MM/yyyy". It passes field number 3, the same number used for the issue date.
                PrintField(FormatId, 3, 1, "From " & Format(ds(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(ds(0)("ValidUpto"), "dd/MM/yyyy"), Param_Font, e, marginTop + 2, objectGap + 3 * LineGap, marginTop + 90, objectGap + 3 * LineGap, 0, 0, False, False, 0, 0)
                ' This line closes the host block at y = 201 + 60 = 261.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginTop - 5, objectGap + 4 * LineGap - 0, marginTop + BoxWidth + 15, objectGap + 4 * LineGap - 0)

              
                ''********************COMPANY ID AND SIGN
                objectGap = objectGap + 4 * LineGap + 5
                ''*****Table of Signnature
                objectGap = objectGap + 2 * LineGap - 5
                ' After the two offsets the row y is 261 + 65 - 25... precisely 201 + 65 = 266,
                ' then 266 + 25 = 291. The bracketed host name is centred at x = 10 + 160 = 170, y
                ' = 299, above the signature captions.
                e.Graphics.DrawString("(" & ds(0)("EmpToMeet") & ")", Param_Font, Brushes.Black, marginTop + BoxWidth / 2, objectGap + LineGap - 7, stF)
                ' Designation is not wrapped in Isnull in the query, so it is tested here. When it
                ' is null, only the department prints; otherwise the line reads "Designation ,
                ' Department" in the smaller font, 10 px below the host name.
                e.Graphics.DrawString(IIf(IsDBNull(ds(0)("Designation")), "", ds(0)("Designation") & " , ") & ds(0)("Department"), StrFont, Brushes.Black, marginTop + BoxWidth / 2 - 2, objectGap + LineGap + 3, stF)
                PrintField(FormatId, Fields.Visitorsign, 1, "Visitor Sign.", Param_Font, e, marginTop, objectGap + LineGap, marginTop + 2, objectGap + LineGap - 7, 0, 0, False, False, 0, 0)
                ' The caption ends at x = 10 + 320 + 5 = 335, mirroring "Visitor Sign." on the
                ' left.
                e.Graphics.DrawString("Security Sign.", Param_Font, Brushes.Black, marginTop + BoxWidth + 5, objectGap + LineGap - 7, right)
                ' This last separator of the left half is drawn at y = 291 + 30 = 321.
                e.Graphics.DrawLine(New Pen(Brushes.Black), marginTop - 5, objectGap + 2 * LineGap - 0, marginTop + BoxWidth + 15, objectGap + 2 * LineGap - 0)

                ''******************Gatepass Number
                objectGap = objectGap + 2 * LineGap + 7
                Dim GPNO As String = ds(0)("GatepassID").ToString()
                ' The id is padded to five digits and the text is wrapped in asterisks. For
                ' example, id 42 with issued number 3 becomes "*P00042 - 3*".
                GPNO = "*P" & GPNO.PadLeft(5, "0") & " - " & ds(0)("IssuedPassNo").ToString() & "*"
                ' The pass number is drawn at y = 321 + 37 = 358 with x = CInt(10 + 160 - 90) =
                ' 80. CInt is needed because BoxWidth / 2 is a Double.
                PrintField(FormatId, Fields.Barcode, 3, GPNO, New Font("Arial", 7, FontStyle.Regular), e, marginTop + 2, objectGap, CInt(marginTop + (BoxWidth / 2 - 90)), objectGap, 0, 0, False, True, 0, 0)

                ' No row data is read after this point; everything on the right half is fixed
                ' text.
                ds.Dispose()

                ''*******************INSTRUCTIONS
                marginTop = BoxWidth + 35 : marginLeft = 15 : LineGap = 14

                ' marginTop is now 355, the x just right of the divider; marginLeft is 15, the top
                ' y; and LineGap shrinks to 14. GraphicsUnit.Pixel sizes these fonts in pixels
                ' rather than points.
                Dim InstFont As Font = New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", InstFont, Brushes.Black, marginTop - 5, marginLeft - 3)
                ''***********************ALL THE VISITORS
                InstFont = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)
                ' A 4-wide pen around a 2 x 2 ellipse paints a small solid-looking dot, which
                ' serves as each bullet.
                Dim dotPen As New Pen(Color.Black, 4)
                ' Each bullet sits 5 px below its text row's y so it lines up with the first line
                ' of text. Rows are placed at multiples of LineGap below y = 15.
                Dim rect As Rectangle = New Rectangle(marginTop, marginLeft + 1 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                ' Each item gets a 325-wide box two lines (28 px) tall, which is why the bullet
                ' rows step by 2 LineGaps.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 1 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 3 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 3 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 4 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                e.Graphics.DrawString("The following articles are not permitted to be taken inside Alrivia Galtarix Industries company premises :-", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 4 * LineGap, 325, LineGap * 2))
                ' This line and the next have no bullet; they continue the item at row 4 on rows 6
                ' and 8.
                e.Graphics.DrawString("1. Matchboxes/Camera/Radio/Explosive-Material/Weapons/Fire arms.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 6 * LineGap, 325, LineGap * 2))
                e.Graphics.DrawString("If you have any of the above, then, please deposit it with security and take it back on your return.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 8 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 10 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 10 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 12 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", InstFont, Brushes.Black, New RectangleF(marginTop + 13, marginLeft + 12 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 14 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 14 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 16 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 16 * LineGap, 325, LineGap * 2))

                rect = New Rectangle(marginTop, marginLeft + 18 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                ' This item gets three lines of height, so the next bullet moves to row 21 instead
                ' of row 20.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 18 * LineGap, 325, LineGap * 3))

                rect = New Rectangle(marginTop, marginLeft + 21 * LineGap + 5, 2, 2)
                e.Graphics.DrawEllipse(dotPen, rect)
                ' The last item starts at y = 15 + 21 * 14 = 309 and its box ends at 337, inside
                ' the frame bottom at 369.
                e.Graphics.DrawString("This pass is non transferable.", InstFont, Brushes.Black, New RectangleF(marginTop + 10, marginLeft + 21 * LineGap, 325, LineGap * 2))
            Else
                ' The log insert gives no column list, so the values must match tbl_ErrorLog's
                ' column order. They are the server time, user id, pass id, fixed description
                ' texts and the first address of this machine's host name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch Ex As Exception
            ' The user sees the message first, then the failure is logged. Single quotes in the
            ' message and stack trace are doubled so they stay inside their SQL string literals.
            ' Whatever was drawn before the error stays on the page.
            MsgBox(Ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(Ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(Ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub

    ''' <summary>
    ''' Draws the wider layout for one pass: a frame, a divider and, when present, the company logo,
    ''' with no other pass data. The query is the same one the narrow layout uses, but only
    ''' CompanyLogo is read from it.
    ''' </summary>
    Sub Print_Sterling_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim LabelText As String = ""
        Dim Param_Font As New Font("Arial", 8, FontStyle.Regular), StrFont As New Font("Arial", 7, FontStyle.Regular)
        ' BoxWidth = 560 and BoxHeight = 794. The frame below is (560 + 20) * 2 = 1160 wide and
        ' 804 tall, and the divider sits at x = 585.
        Dim marginLeft As Integer = 20, marginTop As Integer = 10, BoxWidth As Integer = 340 + 220, BoxHeight As Integer = 600 + 194, LineGap As Integer = 15, objectGap As Integer = 20, PicWidth As Short = 100, PicHeight As Short = 100
        Dim SqlStr As String = "", ds As New DataView
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), marginLeft - 15, marginTop - 5, ((BoxWidth + 20) * 2), BoxHeight + 10)
        e.Graphics.DrawLine(New Pen(Brushes.Black), (BoxWidth + 25), marginLeft - 15, (BoxWidth + 25), BoxHeight + 15)
        Dim stF As New StringFormat()
        stF.LineAlignment = StringAlignment.Near
        stF.Alignment = StringAlignment.Center

        Dim right As New StringFormat()
        right.Alignment = StringAlignment.Far

        SqlStr = ""
        Try
            SqlStr = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                    "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                        "VM.VisitorPhone as [ExtCompanyPhone],TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                        ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                        "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                        "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                        "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                        "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                        "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                        "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                        "Where TR.GatepassID = " & intRowid
            ds = clsFuncObj.GetDataset(SqlStr).Tables(0).DefaultView
            ' As in the narrow layout, an empty result is logged rather than raised.
            If ds.Table.Rows.Count > 0 Then
                ''***********Branch Name and logo
                If Not IsDBNull(ds(0)("CompanyLogo")) Then
                    Dim MyData() As Byte = ds(0)("CompanyLogo")
                    Dim ms As New MemoryStream(MyData)
                    ' The logo is drawn 56 x 65 at x = 10 + 560 - 65 = 505, y = 10, which puts it
                    ' at the top right of the left half.
                    Using LogoImg As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                        e.Graphics.DrawImage(LogoImg, marginTop + BoxWidth - 65, marginLeft - 10, 56, 65)
                    End Using
                    ms.Dispose()
                End If
                
            Else
                ' This inserts the same error-log row as the narrow layout's no-row case, with
                ' identical description texts.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Quotes in the exception text are doubled before insertion, as in the narrow layout,
            ' so the SQL literal stays intact.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(Ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(Ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub

End Class
