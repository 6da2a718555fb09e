Imports System.Drawing.Printing
Imports System.Net

Partial Public Class clsGatePass

    ''' <summary>
    ''' Draws one pass for transaction intRowid onto e.Graphics. Every field goes through PrintField
    ''' with GPID, a number and a second code, while colons, rules and the host and security
    ''' captions are drawn directly. The layout walks down the label by moving TopYMargin after each
    ''' block, so resizing or inserting a block shifts everything below it. Exceptions are never
    ''' rethrown; they are shown in a message box and logged.
    ''' </summary>
    Public Sub PrintGPPLN37X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As Printing.PrintPageEventArgs, ByRef PrintDoc As PrintDocument)
        Dim strSQL As String = ""
        Dim PrintFont As New Font("Arial", 8, FontStyle.Regular)
        Dim TopMargin As Integer = 5
        Dim LeftMargin As Integer = 0
        ' With zero margins the label is 340 wide and 384 high (394 minus 2×5). PrintableWidth
        ' anchors the photo, the rules and the right-aligned caption.
        Dim PrintableWidth As Integer = 340 - (2 * LeftMargin)
        Dim PrintableHeight As Integer = 394 - (2 * TopMargin)
        ' Row pitch within a block: fields sit at TopYMargin plus 0, 1, 2 or 3 times 15.
        Dim PrintYDistance As Integer = 15
        Dim PrintYDistance1 As Integer = 20
        ' Running top of the current block. Traced from the top it takes 50, 68, 138, 186, 249,
        ' 294 and finally 329, where the pass number prints.
        Dim TopYMargin As Integer

        Dim ImageWidth As Int16 = 100
        Dim ImageHeight As Int16 = 100
        Dim dvGatePass As New DataView

        Dim drawFormat As New StringFormat
        drawFormat.LineAlignment = StringAlignment.Near
        ' Centres text horizontally on the x given; it is used for the host caption at x=170.
        drawFormat.Alignment = StringAlignment.Center

        Dim drawFormatforSecuritySignM As New StringFormat
        ' Far alignment makes the x given the right edge, so "(Security Sign.)" ends at 335.
        drawFormatforSecuritySignM.Alignment = StringAlignment.Far

        Dim strPassNo As String

        strSQL = ""
        Try
            ' tbl_Parameters is listed without a join condition, so each of its rows pairs with
            ' the transaction; only row 0 is read. Every other table is left joined, so a
            ' transaction lacking a visitor, company, address, sub-row, host or category still
            ' returns a row with nulls. Department and MeetingLocation are wrapped in Isnull and
            ' come back as empty strings, which the code below compares and prints without
            ' ToString.
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                     "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                     "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                     "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                     "From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                     "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                     "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf & _
                     "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf & _
                     "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf & _
                     "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf & _
                     "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                     "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf & _
                     "where TR.TranId=" & intRowid

            dvGatePass = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView
            If dvGatePass.Table.Rows.Count > 0 Then
                ' The token number is drawn bold at y = 5+15+10 = 30, above the first ruled block.
                PrintField(GPID, Fields.TokenNo, 1, dvGatePass.Item(0)("TokenNo").ToString(), New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 225, TopMargin + (1 * PrintYDistance) + 10, LeftMargin + 225 + 60, TopMargin + (1 * PrintYDistance) + 10, 0, 0, True, False, 0, 0)
                ' First block starts at y=50. Each row draws a colon at x=95 and gives PrintField
                ' two positions on the same line, x=2 and x=100.
                TopYMargin = TopMargin + 45

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin)
                PrintField(GPID, Fields.GatePassNo, 1, dvGatePass.Item(0)("TranId").ToString(), New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 2, TopYMargin, LeftMargin + 100, TopYMargin, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 210, TopYMargin)
                ' VisitDate is parsed with CDate and shown as day/month/year.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(dvGatePass.Item(0)("VisitDate")), "dd/MM/yyyy"), New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 160, TopYMargin, LeftMargin + 215, TopYMargin, 0, 0, True, False, 0, 0)

                ' Date and time are joined with a space and parsed together. The HH:mm pattern is
                ' a 24-hour clock, so a 14:30 visit prints 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(dvGatePass.Item(0)("VisitDate") & " " & dvGatePass.Item(0)("VisitTime")), "HH:mm"), New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 275, TopYMargin, LeftMargin + 275, TopYMargin, 0, 0, False, True, 0, 0)

                ' Rule under the first block at 50+15=65; the next block starts 3 below it at 68.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin, TopYMargin + (1 * PrintYDistance), LeftMargin + PrintableWidth, TopYMargin + (1 * PrintYDistance))

                TopYMargin = TopYMargin + (1 * PrintYDistance) + 3

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin)
                ' Unlike the single-line fields, which pass 0 and 0, this call passes a 125×12
                ' box.
                PrintField(GPID, Fields.PersonName, 4, dvGatePass.Item(0)("VisitorName").ToString(), New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 2, TopYMargin, LeftMargin + 100, TopYMargin, 125, 12, True, False, 0, 0)

                If Not IsDBNull(dvGatePass.Item(0)("VisitorPhoto")) Then
                    Dim ImageBytes() As Byte
                    ImageBytes = dvGatePass.Item(0)("VisitorPhoto")
                    Dim _MemoryStream As New IO.MemoryStream(ImageBytes)
                    Dim _VisitorImage As Image = Image.FromStream(_MemoryStream)
                    ' Photo x is 0+340-100-1 = 239 and y is 68+2 = 70. At 100×100 it sits right of
                    ' the 125-wide value column, which ends at x=225, and reaches down to y=170.
                    PrintField(GPID, Fields.VisitorPhoto, 2, _VisitorImage, PrintFont, e, (LeftMargin + PrintableWidth - ImageWidth - 1), TopYMargin + 2, (LeftMargin + PrintableWidth - ImageWidth - 2), TopYMargin + 2, ImageWidth, ImageHeight, False, True, 0, 0)
                    ' Closed only after PrintField returns, because an Image from Image.FromStream
                    ' needs its stream open while it is drawn.
                    _VisitorImage.Dispose()
                    _MemoryStream.Close()
                End If

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (1 * PrintYDistance))
                PrintField(GPID, Fields.Organization, 4, dvGatePass.Item(0)("Organization").ToString(), New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 2, TopYMargin + (1 * PrintYDistance), LeftMargin + 100, TopYMargin + (1 * PrintYDistance), 125, 12, True, False, 0, 0)

                Dim strcomma As String = ""
                ' A comma joins address and city only when both are non-empty. "12 Main St" and
                ' "Springfield" give "12 Main St, Springfield"; with no city the result is "12
                ' Main St ".
                strcomma = IIf(dvGatePass.Item(0)("Address").ToString() <> "" And dvGatePass.Item(0)("City").ToString() <> "", ", ", " ")
                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (2 * PrintYDistance))
                PrintField(GPID, Fields.Address, 4, dvGatePass.Item(0)("Address").ToString() & strcomma & dvGatePass.Item(0)("City").ToString(), PrintFont, e, LeftMargin + 2, TopYMargin + (2 * PrintYDistance), LeftMargin + 100, TopYMargin + (2 * PrintYDistance), 125, 40, True, False, 0, 0)

                ' The address row gets 40 of height, so the next block starts at 68+30+40 = 138.
                TopYMargin = TopYMargin + (2 * PrintYDistance) + 40
                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin)
                PrintField(GPID, Fields.Telephone, 1, dvGatePass.Item(0)("ExtCompanyPhone").ToString(), PrintFont, e, LeftMargin + 2, TopYMargin, LeftMargin + 100, TopYMargin, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (1 * PrintYDistance))
                PrintField(GPID, Fields.Vehicle, 1, dvGatePass.Item(0)("VehicleDetails").ToString(), PrintFont, e, LeftMargin + 2, TopYMargin + (1 * PrintYDistance), LeftMargin + 100, TopYMargin + (1 * PrintYDistance), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (2 * PrintYDistance))
                PrintField(GPID, Fields.VisitType, 1, dvGatePass.Item(0)("VisitType").ToString(), PrintFont, e, LeftMargin + 2, TopYMargin + (2 * PrintYDistance), LeftMargin + 100, TopYMargin + (2 * PrintYDistance), 0, 0, True, False, 0, 0)

                ' Rule at 138+45 = 183; the following block starts at 186.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin, TopYMargin + (3 * PrintYDistance), LeftMargin + PrintableWidth, TopYMargin + (3 * PrintYDistance))
                TopYMargin = TopYMargin + (3 * PrintYDistance) + 3

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin)
                PrintField(GPID, Fields.Accompany, 1, dvGatePass.Item(0)("PersonsAccompanying").ToString(), PrintFont, e, LeftMargin + 2, TopYMargin, LeftMargin + 100, TopYMargin, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (1 * PrintYDistance))
                PrintField(GPID, Fields.ToMeet, 1, dvGatePass.Item(0)("EmpToMeet").ToString, New Font(PrintFont, FontStyle.Bold), e, LeftMargin + 2, TopYMargin + (1 * PrintYDistance), LeftMargin + 100, TopYMargin + (1 * PrintYDistance), 0, 0, True, False, 0, 0)

                ' Isnull in the query means this is never null, so an empty string means no
                ' location. Otherwise " at …" is appended on the host row at x=220.
                If dvGatePass.Item(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 1, " at " & dvGatePass.Item(0)("MeetingLocation"), New Font(PrintFont, FontStyle.Regular), e, LeftMargin + 2, TopYMargin + (1 * PrintYDistance), LeftMargin + 220, TopYMargin + (1 * PrintYDistance), 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (2 * PrintYDistance))
                PrintField(GPID, Fields.Department, 1, dvGatePass.Item(0)("Department"), PrintFont, e, LeftMargin + 2, TopYMargin + (2 * PrintYDistance), LeftMargin + 100, TopYMargin + (2 * PrintYDistance), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", PrintFont, Brushes.Black, LeftMargin + 95, TopYMargin + (3 * PrintYDistance))
                PrintField(GPID, Fields.Purpose, 1, dvGatePass.Item(0)("Purpose").ToString(), PrintFont, e, LeftMargin + 2, TopYMargin + (3 * PrintYDistance), LeftMargin + 100, TopYMargin + (3 * PrintYDistance), 0, 0, True, False, 0, 0)

                ' Rule at 186+60 = 246; the material block starts at 249.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin, TopYMargin + (4 * PrintYDistance), LeftMargin + PrintableWidth, TopYMargin + (4 * PrintYDistance))
                TopYMargin = TopYMargin + (4 * PrintYDistance) + 3

                ' strSQL is reused here as a text buffer, since the query has already run.
                strSQL = "Material with the visitor : " & dvGatePass.Item(0)("MaterialWithVisitor").ToString()
                ' The material text gets a full-width box of 336 by 50.
                PrintField(GPID, Fields.Material, 4, strSQL, PrintFont, e, LeftMargin + 2, TopYMargin, LeftMargin + 2, TopYMargin, PrintableWidth - 4, 50, False, True, 0, 0)
                ' Rule at 249+15+25 = 289; the signature block starts at 294.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin, TopYMargin + PrintYDistance + 25, LeftMargin + PrintableWidth, TopYMargin + PrintYDistance + 25)
                TopYMargin = TopYMargin + PrintYDistance + 30

                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", PrintFont, e, LeftMargin + 2, TopYMargin + PrintYDistance, LeftMargin + 2, TopYMargin + PrintYDistance, 0, 0, False, False, 0, 0)
                ' All three captions share y=309. The host name is centred at x=170, between the
                ' visitor caption at the left and the security caption ending at x=335.
                e.Graphics.DrawString("(" & dvGatePass.Item(0)("EmpToMeet") & ")", PrintFont, Brushes.Black, LeftMargin + (PrintableWidth / 2), TopYMargin + PrintYDistance, drawFormat)
                e.Graphics.DrawString("(Security Sign.)", PrintFont, Brushes.Black, LeftMargin + PrintableWidth - 5, TopYMargin + PrintYDistance, drawFormatforSecuritySignM)

                ' Rule at 294+30 = 324; the pass number prints at 329.
                e.Graphics.DrawLine(New Pen(Brushes.Black), LeftMargin, TopYMargin + (2 * PrintYDistance), LeftMargin + PrintableWidth, TopYMargin + (2 * PrintYDistance))
                TopYMargin = TopYMargin + (2 * PrintYDistance) + 5

                strPassNo = dvGatePass.Item(0)("TranId").ToString()
                ' TranId is left-padded with zeros to six digits and wrapped in asterisks. For 42,
                ' Len is 2, Mid takes 4 zeros, and the result is "*000042*".
                strPassNo = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strPassNo))) & strPassNo & "*"

                PrintField(GPID, Fields.Barcode, 3, strPassNo, New Font("Arial", 7, FontStyle.Regular), e, LeftMargin + 2, TopYMargin, LeftMargin + ((PrintableWidth / 2) - 70), TopYMargin, 0, 0, False, True, 0, 0)

                dvGatePass.Dispose()
            Else
                ' No row for this id: nothing is shown to the user. A fixed description is logged
                ' with the server time, user, row id and the first IP address of the local host.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside the SQL
            ' string literals.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & Dns.GetHostByName(Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try
    End Sub

End Class
