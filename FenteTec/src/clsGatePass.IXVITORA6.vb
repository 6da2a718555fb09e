Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Partial Public Class clsGatePass

#Region "Print Gate Pass with landscape view"

    'Template 8    Print the IXVITOR GatePass
    Private Sub Print_IXVITOR_GP_PLN_A6(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        ' Holds the logo bytes first and is then reused for the visitor photo bytes.
        Dim bytImage() As Byte
        Dim strFormat As System.Drawing.StringFormat
        Dim sSQL As String
        Dim oDS As DataTable
        Dim myFont As Font
        Dim oStream As System.IO.MemoryStream
        Dim TimeOut As Integer
        Dim strTokenNo As String = ""

        ' Base font for the pass; bold and regular variants are built from it with New
        ' Font(myFont, style), so changing the size here resizes almost every field.
        myFont = New Font("Arial", 8.5, FontStyle.Regular, _
                          GraphicsUnit.Point, 0)

        'MARGINS
        Dim TM As Integer = 5
        Dim LM As Integer = 5
        'Size
        Dim PW As Integer = 400
        ' PW sets the header band and the separator lines: the header text sits in a box from LM +
        ' 100 = 105 that is PW - 200 = 200 wide, and each separator runs from x 5 to LM + PW - 30
        ' = 375.
        Dim PH As Integer = 560
        'Margins
        Dim TMargin As Integer = 12
        ' Vertical origin of the body rows; every row is HMargin plus an offset, e.g. the date row
        ' at 98, its separator at 113 and the city row at 176.
        Dim HMargin As Integer = 98
        Dim IW As Int16 = 90
        ' Photo box size; with PW 400 the photo's left edge lands at LM + PW - IW - 5 = 5 + 400 -
        ' 90 - 5 = 310, inside the 370 wide border.
        Dim IH As Int16 = 95

        strFormat = New System.Drawing.StringFormat
        strFormat.LineAlignment = StringAlignment.Near
        ' Horizontally centred and top aligned, so the company name, address and title are centred
        ' within their 200 wide boxes.
        strFormat.Alignment = StringAlignment.Center

        Dim strFormatR As System.Drawing.StringFormat
        strFormatR = New System.Drawing.StringFormat
        strFormatR.Alignment = StringAlignment.Far

        sSQL = ""

        ' Any failure in the query, the image decoding or the drawing goes to the Catch block
        ' below, so the page is left partly drawn.
        Try
            ''Print the Gate Pass Header parameters

            sSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo," & _
                    "Convert(Varchar,Convert(Datetime,TR.VisitDate,103),103) AS VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                    "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                    "AD.ExtCompanyPhone as ContactNo, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor," & _
                    "PR.Instructions, " & vbLf & _
                    "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                    " , remarks From tbl_Parameters PR,tbl_Transaction TR " & _
                    " left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                    "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                    "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                    "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                    "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                    "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                    "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                    "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                    "where TR.TranId=" & intRowid


            ' tbl_Parameters is listed with a comma, so it is cross joined with the transaction
            ' and its left joins; the row count is the product of every matching row, not just one
            ' per TranId.
            oDS = clsFuncObj.GetDataset(sSQL).Tables(0)

            ' The pass is drawn from the first row when at least one row comes back; zero rows
            ' is logged below.
            If oDS.Rows.Count >= 1 Then

                ' The logo is skipped when the column is null and drawn at x 10, y 4, scaled to 85
                ' by 80.
                If Not IsDBNull(oDS.Rows(0).Item("CompanyLogo")) Then
                    bytImage = oDS.Rows(0).Item("CompanyLogo")
                    oStream = New System.IO.MemoryStream(bytImage)
                    '-- drawimage This image variable of type Bitmap can be returned from a function and also set to a Picturebox
                    Using imgLogo As System.Drawing.Image = System.Drawing.Bitmap.FromStream(oStream)
                        e.Graphics.DrawImage(imgLogo, LM + 5, 4, 85, 80)
                    End Using
                    oStream.Close()
                End If

                'Header
                e.Graphics.DrawString(oDS.Rows(0).Item("CompanyName").ToString(), _
                New Font("Arial", 10, FontStyle.Bold), _
                Brushes.Black, New RectangleF(LM + 100, TM + 5, PW - 200, 15), strFormat)
                ' The address box starts at y = TM + TMargin + 10 = 27 and is 35 high, so a long
                ' address wraps inside x 105 to 305 above the title.
                e.Graphics.DrawString(oDS.Rows(0).Item("CompanyAddress").ToString(), _
                myFont, Brushes.Black, _
                New RectangleF(LM + 100, TM + TMargin + 10, PW - 200, 35), strFormat)

                ' Title row at y = TM + 3 * TMargin + 15 = 56, below the address box.
                e.Graphics.DrawString("Visitor Gate Pass", New Font("Arial", 10, FontStyle.Bold), Brushes.Black, New RectangleF(LM + 100, TM + 3 * TMargin + 15, PW - 200, 15), strFormat)
                ' Outer border of the pass, 370 by 515.
                e.Graphics.DrawRectangle(New Pen(Brushes.Black), TM, LM - 4, 370, 515)


                ' Each value passes GPID with a field number and is prefixed with ": "; most
                ' values are placed at x LM + 100 = 105, so they line up in one column.
                PrintField(GPID, Fields.GatePassNo, 1, ": " & oDS.Rows(0).Item("TranId").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin - 15, LM + 100, HMargin - 15, 0, 0, True, True, 0, 0)
                ' Line at y = TM + 91 = 96 sits between the transaction number row and the date
                ' row at 98.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LM, TM + 91, LM + PW - 30, TM + 91)
                'Visit Date  & Time
                PrintField(GPID, Fields.IssueDate, 1, ": " & oDS.Rows(0).Item("VisitDate").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 0, LM + 100, HMargin + 0, 0, 0, True, True, 0, 0)
                ' The in-time shares the date row, placed further right at x 235 and 295.
                PrintField(GPID, Fields.TimeIn, 1, ": " & oDS.Rows(0).Item("InTime").ToString(), New Font(myFont, FontStyle.Regular), e, LM + 230, HMargin + 0, LM + 290, HMargin + 0, 0, 0, True, True, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), LM, HMargin + 15, LM + PW - 30, HMargin + 15)

                'Name   
                PrintField(GPID, Fields.PersonName, 1, "Name ", New Font(myFont, FontStyle.Bold), e, LM, HMargin + 40, LM, HMargin + 17, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.PersonName, 1, ": " & oDS.Rows(0).Item("VisitorName").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 34, LM + 100, HMargin + 17, 0, 0, False, True, 0, 0)

                'Company
                PrintField(GPID, Fields.Organization, 1, ": " & oDS.Rows(0).Item("Organization").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 32, LM + 100, HMargin + 32, 190, 15, True, True, 0, 0)

                'Address
                PrintField(GPID, 6, 4, ": ", New Font(myFont, FontStyle.Regular), e, LM, HMargin + 51, LM + 100, HMargin + 48, 200, 34, True, True, 0, 0)
                ' Drawn without a ": " prefix at x LM + 107 = 112, so it follows the colon from
                ' the call above and wraps within a 180 by 30 box.
                PrintField(GPID, Fields.Address, 4, oDS.Rows(0).Item("Address").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 48, LM + 107, HMargin + 48, 180, 30, False, True, 0, 0)

                'City
                PrintField(GPID, Fields.City, 1, ": " & oDS.Rows(0).Item("City").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 78, LM + 100, HMargin + 78, 0, 0, True, True, 0, 0)

                ' The photo is drawn only when the column is not null; a null photo leaves the
                ' right side of the body blank.
                If Not IsDBNull(oDS.Rows(0).Item("VisitorPhoto")) Then
                    bytImage = oDS.Rows(0).Item("VisitorPhoto")
                    oStream = New System.IO.MemoryStream(bytImage)
                    Using imgPhoto As System.Drawing.Image = Bitmap.FromStream(oStream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, myFont, e, LM + PW - IW - 5, HMargin + 2, LM + 275, HMargin + 30, IW, IH, False, True, 0, 0)
                    End Using
                    ' The stream is closed once PrintField has been given the bitmap built from
                    ' it.
                    oStream.Close()

                End If

                'Contact No
                PrintField(GPID, Fields.ContactNo, 1, ": " & oDS.Rows(0).Item("ContactNo").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 94, LM + 100, HMargin + 94, 0, 0, True, True, 0, 0)

                'Person To Meet
                PrintField(GPID, Fields.ToMeet, 1, ": " & oDS.Rows(0).Item("EmpToMeet").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 110, LM + 100, HMargin + 110, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Department, 4, ": " & oDS.Rows(0).Item("Department").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 126, LM + 100, HMargin + 126, 120, 15, True, True, 0, 0)

                'Meeting Location
                PrintField(GPID, Fields.MeetingLocation, 1, ": " & oDS.Rows(0).Item("MeetingLocation").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 142, LM + 100, HMargin + 142, 0, 0, True, True, 0, 0)

                ' Separator at y 256 closes the visitor and host block.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LM, HMargin + 158, LM + PW - 30, HMargin + 158)

                'Expected Duration 
                PrintField(GPID, Fields.ExpDuration, 1, "Expected Duration ", New Font(myFont, FontStyle.Bold), e, LM, HMargin + 168, LM, HMargin + 162, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.ExpDuration, 1, ": " & oDS.Rows(0).Item("ExpectedDuration").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 120, LM + 100, HMargin + 162, 0, 0, False, True, 0, 0)

                'Visiting Type
                PrintField(GPID, Fields.VisitType, 1, ": " & oDS.Rows(0).Item("VisitType").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 179, LM + 100, HMargin + 179, 0, 0, True, True, 0, 0)

                'Purpose Of Visit 
                PrintField(GPID, Fields.Purpose, 1, ": " & oDS.Rows(0).Item("Purpose").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 196, LM + 100, HMargin + 196, 0, 0, True, True, 0, 0)

                'Material With Visitor
                PrintField(GPID, Fields.Material, 1, "Equipment ", New Font(myFont, FontStyle.Bold), e, LM, HMargin + 202, LM, HMargin + 213, 0, 0, False, False, 0, 0)
                ' Equipment text is given a 340 by 15 box, so it is cut to one line across nearly
                ' the full width.
                PrintField(GPID, Fields.Material, 4, ": " & oDS.Rows(0).Item("MaterialWithVisitor").ToString(), New Font(myFont, FontStyle.Regular), e, LM + 10, HMargin + 230, LM + 100, HMargin + 213, 340, 15, False, True, 0, 0)

                PrintField(GPID, Fields.Remarks, 1, "Remark", New Font(myFont, FontStyle.Bold), e, LM, HMargin + 230, LM, HMargin + 230, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.Remarks, 1, ": " & oDS.Rows(0).Item("remarks").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 230, LM + 100, HMargin + 230, 0, 0, False, False, 0, 0)

                ' Field number 20 is used again, the same number as the in-time value; the ": "
                ' after this label is left blank.
                PrintField(GPID, 20, 1, "Time out", New Font(myFont, FontStyle.Bold), e, LM, HMargin + 230, LM, HMargin + 247, 0, 0, False, False, 0, 0)
                PrintField(GPID, 20, 1, ": ", New Font(myFont, FontStyle.Regular), e, LM, HMargin + 230, LM + 100, HMargin + 247, 0, 0, False, False, 0, 0)

                ' Separator at y 362 starts the signature area.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LM, HMargin + 264, LM + PW - 30, HMargin + 264)

                ' Signature captions are drawn directly at y 423 and 438 in three columns at x 5,
                ' 135 and 315.
                e.Graphics.DrawString("Visitor's", New Font(myFont, FontStyle.Regular), Brushes.Black, LM, HMargin + 325)
                e.Graphics.DrawString("Signature", New Font(myFont, FontStyle.Regular), Brushes.Black, LM, HMargin + 340)
                ' The host's name is printed above the middle Signature caption at x 135, y 423,
                ' so that column reads as the host's signature.
                PrintField(GPID, Fields.ToMeet, 1, oDS.Rows(0).Item("EmpToMeet").ToString(), New Font(myFont, FontStyle.Regular), e, LM, HMargin + 102, LM + 130, HMargin + 325, 0, 0, False, True, 0, 0)
                e.Graphics.DrawString("Signature", New Font(myFont, FontStyle.Regular), Brushes.Black, LM + 130, HMargin + 340)
                e.Graphics.DrawString("Security's", New Font(myFont, FontStyle.Regular), Brushes.Black, LM + 310, HMargin + 325)
                e.Graphics.DrawString("Signature", New Font(myFont, FontStyle.Regular), Brushes.Black, LM + 310, HMargin + 340)

                ' Line at y 453 separates the signatures from the token.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LM, HMargin + 355, LM + PW - 30, HMargin + 355)
                'Footer
                Dim strToken As String
                strToken = oDS.Rows(0).Item("TranId").ToString
                ' Left pads the transaction number to six digits and wraps it in asterisks, e.g.
                ' TranId 123 gives Len 3, Mid("000000", 1, 3) = "000", so the token is "*000123*".
                ' Six or more digits give no padding.
                strToken = "*" + Mid("000000", 1, Math.Max(0, 6 - Len(strToken))) + strToken + "*"


                ' The token is printed in a 7 point bold font at x 125, y 468, below the last
                ' separator.
                PrintField(GPID, Fields.Barcode, 3, strToken, New Font("Arial", 7, FontStyle.Bold), e, LM, HMargin + 250, LM + 120, HMargin + 370, 0, 0, False, True, 0, 0)

            ElseIf oDS.Rows.Count < 1 Then
                ' Logs the missing row with the server time as MM/dd/yyyy hh:mm tt, the current
                ' user id, the requested row id and the first address of this machine's host
                ' entry.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & _
                                      intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString() & "')")
            End If

        Catch ex As Exception
            ' The error is shown to the user before it is logged. Single quotes in the message and
            ' stack trace are doubled so they fit inside the SQL string literals. If the log
            ' insert itself throws, that exception leaves this method.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & _
                                      intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString() & "')")
        End Try
    End Sub
#End Region

End Class
