Imports System.IO
Imports System.Net
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class clsGatePass

#Region "Print GatePass"

#Region "Pelnerex"

#Region "Print Gate Pass Short version A6 Pelnerex"
    ''' <summary>
    ''' Draws the whole pass for transaction intRowid onto e.Graphics. The caller's page handler
    ''' supplies e, so everything is drawn in one call with no paging.
    ''' </summary>
    Private Sub PrintShortGPPelnerex_A6_Blank(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim img As Byte(), strQry As String = ""
        Dim font As New Font("Arial", 8.5, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ' intTopMargin 98 places the first detail row just below the 85-high logo (ending at y 90)
        ' and the header rule at y 92. Detail rows then step down by 17 units.
        Dim intX As Integer = 5, intY As Integer = 5, intWidth As Integer = 400, intHeight As Integer = 560, intLeftMargin As Integer = 12, intTopMargin As Integer = 98, intPhotoImgWidth As Int16 = 75, intPhotoImgHeight As Int16 = 75
        Dim strFormat As New StringFormat
        strFormat.LineAlignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Center
        Dim strFormatVA As New StringFormat
        strFormatVA.Alignment = StringAlignment.Far
        Dim strBarCode As String
        Dim dtTable As DataTable

        Try
            ' tbl_Parameters is cross joined without a condition, so a parameters table with more
            ' than one row makes the result have several rows. Left joins keep the transaction
            ' even when visitor, company, host or category rows are missing. The value columns
            ' then come back as DBNull, which ToString turns into empty text. Style 103 renders
            ' VisitDate as dd/mm/yyyy.
            strQry = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,Convert(Varchar,Convert(Datetime,TR.VisitDate,103),103) AS VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
               "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
               "AD.ExtCompanyPhone as ContactNo, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
               "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
               " , remarks From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
               "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
               "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
               "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
               "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
               "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
               "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
               "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
               "where TR.TranId=" & intRowid

            ' Only the first table of the returned dataset is used.
            dtTable = clsFuncObj.GetDataset(strQry).Tables(0)

            ' At least one row is required to print, and only the first row is used. Zero rows
            ' are logged below.
            If dtTable.Rows.Count >= 1 Then
                If Not (IsDBNull(dtTable.Rows(0)("CompanyLogo"))) Then
                    img = DirectCast(dtTable.Rows(0)("CompanyLogo"), Byte())
                    Dim memlog = New MemoryStream(img)
                    ' The logo is scaled into an 85 by 85 square at x 155, near the middle of the
                    ' 370-wide border.
                    Using imgLogo As Image = Image.FromStream(memlog)
                        e.Graphics.DrawImage(imgLogo, 155, 5, 85, 85)
                    End Using
                    memlog.Close()
                End If

                ' The border is 370 by 515, starting at (5, 1).
                e.Graphics.DrawRectangle(New Pen(Brushes.Black), intX, intY - 4, 370, 515)

                ' The large letter is drawn at negative offsets so that it bleeds into the
                ' top-left corner of the card.
                e.Graphics.DrawString("V", New System.Drawing.Font("Arial Black", 70, FontStyle.Bold), Brushes.Black, -8, -30)

                If Not (IsDBNull(dtTable.Rows(0)("VisitorPhoto"))) Then
                    img = DirectCast(dtTable.Rows(0)("VisitorPhoto"), Byte())
                    Dim memlog = New MemoryStream(img)
                    ' The photo position works out to x 5 + 400 - 75 - 5 = 325 and y 98 + 2 = 100,
                    ' with a size of 75 by 75.
                    Using imgPhoto As Image = Image.FromStream(memlog)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, font, e, intY + intWidth - intPhotoImgWidth - 5, intTopMargin + 2, intY + 290, 10, intPhotoImgWidth, intPhotoImgHeight, False, True, 0, 0)
                    End Using
                    ' The stream is closed only after PrintField has used the image, because an
                    ' image made by Image.FromStream needs its stream open while it is drawn.
                    memlog.Close()
                End If

                ' This rule runs from x 5 to 5 + 400 - 30 = 375 at y 92. It separates the header
                ' from the visitor details and meets the right edge of the border.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intY, intX + 87, intY + intWidth - 30, intX + 87)
                ' Values are prefixed with ": " and passed with two coordinate pairs. In the left
                ' column the second pair sits 95 units right of the first (x 5 and 105).
                ' Right-column values use x 235 and 295.
                PrintField(GPID, Fields.TokenNo, 1, ": " & dtTable.Rows(0)("TokenNo").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 0, intY + 100, intTopMargin + 0, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.IssueDate, 1, ": " & dtTable.Rows(0)("VisitDate").ToString, New Font(font, FontStyle.Regular), e, intY + 230, intTopMargin + 0, intY + 290, intTopMargin + 0, 0, 0, True, True, 0, 0)


                PrintField(GPID, Fields.TimeIn, 1, ": " & dtTable.Rows(0)("InTime").ToString, New Font(font, FontStyle.Regular), e, intY + 230, intTopMargin + 17, intY + 290, intTopMargin + 17, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.GatePassNo, 1, ": " & dtTable.Rows(0)("TranId").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 17, intY + 100, intTopMargin + 17, 0, 0, True, True, 0, 0)
                ' The bold label and its value below are two calls sharing field number 4, drawn
                ' at y 138 and y 132.
                PrintField(GPID, Fields.PersonName, 1, "Name ", New Font(font, FontStyle.Bold), e, intY, intTopMargin + 40, intY, intTopMargin + 34, 0, 0, False, False, 0, 0)
                PrintField(GPID, Fields.PersonName, 1, ": " & dtTable.Rows(0)("VisitorName").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 34, intY + 100, intTopMargin + 34, 0, 0, False, True, 0, 0)
                PrintField(GPID, Fields.Organization, 1, ": " & dtTable.Rows(0)("Organization").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 51, intY + 100, intTopMargin + 51, 190, 15, True, True, 0, 0)
                PrintField(GPID, Fields.Address, 4, ": " & dtTable.Rows(0)("Address").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 68, intY + 100, intTopMargin + 68, 248, 15, True, True, 0, 0)
                PrintField(GPID, Fields.City, 1, ": " & dtTable.Rows(0)("City").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 85, intY + 100, intTopMargin + 85, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.ContactNo, 1, ": " & dtTable.Rows(0)("ContactNo").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 102, intY + 100, intTopMargin + 102, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.ToMeet, 1, ": " & dtTable.Rows(0)("EmpToMeet").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 119, intY + 100, intTopMargin + 119, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.MeetingLocation, 1, ": " & dtTable.Rows(0)("MeetingLocation").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 136, intY + 100, intTopMargin + 136, 0, 0, True, True, 0, 0)
                ' This rule at y 254 closes the visitor block before the visit details.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intY, intTopMargin + 156, intY + intWidth - 30, intTopMargin + 156)


                PrintField(GPID, 23, 1, "Time ", New Font(font, FontStyle.Bold), e, intY + 250, intTopMargin + 168, intY + 250, intTopMargin + 196, 0, 0, False, False, 0, 0)
                ' Expected duration appears in the right column at (295, 294), beside the "Time"
                ' label drawn at x 255.
                PrintField(GPID, Fields.ExpDuration, 1, ": " & dtTable.Rows(0)("ExpectedDuration").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 120, intY + 290, intTopMargin + 196, 0, 0, False, True, 0, 0)

                PrintField(GPID, Fields.VisitType, 1, ": " & dtTable.Rows(0)("VisitType").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 162, intY + 100, intTopMargin + 162, 0, 0, True, True, 0, 0)
                PrintField(GPID, Fields.Purpose, 1, ": " & dtTable.Rows(0)("Purpose").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 179, intY + 100, intTopMargin + 179, 0, 0, True, True, 0, 0)


                PrintField(GPID, Fields.Department, 4, ": " & dtTable.Rows(0)("Department").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 196, intY + 100, intTopMargin + 196, 120, 15, True, True, 0, 0)
                PrintField(GPID, Fields.Vehicle, 4, ": " & dtTable.Rows(0)("VehicleDetails").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 213, intY + 100, intTopMargin + 213, 130, 15, True, True, 0, 0)
                PrintField(GPID, Fields.Material, 1, "Equipment ", New Font(font, FontStyle.Bold), e, intY, intTopMargin + 202, intY, intTopMargin + 230, 0, 0, False, False, 0, 0)
                ' Material text gets the widest box (340) of any field, starting 10 units in at y
                ' 328.
                PrintField(GPID, Fields.Material, 4, ": " & dtTable.Rows(0)("MaterialWithVisitor").ToString, New Font(font, FontStyle.Regular), e, intY + 10, intTopMargin + 230, intY + 100, intTopMargin + 230, 340, 15, False, True, 0, 0)


                ' "Time out" and a bare ": " are printed at y 311 with no value, leaving space to
                ' write it in at the gate.
                PrintField(GPID, 20, 1, "Time out", New Font(font, FontStyle.Bold), e, intY, intTopMargin + 230, intY + 235, intTopMargin + 213, 0, 0, False, False, 0, 0)
                PrintField(GPID, 20, 1, ": ", New Font(font, FontStyle.Regular), e, intY, intTopMargin + 230, intY + 290, intTopMargin + 213, 0, 0, False, False, 0, 0)

                strBarCode = dtTable.Rows(0)("TranId").ToString
                ' The id is left-padded with zeros to six digits and wrapped in asterisks, the
                ' start and stop character used by Code 39. Example: TranId 4521 has length 4, so
                ' Mid("000000", 1, 2) gives "00" and the result is "*004521*". Ids of seven or
                ' more digits get no padding.
                strBarCode = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strBarCode))) & strBarCode & "*"

                ' The barcode text is passed with field number 22 and mode 3, in Arial 7 bold at y
                ' 348.
                PrintField(GPID, Fields.Barcode, 3, strBarCode, New Font("Arial", 7, FontStyle.Bold), e, intY, intTopMargin + 250, intY + 10, intTopMargin + 250, 0, 0, False, True, 0, 0)
                e.Graphics.DrawString("Visitor's Signature", New Font(font, FontStyle.Regular), Brushes.Black, intY, intTopMargin + 320)
                ' The host's name is drawn at (215, 403), just above the "Signature" caption at y
                ' 418, so the host signs over their own name.
                PrintField(GPID, Fields.ToMeet, 1, dtTable.Rows(0)("EmpToMeet").ToString, New Font(font, FontStyle.Regular), e, intY, intTopMargin + 102, intY + 210, intTopMargin + 305, 0, 0, False, True, 0, 0)
                e.Graphics.DrawString("Signature", New Font(font, FontStyle.Regular), Brushes.Black, intY + 230, intTopMargin + 320)

                ' This rule at y 435 sets off the numbered site instructions.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intY, intTopMargin + 337, intY + intWidth - 30, intTopMargin + 337)

                e.Graphics.DrawString("1. ", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, 10, intTopMargin + 340)
                ' The 355 by 25 rectangle lets this long instruction wrap onto two lines. That is
                ' why the next item starts 22 units lower at y 460, while later items are 12
                ' apart.
                e.Graphics.DrawString("Please return the gate pass at gate at the time of exit. If found please return to Example Industries Ltd. 1 Sample Road, Sample City Tel: 55501000", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, New RectangleF(20, intTopMargin + 340, 355, 25))
                e.Graphics.DrawString("2. Photography within the plant area strictly prohibited.", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, 10, intTopMargin + 362)
                e.Graphics.DrawString("3. Smoking and chewing of tobaco within plant area and inside the office buildings prohibited.", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, 10, intTopMargin + 374)
                e.Graphics.DrawString("4. Please declare all equipment being carried alongwith.", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, 10, intTopMargin + 386)
                e.Graphics.DrawString("5. Please wear helmet, safety equipments in shop floor.", New Font("Arial", 6, FontStyle.Regular), Brushes.Black, 10, intTopMargin + 398)

            ElseIf dtTable.Rows.Count < 1 Then
                ' Logs the empty result with fixed description texts, the server time as
                ' MM/dd/yyyy hh:mm tt, and the first address the local host name resolves to.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                                           myUserId & "," & intRowid & _
                                           ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & _
                                           Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            ' The message is shown first, then logged. Single quotes in the message and stack
            ' trace are doubled so they cannot end the SQL string literals. If this insert fails,
            ' its exception leaves the method.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & _
                                       myUserId & "," & intRowid & _
                                       ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & _
                                       Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString & "')")
        End Try
    End Sub
#End Region


#End Region

#End Region

End Class
