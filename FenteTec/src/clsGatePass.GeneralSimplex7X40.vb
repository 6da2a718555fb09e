Imports System.IO
Imports System.Net

Partial Public Class clsGatePass

    ''' <summary>
    ''' Loads one tbl_Transaction row by intRowid and draws the whole pass in a single PrintPage
    ''' call. The left half is drawn top to bottom as four sections, each placed by moving the
    ''' running z down. The right half then gets the fixed instruction texts. GPID is handed
    ''' unchanged to every PrintField call. Any exception is shown to the user and logged rather
    ''' than passed to the caller.
    ''' </summary>
    Public Sub Print_General_Simplex_7X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim sqlPrintCommand As String
        Dim MyString As String = ""
        Dim oStringFormat As StringFormat
        Dim DtView As DataView
        Dim Labelfont As New Font("Arial", 8, FontStyle.Regular)
        Dim btnshow As New Font("Arial", 7, FontStyle.Regular)
        Dim y, z, q As Integer '//Top Margin Of The Page
        Dim n As Integer '//Width Of The Page
        Dim m As Integer '//Height Of The Page

        Dim x                       As Integer '//Left Margin Of The Page
        Dim imgwdth As Short '//Image Width
        Dim imght As Short '//Image Height
        Dim RSTemp1 As DataSet
        Dim oStringFormatRight As StringFormat
        Dim strRightAlign As String

        'Default Page Start and Page End, Company Name Top
        y = 20
        x = 10
        ' The half-page content width is n = 340 - 20 = 320, and m = 394 - 40 = 354. Every later x
        ' position is worked out from x and n, so changing these moves the whole layout.
        n = 340 - (2 * x)
        m = 394 - (2 * y)
        q = 15
        z = 20
        ' The photo box is 95 wide and 100 high. It sits at the right edge of the left half: its
        ' left is 10 + 320 - 95 - 1 = 234.
        imgwdth = 45 + 50
        imght = 100

        DtView = New DataView
        ' Second Column 
        ' Draw Line and Column Second Left, Line Left , Line Right and Center Value Column Second Top, Line Column Second Bottom & Right 
        'Rectangle(Left Margin, Top Margin,Right of Width, Depth of Height)

        e.Graphics.DrawRectangle(New Pen(Brushes.Black), y - 15, x - 5, (n + 20) * 2, m + 10)
        ' With the starting values, the outer border runs from (5,5) and is 680 wide and 364 high.
        ' This vertical line at 345 splits it into the pass half and the instructions half.
        e.Graphics.DrawLine(New Pen(Brushes.Black), n + 25, y - 15, n + 25, m + 15)

        ' Set format of string.
        oStringFormat = New StringFormat
        oStringFormat.LineAlignment = System.Drawing.StringAlignment.Near
        ' Centre alignment with Near line alignment, so the x given to DrawString is the middle of
        ' the text.
        oStringFormat.Alignment = System.Drawing.StringAlignment.Center

        oStringFormatRight = New StringFormat
        ' Far alignment, so the x given to DrawString is where the text ends.
        oStringFormatRight.Alignment = System.Drawing.StringAlignment.Far

        strRightAlign = ""
        Dim strSplitCmpName As String = ""

        'Draw Company Logo
        Dim imgbytearray() As Byte
        Dim InstructionFont As Font
        Dim BulletPen As Pen
        Dim BulletRect As Rectangle
        Try
            ' tbl_Parameters is comma-joined with no condition, so the company columns come
            ' alongside the transaction. All other tables are left joins, so a missing visitor,
            ' company, host or category still returns the row with nulls. tbl_Categories is joined
            ' four times, and each copy is filtered by CategoryType. Department and
            ' MeetingLocation are wrapped in IsNull so they come back as empty strings, never
            ' DBNull.
            sqlPrintCommand = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf _
            & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
            & "VM.VisitorPhone as [ExtCompanyPhone], TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf _
            & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf _
            & ", DS.CategoryName as Designation, Remarks , TR.PersonsAccompanying " _
            & "From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT " _
            & "on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
            & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
            & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf _
            & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf _
            & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf _
            & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf _
            & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
            & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
            & "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf _
            & "where TR.TranId=" & intRowid
            RSTemp1 = clsFuncObj.GetDataset(sqlPrintCommand)
            DtView = RSTemp1.Tables(0).DefaultView
            ' Only row 0 is used. When the query returns nothing, the Else branch logs instead of
            ' printing.
            If DtView.Table.Rows.Count > 0 Then
                If DtView(0).Item("CompanyName").ToString.Length > 30 Then
                    strSplitCmpName = DtView(0).Item("CompanyName").ToString.Substring(0, 30)
                Else
                    strSplitCmpName = DtView(0).Item("CompanyName").ToString
                End If
                'Company Column
                'draw Company names and Logo image
                If IsDBNull(DtView(0).Item("CompanyLogo")) = False Then
                    ' The logo bytes are read as an image and stretched to 50 by 40 at (12,10).
                    imgbytearray = CType(DtView(0).Item("CompanyLogo"), Byte())
                    Dim logo As New System.IO.MemoryStream(imgbytearray)
                    Using logoImage As Image = Image.FromStream(logo)
                        e.Graphics.DrawImage(logoImage, x + 2, y - 10, 50, 40)
                    End Using
                End If

                ' The name is clipped to a 232 by 15 box starting at 94, so a long name shows only
                ' what fits in one line.
                e.Graphics.DrawString(DtView(0).Item("CompanyName").ToString, New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(x + 84, y - 5, n - 88, 15))
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 7, FontStyle.Regular), Brushes.Black, New RectangleF(x + 100, y + 10, n - 88, 15))

                e.Graphics.DrawString(GetSiteName(), New Font("Verdana", 7, FontStyle.Bold), Brushes.Black, New RectangleF(x + 250, y + 5, n - 88, 15))

                ' z = 65 is the base of section 1. The pass id and date row sits one q above it,
                ' at 50.
                z = y + 45

                ''''''''''''''''''''''''''''''''''''''''''''''''''''Section 1 Starts
                '/////////pass info
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z - 15)

                '/////////Print PassID
                PrintField(GPID, Fields.GatePassNo, 1, DtView(0).Item("TranId").ToString, New Font(Labelfont, FontStyle.Bold), e, x + 2, _
                z - 15, x + 90, z - 15, 0, 0, True, False, 0, 0)

                ' The colon for the date field, whose label starts at x + 160.
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 210, z - 15)

                '/////////Print Pass Date
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(DtView(0).Item("VisitDate")), "dd/MM/yyyy"), New Font(Labelfont, FontStyle.Bold), e, x + 160, _
                z - 15, x + 215, z - 15, 0, 0, True, False, 0, 0)

                ' VisitDate and VisitTime are joined into one string, parsed with CDate and shown
                ' in 12-hour form with AM or PM, for example "02:30 PM".
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(DtView(0).Item("VisitDate") & " " & DtView(0).Item("VisitTime")), "hh:mm tt"), New Font(Labelfont, FontStyle.Bold), e, x + 275, _
                z - 15, x + 275, z - 15, 0, 0, False, True, 0, 0)

                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z)
                ' The visit type is cut to 9 characters so it stays left of the "Pass Validity"
                ' label at x + 142.
                If DtView(0).Item("VisitType").ToString.Length > 9 Then
                    PrintField(GPID, Fields.VisitType, 1, DtView(0).Item("VisitType").ToString.Substring(0, 9), Labelfont, e, x + 2, _
                                    z, x + 90, z, 0, 0, True, False, 0, 0)
                Else
                    PrintField(GPID, Fields.VisitType, 1, DtView(0).Item("VisitType").ToString, Labelfont, e, x + 2, _
                                    z, x + 90, z, 0, 0, True, False, 0, 0)
                End If

                '/////////Print Pass Validity
                e.Graphics.DrawString("Pass Validity: ", Labelfont, Brushes.Black, New RectangleF(x + 142, z, 73, q))

                e.Graphics.DrawString(Format(CDate(DtView(0).Item("VisitDate")), "dd/MM/yyyy"), _
                New Font(Labelfont, FontStyle.Bold), Brushes.Black, x + 215, z)

                'print pass validity to
                e.Graphics.DrawString(SplitTime(CDate(Format(CDate(DtView(0).Item("VisitDate") & " " & DtView(0).Item("VisitTime")), "HH:mm")), DtView(0).Item("ExpectedDuration")), New Font(Labelfont, FontStyle.Bold), Brushes.Black, x + 275, z)
                '/////////////Section1 Ends
                e.Graphics.DrawLine(New Pen(Brushes.Black), x - 5, z + (1 * q), x + n + 15, z + (1 * q))

                ' z becomes 65 + 15 + 3 = 83, the first row of the visitor section, 3 below the
                ' divider drawn at 80.
                z = z + (1 * q) + 3

                ''''''''''''''''''''''''''''''''''''''''''''''''''''Section 2 Starts
                'draw Visitor info
                ''//////////Print Visitor Name
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z)
                ' The name field is given a 125 by 12 box from x + 90 = 100. It ends at 225, just
                ' left of the photo at 234.
                PrintField(GPID, Fields.PersonName, 4, DtView(0).Item("VisitorName").ToString, New Font(Labelfont, FontStyle.Bold), e, x + 2, _
                z, x + 90, z, 125, 12, True, False, 0, 0)
                'print number of persons

                If DtView(0).Item("PersonsAccompanying") > 0 Then
                    PrintField(GPID, Fields.Accompany, 1, "+" & DtView(0).Item("PersonsAccompanying").ToString, Labelfont, e, x + 2, _
                    z, x + 215, z, 0, 0, False, False, 0, 0)

                End If
                '/////////////////Print Visitor Photo
                If IsDBNull(DtView(0).Item("VisitorPhoto")) = False Then
                    imgbytearray = CType(DtView(0).Item("VisitorPhoto"), Byte())
                    Dim strImage As New System.IO.MemoryStream(imgbytearray)

                    ' The photo top is z + 2 = 85 and it is 100 high. It therefore covers the
                    ' name, company, address and phone rows down to about 185.
                    Dim photoImage As Image = Image.FromStream(strImage)
                    PrintField(GPID, Fields.VisitorPhoto, 2, photoImage, Labelfont, e, x + n - imgwdth - 1, _
                        z + 2, x + n - imgwdth + 10, z + 2, imgwdth, imght, False, True, 0, 0)

                    ' The stream is closed only after PrintField has been given the image.
                    strImage.Close()
                    photoImage.Dispose()
                End If

                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 1 * q)
                PrintField(GPID, Fields.Organization, 4, DtView(0).Item("Organization").ToString, New Font(Labelfont, FontStyle.Bold), e, x + 2, _
                z + 1 * q, x + 90, z + 1 * q, 125, 12, True, False, 0, 0)
                Dim ss As String = ""
                ' The comma goes in only when both parts are present. "A" and "B" print as "A, B",
                ' while a missing address gives " B".
                ss = IIf(DtView(0).Item("Address").ToString <> "" And DtView(0).Item("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 2 * q)
                ' The address gets a 40-high box, about three lines at this font, on the row z +
                ' 2q.
                PrintField(GPID, Fields.Address, 4, DtView(0).Item("Address").ToString & _
                 ss & _
                 DtView(0).Item("City").ToString, Labelfont, e, x + 2, _
                 z + 2 * q, x + 90, z + 2 * q, 125, 40, True, False, 0, 0)

                ''////////Print Visitor Phone
                z = z + 2 * q + 40
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z)
                PrintField(GPID, Fields.Telephone, 1, DtView(0).Item("VisitorPhone").ToString, Labelfont, e, x + 2, _
                z, x + 90, z, 0, 0, True, False, 0, 0)

                ''////////Print Visitor Vehicle Details
                e.Graphics.DrawString("Vehicle No", Labelfont, Brushes.Black, x + 2, z + 1 * q)
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 1 * q)
                PrintField(GPID, Fields.Vehicle, 1, DtView(0).Item("VehicleDetails").ToString, Labelfont, e, x + 2, _
                    z + 1 * q, x + 90, z + 1 * q, 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("Material ", Labelfont, Brushes.Black, x + 2, z + 2 * q)
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 2 * q)
                MyString = DtView(0).Item("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, MyString, Labelfont, e, x + 2, _
                    z + 2 * q, x + 90, z + 2 * q, 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("ID Proof", Labelfont, Brushes.Black, x + 2, z + 3 * q)
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 3 * q)
                Dim strReplace As String
                strReplace = DtView(0).Item("Remarks").ToString
                ' Every "ID Proof :" in Remarks is removed, matching case, and the rest is
                ' trimmed. For example "ID Proof : Passport" prints as "Passport".
                Dim strRemain = strReplace.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, strRemain.Trim, Labelfont, e, x + 2, _
                    z + 3 * q, x + 90, z + 3 * q, 0, 0, False, False, 0, 0)
                ' The divider sits under the fourth row, at 153 + 60 = 213.
                e.Graphics.DrawLine(New Pen(Brushes.Black), x - 5, z + (4 * q), x + n + 15, z + (4 * q))

                ''''''''''''''''''''''''''''''''''''''''''''''''''''Section 3 Starts
                '/////////Draw Employee to meet and details
                z = z + (4 * q) + 3
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z)
                PrintField(GPID, Fields.ToMeet, 4, DtView(0).Item("EmpToMeet").ToString, New Font(Labelfont, FontStyle.Bold), e, x + 2, _
                    z, x + 90, z, 0, 0, True, False, 0, 0)


                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 1 * q)
                PrintField(GPID, Fields.Department, 1, DtView(0).Item("Department"), Labelfont, e, x + 2, _
                    z + 1 * q, x + 90, z + 1 * q, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString("Purpose of visit", Labelfont, Brushes.Black, x + 2, z + 2 * q)
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 2 * q)
                ' The purpose is cut to 17 characters so it ends before the " At : " text drawn at
                ' x + 205 on the same row.
                If DtView(0).Item("Purpose").ToString.Length > 17 Then
                    PrintField(GPID, Fields.Purpose, 1, DtView(0).Item("Purpose").ToString.Substring(0, 17), Labelfont, e, x + 2, _
                                           z + 2 * q, x + 90, z + 2 * q, 0, 0, False, False, 0, 0)
                Else
                    PrintField(GPID, Fields.Purpose, 1, DtView(0).Item("Purpose"), Labelfont, e, x + 2, _
                                           z + 2 * q, x + 90, z + 2 * q, 0, 0, False, False, 0, 0)
                End If
                ' A plain string comparison works here because the query turns a missing location
                ' into an empty string. The location is cut to 15 characters.
                If DtView(0).Item("MeetingLocation") <> "" Then
                    If DtView(0).Item("MeetingLocation").ToString.Length > 15 Then
                        e.Graphics.DrawString(" At : " & DtView(0).Item("MeetingLocation").ToString.Substring(0, 15) & " ", Labelfont, Brushes.Black, x + 205, z + 2 * q)
                    Else
                        e.Graphics.DrawString(" At : " & DtView(0).Item("MeetingLocation") & " ", Labelfont, Brushes.Black, x + 205, z + 2 * q)
                    End If
                End If
                e.Graphics.DrawString("Out Time ", Labelfont, Brushes.Black, x + 2, z + 3 * q)
                e.Graphics.DrawString(":", Labelfont, Brushes.Black, x + 85, z + 3 * q)
                ' The Out Time row has no value, leaving space to write by hand. z becomes 264,
                ' and the divider under it is drawn at 279.
                z = z + 3 * q + 3
                e.Graphics.DrawLine(New Pen(Brushes.Black), x - 5, z + 15, x + n + 15, z + 15)
                'For security signature
                z = z + q + 10
                e.Graphics.DrawString("Security Sign.", Labelfont, Brushes.Black, x + 2, z + q - 7)
                ' Centred on x + n/2 = 170, the middle of the left half.
                e.Graphics.DrawString("Visitor Sign.", Labelfont, Brushes.Black, x + (n / 2), z + q - 7, oStringFormat)
                ' With Far alignment the caption ends at x + n + 5 = 335, 10 units inside the
                ' divider at 345.
                e.Graphics.DrawString("Host Sign.", Labelfont, Brushes.Black, x + n + 5, z + q - 7, oStringFormatRight)
                e.Graphics.DrawString("We appreciate your valuable comments and suggestions.", New Font("Verdana", 7, FontStyle.Bold), Brushes.Black, x + (n / 2), z + q + 5, oStringFormat)
                e.Graphics.DrawLine(New Pen(Brushes.Black), x - 5, z + (2 * q) + 5, x + n + 15, z + (2 * q) + 5)
                ' z = 319 here. The barcode row below is drawn at 329, inside the border's bottom
                ' edge at 369.
                z = z + (2 * q)
                ''''''''''''''''''''''''''''''''''''''''''''''''''''Section 4 Starts
                Dim str As String
                Dim strval As String
                Dim WidthTotal As Double
                str = DtView(0).Item("TranId").ToString
                ' The id is zero-padded to six digits and wrapped in asterisks, so TranId 123
                ' gives "*000123*". For an id of six or more digits the pad length is 0, so no
                ' zeros are added.
                strval = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(str))) & str & "*"
                ' (320 / 2) - 70 = 90, so the second x passed to PrintField is 100.
                WidthTotal = (n / 2) - 70
                'Draw bar code along with text.

                PrintField(GPID, Fields.Barcode, 3, strval, New Font("Arial", 7, FontStyle.Regular), e, x + 2, _
                   z + 10, x + WidthTotal, z + 10, 0, 0, False, True, 0, 0)

                ' All database values have been read by this point. The instructions column below
                ' uses only fixed text.
                DtView.Dispose()

                ''''''''''''''''''''''''''''''''''''''''''''''''''''Instructions Column
                x = n + 35
                z = 45
                q = 14
                InstructionFont = New Font("Verdana", 10, FontStyle.Bold, GraphicsUnit.Pixel)
                ' The title is centred at 320 + 160 + 40 = 520, about the middle of the right
                ' half, which spans 345 to 685.
                e.Graphics.DrawString("Instructions to be abided", InstructionFont, Brushes.Black, n + (n / 2) + 40, z - 10, oStringFormat)
                InstructionFont = New Font("Verdana", 9.5F, FontStyle.Regular, GraphicsUnit.Pixel)
                BulletPen = New Pen(Color.Black, 4)
                BulletRect = New Rectangle(x, z + 1 * q + 5, 2, 3)
                ' Each text is laid out in a box 325 wide, from 365, whose height is a whole
                ' number of q rows. Text beyond the box is clipped, so a longer message needs a
                ' taller box and the following tops moved down.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises.Please get acknowledged your visitor pass with your host.", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 1 * q, 325, q * 3))
                BulletRect = New Rectangle(x, z + 4 * q + 5, 2, 3)
                e.Graphics.DrawString("This pass is non transferable and valid for the period mentioned.", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 4 * q, 325, q * 2))
                e.Graphics.DrawString("This Visitor’s Pass must be deposited at the Gate before leaving the premises.", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 6 * q, 325, q * 2))
                e.Graphics.DrawString("Visitors are permitted to visit the place and person mentioned in the pass.Please follow all Safety & Security norms inside the premises. ", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 8 * q, 325, q * 3))
                e.Graphics.DrawString("In case of any emergency intimate your Host / Security immediately.", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 11 * q, 325, q * 2))
                e.Graphics.DrawString("Objectionable item (Explosive Material, Fire Arms, Weapons etc) are not permitted to be taken inside. Luggage and other objectionable items may please be deposited with security and may take it back on your return. ", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 13 * q, 325, q * 5))
                e.Graphics.DrawString("Any articles taken inside must be intimated and obtained gate pass.Failure to do so will be their responsibility and they will not be allowed to take any articles back without proper returnable gate pass.", InstructionFont, Brushes.Black, New RectangleF(x + 10, z + 17 * q, 325, q * 5))

            Else
                ' The insert lists no columns, so the values must follow tbl_ErrorLog's column
                ' order. The values are: the server time, the user, the row id, fixed description
                ' texts, and the first address the DNS lookup returns for this machine.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") _
                & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")

            End If

        Catch ex As Exception
            ' The message box comes first. The log insert then doubles any single quotes in the
            ' exception message and stack trace so the SQL string literals stay intact.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            'insert into the error log file

            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") _
           & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString & "')")

        End Try

    End Sub

End Class
