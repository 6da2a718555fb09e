Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Directory
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data
Imports System
Imports Microsoft.Win32
Imports System.Drawing.Printing


Partial Public Class clsGatePass

    Public Sub Print_BRISATIA_WWI(ByVal intRowid As Integer, ByVal FormatId As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef PrintDoc As Printing.PrintDocument)
        Dim strSql As String = ""
        Dim objDataView As DataView
        Dim sfC As System.Drawing.StringFormat
        Dim sfR As System.Drawing.StringFormat
        ' Despite its name this font is regular 8pt; bold text uses fontBoldStyle, made as
        ' New Font(fontBold, FontStyle.Bold).
        Dim fontBold As New Font("Arial", 8, FontStyle.Regular)
        Dim fontSmall As New Font("Arial", 7, FontStyle.Regular)
        Dim fontBoldStyle As New Font(fontBold, FontStyle.Bold)
        Dim fontTitle As New Font("Verdana", 9, FontStyle.Bold)
        Dim LeftMargin As Integer = 10
        Dim TopMargin As Integer = 20
        ' Half-card width: 170*2 - 20 = 320, so the left panel spans x 10..330 and the divider
        ' sits at 320+25 = 345.
        Dim PageWidth As Integer = 170 * 2 - (2 * LeftMargin)
        ' 197*2 - 40 = 354; the outer border is drawn 10 taller, 364.
        Dim PageHeight As Integer = 197 * 2 - (2 * TopMargin)
        Dim CurrentY As Integer = 20
        Dim SmallHeight As Integer = 15
        Dim imgWidth As Short = 100
        Dim imgHeight As Short = 100
        Dim CompName As String = String.Empty
        objDataView = New DataView

        ' The x argument uses TopMargin-15 and the y argument uses LeftMargin-5, both 5; the width
        ' (320+20)*2 = 680 covers both panels.
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, TopMargin - 15, LeftMargin - 5, (PageWidth + 20) * 2, PageHeight + 10)
        ' Vertical divider at x 345 from y 5 to 369, separating the pass details from the
        ' instructions.
        e.Graphics.DrawLine(System.Drawing.Pens.Black, PageWidth + 25, TopMargin - 15, PageWidth + 25, PageHeight + 15)
        sfC = New System.Drawing.StringFormat
        sfC.LineAlignment = StringAlignment.Near
        sfC.Alignment = StringAlignment.Center

        sfR = New System.Drawing.StringFormat
        sfR.Alignment = StringAlignment.Far

        Try
            strSql = "Select PR.CompanyLogo,PR.CompanyName,PR.CompanyAddress,TR.GatepassID,TR.IssDate,TR.ValidFrom,TR.ValidUpto," & vbLf & _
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

            ' Only row 0 of the first table is ever read, so a query returning several rows prints
            ' just the first.
            objDataView = clsFuncObj.GetDataset(strSql).Tables(0).DefaultView

            If objDataView.Table.Rows.Count > 0 Then
                ' Only this copy, cut to 30 characters, is used, in the articles instruction on
                ' the right panel; the header prints the full name. A 35-character name keeps its
                ' first 30.
                If objDataView(0)("CompanyName").ToString.Length > 30 Then CompName = objDataView(0)("CompanyName").ToString.Substring(0, 30) Else CompName = objDataView(0)("CompanyName").ToString
                ' The logo column holds raw image bytes; a null logo simply leaves the top-left
                ' area blank.
                If Not IsDBNull(objDataView(0)("CompanyLogo")) Then
                    Dim img() As Byte
                    img = objDataView(0)("CompanyLogo")
                    Using ms As New MemoryStream(img), logo As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                        e.Graphics.DrawImage(logo, LeftMargin + 2, TopMargin - 10, 65, 50)
                    End Using
                End If
                e.Graphics.DrawString(objDataView(0)("CompanyName").ToString, fontTitle, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 84, TopMargin - 5, PageWidth - 88, 15))
                e.Graphics.DrawString("Visitor Pass", fontTitle, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 130, TopMargin + 10, PageWidth - 88, 15))
                ' Header occupies y 20..65; the first data row starts at 65.
                CurrentY = TopMargin + 45

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY)
                ' Pass number is composed as "P" + GatepassID + " - " + IssuedPassNo, e.g. ID 57
                ' and issued number 12 give "P57 - 12".
                PrintField(FormatId, Fields.GatePassNo, 1, "P" & objDataView(0)("GatepassID").ToString & " - " & objDataView(0)("IssuedPassNo").ToString, fontBoldStyle, e, LeftMargin + 2, CurrentY, LeftMargin + 90, CurrentY, 0, 0, True, False, 0, 0)
                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 210, CurrentY)
                ' CDate will throw on a null IssDate, which sends control to the catch block.
                PrintField(FormatId, Fields.IssueDate, 1, Format(CDate(objDataView(0)("IssDate")), "dd/MM/yyyy"), fontBoldStyle, e, LeftMargin + 160, CurrentY, LeftMargin + 215, CurrentY, 0, 0, True, False, 0, 0)

                ' Rule under the pass-number row at y 65+15 = 80.
                e.Graphics.DrawLine(System.Drawing.Pens.Black, LeftMargin - 5, CurrentY + 1 * SmallHeight, LeftMargin + PageWidth + 15, CurrentY + 1 * SmallHeight)

                ' Next block starts 3 below the rule, at 83.
                CurrentY = CurrentY + 1 * SmallHeight + 3

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY)
                PrintField(FormatId, Fields.PersonName, 4, objDataView(0)("VisitorName").ToString, fontBoldStyle, e, LeftMargin + 2, CurrentY, LeftMargin + 90, CurrentY, 125, 12, True, False, 0, 0)

                If Not IsDBNull(objDataView(0)("VisitorPhoto")) Then
                    Dim img() As Byte
                    img = objDataView(0)("VisitorPhoto")
                    Dim ms As New MemoryStream(img)
                    ' The photo is placed at the panel's right edge, x 10+320-100-1 = 229,
                    ' 100x100, beside the visitor name, organisation and address rows.
                    Using imgPhoto As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                        PrintField(FormatId, Fields.VisitorPhoto, 2, imgPhoto, fontBold, e, LeftMargin + PageWidth - imgWidth - 1, CurrentY + 2, LeftMargin + PageWidth - imgWidth - 2, CurrentY + 2, imgWidth, imgHeight, False, True, 0, 0)
                    End Using
                    ms.Close()
                End If

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 1 * SmallHeight)
                PrintField(FormatId, Fields.Organization, 4, objDataView(0)("Organization").ToString, fontBoldStyle, e, LeftMargin + 2, CurrentY + 1 * SmallHeight, LeftMargin + 90, CurrentY + 1 * SmallHeight, 125, 12, True, False, 0, 0)
                Dim AddComma As String = ""
                ' A comma is only added when both parts are non-empty: "12 Main Rd" with "Pune"
                ' gives "12 Main Rd, Pune", while an empty city gives "12 Main Rd " with a
                ' trailing space.
                AddComma = IIf(objDataView(0)("Address").ToString <> "" And objDataView(0)("City").ToString <> "", ", ", " ")
                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 2 * SmallHeight)
                ' This value gets a 125x50 box, taller than other fields, so a long address can
                ' wrap over several lines.
                PrintField(FormatId, Fields.Address, 4, objDataView(0)("Address").ToString & AddComma & objDataView(0)("City").ToString, fontBold, e, LeftMargin + 2, CurrentY + 2 * SmallHeight, LeftMargin + 90, CurrentY + 2 * SmallHeight, 125, 50, True, False, 0, 0)

                ' Skips the three text rows plus 40 for the address box and photo: 83+45+40 = 168.
                CurrentY = CurrentY + 3 * SmallHeight + 40

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY)
                ' For one specific customer name the phone row shows the external company's phone
                ' instead of the visitor's.
                If CustomerCompName.ToLower = "pelbetra" Then
                    PrintField(FormatId, Fields.Telephone, 1, objDataView(0)("ExtCompanyPhone").ToString, fontBold, e, LeftMargin + 2, CurrentY, LeftMargin + 90, CurrentY, 0, 0, True, False, 0, 0)
                Else
                    PrintField(FormatId, Fields.Telephone, 1, objDataView(0)("VisitorPhone").ToString, fontBold, e, LeftMargin + 2, CurrentY, LeftMargin + 90, CurrentY, 0, 0, True, False, 0, 0)
                End If

                e.Graphics.DrawString("ID Proof", fontBold, System.Drawing.Brushes.Black, LeftMargin + 2, CurrentY + 1 * SmallHeight)

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 1 * SmallHeight)
                ' Remarks may carry a leading "ID Proof :" label; it is stripped so only the value
                ' follows the printed colon.
                Dim IDProof As String = objDataView(0)("Remarks").ToString.Replace("ID Proof :", "")
                PrintField(FormatId, Fields.Remarks, 1, IDProof.Trim, fontBold, e, LeftMargin + 2, CurrentY + 1 * SmallHeight, LeftMargin + 90, CurrentY + 1 * SmallHeight, 0, 0, False, False, 0, 0)

                ' Rule at 168+30 = 198, closing the visitor section.
                e.Graphics.DrawLine(System.Drawing.Pens.Black, LeftMargin - 5, CurrentY + 2 * SmallHeight, LeftMargin + PageWidth + 15, CurrentY + 2 * SmallHeight)

                ' Host section starts at 201.
                CurrentY = CurrentY + 2 * SmallHeight + 3

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY)
                ' EmpToMeet is passed through ToString, like the neighbouring fields.
                PrintField(FormatId, Fields.ToMeet, 1, objDataView(0)("EmpToMeet").ToString, fontBoldStyle, e, LeftMargin + 2, CurrentY, LeftMargin + 90, CurrentY, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 1 * SmallHeight)
                PrintField(FormatId, Fields.Department, 1, objDataView(0)("Department"), fontBold, e, LeftMargin + 2, CurrentY + 1 * SmallHeight, LeftMargin + 90, CurrentY + 1 * SmallHeight, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 2 * SmallHeight)
                PrintField(FormatId, Fields.Purpose, 1, objDataView(0)("Purpose").ToString, fontBold, e, LeftMargin + 2, CurrentY + 2 * SmallHeight, LeftMargin + 90, CurrentY + 2 * SmallHeight, 0, 0, True, False, 0, 0)

                e.Graphics.DrawString("Pass Validity", fontBold, System.Drawing.Brushes.Black, LeftMargin + 2, CurrentY + 3 * SmallHeight)

                e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 3 * SmallHeight)
                ' One line holds both dates, e.g. "From 01/03/2024  To 05/03/2024", in
                ' day/month/year order.
                PrintField(FormatId, 3, 1, ("From " & Format(objDataView(0)("ValidFrom"), "dd/MM/yyyy") & "  To " & Format(objDataView(0)("ValidUpto"), "dd/MM/yyyy")), fontBold, e, LeftMargin + 2, CurrentY + 3 * SmallHeight, LeftMargin + 90, CurrentY + 3 * SmallHeight, 0, 0, False, False, 0, 0)

                ' Rule at 201+60 = 261 under the validity row.
                e.Graphics.DrawLine(System.Drawing.Pens.Black, LeftMargin - 5, CurrentY + 4 * SmallHeight, LeftMargin + PageWidth + 15, CurrentY + 4 * SmallHeight)
                ' The driving licence and date-of-birth line is drawn only for the same specific
                ' customer name; other customers get blank space here.
                If CustomerCompName.ToLower = "pelbetra" Then
                    e.Graphics.DrawString("Driving License ", fontBold, System.Drawing.Brushes.Black, LeftMargin + 2, CurrentY + 4 * SmallHeight + 5)
                    e.Graphics.DrawString(":", fontBold, System.Drawing.Brushes.Black, LeftMargin + 85, CurrentY + 4 * SmallHeight + 5)
                    ' Licence text is drawn only when present, leaving the space after the colon
                    ' blank otherwise.
                    If Not IsDBNull((objDataView(0)("DrivingLicense"))) Then e.Graphics.DrawString(objDataView(0)("DrivingLicense"), fontBold, System.Drawing.Brushes.Black, LeftMargin + 86, CurrentY + 4 * SmallHeight + 5)
                    e.Graphics.DrawString("Date Of Birth :", fontBold, System.Drawing.Brushes.Black, LeftMargin + 180, CurrentY + 4 * SmallHeight + 5)
                    If Not IsDBNull((objDataView(0)("Dateofbirth"))) Then e.Graphics.DrawString(Format(CDate(objDataView(0)("Dateofbirth")), "dd/MM/yyyy"), fontBold, System.Drawing.Brushes.Black, LeftMargin + 250, CurrentY + 4 * SmallHeight + 5)
                End If
                ' These two steps add 65 then 25, moving CurrentY from 201 to 291 whether or not
                ' the licence line was drawn.
                CurrentY = CurrentY + 4 * SmallHeight + 5
                CurrentY = CurrentY + 2 * SmallHeight - 5
                ' Centred by sfC at x 10+160 = 170: the host name in brackets followed by "Out
                ' time", at y 291+15-7 = 299.
                e.Graphics.DrawString("(" & objDataView(0)("EmpToMeet") & ")" & " Out time  ", fontBold, System.Drawing.Brushes.Black, LeftMargin + (PageWidth / 2), (CurrentY + SmallHeight) - 7, sfC)
                ' The designation and a comma are prepended only when Designation is not null,
                ' then the department follows in the small font just below.
                e.Graphics.DrawString(IIf(IsDBNull(objDataView(0)("Designation")), "", objDataView(0)("Designation") & " , ") & objDataView(0)("Department"), fontSmall, System.Drawing.Brushes.Black, LeftMargin + ((PageWidth / 2) - 2), (CurrentY + SmallHeight) + 3, sfC)
                ' Visitor signature label sits at the left edge while the security label is
                ' right-aligned with sfR at x 335, so both share the 299 baseline.
                PrintField(FormatId, Fields.Visitorsign, 1, "Visitor Sign.", fontBold, e, LeftMargin, (CurrentY + SmallHeight), LeftMargin + 2, (CurrentY + SmallHeight) - 7, 0, 0, False, False, 0, 0)
                e.Graphics.DrawString("Security Sign.", fontBold, System.Drawing.Brushes.Black, LeftMargin + PageWidth + 5, (CurrentY + SmallHeight) - 7, sfR)
                ' Final rule of the left panel at y 321.
                e.Graphics.DrawLine(System.Drawing.Pens.Black, LeftMargin - 5, CurrentY + 2 * SmallHeight, LeftMargin + PageWidth + 15, CurrentY + 2 * SmallHeight)
                CurrentY = CurrentY + 2 * SmallHeight + 7
                ' Row data is no longer read after this point; the right panel depends only on
                ' CompName captured above.
                objDataView.Dispose()

                ' Right panel starts at 320+35 = 355, 10 units right of the divider; the
                ' instructions use tighter 14-unit rows.
                LeftMargin = PageWidth + 35
                CurrentY = 15
                SmallHeight = 14
                Dim fontHeading As New Font("Verdana", 10, FontStyle.Underline Or FontStyle.Bold, GraphicsUnit.Pixel)
                ' Heading at (350, 12), using pixel units rather than the points used by the left
                ' panel fonts.
                e.Graphics.DrawString("General Instructions", fontHeading, System.Drawing.Brushes.Black, LeftMargin - 5, CurrentY - 3)

                fontHeading.Dispose()
                fontHeading = New Font("Verdana", 9.5, FontStyle.Regular, GraphicsUnit.Pixel)
                ' A 4-unit-wide pen drawing a 2x2 ellipse yields a small filled-looking dot used
                ' as a bullet.
                Dim sp As New System.Drawing.Pen(Drawing.Color.Black, 4)
                Dim rect As System.Drawing.Rectangle

                ' Each bullet sits 5 below its text row: row 1 gives 15+14+5 = 34 while the text
                ' box starts at 29.
                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 1 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                ' Each instruction is wrapped inside a 325-wide box; two-row boxes (28 high) mean
                ' the next bullet starts two rows later, so a sentence longer than two lines is
                ' clipped.
                e.Graphics.DrawString("All Visitors are required to display their Visitors Card while inside the company premises at all times", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 1 * SmallHeight, 325, SmallHeight * 2))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 3 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                e.Graphics.DrawString("Please follow all Safety & Security norms inside the premises", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 3 * SmallHeight, 325, SmallHeight * 2))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 4 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                ' The articles sentence takes rows 4-5, followed by a numbered line at row 6 and a
                ' two-row note at rows 7-8, all under one bullet, so the next bullet is at row 9.
                e.Graphics.DrawString("The  following  articles  are  not  permitted  to  be  taken  inside " & CompName & "   company  premises :-", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 4 * SmallHeight, 325, SmallHeight * 2))
                e.Graphics.DrawString("1. Matchbox/radio/explosive/weapons/fire arms. ", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 6 * SmallHeight, 325, SmallHeight * 2))
                e.Graphics.DrawString("If  you  have  any  of  the  above , then , please  deposit  it  with  security  and  take  it  back  on  your  return. ", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 7 * SmallHeight, 325, SmallHeight * 2))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 9 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                ' Only one row high, so this instruction must fit on a single line; the next
                ' bullet follows at row 10.
                e.Graphics.DrawString("Please Follow Parking Instructions from Security.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 9 * SmallHeight, 325, SmallHeight * 1))


                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 10 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                e.Graphics.DrawString("All the visitors shall meet the receptionist who will guide you to your host.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 10 * SmallHeight, 325, SmallHeight * 2))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 12 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                ' Text starts at +13 instead of +10, shifting this instruction 3 units right of
                ' the others.
                e.Graphics.DrawString("The offices are access controlled hence you are requested not to Pull/Push heavily on these doors.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 13, CurrentY + 12 * SmallHeight, 325, SmallHeight * 2))


                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 14 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                e.Graphics.DrawString("Incase you notice any fire or any other incidents please bring to the notice of your Host/Receptionist or any Company Employee.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 14 * SmallHeight, 325, SmallHeight * 2))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 16 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                e.Graphics.DrawString("Incase of any emergency you shall be escorted out to the emergency area by your Host to the Assembly Point.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 16 * SmallHeight, 325, SmallHeight * 2))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 18 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                ' Three rows high, so the final bullet is pushed to row 21.
                e.Graphics.DrawString("Other articles like product samples etc may be allowed to be taken inside after completing the requisite entries in the material in/out register on  returnable gate pass.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 18 * SmallHeight, 325, SmallHeight * 3))

                rect = New System.Drawing.Rectangle(LeftMargin, CurrentY + 21 * SmallHeight + 5, 2, 2)
                e.Graphics.DrawEllipse(sp, rect)
                ' Last row ends at 15+21*14+28 = 337, inside the border bottom of 369.
                e.Graphics.DrawString("This pass is non transferable.", fontHeading, System.Drawing.Brushes.Black, New RectangleF(LeftMargin + 10, CurrentY + 21 * SmallHeight, 325, SmallHeight * 2))
                sp.Dispose()
                fontHeading.Dispose()

            Else
                ' Logged when the pass ID has no matching row: server time as MM/dd/yyyy hh:mm tt,
                ' the current user, the pass ID, fixed description texts and this machine's first
                ' host address; nothing is drawn, so the page prints only the empty border and
                ' divider.
                clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','Data Reader Has no Rows','PrintGatePass Procedure','Check code for printing the Header in gate pass','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
            End If

        Catch ex As Exception
            ' The user sees the error first; the log insert runs only after the message box is
            ' dismissed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, strGlbApplicationName)
            ' Single quotes in the message and stack trace are doubled so they stay inside the SQL
            ' string literals of the insert.
            clsProcObj.ExecuteSQL("insert into tbl_ErrorLog values('" & ControlClass.GetServerTime.ToString("MM/dd/yyyy hh:mm tt") & "'," & myUserId & "," & intRowid & ",'Printing the Gate Pass Header','" & Replace(ex.Message, "'", "''") & "','PrintGatePass Procedure','" & Replace(ex.StackTrace, "'", "''") & "','" & System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName).AddressList(0).ToString & "')")
        Finally
            fontBold.Dispose()
            fontSmall.Dispose()
            fontBoldStyle.Dispose()
            fontTitle.Dispose()
        End Try

    End Sub

End Class
