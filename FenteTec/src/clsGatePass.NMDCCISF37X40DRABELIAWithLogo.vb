Imports System
Imports System.IO
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Partial Public Class clsGatePass


    ''' <summary>
    ''' Draws one pass onto e.Graphics for the transaction whose TranId equals intRowid; GPID and a
    ''' per-field number go to every PrintField call, and a missing row or any exception is written
    ''' to tbl_ErrorLog instead of being raised.
    ''' </summary>
    Public Sub PrintNMDCCISF37X40DRABELIAWithLogo(ByVal intRowid As Integer, ByVal GPID As Integer, ByVal e As PrintPageEventArgs, ByRef PrintDoc As PrintDocument)

        ' Filled in just before printing as the caption "Material with the visitor : " followed by
        ' the value, which may be empty.
        Dim MaterialWithMan As String = ""

        'Font Definitions
        Dim grdFont As New Font("Arial", 8, FontStyle.Regular)
        ' NarrowfntStd is only used for the designation and department line under the middle
        ' signature caption.
        Dim fntStd As New Font("Arial", 7, FontStyle.Regular)
        Dim NarrowfntStd As New Font("Arial", 7, FontStyle.Regular)

        'Page Definitions
        Dim intXMargin As Integer = 0
        Dim intYMargin As Integer = 5
        ' The card is 340 by 384 units: the width has no side margin to remove, and the height
        ' loses 5 at top and bottom.
        Dim intPageWidth As Integer = 340 - (2 * intXMargin)
        Dim intPageHeight As Integer = 394 - (2 * intYMargin)

        ' Despite its name this is the row pitch: each label row sits 15 units below the previous
        ' one, and rules and section starts are multiples of it.
        Dim strSideMargin As Integer = 15
        Dim intTopMargin As Integer = 20

        ' Size of the visitor photo box, which is drawn flush with the right border.
        Dim intWidth As Short = 100
        Dim intHeight As Short = 100

        Dim drPage As DataView
        drPage = New DataView

        'Drawing the SideLines
        e.Graphics.DrawRectangle(Pens.Black, intXMargin + 1, intYMargin - 4, intPageWidth, intPageHeight - 2)

        ' Used both for the centred address block and for point-anchored captions, where Center
        ' places the text centred on the given x.
        Dim fmtCentResms As StringFormat
        fmtCentResms = New StringFormat
        fmtCentResms.LineAlignment = StringAlignment.Near
        fmtCentResms.Alignment = StringAlignment.Center
        fmtCentResms.FormatFlags = StringFormatFlags.FitBlackBox

        ' Far alignment makes a point-anchored string end at its x, so the right-hand caption
        ' finishes just inside the border.
        Dim fmtBSAlign As StringFormat
        fmtBSAlign = New StringFormat
        fmtBSAlign.Alignment = StringAlignment.Far

        Dim CmdText As String = ""

        ' The query and all drawing share one handler, so a bad value in any field stops the rest
        ' of the card and is logged.
        Try

            '--- Header Details
            CmdText = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.PersonsAccompanying,TR.TranId,TR.TokenNo,TR.VisitDate,TR.InTime,TR.VisitTime," & vbLf & _
                      "VM.VisitorPhoto,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                      "AD.ExtCompanyPhone, TR.ExpectedDuration,TR.Purpose,TS.VehicleDetails,CT.CategoryName as VisitType,TS.MaterialWithVisitor,PR.Instructions, " & vbLf & _
                      "US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department,Isnull(ML.CategoryName,'') as MeetingLocation " & vbLf & _
                      ", DS.CategoryName as Designation, Remarks " & _
                      " From tbl_Parameters PR," & _
                      "tbl_Transaction TR " & _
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

            ' tbl_Parameters is comma-joined with no condition, so there is one row per parameters
            ' row and only row 0 is printed; the left joins leave lookup columns null when a match
            ' is missing.
            drPage = clsFuncObj.GetDataset(CmdText).Tables(0).DefaultView()

            ' An empty result raises no exception; it is recorded in the error log and the page
            ' stays with only its border.
            If drPage.Table.Rows.Count > 0 Then

                Dim signaturedata() As Byte
                Dim fsSigstream As MemoryStream

                'Drawing the Company Logo

                If Not IsDBNull(drPage(0).Item("CompanyLogo")) Then
                    signaturedata = drPage(0).Item("CompanyLogo")
                    fsSigstream = New MemoryStream(signaturedata)

                    ' The logo is scaled to 50 by 50 in the top-left corner, at y 2.
                    Using imgLogo As Image = Image.FromStream(fsSigstream)
                        e.Graphics.DrawImage(imgLogo, intXMargin + 5, intYMargin + 2 - 5, 50, 50)
                    End Using

                End If


                ' The company name sits right of the logo at x 105, in a box 252 wide (340 - 88)
                ' and 18 high.
                e.Graphics.DrawString(drPage(0).Item("CompanyName").ToString(), New Font("Arial", 13, FontStyle.Bold), Brushes.Black, New RectangleF(intXMargin + 105, intYMargin - 4, intPageWidth - 88, 18))

                ' The address is centred in a box from x 60, 228 wide (340 - 112) and 34 high,
                ' starting at y 18.
                e.Graphics.DrawString(drPage(0).Item("CompanyAddress").ToString(), fntStd, Brushes.Black, New RectangleF(intXMargin + 60, intYMargin + strSideMargin - 2, intPageWidth - 112, 34), fmtCentResms)

                ' The token is placed on the right of the header at y 28 (5 + 15 + 8).
                PrintField(GPID, Fields.TokenNo, 1, drPage(0).Item("TokenNo").ToString(), New Font(grdFont, FontStyle.Bold), e, intXMargin + 225, intYMargin + (1 * strSideMargin) + 8, intXMargin + 285, intYMargin + (1 * strSideMargin) + 8, 0, 0, True, False, 0, 0)

                ' The first body row starts at y 50, below the header block.
                intTopMargin = intYMargin + 45

                ' Each row draws its colon at x 95; the first coordinate pair given to PrintField
                ' is at x 2, left of it, and the second at x 100, right of it.
                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin)
                PrintField(GPID, Fields.GatePassNo, 1, drPage(0).Item("TranId").ToString(), New Font(grdFont, FontStyle.Bold), e, intXMargin + 2, intTopMargin, intXMargin + 100, intTopMargin, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 210, intTopMargin)
                ' The visit date prints as day/month/year, for example 07/03/2024.
                PrintField(GPID, Fields.IssueDate, 1, Format(CDate(drPage(0).Item("VisitDate")), "dd/MM/yyyy"), New Font(grdFont, FontStyle.Bold), e, intXMargin + 160, intTopMargin, intXMargin + 215, intTopMargin, 0, 0, True, False, 0, 0)
                ' The date and time columns are joined into one string so CDate can parse them
                ' together, and only hours and minutes are printed.
                PrintField(GPID, Fields.TimeIn, 1, Format(CDate(drPage(0).Item("VisitDate") & " " & drPage(0).Item("VisitTime")), "HH:mm"), New Font(grdFont, FontStyle.Bold), e, intXMargin + 275, intTopMargin, intXMargin + 275, intTopMargin, 0, 0, False, True, 0, 0)

                ' With intTopMargin at 50 the rule is at y 65, and the next section starts at y
                ' 68.
                e.Graphics.DrawLine(Pens.Black, intXMargin + 1, intTopMargin + (1 * strSideMargin), intXMargin + intPageWidth, intTopMargin + (1 * strSideMargin))

                intTopMargin = intTopMargin + (1 * strSideMargin) + 3

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin)
                PrintField(GPID, Fields.PersonName, 4, drPage(0).Item("VisitorName").ToString(), New Font(grdFont, FontStyle.Bold), e, intXMargin + 2, intTopMargin, intXMargin + 100, intTopMargin, 125, 12, True, False, 0, 0)

                If Not IsDBNull(drPage(0).Item("VisitorPhoto")) Then
                    signaturedata = drPage(0).Item("VisitorPhoto")
                    fsSigstream = New MemoryStream(signaturedata)

                    ' With a 100-wide photo the image goes at x 239 (340 - 100 - 1), two units
                    ' below the visitor name row, so it sits beside the next rows.
                    Using imgPhoto As Image = Image.FromStream(fsSigstream)
                        PrintField(GPID, Fields.VisitorPhoto, 2, imgPhoto, grdFont, e, intXMargin + intPageWidth - (intWidth) - 1, intTopMargin + 2, intXMargin + intPageWidth - (intWidth) - 2, intTopMargin + 2, intWidth, intHeight, False, True, 0, 0)
                    End Using

                    ' The photo stream is closed only after PrintField has been handed the image.
                    fsSigstream.Close()

                End If

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (1 * strSideMargin))
                PrintField(GPID, Fields.Organization, 4, drPage(0).Item("Organization").ToString(), New Font(grdFont, FontStyle.Bold), e, intXMargin + 2, intTopMargin + (1 * strSideMargin), intXMargin + 100, intTopMargin + (1 * strSideMargin), 125, 12, True, False, 0, 0)

                Dim strValue As String = ""

                ' The comma goes in only when both parts are present, so "Plot 5" and "Pune"
                ' become "Plot 5, Pune", while a lone city prints as " Pune".
                strValue = IIf(drPage(0).Item("Address").ToString() <> "" And drPage(0).Item("City").ToString <> "", ", ", " ")


                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (2 * strSideMargin))
                ' This field gets a 40-high box so a long address can wrap over several lines.
                PrintField(GPID, Fields.Address, 4, drPage(0).Item("Address").ToString() & strValue & drPage(0).Item("City").ToString(), grdFont, e, intXMargin + 2, intTopMargin + (2 * strSideMargin), intXMargin + 100, intTopMargin + (2 * strSideMargin), 125, 40, True, False, 0, 0)


                ' The extra 40 units clear the address box: from 68 the next row starts at 138 (68
                ' + 30 + 40).
                intTopMargin = intTopMargin + (2 * strSideMargin) + (5 * 8)

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin)
                PrintField(GPID, Fields.Telephone, 1, drPage(0).Item("ExtCompanyPhone").ToString(), grdFont, e, intXMargin + 2, intTopMargin, intXMargin + 100, intTopMargin, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (1 * strSideMargin))
                PrintField(GPID, Fields.Vehicle, 1, drPage(0).Item("VehicleDetails").ToString(), grdFont, e, intXMargin + 2, intTopMargin + (1 * strSideMargin), intXMargin + 100, intTopMargin + (1 * strSideMargin), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (2 * strSideMargin))
                PrintField(GPID, Fields.VisitType, 1, drPage(0).Item("VisitType").ToString(), grdFont, e, intXMargin + 2, intTopMargin + (2 * strSideMargin), intXMargin + 100, intTopMargin + (2 * strSideMargin), 0, 0, True, False, 0, 0)

                ' The rule falls at y 183 and the next section begins at 186.
                e.Graphics.DrawLine(Pens.Black, intXMargin + 1, intTopMargin + (3 * strSideMargin), intXMargin + intPageWidth, intTopMargin + (3 * strSideMargin))

                intTopMargin = intTopMargin + (3 * strSideMargin) + 3

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin)
                PrintField(GPID, Fields.Accompany, 1, drPage(0).Item("PersonsAccompanying").ToString(), grdFont, e, intXMargin + 2, intTopMargin, intXMargin + 100, intTopMargin, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (1 * strSideMargin))
                PrintField(GPID, Fields.ToMeet, 1, drPage(0).Item("EmpToMeet").ToString, New Font(grdFont, FontStyle.Bold), e, intXMargin + 2, intTopMargin + (1 * strSideMargin), intXMargin + 100, intTopMargin + (1 * strSideMargin), 0, 0, True, False, 0, 0)

                ' The query wraps MeetingLocation in Isnull(...,''), so comparing it to an empty
                ' string never meets DBNull; when set, " at" and the location are placed to the
                ' right, from x 220 on the same row.
                If drPage(0).Item("MeetingLocation") <> "" Then
                    PrintField(GPID, Fields.MeetingLocation, 4, " at " & drPage(0).Item("MeetingLocation"), New Font(grdFont, FontStyle.Regular), e, intXMargin + 2, intTopMargin + (1 * strSideMargin), intXMargin + 220, intTopMargin + (1 * strSideMargin), 125, 10, False, True, 0, 0)
                End If

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (2 * strSideMargin))
                ' Department is also made non-null by the query, so no ToString is needed here.
                PrintField(GPID, Fields.Department, 1, drPage(0).Item("Department"), grdFont, e, intXMargin + 2, intTopMargin + (2 * strSideMargin), intXMargin + 100, intTopMargin + (2 * strSideMargin), 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 95, intTopMargin + (3 * strSideMargin))
                PrintField(GPID, Fields.Purpose, 1, drPage(0).Item("Purpose").ToString(), grdFont, e, intXMargin + 2, intTopMargin + (3 * strSideMargin), intXMargin + 100, intTopMargin + (3 * strSideMargin), 0, 0, True, False, 0, 0)

                e.Graphics.DrawLine(Pens.Black, intXMargin + 1, intTopMargin + (4 * strSideMargin), intXMargin + intPageWidth, intTopMargin + (4 * strSideMargin))

                ' From 186 the rule sits at 246 and the material section starts at 249.
                intTopMargin = intTopMargin + (4 * strSideMargin) + 3

                MaterialWithMan = "Material with the visitor : " + drPage(0).Item("MaterialWithVisitor").ToString()

                ' Both coordinate pairs are at x 2, and the box spans the card width less 4 (336)
                ' and 50 units of height, so long material lists wrap.
                PrintField(GPID, Fields.Material, 4, MaterialWithMan, grdFont, e, intXMargin + 2, intTopMargin, intXMargin + 2, intTopMargin, intPageWidth - 4, 50, False, True, 0, 0)

                ' Remarks sit 25 units below the material text (y 274), with the colon at x 119
                ' and the value at x 125.
                e.Graphics.DrawString(":", grdFont, Brushes.Black, intXMargin + 119, intTopMargin + (2 * strSideMargin) - 5)
                PrintField(GPID, Fields.Remarks, 1, drPage(0).Item("Remarks").ToString(), grdFont, e, intXMargin + 2, intTopMargin + (2 * strSideMargin) - 5, intXMargin + 125, intTopMargin + (2 * strSideMargin) - 5, 0, 0, True, False, 0, 0)

                ' The rule falls at y 289, which bounds the material box, and the caption section
                ' begins at 294.
                e.Graphics.DrawLine(Pens.Black, intXMargin + 1, intTopMargin + (1 * strSideMargin) + 25, intXMargin + intPageWidth, intTopMargin + (1 * strSideMargin) + 25)

                intTopMargin = intTopMargin + (1 * strSideMargin) + 30

                PrintField(GPID, Fields.Visitorsign, 1, "(Visitor Sign.)", grdFont, e, intXMargin + 2, intTopMargin + (1 * strSideMargin), intXMargin + 2, intTopMargin + (1 * strSideMargin) - 7, 0, 0, False, False, 0, 0)

                ' The employee's name is centred on x 170, half the card width, between the
                ' visitor caption on the left and the right-aligned caption.
                e.Graphics.DrawString("(" & drPage(0).Item("EmpToMeet") & ")", grdFont, Brushes.Black, (intXMargin + intPageWidth / 2), intTopMargin + (1 * strSideMargin) - 7, fmtCentResms)

                e.Graphics.DrawString("(Commandant-CISF.)", grdFont, Brushes.Black, intXMargin + intPageWidth - 5, intTopMargin + (1 * strSideMargin) - 7, fmtBSAlign)

                ' When Designation is null only the department prints; otherwise the two are
                ' joined with " , ", for example "Manager , Finance".
                e.Graphics.DrawString(IIf(IsDBNull(drPage(0).Item("Designation")), "", drPage(0).Item("Designation") & " , ") & drPage(0).Item("Department"), NarrowfntStd, Brushes.Black, (intXMargin + intPageWidth / 2), intTopMargin + (1 * strSideMargin) + 3, fmtCentResms)

                e.Graphics.DrawLine(Pens.Black, intXMargin + 1, intTopMargin + (2 * strSideMargin), intXMargin + intPageWidth, intTopMargin + (2 * strSideMargin))

                ' From 294 the rule is at 324 and the barcode row starts at 329.
                intTopMargin = intTopMargin + (2 * strSideMargin) + 5

                'Pass ID
                Dim strBarCode As String = drPage(0).Item("TranId").ToString()
                ' The id is zero-padded to six digits and wrapped in asterisks, so TranId 42
                ' becomes "*000042*"; an id of six or more digits gets no zeros.
                strBarCode = "*" & Mid("000000", 1, Math.Max(0, 6 - Len(strBarCode))) & strBarCode & "*"
                ' The barcode starts at x 100 (340 / 2 - 70).
                PrintField(GPID, Fields.Barcode, 3, strBarCode, New Font("Arial", 7, FontStyle.Regular), e, intXMargin + 2, intTopMargin, CInt(intXMargin + ((intPageWidth / 2) - 70)), intTopMargin, 0, 0, False, True, 0, 0)

                ' The view is disposed only when a row was found and the whole card was drawn.
                drPage.Dispose()

            Else

                ' The log row holds the server time, the current user, the requested TranId, fixed
                ' descriptive texts and the first IP address of this machine.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")

            End If


        Catch ex As Exception

            ' The user sees the message box before the failure is logged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)

            ' Apostrophes in the message and stack trace are doubled so they stay inside the SQL
            ' string literals of the insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")

        End Try

    End Sub



End Class
