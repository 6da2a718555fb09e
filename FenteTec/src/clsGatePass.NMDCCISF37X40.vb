Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Int32
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data
Partial Public Class clsGatePass
    ''' <summary>
    ''' Expects to be called from a PrintPage handler, since it draws on e.Graphics. Every position
    ''' is an offset from intTopMargin, intLeftMargin or the running intNextLine.
    ''' </summary>
    Public Sub PrintNMDCCISF37X40(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim strPrintText As String = ""
        Dim FontAddress As New Font("Arial", 8, FontStyle.Regular)
        Dim FontAddressSmall As New Font("Arial", 7, FontStyle.Regular)
        Dim FontBold As New Font(FontAddress, FontStyle.Bold)
        Dim intTopMargin As Integer = 5
        Dim intLeftMargin As Integer = 0
        ' With a zero left margin the printable width is 340 units, and the height is 394 - 10 =
        ' 384.
        Dim intPageWidth As Integer = 340 - 2 * intLeftMargin 'W
        Dim intPageHeight As Integer = 394 - 2 * intTopMargin 'H

        Dim intLineHeight As Integer = 15
        Dim intNextLine As Integer = 20
        Dim dvGatePass As New DataView
        Dim sf2 As New StringFormat
        sf2.LineAlignment = StringAlignment.Near
        sf2.Alignment = StringAlignment.Center
        Dim sf3 As New StringFormat
        sf3.Alignment = StringAlignment.Far

        Dim strSQL As String = ""
        ' These two values serve as the photo's height and width, and intImageLeft also sets how
        ' far the photo sits in from the right edge.
        Dim intImageTop As Short = 100
        Dim intImageLeft As Short = 100
        Try
            strSQL = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf _
                   & "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf _
                   & "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf _
                   & "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf _
                   & ", DS.CategoryName as Designation, Remarks  From tbl_Parameters PR,tbl_Transaction TR  left join tbl_categories CT on TR.VisitTypeID = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf _
                   & "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf _
                   & "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.VisitorCompanyId " & vbLf _
                   & "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.VisitorCompanyId and TR.VisitorCompanyAddressId = AD.AddressId " & vbLf _
                   & "left join tbl_Transactionsub TS on TR.TranId = TS.TranId " & vbLf _
                   & "Left join tbl_Users US on TR.MainEmpToMeetId = US.UserId " & vbLf _
                   & "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf _
                   & "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf _
                   & "left join tbl_Categories ML on ML.CategoryId = TR.MeetingLocation and ML.CategoryType='Meeting Location' " & vbLf _
                   & "where TR.TranId=" & intRowid
            ' Only row 0 of the first table is read. If the join to tbl_Transactionsub or
            ' tbl_Parameters yields several rows for one TranId, the extra rows are never printed.
            dvGatePass = clsFuncObj.GetDataset(strSQL).Tables(0).DefaultView
            If dvGatePass.Table.Rows.Count > 0 Then
                ' The token goes in the top band at y = 5 + 15 + 10 = 30, above the first section,
                ' which starts at y = 50.
                PrintField(GPID, Fields.TokenNo, 1, dvGatePass(0)("TokenNo").ToString, FontBold, e, intLeftMargin + 225, intTopMargin + 1 * intLineHeight + 10, intLeftMargin + 285, intTopMargin + 1 * intLineHeight + 10, 0, 0, True, False, 0, 0)
                intNextLine = intTopMargin + 45

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine)
                ' In each row the second coordinate pair is x + 100, just right of the colon drawn
                ' at x + 95.
                PrintField(GPID, Fields.GatePassNo, 1, dvGatePass(0)("TranId").ToString, FontBold, e, intLeftMargin + 2, intNextLine, intLeftMargin + 100, intNextLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 210, intNextLine)
                ' CDate on a NULL VisitDate throws an InvalidCastException, which sends the whole
                ' page to the Catch block.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(dvGatePass(0)("VisitDate")), "dd/MM/yyyy"), FontBold, e, intLeftMargin + 160, intNextLine, intLeftMargin + 215, intNextLine, 0, 0, True, False, 0, 0)
                ' Date and time are joined before parsing, and "HH" is a 24-hour hour, so a
                ' 14:30 visit prints as 14:30.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(dvGatePass(0)("VisitDate") & " " & dvGatePass(0)("VisitTime")), "HH:mm"), FontBold, e, intLeftMargin + 275, intNextLine, intLeftMargin + 275, intNextLine, 0, 0, False, True, 0, 0)

                ' The rule sits at 50 + 15 = 65, and the next section starts three units lower, at
                ' 68.
                e.Graphics.DrawLine(Pens.Black, intLeftMargin, intNextLine + 1 * intLineHeight, intLeftMargin + intPageWidth, intNextLine + 1 * intLineHeight)
                intNextLine = intNextLine + 1 * intLineHeight + 3

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine)
                PrintField(GPID, Fields.PersonName, 4, dvGatePass(0)("VisitorName").ToString, FontBold, e, intLeftMargin + 2, intNextLine, intLeftMargin + 100, intNextLine, 125, 12, True, False, 0, 0)
                'Check whether photo exists
                If Not IsDBNull(dvGatePass(0)("VisitorPhoto")) Then
                    Dim img As Byte() = CType(dvGatePass(0)("VisitorPhoto"), Byte())
                    Dim ms As New IO.MemoryStream(img)
                    Dim imgPhoto As Image = Image.FromStream(ms)
                    ' The photo box is 100 by 100 and ends one unit short of the right edge: 340 -
                    ' 100 - 1 = 239 for its left side.
                    PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, FontAddress, e, intLeftMargin + intPageWidth - intImageLeft - 1, intNextLine + 2, intLeftMargin + intPageWidth - intImageLeft - 2, intNextLine + 2, intImageLeft, intImageTop, False, True, 0, 0)
                    ' The stream is closed only after PrintField has drawn the image, because GDI+
                    ' needs a stream-backed Image's stream while the image is used.
                    imgPhoto.Dispose()
                    ms.Close()
                End If

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 1 * intLineHeight)
                PrintField(GPID, Fields.Organization, 4, dvGatePass(0)("Organization").ToString, FontBold, e, intLeftMargin + 2, intNextLine + 1 * intLineHeight, intLeftMargin + 100, intNextLine + 1 * intLineHeight, 125, 12, True, False, 0, 0)
                Dim strComma As String = ""
                ' "A" and "B" join as "A, B". If either part is empty they are joined by a single
                ' space, so no stray comma is printed.
                strComma = IIf(dvGatePass(0)("Address").ToString <> "" And dvGatePass(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 2 * intLineHeight)
                PrintField(GPID, Fields.Address, 4, dvGatePass(0)("Address").ToString & strComma & dvGatePass(0)("City").ToString, FontAddress, e, intLeftMargin + 2, intNextLine + 2 * intLineHeight, intLeftMargin + 100, intNextLine + 2 * intLineHeight, 125, 40, True, False, 0, 0)

                ' This step skips the 40-unit-high address box, giving 68 + 30 + 40 = 138.
                intNextLine = intNextLine + 2 * intLineHeight + 40

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine)
                PrintField(GPID, Fields.Telephone, 1, dvGatePass(0)("ExtCompanyPhone").ToString, FontAddress, e, intLeftMargin + 2, intNextLine, intLeftMargin + 100, intNextLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 1 * intLineHeight)
                PrintField(GPID, Fields.Vehicle, 1, dvGatePass(0)("VehicleDetails").ToString, FontAddress, e, intLeftMargin + 2, intNextLine + 1 * intLineHeight, intLeftMargin + 100, intNextLine + 1 * intLineHeight, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 2 * intLineHeight)
                PrintField(GPID, Fields.VisitType, 1, dvGatePass(0)("VisitType").ToString, FontAddress, e, intLeftMargin + 2, intNextLine + 2 * intLineHeight, intLeftMargin + 100, intNextLine + 2 * intLineHeight, 0, 0, True, False, 0, 0)

                ' The rule is drawn at 138 + 45 = 183, and the host section starts at 186.
                e.Graphics.DrawLine(Pens.Black, intLeftMargin, intNextLine + 3 * intLineHeight, intLeftMargin + intPageWidth, intNextLine + 3 * intLineHeight)
                intNextLine = intNextLine + 3 * intLineHeight + 3

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine)
                PrintField(GPID, Fields.Accompany, 1, dvGatePass(0)("PersonsAccompanying").ToString, FontAddress, e, intLeftMargin + 2, intNextLine, intLeftMargin + 100, intNextLine, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 1 * intLineHeight)
                PrintField(GPID, Fields.ToMeet, 1, dvGatePass(0)("EmpToMeet").ToString, FontBold, e, intLeftMargin + 2, intNextLine + 1 * intLineHeight, intLeftMargin + 100, intNextLine + 1 * intLineHeight, 0, 0, True, False, 0, 0)
                ' The comparison with "" is possible because the query wraps MeetingLocation in
                ' Isnull, so this column is never DBNull.
                If dvGatePass(0)("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 1, " at " & dvGatePass(0)("MeetingLocation"), FontAddress, e, intLeftMargin + 2, intNextLine + 1 * intLineHeight, intLeftMargin + 220, intNextLine + 1 * intLineHeight, 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 2 * intLineHeight)
                ' Department is also Isnull-wrapped in the query, so the raw value is passed
                ' without ToString.
                PrintField(GPID, Fields.Department, 1, dvGatePass(0)("Department"), FontAddress, e, intLeftMargin + 2, intNextLine + 2 * intLineHeight, intLeftMargin + 100, intNextLine + 2 * intLineHeight, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 95, intNextLine + 3 * intLineHeight)
                PrintField(GPID, Fields.Purpose, 1, dvGatePass(0)("Purpose").ToString, FontAddress, e, intLeftMargin + 2, intNextLine + 3 * intLineHeight, intLeftMargin + 100, intNextLine + 3 * intLineHeight, 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, intLeftMargin, intNextLine + 4 * intLineHeight, intLeftMargin + intPageWidth, intNextLine + 4 * intLineHeight)
                ' The host section is four lines tall, so the rule falls at 186 + 60 = 246 and the
                ' next section starts at 249.
                intNextLine = intNextLine + 4 * intLineHeight + 3

                strPrintText = "Material with the visitor : " & dvGatePass(0)("MaterialWithVisitor").ToString
                ' The material text gets a box as wide as the page less 4 units (336) and 50 units
                ' high, starting at y = 249.
                PrintField(GPID, Fields.Material, 4, strPrintText, FontAddress, e, intLeftMargin + 2, intNextLine, intLeftMargin + 2, intNextLine, intPageWidth - 4, 50, False, True, 0, 0)

                ' The colon sits at x + 119 here, not x + 95, and the remarks value starts at x +
                ' 125.
                e.Graphics.DrawString(":", FontAddress, Brushes.Black, intLeftMargin + 119, intNextLine + 2 * intLineHeight - 5)
                PrintField(GPID, Fields.Remarks, 1, dvGatePass(0)("Remarks").ToString, FontAddress, e, intLeftMargin + 2, intNextLine + 2 * intLineHeight - 5, intLeftMargin + 125, intNextLine + 2 * intLineHeight - 5, 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, intLeftMargin, intNextLine + intLineHeight + 25, intLeftMargin + intPageWidth, intNextLine + intLineHeight + 25)
                ' The rule is at 249 + 40 = 289, and the signature band starts at 249 + 45 = 294.
                intNextLine = intNextLine + intLineHeight + 30

                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", FontAddress, e, intLeftMargin + 2, intNextLine + intLineHeight, intLeftMargin + 2, intNextLine + intLineHeight - 7, 0, 0, False, False, 0, 0)
                ' The host's name is centred on x = 170 by sf2, and the right-hand caption is
                ' right-aligned at x = 335 by sf3.
                e.Graphics.DrawString("(" & dvGatePass(0)("EmpToMeet") & ")", FontAddress, Brushes.Black, intLeftMargin + intPageWidth / 2, intNextLine + intLineHeight - 7, sf2)
                e.Graphics.DrawString("(Commandant-GALDEVAN.)", FontAddress, Brushes.Black, intLeftMargin + intPageWidth - 5, intNextLine + intLineHeight - 7, sf3)

                ' When Designation is NULL only the department prints; otherwise the line reads
                ' "Designation , Department".
                e.Graphics.DrawString(IIf(IsDBNull(dvGatePass(0)("Designation")), "", dvGatePass(0)("Designation") & " , ") & dvGatePass(0)("Department"), FontAddressSmall, Brushes.Black, intLeftMargin + intPageWidth / 2, intNextLine + intLineHeight + 3, sf2)

                e.Graphics.DrawLine(Pens.Black, intLeftMargin, intNextLine + 2 * intLineHeight, intLeftMargin + intPageWidth, intNextLine + 2 * intLineHeight)
                ' The rule after the signatures is at 294 + 30 = 324, and the barcode starts at
                ' 329, leaving 55 units of the 384-unit page.
                intNextLine = intNextLine + 2 * intLineHeight + 5
                strPrintText = dvGatePass(0)("TranId").ToString
                ' The id is zero-padded to six digits and wrapped in asterisks, so 123 becomes
                ' "*000123*". An id of seven or more digits gets no padding.
                strPrintText = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strPrintText))) & strPrintText & "*"
                ' The barcode's second x position is 340 / 2 - 70 = 100.
                PrintField(GPID, Fields.Barcode, 3, strPrintText, FontAddressSmall, e, intLeftMargin + 2, intNextLine, CInt(intLeftMargin + (intPageWidth / 2 - 70)), intNextLine, 0, 0, False, True, 0, 0)
                dvGatePass.Dispose()
            Else
                ' No row means nothing is drawn and no exception is raised. The miss is only
                ' logged, with server time, user id, row id and the host's first IP address.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
            End If
        Catch ex As Exception
            ' MsgBox is modal, so the error-log insert waits until the user dismisses the message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, SMGLib.strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside the SQL
            ' string literals of the insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & SMGLib.myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString & "')")
        End Try
        FontBold.Dispose()
        FontAddressSmall.Dispose()
        FontAddress.Dispose()
    End Sub
End Class
