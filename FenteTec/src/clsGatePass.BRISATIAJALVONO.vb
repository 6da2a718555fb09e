#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports System.IO
Imports System.Drawing.Text

#End Region

Partial Public Class clsGatePass

#Region "GatePass Printing Format For JALVONO"

    ''' <summary>
    ''' Draws a two-panel gate pass onto the page in e for the pass whose GatepassID equals
    ''' intRowid, which FormatId and the numeric field ids pass on to each PrintField call. The left
    ''' panel holds the pass data from one query. The right panel holds fixed instructions. Nothing
    ''' is drawn when the query returns no rows. Both that case and any exception write a row to
    ''' tbl_ErrorLog.
    ''' </summary>
    Public Sub Print_BRISATIA_JALVONO(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As System.Drawing.Printing.PrintDocument)
        Dim sfCenter As StringFormat
        Dim dvGeneral As DataView
        Dim fntArial8 As Font
        Dim intHeight, intWidth, intLineGap, intLeft, intTop As Integer
        Dim shtPhotoHeight, shtPhotoWidth As Short
        Dim sfRight As StringFormat
        Dim strGeneral As String

        fntArial8 = New Font("Arial", 8, FontStyle.Regular)
        intTop = 20
        intLeft = 10
        ' intWidth works out to 370 - 10 = 360 and intHeight to 365 - 20 = 345. Every later
        ' coordinate on the page is derived from these and from intLeft and intTop.
        intWidth = 370 - 1 * intLeft
        intHeight = 365 - 1 * intTop
        ' intLineGap is the vertical step between rows on the pass panel. It is later changed to
        ' 18 for the instructions panel.
        intLineGap = 15
        Dim intY As Integer = 20
        ' The photo slot is 100 by 100 and is anchored to the right edge of the pass panel, beside
        ' the visitor name, organization and address rows.
        shtPhotoWidth = 100
        shtPhotoHeight = 100
        Dim strCompName As String = String.Empty
        ' The new DataView is replaced by the query result inside the Try block. The one created
        ' here is only a placeholder until then.
        dvGeneral = New DataView

        'Outer border and the line between the pass and the instructions
        e.Graphics.DrawRectangle(New Pen(Brushes.Black), intTop - 15, intLeft - 5, (intWidth + 20) * 2, intHeight + 10)
        ' With the values above, the border is drawn at (5, 5) with size 760 x 355. The divider
        ' falls at x = 385, which splits the border into a 380-wide pass panel and the
        ' instructions panel.
        e.Graphics.DrawLine(New Pen(Brushes.Black), intWidth + 25, intTop - 15, intWidth + 25, intHeight + 15)

        sfCenter = New StringFormat
        sfCenter.LineAlignment = StringAlignment.Near
        ' sfCenter centres text horizontally within a rectangle, or around the x of a point, and
        ' keeps it top-aligned.
        sfCenter.Alignment = StringAlignment.Center
        sfRight = New StringFormat
        ' sfRight puts the right edge of the text at the given x. The authorised signature uses
        ' it, so its text ends at 10 + 360 + 5 = 375, inside the divider.
        sfRight.Alignment = StringAlignment.Far

        strGeneral = ""

        Dim bytImage() As Byte
        Dim strSeparator, strIdProof As String
        Dim fntInstruction As Font
        Dim penBullet As Pen
        Dim msImage As MemoryStream

        Try
            ' Every join to the visit type, visitor, company, address, host and category tables is
            ' a left join, so a missing related record gives nulls rather than dropping the pass.
            ' tbl_Categories is joined three times and filtered by CategoryType, because the same
            ' table holds visit types, departments and designations. Only Department is wrapped in
            ' Isnull to become an empty string.
            strGeneral = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
                         "VM.VisitorPhoto,VM.DrivingLicense,VM.DateofBirth,VM.VisitorName,VM.VisitorPhone,EX.ExtCompanyName as Organization,AD.ExtCompanyAddress as Address,Ad.ExtCompanyCity as City, " & vbLf & _
                         "AD.ExtCompanyPhone,TR.Purpose,CT.CategoryName as VisitType,PR.Instructions,US.EmpFullName as EmpToMeet,Isnull(DT.CategoryName,'') as Department ,TR.IssuedPassNo" & vbLf & _
                         ", DS.CategoryName as Designation, Remarks From tbl_Parameters PR,tbl_GatepassIssue TR left join tbl_categories CT on TR.VisitType = CT.CategoryId and CT.CategoryType = 'Visit Type' " & vbLf & _
                         "left join tbl_VisitorMaster VM on TR.VisitorId=VM.VisitorId " & vbLf & _
                         "left join tbl_ExternalCompany EX on EX.ExtCompanyId = TR.CompanyId " & vbLf & _
                         "left join tbl_CompanyAddresses AD on AD.ExtCompanyId  = TR.CompanyId and TR.CompanyAddId = AD.AddressId " & vbLf & _
                         "Left join tbl_Users US on TR.MainEmpToMeet = US.UserId " & vbLf & _
                         "left join tbl_Categories DT on DT.CategoryId = Us.DepartmentID and DT.CategoryType='Department' " & vbLf & _
                         "left join tbl_Categories DS on DS.CategoryId = US.DesignationID and DS.CategoryType='Designation' " & vbLf & _
                         "Where TR.GatepassID = " & intRowid

            ' clsFuncObj.GetDataset runs the query. Only the first table of the returned set is
            ' used, through its default view.
            dvGeneral = clsFuncObj.GetDataset(strGeneral).Tables(0).DefaultView

            ' Only row 0 is read below, so any further rows the query returns are ignored.
            If dvGeneral.Table.Rows.Count > 0 Then
                ' The company name is cut to its first 36 characters so it fits the 290-wide
                ' centred title box beside the logo.
                If dvGeneral.Item(0).Item("CompanyName").ToString.Length > 36 Then
                    strCompName = dvGeneral.Item(0).Item("CompanyName").ToString.Substring(0, 36)
                Else
                    strCompName = dvGeneral.Item(0).Item("CompanyName").ToString
                End If

                'Printing Company Logo
                If Not IsDBNull(dvGeneral.Item(0).Item("CompanyLogo")) Then
                    ' The logo column is cast straight to a byte array. A non-null value that is
                    ' not image bytes makes Image.FromStream throw, and the exception path then
                    ' logs it.
                    bytImage = CType(dvGeneral.Item(0).Item("CompanyLogo"), Byte())
                    msImage = New MemoryStream(bytImage)
                    ' The logo is scaled to 100 x 50 at (12, 10), to the left of the title box,
                    ' which starts at x = 94.
                    Using imgLogo As Image = Image.FromStream(msImage)
                        e.Graphics.DrawImage(imgLogo, intLeft + 2, intTop - 10, 100, 50)
                    End Using
                    msImage.Close()
                End If

                ' The title box runs from x = 94 to 94 + 290 = 384, ending just before the divider
                ' at 385. Both header lines are centred in it.
                e.Graphics.DrawString(strCompName, New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(intLeft + 84, intTop - 5, intWidth - 70, 15), sfCenter)
                e.Graphics.DrawString("Visitor Pass", New Font("Verdana", 9, FontStyle.Bold), Brushes.Black, New RectangleF(intLeft + 84, intTop + 10, intWidth - 70, 15), sfCenter)

                'Printing Pass No
                intY = intTop + 45
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY)
                ' As on the rows below, the first coordinate pair (intLeft + 2) matches the label
                ' column and the second (intLeft + 90) sits just past the colon drawn at intLeft +
                ' 85. The pass number is built as "P", the GatepassID, " - " and IssuedPassNo.
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & dvGeneral.Item(0).Item("GatepassID").ToString & " - " & dvGeneral.Item(0).Item("IssuedPassNo").ToString, _
                             New Font(fntArial8, FontStyle.Bold), e, intLeft + 2, intY, intLeft + 90, intY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 210 + 50, intY)
                ' CDate is applied to IssDate before formatting. A null issue date therefore
                ' throws here and ends up in the exception log with nothing further drawn.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(dvGeneral.Item(0).Item("IssDate")), "dd/MM/yyyy"), _
                             New Font(fntArial8, FontStyle.Bold), e, intLeft + 160 + 50, intY, intLeft + 215 + 50, intY, 0, 0, True, False, 0, 0)

                ' The pass-number row is at y = 65, so this rule is drawn at y = 80 and the next
                ' block starts at 83.
                e.Graphics.DrawLine(New Pen(Brushes.Black), intLeft - 5, intY + 1 * intLineGap, intLeft + intWidth + 15, intY + 1 * intLineGap)
                intY = intY + 1 * intLineGap + 3

                'To Printing VisitorName
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY)
                PrintField(FormatId, Fields.PersonName, 4, dvGeneral.Item(0).Item("VisitorName").ToString, New Font(fntArial8, FontStyle.Bold), e, intLeft + 2, intY, intLeft + 90, intY, 170, 12, True, False, 0, 0)

                'To Print Visitor Photo
                If Not IsDBNull(dvGeneral.Item(0).Item("VisitorPhoto")) Then
                    bytImage = CType(dvGeneral.Item(0).Item("VisitorPhoto"), Byte())
                    msImage = New MemoryStream(bytImage)
                    ' The photo is drawn at x = 10 + 360 - 100 - 1 = 269, two units below the
                    ' visitor-name row. This keeps its 100-unit width inside the panel, whose
                    ' right edge is at 370.
                    Using imgPhoto As Image = Image.FromStream(msImage)
                        PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, fntArial8, e, intLeft + intWidth - shtPhotoWidth - 1, intY + 2, intLeft + intWidth - shtPhotoWidth - 2, intY + 2, shtPhotoWidth, shtPhotoHeight, False, True, 0, 0)
                    End Using
                    ' The photo stream is closed here, as the logo stream is above.
                    msImage.Close()
                End If

                'To Print Organization
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 1 * intLineGap)
                PrintField(FormatId, Fields.Organization, 4, dvGeneral.Item(0).Item("Organization").ToString, New Font(fntArial8, FontStyle.Bold), e, intLeft + 2, intY + 1 * intLineGap, intLeft + 90, intY + 1 * intLineGap, 180, 25, True, False, 0, 0)
                ' After this step intY = 98. The address row below is drawn two gaps further down,
                ' at 128.
                intY = intY + 1 * intLineGap

                'To Print Address
                strSeparator = ""
                ' IIf evaluates both branches, and And does not short-circuit, so both columns are
                ' always read. A comma and space joins the address and city only when both are
                ' non-empty. Otherwise a single space is used, so a lone city prints with a
                ' leading space.
                strSeparator = CStr(IIf(dvGeneral.Item(0).Item("Address").ToString <> "" And dvGeneral.Item(0).Item("City").ToString <> "", ", ", " "))
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 2 * intLineGap)
                PrintField(FormatId, Fields.Address, 4, dvGeneral.Item(0).Item("Address").ToString & strSeparator & dvGeneral.Item(0).Item("City").ToString, fntArial8, e, intLeft + 2, intY + 2 * intLineGap, intLeft + 90, intY + 2 * intLineGap, 180, 50, True, False, 0, 0)
                ' The address box is 50 high, so the cursor jumps 3 × 15 + 40 = 85 from 98 to 183
                ' for the phone row.
                intY = intY + 3 * intLineGap + 40

                'To Print Phone
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY)
                ' For this one customer name the company's phone is printed instead of the
                ' visitor's. The same test at the bottom of the pass adds the driving licence and
                ' date of birth row.
                If CALVAVEXLib.CustomerCompName.ToLower = "pelbetra" Then
                    PrintField(FormatId, Fields.Telephone, 1, dvGeneral.Item(0).Item("ExtCompanyPhone").ToString, fntArial8, e, intLeft + 2, intY, intLeft + 90, intY, 0, 0, True, False, 0, 0)
                Else
                    PrintField(FormatId, Fields.Telephone, 1, dvGeneral.Item(0).Item("VisitorPhone").ToString, fntArial8, e, intLeft + 2, intY, intLeft + 90, intY, 0, 0, True, False, 0, 0)
                End If

                'To print ID Proof
                e.Graphics.DrawString("ID Proof", fntArial8, Brushes.Black, intLeft + 2, intY + 1 * intLineGap)
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 1 * intLineGap)
                ' The remarks column carries the ID proof with a text prefix. Removing "ID Proof
                ' :" and trimming leaves only the value, since the label is already drawn above.
                strIdProof = dvGeneral.Item(0).Item("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(FormatId, Fields.Remarks, 1, strIdProof.Trim, fntArial8, e, intLeft + 2, intY + 1 * intLineGap, intLeft + 90, intY + 1 * intLineGap, 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), intLeft - 5, intY + 2 * intLineGap, intLeft + intWidth + 15, intY + 2 * intLineGap)
                ' The rule sits at y = 213 and the host block starts at 216. The To Meet,
                ' Department, Purpose and Validity rows follow at 216, 231, 246 and 261.
                intY = intY + 2 * intLineGap + 3

                'To Meet
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY)
                ' EmpToMeet is passed through ToString, so a missing host prints an empty name;
                ' Department is passed as the raw column object.
                PrintField(FormatId, Fields.ToMeet, 1, dvGeneral.Item(0).Item("EmpToMeet").ToString, New Font(fntArial8, FontStyle.Bold), e, intLeft + 2, intY, intLeft + 90, intY, 0, 0, True, False, 0, 0)

                'Printing Department
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 1 * intLineGap)
                PrintField(FormatId, Fields.Department, 1, dvGeneral.Item(0).Item("Department"), fntArial8, e, intLeft + 2, intY + 1 * intLineGap, intLeft + 90, intY + 1 * intLineGap, 0, 0, True, False, 0, 0)

                'Printing Purpose
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 2 * intLineGap)
                PrintField(FormatId, Fields.Purpose, 1, dvGeneral.Item(0).Item("Purpose").ToString, fntArial8, e, intLeft + 2, intY + 2 * intLineGap, intLeft + 90, intY + 2 * intLineGap, 0, 0, True, False, 0, 0)

                'Printing Pass Validity
                e.Graphics.DrawString("Pass Validity", fntArial8, Brushes.Black, intLeft + 2, intY + 3 * intLineGap)
                e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 3 * intLineGap)
                ' Both validity dates go through Format without CDate, giving for example "From
                ' 01/02/2024  To 03/02/2024".
                PrintField(FormatId, 3, 1, "From " & Format(dvGeneral.Item(0).Item("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(dvGeneral.Item(0).Item("ValidUpto"), "dd/MM/yyyy"), _
                             fntArial8, e, intLeft + 2, intY + 3 * intLineGap, intLeft + 90, intY + 3 * intLineGap, 0, 0, False, False, 0, 0)

                e.Graphics.DrawLine(New Pen(Brushes.Black), intLeft - 5, intY + 4 * intLineGap, intLeft + intWidth + 15, intY + 4 * intLineGap)

                ' The licence and date-of-birth row sits 5 below the rule at 276, at y = 281. Each
                ' value is drawn only when its column is not null.
                If CALVAVEXLib.CustomerCompName.ToLower = "pelbetra" Then
                    e.Graphics.DrawString("Driving License ", fntArial8, Brushes.Black, intLeft + 2, intY + 4 * intLineGap + 5)
                    e.Graphics.DrawString(":", fntArial8, Brushes.Black, intLeft + 85, intY + 4 * intLineGap + 5)
                    If Not IsDBNull(dvGeneral.Item(0).Item("DrivingLicense")) Then
                        e.Graphics.DrawString(CStr(dvGeneral.Item(0).Item("DrivingLicense")), fntArial8, Brushes.Black, intLeft + 86, intY + 4 * intLineGap + 5)
                    End If
                    e.Graphics.DrawString("Date Of Birth :", fntArial8, Brushes.Black, intLeft + 180, intY + 4 * intLineGap + 5)
                    If Not IsDBNull(dvGeneral.Item(0).Item("Dateofbirth")) Then
                        e.Graphics.DrawString(Format(CDate(dvGeneral.Item(0).Item("Dateofbirth")), "dd/MM/yyyy"), fntArial8, Brushes.Black, intLeft + 250, intY + 4 * intLineGap + 5)
                    End If
                End If

                ' These three steps move the cursor from 216 to 281, 306 and then 328. The
                ' signature captions therefore land at y = 328 + 15 - 7 = 336, whether or not the
                ' licence row was printed.
                intY = intY + 4 * intLineGap + 5
                intY = intY + 2 * intLineGap - 5
                intY = intY + 1 * intLineGap + 7

                'Signatures
                e.Graphics.DrawString("(" & dvGeneral.Item(0).Item("EmpToMeet") & ")", fntArial8, Brushes.Black, intLeft + intWidth / 2, intY + intLineGap - 7, sfCenter)
                PrintField(FormatId, Fields.Visitorsign, 1, "Visitor Sign.", fntArial8, e, intLeft, intY + intLineGap, intLeft + 2, intY + intLineGap - 7, 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("Autho. Sign.", fntArial8, Brushes.Black, intLeft + intWidth + 5, intY + intLineGap - 7, sfRight)

                ' The view is disposed once every pass field has been read. The instruction text
                ' below needs no data.
                dvGeneral.Dispose()

                'General Instructions
                intLeft = intWidth + 35
                ' The instructions start at intLeft = 360 + 35 = 395, ten units right of the
                ' divider. They use their own top of 15 and an 18-unit line step.
                intY = 15
                intLineGap = 18
                ' This font and the next are sized in pixels, not points, unlike the Arial and
                ' Verdana fonts on the pass panel.
                fntInstruction = New Font("Verdana", 12, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Pixel)
                e.Graphics.DrawString("General Instructions", fntInstruction, Brushes.Black, intLeft - 5, intY - 3)

                fntInstruction = New Font("Verdana", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                ' Each bullet is a 2 x 2 ellipse stroked with a 4-wide pen, which shows as a
                ' filled dot. It sits 5 below the top of its text box so it lines up with the
                ' first line.
                penBullet = New Pen(Color.Black, 4)

                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 1 * intLineGap + 5, 2, 2))
                ' Each instruction box is 350 (or 325) wide and two line steps (36) tall, so the
                ' text wraps within it. The next bullet is placed far enough down to clear the
                ' lines this text actually takes.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 1 * intLineGap, 350, intLineGap * 2))

                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 3 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 3 * intLineGap, 325, intLineGap * 2))

                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 4 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside the company  premises :-", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 4 * intLineGap, 350, intLineGap * 2))

                ' The numbered article and the deposit sentence below it have no bullet because
                ' they continue the bullet about articles not permitted. The article is drawn at y
                ' = 15 + 6 × 18 = 123.
                e.Graphics.DrawString("1. Matchboxes/Explosive-Material/Weapons/Fire arms. ", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 6 * intLineGap, 325, intLineGap * 2))

                ' Each later decrement of intY pulls the rest of the list up by whole line steps.
                ' With intY = -3, the deposit sentence lands at -3 + 8 × 18 = 141, one step below
                ' the article.
                intY = intY - 1 * intLineGap
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 8 * intLineGap, 350, intLineGap * 2))

                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 10 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("All the Visitors shall wait at the Reception, your host shall escort you wherever required.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 10 * intLineGap, 350, intLineGap * 2))

                ' intY becomes -39, which puts the next two bullets at -39 + 14 × 18 = 213 and -39
                ' + 16 × 18 = 249.
                intY = intY - 2 * intLineGap
                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 14 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 14 * intLineGap, 350, intLineGap * 2))

                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 16 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out of the affected area by your host.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 16 * intLineGap, 350, intLineGap * 2))

                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 18 * intLineGap + 5, 2, 2))
                ' This box is three line steps (54) tall because the sentence can wrap to a third
                ' line. It starts at y = 285.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside/outside after completing the requisite formalities. .", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 18 * intLineGap, 350, intLineGap * 3))

                ' intY becomes -57, so the non-transferable bullet is drawn at -57 + 21 × 18 =
                ' 321. The last decrement then puts the photography bullet at -75 + 23 × 18 = 339.
                intY = intY - 1 * intLineGap
                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 21 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("This pass is non transferable.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 21 * intLineGap, 350, intLineGap * 2))

                intY = intY - 1 * intLineGap
                e.Graphics.DrawEllipse(penBullet, New Rectangle(intLeft, intY + 23 * intLineGap + 5, 2, 2))
                e.Graphics.DrawString("Photography is strictly prohibited.", fntInstruction, Brushes.Black, New RectangleF(intLeft + 10, intY + 23 * intLineGap, 350, intLineGap * 2))

            Else
                ' A pass id with no matching row draws nothing and shows no message. It only logs
                ' a row with the server time, the value of CALVAVEXLib.myUserId, the pass id,
                ' fixed texts and the first address that DNS returns for this machine. The insert
                ' has no column list, so the values must follow the column order of tbl_ErrorLog.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & _
                                      ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & _
                                      System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
            End If

        Catch ex As Exception
            ' The message box appears before the log insert, so the user sees the error even if
            ' the insert itself fails.
            MsgBox(ex.Message, MsgBoxStyle.Critical, CALVAVEXLib.strGlbApplicationName)
            ' Single quotes in the exception message and stack trace are doubled so the text stays
            ' inside its SQL string literals. The stack trace takes the column that holds the hint
            ' text in the no-rows entry.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime().ToString("MM/dd/yyyy hh:mm tt") & "'," & CALVAVEXLib.myUserId & "," & intRowid & _
                                  ",'Printing the Gate Pass Header','" & ex.Message.Replace("'", "''") & "','PrintGatePass Procedure','" & ex.StackTrace.Replace("'", "''") & "','" & _
                                  System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString() & "')")
        End Try

    End Sub
#End Region


End Class
