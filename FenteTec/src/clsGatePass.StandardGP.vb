Partial Public Class clsGatePass

    Private intValue As Integer
#Region "Print/Fax/Email the Standard Gate Pass"
    ''' <summary>
    ''' Draws one page of the standard pass onto e.Graphics. It draws the fixed frame first, then
    ''' the header data for transaction intRowid, then up to three people to meet, then the
    ''' material, signature, notes and barcode areas. Two lookups are by TranId: intRowid selects
    ''' the transaction and GPID selects the per-field rows in TBL_GatePassFields. If the header or
    ''' people-to-meet block throws, the error is shown and logged and the method returns, leaving
    ''' the page partly drawn.
    ''' </summary>
    Public Sub Print_standard_GP(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument) 'For Standard
        Dim strMaterial As String = ""
        Dim pHeight As Integer
        Dim dvGPHeader As New DataView
        Dim strpCode As String
        ' Shared regular font for most field values.
        Dim fntContent = New Font("Verdana", 9, FontStyle.Regular)
        ' pheader is the row step of 15 units. Together with pHeight, which starts at 30 and is
        ' shifted by 5 or 10 between blocks, it gives each field's y position.
        Dim pheader As Integer = 15
        Dim tempval() As String
        Dim left As Integer
        Dim i As Integer
        Dim strNote As String
        pHeight = 30

        ' Outer frame from x 75 to 775 and y 30 to 495. The fixed lines that follow split it into
        ' the cells that the PrintField coordinates below fill.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), 75, 30, 700, 465)
        'ver
        e.Graphics.DrawLine(New Pen(Brushes.Black), 167, 30, 167, 90) 'after logo
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 90, 775, 90) 'hori line(after company name). 
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 112, 775, 112) 'hori line(after token line).
        e.Graphics.DrawLine(New Pen(Brushes.Black), 415, 90, 415, 112) 'before token no. 
        e.Graphics.DrawLine(New Pen(Brushes.Black), 590, 90, 590, 285) 'before pass no.
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 200, 590, 200) 'after pass no(hori).
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 250, 590, 250) 'after pass no extra line.
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 285, 775, 285) 'after photo 
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 320, 775, 320) 'after vehicle
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 365, 775, 365) 'line after material
        e.Graphics.DrawLine(New Pen(Brushes.Black), 75, 445, 775, 445) 'line after person to meet
        e.Graphics.DrawLine(New Pen(Brushes.Black), 490, 445, 490, 495) 'line for cross(x).
        e.Graphics.DrawLine(New Pen(Brushes.Black), 245, 90, 245, 285) 'line after token no: upto photo
        'Vertical lines
        e.Graphics.DrawLine(New Pen(Brushes.Black), 415, 250, 415, 285) 'after photo(upto vehicle) vertical line

        ' Centred horizontally and top-aligned; used for the company name, address, heading and
        ' pass number text.
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center
        Try
            ' tbl_Parameters is listed with no join condition, so the company logo, name and
            ' address come from parameter rows paired with the one transaction. Only row 0 of the
            ' result is read. The left joins keep the transaction row even when the visitor,
            ' company, address, category or sub-record is missing; those columns then come back
            ' null.
            dvGPHeader = clsFuncObj.GetDataset("Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,VM.VisitorPhoto,VM.VisitorName,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity, AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose ,TS.VehicleDetails,CT.CategoryName as VisitType, TS.MaterialWithVisitor,PR.Instructions from tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' left join tbl_VisitorMaster VM on  TR.VisitorId=VM.VisitorId left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId left join tbl_Transactionsub TS on TR.TranId = TS.TranId where TR.TranId=" & intRowid).Tables(0).DefaultView
            ' With no row, the method logs the case and does not exit. Drawing goes on with
            ' strMaterial still empty.
            If dvGPHeader.Table.Rows.Count > 0 Then
                If IsDBNull(dvGPHeader(0)("CompanyLogo")) = False Then
                    Dim arrImage As Byte()
                    arrImage = dvGPHeader(0)("CompanyLogo")
                    Using mstream As New System.IO.MemoryStream(arrImage), imgLogo As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        ' The logo is scaled into a 50 by 50 square at 98,33, inside the logo cell
                        ' bounded by x 75 to 167 and y 30 to 90.
                        e.Graphics.DrawImage(imgLogo, 98, 33, 50, 50)
                    End Using
                End If

                ' With pHeight 30 the name starts at y 30. The address follows at 30 + 15 + 6 =
                ' 51, and the heading at 10 + 30 + 30 = 70, all centred across x 167 to 775.
                e.Graphics.DrawString(dvGPHeader(0)("CompanyName").ToString, New Font("Verdana", 14, FontStyle.Bold), Brushes.Black, New RectangleF(167, pHeight, 608, 30), sf) 'company name.
                e.Graphics.DrawString(dvGPHeader(0)("CompanyAddress").ToString, fntContent, Brushes.Black, New RectangleF(167, pHeight + pheader + 6, 608, 15), sf) 'company address.

                e.Graphics.DrawString("Visitor Pass Valid for a day", New Font("Verdana", 11, FontStyle.Bold), Brushes.Black, New RectangleF(167, 10 + (pHeight + 2 * pheader), 608, 20), sf)

                'Print Pass No.
                Dim blnPassNo As Boolean
                ' The PrintField column for the PassNo row of this gate pass decides whether the
                ' boxed pass number is drawn at all.
                blnPassNo = clsFuncObj.FindFieldValue("Select PrintField From TBL_GatePassFields Where GatepassID=" & GPID & " And FieldID=" & CommonConstants.enumGPField.PassNo, "PrintField") 'Checks the option

                If blnPassNo = True Then
                    ' Box at x 670, y 30 + 30 + 5 = 65, 100 wide, ending at x 770 just inside the
                    ' right border.
                    e.Graphics.DrawRectangle(Pens.Black, New Rectangle(670, pHeight + 2 * pheader + 5, 100, 20))
                    Dim PassNoStr As String
                    ' The printed pass number is the ModifiedContent text stored for the field,
                    ' not a column of the transaction.
                    PassNoStr = clsFuncObj.FindFieldValue("Select ModifiedContent From TBL_GatePassFields Where GatepassID=" & GPID & " And FieldID=" & CommonConstants.enumGPField.PassNo, "ModifiedContent")  'Finds the Pass No. and Assigns it to the Variable
                    e.Graphics.DrawString(PassNoStr, New Font("Verdana", 11, FontStyle.Bold), Brushes.Black, New RectangleF(670, pHeight + 2 * pheader + 5, 100, 20), sf)
                End If

                ' Each PrintField call passes GPID and a field ID from enumGPField with the value,
                ' font and two coordinate pairs. Here y is 30 + 60 + 5 = 95, inside the token band
                ' between the lines at 90 and 112.
                PrintField(GPID, CommonConstants.enumGPField.PassCodeValue, 1, dvGPHeader(0)("TranId").ToString, fntContent, e, 77, pHeight + 4 * pheader + 5, 248, pHeight + 4 * pheader + 5, , , True)

                PrintField(GPID, CommonConstants.enumGPField.TokenNo, 1, dvGPHeader(0)("TokenNo").ToString, fntContent, e, 415, pHeight + 4 * pheader + 5, 425, pHeight + 4 * pheader + 5, , , True, True, StringFormatFlags.DirectionRightToLeft)
                'barcode
                If blnBarcodeVersion Then
                    ' strpCode is set only when blnBarcodeVersion is true. Otherwise it stays
                    ' Nothing, and the barcode step later pads it as an empty string.
                    strpCode = dvGPHeader(0)("TranId").ToString
                End If
                PrintField(GPID, CommonConstants.enumGPField.VisitDate, 1, Format(CDate(dvGPHeader(0)("VisitDate")), "dd/MM/yyyy"), New Font("Verdana", 9, FontStyle.Bold), e, 585, pHeight + 4 * pheader + 5, 595, pHeight + 4 * pheader + 5, , , True, True, StringFormatFlags.DirectionRightToLeft)
                ' Joins the visit date and in-time into one string before converting. The HH
                ' format is a 24-hour clock, so an in-time of 14:30 prints as 14:30.
                PrintField(GPID, CommonConstants.enumGPField.VisitTime, 1, Format(CDate(dvGPHeader(0)("VisitDate") & " " & dvGPHeader(0)("InTime")), "HH:mm"), New Font("Verdana", 9, FontStyle.Bold), e, 555, pHeight + 4 * pheader + 5, 690, pHeight + 4 * pheader + 5)
                ' Visitor, organisation, address, phone and vehicle take rows at y 120, 135, 150,
                ' 165 and 180, one pheader apart, all above the line at 200.
                PrintField(GPID, CommonConstants.enumGPField.VisitorsName, 1, dvGPHeader(0)("VisitorName").ToString, fntContent, e, 77, pHeight + 6 * pheader, 248, pHeight + 6 * pheader, , , True)
                PrintField(GPID, CommonConstants.enumGPField.Organization, 1, dvGPHeader(0)("Organization").ToString, fntContent, e, 77, pHeight + 7 * pheader, 248, pHeight + 7 * pheader, , , True)
                PrintField(GPID, CommonConstants.enumGPField.Address, 1, dvGPHeader(0)("Address").ToString, fntContent, e, 77, pHeight + 8 * pheader, 248, pHeight + 8 * pheader, , , True)
                PrintField(GPID, CommonConstants.enumGPField.Phone, 1, dvGPHeader(0)("ExtCompanyPhone").ToString, fntContent, e, 77, pHeight + 9 * pheader, 248, pHeight + 9 * pheader, , , True) 'Phone
                PrintField(GPID, CommonConstants.enumGPField.VehicleNo, 1, dvGPHeader(0)("VehicleDetails").ToString, fntContent, e, 77, pHeight + 10 * pheader, 248, pHeight + 10 * pheader, , , True) 'Vehicle No:

                'Photo
                If IsDBNull(dvGPHeader(0)("VisitorPhoto")) = False Then
                    Dim arrImage As Byte()
                    arrImage = dvGPHeader(0)("VisitorPhoto")
                    Dim mstream As New System.IO.MemoryStream(arrImage)
                    ' The photo cell starts at x 592, y 113 and is 181 by 170, filling the column
                    ' right of the line at 590 down to the line at 285.
                    Using imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        PrintField(GPID, CommonConstants.enumGPField.Photo, 2, imgPhoto, fntContent, e, 77, pHeight + 11 * pheader, 592, 113, 181, 170)
                    End Using
                    mstream.Close()
                End If
                ' Moves the next three rows down by 5. Visit type, purpose and persons
                ' accompanying land at y 200, 215 and 230, between the lines at 200 and 250.
                pHeight = pHeight + 5
                PrintField(GPID, CommonConstants.enumGPField.VisitType, 1, dvGPHeader(0)("VisitType").ToString, fntContent, e, 77, pHeight + 11 * pheader, 248, pHeight + 11 * pheader, , , True)
                PrintField(GPID, CommonConstants.enumGPField.Purpose, 1, dvGPHeader(0)("Purpose").ToString, fntContent, e, 77, pHeight + 12 * pheader, 248, pHeight + 12 * pheader, , , True)
                PrintField(GPID, CommonConstants.enumGPField.PersonsAccompanying, 1, dvGPHeader(0)("PersonsAccompanying").ToString, fntContent, e, 77, pHeight + 13 * pheader, 248, pHeight + 13 * pheader, , , True)
                strMaterial = dvGPHeader(0)("MaterialWithVisitor").ToString
                ' The view is disposed here and replaced by a new query in the next block.
                dvGPHeader.Dispose()
            Else 'This case happens when no Data is Select
                ' Positional insert into tbl_ErrorLog: server time, user, row id, section,
                ' message, procedure, hint or stack trace, and the first IP address of this host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName) 'Shows the error
            ' Single quotes in the message and stack trace are doubled so the literal SQL string
            ' stays closed.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            ' Leaves without drawing the remaining sections of the page.
            Exit Sub
        End Try

        'print person to meet details
        ReDim tempval(2)
        Try
            dvGPHeader = New DataView
            ' The first SELECT gives the main person to meet from the transaction, and the UNION
            ' ALL appends the extra people from tbl_TransactionEmp. Because of the left joins, the
            ' first part yields a row even when no main person or department matches.
            dvGPHeader = clsFuncObj.GetDataset("select US.EmpFullName,CR.CategoryName from tbl_Transaction TR Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId left join tbl_Categories CR on CR.CategoryId = Us.DepartmentID where TR.TranId =" & intRowid & " union all select US.EmpFullName,CR.CategoryName from tbl_TransactionEmp TRE Left join tbl_Users US on TRE.EmpToMeetId = US.UserId left join tbl_Categories CR on Us.DepartmentID = CR.CategoryId where TRE.TranId =" & intRowid).Tables(0).DefaultView
            Dim lineno As Integer = 1
            Dim drawline As Boolean
            left = 248
            ' Net shift of -10 from 35 puts names at y 25 + 225 = 250 and departments at 265.
            pHeight = pHeight - 10
            For i = 0 To dvGPHeader.Table.Rows.Count - 1
                ' The first column is drawn with drawline True and the later ones with False.
                If lineno = 1 Then drawline = True Else drawline = False
                ' Columns start at x 248 and move right by 155. With five people, names go at 248,
                ' 403 and 558, and the loop stops after the third.
                PrintField(GPID, CommonConstants.enumGPField.PersontoMeetwithNames, 1, dvGPHeader(i)("EmpFullName"), fntContent, e, 77, pHeight + 15 * pheader, left, pHeight + 15 * pheader, , , drawline, True)
                PrintField(GPID, CommonConstants.enumGPField.PersontoMeetwithDepartments, 1, dvGPHeader(i)("CategoryName"), fntContent, e, 77, pHeight + 16 * pheader, left, pHeight + 16 * pheader, , , drawline, True)

                ' Each pass stores the name drawn in its column slot of tempval, in brackets.
                tempval(lineno - 1) = "(" & dvGPHeader(i)("EmpFullName") & ")"
                left = left + 155
                If lineno = 3 Then Exit For
                lineno += 1
            Next i
            ' An empty result is logged but not treated as failure, so the rest of the pass still
            ' prints.
            If dvGPHeader.Table.Rows.Count <= 0 Then 'This case happens when no Data is Select
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Employee to meet table in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName) 'Shows the error
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Employee Table','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            Exit Sub
        End Try

        'Material with visitor
        pHeight = pHeight + 5
        PrintField(GPID, CommonConstants.enumGPField.MaterialWithVisitor, 1, strMaterial, fntContent, e, 77, pHeight + 17 * pheader, 77, pHeight + 18 * pheader, , , True)

        'Signature ,security-entry-visitor-sign
        pHeight = pHeight + 5
        PrintField(GPID, CommonConstants.enumGPField.AuthSign, 1, "Signature", New System.Drawing.Font("Verdana", 8, FontStyle.Bold), e, 77, pHeight + 19 * pheader, 77, pHeight + 19 * pheader)
        ' Prints the bracketed names kept from the people-to-meet loop. Unused entries stay
        ' Nothing and leave only the separating spaces.
        PrintField(GPID, CommonConstants.enumGPField.AuthSign, 1, tempval(0) & "     " & tempval(1) & "     " & tempval(2), fntContent, e, 77, pHeight + 10 + 20 * pheader, 77, pHeight + 10 + 20 * pheader)

        PrintField(GPID, CommonConstants.enumGPField.AuthSign, 1, "(Security/Entry By)", fntContent, e, 630, pHeight + 10 + 20 * pheader, 630, pHeight + 10 + 20 * pheader)
        PrintField(GPID, CommonConstants.enumGPField.CategoryID, 1, "(Visitor's Sign.)", fntContent, e, 350, pHeight + 10 + 20 * pheader, 380, pHeight + 10 + 20 * pheader)

        'print note
        strNote = "1. Photography and smoking is strictly prohibited in the factory. 2. Token issued should be displayed on the shirt, preserved" & Chr(13) & _
                  "carefully and deposited while leaving factory premises. 3. Visitors should not carry with them any combustible articles or lighter," & Chr(13) & _
                  "matchbox, bidi,cigarette, radio transistor,camera or weapons inside factory premises. Failure to do so will be their responsibility" & Chr(13) & _
                  "and their non-registered articles will be retained for verification. 4. This visitor pass must be deposited at the gate before leaving the" & Chr(13) & _
                  "factory. 5. Visitors should only visit the place/person mentioned in the pass."
        ' The notes area starts at y 35 + 330 = 365 with a 750 by 80 box, which reaches 445, where
        ' the next fixed line is drawn.
        PrintField(GPID, CommonConstants.enumGPField.Instructions, 4, strNote, New Font("Verdana", 7, FontStyle.Regular), e, 77, pHeight + 22 * pheader, 77, pHeight + 5 + 23 * pheader, 750, 80, True, True)

        ' Placed at y 35 + 8 + 405 = 448, in the bottom band beside the barcode.
        PrintField(GPID, CommonConstants.enumGPField.EntryExitTime, 4, "(to be filled-in manually by the security)", New Font("Verdana", 7, FontStyle.Italic), e, 77, pHeight + 8 + 27 * pheader, 77, pHeight + 5 + 29 * pheader, 300, 30, True, True) 'Up entry and leaving time

        'Print Barcode
        Try
            ' Left-pads the TranId with zeros to six digits and wraps it in asterisks; for TranId
            ' 42, Len is 2, Mid gives "0000" and the code becomes "*000042*". An id of six or
            ' more characters gets no zeros. If strpCode is Nothing, the result is "*000000*".
            strpCode = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strpCode))) & strpCode & "*"
            ' Field kind 3 is drawn at 540,448, right of the vertical line at 490 in the bottom
            ' band.
            PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, strpCode, New Font("Verdana", 7, FontStyle.Regular), e, 540, 448, 540, 448)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Barcode in Gate Pass','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
        End Try

    End Sub
    ''' <summary>
    ''' Draws ten barcode strings with field kind 3, all with 0,0 as the first coordinate pair and
    ''' the second pair at x 100 with y from 100 to 1000 in steps of 100. Each string differs in its
    ''' leading character and in whether it is wrapped in asterisks.
    ''' </summary>
    Private Sub PrintBCTest(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "*x000000*", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 100)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "*" & Chr(17) & "000000*", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 200)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, Chr(17) & "000000", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 300)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, Chr(17) & "E000000", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 400)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "*" & Chr(17) & "E000000*", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 500)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "$000000", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 600)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "*$000000*", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 700)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "%000000", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 800)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "*%000000*", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 900)
        PrintField(GPID, CommonConstants.enumGPField.BarcodeID, 3, "^000000", New Font("Verdana", 7, FontStyle.Regular), e, 0, 0, 100, 1000)
    End Sub
#End Region
End Class
