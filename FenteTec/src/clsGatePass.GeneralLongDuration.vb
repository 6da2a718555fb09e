Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.DirectoryServices
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class clsGatePass

    ''' <summary>
    ''' Draws one page of the pass into e.Graphics: the front half on the left and the instruction
    ''' text on the right. FormatId is handed unchanged to every PrintField call. Positions are
    ''' absolute, built from top, left and PLheight with a running Ylevel. All data comes from a
    ''' single row fetched for intRowid. If that row is missing, or drawing throws, only the outer
    ''' frame and divider are printed and a row is added to tbl_ErrorLog.
    ''' </summary>
    Public Sub Print_General_LongDurationGP(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strSQLQuery As String = ""
        Dim font4 As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim font5 As Font = New Font("Arial", 7, FontStyle.Regular)

        Dim top As Integer = 20
        Dim left As Integer = 10
        ' Each half is 340 wide less a margin on both sides: width_1 = 340 - 20 = 320, and
        ' height_1 = 394 - 40 = 354.
        Dim width_1 As Integer = 340 - (2 * left)
        Dim height_1 As Integer = 394 - (2 * top)
        ' Row pitch of the front side. Later rows sit at Ylevel + n * PLheight, so changing this
        ' spreads or squeezes every field block.
        Dim PLheight As Integer = 15

        Dim Ylevel As Integer = 20
        Dim imageWd As Short = 100
        Dim imageHt As Short = 100
        Dim CompName As String = String.Empty

        Dim oRecordSet As New DataView

        ' Frame around both halves: x = top - 15 = 5, y = left - 5 = 5, width (320 + 20) * 2 =
        ' 680, height 364. It is drawn before the query runs, so it prints even when no row is
        ' found.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), top - 15, left - 5, (width_1 + 20) * 2, height_1 + 10)
        ' Vertical divider at x = 320 + 25 = 345, splitting the frame into the front (left) and
        ' the instructions (right).
        e.Graphics.DrawLine(New Pen(Brushes.Black), width_1 + 25, top - 15, width_1 + 25, height_1 + 15)

        ' sf1 centres text horizontally on the given x and keeps it top-aligned. It is used for
        ' the host name and designation under the signature line.
        Dim sf1 As StringFormat = New StringFormat()
        sf1.LineAlignment = StringAlignment.Near
        sf1.Alignment = StringAlignment.Center

        ' sf2 right-aligns text so that "Security Sign." ends at the x it is given rather than
        ' starting there.
        Dim sf2 As StringFormat = New StringFormat()
        sf2.Alignment = StringAlignment.Far
        Dim sql As String = ""
        Try
            ' tbl_Parameters is listed with no join condition, so its company logo, name and
            ' instructions repeat on every result row, and only row 0 is read. The left joins keep
            ' the pass row when the visitor, company, address or host is absent, which yields
            ' DBNull values. tbl_Categories is joined three times, filtered by CategoryType, for
            ' visit type, department and designation. Department is wrapped in Isnull so that it
            ' always arrives as a string.
            sql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf _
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
            ' Takes the first table of the returned dataset as a DataView. Every field below reads
            ' from oRecordSet(0).
            oRecordSet = clsFuncObj.GetDataset(sql).Tables(0).DefaultView
            If (oRecordSet.Table.Rows.Count > 0) Then
                If oRecordSet(0)("CompanyName").ToString.Length > 30 Then
                    CompName = oRecordSet(0)("CompanyName").ToString.Substring(0, 30)
                Else
                    CompName = oRecordSet(0)("CompanyName").ToString
                End If

                ' The logo is optional. When present, its bytes are decoded and drawn 65x50 at
                ' (12, 10), to the left of the name, which starts at x = 94.
                If Not IsDBNull(oRecordSet(0)("CompanyLogo")) Then
                    Dim imageData As Byte() = oRecordSet(0)("CompanyLogo")
                    Using ms As New IO.MemoryStream(imageData)
                        Using logoImg As Image = Image.FromStream(ms)
                            e.Graphics.DrawImage(logoImg, left + 2, top - 10, 65, 50)
                        End Using
                    End Using
                End If
                e.Graphics.DrawString(oRecordSet(0)("CompanyName").ToString, New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(left + 84, top - 5, width_1 - 88, 15))
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(left + 130, top + 10, width_1 - 88, 15))

                ' First data row at y = 65. The colon at left + 85 = 95 separates the label column
                ' at left + 2 from the value column at left + 90 passed to PrintField.
                Ylevel = top + 45
                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel)
                ' The header pass number is unpadded, "P" + GatepassID + " - " + IssuedPassNo. For
                ' example, 42 and 3 give "P42 - 3".
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & oRecordSet(0)("GatepassID").ToString & " - " & oRecordSet(0)("IssuedPassNo").ToString, New Font(font4, FontStyle.Bold), e, left + 2, Ylevel, left + 90, Ylevel, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", font4, Brushes.Black, left + 210, Ylevel)
                ' Issue date on the same row, second column: colon at x = 220, value at x = 225.
                ' CDate throws on a DBNull IssDate, sending control to the Catch block.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(oRecordSet(0)("IssDate")), "dd/MM/yyyy"), New Font(font4, FontStyle.Bold), e, left + 160, Ylevel, left + 215, Ylevel, 0, 0, True, False, 0, 0)
                e.Graphics.DrawLine(New Pen(Brushes.Black), left - 5, Ylevel + (1 * PLheight), left + width_1 + 15, Ylevel + (1 * PLheight))

                ' Visitor block starts at 65 + 15 + 3 = 83, just below the rule drawn at y = 80.
                Ylevel = Ylevel + (1 * PLheight) + 3
                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel)
                ' Name, organisation and address values get 125-wide boxes starting at x = 100,
                ' ending at 225. That is just left of the photo, whose x is 10 + 320 - 100 - 1 =
                ' 229.
                PrintField(FormatId, Fields.PersonName, 4, oRecordSet(0)("VisitorName").ToString, New Font(font4, FontStyle.Bold), e, left + 2, Ylevel, left + 90, Ylevel, 125, 12, True, False, 0, 0)
                ' The photo is optional. It is drawn 100x100 from y = 85, so it reaches y = 185
                ' and sits beside the name, organisation, address and phone rows.
                If Not IsDBNull(oRecordSet(0)("VisitorPhoto")) Then
                    Dim imageData As Byte() = oRecordSet(0)("VisitorPhoto")
                    Dim ms As New IO.MemoryStream(imageData)
                    Using photoImg As Image = Image.FromStream(ms)
                        PrintField(FormatId, Fields.VisitorPhoto, 2, photoImg, font4, e, left + width_1 - imageWd - 1, Ylevel + 2, left + width_1 - imageWd - 2, Ylevel + 2, imageWd, imageHt, False, True, 0, 0)
                    End Using
                    ms.Close()
                End If

                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (1 * PLheight))
                PrintField(FormatId, Fields.Organization, 4, oRecordSet(0)("Organization").ToString, New Font(font4, FontStyle.Bold), e, left + 2, Ylevel + (1 * PLheight), left + 90, Ylevel + (1 * PLheight), 125, 12, True, False, 0, 0)

                Dim strAdd As String = ""
                ' The comma separator is used only when both Address and City are non-empty.
                ' "Addr" and "City" give "Addr, City", while an empty Address gives " City". Both
                ' IIf arguments are plain strings, so evaluating both is harmless.
                strAdd = IIf(oRecordSet(0)("Address").ToString <> "" And oRecordSet(0)("City").ToString <> "", ", ", " ")

                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (2 * PLheight))
                ' The address box is 50 high, letting a long address wrap over several lines. That
                ' is why the next block jumps an extra 40.
                PrintField(FormatId, Fields.Address, 4, oRecordSet(0)("Address").ToString + strAdd + oRecordSet(0)("City").ToString, font4, e, left + 2, Ylevel + (2 * PLheight), left + 90, Ylevel + (2 * PLheight), 125, 50, True, False, 0, 0)

                ' Ylevel = 83 + 45 + 40 = 168, below the wrapped address.
                Ylevel = Ylevel + (3 * PLheight) + 40
                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel)
                ' The lowercase comparison makes the customer-name check case-insensitive. That
                ' customer prints the company's phone here; all others print the visitor's own
                ' phone.
                If CALVAVEXLib.CustomerCompName.ToLower = "pelbetra" Then
                    PrintField(FormatId, Fields.Telephone, 1, oRecordSet(0)("ExtCompanyPhone").ToString, font4, e, left + 2, Ylevel, left + 90, Ylevel, 0, 0, True, False, 0, 0)
                Else
                    PrintField(FormatId, Fields.Telephone, 1, oRecordSet(0)("VisitorPhone").ToString, font4, e, left + 2, Ylevel, left + 90, Ylevel, 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString("ID Proof", font4, Brushes.Black, left + 2, Ylevel + (1 * PLheight))
                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (1 * PLheight))

                ' Strips the "ID Proof :" label from Remarks before printing. For example, "ID
                ' Proof : Passport" becomes " Passport", then "Passport" after Trim. Remarks
                ' without that label print unchanged.
                Dim straddd As String = oRecordSet(0)("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(FormatId, Fields.Remarks, 1, straddd.Trim, font4, e, left + 2, Ylevel + (1 * PLheight), left + 90, Ylevel + (1 * PLheight), 0, 0, False, False, 0, 0)

                ' Rule at 168 + 30 = 198 closes the visitor block. The host block starts at 201.
                e.Graphics.DrawLine(New Pen(Brushes.Black), left - 5, Ylevel + (2 * PLheight), left + width_1 + 15, Ylevel + (2 * PLheight))

                Ylevel = Ylevel + (2 * PLheight) + 3

                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel)
                ' Host name at 201, department at 216 and purpose at 231, all in the same
                ' label/value columns.
                PrintField(FormatId, Fields.ToMeet, 1, oRecordSet(0)("EmpToMeet").ToString, New Font(font4, FontStyle.Bold), e, left + 2, Ylevel, left + 90, Ylevel, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (1 * PLheight))
                PrintField(FormatId, Fields.Department, 1, oRecordSet(0)("Department"), font4, e, left + 2, Ylevel + (1 * PLheight), left + 90, Ylevel + (1 * PLheight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (2 * PLheight))
                PrintField(FormatId, Fields.Purpose, 1, oRecordSet(0)("Purpose").ToString, font4, e, left + 2, Ylevel + (2 * PLheight), left + 90, Ylevel + (2 * PLheight), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Pass Validity", font4, Brushes.Black, left + 2, Ylevel + (3 * PLheight))
                e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (3 * PLheight))
                ' Validity range at y = 246, printed as "From dd/MM/yyyy  To dd/MM/yyyy".
                PrintField(FormatId, 3, 1, "From " & Format(oRecordSet(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(oRecordSet(0)("ValidUpto"), "dd/MM/yyyy"), font4, e, left + 2, Ylevel + (3 * PLheight), left + 90, Ylevel + (3 * PLheight), 0, 0, False, False, 0, 0)

                ' Rule at 201 + 60 = 261. The optional licence and date-of-birth row goes at 266,
                ' below it.
                e.Graphics.DrawLine(New Pen(Brushes.Black), left - 5, Ylevel + (4 * PLheight), left + width_1 + 15, Ylevel + (4 * PLheight))

                If (CALVAVEXLib.CustomerCompName.ToLower = "pelbetra") Then
                    e.Graphics.DrawString("Driving License ", font4, Brushes.Black, left + 2, Ylevel + (4 * PLheight) + 5)
                    e.Graphics.DrawString(":", font4, Brushes.Black, left + 85, Ylevel + (4 * PLheight) + 5)
                    ' DrivingLicense and Dateofbirth are each skipped on DBNull, so a partly
                    ' filled visitor record still prints.
                    If Not IsDBNull(oRecordSet(0)("DrivingLicense")) Then
                        e.Graphics.DrawString(oRecordSet(0)("DrivingLicense"), font4, Brushes.Black, left + 86, Ylevel + (4 * PLheight) + 5)
                    End If

                    e.Graphics.DrawString("Date Of Birth :", font4, Brushes.Black, left + 180, Ylevel + (4 * PLheight) + 5)
                    If Not IsDBNull(oRecordSet(0)("Dateofbirth")) Then
                        e.Graphics.DrawString(Format(CDate(oRecordSet(0)("Dateofbirth")), "dd/MM/yyyy"), font4, Brushes.Black, left + 250, Ylevel + (4 * PLheight) + 5)
                    End If
                End If

                ' Two steps give Ylevel = 261 + 5 = 266, then 266 + 30 - 5 = 291. This leaves room
                ' for the optional row and the signature space.
                Ylevel = Ylevel + (4 * PLheight) + 5
                Ylevel = Ylevel + (2 * PLheight) - 5

                ' Host name in brackets, centred under the middle of the front at x = 170, y =
                ' 299. Designation and department follow at y = 309 in the smaller font.
                e.Graphics.DrawString("(" & oRecordSet(0)("EmpToMeet") & ")", font4, Brushes.Black, left + (width_1 / 2), Ylevel + PLheight - 7, sf1)
                ' Designation and its " , " separator are dropped when Designation is DBNull.
                ' Department is always a string because of the Isnull in the query.
                e.Graphics.DrawString(IIf(IsDBNull(oRecordSet(0)("Designation")), "", oRecordSet(0)("Designation") & " , ") & oRecordSet(0)("Department"), font5, Brushes.Black, left + (width_1 / 2) - 2, Ylevel + PLheight + 3, sf1)

                PrintField(FormatId, Fields.Visitorsign, 1, "Visitor Sign.", font4, e, left, Ylevel + PLheight, left + 2, Ylevel + PLheight - 7, 0, 0, False, False, 0, 0)

                ' Right-aligned via sf2 so the caption ends at x = 335, opposite "Visitor Sign."
                ' on the left.
                e.Graphics.DrawString("Security Sign.", font4, Brushes.Black, left + width_1 + 5, Ylevel + PLheight - 7, sf2)

                ' Rule at 291 + 30 = 321. The barcode row starts at 328.
                e.Graphics.DrawLine(New Pen(Brushes.Black), left - 5, Ylevel + (2 * PLheight), left + width_1 + 15, Ylevel + (2 * PLheight))

                Ylevel = Ylevel + (2 * PLheight) + 7

                Dim gpno As String = oRecordSet(0)("GatepassID").ToString
                ' The barcode value pads GatepassID to five digits and wraps the whole text in
                ' asterisks. ID 42 with pass number 3 becomes "*P00042 - 3*", unlike the unpadded
                ' header form.
                gpno = "*P" & gpno.PadLeft(5, "0") & " - " & oRecordSet(0)("IssuedPassNo").ToString & "*"
                PrintField(FormatId, Fields.Barcode, 3, gpno, New Font("Arial", 7, FontStyle.Regular), e, left + 2, Ylevel, CInt(left + (width_1 / 2 - 90)), Ylevel, 0, 0, False, True, 0, 0)

                ' The data view is released here. The back side needs only CompName, which was
                ' copied out earlier.
                oRecordSet.Dispose()

                ' Switches to the right half: left = 320 + 35 = 355, starting from y = 15. The
                ' rows are tighter, with PLheight = 14.
                left = width_1 + 35
                Ylevel = 15
                PLheight = 14

                ' These fonts are sized in pixels, unlike the point-sized fonts on the front.
                Dim font1 As Font = New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", font1, Brushes.Black, left - 5, Ylevel - 3)
                font1 = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)

                ' A 2x2 ellipse stroked with a 4-wide pen prints as a small solid bullet dot. The
                ' dot sits 5 below its row's top to line up with the first text line.
                Dim pn As New Pen(Color.Black, 4)
                Dim rec As New Rectangle(left, Ylevel + (1 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                ' Each rule gets a 325-wide box two rows (28) high, so text wraps to at most two
                ' lines. The next bullet is therefore usually two rows further down.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (1 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (3 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (3 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (4 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                ' The banned-articles rule spans rows 4 to 9 as three separate two-row boxes: the
                ' sentence with CompName, the list, and the deposit note.
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside " & CompName & "   company  premises :-", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (4 * PLheight), 325, (PLheight * 2)))
                e.Graphics.DrawString("1. Matchboxes/Camera/Radio/Explosive-Material/Weapons/Fire arms. ", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (6 * PLheight), 325, (PLheight * 2)))
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (8 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (10 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (10 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (12 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", font1, Brushes.Black, New RectangleF(left + 13, Ylevel + (12 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (14 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (14 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (16 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (16 * PLheight), 325, (PLheight * 2)))

                rec = New Rectangle(left, Ylevel + (18 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                ' This rule gets a three-row box (42 high) for its longer text. That is why the
                ' final bullet is at row 21 rather than 20, giving y = 15 + 294 = 309.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (18 * PLheight), 325, (PLheight * 3)))

                rec = New Rectangle(left, Ylevel + (21 * PLheight) + 5, 2, 2)
                e.Graphics.DrawEllipse(pn, rec)
                e.Graphics.DrawString("This pass is non transferable.", font1, Brushes.Black, New RectangleF(left + 10, Ylevel + (21 * PLheight), 325, (PLheight * 2)))
            Else
                ' No row for intRowid. Nothing beyond the frame is drawn, and a log row is written
                ' with server time, user id, the pass id, fixed descriptive text and the first
                ' address of this host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' The message box appears before the log insert. The insert escapes single quotes in
            ' the message and stack trace so they cannot end the SQL literals early.
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
    End Sub

End Class
