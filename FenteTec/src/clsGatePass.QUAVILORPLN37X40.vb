Imports System
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class clsGatePass
#Region "Function to Print the Header in 40 X 37 GatePass"
    ''' <summary>
    ''' Reads the transaction whose TranId equals intRowid and draws it onto e.Graphics, top to
    ''' bottom. GPID is passed unchanged to every PrintField call. The second argument to PrintField
    ''' is a field number and the third a kind code: 1 for text, 2 for the photo, 3 for the
    ''' transaction-number string and 4 for the boxed name, company and address.
    ''' </summary>
    Public Sub Print_QUAVILOR_GP_PLN37X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim strQry As String
        Dim MyDV As New DataView
        Dim sf As StringFormat
        Dim MaterialDetails, remarks As String
        MaterialDetails = ""
        Dim myFont As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim myFontsm As Font = New Font("Arial", 7, FontStyle.Regular)
        Dim rect_ystart, rect_xstart, rect_ysize, rect_xsize As Integer
        rect_ystart = 20
        rect_xstart = 10
        ' The card area is 340 by 394 with the margins taken off both sides, giving rect_xsize =
        ' 320 and rect_ysize = 354.
        rect_xsize = 340 - (2 * rect_xstart)
        rect_ysize = 394 - (2 * rect_ystart)
        Dim RowDistance As Integer = 15
        Dim ColumnDistance As Integer = 20
        Dim CompanyLogoWidth As Int16 = 100
        Dim CompanyLogoHeight As Int16 = 100
        ' The border starts at (5, 5) and is 340 wide and 364 tall.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), rect_ystart - 15, rect_xstart - 5, rect_xsize + 20, rect_ysize + 10)

        sf = New StringFormat
        sf.LineAlignment = StringAlignment.Near
        sf.Alignment = StringAlignment.Center

        ' Far alignment right-aligns the "Security Signature" caption against its x position.
        Dim sfr As New StringFormat
        sfr.Alignment = StringAlignment.Far
        strQry = ""
        'Select Query for the Header Of the Gate Pass
        strQry = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime,
VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, 
AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, 
US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation 
, DS.CategoryName as Designation, Remarks  From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' 
left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId 
left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId 
left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId 
left join tbl_Transactionsub TS on TR.TranId = TS.TranId 
Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId 
left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' 
left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' 
left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' 
where TR.TranId=" & intRowid
        Try
            ' Only row 0 is read. If the left joins, such as the one to tbl_Transactionsub,
            ' produce several rows for one TranId, the extra rows are ignored.
            MyDV = clsFuncObj.GetDataset(strQry).Tables(0).DefaultView
            If MyDV.Table.Rows.Count > 0 Then
                Dim TopStart As Integer = 20
                ' The first row starts at 20 + 45 = 65. Each later block adds multiples of
                ' RowDistance (15) plus a 3-point gap below each separator line.
                TopStart = rect_ystart + 45
                'Print Each Field with  Label & value
                'Row 1 Label
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart)
                PrintField(GPID, Fields.GatePassNo, 1, MyDV(0)("TranId").ToString, New Font(myFont, FontStyle.Bold), e, rect_xstart + 2, TopStart, rect_xstart + 90, TopStart, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 210, TopStart)
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(MyDV(0)("VisitDate")), "dd/MM/yyyy"), New Font(myFont, FontStyle.Bold), e, rect_xstart + 160, TopStart, rect_xstart + 215, TopStart, 0, 0, True, False, 0, 0)
                ' The date and time columns are joined with a space and parsed by CDate. The
                ' "HH:mm" format gives a 24-hour clock.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(MyDV(0)("VisitDate") & " " & MyDV(0)("VisitTime")), "HH:mm"), New Font(myFont, FontStyle.Bold), e, rect_xstart + 275, TopStart, rect_xstart + 275, TopStart, 0, 0, False, True, 0, 0)
                e.Graphics.DrawLine(New Pen(Brushes.Black), rect_xstart - 5, TopStart + (1 * RowDistance), rect_xstart + (rect_xsize) + 15, TopStart + (1 * RowDistance))
                ' Moves past the header row and its separator: 65 + 15 + 3 = 83.
                TopStart += (1 * RowDistance) + 3
                'Name
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart)
                PrintField(GPID, Fields.PersonName, 4, MyDV(0)("VisitorName").ToString, New Font(myFont, FontStyle.Bold), e, rect_xstart + 2, TopStart, rect_xstart + 90, TopStart, 125, 12, True, False, 0, 0)
                'Photograph
                If Not IsDBNull(MyDV(0)("VisitorPhoto")) Then
                    Dim bytes As Byte()
                    bytes = MyDV(0)("VisitorPhoto")
                    ' The stream stays open until PrintField has drawn the image, because an image
                    ' from Image.FromStream reads its stream. The stream is closed right after.
                    Dim Stream As New MemoryStream(bytes)
                    Dim VisitorImage As Image = Image.FromStream(Stream)
                    ' The photo uses the 100 by 100 logo size and sits against the right edge: 10
                    ' + 320 - 100 - 1 = 229.
                    PrintField(GPID, Fields.VisitorPhoto, 2, VisitorImage, myFont, e, rect_xstart + rect_xsize - CompanyLogoWidth - 1, TopStart + 2, rect_xstart + rect_xsize - CompanyLogoWidth + 10, TopStart + 2, CompanyLogoWidth, CompanyLogoHeight, False, True, 0, 0)
                    VisitorImage.Dispose()
                    Stream.Close()
                End If
                'Company Name
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (1 * RowDistance))
                PrintField(GPID, Fields.Organization, 4, MyDV(0)("Organization").ToString, New Font(myFont, FontStyle.Bold), e, rect_xstart + 2, TopStart + (1 * RowDistance), rect_xstart + 90, TopStart + (1 * RowDistance), 125, 12, True, False, 0, 0)
                'Address
                Dim comma As String = ""
                ' A comma joins the two parts only when both Address and City are non-empty.
                ' Otherwise a single space is used, so "A" and "B" print as "A, B", but "A" with
                ' an empty City prints as "A ".
                comma = IIf(MyDV(0)("Address").ToString <> "" And MyDV(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (2 * RowDistance))
                PrintField(GPID, Fields.Address, 4, MyDV(0)("Address").ToString & comma & MyDV(0)("City").ToString, myFont, e, rect_xstart + 2, TopStart + (2 * RowDistance), rect_xstart + 90, TopStart + (2 * RowDistance), 125, 40, True, False, 0, 0)
                ' Skips the name, company and the 40-point address box: 83 + 30 + 40 = 153.
                TopStart += (2 * RowDistance) + 40
                'Company Telephone
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart)
                PrintField(GPID, Fields.Telephone, 1, MyDV(0)("ExtCompanyPhone").ToString, myFont, e, rect_xstart + 2, TopStart, rect_xstart + 90, TopStart, 0, 0, True, False, 0, 0)
                'Vehicle Number
                e.Graphics.DrawString("Vehicle No", myFont, Brushes.Black, rect_xstart + 2, TopStart + (1 * RowDistance))
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (1 * RowDistance))
                PrintField(GPID, Fields.Vehicle, 1, MyDV(0)("VehicleDetails").ToString, myFont, e, rect_xstart + 2, TopStart + (1 * RowDistance), rect_xstart + 90, TopStart + (1 * RowDistance), 0, 0, False, False, 0, 0)


                e.Graphics.DrawString("Material ", myFont, Brushes.Black, rect_xstart + 2, TopStart + (2 * RowDistance))
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (2 * RowDistance))
                MaterialDetails = MyDV(0)("MaterialWithVisitor").ToString
                PrintField(GPID, Fields.Material, 1, MaterialDetails, myFont, e, rect_xstart + 2, TopStart + (2 * RowDistance), rect_xstart + 90, TopStart + (2 * RowDistance), 0, 0, False, False, 0, 0)

                e.Graphics.DrawString("ID Proof", myFont, Brushes.Black, rect_xstart + 2, TopStart + (3 * RowDistance))
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (3 * RowDistance))
                ' Removes the "ID Proof :" prefix stored in Remarks; the leftover spaces are
                ' trimmed in the next call.
                remarks = MyDV(0)("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(GPID, Fields.Remarks, 1, remarks.Trim, myFont, e, rect_xstart + 2, TopStart + (3 * RowDistance), rect_xstart + 90, TopStart + (3 * RowDistance), 0, 0, False, False, 0, 0)
                ' Closes the visitor block: the line is drawn at 153 + 60 = 213, and TopStart
                ' moves to 216.
                e.Graphics.DrawLine(New Pen(Brushes.Black), rect_xstart - 5, TopStart + (4 * RowDistance), rect_xstart + (rect_xsize) + 15, TopStart + (4 * RowDistance))

                TopStart += (4 * RowDistance) + 3
                'To Meet 
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart)
                PrintField(GPID, Fields.ToMeet, 1, MyDV(0)("EmpToMeet").ToString, New Font(myFont, FontStyle.Bold), e, rect_xstart + 2, TopStart, rect_xstart + 90, TopStart, 0, 0, True, False, 0, 0)
                ' The query wraps MeetingLocation and Department in Isnull(...,''), so these
                ' columns hold strings rather than DBNull. The location is appended at x + 220
                ' only when one is set.
                If MyDV(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 1, " at " & MyDV(0)("MeetingLocation"), New Font(myFont, FontStyle.Regular), e, rect_xstart + 2, TopStart, rect_xstart + 220, TopStart, 0, 0, True, False, 0, 0)
                End If
                'Department
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (1 * RowDistance))
                PrintField(GPID, Fields.Department, 1, MyDV(0)("Department"), myFont, e, rect_xstart + 2, TopStart + (1 * RowDistance), rect_xstart + 90, TopStart + (1 * RowDistance), 0, 0, True, False, 0, 0)


                'Purpose of Visit
                e.Graphics.DrawString("Purpose of visit", myFont, Brushes.Black, rect_xstart + 2, TopStart + (2 * RowDistance))
                e.Graphics.DrawString(":", myFont, Brushes.Black, rect_xstart + 85, TopStart + (2 * RowDistance))
                PrintField(GPID, Fields.Purpose, 1, MyDV(0)("Purpose").ToString, myFont, e, rect_xstart + 2, TopStart + (2 * RowDistance), rect_xstart + 90, TopStart + (2 * RowDistance), 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), rect_xstart - 5, TopStart + (3 * RowDistance), rect_xstart + (rect_xsize) + 15, TopStart + (3 * RowDistance))
                ' Moves past the host block, then adds 25 more to leave space for signatures: 216
                ' + 48 + 25 = 289.
                TopStart += (3 * RowDistance) + 3
                TopStart += RowDistance + 10
                'Visitor Signature            
                PrintField(GPID, Fields.Visitorsign, 1, "Visitor Signature", myFont, e, rect_xstart + 2, TopStart + (1 * RowDistance), rect_xstart + 2, TopStart + (1 * RowDistance) - 7, 0, 0, False, False, 0, 0)
                ' Drawn right-aligned ending at 10 + 320 - 5 = 325, opposite the visitor caption.
                e.Graphics.DrawString("Security Signature", myFont, Brushes.Black, rect_xstart + rect_xsize - 5, TopStart + (1 * RowDistance) - 7, sfr)
                e.Graphics.DrawLine(New Pen(Brushes.Black), rect_xstart - 5, TopStart + (2 * RowDistance), rect_xstart + (rect_xsize) + 15, TopStart + (2 * RowDistance))
                ' After the signature separator the offset is 319, and the transaction string
                ' prints 10 below it.
                TopStart += (2 * RowDistance)

                'Transaction Number
                Dim strTranId As String
                strTranId = MyDV(0)("TranId").ToString
                ' Pads the number with leading zeros to six digits and wraps it in asterisks. For
                ' example, TranId "123" has length 3, so Mid takes "000" and the result is
                ' "*000123*".
                strTranId = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strTranId))) & strTranId & "*"
                ' The x position uses half the inner width: 10 + (160 - 70) = 100.
                PrintField(GPID, Fields.Barcode, 3, strTranId, New Font("Arial", 7, FontStyle.Regular), e, rect_xstart + 2, TopStart + 10, rect_xstart + ((rect_xsize / 2) - 70), TopStart + 10, 0, 0, False, True, 0, 0)
                MyDV.Dispose()
            Else
                ' Logs the empty result with the server time, user id, the requested row id and
                ' the first address of this machine's host name, so the missing transaction can be
                ' traced.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'" & "Printing the Gate Pass Header" & "','" & "Data Reader Has no Rows" & "','" & "PrintGatePass Procedure" & "','" & "Check code for printing the Header in gate pass" & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString() & "')")
            End If
        Catch objEx As Exception
            ' The message box appears before the log insert. Nothing is drawn after the failing
            ' call, so the page may print part-filled.
            MsgBox(objEx.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside the SQL
            ' string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'" & "Printing the Gate Pass Header" & "','" & Replace(objEx.Message, "'", "''") & "','" & "PrintGatePass Procedure" & "','" & Replace(objEx.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString() & "')")
        End Try
    End Sub
#End Region


End Class
