Imports System.Data.SqlClient
Imports System.Net

Partial Public Class clsGatePass

    'objects and variables declaration

    ''' <summary>
    ''' Draws one gate pass for transaction intRowid onto e.Graphics from top to bottom, passing
    ''' GPID with a field number to every PrintField call. A missing row or any exception ends in a
    ''' tbl_ErrorLog row instead of a pass.
    ''' </summary>
    Public Sub PrintGPPLN37X40NMDCWithLogoKD(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)

        'function level varaible declaration and initialization
        Dim strSqlQry As String = ""
        Dim stringtemp As String = ""
        Dim datviewGatePass As New DataView
        ' drawFont8 is the body font; its bold form drawFont8B is used wherever a
        ' value must stand out.
        Dim drawFont8 As New Font("Arial", 8, FontStyle.Regular)
        Dim drawFont7 As New Font("Arial", 7, FontStyle.Regular)
        Dim drawFont75 As New Font("Arial", 7, FontStyle.Regular)
        Dim drawFont8B As New Font(drawFont8, FontStyle.Bold)
        Dim penBlack As New Pen(Brushes.Black)
        Dim intMarginTopP As Integer = 5
        Dim intMarginLeftP As Integer = 0
        ' With both margins the card area is 340 wide and 394 - 10 = 384 high.
        Dim intWidthP As Integer = 340 - (2 * intMarginLeftP)
        Dim intHeightP As Integer = 394 - (2 * intMarginTopP)
        ' Row pitch: each further line of a block sits 15 units below the previous one.
        Dim VerticalFactor As Integer = 15
        ' Running Y cursor; it is reset to 50 before the pass-number row and then moves down block
        ' by block.
        Dim intYST As Integer = 20
        ' The photo box is 100 by 100, so the photo lands at x = 340 - 100 - 1 = 239, against the
        ' right border.
        Dim intMaxPhotoHeight As Int16 = 100
        Dim intMaxPhotoWidth As Int16 = 100

        ' Border at x = 1, y = 1, 340 wide and 382 high, framing the whole card.
        e.Graphics.DrawRectangle(penBlack, intMarginLeftP + 1, intMarginTopP - 4, intWidthP, intHeightP - 2)

        ' Centred, top-aligned layout shared by the company address, host name and designation
        ' lines; FitBlackBox lets glyphs overhang the layout box.
        Dim strFormat As New StringFormat()
        strFormat.LineAlignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Center
        strFormat.FormatFlags = StringFormatFlags.FitBlackBox

        ' Right-aligned layout, so "(Security Sign.)" ends at the x it is given instead of
        ' starting there.
        Dim strFormatRight As New StringFormat()
        strFormatRight.Alignment = StringAlignment.Far
        ' Any exception raised while drawing shows a message box and is logged with apostrophes in
        ' the message and stack trace doubled, so they fit inside the SQL string literals.
        Try

            ' tbl_Parameters is comma-joined to the transaction, so every parameter row is paired
            ' with it and only row 0 is read. Left joins keep the transaction even when a lookup
            ' is missing, leaving DBNull that ToString turns into "". tbl_Categories is joined
            ' three times, each time filtered by its CategoryType.
            strSqlQry = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                        "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                        "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                        "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                        ", DS.CategoryName as Designation, Remarks " & _
                        " From tbl_Parameters PR,tbl_Transaction TR " & _
                        " left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                        "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                        "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                        "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                        "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                        "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                        "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                        "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                        "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                        "where TR.TranId=" & intRowid

            ' Only the default view of the first returned table is used.
            datviewGatePass = clsFuncObj.GetDataset(strSqlQry).Tables(0).DefaultView

            ' An empty result draws nothing beyond the border and is logged at the Else branch.
            If datviewGatePass.Table.Rows.Count > 0 Then

                'Print Company Logo
                If Not IsDBNull(datviewGatePass(0)("CompanyLogo")) Then
                    Dim data As Byte() = CType(datviewGatePass(0)("CompanyLogo"), Byte())
                    Dim mstream As New System.IO.MemoryStream(data)
                    ' Logo is squeezed into 50 by 50 at x = 5, y = 5 + 2 - 5 = 2, left of the
                    ' company name.
                    Using imgLogo As Image = Image.FromStream(mstream)
                        e.Graphics.DrawImage(imgLogo, intMarginLeftP + 5, intMarginTopP + 2 - 5, 50, 50)
                    End Using
                End If

                'Print Company name
                e.Graphics.DrawString(datviewGatePass(0)("CompanyName").ToString, New Font("Arial", 13, FontStyle.Bold), Brushes.Black, New RectangleF(intMarginLeftP + 105, intMarginTopP - 4, intWidthP - 88, 18))
                ' Address is centred in a box from x = 60, 228 wide and 34 high, at y = 18, below
                ' the company name.
                e.Graphics.DrawString(datviewGatePass(0)("CompanyAddress").ToString, drawFont7, Brushes.Black, New RectangleF(intMarginLeftP + 60, intMarginTopP + VerticalFactor - 2, intWidthP - 112, 34), strFormat)


                'Print TokenNo
                PrintField(GPID, Fields.TokenNo, 1, datviewGatePass(0)("TokenNo").ToString, drawFont8B, e, intMarginLeftP + 225, intMarginTopP + (1 * VerticalFactor) + 18, intMarginLeftP + 285, intMarginTopP + (1 * VerticalFactor) + 18)
                intYST = intMarginTopP + 45
                ' Each colon is drawn at x = 95, between the two x positions given to the
                ' following PrintField (2 and 100).
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST)
                PrintField(GPID, Fields.GatePassNo, 1, datviewGatePass(0)("TranId").ToString, drawFont8B, e, intMarginLeftP + 2, intYST, intMarginLeftP + 100, intYST)

                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 210, intYST)
                ' Visit date printed day first, e.g. 7 March 2024 becomes "07/03/2024".
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(datviewGatePass(0)("VisitDate")), "dd/MM/yyyy"), drawFont8B, e, intMarginLeftP + 160, intYST, intMarginLeftP + 215, intYST)

                ' Date and time strings are joined and parsed as one value; "HH" is a 24-hour hour,
                ' so 14:30 prints as "14:30".
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(datviewGatePass(0)("VisitDate") & " " & datviewGatePass(0)("VisitTime")), "HH:mm"), drawFont8B, e, intMarginLeftP + 275, intYST, intMarginLeftP + 275, intYST, 0, 0, False, True)

                ' Separator at y = 65; the cursor then moves to 68 for the visitor block.
                e.Graphics.DrawLine(penBlack, intMarginLeftP + 1, intYST + (1 * VerticalFactor), intMarginLeftP + intWidthP, intYST + (1 * VerticalFactor))
                intYST = intYST + (1 * VerticalFactor) + 3
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST)
                PrintField(GPID, Fields.PersonName, 4, datviewGatePass(0)("VisitorName").ToString, drawFont8B, e, intMarginLeftP + 2, intYST, intMarginLeftP + 100, intYST, 125, 12)

                If Not IsDBNull(datviewGatePass(0)("VisitorPhoto")) Then
                    Dim data As Byte() = CType(datviewGatePass(0)("VisitorPhoto"), Byte())
                    Dim mstream As New System.IO.MemoryStream(data)
                    ' The stream is closed as soon as PrintField returns, so the photo has to be
                    ' drawn within that call.
                    Using imgPhoto As Image = Image.FromStream(mstream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, drawFont8, e, intMarginLeftP + intWidthP - intMaxPhotoWidth - 1, intYST + 2, intMarginLeftP + intWidthP - intMaxPhotoWidth - 2, intYST + 2, intMaxPhotoWidth, intMaxPhotoHeight, False, True)
                    End Using
                    mstream.Close()
                End If
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (1 * VerticalFactor))
                PrintField(GPID, Fields.Organization, 4, datviewGatePass(0)("Organization").ToString, drawFont8B, e, intMarginLeftP + 2, intYST + (1 * VerticalFactor), intMarginLeftP + 100, intYST + (1 * VerticalFactor), 125, 12)

                Dim temp As String = ""
                ' The ", " separator is used only when both address and city are present; with
                ' either one empty a single space joins them, e.g. "12 Main Rd" and "" give "12
                ' Main Rd ".
                temp = IIf(datviewGatePass(0)("Address").ToString <> "" And datviewGatePass(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (2 * VerticalFactor))
                ' Address gets a 125 by 40 box so it can wrap, which is why the next block starts
                ' 40 lower.
                PrintField(GPID, Fields.Address, 4, datviewGatePass(0)("Address").ToString & temp & datviewGatePass(0)("City").ToString, drawFont8, e, intMarginLeftP + 2, intYST + (2 * VerticalFactor), intMarginLeftP + 100, intYST + (2 * VerticalFactor), 125, 40)

                ' Cursor moves from 68 to 68 + 30 + 40 = 138 for the phone row.
                intYST = intYST + (2 * VerticalFactor) + 40
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST)
                PrintField(GPID, Fields.Telephone, 1, datviewGatePass(0)("ExtCompanyPhone").ToString, drawFont8, e, intMarginLeftP + 2, intYST, intMarginLeftP + 100, intYST)

                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (1 * VerticalFactor))
                PrintField(GPID, Fields.Vehicle, 1, datviewGatePass(0)("VehicleDetails").ToString, drawFont8, e, intMarginLeftP + 2, intYST + (1 * VerticalFactor), intMarginLeftP + 100, intYST + (1 * VerticalFactor))

                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (2 * VerticalFactor))
                PrintField(GPID, Fields.VisitType, 1, datviewGatePass(0)("VisitType").ToString, drawFont8, e, intMarginLeftP + 2, intYST + (2 * VerticalFactor), intMarginLeftP + 100, intYST + (2 * VerticalFactor))

                ' Separator at 138 + 45 = 183, closing the phone, vehicle and visit-type rows; the
                ' cursor then moves to 186.
                e.Graphics.DrawLine(penBlack, intMarginLeftP + 1, intYST + (3 * VerticalFactor), intMarginLeftP + intWidthP, intYST + (3 * VerticalFactor))

                intYST = intYST + (3 * VerticalFactor) + 3
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST)
                PrintField(GPID, Fields.Accompany, 1, datviewGatePass(0)("PersonsAccompanying").ToString, drawFont8, e, intMarginLeftP + 2, intYST, intMarginLeftP + 100, intYST)

                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (1 * VerticalFactor))
                Dim Remp As String = ""
                Remp = datviewGatePass(0)("EmpToMeet").ToString
                ' Names longer than 17 characters are cut to their first 17, e.g. a 20-character
                ' name prints 17; a name of exactly 17 is kept whole.
                If Remp.Length > 17 Then
                    Remp = Remp.Substring(0, 17)
                End If
                PrintField(GPID, Fields.ToMeet, 1, Remp, drawFont8B, e, intMarginLeftP + 2, intYST + (1 * VerticalFactor), intMarginLeftP + 100, intYST + (1 * VerticalFactor))
                ' The query turns a missing location into "", so " at ..." is added only when a
                ' location is set, to the right at x = 220.
                If datviewGatePass(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & datviewGatePass(0)("MeetingLocation"), drawFont8, e, intMarginLeftP + 2, intYST + (1 * VerticalFactor), intMarginLeftP + 220, intYST + (1 * VerticalFactor), 125, 10, False, True)
                End If

                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (2 * VerticalFactor))
                ' Department is also made "" by the query, so it can be passed without ToString.
                PrintField(GPID, Fields.Department, 1, datviewGatePass(0)("Department"), drawFont8, e, intMarginLeftP + 2, intYST + (2 * VerticalFactor), intMarginLeftP + 100, intYST + (2 * VerticalFactor))

                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 95, intYST + (3 * VerticalFactor))
                PrintField(GPID, Fields.Purpose, 1, datviewGatePass(0)("Purpose").ToString, drawFont8, e, intMarginLeftP + 2, intYST + (3 * VerticalFactor), intMarginLeftP + 100, intYST + (3 * VerticalFactor))

                ' Separator at 186 + 60 = 246; the cursor then moves to 249 for the material
                ' block.
                e.Graphics.DrawLine(penBlack, intMarginLeftP + 1, intYST + (4 * VerticalFactor), intMarginLeftP + intWidthP, intYST + (4 * VerticalFactor))

                intYST = intYST + (4 * VerticalFactor) + 3

                'Material 
                stringtemp = "Material with the visitor : " & datviewGatePass(0)("MaterialWithVisitor").ToString
                ' Material text gets the full inner width (336) and 50 units of height to wrap.
                PrintField(GPID, Fields.Material, 4, stringtemp, drawFont8, e, intMarginLeftP + 2, intYST, intMarginLeftP + 2, intYST, intWidthP - 4, 50, False, True)
                ' Remarks sits 25 below the material line, with its colon at 119 and value at 125.
                e.Graphics.DrawString(":", drawFont8, Brushes.Black, intMarginLeftP + 119, intYST + (2 * VerticalFactor) - 5)
                PrintField(GPID, Fields.Remarks, 1, datviewGatePass(0)("Remarks").ToString, drawFont8, e, intMarginLeftP + 2, intYST + (2 * VerticalFactor) - 5, intMarginLeftP + 125, intYST + (2 * VerticalFactor) - 5)
                ' Separator at 249 + 40 = 289, just under the remarks line.
                e.Graphics.DrawLine(penBlack, intMarginLeftP + 1, intYST + VerticalFactor + 25, intMarginLeftP + intWidthP, intYST + VerticalFactor + 25)

                ' Cursor moves to 249 + 45 = 294, so the signature captions print at 302.
                intYST = intYST + VerticalFactor + 30
                'Sign Area
                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", drawFont8, e, intMarginLeftP + 2, intYST + VerticalFactor, intMarginLeftP + 2, intYST + VerticalFactor - 7, 0, 0, False, False)
                ' Host name is centred at x = 170, between the visitor and security captions.
                e.Graphics.DrawString("(" & datviewGatePass(0)("EmpToMeet") & ")", drawFont8, Brushes.Black, intMarginLeftP + (intWidthP / 2), intYST + VerticalFactor - 7, strFormat)
                e.Graphics.DrawString("(Security Sign.)", drawFont8, Brushes.Black, intMarginLeftP + intWidthP - 5, intYST + VerticalFactor - 7, strFormatRight)

                ' Designation and department print as "Designation , Department" under the host
                ' name; with no designation only the department appears.
                e.Graphics.DrawString(IIf(IsDBNull(datviewGatePass(0)("Designation")), "", datviewGatePass(0)("Designation") & " , ") & datviewGatePass(0)("Department"), drawFont75, Brushes.Black, intMarginLeftP + (intWidthP / 2), intYST + VerticalFactor + 3, strFormat)

                ' Separator at 294 + 30 = 324; the barcode row then starts at 329.
                e.Graphics.DrawLine(penBlack, intMarginLeftP + 1, intYST + (2 * VerticalFactor), intMarginLeftP + intWidthP, intYST + (2 * VerticalFactor))

                intYST = intYST + (2 * VerticalFactor) + 5

                'Print BarCode
                Dim strBarCode As String = datviewGatePass(0)("TranId").ToString
                ' Transaction id is left-padded with zeros to six digits and framed by asterisks,
                ' e.g. 123 becomes "*000123*". An id longer than six digits is used as it is.
                strBarCode = "*" & strBarCode.PadLeft(6, "0"c) & "*"
                ' intWidthP / 2 is a Double, so the x is CInt(170 - 70) = 100.
                PrintField(GPID, Fields.Barcode, 3, strBarCode, drawFont7, e, intMarginLeftP + 2, intYST, CInt(intMarginLeftP + ((intWidthP / 2) - 70)), intYST, 0, 0, False, True)

                'disposing code
                datviewGatePass.Dispose()

            Else
                ' Records the server time, the user, the requested row, fixed descriptive texts
                ' and the first address of the local host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If
        Catch ex As System.Exception
            'general error catch block that will execute when the error doesnt match the specific catch blocks
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            'code for writing all the errors that occurs during the program execution to the table ErrorLog with the error and other information.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
        End Try
        drawFont8.Dispose()
        drawFont7.Dispose()
        drawFont75.Dispose()
        drawFont8B.Dispose()
        penBlack.Dispose()


    End Sub

End Class
