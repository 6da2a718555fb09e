Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class clsGatePass

    ''' <summary>
    ''' Everything is drawn through e.Graphics in page coordinates. intRowid selects the
    ''' transaction, and GPID is passed unchanged to every PrintField call. Both panels are drawn in
    ''' one call, so nothing here sets e.HasMorePages.
    ''' </summary>
    Public Sub Print_Sollalia_GP_PLN_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        '-----Print Layout Starts Here----
        '----For General Instructions Font,Conditions etc Must Be Applied Here
        '======================================================================
        Dim strDet As String = ""
        ' Fontheader is the 8pt face for labels and most values; bold variants of it are made for
        ' the key fields.
        Dim Fontheader As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim Font As Font = New Font("Arial", 7, FontStyle.Regular)        'Font 7
        Dim Height As Integer = 20                  'Print Initial Y Distance
        Dim Width As Integer = 10                   'Print Initial X Distance
        ' Half-page panel width: 340 - 2*10 = 320.
        Dim partwidth As Integer = 340 - (2 * Width)
        ' Panel height: 394 - 2*20 = 354, which sets the bottom of the outer border.
        Dim partHeight As Integer = 394 - (2 * Height)  'Devide print paper into 4 parts

        ' Vertical step between rows on the left panel; the right panel uses 14 instead.
        Dim Drinc As Integer = 15                   'Print New Row Increment
        Dim PhotoColumn As Integer = 20             'Designated in Paper
        Dim PhotoWidth As Short = 95                  'Height*Width
        Dim PhotoHeight As Short = 100                 'Height*Width

        Dim Printformat As StringFormat

        Dim data As New DataView

        ' The outer border starts at (5,5) and is (320+20)*2 = 680 wide and 354+10 = 364 high, so
        ' it ends at (685,369).
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), Height - 15, Width - 5, (partwidth + 20) * 2, partHeight + 10)
        ' The vertical divider at x = 320+25 = 345 splits the page into the details panel and the
        ' instructions panel.
        e.Graphics.DrawLine(New Pen(Brushes.Black), partwidth + 25, Height - 15, partwidth + 25, partHeight + 15)

        ' Centred format, used for the host name and designation under the signature line; with
        ' it, the x passed to DrawString is the centre of the text.
        Printformat = New StringFormat()
        Printformat.LineAlignment = StringAlignment.Near
        Printformat.Alignment = StringAlignment.Center

        Dim Printformat1 As New StringFormat
        ' Far alignment right-aligns text, so the x passed with Printformat1 is where the text
        ' ends.
        Printformat1.Alignment = StringAlignment.Far

        Dim DocumentStr1 As String = ""


        'Part 1
        Try
            'Security Sign , ID Proof are not in the query, Get them from Appropriate Field
            DocumentStr1 = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                            "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                            "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                            "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                            ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                            "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                            "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                            "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                            "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                            "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                            "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                            "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                            "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                            "where TR.TranId=" & intRowid


            ' The query is filtered to one TranId. tbl_Parameters is cross-joined, so each
            ' parameters row pairs with the transaction, and only data(0) is ever read.
            data = clsFuncObj.GetDataset(DocumentStr1).Tables(0).DefaultView
            Dim PhotoData() As Byte
            Dim ms As System.IO.MemoryStream

            ' Checks the underlying table's row count. With no row, nothing is drawn except the
            ' border and divider, and the Else branch logs the miss.
            If data.Table.Rows.Count > 0 Then
                If Not IsDBNull(data(0)("CompanyLogo")) Then

                    'Part 1
                    'Company Logo  Other logo 
                    PhotoData = data(0)("CompanyLogo")
                    ms = New System.IO.MemoryStream(PhotoData)
                    ' The logo is scaled into a 65x50 box at (12,10), in the top-left corner of
                    ' the panel.
                    Using logo As Image = Image.FromStream(ms)
                        e.Graphics.DrawImage(logo, Width + 2, Height - 10, 65, 50)
                    End Using
                    ms.Close()
                End If

                ' The company name is clipped to a 232-wide, 15-high box starting at x 94, to the
                ' right of the logo.
                e.Graphics.DrawString(data(0)("CompanyName").ToString(), New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(Width + 84, Height - 5, partwidth - 88, 15))
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(Width + 130, Height + 10, partwidth - 88, 15))

                Height = Height + 25
                ' The cursor ends at 20+25+20 = 65 for the visit number, date and time row.
                Height += 20
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height)
                ' Colons are drawn at x 95. Each PrintField call gets a left position at x 12 and
                ' a value position at x 100, just right of the colon.
                PrintField(GPID, Fields.GatePassNo, 1, data(0)("TranId").ToString(), New Font(Fontheader, FontStyle.Bold), e, Width + 2, Height, Width + 90, Height, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 210, Height)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(data(0)("VisitDate")), "dd/MM/yyyy"), New Font(Fontheader, FontStyle.Bold), e, Width + 160, Height, Width + 215, Height, 0, 0, True, False, 0, 0)
                ' Date and time are joined into one string and parsed, then formatted with HH, a
                ' 24-hour hour; for example, a visit at 14:05 prints as 14:05.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(data(0)("VisitDate") & " " & data(0)("VisitTime")), "HH:mm"), New Font(Fontheader, FontStyle.Bold), e, Width + 275, Height, Width + 275, Height, 0, 0, False, True, 0, 0)

                ' Each rule line runs from x 5 to x 345, from the outer border to the divider;
                ' this one is at y 80.
                e.Graphics.DrawLine(New Pen(Brushes.Black), Width - 5, Height + (1 * Drinc), Width + partwidth + 15, Height + (1 * Drinc))

                ' The next block starts at y 83: visitor name, then organisation at 98 and address
                ' at 113.
                Height = Height + (1 * Drinc) + 3
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height)
                PrintField(GPID, Fields.PersonName, 4, data(0)("VisitorName").ToString(), New Font(Fontheader, FontStyle.Bold), e, Width + 2, Height, Width + 90, Height, 125, 12, True, False, 0, 0)

                ' When one or more people accompany the visitor, a count such as "+2" is passed
                ' with x 225, after the name.
                If data(0)("PersonsAccompanying") > 0 Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & data(0)("PersonsAccompanying").ToString(), Fontheader, e, Width + 2, Height, Width + 215, Height, 0, 0, False, False, 0, 0)
                End If

                If Not IsDBNull(data(0)("VisitorPhoto")) Then
                    'Photo
                    PhotoData = data(0)("VisitorPhoto")
                    ms = New System.IO.MemoryStream(PhotoData)
                    ' The photo is placed at the right of the panel: x = 10+320-95-1 = 234, y 85,
                    ' size 95x100. The stream is closed after PrintField returns.
                    Using imgPhoto As Image = Image.FromStream(ms)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, Fontheader, e, Width + partwidth - PhotoWidth - 1, Height + 2, Width + partwidth - PhotoWidth + 10, Height + 2, PhotoWidth, PhotoHeight, False, True, 0, 0)
                    End Using
                    ms.Close()

                End If

                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (1 * Drinc))
                PrintField(GPID, Fields.Organization, 4, data(0)("Organization").ToString(), New Font(Fontheader, FontStyle.Bold), e, Width + 2, Height + (1 * Drinc), Width + 90, Height + (1 * Drinc), 135, 12, True, False, 0, 0)
                Dim Comma As String = ""
                ' A comma goes between address and city only when both are non-empty. With an
                ' address of "Plot 4" and a city of "X", the value is "Plot 4, X"; with an empty
                ' city it is "Plot 4 ".
                Comma = IIf(data(0)("Address").ToString() <> "" And data(0)("City").ToString() <> "", ", ", " ")
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (2 * Drinc))
                ' The address gets a 125x40 box, so it can take extra lines. This is why the
                ' cursor then moves 40 more than the two rows.
                PrintField(GPID, Fields.Address, 4, data(0)("Address").ToString() & Comma & data(0)("City").ToString(), Fontheader, e, Width + 2, Height + (2 * Drinc), Width + 90, Height + (2 * Drinc), 125, 40, True, False, 0, 0)

                ' The cursor is at 83+30+40 = 153: phone, then vehicle at 168, material at 183 and
                ' ID proof at 198.
                Height = Height + (2 * Drinc) + 40
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height)
                PrintField(GPID, Fields.Telephone, 1, data(0)("ExtCompanyPhone").ToString(), Fontheader, e, Width + 2, Height, Width + 90, Height, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Vehicle No", Fontheader, Brushes.Black, Width + 2, Height + (1 * Drinc))
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (1 * Drinc))
                PrintField(GPID, Fields.Vehicle, 1, data(0)("VehicleDetails").ToString(), Fontheader, e, Width + 2, Height + (1 * Drinc), Width + 90, Height + (1 * Drinc), 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("Material ", Fontheader, Brushes.Black, Width + 2, Height + (2 * Drinc))
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (2 * Drinc))

                strDet = data(0)("MaterialWithVisitor").ToString()

                PrintField(GPID, Fields.Material, 1, strDet, Fontheader, e, Width + 2, Height + (2 * Drinc), Width + 90, Height + (2 * Drinc), 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("ID Proof", Fontheader, Brushes.Black, Width + 2, Height + (3 * Drinc))
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (3 * Drinc))
                ' Remarks carries the ID proof text. The "ID Proof :" prefix is removed and the
                ' rest is trimmed before printing.
                Dim str0 As String = data(0)("Remarks").ToString().Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, str0.Trim(), Fontheader, e, Width + 2, Height + (3 * Drinc), Width + 90, Height + (3 * Drinc), 0, 0, False, False, 0, 0)

                ' Rule line at y 213 closes the visitor block.
                e.Graphics.DrawLine(New Pen(Brushes.Black), Width - 5, Height + (4 * Drinc), Width + partwidth + 15, Height + (4 * Drinc))

                Height = Height + (4 * Drinc) + 3
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height)
                ' EmpToMeet is passed through ToString, so a missing host prints an empty name.
                PrintField(GPID, Fields.ToMeet, 4, data(0)("EmpToMeet").ToString, New Font(Fontheader, FontStyle.Bold), e, Width + 2, Height, Width + 90, Height, 0, 0, True, False, 0, 0)

                ' MeetingLocation and Department come out of the query through Isnull(...,''), so
                ' the comparison with "" and the raw values never meet DBNull. When a location
                ' exists, " at <location>" is placed at x 230 in a 105x15 box.
                If data(0)("MeetingLocation") <> "" Then PrintField(GPID, Fields.MeetingLocation, 4, " at " & data(0)("MeetingLocation"), New Font(Fontheader, FontStyle.Regular), e, Width + 2, Height, Width + 220, Height, 105, 15, False, False, 0, 0)
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (1 * Drinc))

                PrintField(GPID, Fields.Department, 1, data(0)("Department"), Fontheader, e, Width + 2, Height + (1 * Drinc), Width + 90, Height + (1 * Drinc), 0, 0, True, False, 0, 0)
                e.Graphics.DrawString("Purpose of visit", Fontheader, Brushes.Black, Width + 2, Height + (2 * Drinc))
                e.Graphics.DrawString(":", Fontheader, Brushes.Black, Width + 85, Height + (2 * Drinc))
                PrintField(GPID, Fields.Purpose, 1, data(0)("Purpose").ToString(), Fontheader, e, Width + 2, Height + (2 * Drinc), Width + 90, Height + (2 * Drinc), 0, 0, False, False, 0, 0)
                ' Rule line at y 261 closes the host block; host, department and purpose sit at
                ' 216, 231 and 246.
                e.Graphics.DrawLine(New Pen(Brushes.Black), Width - 5, Height + (3 * Drinc), Width + partwidth + 15, Height + (3 * Drinc))

                Height = Height + (3 * Drinc) + 3
                ' The cursor moves to 264+25 = 289, leaving blank space above the signature
                ' captions for signing.
                Height = Height + (1 * Drinc) + 10
                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Sign.", Fontheader, e, Width, Height + (1 * Drinc), Width + 2, Height + (1 * Drinc) - 7, 0, 0, False, False, 0, 0)
                ' The host name in brackets is centred at x 170, between "Visitor Sign." on the
                ' left and "Security Sign." on the right.
                e.Graphics.DrawString("(" & data(0)("EmpToMeet") & ")", Fontheader, Brushes.Black, Width + (partwidth / 2), Height + (1 * Drinc) - 7, Printformat)
                ' Right-aligned so the caption ends at x 335, inside the divider.
                e.Graphics.DrawString("Security Sign.", Fontheader, Brushes.Black, Width + partwidth + 5, Height + (1 * Drinc) - 7, Printformat1)
                ' Designation is not wrapped in Isnull in the query, so DBNull is checked here.
                ' Without a designation, only the department is printed under the host name, for
                ' example "Sales" instead of "Manager , Sales".
                e.Graphics.DrawString(IIf(IsDBNull(data(0)("Designation")), "", data(0)("Designation") & " , ") & data(0)("Department"), Font, Brushes.Black, Width + (partwidth / 2), Height + (1 * Drinc) + 3, Printformat)
                ' Rule line at y 319 separates the signatures from the barcode strip, which ends
                ' at the border bottom of 369.
                e.Graphics.DrawLine(New Pen(Brushes.Black), Width - 5, Height + (2 * Drinc), Width + partwidth + 15, Height + (2 * Drinc))

                Height = Height + (2 * Drinc)
                strDet = data(0)("TranId").ToString()
                ' TranId is zero-padded to six digits and wrapped in asterisks. For example, 123
                ' gets Mid("000000",1,3) = "000", giving "*000123*"; a six-digit id gets no zeros.
                strDet = "*" & Mid("000000", 1, Math.Max(0, 6 - (Len(strDet)))) & strDet & "*"
                ' The barcode string is passed at x = 10+(160-70) = 100, y 329.
                PrintField(GPID, Fields.Barcode, 3, strDet, New Font("Arial", 7, FontStyle.Regular), e, Width + 2, Height + 10, Width + ((partwidth / 2) - 70), Height + 10, 0, 0, False, True, 0, 0)

                'Part 2- General Instructions
                data.Dispose()

                ' Coordinates switch to the right panel: x 355 is just past the divider at 345,
                ' and rows step by 14.
                Width = partwidth + 35
                Height = 15
                Drinc = 14

                '================Instructions will start here================
                Dim fontinstr As New Font("Verdana", 10, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", fontinstr, Brushes.Black, Width - 5, Height - 3)
                ' Instruction text uses pixel units, so its size does not follow the point sizes
                ' used on the left.
                fontinstr = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)
                ' A 4-wide pen around a 2x2 rectangle draws a small filled-looking dot that serves
                ' as each bullet.
                Dim myPen As Pen = New Pen(Drawing.Color.Black, 4)
                Dim myRect As New Rectangle(Width, Height + (1 * Drinc) + 5, 2, 2)

                e.Graphics.DrawEllipse(myPen, myRect)
                ' Each instruction is drawn into a 325-wide box two rows (28) high, so it wraps
                ' onto a second line. The next bullet therefore sits two rows lower.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (1 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (3 * Drinc) + 5, 2, 2)

                e.Graphics.DrawEllipse(myPen, myRect)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (3 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (4 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                ' This bullet's two-line box is followed by a sub-item and a note at rows 6 and 8.
                ' These have no dot of their own, so the next bullet starts at row 10.
                e.Graphics.DrawString("The following articles are not permitted to be taken inside Brightvale Forge Works company premises :-", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (4 * Drinc), 325, Drinc * 2))
                e.Graphics.DrawString("1. Matchboxes/Camera/Radio/Explosive-Material/Weapons/Fire arms.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (6 * Drinc), 325, Drinc * 2))

                e.Graphics.DrawString("If you haveany of the above, then, please deposit it with security and take it back on your return.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (8 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (10 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (10 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (12 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", fontinstr, Brushes.Black, New RectangleF(Width + 13, Height + (12 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (14 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (14 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (16 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (16 * Drinc), 325, Drinc * 2))

                myRect = New Rectangle(Width, Height + (18 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                ' This item gets a three-row box, so the last bullet moves to row 21 instead of
                ' 20.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (18 * Drinc), 325, Drinc * 3))

                myRect = New Rectangle(Width, Height + (21 * Drinc) + 5, 2, 2)
                e.Graphics.DrawEllipse(myPen, myRect)
                ' The last item starts at y 15+21*14 = 309, and its 28-high box ends at 337, above
                ' the border bottom of 369.
                e.Graphics.DrawString("This pass is non transferable and valid for a Day only.", fontinstr, Brushes.Black, New RectangleF(Width + 10, Height + (21 * Drinc), 325, Drinc * 2))

            Else

                ' Logs the empty result with the server time, the user id, the transaction id,
                ' fixed description texts and the first address listed for this machine's host
                ' name.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If


        Catch ex As Exception
            ' The message is shown to the user before the log insert runs.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the exception message and stack trace are doubled, so they stay
            ' inside the SQL string literals of the insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try

    End Sub
End Class
